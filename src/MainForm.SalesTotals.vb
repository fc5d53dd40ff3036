' Adds one detail row into a running summary row. subMainU_Update reads the current item's codes
' from ModH2162MTF_Main.gItemData and uses them to pick which RowM columns change. It then adds
' the COUNT and DATAn values of dROW into those columns, or for some codes subtracts them.
' intDkubn picks the column family: 0 for URI/VAT/PDC, 1 to 20 for TEN_n, 28, 70 and 101 for their
' own columns, and 1 to 10 as a slot for 入金/出金. intKubn decides whether the row counts as code 1
' or 2, a 93/94 reversal, or another listed code. Nothing is reset here, so every total grows from
' whatever RowM already holds, and gItemData must describe dROW when this is called.
Option Strict Off
Option Explicit On

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every update reads a RowM column with CDec, adds the dROW value converted by CDec (or CInt
    ''' for COUNT) and stores the sum back. So a DBNull or non-numeric value in any column touched
    ''' raises an exception, and a COUNT outside the Int32 range raises OverflowException. RowM
    ''' changes only through its columns; the reference itself is never reassigned.
    ''' </summary>
    Private Sub subMainU_Update(ByVal dROW As DataRow, ByRef RowM As DataRow)

        ' A non-zero intDeldate skips every total down to the 取消中止 block, which sits outside this
        ' If and is still applied.
        If ModH2162MTF_Main.gItemData.intDeldate = 0 Then
            ' Values of intDkubn not listed, such as 21 to 27 or 29 to 69, change nothing in this
            ' Select. The 入金, 出金 and later checks below still run, because they test the codes
            ' again on their own.
            Select Case ModH2162MTF_Main.gItemData.intDkubn
            Case 0
                ' Code 1 adds to the URI_TOTAL_ columns. Code 2 goes to URI_HENPIN_, where the
                ' count is subtracted but the amount DATA3 is still added, so returns build up a
                ' negative count while DATA3 keeps its own sign.
                If ModH2162MTF_Main.gItemData.intKubn = 1 Then
                    ' CInt rounds a fractional COUNT to the nearest integer, halves to even,
                    ' before it is added to the Decimal total.
                    RowM("URI_TOTAL_URI_KAI") = CDec(RowM("URI_TOTAL_URI_KAI")) + CInt(dROW("COUNT"))
                    RowM("URI_TOTAL_URI_KIN") = CDec(RowM("URI_TOTAL_URI_KIN")) + CDec(dROW("DATA3"))
                End If
                If ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("URI_HENPIN_KAI") = CDec(RowM("URI_HENPIN_KAI")) - CInt(dROW("COUNT"))
                    RowM("URI_HENPIN_KIN") = CDec(RowM("URI_HENPIN_KIN")) + CDec(dROW("DATA3"))
                End If
                ' Codes 93 and 94 reverse counts by twice COUNT. With COUNT = 3, code 93 lowers
                ' URI_TOTAL_URI_KAI by 6 and code 94 raises URI_HENPIN_KAI by 6. Amounts are left
                ' alone here.
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93
                    RowM("URI_TOTAL_URI_KAI") = CDec(RowM("URI_TOTAL_URI_KAI")) - CInt(dROW("COUNT")) * 2
                Case 94
                    RowM("URI_HENPIN_KAI") = CDec(RowM("URI_HENPIN_KAI")) + CInt(dROW("COUNT")) * 2
                End Select
                '消費税ＮＯ１（内税）
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    ' The tax, DATA10 plus DATA11, is added to URI_VAT_KIN only for codes 1 and 2,
                    ' so 93/94 rows never move this total.
                    RowM("URI_VAT_KIN") = CDec(RowM("URI_VAT_KIN")) + (CDec(dROW("DATA10")) + CDec(dROW("DATA11")))
                End If
                ' DATA3 is split into VAT_N_ (the DATA9 part) and VAT_T_ (the rest), with the tax
                ' DATA10 + DATA11 taken out of the VAT_T_ base. Example: DATA3 = 1100, DATA9 =
                ' 100, DATA10 = 90, DATA11 = 10 gives VAT_T_TAXABLE_URI +900, VAT_T_TAXABLE_TAX
                ' +100, VAT_T_TAXABLE_URIS +1000 and VAT_N_TAXABLE_URI +100. Each call raises URI
                ' + TAX by the same amount as URIS.
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("VAT_T_TAXABLE_URI") = CDec(RowM("VAT_T_TAXABLE_URI")) + (CDec(dROW("DATA3")) - (CDec(dROW("DATA10")) + CDec(dROW("DATA11")) + CDec(dROW("DATA9"))))
                    RowM("VAT_T_TAXABLE_TAX") = CDec(RowM("VAT_T_TAXABLE_TAX")) + (CDec(dROW("DATA10")) + CDec(dROW("DATA11")))
                    RowM("VAT_T_TAXABLE_URIS") = CDec(RowM("VAT_T_TAXABLE_URIS")) + (CDec(dROW("DATA3")) - CDec(dROW("DATA9")))
                    RowM("VAT_N_TAXABLE_URI") = CDec(RowM("VAT_N_TAXABLE_URI")) + CDec(dROW("DATA9"))
                    ' Adding 0 still passes the column through CDec, so VAT_N_TAXABLE_TAX must
                    ' hold a number even though its value never changes here.
                    RowM("VAT_N_TAXABLE_TAX") = CDec(RowM("VAT_N_TAXABLE_TAX")) + 0
                    RowM("VAT_N_TAXABLE_URIS") = CDec(RowM("VAT_N_TAXABLE_URIS")) + CDec(dROW("DATA9"))
                End If
                'ＰＤＣ売上
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    ' PDC_URI takes DATA3 less DATA10 and DATA11 but keeps DATA9. Each call
                    ' therefore raises it by the VAT_T_TAXABLE_URI increment plus the
                    ' VAT_N_TAXABLE_URI increment (900 + 100 = 1000 in the example above).
                    RowM("PDC_URI") = CDec(RowM("PDC_URI")) + (CDec(dROW("DATA3")) - CDec(dROW("DATA10")) - CDec(dROW("DATA11")))
                    RowM("PDC_KOSU") = CDec(RowM("PDC_KOSU")) + CDec(dROW("DATA2"))
                    RowM("PDC_KYAKU") = CDec(RowM("PDC_KYAKU")) + CDec(dROW("DATA1"))
                    ' intKyaku 0 and 1 also feed their own suffixed columns. Any other intKyaku
                    ' value is counted only in the unsuffixed PDC_ totals, so PDC_URI0 + PDC_URI1
                    ' can be less than PDC_URI.
                    If ModH2162MTF_Main.gItemData.intKyaku = 0 Then
                        RowM("PDC_URI0") = CDec(RowM("PDC_URI0")) + (CDec(dROW("DATA3")) - CDec(dROW("DATA10")) - CDec(dROW("DATA11")))
                        RowM("PDC_KOSU0") = CDec(RowM("PDC_KOSU0")) + CDec(dROW("DATA2"))
                        RowM("PDC_KYAKU0") = CDec(RowM("PDC_KYAKU0")) + CDec(dROW("DATA1"))
                    End If
                    If ModH2162MTF_Main.gItemData.intKyaku = 1 Then
                        RowM("PDC_URI1") = CDec(RowM("PDC_URI1")) + (CDec(dROW("DATA3")) - CDec(dROW("DATA10")) - CDec(dROW("DATA11")))
                        RowM("PDC_KOSU1") = CDec(RowM("PDC_KOSU1")) + CDec(dROW("DATA2"))
                        RowM("PDC_KYAKU1") = CDec(RowM("PDC_KYAKU1")) + CDec(dROW("DATA1"))
                    End If
                End If
                'ＰＤＣ売上（取消／中止票）****************************************************************************
                If ModH2162MTF_Main.gintDenpVoid = 1 Then
                    ' With gintDenpVoid = 1, a 93 or 94 row takes twice DATA1 off PDC_KYAKU and
                    ' off its intKyaku 0/1 column. For example, DATA1 = 2 lowers each by 4. The
                    ' other PDC_ columns are not changed for these codes.
                    If ModH2162MTF_Main.gItemData.intKubn = 93 Or ModH2162MTF_Main.gItemData.intKubn = 94 Then
                        RowM("PDC_KYAKU") = CDec(RowM("PDC_KYAKU")) - CDec(dROW("DATA1")) * 2
                        If ModH2162MTF_Main.gItemData.intKyaku = 0 Then
                            RowM("PDC_KYAKU0") = CDec(RowM("PDC_KYAKU0")) - CDec(dROW("DATA1")) * 2
                        End If
                        If ModH2162MTF_Main.gItemData.intKyaku = 1 Then
                            RowM("PDC_KYAKU1") = CDec(RowM("PDC_KYAKU1")) - CDec(dROW("DATA1")) * 2
                        End If
                    End If
                End If

                '*******************************************************************************************************
            Case 1
                ' For intDkubn 1 to 20, codes 1 and 2 add COUNT to TEN_n_KAI, DATA1 to TEN_n_KIN
                ' and DATA2 to TEN_n_TURI. Unlike intDkubn 0, DATA3 and the tax fields are not
                ' read here.
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_1_KAI") = CDec(RowM("TEN_1_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_1_KIN") = CDec(RowM("TEN_1_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_1_TURI") = CDec(RowM("TEN_1_TURI")) + CDec(dROW("DATA2"))
                End If
                ' Here both 93 and 94 lower TEN_1_KAI by twice COUNT (COUNT = 1 gives -2), whereas
                ' under intDkubn 0 code 94 raises URI_HENPIN_KAI. KIN and TURI stay as they are.
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_1_KAI") = CDec(RowM("TEN_1_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            ' Codes 2 to 20 repeat the code 1 block with only the column number changed. A change
            ' to the rule has to be made in every block, and the number in each column name must
            ' match its Case value.
            Case 2
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_2_KAI") = CDec(RowM("TEN_2_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_2_KIN") = CDec(RowM("TEN_2_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_2_TURI") = CDec(RowM("TEN_2_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_2_KAI") = CDec(RowM("TEN_2_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 3
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_3_KAI") = CDec(RowM("TEN_3_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_3_KIN") = CDec(RowM("TEN_3_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_3_TURI") = CDec(RowM("TEN_3_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_3_KAI") = CDec(RowM("TEN_3_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 4
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_4_KAI") = CDec(RowM("TEN_4_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_4_KIN") = CDec(RowM("TEN_4_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_4_TURI") = CDec(RowM("TEN_4_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_4_KAI") = CDec(RowM("TEN_4_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 5
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_5_KAI") = CDec(RowM("TEN_5_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_5_KIN") = CDec(RowM("TEN_5_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_5_TURI") = CDec(RowM("TEN_5_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_5_KAI") = CDec(RowM("TEN_5_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 6
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_6_KAI") = CDec(RowM("TEN_6_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_6_KIN") = CDec(RowM("TEN_6_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_6_TURI") = CDec(RowM("TEN_6_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_6_KAI") = CDec(RowM("TEN_6_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 7
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_7_KAI") = CDec(RowM("TEN_7_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_7_KIN") = CDec(RowM("TEN_7_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_7_TURI") = CDec(RowM("TEN_7_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_7_KAI") = CDec(RowM("TEN_7_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 8
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_8_KAI") = CDec(RowM("TEN_8_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_8_KIN") = CDec(RowM("TEN_8_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_8_TURI") = CDec(RowM("TEN_8_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_8_KAI") = CDec(RowM("TEN_8_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 9
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_9_KAI") = CDec(RowM("TEN_9_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_9_KIN") = CDec(RowM("TEN_9_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_9_TURI") = CDec(RowM("TEN_9_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_9_KAI") = CDec(RowM("TEN_9_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 10
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_10_KAI") = CDec(RowM("TEN_10_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_10_KIN") = CDec(RowM("TEN_10_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_10_TURI") = CDec(RowM("TEN_10_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_10_KAI") = CDec(RowM("TEN_10_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 11
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_11_KAI") = CDec(RowM("TEN_11_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_11_KIN") = CDec(RowM("TEN_11_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_11_TURI") = CDec(RowM("TEN_11_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_11_KAI") = CDec(RowM("TEN_11_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 12
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_12_KAI") = CDec(RowM("TEN_12_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_12_KIN") = CDec(RowM("TEN_12_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_12_TURI") = CDec(RowM("TEN_12_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_12_KAI") = CDec(RowM("TEN_12_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 13
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_13_KAI") = CDec(RowM("TEN_13_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_13_KIN") = CDec(RowM("TEN_13_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_13_TURI") = CDec(RowM("TEN_13_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_13_KAI") = CDec(RowM("TEN_13_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 14
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_14_KAI") = CDec(RowM("TEN_14_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_14_KIN") = CDec(RowM("TEN_14_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_14_TURI") = CDec(RowM("TEN_14_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_14_KAI") = CDec(RowM("TEN_14_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 15
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_15_KAI") = CDec(RowM("TEN_15_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_15_KIN") = CDec(RowM("TEN_15_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_15_TURI") = CDec(RowM("TEN_15_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_15_KAI") = CDec(RowM("TEN_15_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 16
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_16_KAI") = CDec(RowM("TEN_16_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_16_KIN") = CDec(RowM("TEN_16_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_16_TURI") = CDec(RowM("TEN_16_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_16_KAI") = CDec(RowM("TEN_16_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 17
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_17_KAI") = CDec(RowM("TEN_17_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_17_KIN") = CDec(RowM("TEN_17_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_17_TURI") = CDec(RowM("TEN_17_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_17_KAI") = CDec(RowM("TEN_17_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 18
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_18_KAI") = CDec(RowM("TEN_18_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_18_KIN") = CDec(RowM("TEN_18_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_18_TURI") = CDec(RowM("TEN_18_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_18_KAI") = CDec(RowM("TEN_18_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            Case 19
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_19_KAI") = CDec(RowM("TEN_19_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_19_KIN") = CDec(RowM("TEN_19_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_19_TURI") = CDec(RowM("TEN_19_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_19_KAI") = CDec(RowM("TEN_19_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            ' Code 20 is the last TEN_ block. Any column name written here must exist in RowM's
            ' table, since the DataRow indexer raises ArgumentException for an unknown name.
            Case 20
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    RowM("TEN_20_KAI") = CDec(RowM("TEN_20_KAI")) + CInt(dROW("COUNT"))
                    RowM("TEN_20_KIN") = CDec(RowM("TEN_20_KIN")) + CDec(dROW("DATA1"))
                    RowM("TEN_20_TURI") = CDec(RowM("TEN_20_TURI")) + CDec(dROW("DATA2"))
                End If
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 93, 94
                    RowM("TEN_20_KAI") = CDec(RowM("TEN_20_KAI")) - CInt(dROW("COUNT")) * 2
                End Select
            ' Code 28 also accepts intKubn 28 and leaves out rows with intRegno 8888. DATA4 is
            ' added twice, to PNT_RETURN and to PNK_ADD: with DATA2 = 10, DATA3 = 0 and DATA4 = 5,
            ' PNT_ADD rises by 10 and both PNT_RETURN and PNK_ADD rise by 5.
            Case 28
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Or ModH2162MTF_Main.gItemData.intKubn = 28 Then
                    If ModH2162MTF_Main.gItemData.intRegno <> 8888 Then
                        RowM("PNT_RETURN") = CDec(RowM("PNT_RETURN")) + CDec(dROW("DATA4"))
                        RowM("PNT_ADD") = CDec(RowM("PNT_ADD")) + CDec(dROW("DATA2"))
                        RowM("PNT_ADJUSTMENT") = CDec(RowM("PNT_ADJUSTMENT")) + CDec(dROW("DATA3"))
                        RowM("PNK_ADD") = CDec(RowM("PNK_ADD")) + CDec(dROW("DATA4"))
                    End If
                End If
            Case 70
                If ModH2162MTF_Main.gItemData.intKubn = 1 Or ModH2162MTF_Main.gItemData.intKubn = 2 Then
                    ' Only a code 1 or 2 row whose TBL text is exactly "TRTZT" adds DATA1 to
                    ' MAEUKE_KIN; any other TBL value leaves it unchanged.
                    If CStr(dROW("TBL")) = "TRTZT" Then
                        RowM("MAEUKE_KIN") = CDec(RowM("MAEUKE_KIN")) + CDec(dROW("DATA1"))
                    End If
                End If
            ' Code 101 makes no intKubn test, so every 101 row with intDeldate 0 is counted. The
            ' CDec(DATA2) = 1 test sends DATA2 = 1 to the _1 columns and any other number to the
            ' _2 columns.
            Case 101
                '新消費税対応
                With dROW
                    '旧税率
                    If CDec(.Item("DATA2")) = 1 Then
                        ' Val reads the current total as a Double, so these sums use Double
                        ' arithmetic rather than Decimal. Example: DATA3 = 1000, DATA4 = 0, DATA5
                        ' = 80, DATA6 = 0 gives TAX +80, URI +1000, URIS +1080. A DATA6 of 20
                        ' moves 20 from URI to TAX and leaves URIS unchanged.
                        RowM("VAT_T_TAXABLE_TAX_1") = Val(RowM("VAT_T_TAXABLE_TAX_1")) + (CDec(.Item("DATA5")) + CDec(.Item("DATA6"))) '課税額
                        RowM("VAT_T_TAXABLE_URI_1") = Val(RowM("VAT_T_TAXABLE_URI_1")) + ((CDec(.Item("DATA3")) + CDec(.Item("DATA4"))) - CDec(.Item("DATA6"))) '売上額
                        RowM("VAT_T_TAXABLE_URIS_1") = Val(RowM("VAT_T_TAXABLE_URIS_1")) + (CDec(.Item("DATA3")) + CDec(.Item("DATA4")) + CDec(.Item("DATA5"))) '総売上額
                    Else
                        ' The _2 columns use the same formulas, so each call again raises URI +
                        ' TAX by exactly the URIS increment, DATA3 + DATA4 + DATA5.
                        RowM("VAT_T_TAXABLE_TAX_2") = Val(RowM("VAT_T_TAXABLE_TAX_2")) + (CDec(.Item("DATA5")) + CDec(.Item("DATA6"))) '課税額
                        RowM("VAT_T_TAXABLE_URI_2") = Val(RowM("VAT_T_TAXABLE_URI_2")) + ((CDec(.Item("DATA3")) + CDec(.Item("DATA4"))) - CDec(.Item("DATA6"))) '売上額
                        RowM("VAT_T_TAXABLE_URIS_2") = Val(RowM("VAT_T_TAXABLE_URIS_2")) + (CDec(.Item("DATA3")) + CDec(.Item("DATA4")) + CDec(.Item("DATA5"))) '総売上額
                    End If
                End With
            End Select
            '入　金
            If ModH2162MTF_Main.gItemData.intKubn = 23 Then
                ' 入金 rows (intKubn 23) use intDkubn as a slot from 1 to 10: COUNT goes to
                ' NYK_n_KAI and DATA1 to NYK_n_KIN, and any other slot is dropped. The TEN_
                ' branches above take only codes 1, 2, 93 and 94, so these rows land only in the
                ' NYK_ columns.
                Select Case ModH2162MTF_Main.gItemData.intDkubn
                Case 1
                    RowM("NYK_1_KAI") = CDec(RowM("NYK_1_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_1_KIN") = CDec(RowM("NYK_1_KIN")) + CDec(dROW("DATA1"))
                Case 2
                    RowM("NYK_2_KAI") = CDec(RowM("NYK_2_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_2_KIN") = CDec(RowM("NYK_2_KIN")) + CDec(dROW("DATA1"))
                Case 3
                    RowM("NYK_3_KAI") = CDec(RowM("NYK_3_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_3_KIN") = CDec(RowM("NYK_3_KIN")) + CDec(dROW("DATA1"))
                Case 4
                    RowM("NYK_4_KAI") = CDec(RowM("NYK_4_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_4_KIN") = CDec(RowM("NYK_4_KIN")) + CDec(dROW("DATA1"))
                Case 5
                    RowM("NYK_5_KAI") = CDec(RowM("NYK_5_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_5_KIN") = CDec(RowM("NYK_5_KIN")) + CDec(dROW("DATA1"))
                Case 6
                    RowM("NYK_6_KAI") = CDec(RowM("NYK_6_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_6_KIN") = CDec(RowM("NYK_6_KIN")) + CDec(dROW("DATA1"))
                Case 7
                    RowM("NYK_7_KAI") = CDec(RowM("NYK_7_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_7_KIN") = CDec(RowM("NYK_7_KIN")) + CDec(dROW("DATA1"))
                Case 8
                    RowM("NYK_8_KAI") = CDec(RowM("NYK_8_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_8_KIN") = CDec(RowM("NYK_8_KIN")) + CDec(dROW("DATA1"))
                Case 9
                    RowM("NYK_9_KAI") = CDec(RowM("NYK_9_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_9_KIN") = CDec(RowM("NYK_9_KIN")) + CDec(dROW("DATA1"))
                Case 10
                    RowM("NYK_10_KAI") = CDec(RowM("NYK_10_KAI")) + CInt(dROW("COUNT"))
                    RowM("NYK_10_KIN") = CDec(RowM("NYK_10_KIN")) + CDec(dROW("DATA1"))
                End Select
            End If
            '出　金
            If ModH2162MTF_Main.gItemData.intKubn = 24 Then
                ' 出金 rows (intKubn 24) follow the 入金 pattern into the SYK_n_ columns, with the
                ' same 1 to 10 range and the same COUNT/DATA1 pairing.
                Select Case ModH2162MTF_Main.gItemData.intDkubn
                Case 1
                    RowM("SYK_1_KAI") = CDec(RowM("SYK_1_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_1_KIN") = CDec(RowM("SYK_1_KIN")) + CDec(dROW("DATA1"))
                Case 2
                    RowM("SYK_2_KAI") = CDec(RowM("SYK_2_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_2_KIN") = CDec(RowM("SYK_2_KIN")) + CDec(dROW("DATA1"))
                Case 3
                    RowM("SYK_3_KAI") = CDec(RowM("SYK_3_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_3_KIN") = CDec(RowM("SYK_3_KIN")) + CDec(dROW("DATA1"))
                Case 4
                    RowM("SYK_4_KAI") = CDec(RowM("SYK_4_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_4_KIN") = CDec(RowM("SYK_4_KIN")) + CDec(dROW("DATA1"))
                Case 5
                    RowM("SYK_5_KAI") = CDec(RowM("SYK_5_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_5_KIN") = CDec(RowM("SYK_5_KIN")) + CDec(dROW("DATA1"))
                Case 6
                    RowM("SYK_6_KAI") = CDec(RowM("SYK_6_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_6_KIN") = CDec(RowM("SYK_6_KIN")) + CDec(dROW("DATA1"))
                Case 7
                    RowM("SYK_7_KAI") = CDec(RowM("SYK_7_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_7_KIN") = CDec(RowM("SYK_7_KIN")) + CDec(dROW("DATA1"))
                Case 8
                    RowM("SYK_8_KAI") = CDec(RowM("SYK_8_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_8_KIN") = CDec(RowM("SYK_8_KIN")) + CDec(dROW("DATA1"))
                Case 9
                    RowM("SYK_9_KAI") = CDec(RowM("SYK_9_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_9_KIN") = CDec(RowM("SYK_9_KIN")) + CDec(dROW("DATA1"))
                Case 10
                    RowM("SYK_10_KAI") = CDec(RowM("SYK_10_KAI")) + CInt(dROW("COUNT"))
                    RowM("SYK_10_KIN") = CDec(RowM("SYK_10_KIN")) + CDec(dROW("DATA1"))
                End Select
            End If
            '統計品種(在庫関連)
            If ModH2162MTF_Main.gItemData.intKubn = 25 And ModH2162MTF_Main.gItemData.intDkubn = 25 Then
                ' Only the pair intKubn 25 with intDkubn 25 counts here. DATA13, which feeds
                ' ZAI_KF_KIN, is the only DATA column above 11 that this method reads.
                RowM("ZAI_S_KAI") = CDec(RowM("ZAI_S_KAI")) + CInt(dROW("COUNT"))
                RowM("ZAI_J_KIN") = CDec(RowM("ZAI_J_KIN")) + CDec(dROW("DATA1"))
                RowM("ZAI_K_KIN") = CDec(RowM("ZAI_K_KIN")) + CDec(dROW("DATA2"))
                RowM("ZAI_KF_KIN") = CDec(RowM("ZAI_KF_KIN")) + CDec(dROW("DATA13"))
            End If
            '掛金回収
            If ModH2162MTF_Main.gItemData.intKubn = 27 And ModH2162MTF_Main.gItemData.intDkubn = 0 Then
                ' intKubn 27 counts only with intDkubn 0 and takes DATA3 rather than DATA1. The
                ' intDkubn 0 branch above adds nothing for 27, so this is its only effect.
                RowM("ZAI_291_KIN") = CDec(RowM("ZAI_291_KIN")) + CDec(dROW("DATA3"))
            End If
            '他会計
            If ModH2162MTF_Main.gItemData.intKubn = 30 And ModH2162MTF_Main.gItemData.intDkubn = 31 Then
                ' Code 30 counts only when intDkubn is 31, adding DATA1 to ZAI_30_KIN; with any
                ' other intDkubn, code 30 rows are ignored.
                RowM("ZAI_30_KIN") = CDec(RowM("ZAI_30_KIN")) + CDec(dROW("DATA1"))
            End If
        End If

        '取消中止票の合計
        If ModH2162MTF_Main.gintIni取消中止 = 1 Then
            ' This block runs whatever intDeldate is, so a 93 or 94 row with intDeldate 0 changes
            ' both the twice-COUNT reversals above and the VOID counts here. With COUNT = 3 and
            ' code 93, URI_TOTAL_URI_KAI falls by 6 and VOID1_KAI rises by 3.
            If ModH2162MTF_Main.gItemData.intDkubn = 0 Then
                Select Case ModH2162MTF_Main.gItemData.intKubn
                Case 91
                    ' All four codes add COUNT to their KAI column. Codes 91 and 93 add DATA3 to
                    ' their KIN column while 92 and 94 subtract it, so DATA3 = 500 gives
                    ' CANCEL1_KIN +500 but CANCEL2_KIN -500.
                    RowM("CANCEL1_KAI") = CDec(RowM("CANCEL1_KAI")) + CInt(dROW("COUNT"))
                    RowM("CANCEL1_KIN") = CDec(RowM("CANCEL1_KIN")) + CDec(dROW("DATA3"))
                Case 92
                    RowM("CANCEL2_KAI") = CDec(RowM("CANCEL2_KAI")) + CInt(dROW("COUNT"))
                    RowM("CANCEL2_KIN") = CDec(RowM("CANCEL2_KIN")) - CDec(dROW("DATA3"))
                Case 93
                    RowM("VOID1_KAI") = CDec(RowM("VOID1_KAI")) + CInt(dROW("COUNT"))
                    RowM("VOID1_KIN") = CDec(RowM("VOID1_KIN")) + CDec(dROW("DATA3"))
                Case 94
                    RowM("VOID2_KAI") = CDec(RowM("VOID2_KAI")) + CInt(dROW("COUNT"))
                    RowM("VOID2_KIN") = CDec(RowM("VOID2_KIN")) - CDec(dROW("DATA3"))
                End Select
            End If
        End If

    End Sub

End Class
