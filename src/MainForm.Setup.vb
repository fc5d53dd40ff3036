' Sets up the accounting sales detail report screen. It reads a Shift_JIS XML screen definition,
' or writes a default one, and splits its comma-separated strings into the field, checkbox,
' radio-button and report-header arrays. When the form is shown, it hands those same arrays to the
' shared print-range dialog, wires the dialog's events back to this form, fills the dialog's
' header and function-key panels, and picks a default period option from the first command value.
' It then shows the dialog modally and closes itself when the dialog returns. A keyed name table
' loaded from the database serves name lookups, which fall back to the text of message 87.
Imports System.Text
Imports System.IO
Imports Oracle.DataAccess.Client
Imports System.Xml
Imports System.Xml.Serialization

'''<summary>
'''FrmH2162MTF の概要の説明です
'''</summary>
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '*-----------------------------------------------------------------------------------------
    '* 画面      ：会計売上詳細表
    '* 処理概要  ：項目の初期化処理
    '*-----------------------------------------------------------------------------------------
    Private Sub FrmH2162MTF_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Mono raises Shown even for a form that Load has closed (message 90).
        If Me.IsDisposed Then Exit Sub

        '*-----------------------------------------------------------------------------------------
        '* プリント範囲の初期情報を設定
        '*-----------------------------------------------------------------------------------------
        With gFrmプリント範囲
            ' Each event the dialog raises is handled by a method on this form, so the dialog's
            ' display, input and output logic runs here rather than in the dialog.
            AddHandler .Frmプリント範囲_ShownGo, AddressOf gFrmプリント範囲_ShownGo
            AddHandler .Frmプリント範囲_Disp_New_Go, AddressOf gFrmプリント範囲_Disp_New_Go
            AddHandler .Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out
            AddHandler .Frmプリント範囲_TxtIn, AddressOf gFrmプリント範囲_TxtIn
            AddHandler .Frmプリント範囲_Lost, AddressOf gFrmプリント範囲_Lost
            AddHandler .Frmプリント範囲_Got, AddressOf gFrmプリント範囲_Got
            AddHandler .Frmプリント範囲_Txtchg, AddressOf gFrmプリント範囲_TxtChg
            AddHandler .Frmプリント範囲_Rbn1Chg, AddressOf gFrmプリント範囲_Rbn1Chg
            AddHandler .Frmプリント範囲_Rbn2Chg, AddressOf gFrmプリント範囲_Rbn2Chg
            AddHandler .Frmプリント範囲_Rbn3Chg, AddressOf gFrmプリント範囲_Rbn3Chg
            AddHandler .Frmプリント範囲_Chk1Chg, AddressOf gFrmプリント範囲_Chk1Chg
            AddHandler .Frmプリント範囲_Chk2chg, AddressOf gFrmプリント範囲_Chk2Chg
            ' The dialog gets the relative file name only, not the resolved path that
            ' subXml_画面定義_Read builds.
            .mstr画面定義_File = mstr画面定義_File                      '画面定義のXMLファイル
            ReDim .gudtCommandData(UBound(gudtCommandData) + 1)         'コマンドキー
            ' Array assignment copies the reference, so after this the dialog and this form share
            ' one array; changes either side makes, such as the チェック1 change below, are seen by
            ' both.
            .gudtCommandData = gudtCommandData
            ReDim .gudtチェックボックス項目Data(UBound(gudtチェックボックス項目Data) + 1)  'チェックボックス項目Data
            .gudtチェックボックス項目Data = gudtチェックボックス項目Data
            ReDim .gudtラジオボックス項目Data(UBound(gudtラジオボックス項目Data) + 1)   'ラジオボックス項目Data
            .gudtラジオボックス項目Data = gudtラジオボックス項目Data
            ReDim .gudt項目Data(UBound(gudt項目Data) + 1)                 '項目Data
            .gudt項目Data = gudt項目Data
            ' Index 0 is the row filled from the Xmlタイトル string, whose text is padded with spaces
            ' in the definition, hence the TrimEnd.
            gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd
            .Text = " "
            '*ヘッダー情報を登録
            .CntHP.mcntHP_Init()
            .CntHP.mcntHP_NAME(0) = gHeaderTitle
            .CntHP.mcntHP_NAME(1) = gstrPGMID
            .CntHP.mcntHP_NAME(2) = gstrVER
            .CntHP.mcntHP_NAME(3) = "店舗番号:"
            ' "####0" prints no leading zeros, so 42 is shown as "42".
            .CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
            .CntHP.mcntHP_NAME(5) = "端末番号:"
            .CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
            .CntHP.mcntHP_NAME(7) = "担当者:"
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")

            ' The default definition leaves Xmlプリンター empty, so slot 11 is only filled once a
            ' printer name has been saved into the XML.
            If Len(mXml画面定義.Xmlプリンター.Trim) > 0 Then
                .CntHP.mcntHP_NAME(11) = mXml画面定義.Xmlプリンター
            End If
            .CntHP.mcntHP_Disp()

            .CntFP.mcntFP_Init()
            ' For each key slot n, FUNC(n) is its enabled flag, L_NAME its key label, B_NAME its
            ' caption and the two colours its background and text.
            .CntFP.mcntFPintF_FUNC(0) = True
            .CntFP.mcntFPintF_FUNC(1) = True
            .CntFP.mcntFPstrL_NAME(1) = "F1"
            .CntFP.mcntFPstrB_NAME(1) = "終了"
            .CntFP.mcntFPcolBColor(1) = Color.LightCoral        'Fキーの背景色
            .CntFP.mcntFPcolFColor(1) = Color.Black             'Fキーの文字色
            .CntFP.mcntFPintF_FUNC(3) = False
            .CntFP.mcntFPstrL_NAME(3) = "F3"
            .CntFP.mcntFPstrB_NAME(3) = "中止"
            .CntFP.mcntFPcolBColor(3) = Color.LightPink         'Fキーの背景色
            .CntFP.mcntFPcolFColor(3) = Color.Red               'Fキーの文字色
            .CntFP.mcntFPintF_FUNC(5) = True
            .CntFP.mcntFPstrL_NAME(5) = "F5"
            .CntFP.mcntFPstrB_NAME(5) = "表示"
            .CntFP.mcntFPcolBColor(5) = gcolB表示               'Fキーの背景色
            .CntFP.mcntFPcolFColor(5) = gcolF表示               'Fキーの文字色
            .CntFP.mcntFPintF_FUNC(6) = True
            .CntFP.mcntFPstrL_NAME(6) = "F6"
            .CntFP.mcntFPstrB_NAME(6) = "即印字"
            .CntFP.mcntFPcolBColor(6) = gcolB即印字
            .CntFP.mcntFPcolFColor(6) = gcolF即印字
            .CntFP.mcntFPintF_FUNC(7) = True
            .CntFP.mcntFPstrL_NAME(7) = "F7"
            .CntFP.mcntFPstrB_NAME(7) = "ＰＤＦ"
            .CntFP.mcntFPcolBColor(7) = gcolBＰＤＦ
            .CntFP.mcntFPcolFColor(7) = gcolFＰＤＦ
            .CntFP.mcntFPintF_FUNC(8) = True
            .CntFP.mcntFPstrL_NAME(8) = "F8"
            .CntFP.mcntFPstrB_NAME(8) = "ＣＳＶ"
            .CntFP.mcntFPcolBColor(8) = gcolBＣＳＶ
            .CntFP.mcntFPcolFColor(8) = gcolFＣＳＶ
            .CntFP.mcntFPintF_FUNC(13) = False
            ' Slots 13 and 17 reuse the labels "F1 " and "F5 ", so slot n+12 carries the same key
            ' label as slot n.
            .CntFP.mcntFPstrL_NAME(13) = "F1 "
            .CntFP.mcntFPstrB_NAME(13) = "担当者"
            .CntFP.mcntFPcolBColor(13) = Color.LightGray
            .CntFP.mcntFPcolFColor(13) = Color.Black
            .CntFP.mcntFPintF_FUNC(17) = False
            .CntFP.mcntFPstrL_NAME(17) = "F5 "
            .CntFP.mcntFPstrB_NAME(17) = "設定"
            .CntFP.mcntFPcolBColor(17) = Color.LightGray
            .CntFP.mcntFPcolFColor(17) = Color.Black
            'ファンクションキーの状態
            For i As Integer = 1 To 24
                ' Copies the 24 panel flags into Fkey, so both arrays need indexes 1 to 24.
                .Fkey(i) = .CntFP.mcntFPintF_FUNC(i)
            Next
            .CntFP.cntsubFP_Disp(1)
            ' Cleared before the dialog opens so a cancel left over from a previous run does not
            ' carry into this one.
            .mblnChk_Cancel = False

            '各キーの表示制御
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")

            ' Redraws the header so the 担当者 number reformatted with "00000" replaces the earlier
            ' one, for example 42 becomes "00042".
            .CntHP.mcntHP_Disp()

            'ファンクションキー（Fキー）の制御
            .Fkey(1) = True
            ' These overwrite the flags copied in the loop above, so keys 3, 13 and 17, which were
            ' set False on the panel, are True in Fkey when subFkey_Function runs.
            .Fkey(3) = True
            .Fkey(5) = True
            .Fkey(6) = True
            .Fkey(7) = True
            .Fkey(8) = True
            .Fkey(13) = True
            .Fkey(17) = True

            .subFkey_Function()

            '処理店舗の値が確定された場合その値を設定
            If gintIni処理店舗 <> 99999 Then
                ' Because the checkbox array is shared, this clears the third option of チェック1 in
                ' the dialog's data as well.
                .gudtチェックボックス項目Data(C_チェック1).mblnchkNm3_Chk = False
            End If
            '**********************************************************
            subCommand_処理()

            '******************************************************
            .ShowDialog()
            ' ShowDialog is modal, so this form closes only after the print-range dialog has
            ' been dismissed. Mono's Windows Forms does not close a disabled form, so it is
            ' enabled first.
            Me.Enabled = True
            Me.Close()

        End With

    End Sub

    ''' <summary>
    ''' Presets the ラジオ2 period option from the first command value, but only when no option is
    ''' checked yet and the item's mintFlag is 1; otherwise it changes nothing.
    ''' </summary>
    Private Sub subCommand_処理()
        Dim PG_Flag As String
        PG_Flag = gudtCommandData(1).mstrConnand
        With gFrmプリント範囲
            ' All eight option flags must be False, so an option already checked by earlier setup
            ' is kept as it is.
            If .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm1_Chk = False And .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm2_Chk = False And .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm3_Chk = False And .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm4_Chk = False And .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm5_Chk = False And .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = False And .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm7_Chk = False And .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm8_Chk = False Then
                If .gudtラジオボックス項目Data(C_ラジオ2).mintFlag = 1 Then
                    ' In VB a string compared with vbNullString is equal for both Nothing and "",
                    ' so a missing value and an empty value both select option 6.
                    If PG_Flag = vbNullString Then
                        .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                    ElseIf IsNumeric(PG_Flag) = False Then
                        .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                    ElseIf CInt(PG_Flag) = 0 Then
                        .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                    Else
                        ' Values 1 to 5 pick that option. For example "3" picks option 3, which is
                        ' 月次 in the default definition. CInt rounds, so "2.5" gives 2, and a
                        ' number beyond Integer range makes CInt throw.
                        Select Case CInt(PG_Flag)
                            Case 1
                                .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm1_Chk = True
                            Case 2
                                .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm2_Chk = True
                            Case 3
                                .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm3_Chk = True
                            Case 4
                                .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm4_Chk = True
                            Case 5
                                .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm5_Chk = True
                            Case 6
                                .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                            ' Any other number, such as 7 or -1, falls back to option 6, which is
                            ' 期間指定 in the default definition.
                            Case Else
                                .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                        End Select
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds the name table's schema and fills it for the current company. The columns are added
    ''' here, so calling this a second time on the same table throws on the duplicate column names.
    ''' </summary>
    Private Sub subGetSnameNM()
        'クラス作成
        Dim aryKey(1) As DataColumn

        ' MAIN and SUB together form the primary key, which is what lets fnc名称取得 find a row with a
        ' two-value key.
        aryKey(0) = gdtbSname.Columns.Add("MAIN", Type.GetType("System.Int32"))
        aryKey(1) = gdtbSname.Columns.Add("SUB", Type.GetType("System.Int64"))
        gdtbSname.PrimaryKey = aryKey
        gdtbSname.Columns.Add("NM", Type.GetType("System.String"))
        With gobjSname
            .mintKaisya = gintIni会社
            ' Loading happens after the key is set, so each loaded row must have a unique MAIN and
            ' SUB pair.
            .fncSQL_DataTable_Index_Get(gdtbSname)
        End With
    End Sub
    ''' <summary>
    ''' Returns the NM for the MAIN and SUB pair. For example, (3, 12) finds the row with MAIN 3 and
    ''' SUB 12; if no such row exists it returns message 87's text, or "" when that message cannot
    ''' be read.
    ''' </summary>
    Private Function fnc名称取得(ByVal intMain As Integer, ByVal intSub As Integer) As String
        Dim aryObj(1) As Object
        Dim drDataRow As DataRow
        Dim strNm As String = ""

        aryObj(0) = intMain
        aryObj(1) = intSub

        ' The key values are passed in the same order as the primary-key columns, MAIN then SUB.
        drDataRow = gdtbSname.Rows.Find(aryObj)
        If drDataRow Is Nothing Then
            With gobjCommDB
                ' The first argument pair selects message 87; its text stands in for the missing
                ' name.
                If .FncGET_MSG(87, 87) = True Then
                    strNm = .mstrMsg_1
                End If
            End With
        Else
            strNm = drDataRow("NM")
        End If

        Return strNm

    End Function
#Region "プロパティ"

#Region "変数定義"
    ''' <summary>
    ''' A path relative to a base directory; subXml_画面定義_Read prefixes it with the system or
    ''' application directory.
    ''' </summary>
    Private mstr画面定義_File As String = "\INI\H2162MTF_会計売上詳細表.xml"
    ''' <summary>
    ''' The same encoding is used for reading and for writing, so a file this form writes reads back
    ''' unchanged.
    ''' </summary>
    Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
#End Region

#Region "Xmlファイルの定義"
    ''' <summary>
    ''' One serializer instance serves both the read and the write of the screen definition.
    ''' </summary>
    Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(MainForm.XmlData))
#End Region

    ''' <summary>
    ''' XMLファイルの読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subXml_画面定義_Read()
        'XMLファイル名の設定
        ''発行元とシステム種別の設定により出力先を変更する。
        With gobjCommDB
            ' With SYS_TYPE 1 the system directory is tried first. If the file is not there, the
            ' application directory is used, and that is also where a default file gets written
            ' when neither copy exists.
            If .gintSYS_TYPE = 1 Then
                mstrXml画面定義_File = .mstrSYSTEM_DIR & mstr画面定義_File
                If System.IO.File.Exists(mstrXml画面定義_File) = False Then
                    mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File
                End If
            Else
                ' Any other SYS_TYPE uses only the application directory.
                mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File
            End If
        End With

        'XMLファイルの存在チェック
        If System.IO.File.Exists(mstrXml画面定義_File) = True Then
            Dim sr As StreamReader
            sr = New StreamReader(mstrXml画面定義_File, Shift_JIS)

            ' subXml_to_項目Data is inside the Try, so a failure while converting the strings shows
            ' message 90 and closes the form, just as a failure to deserialize does.
            Try
                mXml画面定義 = serializer.Deserialize(sr)
                sr.Close()
                'xml ⇒ 項目Data
                subXml_to_項目Data()
            Catch ex As Exception
                With gobjCommDB
                    ' When message 90 cannot be read, the form still closes without showing any
                    ' message.
                    If .FncGET_MSG(90, 90) = True Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                sr.Close()
                ' On failure the form closes and the field data is not built. Mono's Windows
                ' Forms does not close a disabled form, so it is enabled first.
                Me.Enabled = True
                Me.Close()
                Exit Sub
            End Try

        Else
            ' Writes the default definition to the resolved path first, so the next run reads that
            ' file instead of rebuilding it.
            Call subXML_NoFile()
            Call subXml_to_項目Data()
        End If
    End Sub
    ''' <summary>
    ''' xmlファイルの作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subXML_NoFile()
        ' Xml名称 is not read by subXml_to_項目Data. It labels the columns of the item strings: after
        ' Split on commas, element 0 is Dummy, 1 Name, 4 PosX, 5 PosY, 13 InitFrom, 14 InitTo, 15
        ' NnsMaxByte and 17 Memo1, plus an empty element 19 after the trailing comma.
        mXml画面定義.Xml名称 = "Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ,ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ,Meno2             ,"
        ' The title row places the report title in the Memo1 column; its numeric columns are zero.
        mXml画面定義.Xmlタイトル = "Dummy,           ,0000,000,0000,0000,0000,0000,0999,00000,0000,                      ,000000000,0000000000000,0000000000000,0000000000,00000000,会計売上詳細表                                             ,                  ,"
        ' Read by the column labels, 店舗 sits at PosX 270 and PosY 124, accepts values 0 to 99999
        ' and takes at most 5 bytes.
        mXml画面定義.Xml店舗 = "Dummy,店舗コード*:   ,0001,003,0270,0124,0001,0001,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"
        mXml画面定義.Xml年月 = "Dummy,基準年月*:     ,0001,000,0270,0176,0002,0001,0900,00000,0002,年月                  ,000000001,0000000000000,0000000999999,0000000008,00000000,年月を設定してください。                                   ,                  ,"
        mXml画面定義.Xml日付 = "Dummy,基準日付*:     ,0001,001,0270,0202,0003,0001,0900,00000,0002,日付                  ,000000000,0000000000000,0000099999999,0000000007,00000000,日付を設定してください。                                   ,                  ,"
        mXml画面定義.Xml大分類 = "Dummy,大分類*:     ,0000,004,0270,0234,0000,0001,0007,00000,0000,大分類                ,000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml分類 = "Dummy,分類*:         ,0000,005,0270,0286,0000,0001,0006,00000,0000,分類                  ,000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml部門 = "Dummy,部門*:         ,0000,006,0270,0336,0000,0001,0005,00001,0000,部門                  ,000000001,0000000000000,0000000009999,0000000004,00000001,部門を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml仕入先 = "Dummy,仕入先*:     ,0000,007,0270,0386,0000,0001,0008,00001,0000,仕入先                ,000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ,                  ,"
        mXml画面定義.Xmlメーカー = "Dummy,メーカー*: ,0000,008,0270,0442,0000,0001,0009,00001,0000,メーカー              ,000000001,0000000000000,0000999999999,0000000009,00000001,メーカーを設定してください。　０－９９９９９９９９９       ,                  ,"
        mXml画面定義.Xml商品 = "Dummy,商品*:         ,0000,010,0270,0498,0000,0001,0101,00001,0000,商品　　              ,000000001,0000000000000,0999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ,                  ,"
        mXml画面定義.Xml得意先 = "Dummy,得意先*:     ,0000,012,0270,0554,0000,0001,0022,00001,0000,得意先　              ,000000001,0000000000000,0999999999999,0000000013,00000001,得意先を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xml担当者 = "Dummy,担当者*:   　,0000,011,0270,0234,0000,0001,0014,00001,0000,担当者　　            ,000000001,0000000000000,0000000099999,0000000005,00000001,担当者を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xmlクラス = "Dummy,クラス*:   　,0000,009,0270,0498,0000,0001,0023,00001,0000,クラス　　            ,000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml委託 = "Dummy,委託   :     　,0000,019,0270,0554,0000,0001,0999,00001,0000,委託　　　            ,000000001,0000000000000,0000000000009,0000000001,00000001,委託を設定してください。　０－９  　　               　　　,                  ,"

        mXml画面定義.Xmlレポート = "Dummy,レポート : ,0000,015,0270,0582,0000,0001,0999,00001,0000,レポート　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レポート番号を設定してください。　０－９９９９  　　       ,                  ,"
        mXml画面定義.Xmlレジ = "Dummy,レジ番号 :     ,0001,020,0270,0234,0004,0001,0004,00001,0000,レジ番号　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レジ番号を設定してください。　０－９９９９  　　      　　 ,                  ,"

        ' Checkbox and radio strings use their own column layout, which is read by
        ' subチェックボックス定義変換処理 and subラジオボックス定義変換処理 rather than the item converter.
        mXml画面定義.Xmlチェック1 = "Use     ,1,プリント店舗,270,410,590,062,2,150,024,レジ個別,2,275,024,店舗個別,2,400,024,店舗合計,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"
        mXml画面定義.Xmlチェック2 = "使用禁止,0,プリント店舗,222,400,590,062,1,152,024,個別店舗,1,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"

        mXml画面定義.Xmlラジオ1 = "　使用禁止,0,プリント明細,220,480,590,062,1,152,024,部門別  ,1,388,024,分類別  ,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"

        mXml画面定義.Xmlラジオ2 = "　Dummy   ,1,期間指定    ,030,114,220,300,2,060,040,日 次   ,1,060,080,週      ,1,060,120,月　次  ,1,060,160,４半期  ,1,060,200,年　次  ,1,060,240,期間指定,"

        ' The report-header strings hold report captions by position after the leading Dummy; the
        ' many trailing commas produce empty elements.
        mXml画面定義.Xml帳票ヘッダーA = "Dummy,───　純　売　上　───,項目名,回数,金額,総売上,返品,合　　計,税抜合計,消費税,税込額　,───　テンダー　───,項目名,回数,金額,合　　計,───　在高　───,現金在高,準備金,回収金,───　入金・出金　───,項目名,回数,金額,合　　計,合　　計,───　消費税計算　───,項目名,税抜売上,税金額,税込額,,"
        mXml画面定義.Xml帳票ヘッダーB = "Dummy,総額課税,非課税,合　　計,───　生産性分析　───,税抜売上,売上点数,客　数,客単価,平均単価,───　ポイント分析　───,ポイント還元,ポイント加算,ポイント調整,過不足金,精算回数,上様,顧客,合計,在高登録額,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーC = "Dummy,商品名称　,        ,金額　　　,　　　　　,　　　　　,          ,          ,　　　　  ,　　　　　,　　　　　,達成率　　,　　      ,,,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーD = "Dummy,中止(売上),中止(返品),取消(売上),取消(返品),ポイント,ポイント券,前残,ポイント加算,ポイント調整,ポイント還元,ポイント券利用,繰越残,,,,,,,,,,,,,,,,,,,,,,,,"
        ' An empty printer name leaves the header's printer slot unset and gstrPrinterNm empty.
        mXml画面定義.Xmlプリンター = ""
        Call subXml_画面定義_Write()
    End Sub

    ''' <summary>
    ''' 画面定義(XML)書込。既定の定義と、F17 設定が選んだプリンターの保存に使う。
    ''' </summary>
    Friend Sub subXml_画面定義_Write()
        ' Opens with append False, so the whole file is replaced with the current definition.
        Dim sw As New StreamWriter(mstrXml画面定義_File, False, Shift_JIS)
        serializer.Serialize(sw, mXml画面定義)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Xml to 項目Data
    '''     </summary>
    '''     <remarks></remarks>
    Private Sub subXml_to_項目Data()
        'ｶｰｿﾙ位置変換
        gudt項目Data(0).mintHome = 14

        Dim strColData() As String
        ' Each string is split on commas without trimming, so fields keep the spaces that pad them
        ' in the definition.
        strColData = Split(mXml画面定義.Xmlタイトル, ",")                           'タイトル
        Call sub各項目定義変換処理(strColData, 0)

        strColData = Split(mXml画面定義.Xml店舗, ",")                           '店舗
        Call sub各項目定義変換処理(strColData, C_店舗)

        strColData = Split(mXml画面定義.Xml年月, ",")                             '売上計上年月
        Call sub各項目定義変換処理(strColData, C_年月)

        strColData = Split(mXml画面定義.Xml日付, ",")                           '売上計上日付
        Call sub各項目定義変換処理(strColData, C_日付)

        strColData = Split(mXml画面定義.Xml大分類, ",")                     '大分類
        Call sub各項目定義変換処理(strColData, C_大分)

        strColData = Split(mXml画面定義.Xml分類, ",")                             '分類
        Call sub各項目定義変換処理(strColData, C_分類)

        strColData = Split(mXml画面定義.Xml部門, ",")                             '部門番号
        Call sub各項目定義変換処理(strColData, C_部門)

        strColData = Split(mXml画面定義.Xml仕入先, ",")                   '仕入先
        Call sub各項目定義変換処理(strColData, C_仕入先)

        strColData = Split(mXml画面定義.Xmlメーカー, ",")                  'メーカー
        Call sub各項目定義変換処理(strColData, C_メーカー)

        strColData = Split(mXml画面定義.Xml商品, ",")                           '商品
        Call sub各項目定義変換処理(strColData, C_商品)

        strColData = Split(mXml画面定義.Xml得意先, ",")                         '得意先
        Call sub各項目定義変換処理(strColData, C_得意先)

        strColData = Split(mXml画面定義.Xml担当者, ",")                         '担当者
        Call sub各項目定義変換処理(strColData, C_担当者)

        strColData = Split(mXml画面定義.Xmlクラス, ",")                         'クラス
        Call sub各項目定義変換処理(strColData, C_クラス)

        strColData = Split(mXml画面定義.Xml委託, ",")                           '委託
        Call sub各項目定義変換処理(strColData, C_委託)

        strColData = Split(mXml画面定義.Xmlレポート, ",")                       'レポート
        Call sub各項目定義変換処理(strColData, C_レポート)

        strColData = Split(mXml画面定義.Xmlレジ, ",")                           'レジ
        Call sub各項目定義変換処理(strColData, C_レジ)

        ' Checkbox and radio definitions go into their own arrays through their own converters,
        ' not into gudt項目Data.
        strColData = Split(mXml画面定義.Xmlチェック1, ",")                       'チェック
        Call subチェックボックス定義変換処理(strColData, C_チェック1)


        strColData = Split(mXml画面定義.Xmlチェック2, ",")                       'チェック
        Call subチェックボックス定義変換処理(strColData, C_チェック2)


        strColData = Split(mXml画面定義.Xmlラジオ1, ",")                     'ラジオボタン
        Call subラジオボックス定義変換処理(strColData, C_ラジオ1)

        strColData = Split(mXml画面定義.Xmlラジオ2, ",")                     'ラジオボタン
        Call subラジオボックス定義変換処理(strColData, C_ラジオ2)

        strColData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")                   '帳票ヘッダー
        Call sub帳票ヘッダー項目定義変換処理(strColData, C_ヘッダー1)

        strColData = Split(mXml画面定義.Xml帳票ヘッダーB, ",")                   '帳票ヘッダー
        Call sub帳票ヘッダー項目定義変換処理(strColData, C_ヘッダー2)

        strColData = Split(mXml画面定義.Xml帳票ヘッダーC, ",")                   '帳票ヘッダー
        Call sub帳票ヘッダー項目定義変換処理(strColData, C_ヘッダー3)

        strColData = Split(mXml画面定義.Xml帳票ヘッダーD, ",")                   '帳票ヘッダー
        Call sub帳票ヘッダー項目定義変換処理(strColData, C_ヘッダー4)

        ' The printer name is taken as stored, with no trimming.
        gstrPrinterNm = mXml画面定義.Xmlプリンター

        ' The command string is split the same way and applied last, after every XML row has been
        ' converted.
        strColData = Split(mstrCommand, ",")
        Call ApplyCommandDefinitions(strColData)

    End Sub
#End Region

#Region "変数定義"
    ''' <summary>
    ''' InitializeComponent creates the controls that the setup code in this class works with.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    Dim mdecRec_Cnt As Decimal = 0                     '処理件数（全件）
    Dim mdecRec_Cnt_M As Decimal = 0                   '処理件数（途中）
    Dim mdecRec_Cnt_T As Decimal = 0                   '処理件数（小計）
    ''' <summary>
    ''' One command object held for the whole life of the form, rather than one created for each
    ''' query.
    ''' </summary>
    Private mcmdMate As New OracleCommand
    Private mudtOutTable_1 As New DataTable
    Dim mintInitFlag As Integer = 0                         'コンボボックス値設定フラグ
    Dim mintInitFlag_Sub As Integer = 0                     'コンボボックス値設定フラグ
    Dim mintTenpo As Integer = 0                            '処理区分１
    Dim mintRegno As Integer = 0                            '処理区分２
    Dim mintDenp As Integer = 0                             '処理区分３
#End Region

End Class
