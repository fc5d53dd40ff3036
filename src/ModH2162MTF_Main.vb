' Shared state for a report program: defaults, values named Ini that other code fills, search
' bounds, lookup DataTables, one instance each of the master-data classes, and parameter arrays
' for the detail, total and print-range forms. Because all of it sits Public in a Module, every
' form reads and writes the same copies. FncBumonNm_Get builds a department label from the
' print-range form's department table. GetZoneTable rebuilds gdtbZone through the shared
' gobjBumon. gintIni会社 must hold the company before GetZoneTable runs, because its value is
' written into the SQL text.
Imports Oracle.DataAccess.Client
Imports NnsTextBox
Imports clsCommDB
Imports clsTENPO
Imports clsDBNRI
Imports clsBUNRI
Imports clsBUMON
Imports clsREGMF
Imports clsSIIRE
Imports clsSYSTM
Imports clsTANTO
Imports clsMAKER
Imports clsSYOHN
Imports clsKMF
Imports clsCLASS
Imports clsSNAME
Imports clsEIGYO
Imports cls共通処理
Imports cls共通
Imports Frm集計明細
Imports Frm集計合計
Imports Frmプリント範囲

''' <summary>
''' Module members are shared and reachable without qualification, so a value set by one form is
''' seen by all others for the life of the process.
''' </summary>
Module ModH2162MTF_Main
    ''' <summary>
    ''' Name, version and program id are the only strings here with initial values; the other String
    ''' fields start as Nothing.
    ''' </summary>
    Public gstrName As String = "NNS_MATE"
    Public gstrVER As String = "Ver 2.30"
    Public gstrPGMID As String = "H2162MTF"
    ''' <summary>
    ''' Fields with no initializer start at 0, False or Nothing until other code assigns them.
    ''' </summary>
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintIni複数起動 As Integer
    Public gstrIniオラクル As String
    Public gstrIniCSV_READ_PATH As String              'ＣＳＶファイル読込パス
    Public gstrIniCSV_READ_PATHLast As String          'ＣＳＶファイル読込パス
    Public gintIniCSV_READ_Last As Integer             'ＣＳＶファイル読込パス
    Public gstrIniCSV_WRITE_PATH As String             'ＣＳＶファイル書込パス
    Public gstrIniCSV_WRITE_PATHLast As String         'ＣＳＶファイル書込パス
    Public gintIniCSV_WRITE_Last As Integer            'ＣＳＶファイル書込パス
    Public gstrIniEXCEL_PATH As String                 'ＥＸＣＥＬファイル書込パス
    Public gstrIniPDF_PATH As String                   'ＰＤＦファイル書込パス
    Public gstrIniLOG_PATH As String                   'ＬＯＧファイル書込パス
    Public gstrIniLOG As String                        'ローカルＬＯＧファイル書込
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer                 '担当者レベル
    Public gintIniメンテMode As Integer                '担当者レベル
    Public gblnIni実行chk As Boolean                   '実行時の保存チェックをはずす
    Public gintIniSuperPassWord As Integer             'スーパーパスワード
    Public gintIniPrintNo As Integer                   'プリント番号
    Public gintIni検索 As Integer                      '検索方法
    Public gintIni処理店舗 As Integer                  '処理店舗
    Public gstrIniプリンター As String                 '起動時プリンター
    Public gintIni週開始曜日 As Integer                 '週開始曜日
    Public gintIniTotalPage As Integer
    Public gintIni取消中止 As Integer

    Public gintPrint_Point_Lose As Integer = 0           'ポイントロスミル印字
    Public gintPrint_Point_Valid As Integer = 0          '有効ポイント利用

    ''' <summary>
    ''' UriData is a Structure, so assigning gItemData to another variable copies all its fields
    ''' rather than sharing them.
    ''' </summary>
    Public gItemData As UriData                 '検索項目
    Public gintDenpVoid As Integer              '伝票種別：取消　Specifics ＝3
    Public gintDkubn30 As Integer               '伝票種別：３０　2016/02/18追記

    Public gintOtherTender_Genkin As Integer    'その他の決済の内の現金

    Public gstrAPL_PATH As String
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    Public gint期首 As Integer
    Public gint締日 As Integer

    ''' <summary>
    ''' Search range bounds are Long, even where the matching UriData fields are Integer.
    ''' </summary>
    Public glngSearchFromTenpo As Long          '検索条件：開始店舗
    Public glngSearchToTenpo As Long            '検索条件：終了店舗
    Public glngSearchFromRegno As Long          '検索条件：開始品目
    Public glngSearchToRegno As Long            '検索条件：終了品目
    Public glngSearchFromS_date As Long         '検索条件：開始日付
    Public glngSearchToS_date As Long           '検索条件：終了日付
    Public glngSearchFromZE_Date As Long         '検索条件：ゼロ化日付


    Public gintPoint_Tender As Integer
    ''' <summary>
    ''' Password and date helpers are created once when the module first loads and then reused by
    ''' every caller.
    ''' </summary>
    Public gobjPassWord As New cls共通.mFrmPassWord 'パスワード

    Public gobj日付管理 As New cls共通.mCls日付管理 '日付管理クラス
    ''' <summary>
    ''' Function-key numbers are not contiguous (1, 3, 5, 6, 7, 8, 12, 13, 17); keys without a
    ''' constant have no named meaning here.
    ''' </summary>
    Public Const C_F終了 As Integer = 1
    Public Const C_F中止 As Integer = 3
    Public Const C_F印刷 As Integer = 5
    Public Const C_F即印刷 As Integer = 6
    Public Const C_FＰＤＦ As Integer = 7
    Public Const C_FＣＳＶ As Integer = 8
    Public Const C_F実行 As Integer = 12
    Public Const C_F担当 As Integer = 13
    Public Const C_F設定 As Integer = 17

    ''' <summary>
    ''' Item codes run 1 to 15, except C_担当者変更, which is 91. Several share values with the
    ''' function-key constants (C_委託 and C_F担当 are both 13), so a bare number cannot tell the two
    ''' groups apart.
    ''' </summary>
    Public Const C_店舗 As Integer = 1
    Public Const C_年月 As Integer = 2
    Public Const C_日付 As Integer = 3
    Public Const C_大分 As Integer = 4
    Public Const C_分類 As Integer = 5
    Public Const C_部門 As Integer = 6
    Public Const C_仕入先 As Integer = 7
    Public Const C_メーカー As Integer = 8
    Public Const C_商品 As Integer = 9
    Public Const C_得意先 As Integer = 10
    Public Const C_担当者 As Integer = 11
    Public Const C_担当者変更 As Integer = 91
    Public Const C_クラス As Integer = 12
    Public Const C_委託 As Integer = 13
    Public Const C_レポート As Integer = 14
    Public Const C_レジ As Integer = 15
    ''' <summary>
    ''' Check, radio and header indexes start at 1. The matching arrays are declared with upper
    ''' bounds 2 and 4, so slot 0 is never reached through these constants.
    ''' </summary>
    Public Const C_チェック1 As Integer = 1
    Public Const C_チェック2 As Integer = 2
    Public Const C_ラジオ1 As Integer = 1
    Public Const C_ラジオ2 As Integer = 2
    Public Const C_ヘッダー1 As Integer = 1
    Public Const C_ヘッダー2 As Integer = 2
    Public Const C_ヘッダー3 As Integer = 3
    Public Const C_ヘッダー4 As Integer = 4

    ''' <summary>
    ''' Each foreground colour has a pale background partner below: green for display, orange and
    ''' yellow for immediate print, pink for PDF, blue and cyan for CSV.
    ''' </summary>
    Public gcolF表示 As System.Drawing.Color = System.Drawing.Color.FromArgb(40, 255, 40)
    Public gcolF即印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 130, 0)
    Public gcolFＰＤＦ As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 0, 130)
    Public gcolFＣＳＶ As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 130, 255)
    Public gcolB表示 As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 190)
    Public gcolB即印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 190)
    Public gcolBＰＤＦ As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 190, 255)
    Public gcolBＣＳＶ As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 255)

    Public gintTaxFree As Integer
    Public gintTaxFreeVal2 As Integer
    Public gintTaxRate1 As Integer
    Public gintTaxRate2 As Integer
    ''' <summary>
    ''' gintMultiTax is the only tax field given an explicit starting value.
    ''' </summary>
    Public gintMultiTax As Integer = 0

    ''' <summary>
    ''' Label strings start as Nothing, not as text, until other code assigns them.
    ''' </summary>
    Public gstrUri_Nebik_1_Nm As String
    Public gstrUri_Nebik_2_Nm As String
    Public gstrUri_Nebik_3_Nm As String
    Public gstrUri_Nebik_4_Nm As String
    Public gstrUri_Nebik_S_Nm As String
    Public gstrUri_Snebik_1_Nm As String
    Public gstrUri_Snebik_2_Nm As String
    Public gstrUri_Snebik_3_Nm As String
    Public gstrUri_Snebik_4_Nm As String
    Public gstrUri_Snebik_S_Nm As String
    Public gstrTen_1_Nm As String
    Public gstrTen_2_Nm As String
    Public gstrTen_3_Nm As String
    Public gstrTen_4_Nm As String
    Public gstrTen_5_Nm As String
    Public gstrTen_6_Nm As String
    Public gstrTen_7_Nm As String
    Public gstrTen_8_Nm As String
    Public gstrTen_9_Nm As String
    Public gstrTen_10_Nm As String
    Public gstrTen_11_Nm As String
    Public gstrTen_12_Nm As String
    Public gstrTen_13_Nm As String
    Public gstrTen_14_Nm As String
    Public gstrTen_15_Nm As String
    Public gstrTen_16_Nm As String
    Public gstrTen_17_Nm As String
    Public gstrTen_18_Nm As String
    Public gstrTen_19_Nm As String
    Public gstrTen_20_Nm As String
    Public gstrTen_X_Nm As String
    Public gstrNyk_1_Nm As String
    Public gstrNyk_2_Nm As String
    Public gstrNyk_3_Nm As String
    Public gstrNyk_4_Nm As String
    Public gstrNyk_5_Nm As String
    Public gstrNyk_6_Nm As String
    Public gstrNyk_7_Nm As String
    Public gstrNyk_8_Nm As String
    Public gstrNyk_9_Nm As String
    Public gstrNyk_10_Nm As String
    Public gstrSyk_1_Nm As String
    Public gstrSyk_2_Nm As String
    Public gstrSyk_3_Nm As String
    Public gstrSyk_4_Nm As String
    Public gstrSyk_5_Nm As String
    Public gstrSyk_6_Nm As String
    Public gstrSyk_7_Nm As String
    Public gstrSyk_8_Nm As String
    Public gstrSyk_9_Nm As String
    Public gstrSyk_10_Nm As String


    '各データテーブル
    Public gdtbWorkU As New DataTable     'ワークテーブル
    Public gdtbWorkN As New DataTable     'ワークテーブル
    Public gdtbWorkP As New DataTable     'ワークテーブル
    Public gdtbWorkT As New DataTable     'ワークテーブル
    Public gdtbWorkTN As New DataTable    'ワークテーブル
    Public gdtbWorkPH As New DataTable    'ワークテーブル
    Public gdtbMain As New DataTable     'メインテーブル
    ''' <summary>
    ''' One function-key panel instance is shared by every form that uses gcntFP.
    ''' </summary>
    Public gcntFP As New cntFkeyPanel.cntFkeyPanel

    '基本テーブル
    Public gdtbTenpo As New DataTable         '店舗テーブル
    Public gdtbDbnri As New DataTable         '大区分テーブル
    Public gdtbBunri As New DataTable         '小分類テーブル
    Public gdtbBumon As New DataTable         '部門テーブル
    Public gdtbSiire As New DataTable         '仕入先テーブル
    Public gdtbMaker As New DataTable         'メーカーテーブル
    Public gdtbTanto As New DataTable         '担当者テーブル
    Public gdtbSyohn As New DataTable         '商品テーブル
    Public gdtbKmf As New DataTable           '顧客テーブル
    Public gdtbClass As New DataTable         'クラス分類テーブル
    Public gdtbSname As New DataTable         'シーズン名称テーブル

    ''' <summary>
    ''' The connection is created with no connection string, so one has to be supplied before it can
    ''' be opened.
    ''' </summary>
    Public mcnnMate As New OracleConnection

    '各クラスモジュール
    Public gobjCommDB As New mclsCommDB
    Public gobjTenpo As New mclsTENPO
    Public gobjDbnri As New mclsDBNRI
    Public gobjBunri As New mclsBUNRI
    Public gobjBumon As New mclsBUMON
    Public gobjRegmf As New mclsREGMF
    Public gobjSystm As New mclsSYSTM
    Public gobjTanto As New mclsTANTO
    Public gobjSiire As New mclsSIIRE
    Public gobjMaker As New mclsMAKER
    Public gobjSyohn As New mclsSYOHN
    Public gobjKmf As New mclsKMF
    Public gobjClass As New mclsCLASS
    Public gobjSname As New mclsSNAME
    Public gobjEigyo As New mclsEIGYO

    ''' <summary>
    ''' A second date-management object created with New, separate from gobj日付管理, so state held in
    ''' one is not visible through the other.
    ''' </summary>
    Public g日付管理 As New mCls日付管理     '日付管理クラス

    Public gFrmMs_Get As New frmMASTER_GET.mfrmMASTER_GET     'マスタデータ取得クラス

    '検索明細フォームクラス
    Public gFrm集計明細 As New mFrm集計明細
    ''' <summary>
    ''' VB bounds are inclusive: (20) gives 21 elements, 0 to 20, and (5) gives 6.
    ''' </summary>
    Public gPara基本明細(20) As mFrm集計明細.基本項目
    Public gpara明細明細(12) As mFrm集計明細.明細項目
    Public gpara取得明細(50) As mFrm集計明細.取得項目
    Public gparaソート明細(5) As mFrm集計明細.ソート項目

    '検索合計フォームクラス
    Public gFrm集計合計 As New mFrm集計合計
    Public gPara基本合計(20) As mFrm集計合計.基本項目
    Public gpara明細合計(30) As mFrm集計合計.明細項目
    Public gpara取得合計(50) As mFrm集計合計.取得項目
    Public gparaソート合計(5) As mFrm集計合計.ソート項目

    '印刷範囲フォームクラス
    Public gFrmプリント範囲 As New mFrmプリント範囲
    Public gudtCommandData(5) As mFrmプリント範囲.Command項目
    Public gudt帳票ヘッダー項目Data(4) As 帳票ヘッダー項目
    Public gudtチェックボックス項目Data(2) As mFrmプリント範囲.チェックボックス項目
    Public gudtラジオボックス項目Data(2) As mFrmプリント範囲.チェックボックス項目
    Public gudt項目Data(20) As mFrmプリント範囲.項目

    'フォーム共通
    Public gobj画面 As New cls画面.mcls画面         'フォーム全般
    Public gHeaderTitle As String                   'フォームタイトルの設定

    'プリントタイプ
    Public gintPrintType As Integer
    ''' <summary>
    ''' C_基本 and C_バラ are the two print-type values declared alongside gintPrintType.
    ''' </summary>
    Public Const C_基本 As Integer = 0
    Public Const C_バラ As Integer = 1

    '即印刷用(印字)
    Public gintRbnFlag As Integer                   'ラジオボタン区分
    Public gblnItemRegno As Boolean                 '品目別表示・印刷
    Public gblnItemTenpo As Boolean                 '店舗表示・印刷
    Public gblnAllTenpo As Boolean                 '全店舗表示・印刷
    Public gstrPrinterNm As String                  '印刷プリンタ名称

    ''' <summary>
    ''' Parent window handle; IntPtr.Zero until assigned.
    ''' </summary>
    Public gHandle As IntPtr                        '親のハンドル値

    Public gintRbnFlag2 As Integer                  'CSV区分==>作成時にRadioボタン１個分
    ''' <summary>
    ''' Set to True when start and end count parameters are in use.
    ''' </summary>
    Public mblnFromTo As Boolean                   '開始・終了人数パラメータ使用時はTrueをセット

    'TAXMF取り出し用
    Public gobjTax As New clsTAXMF.mclsTAXMF

    ''' <summary>
    ''' Returns a "name(code)" label, or "(code)" when the code is not in the print-range form's
    ''' department table.
    ''' </summary>
    Public Function FncBumonNm_Get(ByVal intBumon As Integer) As String
        Dim RowKey As DataRow
        ' Gives the function a defined result before the lookup runs.
        FncBumonNm_Get = ""
        ' Rows.Find searches the table's primary key with a one-element key, so
        ' gFrmプリント範囲.gdtbBumon must have a single-column primary key, or Find throws.
        RowKey = gFrmプリント範囲.gdtbBumon.Rows.Find(New Object(0) {intBumon})
        If RowKey Is Nothing Then
            ' Example: code 15 not found gives "(15)".
            FncBumonNm_Get = "(" & Format(intBumon, "0") & ")"
        Else
            ' Example: code 15 with NM "食品  " gives "食品(15)"; Trim removes the padding around the
            ' name.
            FncBumonNm_Get = Trim(CStr(RowKey("NM"))) & "(" & Format(intBumon, "0") & ")"
        End If
    End Function

    ''' <summary>
    ''' Nothing until GetZoneTable has run once.
    ''' </summary>
    Public gdtbZone As DataTable
    Public Sub GetZoneTable()
        ' A new table is built on each call, so references taken earlier still point at the old
        ' table.
        gdtbZone = New DataTable
        Dim col As DataColumn
        col = gdtbZone.Columns.Add("ZONE", GetType(Integer))
        ' ZONE is the primary key. The query returns at most one row per zone, and its two
        ' branches cover disjoint zone sets, so no key clash arises from the SQL.
        gdtbZone.PrimaryKey = New DataColumn() {col}
        ' NM and NUM default to empty text and 0 for rows added without them.
        gdtbZone.Columns.Add("NM", GetType(String)).DefaultValue = String.Empty
        gdtbZone.Columns.Add("NUM", GetType(Integer)).DefaultValue = 0
        Dim strSQL_Text As String
        ' The inner query ranks each zone's departments by CD, and RN = 1 keeps the lowest-CD row,
        ' whose NM becomes the zone name. Ordinary zones are numbered by ZONE and cut to NUM 1 to
        ' 7. Zones 951 and 952 are appended from 8 on.
        strSQL_Text = " SELECT "
        strSQL_Text = strSQL_Text & "   ZONE "
        strSQL_Text = strSQL_Text & "   , NM "
        strSQL_Text = strSQL_Text & "   , NUM "
        strSQL_Text = strSQL_Text & " FROM "
        strSQL_Text = strSQL_Text & "   ( "
        strSQL_Text = strSQL_Text & "     SELECT "
        strSQL_Text = strSQL_Text & "       ZONE "
        strSQL_Text = strSQL_Text & "       , NM "
        strSQL_Text = strSQL_Text & "       , ROW_NUMBER() OVER (ORDER BY ZONE) AS NUM "
        strSQL_Text = strSQL_Text & "     FROM "
        strSQL_Text = strSQL_Text & "       ( "
        strSQL_Text = strSQL_Text & "         SELECT "
        strSQL_Text = strSQL_Text & "           CD "
        strSQL_Text = strSQL_Text & "           , NM "
        strSQL_Text = strSQL_Text & "           , ZONE "
        ' PARTITION BY ZONE restarts the count per zone, so RN = 1 picks exactly one department
        ' per zone.
        strSQL_Text = strSQL_Text & "           , ROW_NUMBER() OVER (PARTITION BY ZONE ORDER BY CD) AS RN "
        strSQL_Text = strSQL_Text & "         FROM "
        strSQL_Text = strSQL_Text & "           BUMON "
        strSQL_Text = strSQL_Text & "         WHERE "
        ' The company number is joined into the text unquoted; it is an Integer, so it forms a
        ' numeric literal.
        strSQL_Text = strSQL_Text & "           KAISYA = " & gintIni会社
        ' Zone 0 or below is excluded, and 951/952 are held back for the second branch.
        strSQL_Text = strSQL_Text & "           AND ZONE > 0 "
        strSQL_Text = strSQL_Text & "           AND ZONE NOT IN (951, 952) "
        strSQL_Text = strSQL_Text & "       ) Z "
        strSQL_Text = strSQL_Text & "     WHERE "
        strSQL_Text = strSQL_Text & "       RN = 1 "
        strSQL_Text = strSQL_Text & "   ) X "
        strSQL_Text = strSQL_Text & " WHERE "
        ' Example: for zones 10 to 90 (nine zones), 10 to 70 get NUM 1 to 7 and 80 and 90 are
        ' dropped.
        strSQL_Text = strSQL_Text & "   NUM BETWEEN 1 AND 7 "
        strSQL_Text = strSQL_Text & " UNION ALL "
        strSQL_Text = strSQL_Text & " SELECT "
        strSQL_Text = strSQL_Text & "   ZONE "
        strSQL_Text = strSQL_Text & "   , NM "
        ' Numbering starts at 8 whether or not seven ordinary zones exist; if only two ordinary
        ' zones and 951 exist, NUM runs 1, 2, 8.
        strSQL_Text = strSQL_Text & "   , 7 + ROW_NUMBER() OVER (ORDER BY ZONE) AS NUM "
        strSQL_Text = strSQL_Text & " FROM "
        strSQL_Text = strSQL_Text & "   ( "
        strSQL_Text = strSQL_Text & "     SELECT "
        strSQL_Text = strSQL_Text & "       CD "
        strSQL_Text = strSQL_Text & "       , NM "
        strSQL_Text = strSQL_Text & "       , ZONE "
        strSQL_Text = strSQL_Text & "       , ROW_NUMBER() OVER (PARTITION BY ZONE ORDER BY CD) AS RN "
        strSQL_Text = strSQL_Text & "     FROM "
        strSQL_Text = strSQL_Text & "       BUMON "
        strSQL_Text = strSQL_Text & "     WHERE "
        strSQL_Text = strSQL_Text & "       KAISYA = " & gintIni会社
        strSQL_Text = strSQL_Text & "       AND ZONE IN (951, 952) "
        strSQL_Text = strSQL_Text & "   ) Z "
        strSQL_Text = strSQL_Text & " WHERE "
        strSQL_Text = strSQL_Text & "   RN = 1 "
        ' ORDER BY applies to the whole UNION ALL result, so rows come back sorted by NUM across
        ' both branches.
        strSQL_Text = strSQL_Text & " ORDER BY NUM "
        ' The zone table is assigned to gobjBumon.mDBTable just before the query text is passed to
        ' fncSQL_DataTable_EXEC, and this order of the two steps is kept.
        gobjBumon.mDBTable = gdtbZone
        gobjBumon.fncSQL_DataTable_EXEC(strSQL_Text)
    End Sub

    '検索項目ワーク
    Public Structure UriData
        Public intTENPO As Integer
        Public intRegno As Integer
        Public intKubn As Integer
        Public intDkubn As Integer
        Public intKyaku As Integer
        Public intNkubn As Integer
        Public intDeldate As Integer
        Public intType As Integer
    End Structure


    'プリント出力するワーク
    '＊＊＊日付、店舗、納品先、売上先、部門、クラス分類、取消日付 追加 ADD START
    Public Structure 帳票ヘッダー項目
        Public mstrHeaderNm1 As String      '日付
        Public mstrHeaderNm2 As String      '店舗
        Public mstrHeaderNm3 As String      '担当者
        Public mstrHeaderNm4 As String      '店舗
        Public mstrHeaderNm5 As String      '担当者
        Public mstrHeaderNm6 As String      '店舗
        Public mstrHeaderNm7 As String      '担当者
        Public mstrHeaderNm8 As String      '店舗
        Public mstrHeaderNm9 As String      '担当者
        Public mstrHeaderNm10 As String      '店舗
        Public mstrHeaderNm11 As String      '担当者
        Public mstrHeaderNm12 As String      '店舗
        Public mstrHeaderNm13 As String      '支払区分
        Public mstrHeaderNm14 As String      '担当者
        Public mstrHeaderNm15 As String      '店舗
        Public mstrHeaderNm16 As String      '捺印
        Public mstrHeaderNm17 As String      '客数
        Public mstrHeaderNm18 As String      '納品先
        Public mstrHeaderNm19 As String      '納品先名称
        Public mstrHeaderNm20 As String      '売上先
        Public mstrHeaderNm21 As String      '売上先名称

        Public mstrHeaderNm22 As String      '部門
        Public mstrHeaderNm23 As String      '部門名称
        Public mstrHeaderNm24 As String      'クラス分類
        Public mstrHeaderNm25 As String      'クラス分類名称
        Public mstrHeaderNm26 As String      '開始日
        Public mstrHeaderNm27 As String      '終了日
        Public mstrHeaderNm28 As String      '"期間"

        Public mstrHeaderNm29 As String      '取消日付FROM
        Public mstrHeaderNm30 As String      '取消日付TO
        Public mstrHeaderNm31 As String      '取消日付
        Public mstrHeaderNm32 As String      '日付（開始）
        Public mstrHeaderNm33 As String      '日付（終了）
        Public mstrHeaderNm34 As String      'validフラグ
    End Structure
    'ADD END
End Module
