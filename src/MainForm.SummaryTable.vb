' Defines the column layout of gdtbMain, a DataTable shared across the MainForm partial class,
' before any summary rows are put into it. subMainDataTable_Set empties the table and adds the two
' Int32 columns TENPO and REGNO as a composite primary key. It then calls the group builders in a
' fixed order and finally appends the cancel, void, MEN_ and BOUT_ columns itself. Every column
' added in this file gets a DefaultValue of 0, so rows made by NewRow start with zeros instead of
' DBNull. The three Public builders only append columns, and none of them clears or checks the
' table first.
Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '****************************************************************
    'メイン集計用テーブル設定
    '****************************************************************
    Private Sub subMainDataTable_Set()

        ' wCol1 and wCol2 keep the DataColumn objects returned by Columns.Add, so the key array
        ' can be filled without looking the columns up by name again.
        Dim wCol1 As DataColumn
        Dim wCol2 As DataColumn
        ' Dim wKey(1) gives a two-element array with indexes 0 and 1, one slot per key column, and
        ' PrimaryKey takes the columns in that order.
        Dim wKey(1) As DataColumn

        ' Clear deletes rows only, so the existing columns and the primary key stay in place. The
        ' Add calls that follow need a table with no columns of these names yet, because
        ' DataColumnCollection.Add raises DuplicateNameException for a name already present.
        ' Running this method twice on the same table therefore stops at TENPO.
        gdtbMain.Clear()

        ' System.Type.GetType with a core-library type name resolves to the same type as
        ' GetType(Integer). TENPO and REGNO are Int32, while the other columns in this file are
        ' Decimal, with ZAI_S_KAI as the one other Int32.
        wCol1 = gdtbMain.Columns.Add("TENPO", System.Type.GetType("System.Int32"))
        wCol2 = gdtbMain.Columns.Add("REGNO", System.Type.GetType("System.Int32"))

        ' The zero defaults apply to rows created by NewRow. Because both are key columns, two
        ' rows left at their defaults would both carry the key (0, 0), and the second would be
        ' rejected.
        gdtbMain.Columns("TENPO").DefaultValue = 0
        gdtbMain.Columns("REGNO").DefaultValue = 0

        wKey(0) = wCol1

        wKey(1) = wCol2

        ' Setting PrimaryKey makes the pair (TENPO, REGNO) unique and non-null, and lets a row be
        ' fetched with Rows.Find(New Object() {tenpo, regno}) in that order. For example, rows (1,
        ' 1) and (1, 2) may coexist, but adding another (1, 1) raises ConstraintException. Only
        ' the pair must be unique, so one TENPO may appear with many REGNO values.
        gdtbMain.PrimaryKey = wKey


        ' Each builder appends to the end of the column collection, so column ordinals follow call
        ' order: TENPO is ordinal 0, REGNO is 1 and URI_TOTAL_URI_KAI is 2. Any access by ordinal
        ' rather than by name depends on keeping this sequence unchanged.
        subﾃﾞｰﾀﾃｰﾌﾞﾙ純売上()
        subﾃﾞｰﾀﾃｰﾌﾞﾙﾃﾝﾀﾞｰ()
        subﾃﾞｰﾀﾃｰﾌﾞﾙ在高()
        ' Whatever columns these five calls add are placed after MAEUKE_KIN and before CANCEL1_KAI
        ' in ordinal order, because they run between subﾃﾞｰﾀﾃｰﾌﾞﾙ在高 and the CANCEL block.
        AddDepositColumns()
        AddWithdrawalColumns()
        AddTaxColumns()
        AddProductivityColumns()
        AddPointColumns()

        'キャンセル戻し
        gdtbMain.Columns.Add("CANCEL1_KAI", System.Type.GetType("System.Decimal"))
        ' Each DefaultValue is set right after its Add by looking the column up by name again. The
        ' literal 0 is an Integer, and DataColumn converts a default to the column's DataType, so
        ' new rows read back as Decimal 0.
        gdtbMain.Columns("CANCEL1_KAI").DefaultValue = 0
        ' Columns ending in _KAI are Decimal just like those ending in _KIN, so both members of a
        ' pair can be summed with the same Decimal arithmetic and no Integer conversion.
        gdtbMain.Columns.Add("CANCEL1_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("CANCEL1_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("CANCEL2_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("CANCEL2_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("CANCEL2_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("CANCEL2_KIN").DefaultValue = 0

        'ボイド戻し
        gdtbMain.Columns.Add("VOID1_KAI", System.Type.GetType("System.Decimal"))
        ' The VOID block has the same layout as the CANCEL block: two numbered sets, each a _KAI
        ' and _KIN pair, four columns in all.
        gdtbMain.Columns("VOID1_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("VOID1_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("VOID1_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("VOID2_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("VOID2_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("VOID2_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("VOID2_KIN").DefaultValue = 0

        '2015.02.04
        '値引き回数、返品点数、返品金額を追加

        '返品ボタン回数
        gdtbMain.Columns.Add("MEN_KAI", System.Type.GetType("System.Decimal"))
        ' The nine MEN_ columns form three sets (no suffix, _TEN1 and _TENX), each added as _KAI,
        ' _TAI and _KIN in that order. This is the only place in the file where a _TAI column
        ' appears.
        gdtbMain.Columns("MEN_KAI").DefaultValue = 0
        '返品点数
        gdtbMain.Columns.Add("MEN_TAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("MEN_TAI").DefaultValue = 0
        '返品金額
        gdtbMain.Columns.Add("MEN_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("MEN_KIN").DefaultValue = 0
        '返品ボタン回数  店内1
        gdtbMain.Columns.Add("MEN_KAI_TEN1", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("MEN_KAI_TEN1").DefaultValue = 0
        '返品点数  店内1
        gdtbMain.Columns.Add("MEN_TAI_TEN1", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("MEN_TAI_TEN1").DefaultValue = 0
        '返品金額  店内1
        gdtbMain.Columns.Add("MEN_KIN_TEN1", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("MEN_KIN_TEN1").DefaultValue = 0
        '返品ボタン回数  店内全計
        gdtbMain.Columns.Add("MEN_KAI_TENX", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("MEN_KAI_TENX").DefaultValue = 0
        '返品点数  店内全計
        gdtbMain.Columns.Add("MEN_TAI_TENX", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("MEN_TAI_TENX").DefaultValue = 0
        '返品金額  店内全計
        gdtbMain.Columns.Add("MEN_KIN_TENX", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("MEN_KIN_TENX").DefaultValue = 0
        '外貨返品
        gdtbMain.Columns.Add("BOUT_9999_K", System.Type.GetType("System.Decimal"))
        ' The BOUT_ columns come in pairs sharing a four-digit code, one ending _K and one _A.
        ' Both members are Decimal with a zero default, so a pair is always present together.
        gdtbMain.Columns("BOUT_9999_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_9999_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9999_A").DefaultValue = 0
        '会員券（出金）
        gdtbMain.Columns.Add("BOUT_9009_K", System.Type.GetType("System.Decimal"))
        ' The same _K then _A order is kept for every code, so the _A column of a code always sits
        ' directly after its _K column.
        gdtbMain.Columns("BOUT_9009_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_9009_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9009_A").DefaultValue = 0
        '図書券（出金）
        gdtbMain.Columns.Add("BOUT_9100_K", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9100_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_9100_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9100_A").DefaultValue = 0
        '株主優待
        gdtbMain.Columns.Add("BOUT_9108_K", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9108_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_9108_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9108_A").DefaultValue = 0
        ' BOUT_9109 follows the 9108 pair under the same heading comment and uses the same _K/_A
        ' layout, giving four columns under that heading.
        gdtbMain.Columns.Add("BOUT_9109_K", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9109_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_9109_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9109_A").DefaultValue = 0

        '会議費、委託費、特殊費コード対応
        gdtbMain.Columns.Add("BOUT_6938_K", System.Type.GetType("System.Decimal"))
        ' Two codes, 6938 and 3978, are added under one heading, each as its own _K/_A pair.
        gdtbMain.Columns("BOUT_6938_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_6938_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_6938_A").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_3978_K", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_3978_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_3978_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_3978_A").DefaultValue = 0

        '交通費対応
        gdtbMain.Columns.Add("BOUT_9018_K", System.Type.GetType("System.Decimal"))
        ' This block adds a single code pair in the same _K/_A form.
        gdtbMain.Columns("BOUT_9018_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_9018_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9018_A").DefaultValue = 0

        '図書教育費対応
        gdtbMain.Columns.Add("BOUT_9519_K", System.Type.GetType("System.Decimal"))
        ' This block also adds a single code pair in the same _K/_A form.
        gdtbMain.Columns("BOUT_9519_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_9519_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9519_A").DefaultValue = 0
        '補充消耗品費
        gdtbMain.Columns.Add("BOUT_9529_K", System.Type.GetType("System.Decimal"))
        ' BOUT_9529_A, added below, is the last column this method creates, so it holds the
        ' highest ordinal among the columns built in this file.
        gdtbMain.Columns("BOUT_9529_K").DefaultValue = 0
        gdtbMain.Columns.Add("BOUT_9529_A", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("BOUT_9529_A").DefaultValue = 0

    End Sub

    '****************************************************************
    'メイン集計用テーブル設定
    '****************************************************************
    Public Sub subﾃﾞｰﾀﾃｰﾌﾞﾙ純売上()
        ' Adds 26 Decimal columns: the TOTAL_URI and HENPIN pairs, five sets each for NEBIK and
        ' SNEBIK, and the single J_URI_KIN and VAT_KIN columns. The method is Public, but it does
        ' no Clear and no name check, so calling it on a table that already holds these columns
        ' raises DuplicateNameException.
        gdtbMain.Columns.Add("URI_TOTAL_URI_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_TOTAL_URI_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_TOTAL_URI_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_TOTAL_URI_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_HENPIN_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_HENPIN_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_HENPIN_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_HENPIN_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_NEBIK_1_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_1_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_NEBIK_1_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_1_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_NEBIK_2_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_2_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_NEBIK_2_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_2_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_NEBIK_3_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_3_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_NEBIK_3_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_3_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_NEBIK_4_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_4_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_NEBIK_4_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_4_KIN").DefaultValue = 0
        ' The _S_ pair sits after the four numbered pairs, so the NEBIK columns run 1, 2, 3, 4, S
        ' in ordinal order. SNEBIK below repeats the same ten-column shape.
        gdtbMain.Columns.Add("URI_NEBIK_S_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_S_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_NEBIK_S_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_NEBIK_S_KIN").DefaultValue = 0


        gdtbMain.Columns.Add("URI_SNEBIK_1_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_1_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_SNEBIK_1_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_1_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_SNEBIK_2_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_2_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_SNEBIK_2_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_2_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_SNEBIK_3_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_3_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_SNEBIK_3_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_3_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_SNEBIK_4_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_4_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_SNEBIK_4_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_4_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_SNEBIK_S_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_S_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("URI_SNEBIK_S_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_SNEBIK_S_KIN").DefaultValue = 0

        ' URI_J_URI_KIN and URI_VAT_KIN are single columns with no _KAI partner and are the last
        ' two added by this builder.
        gdtbMain.Columns.Add("URI_J_URI_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_J_URI_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("URI_VAT_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("URI_VAT_KIN").DefaultValue = 0

    End Sub
    '****************************************************************
    'メイン集計用テーブル設定
    '****************************************************************
    Public Sub subﾃﾞｰﾀﾃｰﾌﾞﾙﾃﾝﾀﾞｰ()
        ' Adds 60 Decimal columns: a _KAI/_KIN pair for each slot from 1 to 20, then one _TURI
        ' column per slot. Because all 40 pair columns come first, TEN_1_TURI sits 40 ordinals
        ' after TEN_1_KAI rather than beside it.
        gdtbMain.Columns.Add("TEN_1_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_1_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_1_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_1_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_2_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_2_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_2_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_2_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_3_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_3_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_3_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_3_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_4_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_4_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_4_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_4_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_5_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_5_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_5_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_5_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_6_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_6_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_6_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_6_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_7_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_7_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_7_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_7_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_8_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_8_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_8_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_8_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_9_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_9_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_9_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_9_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_10_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_10_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_10_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_10_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_11_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_11_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_11_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_11_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_12_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_12_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_12_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_12_KIN").DefaultValue = 0

        ' Slots 13 to 20 keep the same naming, so for any n from 1 to 20 the names TEN_n_KAI and
        ' TEN_n_KIN exist, and a slot number outside that range has no column.
        gdtbMain.Columns.Add("TEN_13_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_13_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_13_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_13_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_14_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_14_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_14_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_14_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_15_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_15_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_15_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_15_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_16_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_16_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_16_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_16_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_17_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_17_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_17_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_17_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_18_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_18_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_18_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_18_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_19_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_19_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_19_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_19_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_20_KAI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_20_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_20_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_20_KIN").DefaultValue = 0

        ' The _TURI columns cover the same 20 slots, so each slot n ends up with exactly three
        ' columns: TEN_n_KAI, TEN_n_KIN and TEN_n_TURI.
        gdtbMain.Columns.Add("TEN_1_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_1_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_2_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_2_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_3_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_3_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_4_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_4_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_5_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_5_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_6_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_6_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_7_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_7_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_8_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_8_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_9_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_9_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_10_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_10_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_11_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_11_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_12_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_12_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_13_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_13_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_14_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_14_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_15_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_15_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_16_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_16_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_17_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_17_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_18_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_18_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_19_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_19_TURI").DefaultValue = 0
        gdtbMain.Columns.Add("TEN_20_TURI", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("TEN_20_TURI").DefaultValue = 0

    End Sub
    '****************************************************************
    'メイン集計用テーブル設定
    '****************************************************************
    Public Sub subﾃﾞｰﾀﾃｰﾌﾞﾙ在高()

        ' ZAI_S_KAI is declared Int32, not Decimal like its neighbours, so it holds whole numbers
        ' only, while the _KIN columns beside it are Decimal.
        gdtbMain.Columns.Add("ZAI_S_KAI", System.Type.GetType("System.Int32"))
        gdtbMain.Columns("ZAI_S_KAI").DefaultValue = 0
        gdtbMain.Columns.Add("ZAI_G_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("ZAI_G_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("ZAI_J_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("ZAI_J_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("ZAI_K_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("ZAI_K_KIN").DefaultValue = 0


        ' Four more Decimal columns follow the first four, for eight in this builder. The last is
        ' MAEUKE_KIN, which lacks the ZAI_ prefix but gets the same zero default and is the column
        ' the next builder's columns follow.
        gdtbMain.Columns.Add("ZAI_KF_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("ZAI_KF_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("ZAI_30_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("ZAI_30_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("ZAI_291_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("ZAI_291_KIN").DefaultValue = 0
        gdtbMain.Columns.Add("MAEUKE_KIN", System.Type.GetType("System.Decimal"))
        gdtbMain.Columns("MAEUKE_KIN").DefaultValue = 0

    End Sub

End Class
