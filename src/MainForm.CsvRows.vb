' Builds one comma-separated text line for each row of gdtbMain and hands each line to
' gobjCommDB.pfcCSV_Write_Item, stopping at the first line that call refuses. A line starts with
' store and register identity, then carries sales, discount, tender, cash, tax, customer, point
' and zone figures. Most figures are copied from columns, and a few sums and averages are computed
' per row. Store and register names come from gFrmプリント範囲.fncTenpo_Nm_Get and from gobjRegmf after
' its one-element array is filled with keys; message texts from gobjCommDB stand in when a name is
' not found. The settings gintPoint_Tender, gintIni取消中止, gintTaxFree and gintMultiTax, together
' with the rows of gdtbZone, decide which trailing columns appear, so the line layout follows
' those values.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "メソッド"

    ''' <summary>
    ''' CSVデータの作成（項目行）
    ''' </summary>
    ''' <returns>True: 成功, False: 失敗</returns>
    Private Function fncCSV_Write_Item() As Boolean

        ' intRowNo counts processed rows and drives the progress position.
        Dim intRowNo As Integer
        ' decNyukinSum and decSyukkinSum are assigned afresh on every row, not accumulated, so
        ' each holds only the current row's ten incoming or ten outgoing amounts.
        Dim decNyukinSum As Decimal
        Dim decSyukkinSum As Decimal

        Dim strWk As String
        Dim decVAT_URI_SUM As Decimal

        '初期設定
        intRowNo = 0
        decNyukinSum = 0.0
        decSyukkinSum = 0.0

        '全件表示
        gFrmプリント範囲.CntFP.mcntFPintPbar(0) = gdtbMain.Rows.Count
        ' Slot 0 takes the total row count and slot 1 the rows done so far, starting at 0. With
        ' 250 rows, slot 1 climbs 1, 2 … 250 while slot 0 stays at 250.
        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = intRowNo

        ' The result is preset to True and is set to False only when a write is refused, so an
        ' empty gdtbMain returns True with nothing written.
        fncCSV_Write_Item = True
        For Each dataRow As DataRow In gdtbMain.Rows
            intRowNo = intRowNo + 1
            gFrmプリント範囲.CntFP.mcntFPintPbar(1) = intRowNo
            gFrmプリント範囲.CntFP.cntsubFP_Disp(6)

            ' strWk is cleared at the top of each row. Every field appended to it ends with a
            ' comma, so a finished line also ends with a comma.
            strWk = ""


            ''---項目の取得・編集
            ''▼▼▼2017/4/27　合計フラグが立っている場合は、PRTに”店舗合計”と表示
            If CType(dataRow("TENPO"), Int32) = 99999 Then
                ' A TENPO of 99999 is written as a total row. The store code field is left empty
                ' and the name field carries the total label, so the row keeps the same two
                ' leading fields as an ordinary store row.
                strWk = strWk & ","
                strWk = strWk & "店舗合計,"

            Else
                ' For an ordinary store, the code is written as stored. fncTenpo_Nm_Get is called
                ' once to test for an empty name and a second time to write that name.
                strWk = strWk & dataRow("TENPO").ToString & ","
                '▼▼▼2017/4/27
                If gFrmプリント範囲.fncTenpo_Nm_Get(dataRow("TENPO")) = "" Then
                    ' When the name lookup returns an empty string, the text of message 87 is
                    ' written in its place, but only if FncGET_MSG returns True.
                    With gobjCommDB
                        If .FncGET_MSG(87, 87) Then

                            strWk = strWk & .mstrMsg_1 & ","
                        End If
                    End With
                Else
                    strWk = strWk & gFrmプリント範囲.fncTenpo_Nm_Get(dataRow("TENPO")) & ","
                End If
                '▲▲▲2017/4/27
            End If
            ' REGNO is written as stored, even on total rows, before the register name field.
            strWk = strWk & dataRow("REGNO").ToString & ","

            'レジ集配信マスタ格納変数
            Dim rdtREGM As clsREGMF.mclsREGMF.Data()

            'レジNO名称取得
            If CType(dataRow("TENPO"), Int32) = 99999 Then
                ' The TENPO test comes first, so a row with TENPO 99999 gets the all-store label
                ' even when its REGNO is 9999. REGNO 9999 on any other store gets the store total
                ' label instead of a looked-up name.
                strWk = strWk & "全店合計,"
            ElseIf CType(dataRow("REGNO"), Int32) = 9999 Then
                strWk = strWk & "店舗合計,"
            Else
                '初期設定
                ReDim gobjRegmf.mudtREGMF(0)
                ' ReDim replaces gobjRegmf.mudtREGMF with a new one-element array, so rdtREGM is
                ' taken after it to refer to that new array. The company, store and register keys
                ' are then set on element 0 before fncレジ集配信_get is called.
                rdtREGM = gobjRegmf.mudtREGMF
                With rdtREGM(0)
                    .mintKAISYA = gintIni会社
                    .mintTENPO = CType(dataRow("TENPO"), Int32)
                    .mintCD = CType(dataRow("REGNO"), Int32)
                    'レジ集配信マスタ情報の取得
                    If gobjRegmf.fncレジ集配信_get() = True Then
                        ' On success, the name is read from mstrNM of the same element. On
                        ' failure, message 87 text is written, as for a missing store name.
                        strWk = strWk & .mstrNM & ","
                    Else
                        With gobjCommDB
                            If .FncGET_MSG(87, 87) Then

                                strWk = strWk & .mstrMsg_1 & ","
                            End If
                        End With
                    End If
                End With
            End If

            '---売上上の合計の部分
            strWk = strWk & dataRow("URI_TOTAL_URI_KAI").ToString & ","
            strWk = strWk & dataRow("URI_TOTAL_URI_KIN").ToString & ","
            strWk = strWk & dataRow("URI_HENPIN_KAI").ToString & ","
            strWk = strWk & dataRow("URI_HENPIN_KIN").ToString & ","
            '---値引1
            strWk = strWk & dataRow("URI_NEBIK_1_KAI").ToString & ","
            ' Each group here writes a count column (_KAI) followed by an amount column (_KIN).
            ' The _S_ pairs after the four plain and the four special discounts are copied as
            ' stored, not added up here.
            strWk = strWk & dataRow("URI_NEBIK_1_KIN").ToString & ","
            '---値引2
            strWk = strWk & dataRow("URI_NEBIK_2_KAI").ToString & ","
            strWk = strWk & dataRow("URI_NEBIK_2_KIN").ToString & ","
            '---値引3
            strWk = strWk & dataRow("URI_NEBIK_3_KAI").ToString & ","
            strWk = strWk & dataRow("URI_NEBIK_3_KIN").ToString & ","
            '---値引4
            strWk = strWk & dataRow("URI_NEBIK_4_KAI").ToString & ","
            strWk = strWk & dataRow("URI_NEBIK_4_KIN").ToString & ","
            '---値引計
            strWk = strWk & dataRow("URI_NEBIK_S_KAI").ToString & ","
            strWk = strWk & dataRow("URI_NEBIK_S_KIN").ToString & ","
            '---専門値引1
            strWk = strWk & dataRow("URI_SNEBIK_1_KAI").ToString & ","
            strWk = strWk & dataRow("URI_SNEBIK_1_KIN").ToString & ","
            '---専門値引2
            strWk = strWk & dataRow("URI_SNEBIK_2_KAI").ToString & ","
            strWk = strWk & dataRow("URI_SNEBIK_2_KIN").ToString & ","
            '---専門値引3
            strWk = strWk & dataRow("URI_SNEBIK_3_KAI").ToString & ","
            strWk = strWk & dataRow("URI_SNEBIK_3_KIN").ToString & ","
            '---専門値引4
            strWk = strWk & dataRow("URI_SNEBIK_4_KAI").ToString & ","
            strWk = strWk & dataRow("URI_SNEBIK_4_KIN").ToString & ","
            '---専門値引計
            strWk = strWk & dataRow("URI_SNEBIK_S_KAI").ToString & ","
            strWk = strWk & dataRow("URI_SNEBIK_S_KIN").ToString & ","


            '---売上額
            strWk = strWk & (CDec(dataRow("URI_TOTAL_URI_KIN")) + CDec(dataRow("URI_HENPIN_KIN"))).ToString & ","
            ' The sales column just above adds URI_TOTAL_URI_KIN and URI_HENPIN_KIN as stored, so
            ' 50000 and -2000 give 48000. Its ToString keeps any decimal digits, unlike the
            ' Format(..., "0") columns further on.
            strWk = strWk & dataRow("URI_VAT_KIN").ToString & ","

            ' Twenty tender pairs, count then amount for TEN_1 to TEN_20, give 40 columns in fixed
            ' order. ZAI_S_KAI and ZAI_J_KIN follow them.
            strWk = strWk & dataRow("TEN_1_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_1_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_2_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_2_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_3_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_3_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_4_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_4_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_5_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_5_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_6_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_6_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_7_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_7_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_8_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_8_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_9_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_9_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_10_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_10_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_11_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_11_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_12_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_12_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_13_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_13_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_14_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_14_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_15_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_15_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_16_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_16_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_17_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_17_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_18_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_18_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_19_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_19_KIN").ToString & ","
            strWk = strWk & dataRow("TEN_20_KAI").ToString & ","
            strWk = strWk & dataRow("TEN_20_KIN").ToString & ","
            strWk = strWk & dataRow("ZAI_S_KAI").ToString & ","
            strWk = strWk & dataRow("ZAI_J_KIN").ToString & ","

            ' Each total adds ten amount columns after CDec. A DBNull in any of them makes CDec
            ' throw, which ends the export with an exception rather than a False result.
            decNyukinSum = CDec(dataRow("NYK_1_KIN")) + CDec(dataRow("NYK_2_KIN")) + CDec(dataRow("NYK_3_KIN")) + CDec(dataRow("NYK_4_KIN")) + CDec(dataRow("NYK_5_KIN")) + CDec(dataRow("NYK_6_KIN")) + CDec(dataRow("NYK_7_KIN")) + CDec(dataRow("NYK_8_KIN")) + CDec(dataRow("NYK_9_KIN")) + CDec(dataRow("NYK_10_KIN"))
            decSyukkinSum = CDec(dataRow("SYK_1_KIN")) + CDec(dataRow("SYK_2_KIN")) + CDec(dataRow("SYK_3_KIN")) + CDec(dataRow("SYK_4_KIN")) + CDec(dataRow("SYK_5_KIN")) + CDec(dataRow("SYK_6_KIN")) + CDec(dataRow("SYK_7_KIN")) + CDec(dataRow("SYK_8_KIN")) + CDec(dataRow("SYK_9_KIN")) + CDec(dataRow("SYK_10_KIN"))

            ' Format with "0" rounds to a whole number with no separators, so a stored 1234.6 is
            ' written as 1235. TEN_1_KIN already appeared unformatted in the tender block; it
            ' appears again here and is also the second term of the balance.
            strWk = strWk & Format(dataRow("TEN_1_KIN"), "0") & ","
            ' 入金
            strWk = strWk & Format(decNyukinSum, "0") & ","
            ' 出金
            strWk = strWk & Format(decSyukkinSum, "0") & ","
            strWk = strWk & Format(dataRow("ZAI_30_KIN"), "0") & ","
            ' The balance below adds all six values, the outgoing total included, so outgoing
            ' amounts lower it only when they are stored negative. With ZAI_J_KIN 10000, TEN_1_KIN
            ' 5000, incoming 2000, outgoing -1000 and zero for the last two, it writes 16000.
            strWk = strWk & Format(dataRow("MAEUKE_KIN"), "0") & ","

            '残高
            strWk = strWk & Format(CDec(dataRow("ZAI_J_KIN")) +
                                   CDec(dataRow("TEN_1_KIN")) +
                                   decNyukinSum +
                                   decSyukkinSum +
                                   CDec(dataRow("ZAI_30_KIN")) +
                                   CDec(dataRow("MAEUKE_KIN")), "0") & ","

            ' ZAI_K_KIN and ZAI_KF_KIN follow the balance and are written unformatted.
            strWk = strWk & dataRow("ZAI_K_KIN").ToString & ","
            strWk = strWk & dataRow("ZAI_KF_KIN").ToString & ","

            '---入金１
            strWk = strWk & dataRow("NYK_1_KAI").ToString & ","
            ' The ten incoming pairs repeat the amounts already summed into decNyukinSum, each
            ' beside its count. The outgoing pairs further down do the same for decSyukkinSum.
            strWk = strWk & dataRow("NYK_1_KIN").ToString & ","
            '---入金２
            strWk = strWk & dataRow("NYK_2_KAI").ToString & ","
            strWk = strWk & dataRow("NYK_2_KIN").ToString & ","
            '---入金３
            strWk = strWk & dataRow("NYK_3_KAI").ToString & ","
            strWk = strWk & dataRow("NYK_3_KIN").ToString & ","
            '---入金４
            strWk = strWk & dataRow("NYK_4_KAI").ToString & ","
            strWk = strWk & dataRow("NYK_4_KIN").ToString & ","
            '---入金５
            strWk = strWk & dataRow("NYK_5_KAI").ToString & ","
            strWk = strWk & dataRow("NYK_5_KIN").ToString & ","
            '---入金６
            strWk = strWk & dataRow("NYK_6_KAI").ToString & ","
            strWk = strWk & dataRow("NYK_6_KIN").ToString & ","
            '---入金７
            strWk = strWk & dataRow("NYK_7_KAI").ToString & ","
            strWk = strWk & dataRow("NYK_7_KIN").ToString & ","
            '---入金８
            strWk = strWk & dataRow("NYK_8_KAI").ToString & ","
            strWk = strWk & dataRow("NYK_8_KIN").ToString & ","
            '---入金９
            strWk = strWk & dataRow("NYK_9_KAI").ToString & ","
            strWk = strWk & dataRow("NYK_9_KIN").ToString & ","
            '---入金１０
            strWk = strWk & dataRow("NYK_10_KAI").ToString & ","
            strWk = strWk & dataRow("NYK_10_KIN").ToString & ","


            '---出金１
            strWk = strWk & dataRow("SYK_1_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_1_KIN").ToString & ","
            '---出金２
            strWk = strWk & dataRow("SYK_2_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_2_KIN").ToString & ","
            '---出金３
            strWk = strWk & dataRow("SYK_3_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_3_KIN").ToString & ","
            '---出金４
            strWk = strWk & dataRow("SYK_4_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_4_KIN").ToString & ","
            '---出金５
            strWk = strWk & dataRow("SYK_5_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_5_KIN").ToString & ","
            '---出金６
            strWk = strWk & dataRow("SYK_6_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_6_KIN").ToString & ","
            '---出金７
            strWk = strWk & dataRow("SYK_7_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_7_KIN").ToString & ","
            '---出金８
            strWk = strWk & dataRow("SYK_8_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_8_KIN").ToString & ","
            '---出金９
            strWk = strWk & dataRow("SYK_9_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_9_KIN").ToString & ","
            '---出金１０
            strWk = strWk & dataRow("SYK_10_KAI").ToString & ","
            strWk = strWk & dataRow("SYK_10_KIN").ToString & ","

            ''▼▼▼2017/05/29　Ver30.0.0.0・Ver31.0.0.0
            ''---消費税   課税
            strWk = strWk & dataRow("VAT_T_TAXABLE_URI").ToString & ","
            ' The taxable group and the non-taxable group each write three columns as stored, in
            ' the order URI, TAX, URIS.
            strWk = strWk & dataRow("VAT_T_TAXABLE_TAX").ToString & ","
            strWk = strWk & dataRow("VAT_T_TAXABLE_URIS").ToString & ","

            '---消費税   非課税
            strWk = strWk & dataRow("VAT_N_TAXABLE_URI").ToString & ","
            strWk = strWk & dataRow("VAT_N_TAXABLE_TAX").ToString & ","
            strWk = strWk & dataRow("VAT_N_TAXABLE_URIS").ToString & ","

            '---消費税   合計(課税売上 + 非課税売上)★
            ' decVAT_URI_SUM holds taxable plus non-taxable sales. It is
            ' reused below as the numerator of both per-customer averages.
            decVAT_URI_SUM = CDec(dataRow("VAT_T_TAXABLE_URI")) + CDec(dataRow("VAT_N_TAXABLE_URI"))
            ' Decimal addition keeps the larger decimal scale, so 1000.00 plus 500 is written as
            ' 1500.00.
            strWk = strWk & decVAT_URI_SUM.ToString & ","

            ''▲▲▲2017/05/29　Ver30.0.0.0・Ver31.0.0.0

            '1人あたり単価  来客数・客数
            strWk = strWk & dataRow("PDC_KOSU").ToString & ","
            ' The customer and visitor counts are written before the two averages that divide by
            ' them.
            strWk = strWk & dataRow("PDC_KYAKU").ToString & ","
            ' The zero test avoids a DivideByZeroException, and Fix truncates toward zero, so
            ' 10000 over 3 customers gives 3333. Or does not short-circuit, so PDC_KYAKU is
            ' converted even when decVAT_URI_SUM is 0. This first average divides by PDC_KYAKU, though
            ' PDC_KOSU was written first.
            If (decVAT_URI_SUM = 0 Or CDec(dataRow("PDC_KYAKU")) = 0) Then
                strWk = strWk & "0,"
            Else
                '客単価
                strWk = strWk & Fix(decVAT_URI_SUM / CDec(dataRow("PDC_KYAKU"))).ToString & ","
            End If

            ' The second average divides by PDC_KOSU, with the same zero rule and truncation as
            ' the first. 10000 over 4 writes 2500, and 10001 over 4 also writes 2500.
            If (decVAT_URI_SUM = 0 Or CDec(dataRow("PDC_KOSU")) = 0) Then
                strWk = strWk & "0,"
            Else
                '買上客単価
                strWk = strWk & Fix(decVAT_URI_SUM / CDec(dataRow("PDC_KOSU"))).ToString & ","
            End If

            '---ポイントカード
            strWk = strWk & Format(dataRow("PNT_KURI"), "0") & ","
            ' The point columns use Format "0", so fractional values are rounded here, not
            ' truncated as in the averages above.
            strWk = strWk & Format(dataRow("PNT_ADD"), "0") & ","
            strWk = strWk & Format(dataRow("PNT_ADJUSTMENT"), "0") & ","
            strWk = strWk & Format(dataRow("PNT_RETURN"), "0") & ","
            strWk = strWk & Format(dataRow("PNT_ZAN"), "0") & ","

            ''▼▼▼2015/08/21 修正依頼(No.607)
            strWk = strWk & Format(dataRow("PNK_KURI"), "0") & ","
            ' PNK_KURI and PNK_ADD follow the five point columns. PNK_ZAN comes after the tender
            ' column chosen next.
            strWk = strWk & Format(dataRow("PNK_ADD"), "0") & ","
            ''▲▲▲2015/08/21

            ''▼▼▼2017/05/29　Ver30.0.0.0
            '固定キーの設定内容によって処理を分ける。
            Select Case gintPoint_Tender
                ' gintPoint_Tender picks one of the first ten tender amounts to repeat as a single
                ' column. Any other value, 0 or 11 to 20 included, writes "0", so this column is
                ' present whatever the setting. With gintPoint_Tender 3, TEN_3_KIN is written
                ' again here.
                Case 1
                    strWk = strWk & Format(dataRow("TEN_1_KIN"), "0") & ","

                Case 2
                    strWk = strWk & Format(dataRow("TEN_2_KIN"), "0") & ","
                Case 3
                    strWk = strWk & Format(dataRow("TEN_3_KIN"), "0") & ","
                Case 4
                    strWk = strWk & Format(dataRow("TEN_4_KIN"), "0") & ","
                Case 5
                    strWk = strWk & Format(dataRow("TEN_5_KIN"), "0") & ","
                Case 6
                    strWk = strWk & Format(dataRow("TEN_6_KIN"), "0") & ","
                Case 7
                    strWk = strWk & Format(dataRow("TEN_7_KIN"), "0") & ","
                Case 8
                    strWk = strWk & Format(dataRow("TEN_8_KIN"), "0") & ","
                Case 9
                    strWk = strWk & Format(dataRow("TEN_9_KIN"), "0") & ","
                Case 10
                    strWk = strWk & Format(dataRow("TEN_10_KIN"), "0") & ","
                Case Else
                    strWk = strWk & "0" & ","

            End Select
            ''▲▲▲2017/05/29

            strWk = strWk & Format(dataRow("PNK_ZAN"), "0") & ","

            '取消中止
            If gintIni取消中止 = 1 Then
                ' When gintIni取消中止 is 1, eight cancel and void columns are added; any other value
                ' omits them, so the line width depends on this setting. The "#0" format still
                ' writes a zero value as "0".
                strWk = strWk & Format(dataRow("CANCEL1_KAI"), "#0") & ","
                strWk = strWk & Format(dataRow("CANCEL1_KIN"), "#0") & ","
                strWk = strWk & Format(dataRow("CANCEL2_KAI"), "#0") & ","
                strWk = strWk & Format(dataRow("CANCEL2_KIN"), "#0") & ","
                strWk = strWk & Format(dataRow("VOID1_KAI"), "#0") & ","
                strWk = strWk & Format(dataRow("VOID1_KIN"), "#0") & ","
                strWk = strWk & Format(dataRow("VOID2_KAI"), "#0") & ","
                strWk = strWk & Format(dataRow("VOID2_KIN"), "#0") & ","
            End If

            If gintTaxFree = 1 Then
                ' When gintTaxFree is 1, three columns are added in the order MEN_KAI, MEN_TAI,
                ' MEN_KIN; any other value omits them.
                strWk = strWk & Format(dataRow("MEN_KAI"), "0") & ","
                strWk = strWk & Format(dataRow("MEN_TAI"), "0") & ","
                strWk = strWk & Format(dataRow("MEN_KIN"), "0") & ","
            End If

            ' This BOUT_9999 pair is written on every row, ahead of the pairs driven by gdtbZone.
            strWk = strWk & Format(CDec(dataRow("BOUT_9999_K")), "0") & ","
            strWk = strWk & Format(CDec(dataRow("BOUT_9999_A")), "0") & ","

            '明細データ
            For Each drZone As DataRow In gdtbZone.AsEnumerable()

                ' Each gdtbZone row with NUM 1 to 9 adds its fixed pair of columns, count then
                ' amount; any other NUM adds nothing. Pairs follow the order of the gdtbZone rows,
                ' not NUM order, and a NUM that appears in two zone rows writes its pair twice.
                ' The same zone list is walked for every main row, so all lines share the same
                ' zone columns.
                Select Case CInt(drZone("NUM"))
                    Case 1
                        strWk = strWk & Format(CDec(dataRow("BOUT_9009_K")), "0") & ","
                        strWk = strWk & Format(CDec(dataRow("BOUT_9009_A")), "0") & ","

                    Case 2
                        strWk = strWk & Format(CDec(dataRow("BOUT_9100_K")), "0") & ","
                        strWk = strWk & Format(CDec(dataRow("BOUT_9100_A")), "0") & ","

                    Case 3
                        strWk = strWk & Format(CDec(dataRow("BOUT_9108_K")), "0") & ","
                        strWk = strWk & Format(CDec(dataRow("BOUT_9108_A")), "0") & ","

                    Case 4
                        strWk = strWk & Format(CDec(dataRow("BOUT_9109_K")), "0") & ","
                        strWk = strWk & Format(CDec(dataRow("BOUT_9109_A")), "0") & ","

                    Case 5
                        strWk = strWk & Format(CDec(dataRow("BOUT_6938_K")), "0") & ","
                        strWk = strWk & Format(CDec(dataRow("BOUT_6938_A")), "0") & ","

                    Case 6
                        strWk = strWk & Format(CDec(dataRow("BOUT_3978_K")), "0") & ","
                        strWk = strWk & Format(CDec(dataRow("BOUT_3978_A")), "0") & ","

                    Case 7
                        strWk = strWk & Format(CDec(dataRow("BOUT_9018_K")), "0") & ","
                        strWk = strWk & Format(CDec(dataRow("BOUT_9018_A")), "0") & ","

                    Case 8
                        strWk = strWk & Format(CDec(dataRow("BOUT_9519_K")), "0") & ","
                        strWk = strWk & Format(CDec(dataRow("BOUT_9519_A")), "0") & ","

                    Case 9
                        strWk = strWk & Format(CDec(dataRow("BOUT_9529_K")), "0") & ","
                        strWk = strWk & Format(CDec(dataRow("BOUT_9529_A")), "0") & ","

                End Select
            Next

            ''▼▼▼2019/11/20
            If gintMultiTax = 1 Then

                ' When gintMultiTax is 1, six columns are added: the two TAX values first, then
                ' the two URI values, then the two URIS values. Any other value omits them.
                strWk = strWk & Format(dataRow("VAT_T_TAXABLE_TAX_1"), "0") & ","
                strWk = strWk & Format(dataRow("VAT_T_TAXABLE_TAX_2"), "0") & ","
                strWk = strWk & Format(dataRow("VAT_T_TAXABLE_URI_1"), "0") & ","
                strWk = strWk & Format(dataRow("VAT_T_TAXABLE_URI_2"), "0") & ","
                strWk = strWk & Format(dataRow("VAT_T_TAXABLE_URIS_1"), "0") & ","
                strWk = strWk & Format(dataRow("VAT_T_TAXABLE_URIS_2"), "0") & ","

            End If
            ''▲▲▲2019/11/20
            'CSVデータ書き込み
            If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strWk) Then
            Else
                ' When pfcCSV_Write_Item returns False, message 20 is shown if it can be fetched,
                ' and the function returns False at once. Rows passed to the call earlier are not
                ' taken back here, and later rows are never built.
                With gobjCommDB
                    If .FncGET_MSG(20, 20) Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                fncCSV_Write_Item = False
                Exit Function
            End If

        Next
    End Function

#End Region

End Class
