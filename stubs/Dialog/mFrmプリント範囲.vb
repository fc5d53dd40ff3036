' Stand-in for the maker's print-range dialog library (Frmプリント範囲): a form laid out in
' code from the definitions the program hands it (items, check box and radio button groups),
' with the header panel, the function-key panel (F3 cancels an entry, F13 asks for the operator),
' input checks, and the store / department look-ups on the database connection.
Imports System.Globalization
Imports Oracle.DataAccess.Client
Imports clsCommDB

Namespace Frmプリント範囲
    Public Class mFrmプリント範囲
        Inherits Form

#Region "構造体"
        Public Structure Command項目
            Public mstrConnand As String
        End Structure

        Public Structure 項目
            Public mstrName As String
            Public mintFlag As Integer              '1 = 表示
            Public mintKey As Integer
            Public mintPosX As Integer
            Public mintPosY As Integer
            Public mintIndex As Integer             'タブ順
            Public mintTabStop As Integer
            Public mintHome As Integer
            Public mintOrder As Integer
            Public mintNoteFlag As Integer
            Public mstrNoteContents As String
            Public mintToTxtFlag As Integer         '1 = To 欄あり
            Public mlngInitFrom As Long             '初期値 From / 下限
            Public mlngInitTo As Long               '初期値 To / 上限
            Public mintNnsMaxByte As Integer
            Public mintCopyFlag As Integer
            Public mstrMemo1 As String              'ガイド (エラー時の表示)
            Public mstrMemo2 As String
        End Structure

        Public Structure チェックボックス項目
            Public mintFlag As Integer
            Public mstrGbxNm As String
            Public mintLocationX As Integer
            Public mintLocationY As Integer
            Public mintSizeWidth As Integer
            Public mintSizeHeight As Integer
            Public mblnchkNm1Flag, mblnchkNm2Flag, mblnchkNm3Flag, mblnchkNm4Flag, mblnchkNm5Flag, mblnchkNm6Flag As Boolean
            Public mintchkNm1_X, mintchkNm2_X, mintchkNm3_X, mintchkNm4_X, mintchkNm5_X, mintchkNm6_X As Integer
            Public mintchkNm1_Y, mintchkNm2_Y, mintchkNm3_Y, mintchkNm4_Y, mintchkNm5_Y, mintchkNm6_Y As Integer
            Public mstrchkNm1, mstrchkNm2, mstrchkNm3, mstrchkNm4, mstrchkNm5, mstrchkNm6 As String
            Public mblnchkNm1_Chk, mblnchkNm2_Chk, mblnchkNm3_Chk, mblnchkNm4_Chk As Boolean
            Public mblnchkNm5_Chk, mblnchkNm6_Chk, mblnchkNm7_Chk, mblnchkNm8_Chk As Boolean
        End Structure
#End Region

#Region "イベント"
        Public Event Frmプリント範囲_ShownGo()
        Public Event Frmプリント範囲_Disp_New_Go()
        Public Event Frmプリント範囲_Out(ByVal e As Integer)
        Public Event Frmプリント範囲_TxtIn(ByVal e As Integer)
        Public Event Frmプリント範囲_Lost(ByVal e As Integer)
        Public Event Frmプリント範囲_Got(ByVal e As Integer)
        Public Event Frmプリント範囲_Txtchg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn2Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn3Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk2chg(ByVal e As Integer)
#End Region

#Region "変数"
        Public mstr画面定義_File As String
        Public gudtCommandData() As Command項目
        Public gudtチェックボックス項目Data() As チェックボックス項目
        Public gudtラジオボックス項目Data() As チェックボックス項目
        Public gudt項目Data() As 項目
        Public mcnnMate As OracleConnection
        Public gobjCommDB As clsCommDB.mclsCommDB
        Public Fkey(24) As Boolean
        Public mblnChk_Cancel As Boolean
        Public mblnERR_On As Boolean
        Public glngIni担当者 As Long
        Public gdtbBumon As New DataTable               '部門 (CD, NM)

        Public CntHP As New cntHaedPanel86.clsHead
        Public WithEvents CntFP As New cntFkeyPanel.cntFkeyPanel

        Public txt店舗From As New NnsTextBox.NnsTextBox
        Public txt店舗To As New NnsTextBox.NnsTextBox
        Public txt年月From As New NnsTextBox.NnsTextBox
        Public txt日付From As New NnsTextBox.NnsTextBox
        Public txt日付To As New NnsTextBox.NnsTextBox
        Public txtレジFrom As New NnsTextBox.NnsTextBox
        Public txtレジTo As New NnsTextBox.NnsTextBox
        Public chk1_1 As New CheckBox, chk1_2 As New CheckBox, chk1_3 As New CheckBox
        Public rbn2_1 As New RadioButton, rbn2_2 As New RadioButton, rbn2_3 As New RadioButton
        Public rbn2_4 As New RadioButton, rbn2_5 As New RadioButton, rbn2_6 As New RadioButton

        ' Per item index: its To box and the "～" label before it.
        Private mtxtTo() As NnsTextBox.NnsTextBox
        Private mlblKara() As Label
#End Region

        Public Sub New()
            Text = " "
            ClientSize = New Size(1024, 720)
            StartPosition = FormStartPosition.CenterScreen
            KeyPreview = True
            CntHP.Dock = DockStyle.Top
            CntFP.Dock = DockStyle.Bottom
            CntHP.TabStop = False
            CntFP.TabStop = False
            Controls.Add(CntHP)
            Controls.Add(CntFP)
            gdtbBumon.PrimaryKey = {gdtbBumon.Columns.Add("CD", GetType(Integer))}
            gdtbBumon.Columns.Add("NM", GetType(String))
        End Sub

#Region "画面作成"
        Private Sub mFrmプリント範囲_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            If gobjCommDB IsNot Nothing Then glngIni担当者 = CLng(Val(gobjCommDB.Xml初期設定.Xml担当者))
            If mcnnMate IsNot Nothing AndAlso mcnnMate.State = ConnectionState.Open Then sub部門_Load()
            sub項目作成()
            For g As Integer = 1 To Math.Min(2, UBound(gudtチェックボックス項目Data))
                subGroup作成(gudtチェックボックス項目Data(g), g, If(g = 1, New ButtonBase() {chk1_1, chk1_2, chk1_3, New CheckBox, New CheckBox, New CheckBox},
                    New ButtonBase() {New CheckBox, New CheckBox, New CheckBox, New CheckBox, New CheckBox, New CheckBox}))
            Next
            For g As Integer = 1 To Math.Min(3, UBound(gudtラジオボックス項目Data))
                subGroup作成(gudtラジオボックス項目Data(g), g, If(g = 2, New ButtonBase() {rbn2_1, rbn2_2, rbn2_3, rbn2_4, rbn2_5, rbn2_6},
                    New ButtonBase() {New RadioButton, New RadioButton, New RadioButton, New RadioButton, New RadioButton, New RadioButton}))
            Next
            subTo表示()
            RaiseEvent Frmプリント範囲_Disp_New_Go()
        End Sub

        Private Sub mFrmプリント範囲_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            Dim txtFirst = Controls.OfType(Of NnsTextBox.NnsTextBox)().Where(Function(t) t.Visible).OrderBy(Function(t) t.TabIndex).FirstOrDefault()
            If txtFirst IsNot Nothing Then ActiveControl = txtFirst
            RaiseEvent Frmプリント範囲_ShownGo()
            subTo表示()
        End Sub

        ' A label, a From box and (per mintToTxtFlag) a To box for each item with mintFlag = 1;
        ' the named boxes (store, year-month, date, register) always get their initial values.
        Private Sub sub項目作成()
            Dim dtmSys As Date = Today
            If gobjCommDB IsNot Nothing AndAlso gobjCommDB.mintSYSDATE > 0 Then
                dtmSys = Date.ParseExact(CStr(gobjCommDB.mintSYSDATE), "yyyyMMdd", CultureInfo.InvariantCulture)
            End If
            ReDim mtxtTo(UBound(gudt項目Data))
            ReDim mlblKara(UBound(gudt項目Data))
            For i As Integer = 1 To UBound(gudt項目Data)
                Dim txtF As NnsTextBox.NnsTextBox = Nothing, txtT As NnsTextBox.NnsTextBox = Nothing
                Select Case i
                    Case 1 : txtF = txt店舗From : txtT = txt店舗To
                    Case 2 : txtF = txt年月From
                    Case 3 : txtF = txt日付From : txtT = txt日付To
                    Case 15 : txtF = txtレジFrom : txtT = txtレジTo
                End Select
                Dim itm As 項目 = gudt項目Data(i)
                If txtF Is Nothing AndAlso itm.mintFlag <> 1 Then Continue For
                If txtF Is Nothing Then txtF = New NnsTextBox.NnsTextBox
                If txtT Is Nothing Then txtT = New NnsTextBox.NnsTextBox
                Dim intW As Integer
                Select Case i
                    Case 2
                        intW = 70 : txtF.MaxLength = 7
                        txtF.Text = dtmSys.ToString("yyyy/MM", CultureInfo.InvariantCulture)
                    Case 3
                        intW = 90 : txtF.MaxLength = 10
                        txtF.Text = dtmSys.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
                    Case Else
                        intW = Math.Max(50, itm.mintNnsMaxByte * 9 + 14)
                        If itm.mintNnsMaxByte > 0 Then txtF.MaxLength = itm.mintNnsMaxByte
                        txtF.Text = CStr(itm.mlngInitFrom)
                End Select
                txtT.MaxLength = txtF.MaxLength
                txtT.Text = If(i = 2 OrElse i = 3, txtF.Text, CStr(itm.mlngInitTo))
                Dim lbl As New Label With {.Text = Trim(itm.mstrName), .AutoSize = False, .Visible = itm.mintFlag = 1,
                    .Location = New Point(itm.mintPosX, itm.mintPosY + 3), .Size = New Size(120, 20)}
                txtF.SetBounds(itm.mintPosX + 120, itm.mintPosY, intW, 22)
                mlblKara(i) = New Label With {.Text = "～", .AutoSize = False, .Location = New Point(txtF.Right + 2, itm.mintPosY + 3), .Size = New Size(20, 20)}
                txtT.SetBounds(txtF.Right + 24, itm.mintPosY, intW, 22)
                txtF.Visible = itm.mintFlag = 1
                txtF.TabIndex = itm.mintIndex * 2
                txtT.TabIndex = itm.mintIndex * 2 + 1
                mtxtTo(i) = txtT
                For Each txt In {txtF, txtT}
                    txt.Tag = i
                    AddHandler txt.KeyPress, Sub(s, ev) RaiseEvent Frmプリント範囲_TxtIn(CInt(s.Tag))
                    AddHandler txt.Enter, Sub(s, ev) mstr入力前 = s.Text
                    AddHandler txt.Enter, Sub(s, ev) RaiseEvent Frmプリント範囲_Got(CInt(s.Tag))
                    AddHandler txt.TextChanged, Sub(s, ev) RaiseEvent Frmプリント範囲_Txtchg(CInt(s.Tag))
                    AddHandler txt.Leave, AddressOf txt_Leave
                Next
                Controls.AddRange({lbl, txtF, mlblKara(i), txtT})
            Next
        End Sub

        ' A GroupBox of up to six check boxes or radio buttons from one definition row.
        Private Sub subGroup作成(ByVal udt As チェックボックス項目, ByVal intGroup As Integer, ByVal ctl() As ButtonBase)
            If udt.mintFlag <> 1 Then Exit Sub
            Dim gbx As New GroupBox With {.Text = Trim(udt.mstrGbxNm), .Tag = intGroup,
                .Location = New Point(udt.mintLocationX, udt.mintLocationY), .Size = New Size(udt.mintSizeWidth, udt.mintSizeHeight)}
            Controls.Add(gbx)
            With udt
                Dim blnFlag() As Boolean = {.mblnchkNm1Flag, .mblnchkNm2Flag, .mblnchkNm3Flag, .mblnchkNm4Flag, .mblnchkNm5Flag, .mblnchkNm6Flag}
                Dim blnChk() As Boolean = {.mblnchkNm1_Chk, .mblnchkNm2_Chk, .mblnchkNm3_Chk, .mblnchkNm4_Chk, .mblnchkNm5_Chk, .mblnchkNm6_Chk}
                Dim intX() As Integer = {.mintchkNm1_X, .mintchkNm2_X, .mintchkNm3_X, .mintchkNm4_X, .mintchkNm5_X, .mintchkNm6_X}
                Dim intY() As Integer = {.mintchkNm1_Y, .mintchkNm2_Y, .mintchkNm3_Y, .mintchkNm4_Y, .mintchkNm5_Y, .mintchkNm6_Y}
                Dim strNm() As String = {.mstrchkNm1, .mstrchkNm2, .mstrchkNm3, .mstrchkNm4, .mstrchkNm5, .mstrchkNm6}
                For k As Integer = 0 To 5
                    Dim c As Object = ctl(k)
                    c.Text = Trim(strNm(k))
                    c.Tag = k + 1
                    c.AutoSize = True
                    c.Location = New Point(intX(k), intY(k))
                    c.Visible = blnFlag(k)
                    gbx.Controls.Add(ctl(k))
                    c.Checked = blnChk(k)
                    If TypeOf c Is CheckBox Then
                        AddHandler DirectCast(c, CheckBox).CheckedChanged, AddressOf chk_CheckedChanged
                    Else
                        AddHandler DirectCast(c, RadioButton).CheckedChanged, AddressOf rbn_CheckedChanged
                    End If
                Next
            End With
        End Sub

        ' To boxes follow mintToTxtFlag; the date To box also shows for option 6 (期間指定).
        Private Sub subTo表示()
            For i As Integer = 1 To UBound(mtxtTo)
                If mtxtTo(i) Is Nothing Then Continue For
                Dim blnShow As Boolean = gudt項目Data(i).mintFlag = 1 AndAlso
                    (gudt項目Data(i).mintToTxtFlag = 1 OrElse (i = 3 AndAlso rbn2_6.Checked))
                mtxtTo(i).Visible = blnShow
                mlblKara(i).Visible = blnShow
            Next
        End Sub
#End Region

#Region "入力チェック"
        Private Sub txt_Leave(sender As Object, e As EventArgs)
            sub入力チェック(sender)
            RaiseEvent Frmプリント範囲_Lost(CInt(sender.Tag))
        End Sub

        ' Codes: a whole number within InitFrom..InitTo; dates: yyyy/MM/dd or yyyyMMdd; year-month:
        ' yyyy/MM or yyyyMM. A bad value sets mblnERR_On and shows the item's guide (Memo1).
        Private ReadOnly mlstERR As New List(Of NnsTextBox.NnsTextBox)
        Private mstr入力前 As String                    '入力中の欄の、入った時の値 (F3 中止で戻す)

        Private Sub sub入力チェック(ByVal txt As NnsTextBox.NnsTextBox)
            Dim i As Integer = CInt(txt.Tag)
            Dim strVal As String = txt.Text.Trim
            Dim blnOK As Boolean
            Dim dtm As Date, lng As Long
            Select Case i
                Case 2
                    blnOK = Date.TryParseExact(strVal, {"yyyy/MM", "yyyyMM"}, CultureInfo.InvariantCulture, DateTimeStyles.None, dtm)
                    If blnOK Then txt.Text = dtm.ToString("yyyy/MM", CultureInfo.InvariantCulture)
                Case 3
                    blnOK = Date.TryParseExact(strVal, {"yyyy/MM/dd", "yyyyMMdd"}, CultureInfo.InvariantCulture, DateTimeStyles.None, dtm)
                    If blnOK Then txt.Text = dtm.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
                Case Else
                    blnOK = fnc範囲内(i, strVal, lng)
            End Select
            subエラー設定(txt, blnOK)
        End Sub

        ' A whole number within item i's InitFrom..InitTo.
        Private Function fnc範囲内(ByVal i As Integer, ByVal strVal As String, ByRef lng As Long) As Boolean
            Return Long.TryParse(strVal, lng) AndAlso lng >= gudt項目Data(i).mlngInitFrom AndAlso lng <= gudt項目Data(i).mlngInitTo
        End Function

        ' The error stays on while any box still holds a bad value.
        Private Sub subエラー設定(ByVal txt As NnsTextBox.NnsTextBox, ByVal blnOK As Boolean)
            mlstERR.Remove(txt)
            If blnOK Then
                If mblnERR_On AndAlso mlstERR.Count = 0 Then CntFP.mcntFPstrMsg = ""
            Else
                mlstERR.Add(txt)
                CntFP.mcntFPstrMsg = Trim(gudt項目Data(CInt(txt.Tag)).mstrMemo1)
            End If
            mblnERR_On = mlstERR.Count > 0
            CntFP.cntsubFP_Disp(5)
        End Sub
#End Region

#Region "イベント処理"
        Private Sub chk_CheckedChanged(sender As Object, e As EventArgs)
            If CInt(sender.Parent.Tag) = 1 Then
                RaiseEvent Frmプリント範囲_Chk1Chg(CInt(sender.Tag))
            Else
                RaiseEvent Frmプリント範囲_Chk2chg(CInt(sender.Tag))
            End If
        End Sub

        ' Raised for the option that became checked.
        Private Sub rbn_CheckedChanged(sender As Object, e As EventArgs)
            If Not sender.Checked Then Exit Sub
            Select Case CInt(sender.Parent.Tag)
                Case 1 : RaiseEvent Frmプリント範囲_Rbn1Chg(CInt(sender.Tag))
                Case 2
                    subTo表示()
                    RaiseEvent Frmプリント範囲_Rbn2Chg(CInt(sender.Tag))
                Case 3 : RaiseEvent Frmプリント範囲_Rbn3Chg(CInt(sender.Tag))
            End Select
        End Sub
#End Region

#Region "ファンクションキー"
        Public Sub subFkey_Function()
            For i As Integer = 1 To 24
                CntFP.mcntFPintF_FUNC(i) = Fkey(i)
            Next
            CntFP.cntsubFP_Disp(1)
        End Sub

        ' F1..F12 are keys 1..12, Shift+F1..F12 are 13..24.
        Private Sub mFrmプリント範囲_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F12 Then
                e.Handled = True
                subFkey押下(e.KeyCode - Keys.F1 + 1 + If(e.Shift, 12, 0))
            End If
        End Sub

        Private Sub CntFP_FkeyClick(ByVal intKey As Integer) Handles CntFP.FkeyClick
            subFkey押下(intKey)
        End Sub

        ' F3 中止 and F13 担当者 are the dialog's own; any other enabled key raises
        ' Frmプリント範囲_Out, after checking the box being edited.
        Private Sub subFkey押下(ByVal intKey As Integer)
            If Not Fkey(intKey) Then Exit Sub
            Dim txt = TryCast(ActiveControl, NnsTextBox.NnsTextBox)
            Select Case intKey
                Case 3
                    If txt IsNot Nothing Then sub中止(txt)
                Case 13
                    sub担当者入力()
                Case Else
                    If txt IsNot Nothing Then sub入力チェック(txt)
                    RaiseEvent Frmプリント範囲_Out(intKey)
            End Select
        End Sub

        ' The box gets back the value it had when it was entered, its error clears, and the Lost
        ' event that follows sees the cancel.
        Private Sub sub中止(ByVal txt As NnsTextBox.NnsTextBox)
            txt.Text = mstr入力前
            subエラー設定(txt, True)
            mblnChk_Cancel = True
        End Sub

        ' The operator code from a prompt built from item 11 (担当者): a whole number within its
        ' range becomes glngIni担当者 and shows in the header; a bad one shows the item's guide.
        Private Sub sub担当者入力()
            With gudt項目Data(11)
                Dim strVal As String = InputBox(Trim(.mstrMemo1), Trim(Replace(.mstrName, "*", "")), Format(glngIni担当者, "00000")).Trim
                If strVal = "" Then Exit Sub
                Dim lng As Long
                If fnc範囲内(11, strVal, lng) Then
                    glngIni担当者 = lng
                    CntHP.mcntHP_NAME(8) = Format(lng, "00000")
                    CntHP.mcntHP_Disp()
                Else
                    CntFP.mcntFPstrMsg = Trim(.mstrMemo1)
                    CntFP.cntsubFP_Disp(5)
                End If
            End With
        End Sub
#End Region

#Region "マスタ"
        Private Function fnc会社() As Integer
            Return CInt(Val(gobjCommDB.Xml初期設定.Xml会社))
        End Function

        ' The company's departments into gdtbBumon (FncBumonNm_Get finds names by code there).
        Private Sub sub部門_Load()
            gdtbBumon.Clear()
            For Each row As DataRow In fncSQL_Table(mcnnMate, "SELECT CD, NM FROM BUMON WHERE KAISYA = :P0 ORDER BY CD", fnc会社()).Rows
                gdtbBumon.Rows.Add(CInt(row("CD")), If(IsDBNull(row("NM")), "", CStr(row("NM"))))
            Next
        End Sub

        ''' <summary>The store's name from TENPO, "" when unknown.</summary>
        Public Function fncTenpo_Nm_Get(ByVal cd As Object) As String
            Dim tbl = fncSQL_Table(mcnnMate, "SELECT NM FROM TENPO WHERE KAISYA = :P0 AND CD = :P1", fnc会社(), CLng(cd))
            If tbl.Rows.Count = 0 OrElse IsDBNull(tbl.Rows(0)("NM")) Then Return ""
            Return Trim(CStr(tbl.Rows(0)("NM")))
        End Function
#End Region
    End Class
End Namespace
