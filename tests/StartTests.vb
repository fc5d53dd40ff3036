Imports System.Reflection
Imports Frmプリント範囲

''' <summary>The start, F1, F13 and F3 in the dialog, and the rules the start rests on.</summary>
Public Class StartTests
    Public Sub New()
        ' Each test gets its own instance from TestMain, so Harness.Fresh resets the shared state
        ' before every test.
        Harness.Fresh()
    End Sub

    Private Shared Function Header(ByVal d As mFrmプリント範囲, ByVal i As Integer) As String
        ' Header label i is the control named lblHP followed by i, so i = 8 gives lblHP8; Single
        ' throws unless exactly one control has that name.
        Return AllControls(d.CntHP).Single(Function(c) c.Name = "lblHP" & i).Text
    End Function

    <Fact>
    Public Sub Start_ShowsTheDialogAndWritesTheDefinitionFile()
        Dim strHeader As String() = Nothing, strKeys As String() = Nothing, strBoxes As String() = Nothing
        Dim strChecks As String() = Nothing, strOptions As String() = Nothing, blnErr As Boolean, strMsg As String = Nothing
        Harness.Run(Sub(s)
                        Dim d = s.Dialog
                        ' Reads labels lblHP0 to lblHP8. Index 2 holds the version text, so it is
                        ' checked apart from the other eight.
                        strHeader = Enumerable.Range(0, 9).Select(Function(i) Header(d, i)).ToArray()
                        ' Only visible function-key buttons count. Their names are sorted later by
                        ' the number after "btnF", so btnF13 ("13") comes after btnF8, not after
                        ' btnF1.
                        strKeys = AllControls(d.CntFP).OfType(Of Button)().Where(Function(b) b.Visible).Select(Function(b) b.Name).ToArray()
                        ' Pairs each box with a key so the visible boxes can be compared as names;
                        ' 日付To and 年月To are expected to stay hidden.
                        Dim boxes = New Dictionary(Of String, TextBox) From {{"店舗From", d.txt店舗From}, {"店舗To", d.txt店舗To}, {"年月From", d.txt年月From}, {"日付From", d.txt日付From}, {"日付To", d.txt日付To}, {"レジFrom", d.txtレジFrom}, {"レジTo", d.txtレジTo}}
                        strBoxes = boxes.Where(Function(b) b.Value.Visible).Select(Function(b) b.Key).ToArray()
                        strChecks = {d.chk1_1, d.chk1_2, d.chk1_3}.Where(Function(c) c.Visible AndAlso c.Checked).Select(Function(c) c.Text.Trim).ToArray()
                        strOptions = {d.rbn2_1, d.rbn2_2, d.rbn2_3, d.rbn2_4, d.rbn2_5, d.rbn2_6}.Where(Function(c) c.Visible).Select(Function(c) c.Text.Trim).ToArray()
                        ' A six-digit store code is expected to raise the error flag and put the
                        ' store prompt into the message area.
                        s.Type(d.txt店舗From, "123456")
                        blnErr = d.mblnERR_On
                        strMsg = d.CntFP.mcntFPstrMsg
                    End Sub)
        ' Where with an index drops element 2, leaving the eight fixed header values.
        Assert.Equal({"会計売上詳細表", "H2162MTF", "店舗番号:", "1", "端末番号:", "1", "担当者:", "00001"}, strHeader.Where(Function(h, i) i <> 2))
        Assert.StartsWith("Ver ", strHeader(2))
        Assert.Equal({"btnF1", "btnF3", "btnF5", "btnF6", "btnF7", "btnF8", "btnF13", "btnF17"}, strKeys.OrderBy(Function(k) CInt(k.Substring(4))).ToArray())
        Assert.Equal({"店舗From", "店舗To", "年月From", "日付From", "レジFrom", "レジTo"}, strBoxes)
        Assert.Equal({"レジ個別", "店舗個別", "店舗合計"}, strChecks)
        Assert.Equal({"日 次", "週", "月　次", "４半期", "年　次", "期間指定"}, strOptions)
        Assert.True(blnErr)
        Assert.StartsWith("店舗を設定してください。", strMsg)
        Assert.True(File.Exists(DefinitionFile))
    End Sub

    <Fact>
    Public Sub F1_EndsTheProgramAndWritesTheOperatorBack()
        ' The stored operator 7 is expected back zero-padded to five digits, 00007, after F1
        ' closes every form.
        SetSetting("Xml担当者", "7")
        Dim sess = Harness.Run(Sub(s) s.Press(1))
        Assert.Empty(Application.OpenForms.Cast(Of Form)())
        Assert.Equal("00007", XDocument.Load(SettingsFile).Descendants("Xml担当者").Single().Value)
    End Sub

    <Fact>
    Public Sub F13_SetsTheOperatorForTheNextStart_ABadCodeShowsTheGuide()
        Dim strBad As String = Nothing, strMsg As String = Nothing, strCancel As String = Nothing, strGood As String = Nothing
        Dim sess As New Session
        ' The queued answers feed the three F13 presses in order: a non-numeric code, Nothing,
        ' then 23.
        For Each strAnswer In {"abc", Nothing, "23"}
            sess.Answers.Enqueue(strAnswer)
        Next
        Harness.Run(Sub(s)
                        s.Press(13)
                        strBad = Header(s.Dialog, 8)
                        strMsg = s.Dialog.CntFP.mcntFPstrMsg
                        s.Press(13)
                        strCancel = Header(s.Dialog, 8)
                        s.Press(13)
                        strGood = Header(s.Dialog, 8)
                    End Sub, sess)
        ' Only the third answer changes the operator. The bad code and the empty answer both leave
        ' 00001, and only the bad code shows the guide.
        Assert.Equal({"00001", "00001", "00023"}, {strBad, strCancel, strGood})
        Assert.StartsWith("担当者を設定してください。", strMsg)
        Assert.Equal("00023", XDocument.Load(SettingsFile).Descendants("Xml担当者").Single().Value)
    End Sub

    <Fact>
    Public Sub F3_PutsTheBoxBackAndClearsItsError()
        Dim strVal As String = Nothing, blnErr As Boolean = True, strMsg As String = Nothing, blnCancel As Boolean
        Harness.Run(Sub(s)
                        ' After an invalid entry, F3 is expected to restore "0", clear both the
                        ' error flag and the message, and set the cancel flag.
                        s.Type(s.Dialog.txt店舗From, "abc")
                        s.Press(3)
                        strVal = s.Dialog.txt店舗From.Text
                        blnErr = s.Dialog.mblnERR_On
                        strMsg = s.Dialog.CntFP.mcntFPstrMsg
                        blnCancel = s.Dialog.mblnChk_Cancel
                    End Sub)
        Assert.Equal("0", strVal)
        Assert.False(blnErr)
        Assert.Equal("", strMsg)
        Assert.True(blnCancel)
    End Sub

    <Fact>
    Public Sub DefinitionRows_GiveTheItemsAndTheDefaultOption()
        ' A first run that ends with F1 leaves a definition file for the edits below.
        Harness.Run(Sub(s) s.Press(1))
        ' the register row switched off, and option 3 (月次) chosen in the definition file
        Dim strXml = File.ReadAllText(DefinitionFile, ShiftJis)
        ' Replace changes nothing when the text is absent; the later asserts then fail instead of
        ' this step.
        strXml = strXml.Replace("Dummy,レジ番号 :     ,0001,", "Dummy,レジ番号 :     ,0000,")
        strXml = strXml.Replace(",2,060,040,日 次", ",1,060,040,日 次").Replace(",1,060,120,月　次", ",2,060,120,月　次")
        File.WriteAllText(DefinitionFile, strXml, ShiftJis)
        Dim blnRegVisible As Boolean = True, blnMonth As Boolean, lngTo As Long
        Harness.Run(Sub(s)
                        blnRegVisible = s.Dialog.txtレジFrom.Visible
                        blnMonth = s.Dialog.rbn2_3.Checked
                        ' Item 1's upper bound is expected to stay 99999 after the edits.
                        lngTo = s.Dialog.gudt項目Data(1).mlngInitTo
                    End Sub)
        Assert.False(blnRegVisible)
        Assert.True(blnMonth)
        Assert.Equal(99999L, lngTo)
    End Sub

    <Fact>
    Public Sub CommandValue_PicksThePeriodOption()
        Dim frm As New MainForm
        Dim typ = GetType(MainForm)
        ' Each key is a command value split on commas, and each value is the expected 1-based
        ' option. "3,1" picks 3; an empty, non-numeric, 0 or 9 value falls back to 6; "2.5" gives
        ' 2.
        Dim cases = New Dictionary(Of String, Integer) From {{"3,1", 3}, {"", 6}, {"abc", 6}, {"0", 6}, {"9", 6}, {"2.5", 2}}
        For Each c In cases
            ' Everything is reset for each case, so no case sees options set by an earlier one.
            Harness.ResetProgram()
            gFrmプリント範囲.gudtラジオボックス項目Data = New mFrmプリント範囲.チェックボックス項目(2) {}
            gFrmプリント範囲.gudtラジオボックス項目Data(2).mintFlag = 1
            ' The two private methods run by reflection in this order: the command definitions are
            ' applied first, then subCommand_処理 chooses the option.
            typ.GetMethod("ApplyCommandDefinitions", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {Split(c.Key, ",")})
            typ.GetMethod("subCommand_処理", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
            With gFrmプリント範囲.gudtラジオボックス項目Data(2)
                ' The leading False makes each index match its option number, so blnChk(3) is
                ' mblnchkNm3_Chk. The count then requires exactly one option to be set.
                Dim blnChk = {False, .mblnchkNm1_Chk, .mblnchkNm2_Chk, .mblnchkNm3_Chk, .mblnchkNm4_Chk, .mblnchkNm5_Chk, .mblnchkNm6_Chk}
                Assert.True(blnChk(c.Value), "command '" & c.Key & "'")
                Assert.Equal(1, blnChk.Count(Function(b) b))
            End With
        Next
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub UnreadableDefinitionFile_ShowsMessage90()
        ' Text that is not a well-formed definition must make the start show only message 90 and
        ' never run the action, so blnShown stays False.
        File.WriteAllText(DefinitionFile, "<not a definition", ShiftJis)
        Dim blnShown As Boolean
        Dim sess = Harness.Run(Sub(s) blnShown = True)
        Assert.Equal({Msg(90)}, sess.Messages)
        Assert.False(blnShown)
    End Sub
End Class
