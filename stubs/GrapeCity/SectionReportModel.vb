' Stand-in for the commercial report engine's section report model (GrapeCity.ActiveReports.SectionReportModel):
' the controls (Label, TextBox, Line) and sections (page header/footer, group header/footer, detail) a section
' report is built from. Sizes are inches; the engine in SectionReport.vb lays them out on pages.
Imports GrapeCity.ActiveReports.Document

Namespace GrapeCity.ActiveReports.SectionReportModel

    Public Enum SummaryRunning
        None
        Group
        All
    End Enum

    ''' <summary>
    ''' The public SummaryType also has GrandTotal, SubTotal and PageTotal, but this stub offers
    ''' only PageCount, so no other summary can be set here.
    ''' </summary>
    Public Enum SummaryType
        None
        PageCount
    End Enum

    ''' <summary>
    ''' The public NewPage also has BeforeAfter, which this stub lacks.
    ''' </summary>
    Public Enum NewPage
        None
        Before
        After
    End Enum

    Public Enum TextAlignment
        Left
        Center
        Right
    End Enum

    ''' <summary>帳票の部品（位置と大きさはセクション内のインチ）</summary>
    Public MustInherit Class ARControl
        Public Property Name As String
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Visible As Boolean = True

        ''' <summary>頁上の (x, y) を原点として、今の内容の描画項目を作る</summary>
        Friend MustOverride Function 頁項目(x As Single, y As Single) As PageItem
    End Class

    ''' <summary>文字を一行で表示する部品（Label と TextBox の共通部分）</summary>
    Public MustInherit Class 文字コントロール
        Inherits ARControl

        Private Shared ReadOnly s既定フォント As Font = New Font(
            If(FontFamily.Families.Any(Function(f) f.Name = "IPAGothic"), "IPAGothic",
               FontFamily.GenericSansSerif.Name), 8.0F)

        Public Property Text As String = ""
        Public Property DataField As String = ""
        Public Property Font As Font = s既定フォント
        Public Property Alignment As TextAlignment = TextAlignment.Left

        Friend Overrides Function 頁項目(x As Single, y As Single) As PageItem
            Return New PageText With {.Text = Text, .Font = Font, .Alignment = Alignment,
                .Bounds = New RectangleF(x + Left, y + Top, Width, Height)}
        End Function
    End Class

    Public Class Label
        Inherits 文字コントロール
    End Class

    Public Class TextBox
        Inherits 文字コントロール

        ''' <summary>PageCount の箱は頁番号（None）、グループの頁数（Group）、総頁数（All）を表示する</summary>
        Public Property SummaryType As SummaryType = SummaryType.None
        Public Property SummaryRunning As SummaryRunning = SummaryRunning.None
    End Class

    ''' <summary>線（端点はセクション内のインチ、LineWeight はポイント）</summary>
    Public Class Line
        Inherits ARControl

        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single
        Public Property Y2 As Single
        Public Property LineWeight As Single = 1.0F

        Friend Overrides Function 頁項目(x As Single, y As Single) As PageItem
            Return New PageLine With {.X1 = x + X1, .Y1 = y + Y1, .X2 = x + X2, .Y2 = y + Y2, .LineWeight = LineWeight}
        End Function
    End Class

    ''' <summary>帳票の帯。Format は配置の直前に発生し、そこで変えた Text・Visible がその回の配置に出る</summary>
    Public MustInherit Class Section
        Public Property Name As String
        Public Property Height As Single
        Public Property Visible As Boolean = True
        Public Property BackColor As Color = Color.Empty
        Public ReadOnly Property Controls As New List(Of ARControl)

        Public Event Format(sender As Object, e As EventArgs)

        Friend Sub 書式設定()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class GroupHeader
        Inherits Section

        ''' <summary>この項目の値が変わるとグループが切り替わる</summary>
        Public Property DataField As String = ""
        Public Property NewPage As NewPage = NewPage.None
    End Class

    Public Class GroupFooter
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section

        ''' <summary>配置待ちのしおり（配置された頁の番号で文書に移る）</summary>
        Friend ReadOnly m栞 As New List(Of String)

        ''' <summary>しおりを追加する。"親\子" で階層になる</summary>
        Public Sub AddBookmark(text As String)
            m栞.Add(text)
        End Sub
    End Class

End Namespace
