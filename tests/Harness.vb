Imports System.Reflection
Imports GrapeCity.ActiveReports.Document
Imports Frmプリント範囲

''' <summary>What one run of the program showed and how the test answers its modal windows.</summary>
Public Class Session
    ''' <summary>The file name to give the next save dialog; Nothing cancels it.</summary>
    Public SaveAs As String
    ''' <summary>The texts of the message boxes that were shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The document the F5 viewer showed.</summary>
    Public Document As SectionDocument
    ''' <summary>The printer to choose in the F17 settings form.</summary>
    Public Printer As String
    ''' <summary>What to type into the next prompts (F13's operator code), in order; Nothing cancels one.</summary>
    Public ReadOnly Answers As New Queue(Of String)
    Public Dialog As mFrmプリント範囲

    ''' <summary>Presses function key n (13–24 are Shift+F1…F12) in the print-range dialog.</summary>
    Public Sub Press(ByVal intKey As Integer)
        Dim keyData As Keys = CType(Keys.F1 + ((intKey - 1) Mod 12), Keys)
        If intKey > 12 Then keyData = keyData Or Keys.Shift
        Dim e As New KeyEventArgs(keyData)
        Dialog.GetType().GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Dialog, New Object() {e})
    End Sub

    ''' <summary>Types a value into a box and leaves it, as a user would.</summary>
    Public Sub Type(ByVal txtBox As TextBox, ByVal strValue As String)
        txtBox.Text = strValue
        txtBox.GetType().GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txtBox, New Object() {EventArgs.Empty})
    End Sub
End Class

Public Module Harness
    Public ReadOnly AppDir As String = Application.StartupPath
    ''' <summary>Where the tests let the program write its files; kept for the whole run, since the save dialog remembers it.</summary>
    Public ReadOnly OutDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "h2162mtf-tests")).FullName
    Public ReadOnly DefinitionFile As String = Path.Combine(AppDir, "INI", "H2162MTF_会計売上詳細表.xml")
    Public ReadOnly SettingsFile As String = Path.Combine(AppDir, "INI", "Init.xml")
    Public ReadOnly ShiftJis As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
    Private ReadOnly OriginalSettings As String = File.ReadAllText(SettingsFile)

    ''' <summary>The settings file as shipped, no definition file yet, an empty database.</summary>
    Public Sub Fresh()
        File.WriteAllText(SettingsFile, OriginalSettings)
        If File.Exists(DefinitionFile) Then File.Delete(DefinitionFile)
        Db.Clear()
    End Sub

    ''' <summary>The text of message n, as the program shows it.</summary>
    Public Function Msg(ByVal intCd As Integer) As String
        Dim objCommDB As New clsCommDB.mclsCommDB With {.mstrPATH = AppDir}
        objCommDB.pfc共通開始(Nothing)
        objCommDB.pfcDBOpen()
        objCommDB.FncGET_MSG(intCd, intCd)
        objCommDB.mcnnMate.Close()
        Return objCommDB.mstrMsg_1
    End Function

    ''' <summary>
    ''' Runs the program as Sub Main does, in this process: the module's objects are made anew as at a
    ''' new start, MainForm loads and shows the print-range dialog, then the steps run in the dialog;
    ''' the program is ended with F1 unless the steps ended it.
    ''' </summary>
    Public Function Run(ByVal steps As Action(Of Session), Optional ByVal sess As Session = Nothing) As Session
        If sess Is Nothing Then sess = New Session
        Dim s As Session = sess
        ResetProgram()
        Dim errSteps As Exception = Nothing
        Dim dlg = gFrmプリント範囲
        s.Dialog = dlg
        Dim tmr As New Timer With {.Interval = 150}
        AddHandler tmr.Tick, Sub() Respond(s)
                AddHandler dlg.Shown, Sub()
                                  dlg.BeginInvoke(New MethodInvoker(Sub()
                                                                         Try
                                                                             steps(s)
                                                                         Catch ex As Exception
                                                                             errSteps = ex
                                                                         End Try
                                                                         If dlg.Visible Then s.Press(1)
                                                                     End Sub))
                              End Sub
        Using watchdog As New Threading.Timer(Sub()
                                                  Console.WriteLine("FAIL: the program did not end within 120 s")
                                                  Environment.Exit(1)
                                              End Sub, Nothing, 120000, Threading.Timeout.Infinite)
            tmr.Start()
            Application.Run(New MainForm)
            tmr.Stop()
        End Using
        If errSteps IsNot Nothing Then Throw New Exception("step failed", errSteps)
        Return s
    End Function

    ''' <summary>Answers the modal windows the program opens: message boxes, save dialogs, the viewer.</summary>
    Private Sub Respond(ByVal s As Session)
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Select Case frm.GetType().Name
                Case "MessageBoxForm"
                    s.Messages.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                    frm.Close()
                Case "DialogForm"
                    If s.SaveAs Is Nothing Then
                        frm.CancelButton.PerformClick()
                    Else
                        Dim cmb = AllControls(frm).OfType(Of ComboBox)().Last(Function(c) c.GetType() Is GetType(ComboBox) AndAlso Not c.Text.Contains("("))
                        cmb.Text = s.SaveAs
                        s.SaveAs = Nothing
                        frm.BeginInvoke(New MethodInvoker(AddressOf frm.AcceptButton.PerformClick))
                    End If
                Case "FrmH2162MTF_設定"
                    If frm.Visible AndAlso s.Printer IsNot Nothing Then
                        AllControls(frm).OfType(Of ComboBox)().Single().SelectedItem = s.Printer
                        s.Printer = Nothing
                        frm.BeginInvoke(New MethodInvoker(AddressOf frm.AcceptButton.PerformClick))
                    End If
                Case "Form"
                    If frm.Visible AndAlso s.Answers.Count > 0 Then
                        Dim strAnswer = s.Answers.Dequeue()
                        AllControls(frm).OfType(Of TextBox)().Single().Text = strAnswer
                        Dim btn = If(strAnswer Is Nothing, frm.CancelButton, frm.AcceptButton)
                        frm.BeginInvoke(New MethodInvoker(AddressOf btn.PerformClick))
                    End If
                Case "mFrmRptPrint"
                    Dim viewer = AllControls(frm).OfType(Of GrapeCity.ActiveReports.Viewer.Win.Viewer)().FirstOrDefault()
                    If viewer IsNot Nothing AndAlso viewer.Document IsNot Nothing Then
                        s.Document = viewer.Document
                        frm.Close()
                    End If
            End Select
        Next
    End Sub

    Public Function AllControls(ByVal ctl As Control) As IEnumerable(Of Control)
        Return ctl.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Makes the module's objects anew, as they are when the program starts.</summary>
    Public Sub ResetProgram()
        gobjCommDB = New clsCommDB.mclsCommDB
        gobjTenpo = New clsTENPO.mclsTENPO
        gobjDbnri = New clsDBNRI.mclsDBNRI
        gobjBunri = New clsBUNRI.mclsBUNRI
        gobjBumon = New clsBUMON.mclsBUMON
        gobjRegmf = New clsREGMF.mclsREGMF
        gobjSystm = New clsSYSTM.mclsSYSTM
        gobjTanto = New clsTANTO.mclsTANTO
        gobjSiire = New clsSIIRE.mclsSIIRE
        gobjMaker = New clsMAKER.mclsMAKER
        gobjSyohn = New clsSYOHN.mclsSYOHN
        gobjKmf = New clsKMF.mclsKMF
        gobjClass = New clsCLASS.mclsCLASS
        gobjSname = New clsSNAME.mclsSNAME
        gobjEigyo = New clsEIGYO.mclsEIGYO
        gobjTax = New clsTAXMF.mclsTAXMF
        gFrmMs_Get = New frmMASTER_GET.mfrmMASTER_GET
        gFrm集計明細 = New Frm集計明細.mFrm集計明細
        gFrmプリント範囲 = New mFrmプリント範囲
        gdtbMain = New DataTable
        gdtbSname = New DataTable
        ReDim gudtCommandData(5)
        ReDim gudt帳票ヘッダー項目Data(4)
        ReDim gudtチェックボックス項目Data(2)
        ReDim gudtラジオボックス項目Data(2)
        ReDim gudt項目Data(20)
    End Sub

    ''' <summary>Sets one field of the settings file the program starts from.</summary>
    Public Sub SetSetting(ByVal strName As String, ByVal strValue As String)
        Dim doc = XDocument.Load(SettingsFile)
        doc.Descendants(strName).Single().Value = strValue
        doc.Save(SettingsFile)
    End Sub
End Module
