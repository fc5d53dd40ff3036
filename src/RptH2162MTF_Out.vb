Partial Public Class RptH2162MTF_Out
    Inherits GrapeCity.ActiveReports.SectionReport

    ' ***** 変数定義 *****
    ''' <summary>
    ''' Like the other counters here, this starts at 0 and keeps its value across report events for
    ''' the life of the instance.
    ''' </summary>
    Dim mintGyo As Integer      ' 構成行カウント値
    ''' <summary>
    ''' The total row count starts at 0 and stays 0 until something sets it. Any page count derived
    ''' from it before then is also 0.
    ''' </summary>
    Dim mintDataMax As Integer  ' 納品データの総行数（PageCount用）
    ''' <summary>
    ''' The total page count starts at 0 until something sets it.
    ''' </summary>
    Dim mintMaxPage As Integer  ' プリントする総ページ数（TotalPage）
    ''' <summary>
    ''' The current page number starts at 0, not 1. Code that prints it as a page number must set or
    ''' advance it before the first page is shown.
    ''' </summary>
    Dim mintPage As Integer     ' 現在処理しているページ
    ''' <summary>
    ''' This flag starts as False, so a record counts as fitting on one line until something sets
    ''' the flag.
    ''' </summary>
    Dim mbln1LinePrint As Boolean ' １レコードの納品データの内容が２行に渡るかどうかのフラグ
    ''' <summary>
    ''' This field is Nothing until something assigns a row to it. Reading a column through it
    ''' before that assignment throws a NullReferenceException.
    ''' </summary>
    Dim mRow_Main As DataRow     ' マスタデータ

#Region " Windows フォーム デザイナーで生成されたコード "

    ''' <summary>
    ''' This is a plain Decimal field, not a control, even though it sits among the control
    ''' declarations. It starts at 0 and keeps its value for as long as the report instance lives.
    ''' If the same instance is run again, the run begins from whatever value the last run left
    ''' here, unless a member resets it first.
    ''' </summary>
    Dim decOtherTender_Turi As Decimal
    ''' <summary>
    ''' These Private fields can be reached only from members of this class. Code in other classes
    ''' can only change these controls through a member of this class.
    ''' </summary>
    Private txtHead As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Each control field from here down is declared without New, so it holds Nothing until a
    ''' control is assigned to it. Reading its Text, position or any other property before then
    ''' throws a NullReferenceException. In ActiveReports a Label shows fixed text, while a TextBox
    ''' can also take its value from a data field or from code.
    ''' </summary>
    Private lblDATE As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' The digits in names such as Label1, Label3 and TextBox59 mean nothing the shown code relies
    ''' on. The numbering has gaps, for example no Label2, and does not follow declaration order, so
    ''' a control can't be found by counting from its neighbours.
    ''' </summary>
    Private Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtPGMID As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtVer As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtSEQ As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Neither txtPage nor txtTotalPage is linked to mintPage or mintMaxPage by anything in its
    ''' declaration. A value reaches these boxes only when code assigns one, so the counters and the
    ''' boxes can differ until that happens.
    ''' </summary>
    Private txtPage As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtTotalPage As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private Label19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH_TENPO_CD As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH_TENPO_NM As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Each of lbl1 through lbl10 has a Kara, a From and a To label declared with the same number.
    ''' The later lbl11 and lbl12 have none of these companions. Any new numbered group must have
    ''' each of its companions declared here, because a name used in code without a matching field
    ''' fails to compile.
    ''' </summary>
    Private lbl1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl6 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' The Kara, From and To labels are not declared in numeric order: lbl4Kara comes before
    ''' lbl3Kara, and lbl4From before lbl3To. The position of a field declaration has no effect on
    ''' how the field behaves or is reached, so these can only be found by name.
    ''' </summary>
    Private lbl1Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl2Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl4Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl3Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl1From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl1To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl2From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl2To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl3From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl4From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl3To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl4To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl5Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl6Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl5From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl6From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl5To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl6To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl7Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl8Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl7From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl8From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl7To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl8To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl9Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl9From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl10From As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl9To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl10To As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl10Kara As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' A Line control carries no text, so a value assigned to it can't show up as printed content.
    ''' Code that changes it can only alter where and how the line is drawn.
    ''' </summary>
    Private LineHead As GrapeCity.ActiveReports.SectionReportModel.Line
    Private lbl12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lbl11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH_REGNO_CD As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH_REGNO_NM As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblTENKI As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' In Visual Basic field names are not case-sensitive. A new field named textbox59, or any
    ''' other case variant of an existing name here, collides with the existing field and fails to
    ''' compile.
    ''' </summary>
    Private TextBox59 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox43 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox44 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox45 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox46 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox47 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox48 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox49 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox50 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox52 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox53 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox54 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox55 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox56 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox58 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox60 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox61 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox62 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox122 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox123 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox124 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox125 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox126 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox127 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox128 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox129 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox130 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox131 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox57 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox85 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The lblH labels are interleaved with the TextBox fields rather than kept in one run. Their
    ''' numbers go up to 62 with gaps: lblH41 to lblH43 and lblH52 to lblH59 are not declared.
    ''' </summary>
    Private lblH25 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private TextBox86 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox65 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' lblH40_11, lblH40_12 and lblH40_13 are separate fields from lblH40 and from one another. The
    ''' shared prefix creates no link between them, so changing one leaves the others as they were.
    ''' </summary>
    Private lblH40_12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH40_11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH40_13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH40 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private TextBox83 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox84 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblH24 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private TextBox63 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox64 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox66 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox67 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox68 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox69 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox70 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox71 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox72 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox73 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox74 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox75 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox76 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox77 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox78 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox79 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox80 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox81 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox132 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox133 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox134 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox135 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox136 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox137 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox138 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox139 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox140 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox141 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox82 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox36 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox18 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox19 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox20 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox23 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox24 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox25 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox26 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox27 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox28 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox29 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox30 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox32 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox33 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox34 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox35 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox37 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox112 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox113 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox114 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox115 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox116 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox117 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox118 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox119 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox120 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox121 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox38 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblH15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private TextBox39 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox111 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox110 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox109 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox108 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox107 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox106 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox105 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox104 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox103 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox102 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The KOSU, URKEI and ARARI text boxes use the suffixes 9 to 12, but txtARARI_9 is not
    ''' declared. Because Visual Basic cannot reach a field by a name built at run time without
    ''' reflection, each of these boxes has to be written out by name, and a reference to txtARARI_9
    ''' does not compile.
    ''' </summary>
    Private txtARARI_10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtARARI_11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtKOSU_9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtURKEI_10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtURKEI_9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtKOSU_10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtURKEI_11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblH7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private TextBox14 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox144 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox92 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox91 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblH33 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private TextBox142 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox89 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox88 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblH32 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private TextBox15 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox16 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblH9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH29 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH30 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH28 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH27 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH23 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH2 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' txtKOSU_12 and txtKOSU_11 are declared in the reverse of their numeric order, and this has
    ''' no effect on how either box behaves. Each suffixed box is its own control, and none of them
    ''' is filled from another.
    ''' </summary>
    Private txtKOSU_12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtKOSU_11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtURKEI_12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtARARI_12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txtMAKER_KEY As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblH1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH26 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH31 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH34 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH35 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH36 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH37 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH38 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH39 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH44 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH46 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH47 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH49 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH48 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH50 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Line1 through Line17 are all declared, but in mixed order, with Line7 and Line4 near the end
    ''' of the list. Apart from these, the class also has LineHead, the field named Line, line91 and
    ''' line93.
    ''' </summary>
    Private Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' This field is named Line, the same as the simple name of its own type. Inside this class the
    ''' bare identifier Line therefore means this field, because a member name is bound before an
    ''' imported type name. Code here that needs the type must write it qualified, as these
    ''' declarations do.
    ''' </summary>
    Private Line As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' TextBox17 is placed among the Line fields, but it is a TextBox like the others. Its place in
    ''' the list gives it nothing in common with the lines around it.
    ''' </summary>
    Private TextBox17 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Line8 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line9 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line10 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line11 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line12 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line13 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line14 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private TextBox40 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox42 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Line16 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private TextBox87 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox90 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox93 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox94 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox95 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox96 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox97 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox98 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox99 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox100 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox101 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' txtTENPO_KEY, like txtMAKER_KEY above, is a plain TextBox field. Nothing in its declaration
    ''' sets a value or binds it to a data field, so it shows nothing until code or the layout gives
    ''' it content.
    ''' </summary>
    Private txtTENPO_KEY As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox143 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private Line15 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line17 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private Line7 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private TextBox145 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblH51 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' line91 and line93 are declared, but there is no line92 or line94, even though the 92 and 94
    ''' text and label groups exist. Because names are not case-sensitive, line91 is the same
    ''' identifier as Line91.
    ''' </summary>
    Private line91 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' Each of 91 to 94 has a _kai TextBox, a label and a _kin TextBox. The _kai and _kin boxes are
    ''' separate controls, so a value set in one is not carried over to the other.
    ''' </summary>
    Private txt91_kai As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lbl91 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txt91_kin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txt93_kai As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lbl93 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txt93_kin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private line93 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private txt92_kai As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lbl92 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txt92_kin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private txt94_kai As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lbl94 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txt94_kin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' TextBox147 through TextBox156 are ten separate controls. Nothing in these declarations gives
    ''' them a shared value or format, so a change to one of them leaves the rest as they were.
    ''' </summary>
    Private TextBox147 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox148 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox149 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox150 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox151 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox152 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox153 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox154 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox155 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox156 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' lblH60, lblH61 and lblH62 follow lblH51 with no lblH52 to lblH59 in between. The numbers
    ''' give no order that code depends on.
    ''' </summary>
    Private lblH60 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH61 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private lblH62 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' lblDkubn30 and txtDkubn30 share a suffix but are two separate controls. Hiding, moving or
    ''' rewriting one leaves the other as it was, so a change meant for the pair has to be made to
    ''' both.
    ''' </summary>
    Private lblDkubn30 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtDkubn30 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private TextBox146 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private lblH45 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' lblZTKIN and txtZTKIN work like the Dkubn30 pair: the label and the text box are independent
    ''' controls that share only part of their names.
    ''' </summary>
    Private lblZTKIN As GrapeCity.ActiveReports.SectionReportModel.Label
    Private txtZTKIN As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Line4 is declared last, even though its number is lower than most of the other lines. The
    ''' place where a field is declared within the class makes no difference to how code reaches it.
    ''' </summary>
    Private Line4 As GrapeCity.ActiveReports.SectionReportModel.Line

#End Region

End Class
