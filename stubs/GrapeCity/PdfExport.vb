' Stand-in for the commercial report engine's PDF export (GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport):
' each page is painted with Page.Draw into a 150 dpi bitmap and placed on a PDF page of the same size (PDFsharp).
Imports System.IO
Imports GrapeCity.ActiveReports.Document
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace GrapeCity.ActiveReports.Export.Pdf.Section

    Public Class PdfExport
        Private Const 解像度 As Single = 150.0F

        Public Sub Export(document As SectionDocument, filePath As String)
            Using pdf As New PdfDocument
                For Each 頁 In document.Pages
                    Dim pdf頁 = pdf.AddPage()
                    pdf頁.Width = XUnit.FromInch(頁.Width)
                    pdf頁.Height = XUnit.FromInch(頁.Height)
                    Using 画像 = 頁.画像(解像度), ms As New MemoryStream
                        画像.Save(ms, Imaging.ImageFormat.Png)
                        ms.Position = 0
                        Using xg = XGraphics.FromPdfPage(pdf頁), xi = XImage.FromStream(ms)
                            xg.DrawImage(xi, 0, 0, pdf頁.Width.Point, pdf頁.Height.Point)
                        End Using
                    End Using
                Next
                pdf.Save(filePath)
            End Using
        End Sub
    End Class

End Namespace
