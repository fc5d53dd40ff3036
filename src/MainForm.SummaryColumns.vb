' Builds the column layout of the shared summary table gdtbMain and then accumulates source rows
' into it. Each Add…Columns method appends a fixed group of columns, nearly all Decimal with a
' default of 0, and must run before rows arrive. On the backup path, subdtbDataBO_To_dtbMain_Syori
' walks a table and hands each row to subRowMainBO_Syori. That method picks up to three summary
' rows keyed by TENPO and REGNO, chosen by global flags, and creates any that are missing.
' subMainBO_Update then adds quantity and amount into a zone-specific BOUT pair and a 9999 total,
' with gItemData as shared state throughout.
Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	''' <summary>
	''' 入金ﾃﾞｰﾀﾃｰﾌﾞﾙを作成する
	''' </summary>
	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	Sub AddDepositColumns()

		' Adds ten numbered pairs, NYK_1 to NYK_10, each a _KAI and a _KIN Decimal column.
		' Columns.Add throws if the name already exists, so this runs once per table layout. The
		' default of 0 makes rows from NewRow start at zero rather than DBNull, so later CDec
		' additions do not fail on them.
		With gdtbMain
			.Columns.Add("NYK_1_KAI", GetType(System.Decimal))
			.Columns("NYK_1_KAI").DefaultValue = 0
			.Columns.Add("NYK_1_KIN", GetType(System.Decimal))
			.Columns("NYK_1_KIN").DefaultValue = 0

			.Columns.Add("NYK_2_KAI", GetType(System.Decimal))
			.Columns("NYK_2_KAI").DefaultValue = 0
			.Columns.Add("NYK_2_KIN", GetType(System.Decimal))
			.Columns("NYK_2_KIN").DefaultValue = 0

			.Columns.Add("NYK_3_KAI", GetType(System.Decimal))
			.Columns("NYK_3_KAI").DefaultValue = 0
			.Columns.Add("NYK_3_KIN", GetType(System.Decimal))
			.Columns("NYK_3_KIN").DefaultValue = 0

			.Columns.Add("NYK_4_KAI", GetType(System.Decimal))
			.Columns("NYK_4_KAI").DefaultValue = 0
			.Columns.Add("NYK_4_KIN", GetType(System.Decimal))
			.Columns("NYK_4_KIN").DefaultValue = 0

			.Columns.Add("NYK_5_KAI", GetType(System.Decimal))
			.Columns("NYK_5_KAI").DefaultValue = 0
			.Columns.Add("NYK_5_KIN", GetType(System.Decimal))
			.Columns("NYK_5_KIN").DefaultValue = 0

			.Columns.Add("NYK_6_KAI", GetType(System.Decimal))
			.Columns("NYK_6_KAI").DefaultValue = 0
			.Columns.Add("NYK_6_KIN", GetType(System.Decimal))
			.Columns("NYK_6_KIN").DefaultValue = 0

			.Columns.Add("NYK_7_KAI", GetType(System.Decimal))
			.Columns("NYK_7_KAI").DefaultValue = 0
			.Columns.Add("NYK_7_KIN", GetType(System.Decimal))
			.Columns("NYK_7_KIN").DefaultValue = 0

			.Columns.Add("NYK_8_KAI", GetType(System.Decimal))
			.Columns("NYK_8_KAI").DefaultValue = 0
			.Columns.Add("NYK_8_KIN", GetType(System.Decimal))
			.Columns("NYK_8_KIN").DefaultValue = 0

			.Columns.Add("NYK_9_KAI", GetType(System.Decimal))
			.Columns("NYK_9_KAI").DefaultValue = 0
			.Columns.Add("NYK_9_KIN", GetType(System.Decimal))
			.Columns("NYK_9_KIN").DefaultValue = 0

			.Columns.Add("NYK_10_KAI", GetType(System.Decimal))
			.Columns("NYK_10_KAI").DefaultValue = 0
			.Columns.Add("NYK_10_KIN", GetType(System.Decimal))
			.Columns("NYK_10_KIN").DefaultValue = 0

		End With

	End Sub
    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	''' <summary>
	''' 出金ﾃﾞｰﾀﾃｰﾌﾞﾙを作成する
	''' </summary>
	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	Sub AddWithdrawalColumns()

		' Mirrors the deposit layout with SYK_1 to SYK_10 _KAI/_KIN pairs, again Decimal with
		' default 0, under the same run-once rule.
		With gdtbMain
			.Columns.Add("SYK_1_KAI", GetType(System.Decimal))
			.Columns("SYK_1_KAI").DefaultValue = 0
			.Columns.Add("SYK_1_KIN", GetType(System.Decimal))
			.Columns("SYK_1_KIN").DefaultValue = 0

			.Columns.Add("SYK_2_KAI", GetType(System.Decimal))
			.Columns("SYK_2_KAI").DefaultValue = 0
			.Columns.Add("SYK_2_KIN", GetType(System.Decimal))
			.Columns("SYK_2_KIN").DefaultValue = 0

			.Columns.Add("SYK_3_KAI", GetType(System.Decimal))
			.Columns("SYK_3_KAI").DefaultValue = 0
			.Columns.Add("SYK_3_KIN", GetType(System.Decimal))
			.Columns("SYK_3_KIN").DefaultValue = 0

			.Columns.Add("SYK_4_KAI", GetType(System.Decimal))
			.Columns("SYK_4_KAI").DefaultValue = 0
			.Columns.Add("SYK_4_KIN", GetType(System.Decimal))
			.Columns("SYK_4_KIN").DefaultValue = 0

			.Columns.Add("SYK_5_KAI", GetType(System.Decimal))
			.Columns("SYK_5_KAI").DefaultValue = 0
			.Columns.Add("SYK_5_KIN", GetType(System.Decimal))
			.Columns("SYK_5_KIN").DefaultValue = 0

			.Columns.Add("SYK_6_KAI", GetType(System.Decimal))
			.Columns("SYK_6_KAI").DefaultValue = 0
			.Columns.Add("SYK_6_KIN", GetType(System.Decimal))
			.Columns("SYK_6_KIN").DefaultValue = 0

			.Columns.Add("SYK_7_KAI", GetType(System.Decimal))
			.Columns("SYK_7_KAI").DefaultValue = 0
			.Columns.Add("SYK_7_KIN", GetType(System.Decimal))
			.Columns("SYK_7_KIN").DefaultValue = 0

			.Columns.Add("SYK_8_KAI", GetType(System.Decimal))
			.Columns("SYK_8_KAI").DefaultValue = 0
			.Columns.Add("SYK_8_KIN", GetType(System.Decimal))
			.Columns("SYK_8_KIN").DefaultValue = 0

			.Columns.Add("SYK_9_KAI", GetType(System.Decimal))
			.Columns("SYK_9_KAI").DefaultValue = 0
			.Columns.Add("SYK_9_KIN", GetType(System.Decimal))
			.Columns("SYK_9_KIN").DefaultValue = 0

			.Columns.Add("SYK_10_KAI", GetType(System.Decimal))
			.Columns("SYK_10_KAI").DefaultValue = 0
			.Columns.Add("SYK_10_KIN", GetType(System.Decimal))
			.Columns("SYK_10_KIN").DefaultValue = 0

		End With

	End Sub
    '・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	''' <summary>
	''' 消費税計算ﾃﾞｰﾀﾃｰﾌﾞﾙを作成する
	''' </summary>
	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	Sub AddTaxColumns()

		' Two parallel triples, VAT_T_ and VAT_N_, each with _URI, _TAX and _URIS columns, all
		' starting at 0.
		With gdtbMain
			.Columns.Add("VAT_T_TAXABLE_URI", GetType(System.Decimal))
			.Columns("VAT_T_TAXABLE_URI").DefaultValue = 0
			.Columns.Add("VAT_T_TAXABLE_TAX", GetType(System.Decimal))
			.Columns("VAT_T_TAXABLE_TAX").DefaultValue = 0
			.Columns.Add("VAT_T_TAXABLE_URIS", GetType(System.Decimal))
			.Columns("VAT_T_TAXABLE_URIS").DefaultValue = 0
			.Columns.Add("VAT_N_TAXABLE_URI", GetType(System.Decimal))
			.Columns("VAT_N_TAXABLE_URI").DefaultValue = 0
			.Columns.Add("VAT_N_TAXABLE_TAX", GetType(System.Decimal))
			.Columns("VAT_N_TAXABLE_TAX").DefaultValue = 0
			.Columns.Add("VAT_N_TAXABLE_URIS", GetType(System.Decimal))
			.Columns("VAT_N_TAXABLE_URIS").DefaultValue = 0

		End With

	End Sub
	'・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	''' <summary>
	''' 生産性分析ﾃﾞｰﾀﾃｰﾌﾞﾙを作成する
	''' </summary>
	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	Sub AddProductivityColumns()

		' Three groups of the same five measures (URI, KOSU, KYAKU, K_TANKA, A_TANKA): unsuffixed,
		' suffix 0 and suffix 1, fifteen Decimal columns in all.
		With gdtbMain
			.Columns.Add("PDC_URI", GetType(System.Decimal))
			.Columns("PDC_URI").DefaultValue = 0
			.Columns.Add("PDC_KOSU", GetType(System.Decimal))
			.Columns("PDC_KOSU").DefaultValue = 0
			.Columns.Add("PDC_KYAKU", GetType(System.Decimal))
			.Columns("PDC_KYAKU").DefaultValue = 0
			.Columns.Add("PDC_K_TANKA", GetType(System.Decimal))
			.Columns("PDC_K_TANKA").DefaultValue = 0
			.Columns.Add("PDC_A_TANKA", GetType(System.Decimal))
			.Columns("PDC_A_TANKA").DefaultValue = 0

			.Columns.Add("PDC_URI0", GetType(System.Decimal))
			.Columns("PDC_URI0").DefaultValue = 0
			.Columns.Add("PDC_KOSU0", GetType(System.Decimal))
			.Columns("PDC_KOSU0").DefaultValue = 0
			.Columns.Add("PDC_KYAKU0", GetType(System.Decimal))
			.Columns("PDC_KYAKU0").DefaultValue = 0
			.Columns.Add("PDC_K_TANKA0", GetType(System.Decimal))
			.Columns("PDC_K_TANKA0").DefaultValue = 0
			.Columns.Add("PDC_A_TANKA0", GetType(System.Decimal))
			.Columns("PDC_A_TANKA0").DefaultValue = 0

			.Columns.Add("PDC_URI1", GetType(System.Decimal))
			.Columns("PDC_URI1").DefaultValue = 0
			.Columns.Add("PDC_KOSU1", GetType(System.Decimal))
			.Columns("PDC_KOSU1").DefaultValue = 0
			.Columns.Add("PDC_KYAKU1", GetType(System.Decimal))
			.Columns("PDC_KYAKU1").DefaultValue = 0
			.Columns.Add("PDC_K_TANKA1", GetType(System.Decimal))
			.Columns("PDC_K_TANKA1").DefaultValue = 0
			.Columns.Add("PDC_A_TANKA1", GetType(System.Decimal))
			.Columns("PDC_A_TANKA1").DefaultValue = 0

		End With

	End Sub
	'・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	''' <summary>
	''' ポイント分析ﾃﾞｰﾀﾃｰﾌﾞﾙを作成する
	''' </summary>
	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	Sub AddPointColumns()

		With gdtbMain
			.Columns.Add("PNT_ISSUE", GetType(System.Decimal))
			.Columns("PNT_ISSUE").DefaultValue = 0

			.Columns.Add("PNT_ADD", GetType(System.Decimal))
			.Columns("PNT_ADD").DefaultValue = 0
			.Columns.Add("PNT_ADJUSTMENT", GetType(System.Decimal))
			.Columns("PNT_ADJUSTMENT").DefaultValue = 0

			.Columns.Add("PNT_RETURN", GetType(System.Decimal))
			.Columns("PNT_RETURN").DefaultValue = 0

			.Columns.Add("PNT_KURI", GetType(System.Decimal))
			.Columns("PNT_KURI").DefaultValue = 0

			.Columns.Add("PNT_ZAN", GetType(System.Decimal))
			.Columns("PNT_ZAN").DefaultValue = 0


			.Columns.Add("PNK_KURI", GetType(System.Decimal))
			.Columns("PNK_KURI").DefaultValue = 0
			.Columns.Add("PNK_ADD", GetType(System.Decimal))
			.Columns("PNK_ADD").DefaultValue = 0
			.Columns.Add("PNK_USE", GetType(System.Decimal))
			.Columns("PNK_USE").DefaultValue = 0
			.Columns.Add("PNK_ZAN", GetType(System.Decimal))
			.Columns("PNK_ZAN").DefaultValue = 0

			.Columns.Add("POINT_LOSE", GetType(System.Decimal))
			.Columns("POINT_LOSE").DefaultValue = 0
			.Columns.Add("POINT_VALID", GetType(System.Decimal))
			.Columns("POINT_VALID").DefaultValue = 0

			' These _1 and _2 variants have names distinct from the columns of AddTaxColumns, so
			' both methods can run on the same table without a duplicate-name exception.
			.Columns.Add("VAT_T_TAXABLE_TAX_1", GetType(System.Decimal))
			.Columns("VAT_T_TAXABLE_TAX_1").DefaultValue = 0
			.Columns.Add("VAT_T_TAXABLE_TAX_2", GetType(System.Decimal))
			.Columns("VAT_T_TAXABLE_TAX_2").DefaultValue = 0
			' The two rate columns are String with an empty default, unlike every other column
			' added here. Code reading them cannot treat them as numbers, because CDec on an empty
			' string throws.
			.Columns.Add("VAT_T_TAX_RATE_1", GetType(System.String))
			.Columns("VAT_T_TAX_RATE_1").DefaultValue = ""
			.Columns.Add("VAT_T_TAX_RATE_2", GetType(System.String))
			.Columns("VAT_T_TAX_RATE_2").DefaultValue = ""
			.Columns.Add("VAT_T_TAXABLE_URI_1", GetType(System.Decimal))
			.Columns("VAT_T_TAXABLE_URI_1").DefaultValue = 0
			.Columns.Add("VAT_T_TAXABLE_URI_2", GetType(System.Decimal))
			.Columns("VAT_T_TAXABLE_URI_2").DefaultValue = 0
			.Columns.Add("VAT_T_TAXABLE_URIS_1", GetType(System.Decimal))
			.Columns("VAT_T_TAXABLE_URIS_1").DefaultValue = 0
			.Columns.Add("VAT_T_TAXABLE_URIS_2", GetType(System.Decimal))
			.Columns("VAT_T_TAXABLE_URIS_2").DefaultValue = 0

		End With

	End Sub
	'・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	''' <summary>
	''' ﾊﾞｯｸｱｯﾌﾟのﾃﾞｰﾀを集計ﾃｰﾌﾞﾙに移す
	''' </summary>
	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	Private Sub subdtbDataBO_To_dtbMain_Syori(ByVal dtbWorkBO As DataTable)
		Dim intCnt As Integer

		' Rows are handed over in table order, one at a time. An empty table leaves gdtbMain
		' untouched.
		For intCnt = 0 To dtbWorkBO.Rows.Count - 1
			Call subRowMainBO_Syori(dtbWorkBO.Rows(intCnt))
		Next intCnt
	End Sub
	'・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	''' <summary>
	''' ﾊﾞｯｸｱｯﾌﾟﾃﾞｰﾀをMainに集計する
	''' </summary>
	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	Private Sub subRowMainBO_Syori(ByVal dROW As DataRow)
		Dim Key(1) As Object
		Dim RowM As DataRow

		' gItemData is shared state overwritten here and again below. After this method runs with
		' the store or all-store flag set, it holds 9999 or 99999 rather than the source row's
		' values.
		gItemData.intTENPO = CInt(dROW("GTENPO"))
		gItemData.intRegno = CInt(dROW("GREGNO"))
		' Register-level row. Register 8888 is skipped here, yet the same source row still counts
		' toward the store and all-store rows below.
		If gblnItemRegno = True Then
			If gItemData.intRegno <> 8888 Then
				Key(0) = gItemData.intTENPO
				Key(1) = gItemData.intRegno
				' Find with a two-value key only works if gdtbMain has a two-column primary key in
				' TENPO, REGNO order; otherwise it throws.
				RowM = gdtbMain.Rows.Find(Key)
				If RowM Is Nothing Then
					' The new row gets its key and totals while still detached and is added only
					' afterwards. A row whose zone is not found is still added, holding only its
					' defaults.
					RowM = gdtbMain.NewRow
					RowM.Item("TENPO") = gItemData.intTENPO
					RowM.Item("REGNO") = gItemData.intRegno
					Call subMainBO_Update(dROW, RowM)
					gdtbMain.Rows.Add(RowM)
				Else
					Call subMainBO_Update(dROW, RowM)
				End If
			End If
		End If
		' Store total row: REGNO becomes 9999 while TENPO keeps the source row's store, since only
		' intRegno is reassigned.
		If gblnItemTenpo = True Then
			gItemData.intRegno = 9999
			Key(0) = gItemData.intTENPO
			Key(1) = gItemData.intRegno
			RowM = gdtbMain.Rows.Find(Key)
			If RowM Is Nothing Then
				RowM = gdtbMain.NewRow
				RowM.Item("TENPO") = gItemData.intTENPO
				RowM.Item("REGNO") = gItemData.intRegno
				Call subMainBO_Update(dROW, RowM)
				gdtbMain.Rows.Add(RowM)
			Else
				Call subMainBO_Update(dROW, RowM)
			End If
		End If
		' Grand total row (99999, 9999). For example, a row with GTENPO 12 and GREGNO 3, with all
		' three flags set, updates (12, 3), (12, 9999) and (99999, 9999) with the same quantity
		' and amount.
		If gblnAllTenpo = True Then
			gItemData.intTENPO = 99999
			gItemData.intRegno = 9999
			Key(0) = gItemData.intTENPO
			Key(1) = gItemData.intRegno
			RowM = gdtbMain.Rows.Find(Key)
			If RowM Is Nothing Then
				RowM = gdtbMain.NewRow
				RowM.Item("TENPO") = gItemData.intTENPO
				RowM.Item("REGNO") = gItemData.intRegno
				Call subMainBO_Update(dROW, RowM)
				gdtbMain.Rows.Add(RowM)
			Else
				Call subMainBO_Update(dROW, RowM)
			End If
		End If
	End Sub
	'・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	''' <summary>
	''' Mainﾃﾞｰﾀｰﾃｰﾌﾞﾙ更新
	''' </summary>
	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	Private Sub subMainBO_Update(ByVal dROW As DataRow, ByRef RowM As DataRow)
		Dim gzROW As DataRow

		' The single-value Find needs a one-column primary key on gdtbZone. An unknown GZONE
		' leaves RowM unchanged, including its 9999 total.
		gzROW = gdtbZone.Rows.Find(CInt(dROW("GZONE")))
		If gzROW Is Nothing Then
			Exit Sub
		End If

		' NUM 1 to 9 selects one BOUT pair: _K takes KOSU and _A takes URKEI. For example, NUM 2
		' with KOSU 5 and URKEI 1000 adds 5 to BOUT_9100_K and 1000 to BOUT_9100_A. It then adds
		' the same 5 and 1000 to the 9999 pair.
		Select Case CInt(gzROW("NUM"))
			Case 1
				' Each CDec on the current value requires the BOUT column to hold a number, not
				' DBNull, or the conversion throws.
				RowM("BOUT_9009_K") = CDec(RowM("BOUT_9009_K")) + CDec(dROW("KOSU"))
				RowM("BOUT_9009_A") = CDec(RowM("BOUT_9009_A")) + CDec(dROW("URKEI"))
			Case 2
				RowM("BOUT_9100_K") = CDec(RowM("BOUT_9100_K")) + CDec(dROW("KOSU"))
				RowM("BOUT_9100_A") = CDec(RowM("BOUT_9100_A")) + CDec(dROW("URKEI"))
			Case 3
				RowM("BOUT_9108_K") = CDec(RowM("BOUT_9108_K")) + CDec(dROW("KOSU"))
				RowM("BOUT_9108_A") = CDec(RowM("BOUT_9108_A")) + CDec(dROW("URKEI"))
			Case 4
				RowM("BOUT_9109_K") = CDec(RowM("BOUT_9109_K")) + CDec(dROW("KOSU"))
				RowM("BOUT_9109_A") = CDec(RowM("BOUT_9109_A")) + CDec(dROW("URKEI"))
			Case 5
				RowM("BOUT_6938_K") = CDec(RowM("BOUT_6938_K")) + CDec(dROW("KOSU"))
				RowM("BOUT_6938_A") = CDec(RowM("BOUT_6938_A")) + CDec(dROW("URKEI"))
			Case 6
				RowM("BOUT_3978_K") = CDec(RowM("BOUT_3978_K")) + CDec(dROW("KOSU"))
				RowM("BOUT_3978_A") = CDec(RowM("BOUT_3978_A")) + CDec(dROW("URKEI"))
			Case 7
				RowM("BOUT_9018_K") = CDec(RowM("BOUT_9018_K")) + CDec(dROW("KOSU"))
				RowM("BOUT_9018_A") = CDec(RowM("BOUT_9018_A")) + CDec(dROW("URKEI"))
			Case 8
				RowM("BOUT_9519_K") = CDec(RowM("BOUT_9519_K")) + CDec(dROW("KOSU"))
				RowM("BOUT_9519_A") = CDec(RowM("BOUT_9519_A")) + CDec(dROW("URKEI"))
			Case 9
				RowM("BOUT_9529_K") = CDec(RowM("BOUT_9529_K")) + CDec(dROW("KOSU"))
				RowM("BOUT_9529_A") = CDec(RowM("BOUT_9529_A")) + CDec(dROW("URKEI"))
			' Leaving here skips the total as well, so BOUT_9999 sums only zones whose NUM is 1 to
			' 9.
			Case Else
				Exit Sub
		End Select

		' Running total across all recognised zones, updated after the zone pair for every row
		' that reached this point.
		RowM("BOUT_9999_K") = CDec(RowM("BOUT_9999_K")) + CDec(dROW("KOSU"))
		RowM("BOUT_9999_A") = CDec(RowM("BOUT_9999_A")) + CDec(dROW("URKEI"))

	End Sub
	'・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	''' <summary>
	''' Nのﾃﾞｰﾀを集計ﾃｰﾌﾞﾙに移す
	''' </summary>
	'''・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・・
	Private Sub subdtbDataN_To_dtbMain_Syori()
		Dim intCnt As Integer


		' Rows of the shared gdtbWorkN table go, in order, to subRowMainN_Syori. Unlike the backup
		' path, the table is read from the shared field rather than passed in.
		For intCnt = 0 To gdtbWorkN.Rows.Count - 1
			Call subRowMainN_Syori(gdtbWorkN.Rows(intCnt))
		Next intCnt

	End Sub
End Class
