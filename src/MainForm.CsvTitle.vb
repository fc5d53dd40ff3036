' Builds the single header row for the CSV export as one comma-separated string and passes it to
' gobjCommDB.pfcCSV_Write_Item to write. Column order is fixed section by section: register
' identity, net sales, tender, cash balance, deposits, withdrawals, tax calculation, productivity,
' report-header-defined columns, zone rows and multi-tax columns. Labels come from fnc名称取得
' lookups, the gudt帳票ヘッダー項目Data records and the gdtbZone table. The set of columns depends on
' gintRbnFlag2, gintIni取消中止, gintTaxFree, gintMultiTax and the zone row count, so data rows need
' the same settings for their columns to line up.
Imports System.Data.OleDb
Imports GrapeCity.ActiveReports

Imports clsCommDB.mclsCommDB

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once the row is written, or False after showing a message if the write fails.
    ''' Every label is appended with a trailing comma, so the finished row ends in a comma. With
    ''' gintRbnFlag2 = 1, every optional flag off and no zone rows, the row has 142 columns.
    ''' </summary>
    Private Function fncCSV_Write_Title() As Boolean

        Dim strWk As String
        Dim drwZone As DataRow

        ' Four identity columns come first, followed by the fixed gross-sales and returns
        ' count/amount pairs.
        strWk = "店舗,店舗名称,ﾚｼﾞ番号,ﾚｼﾞ名称,"
        strWk = strWk & "純売上＿総売上＿回数,純売上＿総売上＿金額,純売上＿返品＿回数,純売上＿返品＿金額,"

        '2014/07/29 ADD START
        '全税分対応（売上部分）

        strWk = strWk & "純売上＿" & fnc名称取得(25, 1) & "＿回数,純売上＿" & fnc名称取得(25, 1) & "＿金額,"
        ' The text returned by fnc名称取得 is embedded directly in the label, using positions 1 to 5
        ' of lists 25 and 26, which gives ten count/amount pairs. An empty name would produce a
        ' label like "純売上＿＿回数".
        strWk = strWk & "純売上＿" & fnc名称取得(25, 2) & "＿回数,純売上＿" & fnc名称取得(25, 2) & "＿金額,"
        strWk = strWk & "純売上＿" & fnc名称取得(25, 3) & "＿回数,純売上＿" & fnc名称取得(25, 3) & "＿金額,"
        strWk = strWk & "純売上＿" & fnc名称取得(25, 4) & "＿回数,純売上＿" & fnc名称取得(25, 4) & "＿金額,"
        strWk = strWk & "純売上＿" & fnc名称取得(25, 5) & "＿回数,純売上＿" & fnc名称取得(25, 5) & "＿金額,"

        strWk = strWk & "純売上＿" & fnc名称取得(26, 1) & "＿回数,純売上＿" & fnc名称取得(26, 1) & "＿金額,"
        strWk = strWk & "純売上＿" & fnc名称取得(26, 2) & "＿回数,純売上＿" & fnc名称取得(26, 2) & "＿金額,"
        strWk = strWk & "純売上＿" & fnc名称取得(26, 3) & "＿回数,純売上＿" & fnc名称取得(26, 3) & "＿金額,"
        strWk = strWk & "純売上＿" & fnc名称取得(26, 4) & "＿回数,純売上＿" & fnc名称取得(26, 4) & "＿金額,"
        strWk = strWk & "純売上＿" & fnc名称取得(26, 5) & "＿回数,純売上＿" & fnc名称取得(26, 5) & "＿金額,"

        ' The net total and tax amount columns follow the ten pairs and have no count column.
        strWk = strWk & "純売上＿純売上計＿金額,"
        strWk = strWk & "純売上＿消費税＿金額,"

        '2014/07/29 ADD END

        strWk = strWk & "テンダー＿" & fnc名称取得(7, 1) & "＿回数,テンダー＿" & fnc名称取得(7, 1) & "＿金額,"
        ' Positions 1 to 20 of list 7 are used in order, which gives 40 tender columns.
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 2) & "＿回数,テンダー＿" & fnc名称取得(7, 2) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 3) & "＿回数,テンダー＿" & fnc名称取得(7, 3) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 4) & "＿回数,テンダー＿" & fnc名称取得(7, 4) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 5) & "＿回数,テンダー＿" & fnc名称取得(7, 5) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 6) & "＿回数,テンダー＿" & fnc名称取得(7, 6) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 7) & "＿回数,テンダー＿" & fnc名称取得(7, 7) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 8) & "＿回数,テンダー＿" & fnc名称取得(7, 8) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 9) & "＿回数,テンダー＿" & fnc名称取得(7, 9) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 10) & "＿回数,テンダー＿" & fnc名称取得(7, 10) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 11) & "＿回数,テンダー＿" & fnc名称取得(7, 11) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 12) & "＿回数,テンダー＿" & fnc名称取得(7, 12) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 13) & "＿回数,テンダー＿" & fnc名称取得(7, 13) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 14) & "＿回数,テンダー＿" & fnc名称取得(7, 14) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 15) & "＿回数,テンダー＿" & fnc名称取得(7, 15) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 16) & "＿回数,テンダー＿" & fnc名称取得(7, 16) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 17) & "＿回数,テンダー＿" & fnc名称取得(7, 17) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 18) & "＿回数,テンダー＿" & fnc名称取得(7, 18) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 19) & "＿回数,テンダー＿" & fnc名称取得(7, 19) & "＿金額,"
        strWk = strWk & "テンダー＿" & fnc名称取得(7, 20) & "＿回数,テンダー＿" & fnc名称取得(7, 20) & "＿金額,"

        ' Exactly one settlement-count column is added for values 1 to 6. Any other value adds no
        ' column here.
        Select Case gintRbnFlag2
            Case 1
                strWk = strWk & "在高＿日精算回数,"
            Case 2
                strWk = strWk & "在高＿週精算回数,"
            Case 3
                strWk = strWk & "在高＿月精算回数,"
            Case 4
                strWk = strWk & "在高＿４半精算回数,"
            Case 5
                strWk = strWk & "在高＿年精算回数,"
            Case 6
                strWk = strWk & "在高＿期間精算回数,"
        End Select

        ' Nine fixed cash-balance amount columns.
        strWk = strWk & "在高＿準備金＿金額,"
        strWk = strWk & "在高＿現金売上＿金額,"
        strWk = strWk & "在高＿レジ入金＿金額,"
        strWk = strWk & "在高＿レジ出金＿金額,"
        strWk = strWk & "在高＿売掛入金＿金額,"
        strWk = strWk & "在高＿前受金＿金額,"
        strWk = strWk & "在高＿現金在高金＿金額,"
        strWk = strWk & "在高＿在高登録額＿金額,"
        strWk = strWk & "在高＿過不足金＿金額,"

        '入金項目タイトル
        strWk = strWk & "入金＿" & fnc名称取得(23, 1) & "＿回数,入金＿" & fnc名称取得(23, 1) & "＿金額,"
        ' Positions 1 to 10 of list 23 are used in order, which gives 20 deposit columns.
        strWk = strWk & "入金＿" & fnc名称取得(23, 2) & "＿回数,入金＿" & fnc名称取得(23, 2) & "＿金額,"
        strWk = strWk & "入金＿" & fnc名称取得(23, 3) & "＿回数,入金＿" & fnc名称取得(23, 3) & "＿金額,"
        strWk = strWk & "入金＿" & fnc名称取得(23, 4) & "＿回数,入金＿" & fnc名称取得(23, 4) & "＿金額,"
        strWk = strWk & "入金＿" & fnc名称取得(23, 5) & "＿回数,入金＿" & fnc名称取得(23, 5) & "＿金額,"
        strWk = strWk & "入金＿" & fnc名称取得(23, 6) & "＿回数,入金＿" & fnc名称取得(23, 6) & "＿金額,"
        strWk = strWk & "入金＿" & fnc名称取得(23, 7) & "＿回数,入金＿" & fnc名称取得(23, 7) & "＿金額,"
        strWk = strWk & "入金＿" & fnc名称取得(23, 8) & "＿回数,入金＿" & fnc名称取得(23, 8) & "＿金額,"
        strWk = strWk & "入金＿" & fnc名称取得(23, 9) & "＿回数,入金＿" & fnc名称取得(23, 9) & "＿金額,"
        strWk = strWk & "入金＿" & fnc名称取得(23, 10) & "＿回数,入金＿" & fnc名称取得(23, 10) & "＿金額,"

        '出金項目タイトル
        strWk = strWk & "出金＿" & fnc名称取得(24, 1) & "＿回数,出金＿" & fnc名称取得(24, 1) & "＿金額,"
        ' Positions 1 to 10 of list 24 are used in order, which gives 20 withdrawal columns.
        strWk = strWk & "出金＿" & fnc名称取得(24, 2) & "＿回数,出金＿" & fnc名称取得(24, 2) & "＿金額,"
        strWk = strWk & "出金＿" & fnc名称取得(24, 3) & "＿回数,出金＿" & fnc名称取得(24, 3) & "＿金額,"
        strWk = strWk & "出金＿" & fnc名称取得(24, 4) & "＿回数,出金＿" & fnc名称取得(24, 4) & "＿金額,"
        strWk = strWk & "出金＿" & fnc名称取得(24, 5) & "＿回数,出金＿" & fnc名称取得(24, 5) & "＿金額,"
        strWk = strWk & "出金＿" & fnc名称取得(24, 6) & "＿回数,出金＿" & fnc名称取得(24, 6) & "＿金額,"
        strWk = strWk & "出金＿" & fnc名称取得(24, 7) & "＿回数,出金＿" & fnc名称取得(24, 7) & "＿金額,"
        strWk = strWk & "出金＿" & fnc名称取得(24, 8) & "＿回数,出金＿" & fnc名称取得(24, 8) & "＿金額,"
        strWk = strWk & "出金＿" & fnc名称取得(24, 9) & "＿回数,出金＿" & fnc名称取得(24, 9) & "＿金額,"
        strWk = strWk & "出金＿" & fnc名称取得(24, 10) & "＿回数,出金＿" & fnc名称取得(24, 10) & "＿金額,"


        '2014/07/30 ADD START

        '消費税別計算
        strWk = strWk & "消費税計算＿総額課税＿税抜売上,"
        ' Six fixed tax-calculation columns follow, regardless of any flag.
        strWk = strWk & "消費税計算＿総額課税＿税金額,"
        strWk = strWk & "消費税計算＿総額課税＿税込額,"
        strWk = strWk & "消費税計算＿非課税＿税抜売上,"
        strWk = strWk & "消費税計算＿非課税＿税金額,"
        strWk = strWk & "消費税計算＿非課税＿税込額,"

        '生産性分析項目タイトル
        strWk = strWk & "生産性分析＿税抜売上,"
        ' Five fixed productivity columns.
        strWk = strWk & "生産性分析＿売上点数,"
        strWk = strWk & "生産性分析＿客数,"
        strWk = strWk & "生産性分析＿客単価,"
        strWk = strWk & "生産性分析＿平均単価,"


        '2014/07/30 ADD END

        'ヘッダー情報のタイトル（5行目～）

        '※以下は、売上、客数、客単価資料からコピー

        '売上資料
        'データセット名＝売上１
        With gudt帳票ヘッダー項目Data(C_ヘッダー4)
            ' From here on, labels join two header names with a half-width underscore instead of
            ' the full-width ＿ used above. Name 5 prefixes names 7, 8, 9, 10 and 12.
            strWk = strWk & .mstrHeaderNm5 & "_" & .mstrHeaderNm7 & ","
            strWk = strWk & .mstrHeaderNm5 & "_" & .mstrHeaderNm8 & ","
            strWk = strWk & .mstrHeaderNm5 & "_" & .mstrHeaderNm9 & ","
            strWk = strWk & .mstrHeaderNm5 & "_" & .mstrHeaderNm10 & ","
            strWk = strWk & .mstrHeaderNm5 & "_" & .mstrHeaderNm12 & ","

            'データセット名＝売上２
            strWk = strWk & .mstrHeaderNm6 & "_" & .mstrHeaderNm7 & ","
            ' Name 6 prefixes names 7, 10, 11 and 12, so the two sales datasets give nine columns
            ' in all.
            strWk = strWk & .mstrHeaderNm6 & "_" & .mstrHeaderNm10 & ","
            strWk = strWk & .mstrHeaderNm6 & "_" & .mstrHeaderNm11 & ","
            strWk = strWk & .mstrHeaderNm6 & "_" & .mstrHeaderNm12 & ","

            ' Four count/amount pairs (8 columns) are added only when gintIni取消中止 = 1. Each pair
            ' uses header name 1 to 4, or a fixed default when that name is empty. The check does
            ' not trim, so a name made only of spaces is used as it is.
            If gintIni取消中止 = 1 Then
                If .mstrHeaderNm1 = "" Then
                    strWk = strWk & "中止(売上)_回数,"
                    strWk = strWk & "中止(売上)_金額,"
                Else
                    strWk = strWk & .mstrHeaderNm1 & "_回数,"
                    strWk = strWk & .mstrHeaderNm1 & "_金額,"
                End If

                If .mstrHeaderNm2 = "" Then
                    strWk = strWk & "中止(返品)_回数,"
                    strWk = strWk & "中止(返品)_金額,"
                Else
                    strWk = strWk & .mstrHeaderNm2 & "_回数,"
                    strWk = strWk & .mstrHeaderNm2 & "_金額,"
                End If

                If .mstrHeaderNm3 = "" Then
                    strWk = strWk & "取消(売上)_回数,"
                    strWk = strWk & "取消(売上)_金額,"
                Else
                    strWk = strWk & .mstrHeaderNm3 & "_回数,"
                    strWk = strWk & .mstrHeaderNm3 & "_金額,"
                End If

                If .mstrHeaderNm4 = "" Then
                    strWk = strWk & "取消(返品)_回数,"
                    strWk = strWk & "取消(返品)_金額,"
                Else
                    strWk = strWk & .mstrHeaderNm4 & "_回数,"
                    strWk = strWk & .mstrHeaderNm4 & "_金額,"
                End If
            End If


            ' This nested With rebinds the leading dot to the C_ヘッダー2 record until its End With.
            ' The outer With takes effect again only afterwards.
            With gudt帳票ヘッダー項目Data(C_ヘッダー2)
                'データセット名＝２
                '20120710 add start
                If gintTaxFree = 1 Then
                    '20120905 image chg start
                    If Trim(.mstrHeaderNm23) = vbNullString Then
                        ' In VB, a blank or whitespace-only name trimmed to "" compares equal to
                        ' vbNullString, so it falls back to the default label. The tax-free block
                        ' adds three columns only when gintTaxFree = 1.
                        strWk = strWk & "免税取引回数,"
                    Else
                        strWk = strWk & .mstrHeaderNm23 & ","
                    End If

                    If Trim(.mstrHeaderNm24) = vbNullString Then
                        strWk = strWk & "免税対象金額,"
                    Else
                        strWk = strWk & .mstrHeaderNm24 & ","
                    End If

                    If Trim(.mstrHeaderNm25) = vbNullString Then
                        strWk = strWk & "免税金額,"
                    Else
                        strWk = strWk & .mstrHeaderNm25 & ","
                    End If
                    '20120905 image chg end
                End If
                '20120710 add end
                strWk = strWk & "売上対象外_個数,"
                ' The two out-of-scope columns are added on every run, whatever the flags.
                strWk = strWk & "売上対象外_金額,"

            End With

        End With

        ' One count/amount pair is added per zone row, in table order. For example, three rows add
        ' six columns, and an empty table adds none. A DBNull NM converts to an empty string,
        ' which gives a label like "_個数".
        For Each drwZone In gdtbZone.AsEnumerable()
            strWk = strWk & drwZone.Item("NM").ToString & "_個数,"
            strWk = strWk & drwZone.Item("NM").ToString & "_金額,"
        Next

        ' Six more columns are added only when gintMultiTax = 1.
        If gintMultiTax = 1 Then

            strWk = strWk & "消費税額１,"
            strWk = strWk & "消費税額２,"
            strWk = strWk & "税抜金額１,"
            strWk = strWk & "税抜金額２,"
            strWk = strWk & "税込金額１,"
            strWk = strWk & "税込金額２,"
        End If

        'ヘッダー情報出力
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strWk) = False Then
            ' The message is shown only if FncGET_MSG(20, 20) reports success. The function then
            ' returns False either way.
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            fncCSV_Write_Title = False
            Exit Function
        End If

        Return True

    End Function

End Class
