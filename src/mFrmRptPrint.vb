Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Viewer.Win

''' <summary>
''' 帳票出力フォーム。MainForm が gintPrintType を設定してから開く。
''' 新しい RptH2162MTF_Out を実行し（進捗は gcntFP）、1 はビューアで表示して閉じられるまで待ち、
''' 2 は gstrPrinterNm（空なら既定のプリンター）へ印刷、3 は gobjCommDB.mstrCSV_Write_File_Name へ PDF を書き出す。
''' 2 と 3 は書き終えると閉じる。Close はメッセージとして送る（Shown の中で閉じると Mono のモーダルループが終わらない）。
''' </summary>
Public Class mFrmRptPrint
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = gHeaderTitle
        Me.ClientSize = New System.Drawing.Size(1000, 760)
        Me.StartPosition = FormStartPosition.CenterScreen
        gcntFP.Dock = DockStyle.Bottom
        Me.Controls.Add(gcntFP)
    End Sub

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Refresh paints the form and the progress control before Run, which renders every page on
        ' this thread before returning.
        Me.Refresh()
        Dim rptOut As New RptH2162MTF_Out
        rptOut.Run()

        ' A gintPrintType outside 1 to 3 runs the report but shows nothing, and the form stays
        ' open until the user closes it.
        Select Case gintPrintType
            Case 1      '表示
                Dim objViewer As New Viewer With {.Dock = DockStyle.Fill}
                Me.Controls.Add(objViewer)
                ' WinForms docks controls from the back of the z-order first, so bringing the Fill
                ' viewer to the front makes it take only the space left above gcntFP.
                objViewer.BringToFront()
                objViewer.Document = rptOut.Document
            Case 2      '即印字
                If Len(Trim(gstrPrinterNm)) > 0 Then
                    rptOut.Document.Printer.PrinterName = gstrPrinterNm
                End If
                ' The three False arguments turn off the print dialog, the progress dialog and the
                ' separate printing thread, so Print returns only after the pages are sent and the
                ' close below comes after that.
                rptOut.Document.Print(False, False, False)
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Case 3      'ＰＤＦ
                Dim objPdf As New PdfExport
                objPdf.Export(rptOut.Document, gobjCommDB.mstrCSV_Write_File_Name)
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Select
    End Sub

    Private Sub mFrmRptPrint_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' gcntFP は次の出力でも使うので、このフォームと一緒に破棄されないよう外しておく
        Me.Controls.Remove(gcntFP)
    End Sub

End Class
