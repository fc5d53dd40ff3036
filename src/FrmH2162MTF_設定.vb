Imports System.Drawing.Printing

''' <summary>
''' F17 設定。この帳票の出力プリンターを、インストール済みのプリンターから選ぶ。
''' OK で gstrPrinterNm と画面定義ファイルの Xmlプリンター に保存し、ヘッダーのプリンター欄を更新する。
''' キャンセルは何も変えない。
''' </summary>
Public Class FrmH2162MTF_設定
    Inherits System.Windows.Forms.Form

    Private WithEvents cmbプリンター As New ComboBox
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    Public Sub New()
        Me.Text = gHeaderTitle & " 設定"
        Me.ClientSize = New Size(420, 110)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Controls.Add(New Label With {.Text = "プリンター:", .Location = New Point(12, 18), .AutoSize = True})
        cmbプリンター.DropDownStyle = ComboBoxStyle.DropDownList
        cmbプリンター.SetBounds(100, 14, 300, 24)
        For Each strName As String In PrinterSettings.InstalledPrinters
            cmbプリンター.Items.Add(strName)
        Next
        ' If gstrPrinterNm is not among the installed printers, nothing is selected, and OK then
        ' saves nothing.
        cmbプリンター.SelectedItem = gstrPrinterNm
        btnOK.Text = "OK"
        btnOK.SetBounds(220, 66, 85, 28)
        btnCancel.Text = "キャンセル"
        btnCancel.SetBounds(315, 66, 85, 28)
        Me.Controls.AddRange(New Control() {cmbプリンター, btnOK, btnCancel})
        ' Enter clicks OK and Esc clicks Cancel; only OK has a handler that changes anything.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' With no selection, OK only sets DialogResult, so nothing is saved.
        If cmbプリンター.SelectedItem IsNot Nothing Then
            gstrPrinterNm = CStr(cmbプリンター.SelectedItem)
            ' Each open MainForm gets the new name and rewrites its own definition file, so all
            ' open windows end up with the same printer.
            For Each frmMain As MainForm In Application.OpenForms.OfType(Of MainForm)()
                frmMain.mXml画面定義.Xmlプリンター = gstrPrinterNm
                frmMain.subXml_画面定義_Write()
            Next
            ' Slot 11 of the header's name array receives the new printer name before mcntHP_Disp
            ' redraws the header.
            gFrmプリント範囲.CntHP.mcntHP_NAME(11) = gstrPrinterNm
            gFrmプリント範囲.CntHP.mcntHP_Disp()
        End If
        ' Setting DialogResult closes the dialog when it is shown modally.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
