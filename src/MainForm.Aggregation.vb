' Gathers the data for one print run. subプリント実行処理 reads the range form gFrmプリント範囲, resets the
' shared global tables and search bounds, and works out the date window through gobj日付管理. It then
' optionally loads REGMF rows into gdtbMain and caches display names into globals. Next it runs a
' chain of aggregation steps, each gated on the previous step's Boolean result: each Fnc*_Data_Get
' in this file builds SQL text with FncSql_Where_Set as its WHERE part, fills one work table
' through FncDATA_Get and merges it into gdtbMain with a matching subdtbData*_To_dtbMain_Syori
' routine. Finally gdtbMain is rebuilt in TENPO, REGNO order, an empty result ends the run with a
' message, and the point steps run last.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Viewer.Win

Partial Public Class MainForm
    Inherits Form

    ' ////////////////////////////////////////////////////////////////////////
    '///////////////////////////////// プリント実行処理 //////////////////////
    '// (機能)
    '//  プリントの実行処理を行う
    '// (引数)
    '//  なし
    '// (戻り値)
    '//  なし
    '///////////////////////////////// プリント実行処理 //////////////////////
    '
    Private Sub subプリント実行処理()
        Dim strSort As String
        Dim objDataView As DataView
        Dim objDataTable As DataTable
        Dim objDataRowView As DataRowView
        Dim blnRet As Boolean

        ' Used as DataView.Sort at the end, ordering gdtbMain ascending by TENPO and then REGNO;
        ' both names must be columns of gdtbMain or setting Sort throws.
        strSort = "TENPO , REGNO "

        ' blnRet carries success through the chain: each step below runs only while it is True, so
        ' the first step that returns False skips every later step, yet the progress reset further
        ' down still runs.
        blnRet = True

        With gFrmプリント範囲

            ' Progress state on CntFP: index 0 is set to 6 here and back to 0 when the work ends,
            ' while index 1 is set to the number of the step about to start (1 to 6);
            ' cntsubFP_Disp(6) is called after each change.
            .CntFP.mcntFPintPbar(0) = 6
            .CntFP.mcntFPintPbar(1) = 1
            .CntFP.cntsubFP_Disp(6)
            With gobjCommDB
                ' Status text comes from FncGET_MSG(37, 37); when that call returns False,
                ' mcntFPstrMsg is left as it was.
                If .FncGET_MSG(37, 37) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With

            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            ' Refresh redraws the form now, before the long run of queries below keeps the UI
            ' thread busy.
            gFrmプリント範囲.Refresh()

            '各キーのセット

            gblnItemRegno = .chk1_1.Checked
            gblnItemTenpo = .chk1_2.Checked
            gblnAllTenpo = .chk1_3.Checked


            ' All five shared tables are emptied first so rows left from an earlier run are not
            ' merged into this run's results.
            gdtbMain.Clear()
            gdtbWorkU.Clear()
            gdtbWorkN.Clear()
            gdtbWorkP.Clear()
            gdtbWorkT.Clear()

            ' The search bounds are reset to 0 and recomputed below; glngSearchFromZE_Date is not
            ' reset here and is assigned only in the year case of the Select.
            glngSearchFromTenpo = 0
            glngSearchToTenpo = 0
            glngSearchFromRegno = 0
            glngSearchToRegno = 0
            glngSearchFromS_date = 0
            glngSearchToS_Date = 0
            gobj日付管理.mint週開始 = gintIni週開始曜日

            gobj日付管理.mint期首 = gint期首
            gobj日付管理.mint締日 = gint締日

            ' Removing the slashes turns yyyy/MM/dd text into an eight-digit yyyyMMdd integer;
            ' CInt throws if the text is not numeric after that. Both the start and the end date
            ' are taken from txt日付From.
            gobj日付管理.mintStartDate = CInt(Replace(.txt日付From.Text, "/", ""))
            gobj日付管理.mintEndDate = CInt(Replace(.txt日付From.Text, "/", ""))


            ' These two calls come after the start, end and calendar settings are assigned, and
            ' before the Select below reads the week, month, quarter and year bounds back from
            ' gobj日付管理.
            gobj日付管理.Fnc日付範囲取得()
            gobj日付管理.Fnc年月範囲取得()

            '表示対象データ取得（REGMF）
            mdecRec_Cnt = 0
            ' The REGMF rows are loaded into gdtbMain only when the first item flag is 1;
            ' otherwise this load is skipped.
            If gudt項目Data(0).mintFlag = 1 Then
                gobjRegmf.mintKaisya = gintIni会社
                ' With gintIni処理店舗 at 99999 the store range runs from txt店舗From to txt店舗To; with
                ' any other value txt店舗From is passed as both bounds, so one store is read. The
                ' register range always comes from txtレジFrom and txtレジTo, and the three checkbox
                ' flags set above go with it. CInt throws on any box that is not numeric.
                If gintIni処理店舗 = 99999 Then

                    gobjRegmf.FncREGMF_DataTable_Get_1(gdtbMain, gblnItemRegno, gblnItemTenpo, gblnAllTenpo, _
                        CInt(.txt店舗From.Text), CInt(.txt店舗To.Text), CInt(.txtレジFrom.Text), CInt(.txtレジTo.Text))

                Else

                    gobjRegmf.FncREGMF_DataTable_Get_1(gdtbMain, gblnItemRegno, gblnItemTenpo, gblnAllTenpo, _
                        CInt(.txt店舗From.Text), CInt(.txt店舗From.Text), CInt(.txtレジFrom.Text), CInt(.txtレジTo.Text))

                End If

            End If

            ' Display names are cached into globals before aggregation: fnc名称取得 takes a group
            ' number and an index, and each run of calls fills one numbered set of globals, for
            ' example group 7 with indexes 1 through 20 fills gstrTen_1_Nm to gstrTen_20_Nm.
            gstrUri_Nebik_1_Nm = fnc名称取得(25, 1)
            gstrUri_Nebik_2_Nm = fnc名称取得(25, 2)
            gstrUri_Nebik_3_Nm = fnc名称取得(25, 3)
            gstrUri_Nebik_4_Nm = fnc名称取得(25, 4)
            gstrUri_Nebik_S_Nm = fnc名称取得(25, 5)
            gstrUri_Snebik_1_Nm = fnc名称取得(26, 1)
            gstrUri_Snebik_2_Nm = fnc名称取得(26, 2)
            gstrUri_Snebik_3_Nm = fnc名称取得(26, 3)
            gstrUri_Snebik_4_Nm = fnc名称取得(26, 4)
            gstrUri_Snebik_S_Nm = fnc名称取得(26, 5)
            gstrTen_1_Nm = fnc名称取得(7, 1)
            gstrTen_2_Nm = fnc名称取得(7, 2)
            gstrTen_3_Nm = fnc名称取得(7, 3)
            gstrTen_4_Nm = fnc名称取得(7, 4)
            gstrTen_5_Nm = fnc名称取得(7, 5)
            gstrTen_6_Nm = fnc名称取得(7, 6)
            gstrTen_7_Nm = fnc名称取得(7, 7)
            gstrTen_8_Nm = fnc名称取得(7, 8)
            gstrTen_9_Nm = fnc名称取得(7, 9)
            gstrTen_10_Nm = fnc名称取得(7, 10)
            gstrTen_11_Nm = fnc名称取得(7, 11)
            gstrTen_12_Nm = fnc名称取得(7, 12)
            gstrTen_13_Nm = fnc名称取得(7, 13)
            gstrTen_14_Nm = fnc名称取得(7, 14)
            gstrTen_15_Nm = fnc名称取得(7, 15)
            gstrTen_16_Nm = fnc名称取得(7, 16)
            gstrTen_17_Nm = fnc名称取得(7, 17)
            gstrTen_18_Nm = fnc名称取得(7, 18)
            gstrTen_19_Nm = fnc名称取得(7, 19)
            gstrTen_20_Nm = fnc名称取得(7, 20)
            ' gintTaxFreeVal2 serves as a group-7 index here and as the DKUBN filter for the TYPE
            ' 97 part in FncTaxFree_Data_Get; at zero or below there is no name and those extra
            ' parts are not built.
            If gintTaxFreeVal2 > 0 Then
                gstrTen_X_Nm = fnc名称取得(7, gintTaxFreeVal2)
            Else
                gstrTen_X_Nm = String.Empty
            End If
            gstrNyk_1_Nm = fnc名称取得(23, 1)
            gstrNyk_2_Nm = fnc名称取得(23, 2)
            gstrNyk_3_Nm = fnc名称取得(23, 3)
            gstrNyk_4_Nm = fnc名称取得(23, 4)
            gstrNyk_5_Nm = fnc名称取得(23, 5)
            gstrNyk_6_Nm = fnc名称取得(23, 6)
            gstrNyk_7_Nm = fnc名称取得(23, 7)
            gstrNyk_8_Nm = fnc名称取得(23, 8)
            gstrNyk_9_Nm = fnc名称取得(23, 9)
            gstrNyk_10_Nm = fnc名称取得(23, 10)
            gstrSyk_1_Nm = fnc名称取得(24, 1)
            gstrSyk_2_Nm = fnc名称取得(24, 2)
            gstrSyk_3_Nm = fnc名称取得(24, 3)
            gstrSyk_4_Nm = fnc名称取得(24, 4)
            gstrSyk_5_Nm = fnc名称取得(24, 5)
            gstrSyk_6_Nm = fnc名称取得(24, 6)
            gstrSyk_7_Nm = fnc名称取得(24, 7)
            gstrSyk_8_Nm = fnc名称取得(24, 8)
            gstrSyk_9_Nm = fnc名称取得(24, 9)
            gstrSyk_10_Nm = fnc名称取得(24, 10)

            ' gintRbnFlag2 picks the search window: 1 a single day, 2 to 5 the week, month,
            ' quarter or year bounds from gobj日付管理, and 6 the From to To dates typed on the form.
            ' Any other value leaves both bounds at the 0 set above.
            Select Case gintRbnFlag2
                Case 1
                    glngSearchFromS_date = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
                    glngSearchToS_Date = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
                Case 2
                    glngSearchFromS_date = gobj日付管理.mintStart週日付
                    glngSearchToS_Date = gobj日付管理.mintEnd週日付

                Case 3
                    glngSearchFromS_date = gobj日付管理.mintStart月日付
                    glngSearchToS_Date = gobj日付管理.mintEnd月日付
                Case 4
                    glngSearchFromS_date = gobj日付管理.mintStart４半日付
                    glngSearchToS_Date = gobj日付管理.mintEnd４半日付
                Case 5
                    glngSearchFromS_date = gobj日付管理.mintStart年日付
                    glngSearchToS_Date = gobj日付管理.mintEnd年日付
                    ' Format with 0000/00/00 puts slashes into the eight-digit year start so CDate
                    ' can parse it; one day is subtracted and the result is formatted back to
                    ' yyyyMMdd, so a start whose month and day are both 01 gives 1231 of the year
                    ' before.
                    glngSearchFromZE_Date = CInt(Format(CDate(Format(gobj日付管理.mintStart年日付, "0000/00/00")).AddDays(-1), "yyyyMMdd"))
                Case 6
                    glngSearchFromS_date = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
                    glngSearchToS_Date = CLng(Replace(gFrmプリント範囲.txt日付To.Text, "/", ""))
            End Select

            '売上データ集計（データ取得）
            If blnRet = True Then
                gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 2
                gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
                blnRet = FncUriage_Data_Get()
            End If
            'タックスフリーデータ集計（データ取得）
            If blnRet = True Then
                gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 3
                gFrmプリント範囲.CntFP.cntsubFP_Disp(6)

                ' The tax-free step runs only when gintTaxFree is 1. Otherwise blnRet stays True
                ' and the chain continues.
                If gintTaxFree = 1 Then
                    blnRet = FncTaxFree_Data_Get()
                End If
            End If
            '値引データ集計（データ取得）
            If blnRet = True Then
                gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 4
                gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
                ' Both discount steps share step 4; FncTotalNebik_Data_Get runs only when
                ' FncNebik_Data_Get succeeded.
                blnRet = FncNebik_Data_Get()
                If blnRet = True Then
                    blnRet = FncTotalNebik_Data_Get() '20100823
                End If
            End If
            '予約データ集計（データ取得）
            If blnRet = True Then
                ' mcntFPintPbar(1) is set to 5 here and again before FncBUMON_OUT_GET below, so
                ' the step counter does not advance between them.
                gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 5
                gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
                If gintRbnFlag2 = 5 Then
                End If
            End If
            If blnRet = True Then
                gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 5
                gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
                blnRet = FncBUMON_OUT_GET()
            End If

            If blnRet = True Then
                'ソート処理

                gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 6
                gFrmプリント範囲.CntFP.cntsubFP_Disp(6)

                ' DataView.Sort orders only the view, not gdtbMain.Rows, so the rows are copied in
                ' view order into a Clone, which has the same columns but no rows, and that copy
                ' then replaces gdtbMain. Later code that walks gdtbMain.Rows gets TENPO, REGNO
                ' order.
                objDataView = gdtbMain.DefaultView
                objDataTable = gdtbMain.Clone()

                objDataView.Sort = strSort
                For Each objDataRowView In objDataView
                    'マスターのデータテーブルに追加
                    objDataTable.ImportRow(objDataRowView.Row)
                Next

                'データテーブル内のデータを削除。
                gdtbMain.Clear()
                ' Clear empties the old table object before the variable is pointed at the sorted
                ' copy, so any other reference still holding the old object sees no rows.
                gdtbMain = objDataTable

            End If
            '

            gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
            ' The message is cleared and the progress reset whether or not the chain succeeded.
            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

            gFrmプリント範囲.CntFP.mcntFPintPbar(0) = 0
            gFrmプリント範囲.CntFP.cntsubFP_Disp(6)

            If blnRet = True Then
                ' The row count is checked only after success. With no rows, message (15, 15) is
                ' shown, focus goes to txt店舗From when it is enabled and to txt日付From otherwise,
                ' and the Sub exits before the point steps.
                mdecRec_Cnt = gdtbMain.Rows.Count
                If mdecRec_Cnt = 0 Then
                    'パラメータを設定して、メッセージを表示し、終了
                    With gobjCommDB
                        If .FncGET_MSG(15, 15) = True Then
                            MsgBox(.mstrMsg_1)
                        End If
                    End With
                    'フォーカスのセット
                    If .txt店舗From.Enabled = True Then
                        .txt店舗From.Focus()
                    Else
                        .txt日付From.Focus()
                    End If

                    gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 0
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
                    Exit Sub
                End If
            End If

            If blnRet = True Then '20110803
                ' The two point steps run last, in this order, and only after a successful chain
                ' that left at least one row in gdtbMain.
                blnRet = fncGetPoint_LOSE() '20110803
            End If '20110803
            If blnRet = True Then '20110803
                blnRet = fncGetPoint_VALID() '20110803
            End If '20110803


        End With

    End Sub

    ' ////////////////////////////////////////////////////////////////////////
    'ヘッダ部
    '売上データをREGMFから集計
    Private Function FncUriage_Data_Get() As Boolean

        ' Builds one query of four UNION ALL parts, fills gdtbWorkU and merges it into gdtbMain.
        ' The parts share the same column list and order, which UNION ALL needs. The function
        ' returns False only when FncDATA_Get fails. TBL names the source table of each row and
        ' KYAKU tags its group.
        Dim strSql As String
        Dim blnRet As Boolean

        blnRet = True
        strSql = ""

        strSql = strSql & " SELECT  "
        ' Grouping is on the raw columns while the output wraps them in NVL, so a NULL key comes
        ' back as 0 and cannot be told from a real 0 in gdtbMain.
        strSql = strSql & "       NVL(A.TENPO   ,0) AS GTENPO "
        strSql = strSql & "      ,NVL(A.REGNO   ,0) AS GREGNO "
        strSql = strSql & "      ,NVL(A.KUBN    ,0) AS GKUBN "
        strSql = strSql & "      ,NVL(A.DKUBN   ,0) AS GDKUBN "
        strSql = strSql & "      ,NVL(A.DELDATE ,0) AS GDELDATE "
        strSql = strSql & "      ,'URTZT'           AS TBL "
        strSql = strSql & "      ,0              AS KYAKU "
        strSql = strSql & "      ,COUNT(*)       AS COUNT "
        strSql = strSql & "      ,SUM(NVL(A.DATA1,0)) AS DATA1 "
        strSql = strSql & "      ,SUM(NVL(A.DATA2,0)) AS DATA2 "
        strSql = strSql & "      ,SUM(NVL(A.DATA3,0)) AS DATA3 "
        strSql = strSql & "      ,SUM(NVL(A.DATA4,0)) AS DATA4 "
        strSql = strSql & "      ,SUM(NVL(A.DATA5,0)) AS DATA5 "
        strSql = strSql & "      ,SUM(NVL(A.DATA6,0)) AS DATA6 "
        strSql = strSql & "      ,SUM(NVL(A.DATA7,0)) AS DATA7 "
        strSql = strSql & "      ,SUM(NVL(A.DATA8,0)) AS DATA8 "
        strSql = strSql & "      ,SUM(NVL(A.DATA9,0)) AS DATA9 "
        strSql = strSql & "      ,SUM(NVL(A.DATA10,0)) AS DATA10 "
        strSql = strSql & "      ,SUM(NVL(A.DATA11,0)) AS DATA11 "
        strSql = strSql & "      ,SUM(NVL(A.DATA12,0)) AS DATA12 "
        strSql = strSql & "      ,SUM(NVL(A.DATA13,0)) AS DATA13 "
        strSql = strSql & " FROM  URTZT A "
        ' FncSql_Where_Set is followed directly by AND, so its text has to end in a WHERE clause
        ' that more conditions can be added to; each part calls it afresh.
        strSql = strSql & FncSql_Where_Set()
        ' Parts 1 and 2 split rows by KYAKU: rows with KYAKU = 0 are grouped under KYAKU 0 and
        ' rows with KYAKU above 0 under KYAKU 1, so each TENPO, REGNO, KUBN, DKUBN, DELDATE key
        ' can give two rows. Rows with a negative or NULL KYAKU fall in neither part.
        strSql = strSql & " AND A.KYAKU = 0 "
        strSql = strSql & " AND A.KUBN > 0 "
        ' DKUBN 101 is left out of parts 1 and 2 because part 4 reads those rows, so no row is
        ' counted twice.
        strSql = strSql & " AND A.DKUBN <> 101 "

        strSql = strSql & " GROUP BY A.TENPO , A.REGNO , A.KUBN ,  A.DKUBN , A.DELDATE "
        strSql = strSql & " UNION ALL "
        strSql = strSql & " SELECT  "
        strSql = strSql & "       NVL(A.TENPO   ,0) AS GTENPO "
        strSql = strSql & "      ,NVL(A.REGNO   ,0) AS GREGNO "
        strSql = strSql & "      ,NVL(A.KUBN    ,0) AS GKUBN "
        strSql = strSql & "      ,NVL(A.DKUBN   ,0) AS GDKUBN "
        strSql = strSql & "      ,NVL(A.DELDATE ,0) AS GDELDATE "
        strSql = strSql & "      ,'URTZT'           AS TBL "
        strSql = strSql & "      ,1              AS KYAKU "
        strSql = strSql & "      ,COUNT(*)       AS COUNT "
        strSql = strSql & "      ,SUM(NVL(A.DATA1,0)) AS DATA1 "
        strSql = strSql & "      ,SUM(NVL(A.DATA2,0)) AS DATA2 "
        strSql = strSql & "      ,SUM(NVL(A.DATA3,0)) AS DATA3 "
        strSql = strSql & "      ,SUM(NVL(A.DATA4,0)) AS DATA4 "
        strSql = strSql & "      ,SUM(NVL(A.DATA5,0)) AS DATA5 "
        strSql = strSql & "      ,SUM(NVL(A.DATA6,0)) AS DATA6 "
        strSql = strSql & "      ,SUM(NVL(A.DATA7,0)) AS DATA7 "
        strSql = strSql & "      ,SUM(NVL(A.DATA8,0)) AS DATA8 "
        strSql = strSql & "      ,SUM(NVL(A.DATA9,0)) AS DATA9 "
        strSql = strSql & "      ,SUM(NVL(A.DATA10,0)) AS DATA10 "
        strSql = strSql & "      ,SUM(NVL(A.DATA11,0)) AS DATA11 "
        strSql = strSql & "      ,SUM(NVL(A.DATA12,0)) AS DATA12 "
        strSql = strSql & "      ,SUM(NVL(A.DATA13,0)) AS DATA13 "
        strSql = strSql & " FROM  URTZT A "
        strSql = strSql & FncSql_Where_Set()
        strSql = strSql & " AND A.KYAKU > 0 "
        strSql = strSql & " AND A.KUBN > 0 "
        strSql = strSql & " AND A.DKUBN <> 101 "


        strSql = strSql & " GROUP BY A.TENPO , A.REGNO , A.KUBN , A.DKUBN , A.DELDATE "
        strSql = strSql & " UNION ALL "
        strSql = strSql & " SELECT  "
        strSql = strSql & "       NVL(A.TENPO   ,0) AS GTENPO "
        strSql = strSql & "      ,NVL(A.REGNO   ,0) AS GREGNO "
        strSql = strSql & "      ,NVL(A.KUBN    ,0) AS GKUBN "
        strSql = strSql & "      ,NVL(A.DKUBN   ,0) AS GDKUBN "
        strSql = strSql & "      ,NVL(A.DELDATE ,0) AS GDELDATE "
        ' Part 3 reads TRTZT rows with KUBN 1 or 2, DKUBN 70 and DATA13 = 1, and outputs DATA13 as
        ' the constant 1 instead of a sum; TBL marks these rows as coming from TRTZT.
        strSql = strSql & "      ,'TRTZT'           AS TBL "
        strSql = strSql & "      ,0              AS KYAKU "
        strSql = strSql & "      ,COUNT(*)       AS COUNT "
        strSql = strSql & "      ,SUM(NVL(A.DATA1,0)) AS DATA1 "
        strSql = strSql & "      ,SUM(NVL(A.DATA2,0)) AS DATA2 "
        strSql = strSql & "      ,SUM(NVL(A.DATA3,0)) AS DATA3 "
        strSql = strSql & "      ,SUM(NVL(A.DATA4,0)) AS DATA4 "
        strSql = strSql & "      ,SUM(NVL(A.DATA5,0)) AS DATA5 "
        strSql = strSql & "      ,SUM(NVL(A.DATA6,0)) AS DATA6 "
        strSql = strSql & "      ,SUM(NVL(A.DATA7,0)) AS DATA7 "
        strSql = strSql & "      ,SUM(NVL(A.DATA8,0)) AS DATA8 "
        strSql = strSql & "      ,SUM(NVL(A.DATA9,0)) AS DATA9 "
        strSql = strSql & "      ,SUM(NVL(A.DATA10,0)) AS DATA10 "
        strSql = strSql & "      ,SUM(NVL(A.DATA11,0)) AS DATA11 "
        strSql = strSql & "      ,SUM(NVL(A.DATA12,0)) AS DATA12 "
        strSql = strSql & "      ,1 AS DATA13 "
        strSql = strSql & " FROM  TRTZT A "
        strSql = strSql & FncSql_Where_Set()
        strSql = strSql & " AND A.KUBN IN (1,2) "
        strSql = strSql & " AND A.DKUBN = 70 "
        strSql = strSql & " AND A.DATA13 = 1 "
        strSql = strSql & " GROUP BY A.TENPO , A.REGNO , A.KUBN , A.DKUBN , A.DELDATE "
        strSql = strSql & " UNION ALL "
        strSql = strSql & " SELECT  "
        strSql = strSql & "       NVL(A.TENPO   ,0) AS GTENPO "
        strSql = strSql & "      ,NVL(A.REGNO   ,0) AS GREGNO "
        strSql = strSql & "      ,NVL(A.KUBN    ,0) AS GKUBN "
        strSql = strSql & "      ,NVL(A.DKUBN   ,0) AS GDKUBN "
        strSql = strSql & "      ,NVL(A.DELDATE ,0) AS GDELDATE "
        strSql = strSql & "      ,'URTZT'           AS TBL "
        strSql = strSql & "      ,0              AS KYAKU "
        ' Part 4 keeps DATA1 and DATA2 as grouping keys, not sums, so each distinct pair gives its
        ' own row. COUNT and DATA8 to DATA13 are 0, and only DATA3 to DATA7 are summed. Rows with
        ' DATA2 = 0 are dropped.
        strSql = strSql & "      ,0              AS COUNT "
        strSql = strSql & "      ,NVL(A.DATA1   ,0) AS DATA1 "
        strSql = strSql & "      ,NVL(A.DATA2   ,0) AS DATA2 "
        strSql = strSql & "      ,SUM(NVL(A.DATA3,0)) AS DATA3 "
        strSql = strSql & "      ,SUM(NVL(A.DATA4,0)) AS DATA4 "
        strSql = strSql & "      ,SUM(NVL(A.DATA5,0)) AS DATA5 "
        strSql = strSql & "      ,SUM(NVL(A.DATA6,0)) AS DATA6 "
        strSql = strSql & "      ,SUM(NVL(A.DATA7,0)) AS DATA7 "
        strSql = strSql & "      ,0              AS DATA8 "
        strSql = strSql & "      ,0              AS DATA9 "
        strSql = strSql & "      ,0              AS DATA10 "
        strSql = strSql & "      ,0              AS DATA11 "
        strSql = strSql & "      ,0              AS DATA12 "
        strSql = strSql & "      ,0              AS DATA13 "
        strSql = strSql & " FROM  URTZT A "
        strSql = strSql & FncSql_Where_Set()
        strSql = strSql & " AND A.DKUBN = 101 "
        strSql = strSql & " AND A.DATA2 <> 0 "
        strSql = strSql & "   GROUP BY A.TENPO, A.REGNO,A.KUBN,A.DKUBN,A.DELDATE,A.DATA2,A.DATA1 "

        ' FncDATA_Get fills gdtbWorkU, which the caller emptied; the merge runs only on success,
        ' and a False here stops the caller's chain.
        If FncDATA_Get(strSql, gdtbWorkU) = True Then
            subdtbDataU_To_dtbMain_Syori()
        Else
            blnRet = False
        End If

        Return blnRet
    End Function

    ' //////////////////////////////////////////////////////////////////////////////////
    'ヘッダ部
    ' 20100904タックスフリーデータをREGMFから集計
    Private Function FncTaxFree_Data_Get() As Boolean

        ' Sums DATA1, DATA3 and DATA9 per TENPO and REGNO over live rows (DELDATE 0) with KUBN 1
        ' or 2 and DKUBN 82. Each part is tagged with TYPE 95, 96 or 97, and the result fills
        ' gdtbWorkT and is merged into gdtbMain. The parts overlap rather than split the rows: a
        ' DKUBN 82 row always counts in 95 and also in 96 or 97 when its slip qualifies.
        Dim strSql As String
        Dim blnRet As Boolean

        blnRet = True
        strSql = ""

        ' From subプリント実行処理 this runs only when gintTaxFree is 1, so on that path this test is met.
        If gintTaxFree = 1 Then
            strSql = strSql & " SELECT   "
            strSql = strSql & "      NVL(A.TENPO,0) AS GTENPO "
            strSql = strSql & "     ,NVL(A.REGNO,0) AS GREGNO "
            strSql = strSql & "     ,95             AS TYPE "
            strSql = strSql & "     ,SUM(NVL(A.DATA1,0)) AS DATA1 "
            strSql = strSql & "     ,SUM(NVL(A.DATA3,0)) AS DATA3 "
            strSql = strSql & "     ,SUM(NVL(A.DATA9,0)) AS DATA9 "
            strSql = strSql & "FROM  URTZT A   "
            strSql = strSql & FncSql_Where_Set()
            strSql = strSql & "  AND A.DELDATE = 0 "
            strSql = strSql & "AND A.KUBN  IN( 1,2 ) "
            strSql = strSql & "AND A.DKUBN  = 82 "
            strSql = strSql & " GROUP BY A.TENPO , A.REGNO "
            ' The TYPE 96 and 97 parts are added only when gintTaxFreeVal2 is above 0; otherwise
            ' the result has TYPE 95 rows only.
            If gintTaxFreeVal2 > 0 Then
                strSql = strSql & " UNION ALL "
                strSql = strSql & " SELECT   "
                strSql = strSql & "      NVL(A.TENPO,0) AS GTENPO "
                strSql = strSql & "     ,NVL(A.REGNO,0) AS GREGNO "
                strSql = strSql & "     ,96             AS TYPE "
                strSql = strSql & "     ,SUM(NVL(A.DATA1,0)) AS DATA1 "
                strSql = strSql & "     ,SUM(NVL(A.DATA3,0)) AS DATA3 "
                strSql = strSql & "     ,SUM(NVL(A.DATA9,0)) AS DATA9 "
                strSql = strSql & "FROM  URTZT A   "
                strSql = strSql & FncSql_Where_Set()
                strSql = strSql & "  AND A.DELDATE = 0 "
                strSql = strSql & "AND A.KUBN  IN( 1,2 ) "
                strSql = strSql & "AND A.DKUBN  = 82 "
                ' EXISTS keeps a DKUBN 82 row only when the same slip, matched on KAISYA, S_DATE,
                ' TENPO, REGNO, KUBN and DENP, also has a live DKUBN 1 row. For example, a slip
                ' holding a DKUBN 82 row and a DKUBN 1 row adds its 82 row to both TYPE 95 and
                ' TYPE 96.
                strSql = strSql & "   AND EXISTS (  "
                strSql = strSql & "     SELECT "
                strSql = strSql & "       *  "
                strSql = strSql & "     FROM "
                strSql = strSql & "       URTZT B  "
                strSql = strSql & "     WHERE "
                strSql = strSql & "       A.KAISYA = B.KAISYA  "
                strSql = strSql & "       AND A.S_DATE = B.S_DATE  "
                strSql = strSql & "       AND A.TENPO = B.TENPO  "
                strSql = strSql & "       AND A.REGNO = B.REGNO  "
                strSql = strSql & "       AND A.KUBN = B.KUBN  "
                strSql = strSql & "       AND A.DENP = B.DENP  "
                strSql = strSql & "       AND B.DKUBN = 1 "
                strSql = strSql & "       AND B.DELDATE = 0 "
                strSql = strSql & "   ) "
                strSql = strSql & " GROUP BY A.TENPO , A.REGNO "
                strSql = strSql & " UNION ALL "
                strSql = strSql & " SELECT   "
                strSql = strSql & "      NVL(A.TENPO,0) AS GTENPO "
                strSql = strSql & "     ,NVL(A.REGNO,0) AS GREGNO "
                strSql = strSql & "     ,97             AS TYPE "
                strSql = strSql & "     ,SUM(NVL(A.DATA1,0)) AS DATA1 "
                strSql = strSql & "     ,SUM(NVL(A.DATA3,0)) AS DATA3 "
                strSql = strSql & "     ,SUM(NVL(A.DATA9,0)) AS DATA9 "
                strSql = strSql & "FROM  URTZT A   "
                strSql = strSql & FncSql_Where_Set()
                strSql = strSql & "  AND A.DELDATE = 0 "
                strSql = strSql & "AND A.KUBN  IN( 1,2 ) "
                strSql = strSql & "AND A.DKUBN  = 82 "
                strSql = strSql & "   AND EXISTS (  "
                strSql = strSql & "     SELECT "
                strSql = strSql & "       *  "
                strSql = strSql & "     FROM "
                strSql = strSql & "       URTZT B  "
                strSql = strSql & "     WHERE "
                strSql = strSql & "       A.KAISYA = B.KAISYA  "
                strSql = strSql & "       AND A.S_DATE = B.S_DATE  "
                strSql = strSql & "       AND A.TENPO = B.TENPO  "
                strSql = strSql & "       AND A.REGNO = B.REGNO  "
                strSql = strSql & "       AND A.KUBN = B.KUBN  "
                strSql = strSql & "       AND A.DENP = B.DENP  "
                ' This is the same check as for TYPE 96, but the other row must have DKUBN equal
                ' to gintTaxFreeVal2, which is concatenated into the SQL as a number.
                strSql = strSql & "       AND B.DKUBN = " & gintTaxFreeVal2
                strSql = strSql & "       AND B.DELDATE = 0 "
                strSql = strSql & "   ) "
                strSql = strSql & " GROUP BY A.TENPO , A.REGNO "
            End If
        End If
        '
        If FncDATA_Get(strSql, gdtbWorkT) = True Then
            subdtbDataT_To_dtbMain_Syori()
        Else
            blnRet = False
        End If

        Return blnRet
    End Function

    ' //////////////////////////////////////////////////////////////////////////////////
    'ヘッダ部
    '値引データをREGMFから集計
    Private Function FncNebik_Data_Get() As Boolean

        ' Aggregates URTZM per TENPO, REGNO and NKUBN (1 to 5) over live rows with MKUBN 0 or 1
        ' and KUBN under 90, fills gdtbWorkN, and merges it into gdtbMain on success.
        Dim strSql As String
        Dim blnRet As Boolean

        blnRet = True
        strSql = ""
        strSql = strSql & " SELECT "
        strSql = strSql & "       NVL(A.TENPO,0) AS GTENPO  "
        strSql = strSql & "      ,NVL(A.REGNO,0) AS GREGNO  "
        strSql = strSql & "      ,NVL(A.NKUBN,0) AS GNKUBN  "
        ' NEBIK is the sum of NEBKS minus the sum of SKEIANBN, with NULLs as 0; the leading + is
        ' only a sign.
        strSql = strSql & "      ,+SUM(NVL(A.NEBKS   ,0)) "
        strSql = strSql & "       -SUM(NVL(A.SKEIANBN,0))  AS NEBIK "
        ' KAISU adds -1 for each row with NEBKS above 0 and +1 for every other row, including a
        ' NULL NEBKS, since the comparison is then not true. For NEBKS 100, 50 and -30 with
        ' SKEIANBN 0, KAISU is -1 and NEBIK is 120.
        strSql = strSql & "      , SUM( case when A.NEBKS > 0 then -1 else 1 end ) AS KAISU "
        strSql = strSql & " FROM  URTZM A "
        strSql = strSql & FncSql_Where_Set()
        strSql = strSql & " AND A.DELDATE = 0 "
        strSql = strSql & " AND A.MKUBN IN ( 0 , 1 ) "
        strSql = strSql & " AND A.NKUBN BETWEEN 1 AND 5 "
        strSql = strSql & " AND A.KUBN < 90 "
        strSql = strSql & " GROUP BY A.TENPO , A.REGNO , A.NKUBN  "


        '
        If FncDATA_Get(strSql, gdtbWorkN) = True Then
            subdtbDataN_To_dtbMain_Syori()
        Else
            blnRet = False
        End If


        Return blnRet
    End Function


End Class
