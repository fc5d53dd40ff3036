' Fills the fields of an ActiveReports section report one record at a time from the rows of
' gdtbMain. Each row's sales, discount, tender, deposit, withdrawal, tax, point, cancel, tax-free
' and other-slip figures become formatted strings, and a few sums and averages are worked out on
' the spot. The FetchData handler reads the row at the cursor mintI into mRow_Main and writes the
' Me.Fields entries from that row and from module-level settings such as tax rates, captions and
' print flags. It then advances mintI, which is never reset here, so gdtbMain, mintDetailMax and
' mintI must be prepared before the report starts fetching. Rows with store 99999 or register 9999
' print as totals, which changes headings and control visibility, and the other-slip captions are
' read from gdtbZone again on every record.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Export.Pdf
Imports cntHaedPanel86.clsHead
Partial Public Class RptH2162MTF_Out
    Inherits GrapeCity.ActiveReports.SectionReport

    '2019/09/02 ADD 標準版修正（伝票区分5追加） -------------------- START -----------
    Private Sub RptH2162MTF_Out_FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs) Handles Me.FetchData
        ' Called once per detail record. mintI indexes gdtbMain rows 0 to mintDetailMax - 1, and
        ' once it passes the last index EOF ends the report. With mintDetailMax at 0 the first
        ' call prints no detail.
        If mintI > mintDetailMax - 1 Then             'データの最後なら終了
            ' Setting EOF to True tells ActiveReports that no record was supplied on this call, so
            ' no detail is printed for it and fetching stops.
            eArgs.EOF = True
            ' Leaves before gdtbMain.Rows(mintI) is read, because reading a row index past the
            ' last row would throw.
            Exit Sub
        End If

        ' mRow_Main holds the current row for every read below, so all later figures on this
        ' record come from the same row.
        mRow_Main = gdtbMain.Rows(mintI)      'データセット

        ' Picks the title suffix from the period setting: 1 daily, 2 weekly, 3 monthly, 4
        ' quarterly, 5 yearly, 6 custom range. Any other value assigns nothing, so TITLE keeps
        ' whatever it held before this record.
        Select Case gintRbnFlag2

            Case 1      '日計
                Me.Fields("TITLE").Value = gHeaderTitle & "（日次）"
            Case 2      '週計
                Me.Fields("TITLE").Value = gHeaderTitle & "（週）"
            Case 3      '月計
                Me.Fields("TITLE").Value = gHeaderTitle & "（月次）"
            Case 4      '4半期
                Me.Fields("TITLE").Value = gHeaderTitle & "（4半期）"
            Case 5      '年計
                Me.Fields("TITLE").Value = gHeaderTitle & "（年次）"
            Case 6      '期間
                Me.Fields("TITLE").Value = gHeaderTitle & "（期間）"
        End Select

        ' The captions come from module-level variables rather than from the row, so every record
        ' prints the same captions. They are reassigned on each fetch, so changing one of these
        ' variables during the run changes the captions from the next record on.
        Me.Fields("URI_NEBIK_1_NM").Value = gstrUri_Nebik_1_Nm
        Me.Fields("URI_NEBIK_2_NM").Value = gstrUri_Nebik_2_Nm
        Me.Fields("URI_NEBIK_3_NM").Value = gstrUri_Nebik_3_Nm
        Me.Fields("URI_NEBIK_4_NM").Value = gstrUri_Nebik_4_Nm
        Me.Fields("URI_NEBIK_S_NM").Value = gstrUri_Nebik_S_Nm

        ' Captions for the five special discount lines, which pair with the URI_SNEBIK amount
        ' columns read further down.
        Me.Fields("URI_SNEBIK_1_NM").Value = gstrUri_Snebik_1_Nm
        Me.Fields("URI_SNEBIK_2_NM").Value = gstrUri_Snebik_2_Nm
        Me.Fields("URI_SNEBIK_3_NM").Value = gstrUri_Snebik_3_Nm
        Me.Fields("URI_SNEBIK_4_NM").Value = gstrUri_Snebik_4_Nm
        ' This field name is spelled with a lower-case "s", unlike URI_NEBIK_S_NM above, so keep
        ' the spelling unless the layout's field name changes with it.
        Me.Fields("URI_SNEBIK_s_NM").Value = gstrUri_Snebik_S_Nm

        ' Twenty tender captions, matched one to one with the TEN_1 to TEN_20 count and amount
        ' columns read further down.
        Me.Fields("TEN_1_NM").Value = gstrTen_1_Nm
        Me.Fields("TEN_2_NM").Value = gstrTen_2_Nm
        Me.Fields("TEN_3_NM").Value = gstrTen_3_Nm
        Me.Fields("TEN_4_NM").Value = gstrTen_4_Nm
        Me.Fields("TEN_5_NM").Value = gstrTen_5_Nm
        Me.Fields("TEN_6_NM").Value = gstrTen_6_Nm
        Me.Fields("TEN_7_NM").Value = gstrTen_7_Nm
        Me.Fields("TEN_8_NM").Value = gstrTen_8_Nm
        Me.Fields("TEN_9_NM").Value = gstrTen_9_Nm
        Me.Fields("TEN_10_NM").Value = gstrTen_10_Nm
        Me.Fields("TEN_11_NM").Value = gstrTen_11_Nm
        Me.Fields("TEN_12_NM").Value = gstrTen_12_Nm
        Me.Fields("TEN_13_NM").Value = gstrTen_13_Nm
        Me.Fields("TEN_14_NM").Value = gstrTen_14_Nm
        Me.Fields("TEN_15_NM").Value = gstrTen_15_Nm
        Me.Fields("TEN_16_NM").Value = gstrTen_16_Nm
        Me.Fields("TEN_17_NM").Value = gstrTen_17_Nm
        Me.Fields("TEN_18_NM").Value = gstrTen_18_Nm
        Me.Fields("TEN_19_NM").Value = gstrTen_19_Nm
        Me.Fields("TEN_20_NM").Value = gstrTen_20_Nm

        ' Ten deposit captions, pairing with the NYK_1 to NYK_10 columns below.
        Me.Fields("NYK_1_NM").Value = gstrNyk_1_Nm
        Me.Fields("NYK_2_NM").Value = gstrNyk_2_Nm
        Me.Fields("NYK_3_NM").Value = gstrNyk_3_Nm
        Me.Fields("NYK_4_NM").Value = gstrNyk_4_Nm
        Me.Fields("NYK_5_NM").Value = gstrNyk_5_Nm
        Me.Fields("NYK_6_NM").Value = gstrNyk_6_Nm
        Me.Fields("NYK_7_NM").Value = gstrNyk_7_Nm
        Me.Fields("NYK_8_NM").Value = gstrNyk_8_Nm
        Me.Fields("NYK_9_NM").Value = gstrNyk_9_Nm
        Me.Fields("NYK_10_NM").Value = gstrNyk_10_Nm

        ' Ten withdrawal captions, pairing with the SYK_1 to SYK_10 columns below.
        Me.Fields("SYK_1_NM").Value = gstrSyk_1_Nm
        Me.Fields("SYK_2_NM").Value = gstrSyk_2_Nm
        Me.Fields("SYK_3_NM").Value = gstrSyk_3_Nm
        Me.Fields("SYK_4_NM").Value = gstrSyk_4_Nm
        Me.Fields("SYK_5_NM").Value = gstrSyk_5_Nm
        Me.Fields("SYK_6_NM").Value = gstrSyk_6_Nm
        Me.Fields("SYK_7_NM").Value = gstrSyk_7_Nm
        Me.Fields("SYK_8_NM").Value = gstrSyk_8_Nm
        Me.Fields("SYK_9_NM").Value = gstrSyk_9_Nm
        Me.Fields("SYK_10_NM").Value = gstrSyk_10_Nm

        'キー情報
        Me.Fields("HEAD_KEY").Value = Format(mRow_Main.Item("TENPO"), "00000") &
                                      Format(mRow_Main.Item("REGNO"), "0000")

        ' The store-code label is switched on for every record first, so only the all-store branch
        ' has to hide it. Without this reset, a label hidden for a 99999 row would stay hidden for
        ' the rows after it.
        lblH_TENPO_CD.Visible = True

        ' decSUM_KAI and decSUM_KIN are reused block by block for discount, tender and deposit
        ' totals in turn, while decSYK_SUM_KAI and decSYK_SUM_KIN hold only the withdrawal totals.
        Dim decSUM_KAI As Decimal
        Dim decSUM_KIN As Decimal
        Dim decSYK_SUM_KAI As Decimal
        Dim decSYK_SUM_KIN As Decimal
        ' Store number 99999 marks the all-store total row. CInt needs TENPO to hold a number,
        ' because a DBNull value throws here.
        If CInt(mRow_Main("TENPO")) = 99999 Then
            Me.Fields("H_TENPO_CD").Value = "99999"
            Me.Fields("H_TENPO_NM").Value = "店舗合計"
            ' On the all-store row the store-code label is hidden, so only the name "店舗合計" shows.
            lblH_TENPO_CD.Visible = False
            ' The register name is blanked because the total row has no single register.
            ' H_REGNO_CD is not assigned in this branch and still holds what the previous record
            ' set.
            Me.Fields("H_REGNO_NM").Value = ""
            ' Point headings can appear only on the all-store row. With both flags non-zero two
            ' columns show, and with exactly one non-zero one column shows. With both zero neither
            ' branch runs, so the four controls keep the visibility they had from the previous
            ' record.
            If gintPrint_Point_Lose <> 0 And gintPrint_Point_Valid <> 0 Then
                lblPopint_Ht1.Visible = True
                lblPopint_Ht2.Visible = True
                txtPopint_Ht1.Visible = True
                txtPopint_Ht2.Visible = True
            ElseIf (gintPrint_Point_Lose <> 0 And gintPrint_Point_Valid = 0) Or (gintPrint_Point_Lose = 0 And gintPrint_Point_Valid <> 0) Then
                ' With a single flag set, only the first heading slot is used, and POINT_HT1 below
                ' is filled from whichever of lose or valid is on.
                lblPopint_Ht1.Visible = True
                lblPopint_Ht2.Visible = False
                txtPopint_Ht1.Visible = True
                txtPopint_Ht2.Visible = False
            End If
        Else
            ' "####0" drops leading zeros, so store 12 prints as "12", while HEAD_KEY above pads
            ' the same value to "00012".
            Me.Fields("H_TENPO_CD").Value = Format(mRow_Main.Item("TENPO"), "####0")      '店番表示
            ' An empty name from the range form's lookup means the store has no name on record, so
            ' message 87 is read and printed instead. If FncGET_MSG returns False, H_TENPO_NM is
            ' not assigned and keeps the previous record's name.
            If gFrmプリント範囲.fncTenpo_Nm_Get(mRow_Main("TENPO")) = "" Then
                If gobjCommDB.FncGET_MSG(87, 87) = True Then
                    Me.Fields("H_TENPO_NM").Value = gobjCommDB.mstrMsg_1         '店名表示
                End If
            Else
                ' The lookup runs a second time to get the same name, because the first result is
                ' not kept.
                Me.Fields("H_TENPO_NM").Value = gFrmプリント範囲.fncTenpo_Nm_Get(mRow_Main("TENPO"))         '店名表示
            End If
            ' "###0" prints register 3 as "3". The code is set before the 9999 test so that the
            ' per-store total row also shows it.
            Me.Fields("H_REGNO_CD").Value = Format(mRow_Main.Item("REGNO"), "###0")                      'レジ表示
            ' The register-code label is made visible on every store row, so hiding it for a 9999
            ' row does not carry over to the next register.
            lblH_REGNO_CD.Visible = True
            ' Register 9999 marks the per-store total row. It is named "店舗合計" like the all-store
            ' row but keeps its store code and name.
            If CInt(mRow_Main("REGNO")) = 9999 Then
                lblH_REGNO_CD.Visible = False
                Me.Fields("H_REGNO_NM").Value = "店舗合計"
            Else
                ' Writes the same formatted register code already set above, and the register name
                ' is then read from the register master.
                Me.Fields("H_REGNO_CD").Value = Format(mRow_Main.Item("REGNO"), "###0")      'レジ表示
                ' A fresh one-element array is created on each call, so the lookup below always
                ' works on index 0 with nothing left over from the previous register.
                gobjRegmf.mudtREGMF = New clsREGMF.mclsREGMF.Data(0) {}

                ' Inside this block every member read or write goes to element 0 of the array just
                ' created.
                With gobjRegmf.mudtREGMF(0)   ' レジマスタの項目

                    ' Company, store and register code are the keys for the register master read,
                    ' so all three must be set before fncレジ集配信_get is called.
                    .mintKAISYA = gintIni会社
                    .mintTENPO = mRow_Main.Item("TENPO")
                    .mintCD = mRow_Main.Item("REGNO")

                    ' On success the method has filled .mstrNM in the same element. On failure
                    ' message 87 is printed as the name, and if that read also fails the field
                    ' keeps the previous record's value.
                    If gobjRegmf.fncレジ集配信_get() = True Then
                        Me.Fields("H_REGNO_NM").Value = .mstrNM
                    Else
                        If gobjCommDB.FncGET_MSG(87, 87) = True Then
                            Me.Fields("H_REGNO_NM").Value = gobjCommDB.mstrMsg_1
                        End If
                    End If

                End With

            End If
            ' Point headings are hidden on every store and register row, so only the 99999 branch
            ' can show them.
            lblPopint_Ht1.Visible = False
            lblPopint_Ht2.Visible = False
            txtPopint_Ht1.Visible = False
            txtPopint_Ht2.Visible = False
        End If

        ' The carried-over and remaining point controls of both point groups are hidden on every
        ' record, even though PNT_KURI, PNT_ZAN, PNK_KURI and PNK_ZAN are still filled below.
        lblH40_10.Visible = False
        txtPNT_KURI.Visible = False
        txtPNT_ZAN.Visible = False

        lblH40_15.Visible = False
        txtPNK_KURI.Visible = False
        txtPNK_ZAN.Visible = False

        ' Only a value of exactly 1 shows these labels and text boxes, and any other value hides
        ' them. Both branches assign every control, so no visibility setting carries over from the
        ' previous record.
        If gintMultiTax = 1 Then
            lblH63.Visible = True
            lblH64.Visible = True
            lblH65.Visible = True
            lblH66.Visible = True
            txt95_kin.Visible = True
            txt96_kin.Visible = True

            TextBox191.Visible = True
            TextBox192.Visible = True
            TextBox193.Visible = True
            TextBox194.Visible = True
            TextBox195.Visible = True
            TextBox196.Visible = True

        Else
            lblH63.Visible = False
            lblH64.Visible = False
            lblH65.Visible = False
            lblH66.Visible = False
            txt95_kin.Visible = False
            txt96_kin.Visible = False

            TextBox191.Visible = False
            TextBox192.Visible = False
            TextBox193.Visible = False
            TextBox194.Visible = False
            TextBox195.Visible = False
            TextBox196.Visible = False


        End If


        ' Counts use "###,##0" and amounts "###,###,##0". Both print zero as "0" and put a comma
        ' every three digits, so 1234567 becomes "1,234,567" and -1234 becomes "-1,234".
        Me.Fields("URI_TOTAL_URI_KAI").Value =
        Format(mRow_Main.Item("URI_TOTAL_URI_KAI"), "###,##0")          '売上客数
        Me.Fields("URI_TOTAL_URI_KIN").Value =
        Format(mRow_Main.Item("URI_TOTAL_URI_KIN"), "###,###,##0")          '売上金額
        ' The return count is negated before printing, so a stored -3 prints as "3". The return
        ' amount on the next line keeps its stored sign.
        Me.Fields("URI_HENPIN_KAI").Value =
        Format(CDec(mRow_Main.Item("URI_HENPIN_KAI")) * -1, "###,##0")          '返品客数 ↓
        Me.Fields("URI_HENPIN_KIN").Value =
        Format(mRow_Main.Item("URI_HENPIN_KIN"), "###,###,##0")          '返品金額

        Me.Fields("URI_NEBIK_1_KAI").Value =
        Format(mRow_Main.Item("URI_NEBIK_1_KAI"), "###,##0")                '値引き１客数
        Me.Fields("URI_NEBIK_1_KIN").Value =
        Format(mRow_Main.Item("URI_NEBIK_1_KIN"), "###,###,##0")          '値引き１金額
        Me.Fields("URI_NEBIK_2_KAI").Value =
        Format(mRow_Main.Item("URI_NEBIK_2_KAI"), "###,##0")                '値引き２客数
        Me.Fields("URI_NEBIK_2_KIN").Value =
        Format(mRow_Main.Item("URI_NEBIK_2_KIN"), "###,###,##0")          '値引き２金額
        Me.Fields("URI_NEBIK_3_KAI").Value =
        Format(mRow_Main.Item("URI_NEBIK_3_KAI"), "###,##0")                '値引き３客数
        Me.Fields("URI_NEBIK_3_KIN").Value =
        Format(mRow_Main.Item("URI_NEBIK_3_KIN"), "###,###,##0")          '値引き３金額
        Me.Fields("URI_NEBIK_4_KAI").Value =
        Format(mRow_Main.Item("URI_NEBIK_4_KAI"), "###,##0")                '値引き４客数
        Me.Fields("URI_NEBIK_4_KIN").Value =
        Format(mRow_Main.Item("URI_NEBIK_4_KIN"), "###,###,##0")          '値引き４金額
        ' The S discount pair is printed like the four numbered discounts and is also part of the
        ' discount totals below.
        Me.Fields("URI_NEBIK_S_KAI").Value =
        Format(mRow_Main.Item("URI_NEBIK_S_KAI"), "###,##0")                '値引き８客数
        Me.Fields("URI_NEBIK_S_KIN").Value =
        Format(mRow_Main.Item("URI_NEBIK_S_KIN"), "###,###,##0")          '値引き８金額

        Me.Fields("URI_SNEBIK_1_KAI").Value =
        Format(mRow_Main.Item("URI_SNEBIK_1_KAI"), "###,##0")                '値引き特６客数
        Me.Fields("URI_SNEBIK_1_KIN").Value =
        Format(mRow_Main.Item("URI_SNEBIK_1_KIN"), "###,###,##0")           '値引き特６金額
        Me.Fields("URI_SNEBIK_2_KAI").Value =
        Format(mRow_Main.Item("URI_SNEBIK_2_KAI"), "###,##0")                '値引き特７客数
        Me.Fields("URI_SNEBIK_2_KIN").Value =
        Format(mRow_Main.Item("URI_SNEBIK_2_KIN"), "###,###,##0")           '値引き特７金額
        Me.Fields("URI_SNEBIK_3_KAI").Value =
        Format(mRow_Main.Item("URI_SNEBIK_3_KAI"), "###,##0")                '値引き特８客数
        Me.Fields("URI_SNEBIK_3_KIN").Value =
        Format(mRow_Main.Item("URI_SNEBIK_3_KIN"), "###,###,##0")           '値引き特８金額
        Me.Fields("URI_SNEBIK_4_KAI").Value =
        Format(mRow_Main.Item("URI_SNEBIK_4_KAI"), "###,##0")                '値引き特９客数
        Me.Fields("URI_SNEBIK_4_KIN").Value =
        Format(mRow_Main.Item("URI_SNEBIK_4_KIN"), "###,###,##0")           '値引き特９金額
        Me.Fields("URI_SNEBIK_S_KAI").Value =
        Format(mRow_Main.Item("URI_SNEBIK_S_KAI"), "###,##0")                '値引き特８客数
        Me.Fields("URI_SNEBIK_S_KIN").Value =
        Format(mRow_Main.Item("URI_SNEBIK_S_KIN"), "###,###,##0")           '値引き特９金額

        decSUM_KAI = 0
        decSUM_KIN = 0

        ' The discount count total adds ten columns: the four numbered discounts, the S discount
        ' and the five matching special discounts. For example, 2+1+0+0+0+3+0+0+0+0 gives 6.
        decSUM_KAI = CDec(mRow_Main.Item("URI_NEBIK_1_KAI")) + CDec(mRow_Main.Item("URI_NEBIK_2_KAI")) +
                 CDec(mRow_Main.Item("URI_NEBIK_3_KAI")) + CDec(mRow_Main.Item("URI_NEBIK_4_KAI")) +
                 CDec(mRow_Main.Item("URI_NEBIK_S_KAI")) +
                 CDec(mRow_Main.Item("URI_SNEBIK_1_KAI")) + CDec(mRow_Main.Item("URI_SNEBIK_2_KAI")) +
                 CDec(mRow_Main.Item("URI_SNEBIK_3_KAI")) + CDec(mRow_Main.Item("URI_SNEBIK_4_KAI")) +
                 CDec(mRow_Main.Item("URI_SNEBIK_S_KAI"))

        ' The same ten columns are added for amounts, each with its stored sign, and nothing is
        ' negated here, unlike the return count.
        decSUM_KIN = CDec(mRow_Main.Item("URI_NEBIK_1_KIN")) + CDec(mRow_Main.Item("URI_NEBIK_2_KIN")) +
                 CDec(mRow_Main.Item("URI_NEBIK_3_KIN")) + CDec(mRow_Main.Item("URI_NEBIK_4_KIN")) +
                 CDec(mRow_Main.Item("URI_NEBIK_S_KIN")) +
                 CDec(mRow_Main.Item("URI_SNEBIK_1_KIN")) + CDec(mRow_Main.Item("URI_SNEBIK_2_KIN")) +
                 CDec(mRow_Main.Item("URI_SNEBIK_3_KIN")) + CDec(mRow_Main.Item("URI_SNEBIK_4_KIN")) +
                 CDec(mRow_Main.Item("URI_SNEBIK_S_KIN"))


        Me.Fields("URI_NEBIK_SUM_KAI").Value = Format(decSUM_KAI, "###,##0")            '値引き合計客数
        Me.Fields("URI_NEBIK_SUM_KIN").Value = Format(decSUM_KIN, "###,###,##0")      '値引き済計金額

        ' Net sales are total sales plus returns as stored, so 1,000,000 with a stored -50,000
        ' prints "950,000".
        Me.Fields("URI_J_URI_KIN").Value =
        Format((CDec(mRow_Main.Item("URI_TOTAL_URI_KIN")) + CDec(mRow_Main.Item("URI_HENPIN_KIN"))), "###,###,##0")      '純売上金額

        Me.Fields("URI_VAT_KIN").Value =
        Format(mRow_Main.Item("URI_VAT_KIN"), "###,###,##0")      '消費税金額

        ' The per-rate taxable figures with suffixes _1 and _2 go with the rates in gintTaxRate1
        ' and gintTaxRate2, whose captions are built just below.
        Me.Fields("VAT_T_TAXABLE_TAX_1").Value =
        Format(mRow_Main.Item("VAT_T_TAXABLE_TAX_1"), "###,###,##0")
        Me.Fields("VAT_T_TAXABLE_TAX_2").Value =
        Format(mRow_Main.Item("VAT_T_TAXABLE_TAX_2"), "###,###,##0")
        ' The caption joins the rate value as it is, so a rate of 10 gives "消費税 10%".
        Me.Fields("VAT_T_TAX_RATE_1").Value = "消費税 " & gintTaxRate1 & "%"
        Me.Fields("VAT_T_TAX_RATE_2").Value = "消費税 " & gintTaxRate2 & "%"
        Me.Fields("VAT_T_TAXABLE_URI_1").Value =
        Format(mRow_Main.Item("VAT_T_TAXABLE_URI_1"), "###,###,##0")
        Me.Fields("VAT_T_TAXABLE_URI_2").Value =
        Format(mRow_Main.Item("VAT_T_TAXABLE_URI_2"), "###,###,##0")
        Me.Fields("VAT_T_TAXABLE_URIS_1").Value =
        Format(mRow_Main.Item("VAT_T_TAXABLE_URIS_1"), "###,###,##0")
        Me.Fields("VAT_T_TAXABLE_URIS_2").Value =
        Format(mRow_Main.Item("VAT_T_TAXABLE_URIS_2"), "###,###,##0")

        Dim decURI_SUM_KIN As Decimal = 0
        ' The sales total takes tax out of net sales: 1,000,000 + (-50,000) - 86,363 = 863,637,
        ' printed "863,637".
        decURI_SUM_KIN = (CDec(mRow_Main.Item("URI_TOTAL_URI_KIN")) + CDec(mRow_Main.Item("URI_HENPIN_KIN"))) - CDec(mRow_Main.Item("URI_VAT_KIN"))

        Me.Fields("URI_SUM_KIN").Value = Format(decURI_SUM_KIN, "###,###,##0")              '売上計金額

        ' JUN_URI_A and TAX_KEI_A receive a raw Decimal rather than a formatted string, so their
        ' display format comes from the layout. This net figure also subtracts BOUT_9999_A:
        ' 950,000 - 20,000 - 86,363 = 843,637.
        Me.Fields("JUN_URI_A").Value =
        ((CDec(mRow_Main.Item("URI_TOTAL_URI_KIN")) + CDec(mRow_Main.Item("URI_HENPIN_KIN"))) -
         (CDec(mRow_Main.Item("BOUT_9999_A"))) - (CDec(mRow_Main.Item("URI_VAT_KIN"))))      '純売上金額

        ' The tax total adds VAT to the BOUT_9519_A and BOUT_9529_A amounts, so 86,363 + 1,000 +
        ' 500 = 87,863. The lines for those two slip columns become visible only through gdtbZone
        ' NUM 8 and 9 below.
        Me.Fields("TAX_KEI_A").Value =
        (CDec(mRow_Main.Item("URI_VAT_KIN")) + CDec(mRow_Main.Item("BOUT_9519_A")) + CDec(mRow_Main.Item("BOUT_9529_A")))      '税計

        ' All twenty tender slots are printed in order. TEN_1_KIN also feeds the cash total, and
        ' one of TEN_1_KIN to TEN_10_KIN may also be printed as point usage, chosen by
        ' gintPoint_Tender.
        Me.Fields("TEN_1_KAI").Value =
        Format(mRow_Main.Item("TEN_1_KAI"), "###,##0")                '店内１客数
        Me.Fields("TEN_1_KIN").Value =
        Format(mRow_Main.Item("TEN_1_KIN"), "###,###,##0")          '店内１金額
        Me.Fields("TEN_2_KAI").Value =
        Format(mRow_Main.Item("TEN_2_KAI"), "###,##0")                '店内２客数
        Me.Fields("TEN_2_KIN").Value =
        Format(mRow_Main.Item("TEN_2_KIN"), "###,###,##0")          '店内２金額
        Me.Fields("TEN_3_KAI").Value =
        Format(mRow_Main.Item("TEN_3_KAI"), "###,##0")                '店内３客数
        Me.Fields("TEN_3_KIN").Value =
        Format(mRow_Main.Item("TEN_3_KIN"), "###,###,##0")          '店内３金額
        Me.Fields("TEN_4_KAI").Value =
        Format(mRow_Main.Item("TEN_4_KAI"), "###,##0")                '店内４客数
        Me.Fields("TEN_4_KIN").Value =
        Format(mRow_Main.Item("TEN_4_KIN"), "###,###,##0")          '店内４金額
        Me.Fields("TEN_5_KAI").Value =
        Format(mRow_Main.Item("TEN_5_KAI"), "###,##0")                '店内５客数
        Me.Fields("TEN_5_KIN").Value =
        Format(mRow_Main.Item("TEN_5_KIN"), "###,###,##0")          '店内５金額
        Me.Fields("TEN_6_KAI").Value =
        Format(mRow_Main.Item("TEN_6_KAI"), "###,##0")                '店内６客数
        Me.Fields("TEN_6_KIN").Value =
        Format(mRow_Main.Item("TEN_6_KIN"), "###,###,##0")          '店内６金額
        Me.Fields("TEN_7_KAI").Value =
        Format(mRow_Main.Item("TEN_7_KAI"), "###,##0")                '店内７客数
        Me.Fields("TEN_7_KIN").Value =
        Format(mRow_Main.Item("TEN_7_KIN"), "###,###,##0")          '店内７金額
        Me.Fields("TEN_8_KAI").Value =
        Format(mRow_Main.Item("TEN_8_KAI"), "###,##0")                '店内８客数
        Me.Fields("TEN_8_KIN").Value =
        Format(mRow_Main.Item("TEN_8_KIN"), "###,###,##0")          '店内８金額
        Me.Fields("TEN_9_KAI").Value =
        Format(mRow_Main.Item("TEN_9_KAI"), "###,##0")                '店内９客数
        Me.Fields("TEN_9_KIN").Value =
        Format(mRow_Main.Item("TEN_9_KIN"), "###,###,##0")          '店内９金額
        Me.Fields("TEN_10_KAI").Value =
        Format(mRow_Main.Item("TEN_10_KAI"), "###,##0")              '店内１０客数
        Me.Fields("TEN_10_KIN").Value =
        Format(mRow_Main.Item("TEN_10_KIN"), "###,###,##0")        '店内１０金額
        Me.Fields("TEN_11_KAI").Value =
        Format(mRow_Main.Item("TEN_11_KAI"), "###,##0")                '店内１１客数
        Me.Fields("TEN_11_KIN").Value =
        Format(mRow_Main.Item("TEN_11_KIN"), "###,###,##0")          '店内１１金額
        Me.Fields("TEN_12_KAI").Value =
        Format(mRow_Main.Item("TEN_12_KAI"), "###,##0")                '店内１２客数
        Me.Fields("TEN_12_KIN").Value =
        Format(mRow_Main.Item("TEN_12_KIN"), "###,###,##0")          '店内１２金額
        Me.Fields("TEN_13_KAI").Value =
        Format(mRow_Main.Item("TEN_13_KAI"), "###,##0")                '店内１３客数
        Me.Fields("TEN_13_KIN").Value =
        Format(mRow_Main.Item("TEN_13_KIN"), "###,###,##0")          '店内１３金額
        Me.Fields("TEN_14_KAI").Value =
        Format(mRow_Main.Item("TEN_14_KAI"), "###,##0")                '店内１４客数
        Me.Fields("TEN_14_KIN").Value =
        Format(mRow_Main.Item("TEN_14_KIN"), "###,###,##0")          '店内１４金額
        Me.Fields("TEN_15_KAI").Value =
        Format(mRow_Main.Item("TEN_15_KAI"), "###,##0")                '店内１５客数
        Me.Fields("TEN_15_KIN").Value =
        Format(mRow_Main.Item("TEN_15_KIN"), "###,###,##0")          '店内１５金額
        Me.Fields("TEN_16_KAI").Value =
        Format(mRow_Main.Item("TEN_16_KAI"), "###,##0")                '店内１６客数
        Me.Fields("TEN_16_KIN").Value =
        Format(mRow_Main.Item("TEN_16_KIN"), "###,###,##0")          '店内１６金額
        Me.Fields("TEN_17_KAI").Value =
        Format(mRow_Main.Item("TEN_17_KAI"), "###,##0")                '店内１７客数
        Me.Fields("TEN_17_KIN").Value =
        Format(mRow_Main.Item("TEN_17_KIN"), "###,###,##0")          '店内１７金額
        Me.Fields("TEN_18_KAI").Value =
        Format(mRow_Main.Item("TEN_18_KAI"), "###,##0")                '店内１８客数
        Me.Fields("TEN_18_KIN").Value =
        Format(mRow_Main.Item("TEN_18_KIN"), "###,###,##0")          '店内１８金額
        Me.Fields("TEN_19_KAI").Value =
        Format(mRow_Main.Item("TEN_19_KAI"), "###,##0")                '店内１９客数
        Me.Fields("TEN_19_KIN").Value =
        Format(mRow_Main.Item("TEN_19_KIN"), "###,###,##0")          '店内１９金額
        Me.Fields("TEN_20_KAI").Value =
        Format(mRow_Main.Item("TEN_20_KAI"), "###,##0")                '店内２０客数
        Me.Fields("TEN_20_KIN").Value =
        Format(mRow_Main.Item("TEN_20_KIN"), "###,###,##0")          '店内２０金額

        ' The accumulators are reset here, which drops the discount totals already written out
        ' above.
        decSUM_KAI = 0
        decSUM_KIN = 0

        ' Adds all twenty tender counts.
        decSUM_KAI = CDec(mRow_Main.Item("TEN_1_KAI")) + CDec(mRow_Main.Item("TEN_2_KAI")) +
                 CDec(mRow_Main.Item("TEN_3_KAI")) + CDec(mRow_Main.Item("TEN_4_KAI")) +
                 CDec(mRow_Main.Item("TEN_5_KAI")) + CDec(mRow_Main.Item("TEN_6_KAI")) +
                 CDec(mRow_Main.Item("TEN_7_KAI")) + CDec(mRow_Main.Item("TEN_8_KAI")) +
                 CDec(mRow_Main.Item("TEN_9_KAI")) + CDec(mRow_Main.Item("TEN_10_KAI")) +
                 CDec(mRow_Main.Item("TEN_11_KAI")) + CDec(mRow_Main.Item("TEN_12_KAI")) +
                 CDec(mRow_Main.Item("TEN_13_KAI")) + CDec(mRow_Main.Item("TEN_14_KAI")) +
                 CDec(mRow_Main.Item("TEN_15_KAI")) + CDec(mRow_Main.Item("TEN_16_KAI")) +
                 CDec(mRow_Main.Item("TEN_17_KAI")) + CDec(mRow_Main.Item("TEN_18_KAI")) +
                 CDec(mRow_Main.Item("TEN_19_KAI")) + CDec(mRow_Main.Item("TEN_20_KAI"))

        ' Adds all twenty tender amounts, so TEN_SUM_KIN includes TEN_1_KIN, which the cash total
        ' also adds on its own.
        decSUM_KIN = CDec(mRow_Main.Item("TEN_1_KIN")) + CDec(mRow_Main.Item("TEN_2_KIN")) +
                  CDec(mRow_Main.Item("TEN_3_KIN")) + CDec(mRow_Main.Item("TEN_4_KIN")) +
                  CDec(mRow_Main.Item("TEN_5_KIN")) + CDec(mRow_Main.Item("TEN_6_KIN")) +
                  CDec(mRow_Main.Item("TEN_7_KIN")) + CDec(mRow_Main.Item("TEN_8_KIN")) +
                  CDec(mRow_Main.Item("TEN_9_KIN")) + CDec(mRow_Main.Item("TEN_10_KIN")) +
                  CDec(mRow_Main.Item("TEN_11_KIN")) + CDec(mRow_Main.Item("TEN_12_KIN")) +
                  CDec(mRow_Main.Item("TEN_13_KIN")) + CDec(mRow_Main.Item("TEN_14_KIN")) +
                  CDec(mRow_Main.Item("TEN_15_KIN")) + CDec(mRow_Main.Item("TEN_16_KIN")) +
                  CDec(mRow_Main.Item("TEN_17_KIN")) + CDec(mRow_Main.Item("TEN_18_KIN")) +
                  CDec(mRow_Main.Item("TEN_19_KIN")) + CDec(mRow_Main.Item("TEN_20_KIN"))

        ' The totals are formatted the same way as the single tender lines, so the sum lines up
        ' with them.
        Me.Fields("TEN_SUM_KAI").Value = Format(decSUM_KAI, "###,##0")            '店内支払計客数
        Me.Fields("TEN_SUM_KIN").Value = Format(decSUM_KIN, "###,###,##0")      '店内支払計金額

        Me.Fields("ZAI_S_KAI").Value =
        Format(mRow_Main.Item("ZAI_S_KAI"), "###,###,##0")  '差異金額
        Me.Fields("ZAI_J_KIN").Value =
        Format(mRow_Main.Item("ZAI_J_KIN"), "###,###,##0")  '実在高金額
        Me.Fields("ZAI_K_KIN").Value =
        Format(mRow_Main.Item("ZAI_K_KIN"), "###,###,##0")  '預り金額
        Me.Fields("ZAI_KF_KIN").Value =
        Format(mRow_Main.Item("ZAI_KF_KIN"), "###,###,##0")  '過不足金額

        Me.Fields("MAEUKE_KIN").Value =
        Format(mRow_Main.Item("MAEUKE_KIN"), "###,###,##0")  '前受金額入力 

        ' "#,##0" prints the same digits and grouping as "###,###,##0", so 12345 gives "12,345"
        ' either way.
        Me.Fields("ZAI_30_KIN").Value =
        Format(mRow_Main.Item("ZAI_30_KIN"), "#,##0")   'つり残金入力

        Me.Fields("ZAI_291_KIN").Value =
        Format(mRow_Main.Item("ZAI_291_KIN"), "#,##0")     '未収入金回収金入力

        ' Ten deposit slots, each with a count and an amount, whose amounts later feed the cash
        ' total through decSUM_KIN.
        Me.Fields("NYK_1_KAI").Value =
        Format(mRow_Main.Item("NYK_1_KAI"), "###,##0")        '入金１客数  
        Me.Fields("NYK_1_KIN").Value =
        Format(mRow_Main.Item("NYK_1_KIN"), "###,###,##0")  '入金１金額  
        Me.Fields("NYK_2_KAI").Value =
        Format(mRow_Main.Item("NYK_2_KAI"), "###,##0")        '入金２客数  
        Me.Fields("NYK_2_KIN").Value =
        Format(mRow_Main.Item("NYK_2_KIN"), "###,###,##0")  '入金２金額  
        Me.Fields("NYK_3_KAI").Value =
        Format(mRow_Main.Item("NYK_3_KAI"), "###,##0")        '入金３客数  
        Me.Fields("NYK_3_KIN").Value =
        Format(mRow_Main.Item("NYK_3_KIN"), "###,###,##0")  '入金３金額  
        Me.Fields("NYK_4_KAI").Value =
        Format(mRow_Main.Item("NYK_4_KAI"), "###,##0")        '入金４客数  
        Me.Fields("NYK_4_KIN").Value =
        Format(mRow_Main.Item("NYK_4_KIN"), "###,###,##0")  '入金４金額  
        Me.Fields("NYK_5_KAI").Value =
        Format(mRow_Main.Item("NYK_5_KAI"), "###,##0")        '入金５客数  
        Me.Fields("NYK_5_KIN").Value =
        Format(mRow_Main.Item("NYK_5_KIN"), "###,###,##0")  '入金５金額  
        Me.Fields("NYK_6_KAI").Value =
        Format(mRow_Main.Item("NYK_6_KAI"), "###,##0")        '入金６客数  
        Me.Fields("NYK_6_KIN").Value =
        Format(mRow_Main.Item("NYK_6_KIN"), "###,###,##0")  '入金６金額  
        Me.Fields("NYK_7_KAI").Value =
        Format(mRow_Main.Item("NYK_7_KAI"), "###,##0")        '入金７客数  
        Me.Fields("NYK_7_KIN").Value =
        Format(mRow_Main.Item("NYK_7_KIN"), "###,###,##0")  '入金７金額  
        Me.Fields("NYK_8_KAI").Value =
        Format(mRow_Main.Item("NYK_8_KAI"), "###,##0")        '入金８客数  
        Me.Fields("NYK_8_KIN").Value =
        Format(mRow_Main.Item("NYK_8_KIN"), "###,###,##0")  '入金８金額  
        Me.Fields("NYK_9_KAI").Value =
        Format(mRow_Main.Item("NYK_9_KAI"), "###,##0")        '入金９客数  
        Me.Fields("NYK_9_KIN").Value =
        Format(mRow_Main.Item("NYK_9_KIN"), "###,###,##0")  '入金９金額  
        Me.Fields("NYK_10_KAI").Value =
        Format(mRow_Main.Item("NYK_10_KAI"), "###,##0")        '入金１０客数  
        Me.Fields("NYK_10_KIN").Value =
        Format(mRow_Main.Item("NYK_10_KIN"), "###,###,##0")  '入金１０金額  

        ' The reset clears the tender totals, which have already been printed, before the deposit
        ' sums are built.
        decSUM_KAI = 0     '入金計客数
        decSUM_KIN = 0    '入金計金額  

        ' decSUM_KIN keeps this deposit amount total until the cash total below, so nothing in
        ' between may overwrite it.
        decSUM_KAI = CDec(mRow_Main.Item("NYK_1_KAI")) + CDec(mRow_Main.Item("NYK_2_KAI")) +
                 CDec(mRow_Main.Item("NYK_3_KAI")) + CDec(mRow_Main.Item("NYK_4_KAI")) +
                 CDec(mRow_Main.Item("NYK_5_KAI")) + CDec(mRow_Main.Item("NYK_6_KAI")) +
                 CDec(mRow_Main.Item("NYK_7_KAI")) + CDec(mRow_Main.Item("NYK_8_KAI")) +
                 CDec(mRow_Main.Item("NYK_9_KAI")) + CDec(mRow_Main.Item("NYK_10_KAI"))

        decSUM_KIN = CDec(mRow_Main.Item("NYK_1_KIN")) + CDec(mRow_Main.Item("NYK_2_KIN")) +
                  CDec(mRow_Main.Item("NYK_3_KIN")) + CDec(mRow_Main.Item("NYK_4_KIN")) +
                  CDec(mRow_Main.Item("NYK_5_KIN")) + CDec(mRow_Main.Item("NYK_6_KIN")) +
                  CDec(mRow_Main.Item("NYK_7_KIN")) + CDec(mRow_Main.Item("NYK_8_KIN")) +
                  CDec(mRow_Main.Item("NYK_9_KIN")) + CDec(mRow_Main.Item("NYK_10_KIN"))


        ' Deposit totals are printed here, but decSUM_KIN stays unchanged until the cash total
        ' reads it.
        Me.Fields("NYK_SUM_KAI").Value = Format(decSUM_KAI, "###,##0")           '入金計客数
        Me.Fields("NYK_SUM_KIN").Value = Format(decSUM_KIN, "###,###,##0")     '入金計金額

        ' Ten withdrawal slots, printed the same way as the deposits.
        Me.Fields("SYK_1_KAI").Value =
        Format(mRow_Main.Item("SYK_1_KAI"), "###,##0")        '出金１客数  
        Me.Fields("SYK_1_KIN").Value =
        Format(mRow_Main.Item("SYK_1_KIN"), "###,###,##0")  '出金１金額  
        Me.Fields("SYK_2_KAI").Value =
        Format(mRow_Main.Item("SYK_2_KAI"), "###,##0")        '出金２客数  
        Me.Fields("SYK_2_KIN").Value =
        Format(mRow_Main.Item("SYK_2_KIN"), "###,###,##0")  '出金２金額  
        Me.Fields("SYK_3_KAI").Value =
        Format(mRow_Main.Item("SYK_3_KAI"), "###,##0")        '出金３客数  
        Me.Fields("SYK_3_KIN").Value =
        Format(mRow_Main.Item("SYK_3_KIN"), "###,###,##0")  '出金３金額   
        Me.Fields("SYK_4_KAI").Value =
        Format(mRow_Main.Item("SYK_4_KAI"), "###,##0")          '出金４客数  
        Me.Fields("SYK_4_KIN").Value =
        Format(mRow_Main.Item("SYK_4_KIN"), "###,###,##0")    '出金４金額   
        Me.Fields("SYK_5_KAI").Value =
        Format(mRow_Main.Item("SYK_5_KAI"), "###,##0")        '出金５客数  
        Me.Fields("SYK_5_KIN").Value =
        Format(mRow_Main.Item("SYK_5_KIN"), "###,###,##0")  '出金５金額   
        Me.Fields("SYK_6_KAI").Value =
        Format(mRow_Main.Item("SYK_6_KAI"), "###,##0")        '出金６客数  
        Me.Fields("SYK_6_KIN").Value =
        Format(mRow_Main.Item("SYK_6_KIN"), "###,###,##0")  '出金６金額   
        Me.Fields("SYK_7_KAI").Value =
        Format(mRow_Main.Item("SYK_7_KAI"), "###,##0")        '出金７客数  
        Me.Fields("SYK_7_KIN").Value =
        Format(mRow_Main.Item("SYK_7_KIN"), "###,###,##0")  '出金７金額   
        Me.Fields("SYK_8_KAI").Value =
        Format(mRow_Main.Item("SYK_8_KAI"), "###,##0")        '出金８客数  
        Me.Fields("SYK_8_KIN").Value =
        Format(mRow_Main.Item("SYK_8_KIN"), "###,###,##0")  '出金８金額   
        Me.Fields("SYK_9_KAI").Value =
        Format(mRow_Main.Item("SYK_9_KAI"), "###,##0")        '出金９客数  
        Me.Fields("SYK_9_KIN").Value =
        Format(mRow_Main.Item("SYK_9_KIN"), "###,###,##0")  '出金９金額   
        Me.Fields("SYK_10_KAI").Value =
        Format(mRow_Main.Item("SYK_10_KAI"), "###,##0")        '出金１０客数  
        Me.Fields("SYK_10_KIN").Value =
        Format(mRow_Main.Item("SYK_10_KIN"), "###,###,##0")  '出金１０金額   

        ' Withdrawal totals use decSYK_SUM_KAI and decSYK_SUM_KIN instead of reusing decSUM_KAI and
        ' decSUM_KIN. This keeps the deposit totals available when the cash total is built further
        ' down.
        decSYK_SUM_KAI = 0     '出金計客数
        decSYK_SUM_KIN = 0    '出金計金額  

        ' Adds all ten withdrawal counts into the separate withdrawal accumulator.
        decSYK_SUM_KAI = CDec(mRow_Main.Item("SYK_1_KAI")) + CDec(mRow_Main.Item("SYK_2_KAI")) +
                 CDec(mRow_Main.Item("SYK_3_KAI")) + CDec(mRow_Main.Item("SYK_4_KAI")) +
                 CDec(mRow_Main.Item("SYK_5_KAI")) + CDec(mRow_Main.Item("SYK_6_KAI")) +
                 CDec(mRow_Main.Item("SYK_7_KAI")) + CDec(mRow_Main.Item("SYK_8_KAI")) +
                 CDec(mRow_Main.Item("SYK_9_KAI")) + CDec(mRow_Main.Item("SYK_10_KAI"))

        decSYK_SUM_KIN = CDec(mRow_Main.Item("SYK_1_KIN")) + CDec(mRow_Main.Item("SYK_2_KIN")) +
                  CDec(mRow_Main.Item("SYK_3_KIN")) + CDec(mRow_Main.Item("SYK_4_KIN")) +
                  CDec(mRow_Main.Item("SYK_5_KIN")) + CDec(mRow_Main.Item("SYK_6_KIN")) +
                  CDec(mRow_Main.Item("SYK_7_KIN")) + CDec(mRow_Main.Item("SYK_8_KIN")) +
                  CDec(mRow_Main.Item("SYK_9_KIN")) + CDec(mRow_Main.Item("SYK_10_KIN"))

        ' Withdrawal totals are printed here and decSYK_SUM_KIN is kept for the cash total.
        Me.Fields("SYK_SUM_KAI").Value = Format(decSYK_SUM_KAI, "###,##0")              '出金計客数
        Me.Fields("SYK_SUM_KIN").Value = Format(decSYK_SUM_KIN, "###,###,##0")         '出金計金額

        ' Taxable sales, tax and the third figure are printed for the T kind first and then for
        ' the N kind, and both kinds are summed next.
        Me.Fields("VAT_T_TAXABLE_URI").Value =
        Format(mRow_Main.Item("VAT_T_TAXABLE_URI"), "###,###,##0")
        Me.Fields("VAT_T_TAXABLE_TAX").Value =
        Format(mRow_Main.Item("VAT_T_TAXABLE_TAX"), "###,###,##0")
        Me.Fields("VAT_T_TAXABLE_URIS").Value =
        Format(mRow_Main.Item("VAT_T_TAXABLE_URIS"), "###,###,##0")

        Me.Fields("VAT_N_TAXABLE_URI").Value =
        Format(mRow_Main.Item("VAT_N_TAXABLE_URI"), "###,###,##0")
        Me.Fields("VAT_N_TAXABLE_TAX").Value =
        Format(mRow_Main.Item("VAT_N_TAXABLE_TAX"), "###,###,##0")
        Me.Fields("VAT_N_TAXABLE_URIS").Value =
        Format(mRow_Main.Item("VAT_N_TAXABLE_URIS"), "###,###,##0")

        Dim I_VAT_SUM_TAXABLE_URI As Decimal = 0
        Dim I_VAT_SUM_TAXABLE_TAX As Decimal = 0
        Dim I_VAT_SUM_TAXABLE_URIS As Decimal = 0
        ' Each sum adds the T and N columns of the same figure, so 800,000 + 150,000 gives 950,000
        ' taxable sales.
        I_VAT_SUM_TAXABLE_URI =
        CDec(mRow_Main.Item("VAT_T_TAXABLE_URI")) +
        CDec(mRow_Main.Item("VAT_N_TAXABLE_URI"))
        I_VAT_SUM_TAXABLE_TAX =
        CDec(mRow_Main.Item("VAT_T_TAXABLE_TAX")) +
        CDec(mRow_Main.Item("VAT_N_TAXABLE_TAX"))
        I_VAT_SUM_TAXABLE_URIS =
        CDec(mRow_Main.Item("VAT_T_TAXABLE_URIS")) +
        CDec(mRow_Main.Item("VAT_N_TAXABLE_URIS"))

        ' The three combined tax figures use the amount format like their T and N parts.
        Me.Fields("VAT_SUM_TAXABLE_URI").Value = Format(I_VAT_SUM_TAXABLE_URI, "###,###,##0")
        Me.Fields("VAT_SUM_TAXABLE_TAX").Value = Format(I_VAT_SUM_TAXABLE_TAX, "###,###,##0")
        Me.Fields("VAT_SUM_TAXABLE_URIS").Value = Format(I_VAT_SUM_TAXABLE_URIS, "###,###,##0")

        ' PDC figures come in three sets, without suffix, with suffix 0 and with suffix 1, and
        ' each set has sales, item count and customer count.
        Me.Fields("PDC_URI").Value = Format(mRow_Main.Item("PDC_URI"), "###,###,##0")
        Me.Fields("PDC_URI0").Value = Format(mRow_Main.Item("PDC_URI0"), "###,###,##0")
        Me.Fields("PDC_URI1").Value = Format(mRow_Main.Item("PDC_URI1"), "###,###,##0")

        Me.Fields("PDC_KOSU").Value = Format(mRow_Main.Item("PDC_KOSU"), "###,###,##0")
        Me.Fields("PDC_KOSU0").Value = Format(mRow_Main.Item("PDC_KOSU0"), "###,###,##0")
        Me.Fields("PDC_KOSU1").Value = Format(mRow_Main.Item("PDC_KOSU1"), "###,###,##0")

        Me.Fields("PDC_KYAKU").Value = Format(mRow_Main.Item("PDC_KYAKU"), "###,###,##0")
        Me.Fields("PDC_KYAKU0").Value = Format(mRow_Main.Item("PDC_KYAKU0"), "###,###,##0")
        Me.Fields("PDC_KYAKU1").Value = Format(mRow_Main.Item("PDC_KYAKU1"), "###,###,##0")

        ' The average per customer is sales divided by customers, truncated toward zero by Fix, so
        ' 10,000 ÷ 3 prints "3,333" and -10,000 ÷ 3 prints "-3,333". Decimal division by zero
        ' throws, so a zero in either value prints "0".
        If CDec(mRow_Main.Item("PDC_URI")) = 0 Or CDec(mRow_Main.Item("PDC_KYAKU")) = 0 Then
            Me.Fields("PDC_K_TANKA").Value =
       Format(0, "##,###,##0")
        Else
            Me.Fields("PDC_K_TANKA").Value =
           Format(Fix(CDec((mRow_Main.Item("PDC_URI"))) /
           CDec((mRow_Main.Item("PDC_KYAKU")))), "##,###,##0")
        End If

        ' The same per-customer rule applies to the set with suffix 0.
        If CDec(mRow_Main.Item("PDC_URI0")) = 0 Or CDec(mRow_Main.Item("PDC_KYAKU0")) = 0 Then
            Me.Fields("PDC_K_TANKA0").Value =
           Format(0, "##,###,##0")
        Else
            Me.Fields("PDC_K_TANKA0").Value =
            Format(Fix(CDec((mRow_Main.Item("PDC_URI0"))) /
           CDec((mRow_Main.Item("PDC_KYAKU0")))), "##,###,##0")
        End If

        ' The same per-customer rule applies to the set with suffix 1.
        If CDec(mRow_Main.Item("PDC_URI1")) = 0 Or CDec(mRow_Main.Item("PDC_KYAKU1")) = 0 Then
            Me.Fields("PDC_K_TANKA1").Value =
           Format(0, "##,###,##0")
        Else
            Me.Fields("PDC_K_TANKA1").Value =
            Format(Fix(CDec((mRow_Main.Item("PDC_URI1"))) /
           CDec((mRow_Main.Item("PDC_KYAKU1")))), "##,###,##0")
        End If

        ' The average per item is sales divided by item count, so 10,000 ÷ 4 prints "2,500". Zero
        ' sales or zero items print "0".
        If CDec(mRow_Main.Item("PDC_URI")) = 0 Or CDec(mRow_Main.Item("PDC_KOSU")) = 0 Then
            Me.Fields("PDC_A_TANKA").Value =
       Format(0, "##,###,##0")
        Else
            Me.Fields("PDC_A_TANKA").Value =
           Format(Fix(CDec((mRow_Main.Item("PDC_URI"))) /
           CDec((mRow_Main.Item("PDC_KOSU")))), "##,###,##0")
        End If

        ' The same per-item rule applies to the set with suffix 0.
        If CDec(mRow_Main.Item("PDC_URI0")) = 0 Or CDec(mRow_Main.Item("PDC_KOSU0")) = 0 Then
            Me.Fields("PDC_A_TANKA0").Value =
           Format(0, "##,###,##0")
        Else
            Me.Fields("PDC_A_TANKA0").Value =
            Format(Fix(CDec((mRow_Main.Item("PDC_URI0"))) /
           CDec((mRow_Main.Item("PDC_KOSU0")))), "##,###,##0")
        End If

        ' The same per-item rule applies to the set with suffix 1.
        If CDec(mRow_Main.Item("PDC_URI1")) = 0 Or CDec(mRow_Main.Item("PDC_KOSU1")) = 0 Then
            Me.Fields("PDC_A_TANKA1").Value =
           Format(0, "##,###,##0")
        Else
            Me.Fields("PDC_A_TANKA1").Value =
            Format(Fix(CDec((mRow_Main.Item("PDC_URI1"))) /
           CDec((mRow_Main.Item("PDC_KOSU1")))), "##,###,##0")
        End If

        ' The point balance fields are filled on every record, even though their KURI and ZAN
        ' controls were hidden above.
        Me.Fields("PNT_KURI").Value =
       Format(mRow_Main.Item("PNT_KURI"), "#,##0")

        Me.Fields("PNT_ADD").Value =
       Format(mRow_Main.Item("PNT_ADD"), "###,###,##0")

        Me.Fields("PNT_ADJUSTMENT").Value =
       Format(mRow_Main.Item("PNT_ADJUSTMENT"), "###,###,##0")

        Me.Fields("PNT_RETURN").Value =
       Format(mRow_Main.Item("PNT_RETURN"), "###,###,##0")
        Me.Fields("PNT_ZAN").Value =
       Format(mRow_Main.Item("PNT_ZAN"), "#,##0")

        Me.Fields("PNK_KURI").Value =
       Format(mRow_Main.Item("PNK_KURI"), "#,##0")

        ' PNK_ADD goes through CInt before it is negated. CInt rounds to a whole number, sending
        ' halves to even, and throws for values outside the Integer range, so a stored -120 prints
        ' "120". The other columns use CDec, which keeps fractions.
        Me.Fields("PNK_ADD").Value =
       Format(CInt(mRow_Main.Item("PNK_ADD")) * -1, "#,##0")

        ' POINT_HT1 and POINT_HT2 follow the same flag cases as the heading visibility above. With
        ' both flags set, lose goes in slot 1 and valid goes in slot 2.
        If gintPrint_Point_Lose <> 0 And gintPrint_Point_Valid <> 0 Then
            'BEGIN 2019/08/12 標準版修正（ロス有効集計対応）
            Me.Fields("POINT_HT1").Value =
            Format(mRow_Main.Item("POINT_LOSE"), "###,###,##0")
            Me.Fields("POINT_HT2").Value =
            Format(mRow_Main.Item("POINT_VALID"), "###,###,##0")
        ElseIf (gintPrint_Point_Lose <> 0 And gintPrint_Point_Valid = 0) Then
            ' With only lose set, slot 1 shows lose, and POINT_HT2 is not assigned, so it keeps
            ' its previous value.
            Me.Fields("POINT_HT1").Value =
            Format(mRow_Main.Item("POINT_LOSE"), "###,###,##0")
        ElseIf (gintPrint_Point_Lose = 0 And gintPrint_Point_Valid <> 0) Then
            ' With only valid set, the valid figure moves into slot 1, which matches the single
            ' heading shown.
            Me.Fields("POINT_HT1").Value =
            Format(mRow_Main.Item("POINT_VALID"), "###,###,##0")
        Else
            ' With neither flag set, both slots get the number 0 rather than a formatted string.
            Me.Fields("POINT_HT1").Value = 0
            Me.Fields("POINT_HT2").Value = 0
            'END 2019/08/12 標準版修正（ロス有効集計対応）
        End If

        ' gintPoint_Tender chooses which tender amount prints as point usage. Only slots 1 to 10
        ' are mapped, so 3 copies TEN_3_KIN, while 0, 11 to 20 or any other value prints "0".
        Select Case gintPoint_Tender

            Case 1
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_1_KIN"), "#,##0")

            Case 2
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_2_KIN"), "#,##0")

            Case 3
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_3_KIN"), "#,##0")

            Case 4
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_4_KIN"), "#,##0")

            Case 5
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_5_KIN"), "#,##0")

            Case 6
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_6_KIN"), "#,##0")

            Case 7
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_7_KIN"), "#,##0")

            Case 8
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_8_KIN"), "#,##0")

            Case 9
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_9_KIN"), "#,##0")

            Case 10
                Me.Fields("PNK_USE").Value = Format(mRow_Main.Item("TEN_10_KIN"), "#,##0")

            Case Else
                Me.Fields("PNK_USE").Value = "0"

        End Select

        ' The remaining point balance of the second group uses the short "#,##0" format like its
        ' carried-over value.
        Me.Fields("PNK_ZAN").Value =
        Format(mRow_Main.Item("PNK_ZAN"), "#,##0")


        ' Cancel and void figures are filled only when this setting is 1. Otherwise these eight
        ' fields are not assigned for the record and keep whatever they held before.
        If gintIni取消中止 = 1 Then                              '取消管理区分あるのなら


            Me.Fields("CANCEL1_KAI").Value = Format(mRow_Main.Item("CANCEL1_KAI"), "#,##0")
            Me.Fields("CANCEL1_KIN").Value = Format(mRow_Main.Item("CANCEL1_KIN"), "#,##0")
            Me.Fields("CANCEL2_KAI").Value = Format(mRow_Main.Item("CANCEL2_KAI"), "#,##0")
            Me.Fields("CANCEL2_KIN").Value = Format(mRow_Main.Item("CANCEL2_KIN"), "#,##0")
            Me.Fields("VOID1_KAI").Value = Format(mRow_Main.Item("VOID1_KAI"), "#,##0")
            Me.Fields("VOID1_KIN").Value = Format(mRow_Main.Item("VOID1_KIN"), "#,##0")
            Me.Fields("VOID2_KAI").Value = Format(mRow_Main.Item("VOID2_KAI"), "#,##0")
            Me.Fields("VOID2_KIN").Value = Format(mRow_Main.Item("VOID2_KIN"), "#,##0")

        End If


        ' Tax-free figures need gintTaxFree = 1, and the TEN1 and TENX breakdown also needs
        ' gintTaxFreeVal2 to be above 0.
        If gintTaxFree = 1 Then

            Me.Fields("MEN_KAI").Value = Format(mRow_Main.Item("MEN_KAI"), "#,##0")
            Me.Fields("MEN_TAI").Value = Format(mRow_Main.Item("MEN_TAI"), "#,##0")
            Me.Fields("MEN_KIN").Value = Format(mRow_Main.Item("MEN_KIN"), "#,##0")

            If gintTaxFreeVal2 > 0 Then
                Me.Fields("MEN_KAI_TEN1").Value = Format(mRow_Main.Item("MEN_KAI_TEN1"), "#,##0")
                Me.Fields("MEN_TAI_TEN1").Value = Format(mRow_Main.Item("MEN_TAI_TEN1"), "#,##0")
                Me.Fields("MEN_KIN_TEN1").Value = Format(mRow_Main.Item("MEN_KIN_TEN1"), "#,##0")
                Me.Fields("MEN_KAI_TENX").Value = Format(mRow_Main.Item("MEN_KAI_TENX"), "#,##0")
                Me.Fields("MEN_TAI_TENX").Value = Format(mRow_Main.Item("MEN_TAI_TENX"), "#,##0")
                Me.Fields("MEN_KIN_TENX").Value = Format(mRow_Main.Item("MEN_KIN_TENX"), "#,##0")
            End If
        End If

        Dim decOtherTender_Turi As Decimal

        decOtherTender_Turi = 0

        '２０２０後閉じる

        If gintOtherTender_Genkin = 1 Then

            decOtherTender_Turi =
            CDec(mRow_Main.Item("TEN_2_TURI")) +
            CDec(mRow_Main.Item("TEN_3_TURI")) +
            CDec(mRow_Main.Item("TEN_4_TURI")) +
            CDec(mRow_Main.Item("TEN_5_TURI")) +
            CDec(mRow_Main.Item("TEN_6_TURI")) +
            CDec(mRow_Main.Item("TEN_7_TURI")) +
            CDec(mRow_Main.Item("TEN_8_TURI")) +
            CDec(mRow_Main.Item("TEN_9_TURI")) +
            CDec(mRow_Main.Item("TEN_10_TURI")) +
            CDec(mRow_Main.Item("TEN_11_TURI")) +
            CDec(mRow_Main.Item("TEN_12_TURI")) +
            CDec(mRow_Main.Item("TEN_13_TURI")) +
            CDec(mRow_Main.Item("TEN_14_TURI")) +
            CDec(mRow_Main.Item("TEN_15_TURI")) +
            CDec(mRow_Main.Item("TEN_16_TURI")) +
            CDec(mRow_Main.Item("TEN_17_TURI")) +
            CDec(mRow_Main.Item("TEN_18_TURI")) +
            CDec(mRow_Main.Item("TEN_19_TURI")) +
            CDec(mRow_Main.Item("TEN_20_TURI"))

        End If

        ' The deposit and withdrawal totals come from decSUM_KIN and decSYK_SUM_KIN, which at this point
        ' still hold the NYK_1..10_KIN and SYK_1..10_KIN sums. Reassigning decSUM_KIN between those
        ' blocks and here would change the cash total. Both sums are added as stored, so a
        ' withdrawal lowers the total only through its sign in the data. Example: 50,000 ZAI_J_KIN
        ' + 120,000 TEN_1_KIN + 10,000 ZAI_30_KIN + 0 MAEUKE_KIN + 5,000 deposits + 3,000
        ' withdrawals prints 188,000.
        Me.Fields("ZAI_G_KIN").Value =
             Format(CDec(mRow_Main.Item("ZAI_J_KIN")) +
                    CDec(mRow_Main.Item("TEN_1_KIN")) +
                    CDec(mRow_Main.Item("ZAI_30_KIN")) +
                    CDec(mRow_Main.Item("MAEUKE_KIN")) +
                    decSUM_KIN + decSYK_SUM_KIN, "###,###,##0")    '③現金計

        '入金その他
        For Each row As DataRow In gdtbZone.AsEnumerable()
            ' Each gdtbZone row with NUM 1 to 9 names one other-slip line and makes its text boxes
            ' visible, and rows with any other NUM are ignored. Nothing here hides a control, so a
            ' line shown once stays shown for the rest of the report. If NUM repeats, the last
            ' row's name is the one printed.
            Select Case CInt(row("NUM"))
                Case 1
                    Me.Fields("BOUT_9009_N").Value = row("NM").ToString           'レジ集配信マスタから名称を取得する
                    txtBOUT_9009_N.Visible = True
                    txtBOUT_9009_K.Visible = True
                    txtBOUT_9009_A.Visible = True
                Case 2
                    Me.Fields("BOUT_9100_N").Value = row("NM").ToString           'レジ集配信マスタから名称を取得する
                    txtBOUT_9100_N.Visible = True
                    txtBOUT_9100_K.Visible = True
                    txtBOUT_9100_A.Visible = True
                Case 3
                    Me.Fields("BOUT_9108_N").Value = row("NM").ToString           'レジ集配信マスタから名称を取得する
                    txtBOUT_9108_N.Visible = True
                    txtBOUT_9108_K.Visible = True
                    txtBOUT_9108_A.Visible = True
                Case 4
                    Me.Fields("BOUT_9109_N").Value = row("NM").ToString           'レジ集配信マスタから名称を取得する
                    txtBOUT_9109_N.Visible = True
                    txtBOUT_9109_K.Visible = True
                    txtBOUT_9109_A.Visible = True
                Case 5
                    Me.Fields("BOUT_6938_N").Value = row("NM").ToString           'レジ集配信マスタから名称を取得する
                    txtBOUT_6938_N.Visible = True
                    txtBOUT_6938_K.Visible = True
                    txtBOUT_6938_A.Visible = True
                Case 6
                    Me.Fields("BOUT_3978_N").Value = row("NM").ToString           'レジ集配信マスタから名称を取得する
                    txtBOUT_3978_N.Visible = True
                    txtBOUT_3978_k.Visible = True
                    txtBOUT_3978_A.Visible = True
                Case 7
                    Me.Fields("BOUT_9018_N").Value = row("NM").ToString           'レジ集配信マスタから名称を取得する
                    txtBOUT_9018_N.Visible = True
                    txtBOUT_9018_K.Visible = True
                    txtBOUT_9018_A.Visible = True
                Case 8
                    Me.Fields("BOUT_9519_N").Value = row("NM").ToString           'レジ集配信マスタから名称を取得する
                    txtBOUT_9519_N.Visible = True
                    txtBOUT_9519_K.Visible = True
                    txtBOUT_9519_A.Visible = True
                    '2019/09/02 ADD 標準版修正（伝票区分5追加） -------------------- START -----------
                    txtBOUT_9519_N2.Visible = True
                    txtBOUT_9519_A2.Visible = True
                    '2019/09/02 ADD 標準版修正（伝票区分5追加） -------------------- END   -----------
                Case 9
                    Me.Fields("BOUT_9529_N").Value = row("NM").ToString           'レジ集配信マスタから名称を取得する
                    txtBOUT_9529_N.Visible = True
                    txtBOUT_9529_K.Visible = True
                    txtBOUT_9529_A.Visible = True
                    '2019/09/02 ADD 標準版修正（伝票区分5追加） -------------------- START -----------
                    txtBOUT_9529_N2.Visible = True
                    txtBOUT_9529_A2.Visible = True
                    '2019/09/02 ADD 標準版修正（伝票区分5追加） -------------------- END   -----------
            End Select
        Next

        ' BOUT_9999 has no gdtbZone entry, so its values are filled but its visibility is not
        ' changed here. Its amount is also subtracted in JUN_URI_A above.
        Me.Fields("BOUT_9999_K").Value = Format(CDec(mRow_Main.Item("BOUT_9999_K")), "#,##0")
        Me.Fields("BOUT_9999_A").Value = Format(CDec(mRow_Main.Item("BOUT_9999_A")), "#,##0")

        ' The counts and amounts of all nine slip lines are filled whether or not gdtbZone made
        ' their lines visible.
        Me.Fields("BOUT_9009_K").Value = Format(CDec(mRow_Main.Item("BOUT_9009_K")), "#,##0")
        Me.Fields("BOUT_9009_A").Value = Format(CDec(mRow_Main.Item("BOUT_9009_A")), "#,##0")

        Me.Fields("BOUT_9100_K").Value = Format(CDec(mRow_Main.Item("BOUT_9100_K")), "#,##0")
        Me.Fields("BOUT_9100_A").Value = Format(CDec(mRow_Main.Item("BOUT_9100_A")), "#,##0")

        Me.Fields("BOUT_9108_K").Value = Format(CDec(mRow_Main.Item("BOUT_9108_K")), "#,##0")
        Me.Fields("BOUT_9108_A").Value = Format(CDec(mRow_Main.Item("BOUT_9108_A")), "#,##0")

        Me.Fields("BOUT_9109_K").Value = Format(CDec(mRow_Main.Item("BOUT_9109_K")), "#,##0")
        Me.Fields("BOUT_9109_A").Value = Format(CDec(mRow_Main.Item("BOUT_9109_A")), "#,##0")

        Me.Fields("BOUT_6938_K").Value = Format(CDec(mRow_Main.Item("BOUT_6938_K")), "#,##0")
        Me.Fields("BOUT_6938_A").Value = Format(CDec(mRow_Main.Item("BOUT_6938_A")), "#,##0")

        Me.Fields("BOUT_3978_K").Value = Format(CDec(mRow_Main.Item("BOUT_3978_K")), "#,##0")
        Me.Fields("BOUT_3978_A").Value = Format(CDec(mRow_Main.Item("BOUT_3978_A")), "#,##0")

        Me.Fields("BOUT_9018_K").Value = Format(CDec(mRow_Main.Item("BOUT_9018_K")), "#,##0")
        Me.Fields("BOUT_9018_A").Value = Format(CDec(mRow_Main.Item("BOUT_9018_A")), "#,##0")

        ' The 9519 and 9529 amounts also enter TAX_KEI_A above.
        Me.Fields("BOUT_9519_K").Value = Format(CDec(mRow_Main.Item("BOUT_9519_K")), "#,##0")
        Me.Fields("BOUT_9519_A").Value = Format(CDec(mRow_Main.Item("BOUT_9519_A")), "#,##0")

        Me.Fields("BOUT_9529_K").Value = Format(CDec(mRow_Main.Item("BOUT_9529_K")), "#,##0")
        Me.Fields("BOUT_9529_A").Value = Format(CDec(mRow_Main.Item("BOUT_9529_A")), "#,##0")

        ' mintI now counts the records already supplied, for example 3 after the third. The next
        ' call's EOF test compares this count with mintDetailMax.
        mintI = mintI + 1

        '進捗状況表示
        gcntFP.mcntFPintPbar(1) = mintI
        ' The progress count is stored before the display call, so the display shows the record
        ' just fetched.
        gcntFP.cntsubFP_Disp(6) '開始

        ' EOF set to False tells ActiveReports this call supplied a record, so the detail prints
        ' with the fields just set and FetchData is called again.
        eArgs.EOF = False                                  'レコード有りで印字続行

    End Sub
    '2019/09/02 ADD 標準版修正（伝票区分5追加） -------------------- END   -----------

End Class
