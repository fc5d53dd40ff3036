' Builds Oracle SQL for a print-range screen, runs each query through FncDATA_Get into a
' DataTable, and passes the rows to a merge routine for that kind of data. It also dispatches that
' screen's function keys to settings, preview, direct print, PDF and CSV output. The store and
' register range fields are shared: FncSql_Where_Set writes them from the form's text boxes and
' FncSql_Where_Set_P only reads them, so the first must run before the second for the current
' range to apply. The date range fields are read here but never set, so they must be filled before
' any query runs. Each output key first passes fnc実行条件チェック, then calls subプリント実行処理, and continues
' only when mdecRec_Cnt is above zero.
Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports       '帳票コントロール
Imports GrapeCity.ActiveReports.Document   'レポートドキュメント
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports Oracle.DataAccess.Client    'Oracle BD接続時に必要

Imports System.IO   'File Stream Writer 使用時に必要
Imports System.Text   'File Stream Writer 使用時に必要
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Rendering.Printing

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Groups 26 string fields. Because it is a Structure, assigning it copies every field, so
    ''' changing the copy leaves the source unchanged.
    ''' </summary>
    Public Structure XmlData
        Dim Xml名称 As String              'レポート名称
        Dim Xmlタイトル As String          'ヘッダータイトル
        Dim Xml店舗 As String
        Dim Xml年月 As String
        Dim Xml日付 As String
        Dim Xml大分類 As String
        Dim Xml分類 As String
        Dim Xml部門 As String
        Dim Xml仕入先 As String
        Dim Xmlメーカー As String
        Dim Xml商品 As String
        Dim Xml得意先 As String
        Dim Xml担当者 As String
        Dim Xmlクラス As String
        Dim Xml委託 As String
        Dim Xmlレポート As String
        Dim Xmlレジ As String
        Dim Xmlチェック1 As String
        Dim Xmlチェック2 As String
        Dim Xmlラジオ1 As String
        Dim Xmlラジオ2 As String
        Dim Xml帳票ヘッダーA As String
        Dim Xml帳票ヘッダーB As String
        Dim Xml帳票ヘッダーC As String
        Dim Xml帳票ヘッダーD As String
        Dim Xmlプリンター As String
    End Structure

#Region "データ抽出処理"

    '------------------------------------------------------------------------------------------------------------------------
    '機能：トータルネビキデータ取得処理
    '------------------------------------------------------------------------------------------------------------------------
    Private Function FncTotalNebik_Data_Get() As Boolean

        ' Starts as True and becomes False only when the load fails, so a query that returns no
        ' rows still reports success.
        Dim fncRtn As Boolean = True
        Dim strSQL As String = ""

        Call gdtbWorkTN.Clear()

        ' The first branch counts KUBN 1 and 12 rows with a positive DATA5, one row per store,
        ' register and DATA5 value.
        strSQL = strSQL & " SELECT  "
        strSQL = strSQL & "      " & " Coalesce(A.TENPO   ,0)   AS GTENPO "
        strSQL = strSQL & "      " & ",Coalesce(A.REGNO   ,0)   AS GREGNO "
        strSQL = strSQL & "      " & ",Coalesce(A.DATA5   ,0)   AS GDATA5 "
        strSQL = strSQL & "      " & ",COUNT(*)                 AS COUNT "
        strSQL = strSQL & "      " & ",SUM(Coalesce(A.DATA6,0)) AS DATA6 "
        strSQL = strSQL & " FROM  URTZT A "
        strSQL = strSQL & FncSql_Where_Set()

        strSQL = strSQL & " AND A.KUBN IN ( 1 ,12 )"
        strSQL = strSQL & " AND A.DATA5 > 0 "
        strSQL = strSQL & " AND A.DKUBN = 0 "
        strSQL = strSQL & " AND A.DELDATE = 0 "
        strSQL = strSQL & " GROUP BY A.TENPO , A.REGNO , A.DATA5 "
        ' The second branch applies the same grouping to KUBN 2 and 11 but negates the count, so
        ' the merge receives pairs that net out. For example, 5 rows of kind 1 and 2 of kind 2 for
        ' one group give COUNT 5 and COUNT -2, while the DATA6 sums keep the sign they are stored
        ' with.
        strSQL = strSQL & " UNION ALL "
        strSQL = strSQL & " SELECT  "
        strSQL = strSQL & "      " & " Coalesce(A.TENPO   ,0)   AS GTENPO "
        strSQL = strSQL & "      " & ",Coalesce(A.REGNO   ,0)   AS GREGNO "
        strSQL = strSQL & "      " & ",Coalesce(A.DATA5   ,0)   AS GDATA5 "
        strSQL = strSQL & "      " & ",COUNT(*) * -1            AS COUNT "
        strSQL = strSQL & "      " & ",SUM(Coalesce(A.DATA6,0)) AS DATA6 "
        strSQL = strSQL & " FROM  URTZT A "
        ' FncSql_Where_Set runs again here, so it re-reads the text boxes and the shared range
        ' fields. CLng raises an exception on text it cannot convert, and because this call sits
        ' outside FncDATA_Get's Try, that exception reaches the caller.
        strSQL = strSQL & FncSql_Where_Set()
        strSQL = strSQL & " AND A.KUBN IN ( 2 ,11 )"
        strSQL = strSQL & " AND A.DATA5 > 0 "
        strSQL = strSQL & " AND A.DKUBN = 0 "
        strSQL = strSQL & " AND A.DELDATE = 0 "
        strSQL = strSQL & " GROUP BY A.TENPO , A.REGNO , A.DATA5 "

        ' The merge runs only after a successful load. On failure it is skipped, and the error has
        ' already been logged inside FncDATA_Get.
        If FncDATA_Get(strSQL, gdtbWorkTN) = True Then
            Call subdtbDataTN_To_dtbMain_Syori()
        Else
            fncRtn = False
        End If

        ' Emptying the shared work table after the merge means no rows carry over into the next
        ' call.
        gdtbWorkTN.Clear()

        Return fncRtn
    End Function

    '******************************************************************************
    '機能      : WHERE条件作成処理
    '          : 
    '引数      : なし
    '          : 
    '戻り値    : WHERE句
    '機能説明  : WHERE条件指定SQL文を作成する
    '          : 
    '備考      : 
    '          : 
    '稼働環境  : WindowsVista、Oracle 10g（VB6、Visual Studio 2003 COmponent）
    '歴史      : 2023.07.10 作成
    '******************************************************************************
    Private Function FncSql_Where_Set() As String

        Dim strWHERE As String = ""

        '検索項目設定
        glngSearchFromTenpo = CLng(gFrmプリント範囲.txt店舗From.Text)
        ' The store range is read into the shared fields unconditionally, even when the store item
        ' is off, so FncSql_Where_Set_P can always rely on them.
        glngSearchToTenpo = CLng(gFrmプリント範囲.txt店舗To.Text)

        ' The company filter always opens the clause, so every later condition can be appended
        ' with AND.
        strWHERE = " WHERE A.KAISYA = " & gintIni会社


        '店舗-------------------------------------------------------------
        If gudt項目Data(C_店舗).mintFlag = 1 Then

            ' A configured store of 99999 means the typed range is used. Any other value pins both
            ' bounds to that store; for example, 12 gives From=To=12 and the condition "A.TENPO =
            ' 12".
            If gintIni処理店舗 = 99999 Then

                If CLng(gFrmプリント範囲.txt店舗From.Text) = 0 And CLng(gFrmプリント範囲.txt店舗To.Text) >= 99999 Then
                    '全て対象の為、何も条件入れない
                Else
                    '全て選択以外の時は入力値を抽出条件とする
                    glngSearchFromTenpo = CLng(gFrmプリント範囲.txt店舗From.Text)
                    glngSearchToTenpo = CLng(gFrmプリント範囲.txt店舗To.Text)

                End If
            Else

                '店舗使用する場合は各画面の店舗に設定
                glngSearchFromTenpo = gintIni処理店舗
                glngSearchToTenpo = gintIni処理店舗

            End If


            ' Only the exact pair 0 and 99999 skips the store filter here. For example, 0 to
            ' 100000 still adds BETWEEN 0 AND 100000.
            If glngSearchFromTenpo = 0 And glngSearchToTenpo = 99999 Then
                '全て対象の為、何も条件入れない
            Else

                ' Equal bounds produce an equality test, and other bounds produce an inclusive
                ' BETWEEN. The values went through CLng, so they are inserted as unquoted numbers.
                If glngSearchFromTenpo = glngSearchToTenpo Then
                    strWHERE = strWHERE & "  AND  A.TENPO = " & glngSearchFromTenpo

                Else
                    strWHERE = strWHERE & "  AND  A.TENPO " _
                        & "BETWEEN " & glngSearchFromTenpo & " AND " & glngSearchToTenpo

                End If
            End If

        End If


        'レジ-------------------------------------------------------------
        If gudt項目Data(C_レジ).mintFlag = 1 Then
            ' The register range is read only when the register item is on. Otherwise the shared
            ' fields keep their earlier values and no REGNO condition is added.
            glngSearchFromRegno = CLng(gFrmプリント範囲.txtレジFrom.Text)
            glngSearchToRegno = CLng(gFrmプリント範囲.txtレジTo.Text)

            ' 0 to 9999 counts as the full register range, so no condition is added for it.
            If glngSearchFromRegno = 0 And glngSearchToRegno = 9999 Then
                '全て対象の為、何も条件入れない
            Else

                If glngSearchFromRegno = glngSearchToRegno Then
                    strWHERE = strWHERE & "  AND  A.REGNO = " & glngSearchFromRegno

                Else
                    strWHERE = strWHERE & "  AND  A.REGNO " _
                        & "BETWEEN " & glngSearchFromRegno & " AND " & glngSearchToRegno

                End If
            End If
        End If

        ' The date condition is always added, using date fields that this method never sets.
        If glngSearchFromS_date = glngSearchToS_date Then
            strWHERE = strWHERE & "  AND  A.S_DATE = " & glngSearchFromS_date

        Else
            strWHERE = strWHERE & "  AND  A.S_DATE " _
                & "BETWEEN " & glngSearchFromS_date & " AND " & glngSearchToS_date

        End If


        ' The result starts with " WHERE", so callers append further conditions beginning with
        ' AND.
        Return strWHERE
    End Function

    '******************************************************************************
    '機能      : WHERE条件作成処理（プリント開始日と部門在庫新計を集計する)
    '          : 
    '引数      : なし
    '          : 
    '戻り値    : WHERE句
    '機能説明  : WHERE条件指定SQL文を作成する
    '          : 
    '備考      : 
    '          : 
    '稼働環境  : WindowsVista、Oracle 10g（VB6、Visual Studio 2003 COmponent）
    '歴史      : 2023.07.10 作成
    '******************************************************************************
    Private Function FncSql_Where_Set_P(ByVal intDate As Integer) As String

        Dim strWHERE As String = ""

        ' Fixed filters select undeleted rows of kind 28 in both KUBN and DKUBN for the configured
        ' company.
        strWHERE = strWHERE & " WHERE A.KAISYA = " & gintIni会社 & "  AND A.DELDATE = 0 "
        strWHERE = strWHERE & " AND A.KUBN  = 28 "
        strWHERE = strWHERE & " AND A.DKUBN = 28 "

        '店舗-------------------------------------------------------------
        If glngSearchFromTenpo = 0 And glngSearchToTenpo >= 99999 Then
            '全て対象の為、何も条件入れない

        Else
            ' Uses the store range left by FncSql_Where_Set. Here any upper bound of 99999 or more
            ' with a lower bound of 0 counts as all stores.
            If glngSearchFromTenpo = glngSearchToTenpo Then
                strWHERE = strWHERE & "  AND  A.TENPO = " & glngSearchFromTenpo

            Else
                strWHERE = strWHERE & "  AND  A.TENPO " _
                    & "BETWEEN " & glngSearchFromTenpo & " AND " & glngSearchToTenpo

            End If
        End If


        ' The register is fixed at 8888 and the date is the single value passed in, not a range.
        strWHERE = strWHERE & "  AND  A.REGNO = 8888 "

        strWHERE = strWHERE & "  AND  A.S_DATE = " & intDate


        Return strWHERE
    End Function

    ''' <summary>
    ''' Sums lost points for KUBN 1 over the date range, with no store filter. An aggregate without
    ''' GROUP BY always returns one row, and COALESCE turns "no match" into 0. The constant GTENPO
    ''' 9999, GREGNO 999 and TYPE 600 tag that row for the merge routine.
    ''' </summary>
    Private Function fncGetPoint_LOSE() As Boolean

        Dim strSQL As String = ""
        Dim fncRtn As Boolean = True
        'ロス消費ポイント
        strSQL = "   SELECT " & vbCrLf
        strSQL = strSQL & "           9999   AS GTENPO " & vbCrLf
        strSQL = strSQL & "          ,999    AS GREGNO " & vbCrLf
        strSQL = strSQL & "          ,600    AS TYPE " & vbCrLf
        strSQL = strSQL & "          ,COALESCE(SUM(POINT_LOSE   ),0) AS POINT_LOSE" & vbCrLf
        strSQL = strSQL & "  FROM   " & vbCrLf
        strSQL = strSQL & "           KMF_POINT_HIST A" & vbCrLf
        strSQL = strSQL & "  WHERE  " & vbCrLf
        strSQL = strSQL & "           KAISYA = " & gintIni会社.ToString & vbCrLf
        strSQL = strSQL & "      AND  KUBN = 1 " & vbCrLf
        strSQL = strSQL & "      AND  DELDATE = 0 " & vbCrLf
        ' The bounds come from the shared date fields and are inserted as unquoted numbers.
        strSQL = strSQL & "      AND  S_DATE BETWEEN " & glngSearchFromS_date & " AND " & glngSearchToS_date & vbCrLf


        ' Loads into the shared gdtbWorkPH table, which both point queries use and clear
        ' afterwards.
        If FncDATA_Get(strSQL, gdtbWorkPH) = True Then
            Call subdtbDataPH_To_dtbMain_Syori()
        Else
            fncRtn = False
        End If

        gdtbWorkPH.Clear()

        Return fncRtn

    End Function

    ''' <summary>
    ''' Takes a snapshot rather than a range sum. The subquery finds the latest KUBN 2 date on or
    ''' before the end date, and only that date's POINT_VALID is summed. For example, S_DATE values
    ''' 5 and 9 with an end of 7 use 5. If no date qualifies, MAX gives NULL, nothing joins, and
    ''' COALESCE still yields one row of 0 tagged TYPE 601.
    ''' </summary>
    Private Function fncGetPoint_VALID() As Boolean

        Dim strSQL As String = ""
        Dim fncRtn As Boolean = True

        strSQL = strSQL & " SELECT  "
        strSQL = strSQL & "           9999   AS GTENPO " & vbCrLf
        strSQL = strSQL & "          ,999    AS GREGNO " & vbCrLf
        strSQL = strSQL & "          ,601    AS TYPE " & vbCrLf
        strSQL = strSQL & "          ,COALESCE(SUM(POINT_VALID),0) AS POINT_VALID" & vbCrLf
        ' These lines carry no vbCrLf, so the surrounding spaces are what keep the SQL tokens
        ' apart.
        strSQL = strSQL & " FROM "
        strSQL = strSQL & "           KMF_POINT_HIST A" & vbCrLf
        strSQL = strSQL & "           INNER JOIN (" & vbCrLf
        strSQL = strSQL & "             SELECT MAX(S_DATE) AS S_DATE " & vbCrLf
        strSQL = strSQL & "             FROM KMF_POINT_HIST" & vbCrLf
        strSQL = strSQL & "             WHERE KAISYA= " & gintIni会社 & " AND DELDATE=0 AND KUBN=2" & vbCrLf
        strSQL = strSQL & "                    AND  S_DATE <= " & glngSearchToS_date & vbCrLf
        strSQL = strSQL & "           ) B ON (A.S_DATE = B.S_DATE)" & vbCrLf
        ' The outer filter repeats the company, deletion and KUBN tests, so only KUBN 2 rows on
        ' the chosen date are summed.
        strSQL = strSQL & "           WHERE KAISYA= " & gintIni会社 & " AND DELDATE=0 AND KUBN=2" & vbCrLf
        If FncDATA_Get(strSQL, gdtbWorkPH) = True Then
            Call subdtbDataPH_To_dtbMain_Syori()
        Else
            fncRtn = False
        End If

        ' Empties the shared table so the next point query starts clean.
        Call gdtbWorkPH.Clear()

        Return fncRtn

    End Function

    '------------------------------------------------------------------------------------------------------------------------
    '機能：部門別データ取得処理
    '------------------------------------------------------------------------------------------------------------------------
    Private Function FncBUMON_OUT_GET() As Boolean

        Dim fncRtn As Boolean = True
        Dim strSQL As String = ""
        ' A local table is passed straight to the merge routine instead of a shared work table.
        Dim dtbTable As New DataTable

        ' The query is built only when zones exist, which avoids an empty "IN ( )" list. With no
        ' zones the method returns True without loading anything.
        If gdtbZone.Rows.Count > 0 Then

            strSQL = strSQL & " SELECT  "
            strSQL = strSQL & "      " & " Coalesce(A.TENPO   ,0)   AS GTENPO "
            strSQL = strSQL & "      " & ",Coalesce(A.REGNO   ,0)   AS GREGNO "
            strSQL = strSQL & "      " & ",Coalesce(B.ZONE    ,0)   AS GZONE "
            strSQL = strSQL & "      " & ",SUM(Coalesce(A.KOSU,0))  AS KOSU  "
            strSQL = strSQL & "      " & ",SUM(Coalesce(A.URKEI,0)) AS URKEI "
            strSQL = strSQL & " FROM  URTZM  A "
            ' Departments with no BUMON match get a NULL ZONE, and the zone filter below then
            ' drops those rows.
            strSQL = strSQL & " LEFT JOIN BUMON B ON (B.KAISYA=A.KAISYA AND B.CD=A.BUMON) "
            strSQL = strSQL & FncSql_Where_Set()
            strSQL = strSQL & " AND A.DELDATE = 0 "
            strSQL = strSQL & " AND A.KUBN  IN ( 1 , 2 ) "
            strSQL = strSQL & " AND A.MKUBN IN ( 0 , 1 ) "
            ' The zone list joins each row's ZONE text with commas; for example, zones 1 and 3
            ' give "B.ZONE IN ( 1,3 )". Because the values are unquoted, they must be numeric
            ' text.
            strSQL = strSQL & " AND B.ZONE IN ( " & String.Join(",", gdtbZone.AsEnumerable.Select(Function(r) r("ZONE").ToString())) & " )"
            strSQL = strSQL & " GROUP BY A.TENPO , A.REGNO , B.ZONE  "

            If FncDATA_Get(strSQL, dtbTable) = True Then
                Call subdtbDataBO_To_dtbMain_Syori(dtbTable)
            Else
                fncRtn = False
            End If
        End If

        dtbTable.Clear()

        Return fncRtn
    End Function


    ''' <summary>
    ''' Every query shares the command mcmdMate and the connection mcnnMate. Only the table's
    ''' contents change, so the ByRef parameter is never reassigned.
    ''' </summary>
    Private Function FncDATA_Get(ByVal strSQL As String, ByRef dtbTable As DataTable) As Boolean

        Dim fncRtn As Boolean = True
        Dim myReader As OracleDataReader = Nothing

        Try
            With mcmdMate
                .CommandText = strSQL
                .Connection = mcnnMate
            End With

            ' Clearing happens only after the reader opens, so a failed query leaves the previous
            ' contents in place.
            myReader = mcmdMate.ExecuteReader()

            '一旦テーブルをクリアする
            dtbTable.Clear()
            '検索データをテーブルに取り込む
            dtbTable.Load(myReader, LoadOption.PreserveChanges)

        Catch ex As Exception
            ' Logs the program ID, the full SQL and the exception, then reports failure instead of
            ' rethrowing.
            gobjCommDB.psbログ出力ERR("," & gstrPGMID, strSQL, ex)
            fncRtn = False
        End Try

        '完全にクローズ
        If myReader IsNot Nothing Then
            ' The reader is closed on both paths. If ExecuteReader threw, the reader is still
            ' Nothing and nothing is closed.
            myReader.Close()
        End If

        Return fncRtn
    End Function
#End Region

#Region "印刷処理（新）"
    '******************************************************************************
    '機能      : 印刷処理新  
    '          : 
    '引数      : e
    '          : 
    '戻り値    : 無し
    '機能説明  : 実印刷処理と印刷プレビューを行う
    '          : 
    '備考      : 
    '          : 
    '稼働環境  : WindowsVista、Oracle 10g（VB6、Visual Studio 2003 COmponent）
    '歴史      :  名前定義
    '******************************************************************************
    Private Sub gFrmプリント範囲_Out(ByVal e As Integer)

        ' Holds the PDF save status; 0 is the only value that leads to showing the print form.
        Dim intResult As Integer
        Dim frmSetting As FrmH2162MTF_設定
        Dim frmPrint As mFrmRptPrint

        With gFrmプリント範囲
            ' Resets the progress bar and the message before any action, so text from a previous
            ' key does not remain.
            .CntFP.mcntFPintPbar(1) = 0
            Call .CntFP.cntsubFP_Disp(6)
            .CntFP.mcntFPstrMsg = ""
            Call .CntFP.cntsubFP_Disp(5)

            ' Stores which of rbn2_1 to rbn2_6 is checked as 1 to 6, taking the first checked one,
            ' or 0 when none is.
            gintRbnFlag2 = 0
            If gFrmプリント範囲.rbn2_1.Checked = True Then
                gintRbnFlag2 = 1
            ElseIf gFrmプリント範囲.rbn2_2.Checked = True Then
                gintRbnFlag2 = 2
            ElseIf gFrmプリント範囲.rbn2_3.Checked = True Then
                gintRbnFlag2 = 3
            ElseIf gFrmプリント範囲.rbn2_4.Checked = True Then
                gintRbnFlag2 = 4
            ElseIf gFrmプリント範囲.rbn2_5.Checked = True Then
                gintRbnFlag2 = 5
            ElseIf gFrmプリント範囲.rbn2_6.Checked = True Then
                gintRbnFlag2 = 6
            End If

            ' e is the pressed function key code, compared against the C_F constants.
            Select Case e
                Case C_F設定
                    frmSetting = New FrmH2162MTF_設定
                    Call frmSetting.ShowDialog()
                    frmSetting = Nothing

                    Call .CntFP.cntsubFP_Disp(1)

                Case C_F終了
                    ' Copies the form's operator value back into the shared field before both
                    ' forms close.
                    glngIni担当者 = .glngIni担当者

                    .Close()
                    Me.Close()

                Case C_F印刷

                    If (fnc実行条件チェック() = True) Then

                        Call subプリント実行処理()

                        If mdecRec_Cnt > 0 Then

                            ' gintPrintType is set before the print form opens: 1 for this key, 2
                            ' for direct print and 3 for PDF.
                            gintPrintType = 1
                            frmPrint = New mFrmRptPrint
                            Call frmPrint.ShowDialog()
                            frmPrint = Nothing

                        End If
                    End If

                Case C_F即印刷

                    If (fnc実行条件チェック() = True) Then

                        Call subプリント実行処理()

                        If mdecRec_Cnt > 0 Then

                            With gobjCommDB
                                ' Message 24 is shown before the print form opens and message 25
                                ' after it closes. Refresh forces each message to paint
                                ' immediately.
                                If .FncGET_MSG(24, 24) = True Then
                                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                                End If
                            End With
                            Call gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                            Call gFrmプリント範囲.CntFP.Refresh()

                            gintPrintType = 2
                            frmPrint = New mFrmRptPrint
                            Call frmPrint.ShowDialog()
                            frmPrint = Nothing

                            With gobjCommDB
                                If .FncGET_MSG(25, 25) = True Then
                                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                                End If
                            End With
                            Call gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                            Call gFrmプリント範囲.CntFP.Refresh()

                        End If
                    End If

                Case C_FＰＤＦ

                    If (fnc実行条件チェック() = True) Then

                        Call subプリント実行処理()

                        If mdecRec_Cnt > 0 Then

                            With gobjCommDB
                                If .FncGET_MSG(28, 28) = True Then
                                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                                End If
                            End With
                            Call gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                            ' The print form opens only when the save routine reports status 0.
                            intResult = subPDFFile_Out()

                            If intResult = 0 Then
                                gintPrintType = 3
                                frmPrint = New mFrmRptPrint
                                Call frmPrint.ShowDialog()
                                frmPrint = Nothing
                            End If

                        Else
                            '2010/03/05
                            With gobjCommDB
                                gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
                            End With
                            ' With no records, the message area is cleared instead of showing a
                            ' result.
                            Call .CntFP.cntsubFP_Disp(5)
                        End If
                    End If

                Case C_FＣＳＶ

                    If (fnc実行条件チェック() = True) Then

                        Call subプリント実行処理()

                        If mdecRec_Cnt > 0 Then

                            ' CSV output runs only when records were counted.
                            Call ExportCsv()

                        Else
                            '2010/03/05
                            .CntFP.mcntFPstrMsg = ""
                            Call .CntFP.cntsubFP_Disp(5)

                        End If
                    End If

            End Select
        End With

    End Sub

    Private Function fnc実行条件チェック() As Boolean

        ' Defaults to True, so the function passes unless one of the checks below fails.
        fnc実行条件チェック = True

        With gFrmプリント範囲
            ' A form error flag and "no check box ticked among chk1_1 to chk1_3" each show message
            ' 17 and return False.
            If .mblnERR_On = True Then
                With gobjCommDB
                    If .FncGET_MSG(17, 17) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With

                Call .CntFP.cntsubFP_Disp(5)
                fnc実行条件チェック = False
                Exit Function
            End If

            If (.chk1_1.Checked = False And .chk1_2.Checked = False And .chk1_3.Checked = False) Then
                With gobjCommDB
                    If .FncGET_MSG(17, 17) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With

                Call .CntFP.cntsubFP_Disp(5)
                fnc実行条件チェック = False
                Exit Function
            End If
        End With
    End Function

    '******************************************************************************
    '機能      : 帳票データのセットとＰＤＦ書出し処理
    '          : 
    '引数      : なし
    '          : 
    '戻り値    : messageType = 0～3
    '機能説明  : PDFﾌｧｲﾙを書き出す
    '          : 
    '備考      : 
    '          : 
    '稼働環境  : WindowsVista、Oracle 10g（VB6、Visual Studio 2003 COmponent）
    '歴史      : 2010/03/03
    '******************************************************************************
    Private Function subPDFFile_Out() As Integer
        '----名前を付けて保存----
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"
        ' The title and file name strip both full-width and half-width spaces from the header
        ' title. For example, the header "Daily Report" with program ID X gives the file name
        ' "DailyReport_X.PDF".
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"

        ' The shared save routine uses the properties set above and reports its outcome in
        ' mintCSV_Write_Status.
        Call gobjCommDB.pfcCSV_Write_Main()

        Dim messageType As Integer = gobjCommDB.mintCSV_Write_Status

        ' Status 0 shows message 29, 1 shows 21, 2 shows 23, and any other value shows 20.
        If messageType = 0 Then
            With gobjCommDB
                If .FncGET_MSG(29, 29) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With

            Call gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
        ElseIf messageType = 1 Then
            With gobjCommDB
                If .FncGET_MSG(21, 21) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If

                Call gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            End With
        ElseIf messageType = 2 Then
            With gobjCommDB
                If .FncGET_MSG(23, 23) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If

                Call gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            End With
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If

                Call gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            End With
        End If

        ' The status is returned unchanged, so the caller opens the PDF print form only on 0.
        Return messageType
    End Function

#End Region

End Class
