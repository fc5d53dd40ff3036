' Stand-in for the commercial report engine's document (GrapeCity.ActiveReports.Document.SectionDocument): the
' pages a section report ran into (texts and lines in inches), its bookmark tree, the one routine that paints
' a page with System.Drawing (Page.Draw), and printing through System.Drawing.Printing.PrintDocument.
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports.Rendering.Printing
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace GrapeCity.ActiveReports.Document

    Public Class SectionDocument

        Public ReadOnly Property Pages As New List(Of Page)
        Public ReadOnly Property Bookmarks As New List(Of BookmarkItem)
        Public ReadOnly Property Printer As New Printer

        Private Const 印刷解像度 As Single = 200.0F

        ''' <summary>"親\子" のしおりを木に加える（同じ名前の節は共有し、最初の頁を指す）</summary>
        Friend Sub 栞追加(text As String, pageNumber As Integer)
            Dim 一覧 = Bookmarks
            For Each 名前 In text.Split("\"c)
                Dim 節 = 一覧.FirstOrDefault(Function(b) b.Label = 名前)
                If 節 Is Nothing Then
                    節 = New BookmarkItem With {.Label = 名前, .PageNumber = pageNumber}
                    一覧.Add(節)
                End If
                一覧 = 節.Children
            Next
        End Sub

        ''' <summary>全頁を Printer.PrinterName（空なら既定のプリンター）に印刷する。印刷したら True</summary>
        Public Function Print(showPrintDialog As Boolean, showProgressDialog As Boolean, usePrintingThread As Boolean) As Boolean
            ' All three arguments are ignored in this stub: it shows neither a print dialog nor a
            ' progress dialog and prints on the calling thread, unlike ActiveReports, where they
            ' open those dialogs and move printing to a thread of its own.
            If Pages.Count = 0 Then Return False
            Using pd As New PrintDocument
                If Not String.IsNullOrEmpty(Printer.PrinterName) Then pd.PrinterSettings.PrinterName = Printer.PrinterName
                ' 頁と同じ大きさの用紙を選ぶ（百分の一インチで比べる）
                Dim 先頭 = Pages(0)
                For Each 用紙 As PaperSize In pd.PrinterSettings.PaperSizes
                    If Math.Abs(用紙.Width - 先頭.Width * 100) <= 3 AndAlso Math.Abs(用紙.Height - 先頭.Height * 100) <= 3 Then
                        pd.DefaultPageSettings.PaperSize = 用紙
                        Exit For
                    End If
                Next
                ' Mono の印刷面は枠付きの文字と画素単位を正しく描かないので、頁を画像に描いて置く
                Dim 番号 = 0
                AddHandler pd.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim 頁 = Pages(番号)
                        e.Graphics.PageUnit = GraphicsUnit.Display
                        ' Each page goes to the printer as a 200 dpi bitmap in this stub, whereas
                        ' ActiveReports sends a page's text and lines to the printer as drawing
                        ' commands.
                        Using 画像 = 頁.画像(印刷解像度)
                            e.Graphics.DrawImage(画像, 0, 0, 画像.Width / 印刷解像度 * 100, 画像.Height / 印刷解像度 * 100)
                        End Using
                        番号 += 1
                        e.HasMorePages = 番号 < Pages.Count
                    End Sub
                pd.Print()
            End Using
            Return True
        End Function

    End Class

    Public Class BookmarkItem
        Public Property Label As String
        ''' <summary>1 から始まる頁番号</summary>
        Public Property PageNumber As Integer
        Public ReadOnly Property Children As New List(Of BookmarkItem)
    End Class

    ''' <summary>組み上がった一頁（大きさはインチ）</summary>
    Public Class Page
        Public Property Width As Single
        Public Property Height As Single
        Public ReadOnly Property Items As New List(Of PageItem)

        ''' <summary>頁を dpi の解像度の画像に描く</summary>
        Friend Function 画像(dpi As Single) As Bitmap
            Dim 結果 As New Bitmap(CInt(Width * dpi), CInt(Height * dpi))
            結果.SetResolution(dpi, dpi)
            Using g = Graphics.FromImage(結果)
                Draw(g, dpi)
            End Using
            Return 結果
        End Function

        ''' <summary>頁を g に描く。dpi は g の一インチあたりの画素数（g.PageUnit は Pixel のこと）</summary>
        Public Sub Draw(g As Graphics, dpi As Single)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.TextRenderingHint = Text.TextRenderingHint.AntiAliasGridFit
            g.FillRectangle(Brushes.White, 0, 0, Width * dpi, Height * dpi)
            For Each 項目 In Items
                項目.描く(g, dpi)
            Next
        End Sub
    End Class

    Public MustInherit Class PageItem
        Friend MustOverride Sub 描く(g As Graphics, dpi As Single)
    End Class

    ''' <summary>一行の文字（枠で切り取り、Alignment で寄せる）</summary>
    Public Class PageText
        Inherits PageItem

        Public Property Text As String
        Public Property Bounds As RectangleF
        Public Property Font As Font
        Public Property Alignment As TextAlignment

        Friend Overrides Sub 描く(g As Graphics, dpi As Single)
            If String.IsNullOrEmpty(Text) Then Return
            Dim 枠 As New RectangleF(Bounds.X * dpi, Bounds.Y * dpi, Bounds.Width * dpi, Bounds.Height * dpi)
            Using 字体 As New Font(Font.FontFamily, Font.SizeInPoints * dpi / 72.0F, Font.Style, GraphicsUnit.Pixel),
                  書式 As New StringFormat(StringFormatFlags.NoWrap)
                書式.Trimming = StringTrimming.None
                書式.Alignment = If(Alignment = TextAlignment.Right, StringAlignment.Far,
                                   If(Alignment = TextAlignment.Center, StringAlignment.Center, StringAlignment.Near))
                Dim 元の範囲 = g.Clip
                g.SetClip(枠)
                g.DrawString(Text, 字体, Brushes.Black, 枠, 書式)
                g.Clip = 元の範囲
            End Using
        End Sub
    End Class

    ''' <summary>線（端点はインチ、LineWeight はポイント）</summary>
    Public Class PageLine
        Inherits PageItem

        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single
        Public Property Y2 As Single
        Public Property LineWeight As Single

        Friend Overrides Sub 描く(g As Graphics, dpi As Single)
            Using ペン As New Pen(Color.Black, Math.Max(1.0F, LineWeight * dpi / 72.0F))
                g.DrawLine(ペン, X1 * dpi, Y1 * dpi, X2 * dpi, Y2 * dpi)
            End Using
        End Sub
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Rendering.Printing

    ''' <summary>印刷先（空なら既定のプリンター）</summary>
    Public Class Printer
        Public Property PrinterName As String = ""
    End Class

End Namespace
