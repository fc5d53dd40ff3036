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
End Class
