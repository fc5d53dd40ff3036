Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Partial Public Class RptH2162MTF_Out
    Inherits GrapeCity.ActiveReports.SectionReport

    Private WithEvents lblMen_Kai As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMenzei As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtMen_Kai As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtMEN_TAI As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtMEN_KIN As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblMen_kin_Tender1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMen_Tai_Tender1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMen_Kai_Tender1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMenzeiTender1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtMen_Kai_Tender1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtMEN_TAI_Tender1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtMEN_KIN_Tender1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblMen_kin_TenderX As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMen_Tai_TenderX As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMen_Kai_TenderX As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblMenzeiTenderX As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtMen_Kai_TenderX As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtMEN_TAI_TenderX As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtMEN_KIN_TenderX As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblH40_1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblH40_2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblH40_10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblH40_14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblH40_15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtPNT_KURI As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPNT_ZAN As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox189 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox190 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPNK_KURI As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPNK_ZAN As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox187 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Public WithEvents PageHeader As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents PageFooter As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private Label As GrapeCity.ActiveReports.SectionReportModel.Label
    Private TextBox As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ' ***** 帳票レイアウト（単位：インチ）*****
    Private Const 行高 As Single = 0.18F
    Private Const 書体 As String = "IPAGothic"
    Private Const 左 As SectionReportModel.TextAlignment = SectionReportModel.TextAlignment.Left
    Private Const 中 As SectionReportModel.TextAlignment = SectionReportModel.TextAlignment.Center
    Private Const 右 As SectionReportModel.TextAlignment = SectionReportModel.TextAlignment.Right

    Private Function 新Label(sec As SectionReportModel.Section, name As String, x As Single, y As Single, w As Single,
                            Optional text As String = "", Optional align As SectionReportModel.TextAlignment = 左,
                            Optional field As String = "", Optional visible As Boolean = True,
                            Optional size As Single = 8.0F) As SectionReportModel.Label
        Dim c As New SectionReportModel.Label With {.Name = name, .Left = x, .Top = y, .Width = w, .Height = 行高,
            .Text = text, .Alignment = align, .DataField = field, .Visible = visible, .Font = New Font(書体, size)}
        sec.Controls.Add(c)
        Return c
    End Function

    Private Function 新Text(sec As SectionReportModel.Section, name As String, x As Single, y As Single, w As Single,
                           field As String, Optional align As SectionReportModel.TextAlignment = 右,
                           Optional visible As Boolean = True, Optional size As Single = 8.0F,
                           Optional text As String = "") As SectionReportModel.TextBox
        Dim c As New SectionReportModel.TextBox With {.Name = name, .Left = x, .Top = y, .Width = w, .Height = 行高,
            .Text = text, .Alignment = align, .DataField = field, .Visible = visible, .Font = New Font(書体, size)}
        sec.Controls.Add(c)
        Return c
    End Function

    Private Function 新Line(sec As SectionReportModel.Section, name As String,
                           x1 As Single, y1 As Single, x2 As Single, y2 As Single) As SectionReportModel.Line
        Dim c As New SectionReportModel.Line With {.Name = name, .X1 = x1, .Y1 = y1, .X2 = x2, .Y2 = y2, .LineWeight = 1.0F}
        sec.Controls.Add(c)
        Return c
    End Function

    ' A4 縦、１レコード（レジ・店舗・全店）＝１ページ。Detail は３列に区分を並べる。
    Private Sub InitializeComponent()
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Margins.Left = 0.4F
        Me.PageSettings.Margins.Right = 0.4F
        Me.PageSettings.Margins.Top = 0.4F
        Me.PageSettings.Margins.Bottom = 0.4F

        PageHeader = New SectionReportModel.PageHeader With {.Name = "PageHeader", .Height = 1.2F}
        GroupHeader1 = New SectionReportModel.GroupHeader With {.Name = "GroupHeader1", .Height = 0.3F,
            .DataField = "HEAD_KEY", .NewPage = SectionReportModel.NewPage.Before}
        Detail = New SectionReportModel.Detail With {.Name = "Detail", .Height = 8.79F}
        GroupFooter1 = New SectionReportModel.GroupFooter With {.Name = "GroupFooter1", .Height = 0.05F}
        PageFooter = New SectionReportModel.PageFooter With {.Name = "PageFooter", .Height = 0.2F}

        ' ページヘッダー: PGM-ID・版・SEQ、タイトル、印字日時、頁
        txtPGMID = 新Text(PageHeader, "txtPGMID", 0.0F, 0.0F, 0.9F, "PGMID", align:=左)
        Label19 = 新Label(PageHeader, "Label19", 0.9F, 0.0F, 0.3F, text:="Ver.")
        txtVer = 新Text(PageHeader, "txtVer", 1.2F, 0.0F, 0.5F, "VER", align:=左)
        Label4 = 新Label(PageHeader, "Label4", 0.0F, 0.18F, 0.35F, text:="SEQ")
        txtSEQ = 新Text(PageHeader, "txtSEQ", 0.35F, 0.18F, 0.8F, "SEQ", align:=左)
        txtHead = 新Text(PageHeader, "txtHead", 1.8F, 0.02F, 3.8F, "TITLE", align:=中, size:=14.0F)
        txtHead.Height = 0.3F
        lblDATE = 新Label(PageHeader, "lblDATE", 4.8F, 0.0F, 2.6F, align:=右, field:="DATE")
        Label6 = 新Label(PageHeader, "Label6", 5.45F, 0.18F, 0.5F, text:="総頁数")
        txtTotalPage = 新Text(PageHeader, "txtTotalPage", 5.95F, 0.18F, 0.4F, "")
        txtTotalPage.SummaryType = SectionReportModel.SummaryType.PageCount
        txtTotalPage.SummaryRunning = SectionReportModel.SummaryRunning.Group
        txtPage = 新Text(PageHeader, "txtPage", 6.6F, 0.18F, 0.55F, "")
        txtPage.SummaryType = SectionReportModel.SummaryType.PageCount
        txtPage.SummaryRunning = SectionReportModel.SummaryRunning.None
        Label5 = 新Label(PageHeader, "Label5", 7.15F, 0.18F, 0.25F, text:="頁")
        ' 検索条件（使う項目はコードが表示する）・天候
        lbl1 = 新Label(PageHeader, "lbl1", 0.0F, 0.42F, 0.65F, visible:=False)
        lbl1From = 新Label(PageHeader, "lbl1From", 0.65F, 0.42F, 0.54F, align:=中, visible:=False)
        lbl1Kara = 新Label(PageHeader, "lbl1Kara", 1.19F, 0.42F, 0.12F, text:="～", align:=中, visible:=False)
        lbl1To = 新Label(PageHeader, "lbl1To", 1.31F, 0.42F, 0.54F, align:=中, visible:=False)
        lbl2 = 新Label(PageHeader, "lbl2", 1.85F, 0.42F, 0.65F, visible:=False)
        lbl2From = 新Label(PageHeader, "lbl2From", 2.5F, 0.42F, 0.54F, align:=中, visible:=False)
        lbl2Kara = 新Label(PageHeader, "lbl2Kara", 3.04F, 0.42F, 0.12F, text:="～", align:=中, visible:=False)
        lbl2To = 新Label(PageHeader, "lbl2To", 3.16F, 0.42F, 0.54F, align:=中, visible:=False)
        lbl3 = 新Label(PageHeader, "lbl3", 3.7F, 0.42F, 0.65F, visible:=False)
        lbl3From = 新Label(PageHeader, "lbl3From", 4.35F, 0.42F, 0.54F, align:=中, visible:=False)
        lbl3Kara = 新Label(PageHeader, "lbl3Kara", 4.89F, 0.42F, 0.12F, text:="～", align:=中, visible:=False)
        lbl3To = 新Label(PageHeader, "lbl3To", 5.01F, 0.42F, 0.54F, align:=中, visible:=False)
        lbl4 = 新Label(PageHeader, "lbl4", 3.7F, 0.6F, 0.65F, visible:=False)
        lbl4From = 新Label(PageHeader, "lbl4From", 4.35F, 0.6F, 0.54F, align:=中, visible:=False)
        lbl4Kara = 新Label(PageHeader, "lbl4Kara", 4.89F, 0.6F, 0.12F, text:="～", align:=中, visible:=False)
        lbl4To = 新Label(PageHeader, "lbl4To", 5.01F, 0.6F, 0.54F, align:=中, visible:=False)
        lbl5 = 新Label(PageHeader, "lbl5", 5.55F, 0.6F, 0.65F, visible:=False)
        lbl5From = 新Label(PageHeader, "lbl5From", 6.2F, 0.6F, 0.54F, align:=中, visible:=False)
        lbl5Kara = 新Label(PageHeader, "lbl5Kara", 6.74F, 0.6F, 0.12F, text:="～", align:=中, visible:=False)
        lbl5To = 新Label(PageHeader, "lbl5To", 6.86F, 0.6F, 0.54F, align:=中, visible:=False)
        lbl6 = 新Label(PageHeader, "lbl6", 0.0F, 0.78F, 0.65F, visible:=False)
        lbl6From = 新Label(PageHeader, "lbl6From", 0.65F, 0.78F, 0.54F, align:=中, visible:=False)
        lbl6Kara = 新Label(PageHeader, "lbl6Kara", 1.19F, 0.78F, 0.12F, text:="～", align:=中, visible:=False)
        lbl6To = 新Label(PageHeader, "lbl6To", 1.31F, 0.78F, 0.54F, align:=中, visible:=False)
        lbl7 = 新Label(PageHeader, "lbl7", 1.85F, 0.78F, 0.65F, visible:=False)
        lbl7From = 新Label(PageHeader, "lbl7From", 2.5F, 0.78F, 0.54F, align:=中, visible:=False)
        lbl7Kara = 新Label(PageHeader, "lbl7Kara", 3.04F, 0.78F, 0.12F, text:="～", align:=中, visible:=False)
        lbl7To = 新Label(PageHeader, "lbl7To", 3.16F, 0.78F, 0.54F, align:=中, visible:=False)
        lbl8 = 新Label(PageHeader, "lbl8", 3.7F, 0.78F, 0.65F, visible:=False)
        lbl8From = 新Label(PageHeader, "lbl8From", 4.35F, 0.78F, 0.54F, align:=中, visible:=False)
        lbl8Kara = 新Label(PageHeader, "lbl8Kara", 4.89F, 0.78F, 0.12F, text:="～", align:=中, visible:=False)
        lbl8To = 新Label(PageHeader, "lbl8To", 5.01F, 0.78F, 0.54F, align:=中, visible:=False)
        lbl9 = 新Label(PageHeader, "lbl9", 5.55F, 0.78F, 0.65F, visible:=False)
        lbl9From = 新Label(PageHeader, "lbl9From", 6.2F, 0.78F, 0.54F, align:=中, visible:=False)
        lbl9Kara = 新Label(PageHeader, "lbl9Kara", 6.74F, 0.78F, 0.12F, text:="～", align:=中, visible:=False)
        lbl9To = 新Label(PageHeader, "lbl9To", 6.86F, 0.78F, 0.54F, align:=中, visible:=False)
        lbl10 = 新Label(PageHeader, "lbl10", 0.0F, 0.96F, 0.65F, visible:=False)
        lbl10From = 新Label(PageHeader, "lbl10From", 0.65F, 0.96F, 0.54F, align:=中, visible:=False)
        lbl10Kara = 新Label(PageHeader, "lbl10Kara", 1.19F, 0.96F, 0.12F, text:="～", align:=中, visible:=False)
        lbl10To = 新Label(PageHeader, "lbl10To", 1.31F, 0.96F, 0.54F, align:=中, visible:=False)
        lbl12 = 新Label(PageHeader, "lbl12", 5.55F, 0.42F, 1.85F, visible:=False)
        lblTENKI = 新Label(PageHeader, "lblTENKI", 0.0F, 0.6F, 1.85F, visible:=False)
        lbl11 = 新Label(PageHeader, "lbl11", 1.85F, 0.6F, 1.85F, visible:=False)
        LineHead = 新Line(PageHeader, "LineHead", 0.0F, 1.16F, 7.4F, 1.16F)

        ' 1列目: 純売上・テンダー・中止取消
        lblH1 = 新Label(Detail, "lblH1", 0.0F, 0.05F, 2.4F, align:=中)
        lblH2 = 新Label(Detail, "lblH2", 0.0F, 0.23F, 1.0F, align:=中)
        lblH3 = 新Label(Detail, "lblH3", 1.0F, 0.23F, 0.5F, align:=中)
        lblH4 = 新Label(Detail, "lblH4", 1.5F, 0.23F, 0.9F, align:=中)
        Line2 = 新Line(Detail, "Line2", 0.0F, 0.41F, 2.4F, 0.41F)
        lblH5 = 新Label(Detail, "lblH5", 0.0F, 0.41F, 1.0F)
        TextBox1 = 新Text(Detail, "TextBox1", 1.0F, 0.41F, 0.5F, "URI_TOTAL_URI_KAI")
        TextBox2 = 新Text(Detail, "TextBox2", 1.5F, 0.41F, 0.9F, "URI_TOTAL_URI_KIN")
        lblH6 = 新Label(Detail, "lblH6", 0.0F, 0.59F, 1.0F)
        TextBox3 = 新Text(Detail, "TextBox3", 1.0F, 0.59F, 0.5F, "URI_HENPIN_KAI")
        TextBox4 = 新Text(Detail, "TextBox4", 1.5F, 0.59F, 0.9F, "URI_HENPIN_KIN")
        TextBox5 = 新Text(Detail, "TextBox5", 0.0F, 0.77F, 1.0F, "URI_NEBIK_1_NM", align:=左)
        TextBox6 = 新Text(Detail, "TextBox6", 1.0F, 0.77F, 0.5F, "URI_NEBIK_1_KAI")
        TextBox7 = 新Text(Detail, "TextBox7", 1.5F, 0.77F, 0.9F, "URI_NEBIK_1_KIN")
        TextBox8 = 新Text(Detail, "TextBox8", 0.0F, 0.95F, 1.0F, "URI_NEBIK_2_NM", align:=左)
        TextBox9 = 新Text(Detail, "TextBox9", 1.0F, 0.95F, 0.5F, "URI_NEBIK_2_KAI")
        TextBox10 = 新Text(Detail, "TextBox10", 1.5F, 0.95F, 0.9F, "URI_NEBIK_2_KIN")
        TextBox11 = 新Text(Detail, "TextBox11", 0.0F, 1.13F, 1.0F, "URI_NEBIK_3_NM", align:=左)
        TextBox12 = 新Text(Detail, "TextBox12", 1.0F, 1.13F, 0.5F, "URI_NEBIK_3_KAI")
        TextBox13 = 新Text(Detail, "TextBox13", 1.5F, 1.13F, 0.9F, "URI_NEBIK_3_KIN")
        TextBox14 = 新Text(Detail, "TextBox14", 0.0F, 1.31F, 1.0F, "URI_NEBIK_4_NM", align:=左)
        TextBox15 = 新Text(Detail, "TextBox15", 1.0F, 1.31F, 0.5F, "URI_NEBIK_4_KAI")
        TextBox16 = 新Text(Detail, "TextBox16", 1.5F, 1.31F, 0.9F, "URI_NEBIK_4_KIN")
        TextBox17 = 新Text(Detail, "TextBox17", 0.0F, 1.49F, 1.0F, "URI_NEBIK_S_NM", align:=左)
        TextBox18 = 新Text(Detail, "TextBox18", 1.0F, 1.49F, 0.5F, "URI_NEBIK_S_KAI")
        TextBox19 = 新Text(Detail, "TextBox19", 1.5F, 1.49F, 0.9F, "URI_NEBIK_S_KIN")
        TextBox20 = 新Text(Detail, "TextBox20", 0.0F, 1.67F, 1.0F, "URI_SNEBIK_1_NM", align:=左)
        TextBox21 = 新Text(Detail, "TextBox21", 1.0F, 1.67F, 0.5F, "URI_SNEBIK_1_KAI")
        TextBox22 = 新Text(Detail, "TextBox22", 1.5F, 1.67F, 0.9F, "URI_SNEBIK_1_KIN")
        TextBox23 = 新Text(Detail, "TextBox23", 0.0F, 1.85F, 1.0F, "URI_SNEBIK_2_NM", align:=左)
        TextBox24 = 新Text(Detail, "TextBox24", 1.0F, 1.85F, 0.5F, "URI_SNEBIK_2_KAI")
        TextBox25 = 新Text(Detail, "TextBox25", 1.5F, 1.85F, 0.9F, "URI_SNEBIK_2_KIN")
        TextBox26 = 新Text(Detail, "TextBox26", 0.0F, 2.03F, 1.0F, "URI_SNEBIK_3_NM", align:=左)
        TextBox27 = 新Text(Detail, "TextBox27", 1.0F, 2.03F, 0.5F, "URI_SNEBIK_3_KAI")
        TextBox28 = 新Text(Detail, "TextBox28", 1.5F, 2.03F, 0.9F, "URI_SNEBIK_3_KIN")
        TextBox29 = 新Text(Detail, "TextBox29", 0.0F, 2.21F, 1.0F, "URI_SNEBIK_4_NM", align:=左)
        TextBox30 = 新Text(Detail, "TextBox30", 1.0F, 2.21F, 0.5F, "URI_SNEBIK_4_KAI")
        TextBox31 = 新Text(Detail, "TextBox31", 1.5F, 2.21F, 0.9F, "URI_SNEBIK_4_KIN")
        TextBox32 = 新Text(Detail, "TextBox32", 0.0F, 2.39F, 1.0F, "URI_SNEBIK_S_NM", align:=左)
        TextBox33 = 新Text(Detail, "TextBox33", 1.0F, 2.39F, 0.5F, "URI_SNEBIK_S_KAI")
        TextBox34 = 新Text(Detail, "TextBox34", 1.5F, 2.39F, 0.9F, "URI_SNEBIK_S_KIN")
        Line3 = 新Line(Detail, "Line3", 0.0F, 2.57F, 2.4F, 2.57F)
        lblH7 = 新Label(Detail, "lblH7", 0.0F, 2.57F, 1.0F)
        TextBox35 = 新Text(Detail, "TextBox35", 1.0F, 2.57F, 0.5F, "URI_NEBIK_SUM_KAI")
        TextBox36 = 新Text(Detail, "TextBox36", 1.5F, 2.57F, 0.9F, "URI_NEBIK_SUM_KIN")
        Line4 = 新Line(Detail, "Line4", 0.0F, 2.75F, 2.4F, 2.75F)
        lblH8 = 新Label(Detail, "lblH8", 0.0F, 2.75F, 1.0F)
        txtURKEI_12 = 新Text(Detail, "txtURKEI_12", 1.5F, 2.75F, 0.9F, "URI_SUM_KIN")
        lblH9 = 新Label(Detail, "lblH9", 0.0F, 2.93F, 1.0F)
        TextBox37 = 新Text(Detail, "TextBox37", 1.5F, 2.93F, 0.9F, "URI_VAT_KIN")
        lblH10 = 新Label(Detail, "lblH10", 0.0F, 3.11F, 1.0F)
        TextBox38 = 新Text(Detail, "TextBox38", 1.5F, 3.11F, 0.9F, "URI_J_URI_KIN")
        lblH11 = 新Label(Detail, "lblH11", 0.0F, 3.41F, 2.4F, align:=中)
        lblH12 = 新Label(Detail, "lblH12", 0.0F, 3.59F, 1.0F, align:=中)
        lblH13 = 新Label(Detail, "lblH13", 1.0F, 3.59F, 0.5F, align:=中)
        lblH14 = 新Label(Detail, "lblH14", 1.5F, 3.59F, 0.9F, align:=中)
        Line5 = 新Line(Detail, "Line5", 0.0F, 3.77F, 2.4F, 3.77F)
        TextBox39 = 新Text(Detail, "TextBox39", 0.0F, 3.77F, 1.0F, "TEN_1_NM", align:=左)
        TextBox40 = 新Text(Detail, "TextBox40", 1.0F, 3.77F, 0.5F, "TEN_1_KAI")
        TextBox41 = 新Text(Detail, "TextBox41", 1.5F, 3.77F, 0.9F, "TEN_1_KIN")
        TextBox42 = 新Text(Detail, "TextBox42", 0.0F, 3.95F, 1.0F, "TEN_2_NM", align:=左)
        TextBox43 = 新Text(Detail, "TextBox43", 1.0F, 3.95F, 0.5F, "TEN_2_KAI")
        TextBox44 = 新Text(Detail, "TextBox44", 1.5F, 3.95F, 0.9F, "TEN_2_KIN")
        TextBox45 = 新Text(Detail, "TextBox45", 0.0F, 4.13F, 1.0F, "TEN_3_NM", align:=左)
        TextBox46 = 新Text(Detail, "TextBox46", 1.0F, 4.13F, 0.5F, "TEN_3_KAI")
        TextBox47 = 新Text(Detail, "TextBox47", 1.5F, 4.13F, 0.9F, "TEN_3_KIN")
        TextBox48 = 新Text(Detail, "TextBox48", 0.0F, 4.31F, 1.0F, "TEN_4_NM", align:=左)
        TextBox49 = 新Text(Detail, "TextBox49", 1.0F, 4.31F, 0.5F, "TEN_4_KAI")
        TextBox50 = 新Text(Detail, "TextBox50", 1.5F, 4.31F, 0.9F, "TEN_4_KIN")
        TextBox51 = 新Text(Detail, "TextBox51", 0.0F, 4.49F, 1.0F, "TEN_5_NM", align:=左)
        TextBox52 = 新Text(Detail, "TextBox52", 1.0F, 4.49F, 0.5F, "TEN_5_KAI")
        TextBox53 = 新Text(Detail, "TextBox53", 1.5F, 4.49F, 0.9F, "TEN_5_KIN")
        TextBox54 = 新Text(Detail, "TextBox54", 0.0F, 4.67F, 1.0F, "TEN_6_NM", align:=左)
        TextBox55 = 新Text(Detail, "TextBox55", 1.0F, 4.67F, 0.5F, "TEN_6_KAI")
        TextBox56 = 新Text(Detail, "TextBox56", 1.5F, 4.67F, 0.9F, "TEN_6_KIN")
        TextBox57 = 新Text(Detail, "TextBox57", 0.0F, 4.85F, 1.0F, "TEN_7_NM", align:=左)
        TextBox58 = 新Text(Detail, "TextBox58", 1.0F, 4.85F, 0.5F, "TEN_7_KAI")
        TextBox59 = 新Text(Detail, "TextBox59", 1.5F, 4.85F, 0.9F, "TEN_7_KIN")
        TextBox60 = 新Text(Detail, "TextBox60", 0.0F, 5.03F, 1.0F, "TEN_8_NM", align:=左)
        TextBox61 = 新Text(Detail, "TextBox61", 1.0F, 5.03F, 0.5F, "TEN_8_KAI")
        TextBox62 = 新Text(Detail, "TextBox62", 1.5F, 5.03F, 0.9F, "TEN_8_KIN")
        TextBox63 = 新Text(Detail, "TextBox63", 0.0F, 5.21F, 1.0F, "TEN_9_NM", align:=左)
        TextBox64 = 新Text(Detail, "TextBox64", 1.0F, 5.21F, 0.5F, "TEN_9_KAI")
        TextBox65 = 新Text(Detail, "TextBox65", 1.5F, 5.21F, 0.9F, "TEN_9_KIN")
        TextBox66 = 新Text(Detail, "TextBox66", 0.0F, 5.39F, 1.0F, "TEN_10_NM", align:=左)
        TextBox67 = 新Text(Detail, "TextBox67", 1.0F, 5.39F, 0.5F, "TEN_10_KAI")
        TextBox68 = 新Text(Detail, "TextBox68", 1.5F, 5.39F, 0.9F, "TEN_10_KIN")
        TextBox69 = 新Text(Detail, "TextBox69", 0.0F, 5.57F, 1.0F, "TEN_11_NM", align:=左)
        TextBox70 = 新Text(Detail, "TextBox70", 1.0F, 5.57F, 0.5F, "TEN_11_KAI")
        TextBox71 = 新Text(Detail, "TextBox71", 1.5F, 5.57F, 0.9F, "TEN_11_KIN")
        TextBox72 = 新Text(Detail, "TextBox72", 0.0F, 5.75F, 1.0F, "TEN_12_NM", align:=左)
        TextBox73 = 新Text(Detail, "TextBox73", 1.0F, 5.75F, 0.5F, "TEN_12_KAI")
        TextBox74 = 新Text(Detail, "TextBox74", 1.5F, 5.75F, 0.9F, "TEN_12_KIN")
        TextBox75 = 新Text(Detail, "TextBox75", 0.0F, 5.93F, 1.0F, "TEN_13_NM", align:=左)
        TextBox76 = 新Text(Detail, "TextBox76", 1.0F, 5.93F, 0.5F, "TEN_13_KAI")
        TextBox77 = 新Text(Detail, "TextBox77", 1.5F, 5.93F, 0.9F, "TEN_13_KIN")
        TextBox78 = 新Text(Detail, "TextBox78", 0.0F, 6.11F, 1.0F, "TEN_14_NM", align:=左)
        TextBox79 = 新Text(Detail, "TextBox79", 1.0F, 6.11F, 0.5F, "TEN_14_KAI")
        TextBox80 = 新Text(Detail, "TextBox80", 1.5F, 6.11F, 0.9F, "TEN_14_KIN")
        TextBox81 = 新Text(Detail, "TextBox81", 0.0F, 6.29F, 1.0F, "TEN_15_NM", align:=左)
        TextBox82 = 新Text(Detail, "TextBox82", 1.0F, 6.29F, 0.5F, "TEN_15_KAI")
        TextBox83 = 新Text(Detail, "TextBox83", 1.5F, 6.29F, 0.9F, "TEN_15_KIN")
        TextBox84 = 新Text(Detail, "TextBox84", 0.0F, 6.47F, 1.0F, "TEN_16_NM", align:=左)
        TextBox85 = 新Text(Detail, "TextBox85", 1.0F, 6.47F, 0.5F, "TEN_16_KAI")
        TextBox86 = 新Text(Detail, "TextBox86", 1.5F, 6.47F, 0.9F, "TEN_16_KIN")
        TextBox87 = 新Text(Detail, "TextBox87", 0.0F, 6.65F, 1.0F, "TEN_17_NM", align:=左)
        TextBox88 = 新Text(Detail, "TextBox88", 1.0F, 6.65F, 0.5F, "TEN_17_KAI")
        TextBox89 = 新Text(Detail, "TextBox89", 1.5F, 6.65F, 0.9F, "TEN_17_KIN")
        TextBox90 = 新Text(Detail, "TextBox90", 0.0F, 6.83F, 1.0F, "TEN_18_NM", align:=左)
        TextBox91 = 新Text(Detail, "TextBox91", 1.0F, 6.83F, 0.5F, "TEN_18_KAI")
        TextBox92 = 新Text(Detail, "TextBox92", 1.5F, 6.83F, 0.9F, "TEN_18_KIN")
        TextBox93 = 新Text(Detail, "TextBox93", 0.0F, 7.01F, 1.0F, "TEN_19_NM", align:=左)
        TextBox94 = 新Text(Detail, "TextBox94", 1.0F, 7.01F, 0.5F, "TEN_19_KAI")
        TextBox95 = 新Text(Detail, "TextBox95", 1.5F, 7.01F, 0.9F, "TEN_19_KIN")
        TextBox96 = 新Text(Detail, "TextBox96", 0.0F, 7.19F, 1.0F, "TEN_20_NM", align:=左)
        TextBox97 = 新Text(Detail, "TextBox97", 1.0F, 7.19F, 0.5F, "TEN_20_KAI")
        TextBox98 = 新Text(Detail, "TextBox98", 1.5F, 7.19F, 0.9F, "TEN_20_KIN")
        Line6 = 新Line(Detail, "Line6", 0.0F, 7.37F, 2.4F, 7.37F)
        lblH15 = 新Label(Detail, "lblH15", 0.0F, 7.37F, 1.0F)
        TextBox99 = 新Text(Detail, "TextBox99", 1.0F, 7.37F, 0.5F, "TEN_SUM_KAI")
        TextBox100 = 新Text(Detail, "TextBox100", 1.5F, 7.37F, 0.9F, "TEN_SUM_KIN")
        ' 中止・取消（取消管理区分のあるとき表示）
        line91 = 新Line(Detail, "line91", 0.0F, 7.67F, 2.4F, 7.67F)
        line91.Visible = False
        lbl91 = 新Label(Detail, "lbl91", 0.0F, 7.67F, 1.0F, visible:=False)
        txt91_kai = 新Text(Detail, "txt91_kai", 1.0F, 7.67F, 0.5F, "CANCEL1_KAI", visible:=False)
        txt91_kin = 新Text(Detail, "txt91_kin", 1.5F, 7.67F, 0.9F, "CANCEL1_KIN", visible:=False)
        lbl92 = 新Label(Detail, "lbl92", 0.0F, 7.85F, 1.0F, visible:=False)
        txt92_kai = 新Text(Detail, "txt92_kai", 1.0F, 7.85F, 0.5F, "CANCEL2_KAI", visible:=False)
        txt92_kin = 新Text(Detail, "txt92_kin", 1.5F, 7.85F, 0.9F, "CANCEL2_KIN", visible:=False)
        line93 = 新Line(Detail, "line93", 0.0F, 8.03F, 2.4F, 8.03F)
        line93.Visible = False
        lbl93 = 新Label(Detail, "lbl93", 0.0F, 8.03F, 1.0F, visible:=False)
        txt93_kai = 新Text(Detail, "txt93_kai", 1.0F, 8.03F, 0.5F, "VOID1_KAI", visible:=False)
        txt93_kin = 新Text(Detail, "txt93_kin", 1.5F, 8.03F, 0.9F, "VOID1_KIN", visible:=False)
        lbl94 = 新Label(Detail, "lbl94", 0.0F, 8.21F, 1.0F, visible:=False)
        txt94_kai = 新Text(Detail, "txt94_kai", 1.0F, 8.21F, 0.5F, "VOID2_KAI", visible:=False)
        txt94_kin = 新Text(Detail, "txt94_kin", 1.5F, 8.21F, 0.9F, "VOID2_KIN", visible:=False)
        ' 2列目: 在高・入金出金・消費税計算
        lblH16 = 新Label(Detail, "lblH16", 2.5F, 0.05F, 2.4F, align:=中)
        Line7 = 新Line(Detail, "Line7", 2.5F, 0.23F, 4.9F, 0.23F)
        lblH18 = 新Label(Detail, "lblH18", 2.5F, 0.23F, 1.0F)
        TextBox101 = 新Text(Detail, "TextBox101", 4.0F, 0.23F, 0.9F, "ZAI_J_KIN")
        lbl現金売上 = 新Label(Detail, "lbl現金売上", 2.5F, 0.41F, 1.0F, text:="現金売上")
        TextBox188 = 新Text(Detail, "TextBox188", 4.0F, 0.41F, 0.9F, "TEN_1_KIN")
        lblDkubn30 = 新Label(Detail, "lblDkubn30", 2.5F, 0.59F, 1.0F, text:="つり銭残")
        txtDkubn30 = 新Text(Detail, "txtDkubn30", 4.0F, 0.59F, 0.9F, "ZAI_30_KIN")
        lbl前受金 = 新Label(Detail, "lbl前受金", 2.5F, 0.77F, 1.0F, text:="前受金")
        txt前受金 = 新Text(Detail, "txt前受金", 4.0F, 0.77F, 0.9F, "MAEUKE_KIN")
        lblレジ入金 = 新Label(Detail, "lblレジ入金", 2.5F, 0.95F, 1.0F, text:="レジ入金")
        TextBox248 = 新Text(Detail, "TextBox248", 4.0F, 0.95F, 0.9F, "NYK_SUM_KIN")
        lblレジ出金 = 新Label(Detail, "lblレジ出金", 2.5F, 1.13F, 1.0F, text:="レジ出金")
        TextBox249 = 新Text(Detail, "TextBox249", 4.0F, 1.13F, 0.9F, "SYK_SUM_KIN")
        Line8 = 新Line(Detail, "Line8", 2.5F, 1.31F, 4.9F, 1.31F)
        lblH17 = 新Label(Detail, "lblH17", 2.5F, 1.31F, 1.0F)
        TextBox102 = 新Text(Detail, "TextBox102", 4.0F, 1.31F, 0.9F, "ZAI_G_KIN")
        lblZTKIN = 新Label(Detail, "lblZTKIN", 2.5F, 1.49F, 1.0F)
        txtZTKIN = 新Text(Detail, "txtZTKIN", 4.0F, 1.49F, 0.9F, "ZAI_K_KIN")
        lblH44 = 新Label(Detail, "lblH44", 2.5F, 1.67F, 1.0F)
        TextBox103 = 新Text(Detail, "TextBox103", 4.0F, 1.67F, 0.9F, "ZAI_KF_KIN")
        lblH19 = 新Label(Detail, "lblH19", 2.5F, 1.85F, 1.0F)
        TextBox104 = 新Text(Detail, "TextBox104", 4.0F, 1.85F, 0.9F, "ZAI_291_KIN")
        lblH45 = 新Label(Detail, "lblH45", 2.5F, 2.03F, 1.0F)
        TextBox105 = 新Text(Detail, "TextBox105", 3.5F, 2.03F, 0.5F, "ZAI_S_KAI")
        lblH20 = 新Label(Detail, "lblH20", 2.5F, 2.33F, 2.4F, align:=中)
        lblH21 = 新Label(Detail, "lblH21", 2.5F, 2.51F, 1.0F, align:=中)
        lblH22 = 新Label(Detail, "lblH22", 3.5F, 2.51F, 0.5F, align:=中)
        lblH23 = 新Label(Detail, "lblH23", 4.0F, 2.51F, 0.9F, align:=中)
        Line9 = 新Line(Detail, "Line9", 2.5F, 2.69F, 4.9F, 2.69F)
        TextBox106 = 新Text(Detail, "TextBox106", 2.5F, 2.69F, 1.0F, "NYK_1_NM", align:=左)
        TextBox107 = 新Text(Detail, "TextBox107", 3.5F, 2.69F, 0.5F, "NYK_1_KAI")
        TextBox108 = 新Text(Detail, "TextBox108", 4.0F, 2.69F, 0.9F, "NYK_1_KIN")
        TextBox109 = 新Text(Detail, "TextBox109", 2.5F, 2.87F, 1.0F, "NYK_2_NM", align:=左)
        TextBox110 = 新Text(Detail, "TextBox110", 3.5F, 2.87F, 0.5F, "NYK_2_KAI")
        TextBox111 = 新Text(Detail, "TextBox111", 4.0F, 2.87F, 0.9F, "NYK_2_KIN")
        TextBox112 = 新Text(Detail, "TextBox112", 2.5F, 3.05F, 1.0F, "NYK_3_NM", align:=左)
        TextBox113 = 新Text(Detail, "TextBox113", 3.5F, 3.05F, 0.5F, "NYK_3_KAI")
        TextBox114 = 新Text(Detail, "TextBox114", 4.0F, 3.05F, 0.9F, "NYK_3_KIN")
        TextBox115 = 新Text(Detail, "TextBox115", 2.5F, 3.23F, 1.0F, "NYK_4_NM", align:=左)
        TextBox116 = 新Text(Detail, "TextBox116", 3.5F, 3.23F, 0.5F, "NYK_4_KAI")
        TextBox117 = 新Text(Detail, "TextBox117", 4.0F, 3.23F, 0.9F, "NYK_4_KIN")
        TextBox118 = 新Text(Detail, "TextBox118", 2.5F, 3.41F, 1.0F, "NYK_5_NM", align:=左)
        TextBox119 = 新Text(Detail, "TextBox119", 3.5F, 3.41F, 0.5F, "NYK_5_KAI")
        TextBox120 = 新Text(Detail, "TextBox120", 4.0F, 3.41F, 0.9F, "NYK_5_KIN")
        TextBox121 = 新Text(Detail, "TextBox121", 2.5F, 3.59F, 1.0F, "NYK_6_NM", align:=左)
        TextBox122 = 新Text(Detail, "TextBox122", 3.5F, 3.59F, 0.5F, "NYK_6_KAI")
        TextBox123 = 新Text(Detail, "TextBox123", 4.0F, 3.59F, 0.9F, "NYK_6_KIN")
        TextBox124 = 新Text(Detail, "TextBox124", 2.5F, 3.77F, 1.0F, "NYK_7_NM", align:=左)
        TextBox125 = 新Text(Detail, "TextBox125", 3.5F, 3.77F, 0.5F, "NYK_7_KAI")
        TextBox126 = 新Text(Detail, "TextBox126", 4.0F, 3.77F, 0.9F, "NYK_7_KIN")
        TextBox127 = 新Text(Detail, "TextBox127", 2.5F, 3.95F, 1.0F, "NYK_8_NM", align:=左)
        TextBox128 = 新Text(Detail, "TextBox128", 3.5F, 3.95F, 0.5F, "NYK_8_KAI")
        TextBox129 = 新Text(Detail, "TextBox129", 4.0F, 3.95F, 0.9F, "NYK_8_KIN")
        TextBox130 = 新Text(Detail, "TextBox130", 2.5F, 4.13F, 1.0F, "NYK_9_NM", align:=左)
        TextBox131 = 新Text(Detail, "TextBox131", 3.5F, 4.13F, 0.5F, "NYK_9_KAI")
        TextBox132 = 新Text(Detail, "TextBox132", 4.0F, 4.13F, 0.9F, "NYK_9_KIN")
        TextBox133 = 新Text(Detail, "TextBox133", 2.5F, 4.31F, 1.0F, "NYK_10_NM", align:=左)
        TextBox134 = 新Text(Detail, "TextBox134", 3.5F, 4.31F, 0.5F, "NYK_10_KAI")
        TextBox135 = 新Text(Detail, "TextBox135", 4.0F, 4.31F, 0.9F, "NYK_10_KIN")
        Line10 = 新Line(Detail, "Line10", 2.5F, 4.49F, 4.9F, 4.49F)
        lblH24 = 新Label(Detail, "lblH24", 2.5F, 4.49F, 1.0F)
        TextBox136 = 新Text(Detail, "TextBox136", 3.5F, 4.49F, 0.5F, "NYK_SUM_KAI")
        TextBox137 = 新Text(Detail, "TextBox137", 4.0F, 4.49F, 0.9F, "NYK_SUM_KIN")
        TextBox138 = 新Text(Detail, "TextBox138", 2.5F, 4.67F, 1.0F, "SYK_1_NM", align:=左)
        TextBox139 = 新Text(Detail, "TextBox139", 3.5F, 4.67F, 0.5F, "SYK_1_KAI")
        TextBox140 = 新Text(Detail, "TextBox140", 4.0F, 4.67F, 0.9F, "SYK_1_KIN")
        TextBox141 = 新Text(Detail, "TextBox141", 2.5F, 4.85F, 1.0F, "SYK_2_NM", align:=左)
        TextBox142 = 新Text(Detail, "TextBox142", 3.5F, 4.85F, 0.5F, "SYK_2_KAI")
        TextBox143 = 新Text(Detail, "TextBox143", 4.0F, 4.85F, 0.9F, "SYK_2_KIN")
        TextBox144 = 新Text(Detail, "TextBox144", 2.5F, 5.03F, 1.0F, "SYK_3_NM", align:=左)
        TextBox145 = 新Text(Detail, "TextBox145", 3.5F, 5.03F, 0.5F, "SYK_3_KAI")
        TextBox146 = 新Text(Detail, "TextBox146", 4.0F, 5.03F, 0.9F, "SYK_3_KIN")
        TextBox147 = 新Text(Detail, "TextBox147", 2.5F, 5.21F, 1.0F, "SYK_4_NM", align:=左)
        TextBox148 = 新Text(Detail, "TextBox148", 3.5F, 5.21F, 0.5F, "SYK_4_KAI")
        TextBox149 = 新Text(Detail, "TextBox149", 4.0F, 5.21F, 0.9F, "SYK_4_KIN")
        TextBox150 = 新Text(Detail, "TextBox150", 2.5F, 5.39F, 1.0F, "SYK_5_NM", align:=左)
        TextBox151 = 新Text(Detail, "TextBox151", 3.5F, 5.39F, 0.5F, "SYK_5_KAI")
        TextBox152 = 新Text(Detail, "TextBox152", 4.0F, 5.39F, 0.9F, "SYK_5_KIN")
        TextBox153 = 新Text(Detail, "TextBox153", 2.5F, 5.57F, 1.0F, "SYK_6_NM", align:=左)
        TextBox154 = 新Text(Detail, "TextBox154", 3.5F, 5.57F, 0.5F, "SYK_6_KAI")
        TextBox155 = 新Text(Detail, "TextBox155", 4.0F, 5.57F, 0.9F, "SYK_6_KIN")
        TextBox156 = 新Text(Detail, "TextBox156", 2.5F, 5.75F, 1.0F, "SYK_7_NM", align:=左)
        TextBox157 = 新Text(Detail, "TextBox157", 3.5F, 5.75F, 0.5F, "SYK_7_KAI")
        TextBox158 = 新Text(Detail, "TextBox158", 4.0F, 5.75F, 0.9F, "SYK_7_KIN")
        TextBox159 = 新Text(Detail, "TextBox159", 2.5F, 5.93F, 1.0F, "SYK_8_NM", align:=左)
        TextBox160 = 新Text(Detail, "TextBox160", 3.5F, 5.93F, 0.5F, "SYK_8_KAI")
        TextBox161 = 新Text(Detail, "TextBox161", 4.0F, 5.93F, 0.9F, "SYK_8_KIN")
        TextBox162 = 新Text(Detail, "TextBox162", 2.5F, 6.11F, 1.0F, "SYK_9_NM", align:=左)
        TextBox163 = 新Text(Detail, "TextBox163", 3.5F, 6.11F, 0.5F, "SYK_9_KAI")
        TextBox164 = 新Text(Detail, "TextBox164", 4.0F, 6.11F, 0.9F, "SYK_9_KIN")
        TextBox165 = 新Text(Detail, "TextBox165", 2.5F, 6.29F, 1.0F, "SYK_10_NM", align:=左)
        TextBox166 = 新Text(Detail, "TextBox166", 3.5F, 6.29F, 0.5F, "SYK_10_KAI")
        TextBox167 = 新Text(Detail, "TextBox167", 4.0F, 6.29F, 0.9F, "SYK_10_KIN")
        Line11 = 新Line(Detail, "Line11", 2.5F, 6.47F, 4.9F, 6.47F)
        lblH25 = 新Label(Detail, "lblH25", 2.5F, 6.47F, 1.0F)
        TextBox168 = 新Text(Detail, "TextBox168", 3.5F, 6.47F, 0.5F, "SYK_SUM_KAI")
        TextBox169 = 新Text(Detail, "TextBox169", 4.0F, 6.47F, 0.9F, "SYK_SUM_KIN")
        lblH26 = 新Label(Detail, "lblH26", 2.5F, 6.77F, 2.4F, align:=中)
        lblH27 = 新Label(Detail, "lblH27", 2.5F, 6.95F, 0.66F)
        lblH28 = 新Label(Detail, "lblH28", 3.16F, 6.95F, 0.58F, align:=中)
        lblH29 = 新Label(Detail, "lblH29", 3.74F, 6.95F, 0.58F, align:=中)
        lblH30 = 新Label(Detail, "lblH30", 4.32F, 6.95F, 0.58F, align:=中)
        Line12 = 新Line(Detail, "Line12", 2.5F, 7.13F, 4.9F, 7.13F)
        lblH31 = 新Label(Detail, "lblH31", 2.5F, 7.13F, 0.66F)
        TextBox170 = 新Text(Detail, "TextBox170", 3.16F, 7.13F, 0.58F, "VAT_T_TAXABLE_URI")
        TextBox171 = 新Text(Detail, "TextBox171", 3.74F, 7.13F, 0.58F, "VAT_T_TAXABLE_TAX")
        TextBox172 = 新Text(Detail, "TextBox172", 4.32F, 7.13F, 0.58F, "VAT_T_TAXABLE_URIS")
        lblH32 = 新Label(Detail, "lblH32", 2.5F, 7.31F, 0.66F)
        TextBox173 = 新Text(Detail, "TextBox173", 3.16F, 7.31F, 0.58F, "VAT_N_TAXABLE_URI")
        TextBox174 = 新Text(Detail, "TextBox174", 3.74F, 7.31F, 0.58F, "VAT_N_TAXABLE_TAX")
        TextBox175 = 新Text(Detail, "TextBox175", 4.32F, 7.31F, 0.58F, "VAT_N_TAXABLE_URIS")
        Line13 = 新Line(Detail, "Line13", 2.5F, 7.49F, 4.9F, 7.49F)
        lblH33 = 新Label(Detail, "lblH33", 2.5F, 7.49F, 0.66F)
        TextBox176 = 新Text(Detail, "TextBox176", 3.16F, 7.49F, 0.58F, "VAT_SUM_TAXABLE_URI")
        TextBox177 = 新Text(Detail, "TextBox177", 3.74F, 7.49F, 0.58F, "VAT_SUM_TAXABLE_TAX")
        TextBox178 = 新Text(Detail, "TextBox178", 4.32F, 7.49F, 0.58F, "VAT_SUM_TAXABLE_URIS")
        ' 税率別（複数税率のとき表示）
        lblH63 = 新Label(Detail, "lblH63", 2.5F, 7.67F, 0.66F, text:="税率", visible:=False)
        lblH64 = 新Label(Detail, "lblH64", 3.16F, 7.67F, 0.58F, text:="税抜売上", align:=中, visible:=False)
        lblH65 = 新Label(Detail, "lblH65", 3.74F, 7.67F, 0.58F, text:="税金額", align:=中, visible:=False)
        lblH66 = 新Label(Detail, "lblH66", 4.32F, 7.67F, 0.58F, text:="税込額", align:=中, visible:=False)
        TextBox191 = 新Text(Detail, "TextBox191", 2.5F, 7.85F, 0.66F, "VAT_T_TAX_RATE_1", align:=左, visible:=False)
        TextBox193 = 新Text(Detail, "TextBox193", 3.16F, 7.85F, 0.58F, "VAT_T_TAXABLE_URI_1", visible:=False)
        txt95_kin = 新Text(Detail, "txt95_kin", 3.74F, 7.85F, 0.58F, "VAT_T_TAXABLE_TAX_1", visible:=False)
        TextBox195 = 新Text(Detail, "TextBox195", 4.32F, 7.85F, 0.58F, "VAT_T_TAXABLE_URIS_1", visible:=False)
        TextBox192 = 新Text(Detail, "TextBox192", 2.5F, 8.03F, 0.66F, "VAT_T_TAX_RATE_2", align:=左, visible:=False)
        TextBox194 = 新Text(Detail, "TextBox194", 3.16F, 8.03F, 0.58F, "VAT_T_TAXABLE_URI_2", visible:=False)
        txt96_kin = 新Text(Detail, "txt96_kin", 3.74F, 8.03F, 0.58F, "VAT_T_TAXABLE_TAX_2", visible:=False)
        TextBox196 = 新Text(Detail, "TextBox196", 4.32F, 8.03F, 0.58F, "VAT_T_TAXABLE_URIS_2", visible:=False)
        ' 3列目: 生産性分析・ポイント分析・部門別・免税
        lblH34 = 新Label(Detail, "lblH34", 5.0F, 0.05F, 2.4F, align:=中)
        lblH60 = 新Label(Detail, "lblH60", 5.66F, 0.23F, 0.58F, align:=中)
        lblH61 = 新Label(Detail, "lblH61", 6.24F, 0.23F, 0.58F, align:=中)
        lblH62 = 新Label(Detail, "lblH62", 6.82F, 0.23F, 0.58F, align:=中)
        Line14 = 新Line(Detail, "Line14", 5.0F, 0.41F, 7.4F, 0.41F)
        lblH35 = 新Label(Detail, "lblH35", 5.0F, 0.41F, 0.66F)
        txtURKEI_9 = 新Text(Detail, "txtURKEI_9", 5.66F, 0.41F, 0.58F, "PDC_URI0")
        txtURKEI_10 = 新Text(Detail, "txtURKEI_10", 6.24F, 0.41F, 0.58F, "PDC_URI1")
        txtURKEI_11 = 新Text(Detail, "txtURKEI_11", 6.82F, 0.41F, 0.58F, "PDC_URI")
        lblH36 = 新Label(Detail, "lblH36", 5.0F, 0.59F, 0.66F)
        txtKOSU_9 = 新Text(Detail, "txtKOSU_9", 5.66F, 0.59F, 0.58F, "PDC_KOSU0")
        txtKOSU_10 = 新Text(Detail, "txtKOSU_10", 6.24F, 0.59F, 0.58F, "PDC_KOSU1")
        txtKOSU_11 = 新Text(Detail, "txtKOSU_11", 6.82F, 0.59F, 0.58F, "PDC_KOSU")
        lblH37 = 新Label(Detail, "lblH37", 5.0F, 0.77F, 0.66F)
        TextBox179 = 新Text(Detail, "TextBox179", 5.66F, 0.77F, 0.58F, "PDC_KYAKU0")
        TextBox180 = 新Text(Detail, "TextBox180", 6.24F, 0.77F, 0.58F, "PDC_KYAKU1")
        TextBox181 = 新Text(Detail, "TextBox181", 6.82F, 0.77F, 0.58F, "PDC_KYAKU")
        Line15 = 新Line(Detail, "Line15", 5.0F, 0.95F, 7.4F, 0.95F)
        lblH38 = 新Label(Detail, "lblH38", 5.0F, 0.95F, 0.66F)
        TextBox182 = 新Text(Detail, "TextBox182", 5.66F, 0.95F, 0.58F, "PDC_K_TANKA0")
        TextBox183 = 新Text(Detail, "TextBox183", 6.24F, 0.95F, 0.58F, "PDC_K_TANKA1")
        TextBox184 = 新Text(Detail, "TextBox184", 6.82F, 0.95F, 0.58F, "PDC_K_TANKA")
        lblH39 = 新Label(Detail, "lblH39", 5.0F, 1.13F, 0.66F)
        TextBox185 = 新Text(Detail, "TextBox185", 5.66F, 1.13F, 0.58F, "PDC_A_TANKA0")
        TextBox186 = 新Text(Detail, "TextBox186", 6.24F, 1.13F, 0.58F, "PDC_A_TANKA1")
        TextBox218 = 新Text(Detail, "TextBox218", 6.82F, 1.13F, 0.58F, "PDC_A_TANKA")
        lblH40 = 新Label(Detail, "lblH40", 5.0F, 1.43F, 2.4F, align:=中)
        lblH40_1 = 新Label(Detail, "lblH40_1", 6.0F, 1.61F, 0.7F, align:=中)
        lblH40_2 = 新Label(Detail, "lblH40_2", 6.7F, 1.61F, 0.7F, align:=中)
        Line16 = 新Line(Detail, "Line16", 5.0F, 1.79F, 7.4F, 1.79F)
        lblH40_11 = 新Label(Detail, "lblH40_11", 5.0F, 1.79F, 1.0F)
        TextBox187 = 新Text(Detail, "TextBox187", 6.0F, 1.79F, 0.7F, "PNT_ADD")
        TextBox189 = 新Text(Detail, "TextBox189", 6.7F, 1.79F, 0.7F, "PNK_ADD")
        lblH40_12 = 新Label(Detail, "lblH40_12", 5.0F, 1.97F, 1.0F)
        TextBox190 = 新Text(Detail, "TextBox190", 6.0F, 1.97F, 0.7F, "PNT_ADJUSTMENT")
        lblH40_13 = 新Label(Detail, "lblH40_13", 5.0F, 2.15F, 1.0F)
        TextBox228 = 新Text(Detail, "TextBox228", 6.0F, 2.15F, 0.7F, "PNT_RETURN")
        lblH40_14 = 新Label(Detail, "lblH40_14", 5.0F, 2.33F, 1.0F)
        TextBox229 = 新Text(Detail, "TextBox229", 6.7F, 2.33F, 0.7F, "PNK_USE")
        lblPopint_Ht1 = 新Label(Detail, "lblPopint_Ht1", 5.0F, 2.51F, 1.0F, visible:=False)
        txtPopint_Ht1 = 新Text(Detail, "txtPopint_Ht1", 6.0F, 2.51F, 0.7F, "POINT_HT1", visible:=False)
        lblPopint_Ht2 = 新Label(Detail, "lblPopint_Ht2", 5.0F, 2.69F, 1.0F, visible:=False)
        txtPopint_Ht2 = 新Text(Detail, "txtPopint_Ht2", 6.0F, 2.69F, 0.7F, "POINT_HT2", visible:=False)
        lblH40_10 = 新Label(Detail, "lblH40_10", 5.0F, 2.87F, 1.0F)
        txtPNT_KURI = 新Text(Detail, "txtPNT_KURI", 6.0F, 2.87F, 0.7F, "PNT_KURI")
        txtPNK_KURI = 新Text(Detail, "txtPNK_KURI", 6.7F, 2.87F, 0.7F, "PNK_KURI")
        lblH40_15 = 新Label(Detail, "lblH40_15", 5.0F, 3.05F, 1.0F)
        txtPNT_ZAN = 新Text(Detail, "txtPNT_ZAN", 6.0F, 3.05F, 0.7F, "PNT_ZAN")
        txtPNK_ZAN = 新Text(Detail, "txtPNK_ZAN", 6.7F, 3.05F, 0.7F, "PNK_ZAN")
        lblH46 = 新Label(Detail, "lblH46", 5.0F, 3.35F, 2.4F, text:="───　部　門　別　───", align:=中)
        lblH47 = 新Label(Detail, "lblH47", 6.0F, 3.53F, 0.5F, text:="回数", align:=中)
        lblH48 = 新Label(Detail, "lblH48", 6.5F, 3.53F, 0.9F, text:="金額", align:=中)
        Line17 = 新Line(Detail, "Line17", 5.0F, 3.71F, 7.4F, 3.71F)
        txtBOUT_9009_N = 新Text(Detail, "txtBOUT_9009_N", 5.0F, 3.71F, 1.0F, "BOUT_9009_N", align:=左, visible:=False)
        txtBOUT_9009_K = 新Text(Detail, "txtBOUT_9009_K", 6.0F, 3.71F, 0.5F, "BOUT_9009_K", visible:=False)
        txtBOUT_9009_A = 新Text(Detail, "txtBOUT_9009_A", 6.5F, 3.71F, 0.9F, "BOUT_9009_A", visible:=False)
        txtBOUT_9100_N = 新Text(Detail, "txtBOUT_9100_N", 5.0F, 3.89F, 1.0F, "BOUT_9100_N", align:=左, visible:=False)
        txtBOUT_9100_K = 新Text(Detail, "txtBOUT_9100_K", 6.0F, 3.89F, 0.5F, "BOUT_9100_K", visible:=False)
        txtBOUT_9100_A = 新Text(Detail, "txtBOUT_9100_A", 6.5F, 3.89F, 0.9F, "BOUT_9100_A", visible:=False)
        txtBOUT_9108_N = 新Text(Detail, "txtBOUT_9108_N", 5.0F, 4.07F, 1.0F, "BOUT_9108_N", align:=左, visible:=False)
        txtBOUT_9108_K = 新Text(Detail, "txtBOUT_9108_K", 6.0F, 4.07F, 0.5F, "BOUT_9108_K", visible:=False)
        txtBOUT_9108_A = 新Text(Detail, "txtBOUT_9108_A", 6.5F, 4.07F, 0.9F, "BOUT_9108_A", visible:=False)
        txtBOUT_9109_N = 新Text(Detail, "txtBOUT_9109_N", 5.0F, 4.25F, 1.0F, "BOUT_9109_N", align:=左, visible:=False)
        txtBOUT_9109_K = 新Text(Detail, "txtBOUT_9109_K", 6.0F, 4.25F, 0.5F, "BOUT_9109_K", visible:=False)
        txtBOUT_9109_A = 新Text(Detail, "txtBOUT_9109_A", 6.5F, 4.25F, 0.9F, "BOUT_9109_A", visible:=False)
        txtBOUT_6938_N = 新Text(Detail, "txtBOUT_6938_N", 5.0F, 4.43F, 1.0F, "BOUT_6938_N", align:=左, visible:=False)
        txtBOUT_6938_K = 新Text(Detail, "txtBOUT_6938_K", 6.0F, 4.43F, 0.5F, "BOUT_6938_K", visible:=False)
        txtBOUT_6938_A = 新Text(Detail, "txtBOUT_6938_A", 6.5F, 4.43F, 0.9F, "BOUT_6938_A", visible:=False)
        txtBOUT_3978_N = 新Text(Detail, "txtBOUT_3978_N", 5.0F, 4.61F, 1.0F, "BOUT_3978_N", align:=左, visible:=False)
        txtBOUT_3978_k = 新Text(Detail, "txtBOUT_3978_k", 6.0F, 4.61F, 0.5F, "BOUT_3978_K", visible:=False)
        txtBOUT_3978_A = 新Text(Detail, "txtBOUT_3978_A", 6.5F, 4.61F, 0.9F, "BOUT_3978_A", visible:=False)
        txtBOUT_9018_N = 新Text(Detail, "txtBOUT_9018_N", 5.0F, 4.79F, 1.0F, "BOUT_9018_N", align:=左, visible:=False)
        txtBOUT_9018_K = 新Text(Detail, "txtBOUT_9018_K", 6.0F, 4.79F, 0.5F, "BOUT_9018_K", visible:=False)
        txtBOUT_9018_A = 新Text(Detail, "txtBOUT_9018_A", 6.5F, 4.79F, 0.9F, "BOUT_9018_A", visible:=False)
        txtBOUT_9519_N = 新Text(Detail, "txtBOUT_9519_N", 5.0F, 4.97F, 1.0F, "BOUT_9519_N", align:=左, visible:=False)
        txtBOUT_9519_K = 新Text(Detail, "txtBOUT_9519_K", 6.0F, 4.97F, 0.5F, "BOUT_9519_K", visible:=False)
        txtBOUT_9519_A = 新Text(Detail, "txtBOUT_9519_A", 6.5F, 4.97F, 0.9F, "BOUT_9519_A", visible:=False)
        txtBOUT_9529_N = 新Text(Detail, "txtBOUT_9529_N", 5.0F, 5.15F, 1.0F, "BOUT_9529_N", align:=左, visible:=False)
        txtBOUT_9529_K = 新Text(Detail, "txtBOUT_9529_K", 6.0F, 5.15F, 0.5F, "BOUT_9529_K", visible:=False)
        txtBOUT_9529_A = 新Text(Detail, "txtBOUT_9529_A", 6.5F, 5.15F, 0.9F, "BOUT_9529_A", visible:=False)
        Line18 = 新Line(Detail, "Line18", 5.0F, 5.33F, 7.4F, 5.33F)
        Label2 = 新Label(Detail, "Label2", 5.0F, 5.33F, 1.0F, text:="合　　計")
        TextBox219 = 新Text(Detail, "TextBox219", 6.0F, 5.33F, 0.5F, "BOUT_9999_K")
        TextBox220 = 新Text(Detail, "TextBox220", 6.5F, 5.33F, 0.9F, "BOUT_9999_A")
        Label7 = 新Label(Detail, "Label7", 5.0F, 5.51F, 1.0F, text:="純売上")
        TextBox222 = 新Text(Detail, "TextBox222", 6.5F, 5.51F, 0.9F, "JUN_URI_A")
        txtBOUT_9519_N2 = 新Text(Detail, "txtBOUT_9519_N2", 5.0F, 5.69F, 1.0F, "BOUT_9519_N", align:=左, visible:=False)
        txtBOUT_9519_A2 = 新Text(Detail, "txtBOUT_9519_A2", 6.5F, 5.69F, 0.9F, "BOUT_9519_A", visible:=False)
        txtBOUT_9529_N2 = 新Text(Detail, "txtBOUT_9529_N2", 5.0F, 5.87F, 1.0F, "BOUT_9529_N", align:=左, visible:=False)
        txtBOUT_9529_A2 = 新Text(Detail, "txtBOUT_9529_A2", 6.5F, 5.87F, 0.9F, "BOUT_9529_A", visible:=False)
        Line19 = 新Line(Detail, "Line19", 5.0F, 6.05F, 7.4F, 6.05F)
        Label = 新Label(Detail, "Label", 5.0F, 6.05F, 1.0F, text:="税　　計")
        TextBox223 = 新Text(Detail, "TextBox223", 6.5F, 6.05F, 0.9F, "TAX_KEI_A")
        ' 免税（タックスフリーのとき表示）
        lblMenzei = 新Label(Detail, "lblMenzei", 5.0F, 6.35F, 2.4F, align:=中, visible:=False)
        lblMen_Kai = 新Label(Detail, "lblMen_Kai", 5.0F, 6.53F, 1.0F, visible:=False)
        txtMen_Kai = 新Text(Detail, "txtMen_Kai", 6.0F, 6.53F, 0.5F, "MEN_KAI", visible:=False)
        lblMen_Tai = 新Label(Detail, "lblMen_Tai", 5.0F, 6.71F, 1.0F, visible:=False)
        txtMEN_TAI = 新Text(Detail, "txtMEN_TAI", 6.5F, 6.71F, 0.9F, "MEN_TAI", visible:=False)
        lblMen_kin = 新Label(Detail, "lblMen_kin", 5.0F, 6.89F, 1.0F, visible:=False)
        txtMEN_KIN = 新Text(Detail, "txtMEN_KIN", 6.5F, 6.89F, 0.9F, "MEN_KIN", visible:=False)
        lblMenzeiTender1 = 新Label(Detail, "lblMenzeiTender1", 5.0F, 7.07F, 2.4F, align:=中, visible:=False)
        lblMen_Kai_Tender1 = 新Label(Detail, "lblMen_Kai_Tender1", 5.0F, 7.25F, 1.0F, visible:=False)
        txtMen_Kai_Tender1 = 新Text(Detail, "txtMen_Kai_Tender1", 6.0F, 7.25F, 0.5F, "MEN_KAI_TEN1", visible:=False)
        lblMen_Tai_Tender1 = 新Label(Detail, "lblMen_Tai_Tender1", 5.0F, 7.43F, 1.0F, visible:=False)
        txtMEN_TAI_Tender1 = 新Text(Detail, "txtMEN_TAI_Tender1", 6.5F, 7.43F, 0.9F, "MEN_TAI_TEN1", visible:=False)
        lblMen_kin_Tender1 = 新Label(Detail, "lblMen_kin_Tender1", 5.0F, 7.61F, 1.0F, visible:=False)
        txtMEN_KIN_Tender1 = 新Text(Detail, "txtMEN_KIN_Tender1", 6.5F, 7.61F, 0.9F, "MEN_KIN_TEN1", visible:=False)
        lblMenzeiTenderX = 新Label(Detail, "lblMenzeiTenderX", 5.0F, 7.79F, 2.4F, align:=中, visible:=False)
        lblMen_Kai_TenderX = 新Label(Detail, "lblMen_Kai_TenderX", 5.0F, 7.97F, 1.0F, visible:=False)
        txtMen_Kai_TenderX = 新Text(Detail, "txtMen_Kai_TenderX", 6.0F, 7.97F, 0.5F, "MEN_KAI_TENX", visible:=False)
        lblMen_Tai_TenderX = 新Label(Detail, "lblMen_Tai_TenderX", 5.0F, 8.15F, 1.0F, visible:=False)
        txtMEN_TAI_TenderX = 新Text(Detail, "txtMEN_TAI_TenderX", 6.5F, 8.15F, 0.9F, "MEN_TAI_TENX", visible:=False)
        lblMen_kin_TenderX = 新Label(Detail, "lblMen_kin_TenderX", 5.0F, 8.33F, 1.0F, visible:=False)
        txtMEN_KIN_TenderX = 新Text(Detail, "txtMEN_KIN_TenderX", 6.5F, 8.33F, 0.9F, "MEN_KIN_TENX", visible:=False)
        ' 予備（値なし・非表示）
        txtKOSU_12 = 新Text(Detail, "txtKOSU_12", 0.0F, 8.56F, 0.5F, "", visible:=False)
        txtARARI_10 = 新Text(Detail, "txtARARI_10", 0.5F, 8.56F, 0.5F, "", visible:=False)
        txtARARI_11 = 新Text(Detail, "txtARARI_11", 1.0F, 8.56F, 0.5F, "", visible:=False)
        txtARARI_12 = 新Text(Detail, "txtARARI_12", 1.5F, 8.56F, 0.5F, "", visible:=False)
        TextBox = 新Text(Detail, "TextBox", 2.0F, 8.56F, 0.5F, "", visible:=False)
        lblH49 = 新Label(Detail, "lblH49", 2.5F, 8.56F, 0.8F, visible:=False)
        lblH50 = 新Label(Detail, "lblH50", 3.3F, 8.56F, 0.8F, visible:=False)
        lblH51 = 新Label(Detail, "lblH51", 4.1F, 8.56F, 0.8F, visible:=False)

        ' グループヘッダー: 店舗・レジ（HEAD_KEY ごとに改頁）
        Label1 = 新Label(GroupHeader1, "Label1", 0.0F, 0.05F, 0.4F, text:="店舗", size:=9.0F)
        lblH_TENPO_CD = 新Label(GroupHeader1, "lblH_TENPO_CD", 0.4F, 0.05F, 0.55F, field:="H_TENPO_CD", size:=9.0F)
        lblH_TENPO_NM = 新Label(GroupHeader1, "lblH_TENPO_NM", 0.95F, 0.05F, 2.3F, field:="H_TENPO_NM", size:=9.0F)
        Label3 = 新Label(GroupHeader1, "Label3", 3.3F, 0.05F, 0.4F, text:="レジ", size:=9.0F)
        lblH_REGNO_CD = 新Label(GroupHeader1, "lblH_REGNO_CD", 3.7F, 0.05F, 0.45F, field:="H_REGNO_CD", size:=9.0F)
        lblH_REGNO_NM = 新Label(GroupHeader1, "lblH_REGNO_NM", 4.15F, 0.05F, 2.3F, field:="H_REGNO_NM", size:=9.0F)
        txtTENPO_KEY = 新Text(GroupHeader1, "txtTENPO_KEY", 6.5F, 0.05F, 0.9F, "HEAD_KEY", visible:=False)
        txtMAKER_KEY = 新Text(GroupHeader1, "txtMAKER_KEY", 6.5F, 0.05F, 0.9F, "", visible:=False)
        Line1 = 新Line(GroupHeader1, "Line1", 0.0F, 0.27F, 7.4F, 0.27F)

        ' ページフッター
        Line = 新Line(PageFooter, "Line", 0.0F, 0.05F, 7.4F, 0.05F)

        Me.Sections.Add(PageHeader)
        Me.Sections.Add(GroupHeader1)
        Me.Sections.Add(Detail)
        Me.Sections.Add(GroupFooter1)
        Me.Sections.Add(PageFooter)
    End Sub
End Class
