' Sets up this section report when its DataInitialize event fires. It first turns on optional
' layout blocks according to global settings, then runs two setup routines, registers every
' unbound field name the report uses, and finally fills the header fields and resets the page
' state. The report reads the globals gintIniTotalPage, gintIni取消中止, gintTaxFree and
' gintTaxFreeVal2 and the value mintDetailMax, so callers must set them before the report runs. A
' field must be added before it can be read or written by name, which is why the value assignments
' come last.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Partial Public Class RptH2162MTF_Out
    Inherits GrapeCity.ActiveReports.SectionReport


    ' 帳票データを初期化するイベント
    Private Sub RptH2162MTF_Out_DataInitialize(sender As Object, _
            e As EventArgs) Handles Me.DataInitialize

        ' When the total-page setting is 1, the total-page box keeps summing across the whole
        ' report instead of restarting, the per-page number and its label are hidden, and Label6
        ' is moved to left position 9.66 in the report's layout units. Any other value leaves the
        ' designer layout unchanged.
        If gintIniTotalPage = 1 Then
            Label6.Left = 9.66F
            txtTotalPage.SummaryRunning = SummaryRunning.All

            txtPage.Visible = False
            Label5.Visible = False

            '2015-03-03 STRAT
        End If
        '2015 9/8 BEGIN --------------------
        If gintIni取消中止 = 1 Then
            ' Only the value 1 turns on rows 91 to 94, each a label, a count box and an amount
            ' box, plus the lines line91 and line93. Nothing here hides them, so any other value
            ' keeps whatever visibility the designer set.
            line91.Visible = True
            line93.Visible = True
            lbl91.Visible = True
            txt91_kai.Visible = True
            txt91_kin.Visible = True

            lbl92.Visible = True
            txt92_kai.Visible = True
            txt92_kin.Visible = True

            lbl93.Visible = True
            txt93_kai.Visible = True
            txt93_kin.Visible = True

            lbl94.Visible = True
            txt94_kai.Visible = True
            txt94_kin.Visible = True
        End If
        '2015 9/8 END ----------------------

        If gintTaxFree = 1 Then
            ' The tax-free block is shown only when gintTaxFree is 1. Its count, TAI and amount
            ' boxes pair with the MEN_KAI, MEN_TAI and MEN_KIN fields registered below.
            lblMenzei.Visible = True
            lblMen_Kai.Visible = True
            lblMen_Tai.Visible = True
            lblMen_kin.Visible = True
            txtMen_Kai.Visible = True
            txtMEN_TAI.Visible = True
            txtMEN_KIN.Visible = True

            'タックスフリーテンダー２以降の在る場合
            If gintTaxFreeVal2 > 0 Then
                ' gintTaxFreeVal2 decides how many extra tender rows appear: 0 or less shows only
                ' the base row, 1 adds the Tender1 row, and 2 or more adds both Tender1 and
                ' TenderX. Because this test sits inside the gintTaxFree check, neither extra row
                ' appears when gintTaxFree is not 1, whatever gintTaxFreeVal2 holds.
                lblMenzeiTender1.Visible = True
                lblMen_Kai_Tender1.Visible = True
                lblMen_Tai_Tender1.Visible = True
                lblMen_kin_Tender1.Visible = True
                txtMen_Kai_Tender1.Visible = True
                txtMEN_TAI_Tender1.Visible = True
                txtMEN_KIN_Tender1.Visible = True

                If gintTaxFreeVal2 > 1 Then
                    lblMenzeiTenderX.Visible = True
                    lblMen_Kai_TenderX.Visible = True
                    lblMen_Tai_TenderX.Visible = True
                    lblMen_kin_TenderX.Visible = True
                    txtMen_Kai_TenderX.Visible = True
                    txtMEN_TAI_TenderX.Visible = True
                    txtMEN_KIN_TenderX.Visible = True
                End If

            End If
        End If

        ' These two routines run after the visibility switches and before any field is registered,
        ' so nothing they do may depend on the fields added below.
        Call sub検索条件設定処理()
        Call subヘッダー項目設定処理()

        ' Fields.Add registers an unbound field by name, and values are matched by these exact
        ' strings. A renamed field must be changed here and everywhere it is filled or bound. The
        ' four fields in this group are filled at the end of this method.
        Fields.Add("PGMID")
        Fields.Add("VER")
        Fields.Add("SEQ")
        Fields.Add("DATE")

        ' Title, store and register header fields, registered in the same way as the rest and
        ' filled outside this method.
        Fields.Add("TITLE")
        Fields.Add("H_TENPO_CD")
        Fields.Add("H_TENPO_NM")
        Fields.Add("H_REGNO_CD")
        Fields.Add("H_REGNO_NM")

        Fields.Add("HEAD_KEY")

        '売上計
        Fields.Add("URI_TOTAL_URI_KAI")         '売上売上計回数
        Fields.Add("URI_TOTAL_URI_KIN")         '売上売上計金額
        Fields.Add("URI_HENPIN_KAI")   '売上返品回数
        Fields.Add("URI_HENPIN_KIN")    '売上返品金額

        '値引（金額）
        Fields.Add("URI_NEBIK_1_NM")
        ' Discount slots 1 to 4 and an S slot each register a _NM, a _KAI and a _KIN field. The
        ' SNEBIK group that follows uses the same layout.
        Fields.Add("URI_NEBIK_1_KAI")
        Fields.Add("URI_NEBIK_1_KIN")
        Fields.Add("URI_NEBIK_2_NM")
        Fields.Add("URI_NEBIK_2_KAI")
        Fields.Add("URI_NEBIK_2_KIN")
        Fields.Add("URI_NEBIK_3_NM")
        Fields.Add("URI_NEBIK_3_KAI")
        Fields.Add("URI_NEBIK_3_KIN")
        Fields.Add("URI_NEBIK_4_NM")
        Fields.Add("URI_NEBIK_4_KAI")
        Fields.Add("URI_NEBIK_4_KIN")
        Fields.Add("URI_NEBIK_S_NM")
        Fields.Add("URI_NEBIK_S_KAI")
        Fields.Add("URI_NEBIK_S_KIN")

        Fields.Add("URI_SNEBIK_1_NM")
        Fields.Add("URI_SNEBIK_1_KAI")
        Fields.Add("URI_SNEBIK_1_KIN")
        Fields.Add("URI_SNEBIK_2_NM")
        Fields.Add("URI_SNEBIK_2_KAI")
        Fields.Add("URI_SNEBIK_2_KIN")
        Fields.Add("URI_SNEBIK_3_NM")
        Fields.Add("URI_SNEBIK_3_KAI")
        Fields.Add("URI_SNEBIK_3_KIN")
        Fields.Add("URI_SNEBIK_4_NM")
        Fields.Add("URI_SNEBIK_4_KAI")
        Fields.Add("URI_SNEBIK_4_KIN")
        Fields.Add("URI_SNEBIK_S_NM")
        Fields.Add("URI_SNEBIK_S_KAI")
        Fields.Add("URI_SNEBIK_S_KIN")

        '値引計
        Fields.Add("URI_NEBIK_SUM_KAI")
        Fields.Add("URI_NEBIK_SUM_KIN")
        Fields.Add("URI_J_URI_KIN")
        Fields.Add("URI_VAT_KIN")
        Fields.Add("URI_SUM_KIN")

        'テンダー
        Fields.Add("TEN_1_NM")
        ' Tender slots 1 to 10 each register a name, count and amount field, followed by the sum
        ' fields. Slots 11 to 20 repeat the same three-field pattern.
        Fields.Add("TEN_1_KAI")
        Fields.Add("TEN_1_KIN")
        Fields.Add("TEN_2_NM")
        Fields.Add("TEN_2_KAI")
        Fields.Add("TEN_2_KIN")
        Fields.Add("TEN_3_NM")
        Fields.Add("TEN_3_KAI")
        Fields.Add("TEN_3_KIN")
        Fields.Add("TEN_4_NM")
        Fields.Add("TEN_4_KAI")
        Fields.Add("TEN_4_KIN")
        Fields.Add("TEN_5_NM")
        Fields.Add("TEN_5_KAI")
        Fields.Add("TEN_5_KIN")
        Fields.Add("TEN_6_NM")
        Fields.Add("TEN_6_KAI")
        Fields.Add("TEN_6_KIN")
        Fields.Add("TEN_7_NM")
        Fields.Add("TEN_7_KAI")
        Fields.Add("TEN_7_KIN")
        Fields.Add("TEN_8_NM")
        Fields.Add("TEN_8_KAI")
        Fields.Add("TEN_8_KIN")
        Fields.Add("TEN_9_NM")
        Fields.Add("TEN_9_KAI")
        Fields.Add("TEN_9_KIN")
        Fields.Add("TEN_10_NM")
        Fields.Add("TEN_10_KAI")
        Fields.Add("TEN_10_KIN")
        Fields.Add("TEN_SUM_KAI")
        Fields.Add("TEN_SUM_KIN")


        Fields.Add("TEN_11_NM")
        Fields.Add("TEN_11_KAI")
        Fields.Add("TEN_11_KIN")
        Fields.Add("TEN_12_NM")
        Fields.Add("TEN_12_KAI")
        Fields.Add("TEN_12_KIN")
        Fields.Add("TEN_13_NM")
        Fields.Add("TEN_13_KAI")
        Fields.Add("TEN_13_KIN")
        Fields.Add("TEN_14_NM")
        Fields.Add("TEN_14_KAI")
        Fields.Add("TEN_14_KIN")
        Fields.Add("TEN_15_NM")
        Fields.Add("TEN_15_KAI")
        Fields.Add("TEN_15_KIN")
        Fields.Add("TEN_16_NM")
        Fields.Add("TEN_16_KAI")
        Fields.Add("TEN_16_KIN")
        Fields.Add("TEN_17_NM")
        Fields.Add("TEN_17_KAI")
        Fields.Add("TEN_17_KIN")
        Fields.Add("TEN_18_NM")
        Fields.Add("TEN_18_KAI")
        Fields.Add("TEN_18_KIN")
        Fields.Add("TEN_19_NM")
        Fields.Add("TEN_19_KAI")
        Fields.Add("TEN_19_KIN")
        Fields.Add("TEN_20_NM")
        Fields.Add("TEN_20_KAI")
        Fields.Add("TEN_20_KIN")
        Fields.Add("TEN_SUM_KAI")
        Fields.Add("TEN_SUM_KIN")


        '在り高
        Fields.Add("ZAI_S_KAI")
        ' Unlike the slot groups, these balance fields have no name field; each carries a single
        ' count or amount value.
        Fields.Add("ZAI_G_KIN")
        Fields.Add("ZAI_J_KIN")
        Fields.Add("ZAI_K_KIN")
        Fields.Add("ZAI_KF_KIN")
        Fields.Add("ZAI_30_KIN")
        Fields.Add("ZAI_291_KIN")
        Fields.Add("MAEUKE_KIN")

        '入金
        Fields.Add("NYK_1_NM")
        ' Deposit slots 1 to 10 each register name, count and amount fields plus two sum fields.
        ' The SYK withdrawal group below mirrors this layout exactly.
        Fields.Add("NYK_1_KAI")
        Fields.Add("NYK_1_KIN")
        Fields.Add("NYK_2_NM")
        Fields.Add("NYK_2_KAI")
        Fields.Add("NYK_2_KIN")
        Fields.Add("NYK_3_NM")
        Fields.Add("NYK_3_KAI")
        Fields.Add("NYK_3_KIN")
        Fields.Add("NYK_4_NM")
        Fields.Add("NYK_4_KAI")
        Fields.Add("NYK_4_KIN")
        Fields.Add("NYK_5_NM")
        Fields.Add("NYK_5_KAI")
        Fields.Add("NYK_5_KIN")
        Fields.Add("NYK_6_NM")
        Fields.Add("NYK_6_KAI")
        Fields.Add("NYK_6_KIN")
        Fields.Add("NYK_7_NM")
        Fields.Add("NYK_7_KAI")
        Fields.Add("NYK_7_KIN")
        Fields.Add("NYK_8_NM")
        Fields.Add("NYK_8_KAI")
        Fields.Add("NYK_8_KIN")
        Fields.Add("NYK_9_NM")
        Fields.Add("NYK_9_KAI")
        Fields.Add("NYK_9_KIN")
        Fields.Add("NYK_10_NM")
        Fields.Add("NYK_10_KAI")
        Fields.Add("NYK_10_KIN")
        Fields.Add("NYK_SUM_KAI")
        Fields.Add("NYK_SUM_KIN")

        '出金
        Fields.Add("SYK_1_NM")
        Fields.Add("SYK_1_KAI")
        Fields.Add("SYK_1_KIN")
        Fields.Add("SYK_2_NM")
        Fields.Add("SYK_2_KAI")
        Fields.Add("SYK_2_KIN")
        Fields.Add("SYK_3_NM")
        Fields.Add("SYK_3_KAI")
        Fields.Add("SYK_3_KIN")
        Fields.Add("SYK_4_NM")
        Fields.Add("SYK_4_KAI")
        Fields.Add("SYK_4_KIN")
        Fields.Add("SYK_5_NM")
        Fields.Add("SYK_5_KAI")
        Fields.Add("SYK_5_KIN")
        Fields.Add("SYK_6_NM")
        Fields.Add("SYK_6_KAI")
        Fields.Add("SYK_6_KIN")
        Fields.Add("SYK_7_NM")
        Fields.Add("SYK_7_KAI")
        Fields.Add("SYK_7_KIN")
        Fields.Add("SYK_8_NM")
        Fields.Add("SYK_8_KAI")
        Fields.Add("SYK_8_KIN")
        Fields.Add("SYK_9_NM")
        Fields.Add("SYK_9_KAI")
        Fields.Add("SYK_9_KIN")
        Fields.Add("SYK_10_NM")
        Fields.Add("SYK_10_KAI")
        Fields.Add("SYK_10_KIN")
        Fields.Add("SYK_SUM_KAI")
        Fields.Add("SYK_SUM_KIN")

        '内消費税
        Fields.Add("VAT_T_TAXABLE_URI")
        ' The T, N and SUM prefixes each register URI, TAX and URIS fields. The entries suffixed
        ' _1 and _2 that follow, including the two rate fields, split the T values into two parts.
        Fields.Add("VAT_T_TAXABLE_TAX")
        Fields.Add("VAT_T_TAXABLE_URIS")
        Fields.Add("VAT_N_TAXABLE_URI")
        Fields.Add("VAT_N_TAXABLE_TAX")
        Fields.Add("VAT_N_TAXABLE_URIS")
        Fields.Add("VAT_SUM_TAXABLE_URI")
        Fields.Add("VAT_SUM_TAXABLE_TAX")
        Fields.Add("VAT_SUM_TAXABLE_URIS")

        Fields.Add("VAT_T_TAXABLE_TAX_1")
        Fields.Add("VAT_T_TAXABLE_TAX_2")

        Fields.Add("VAT_T_TAX_RATE_1")
        Fields.Add("VAT_T_TAX_RATE_2")

        Fields.Add("VAT_T_TAXABLE_TAX_1")
        Fields.Add("VAT_T_TAXABLE_URI_1")
        Fields.Add("VAT_T_TAXABLE_URI_2")

        Fields.Add("VAT_T_TAXABLE_URIS_1")
        Fields.Add("VAT_T_TAXABLE_URIS_2")

        '客数
        Fields.Add("PDC_URI")
        ' These five customer-count names appear in three sets, with no suffix, with 0 and with 1,
        ' so any binding must pick the set it means.
        Fields.Add("PDC_KOSU")
        Fields.Add("PDC_KYAKU")
        Fields.Add("PDC_K_TANKA")
        Fields.Add("PDC_A_TANKA")

        Fields.Add("PDC_URI0")
        Fields.Add("PDC_KOSU0")
        Fields.Add("PDC_KYAKU0")
        Fields.Add("PDC_K_TANKA0")
        Fields.Add("PDC_A_TANKA0")

        Fields.Add("PDC_URI1")
        Fields.Add("PDC_KOSU1")
        Fields.Add("PDC_KYAKU1")
        Fields.Add("PDC_K_TANKA1")
        Fields.Add("PDC_A_TANKA1")

        'ポイント
        Fields.Add("PNT_ISSUE")
        Fields.Add("PNT_KURI")
        Fields.Add("PNT_ADD")
        Fields.Add("PNT_ADJUSTMENT")
        Fields.Add("PNT_RETURN")
        Fields.Add("PNT_ZAN")

        'ナコ
        Fields.Add("PNK_KURI")
        Fields.Add("PNK_ADD")
        Fields.Add("PNK_USE")
        Fields.Add("PNK_ZAN")

        'ポイント返上
        Fields.Add("POINT_HT1")
        Fields.Add("POINT_HT2")
        'VOID
        Fields.Add("CANCEL1_KAI")
        Fields.Add("CANCEL1_KIN")
        Fields.Add("CANCEL2_KAI")
        Fields.Add("CANCEL2_KIN")
        Fields.Add("VOID1_KAI")
        Fields.Add("VOID1_KIN")
        Fields.Add("VOID2_KAI")
        Fields.Add("VOID2_KIN")
        'タックス客数　新規
        Fields.Add("MEN_KAI")
        ' These fields feed the tax-free rows shown above only when gintTaxFree is 1. They are
        ' registered whatever that flag holds, so values can be assigned to them even while the
        ' rows stay hidden.
        Fields.Add("MEN_TAI")
        Fields.Add("MEN_KIN")
        'タックス客数　新規Tender
        Fields.Add("MEN_KAI_TEN1")
        Fields.Add("MEN_TAI_TEN1")
        Fields.Add("MEN_KIN_TEN1")
        'タックス客数　新規TenderX
        Fields.Add("MEN_KAI_TENX")
        Fields.Add("MEN_TAI_TENX")
        Fields.Add("MEN_KIN_TENX")

        '2023-02-16 build4w 3130 STRAT
        Fields.Add("BOUT_9999_N")
        ' Each BOUT code registers three fields with the suffixes _N, _K and _A. In this method
        ' the numeric part serves only as part of the field name.
        Fields.Add("BOUT_9999_K")
        Fields.Add("BOUT_9999_A")

        Fields.Add("BOUT_9009_N")
        Fields.Add("BOUT_9009_K")
        Fields.Add("BOUT_9009_A")

        Fields.Add("BOUT_9100_N")
        Fields.Add("BOUT_9100_K")
        Fields.Add("BOUT_9100_A")

        Fields.Add("BOUT_9108_N")
        Fields.Add("BOUT_9108_K")
        Fields.Add("BOUT_9108_A")

        Fields.Add("BOUT_9109_N")
        Fields.Add("BOUT_9109_K")
        Fields.Add("BOUT_9109_A")

        Fields.Add("BOUT_6938_N")
        Fields.Add("BOUT_6938_K")
        Fields.Add("BOUT_6938_A")

        Fields.Add("BOUT_3978_N")
        Fields.Add("BOUT_3978_K")
        Fields.Add("BOUT_3978_A")

        Fields.Add("BOUT_9018_N")
        Fields.Add("BOUT_9018_K")
        Fields.Add("BOUT_9018_A")

        Fields.Add("BOUT_9519_N")
        Fields.Add("BOUT_9519_K")
        Fields.Add("BOUT_9519_A")

        Fields.Add("BOUT_9529_N")
        Fields.Add("BOUT_9529_K")
        Fields.Add("BOUT_9529_A")

        ' These two single fields close the registration list, so every field exists before the
        ' value assignments below.
        Fields.Add("JUN_URI_A")
        Fields.Add("TAX_KEI_A")




        '2015-03-03 END
        mintPage = 0
        ' The page and row counters and the one-line print flag are class-level members declared
        ' elsewhere in this partial class. Resetting them here makes each data run start from the
        ' first page and row.
        mintGyo = 0

        mbln1LinePrint = True

        ' These assignments depend on the Add calls above, since a field that was never added
        ' cannot be found by name.
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' The pattern "#######0" prints the sequence with no leading zeros and no separators but
        ' always at least one digit; for example, 0 gives "0" and 1234 gives "1234".
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' The Japanese text is copied as literal characters, while yyyy, MM, dd, HH, mm and ss are
        ' replaced from the current time, with HH on a 24-hour clock, so 2:05:09 PM prints as
        ' 14:05:09. mintDetailMax is read into the progress bar right after this, so it must
        ' already hold its value when the event fires.
        Fields("DATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        '進捗バー項目設定
        gcntFP.mcntFPintPbar(0) = mintDetailMax
    End Sub

End Class
