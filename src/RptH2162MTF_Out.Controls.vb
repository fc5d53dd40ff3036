Imports GrapeCity.ActiveReports

Partial Public Class RptH2162MTF_Out

#Region "コントロール"
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new object to one
    ''' of these fields moves its handlers to that object. Each field stays Nothing until
    ''' InitializeComponent assigns it.
    ''' </summary>
    Private WithEvents lblPopint_Ht2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblPopint_Ht1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtPopint_Ht1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPopint_Ht2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' VB accepts the full-width Japanese characters in names such as lbl前受金 and txt前受金, and every
    ''' reference must repeat them exactly, in the same full-width forms.
    ''' </summary>
    Private WithEvents lbl前受金 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txt前受金 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblレジ入金 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox248 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblレジ出金 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox249 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lbl現金売上 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox188 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The BOUT_ codes and the _K and _A suffixes in these names match the BOUT_ columns that
    ''' subMainDataTable_Set adds to its table, such as BOUT_9108_K and BOUT_9108_A. Column names
    ''' are plain strings, so the compiler does not check a control name against a column name, and
    ''' renaming one leaves the other unchanged.
    ''' </summary>
    Private WithEvents txtBOUT_9108_K As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9009_K As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9009_A As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9100_A As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9100_K As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9108_A As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9109_K As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9109_A As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_6938_K As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_6938_A As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' VB identifiers ignore case, so txtBOUT_3978_k is the same name as txtBOUT_3978_K. A
    ''' second field whose name differs only in case will not compile.
    ''' </summary>
    Private WithEvents txtBOUT_3978_k As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_3978_A As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9018_K As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9018_A As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9519_A As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9529_A As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' subMainDataTable_Set adds only a _K and an _A column for each BOUT_ code, so these _N text
    ''' boxes have no column of the same name in that table.
    ''' </summary>
    Private WithEvents txtBOUT_9009_N As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9108_N As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9100_N As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9109_N As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_6938_N As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_3978_N As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9018_N As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9519_N As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9529_N As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9529_K As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' A SectionReportModel.Line only draws a line on the page and holds no text or value, unlike
    ''' the Label and TextBox fields around it.
    ''' </summary>
    Private WithEvents Line18 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox218 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox219 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox220 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9519_K As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line19 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox222 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox223 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' These A2 and N2 boxes repeat the 9519 and 9529 codes already covered by the _A and _N boxes
    ''' above. The table built by subMainDataTable_Set has no column named with an A2 or N2 suffix.
    ''' </summary>
    Private WithEvents txtBOUT_9519_A2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9519_N2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9529_A2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBOUT_9529_N2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox228 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox229 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblH63 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblH64 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Neither 95_kin nor 96_kin appears among the column names that subMainDataTable_Set adds, so
    ''' these two boxes share no name with a column of that table.
    ''' </summary>
    Private WithEvents txt95_kin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txt96_kin As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblH65 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblH66 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox191 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox192 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox193 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox194 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox195 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox196 As GrapeCity.ActiveReports.SectionReportModel.TextBox
#End Region
    ''' <summary>
    ''' VB runs field initializers, including the row count below, right after MyBase.New and
    ''' before InitializeComponent. Nothing in those initializers may touch the controls, which
    ''' are still Nothing at that point.
    ''' </summary>
    Public Sub New()
        ' VB allows an explicit MyBase.New only as the first statement of a constructor, so no
        ' code can be placed ahead of it. Any setup added to this constructor belongs after
        ' InitializeComponent, because until that call every control field is still Nothing and
        ' touching one throws NullReferenceException.
        MyBase.New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
    End Sub
    ''' <summary>
    ''' Both counters start fresh for each new report object, mintI at 0 and i at 1. Printing
    ''' again with the same instance keeps whatever values they last held.
    ''' </summary>
    Private mintI As Integer = 0
    Private i As Integer = 1
    ''' <summary>
    ''' This initializer runs once, inside New, so the row count is fixed when the report object
    ''' is created. It bounds the one detail pass per summary row. ModH2162MTF_Main.gdtbMain
    ''' must already be loaded by then, or construction throws a NullReferenceException. Rows
    ''' added or removed afterwards are not seen: with 3 rows loaded at creation, the report
    ''' keeps 3 however the table changes later.
    ''' </summary>
    Private mintDetailMax As Integer = ModH2162MTF_Main.gdtbMain.Rows.Count

#Region "定義"
    ''' <summary>
    ''' This region declares thirty TextBox fields, TextBox157 to TextBox186. #Region only folds
    ''' code in the editor, so these fields behave like every other field, and moving a declaration
    ''' into or out of a region changes nothing when the report runs.
    ''' </summary>
    Private WithEvents TextBox157 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox158 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox159 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox160 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox161 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox162 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox163 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox164 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox165 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox166 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox167 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox168 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox169 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox170 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox171 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox172 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox173 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox174 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox175 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox176 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox177 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox178 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox179 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox180 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox181 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox182 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox183 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox184 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox185 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox186 As GrapeCity.ActiveReports.SectionReportModel.TextBox

#End Region
    ''' <summary>
    ''' These two labels sit outside both regions, which has no effect beyond editor folding. Their
    ''' names echo the MEN_KIN and MEN_TAI columns that subMainDataTable_Set adds. The compiler
    ''' treats a field name and a column string as unrelated, so renaming either one does not change
    ''' the other.
    ''' </summary>
    Private WithEvents lblMen_kin As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMen_Tai As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
