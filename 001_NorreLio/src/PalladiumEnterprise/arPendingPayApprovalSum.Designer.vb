Imports DDCssLib
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.ComponentModel
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arPendingPayApprovalSum
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPendingPayApprovalSum))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strInvPDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decPendingApproval1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo3 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsPendingPaymentApproval1 = New NorreLio.PalladiumEnterprise.dsPendingPaymentApproval()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.PendingApproval1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        CType(Me.strInvPDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decPendingApproval1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPendingPaymentApproval1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PendingApproval1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strInvPDocID1, Me.decPendingApproval1})
        Me.Section3.Height = 0.1634722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strInvPDocID1
        '
        Me.strInvPDocID1.CanGrow = False
        Me.strInvPDocID1.DataField = "dteJournalDate"
        Me.strInvPDocID1.Height = 0.1534722!
        Me.strInvPDocID1.Left = 5.351!
        Me.strInvPDocID1.Name = "strInvPDocID1"
        Me.strInvPDocID1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strInvPDocID1.Text = "dteJournalDate"
        Me.strInvPDocID1.Top = 0.0!
        Me.strInvPDocID1.Width = 1.041667!
        '
        'decPendingApproval1
        '
        Me.decPendingApproval1.CanGrow = False
        Me.decPendingApproval1.DataField = "decAmount"
        Me.decPendingApproval1.Height = 0.1534722!
        Me.decPendingApproval1.Left = 6.405!
        Me.decPendingApproval1.Name = "decPendingApproval1"
        Me.decPendingApproval1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.decPendingApproval1.Text = "decPendingApproval"
        Me.decPendingApproval1.Top = 0.0!
        Me.decPendingApproval1.Width = 0.9166667!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.18125!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text12, Me.TextBox1, Me.ReportInfo1, Me.Label7, Me.Label3})
        Me.Section2.Height = 0.8825833!
        Me.Section2.Name = "Section2"
        '
        'Text12
        '
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.083!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Pending Payment Approval Summary"
        Me.Text12.Top = 0.333!
        Me.Text12.Width = 1.96875!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "=param:CoName"
        Me.TextBox1.Height = 0.2291667!
        Me.TextBox1.Left = 0.0!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.TextBox1.Text = "Company Name"
        Me.TextBox1.Top = 0.052!
        Me.TextBox1.Width = 4.28!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 5.194!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.052!
        Me.ReportInfo1.Width = 2.156!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.2!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.403!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" &
    "wrap"
        Me.Label7.Text = "Pending Approval"
        Me.Label7.Top = 0.618!
        Me.Label7.Width = 0.9170003!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 5.357!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "vertical-align: bottom"
        Me.Label3.Text = "Date"
        Me.Label3.Top = 0.623!
        Me.Label3.Width = 0.9799995!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo3})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.466!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" &
    "align: right"
        Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08400001!
        Me.Text14.Width = 3.833333!
        '
        'ReportInfo3
        '
        Me.ReportInfo3.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo3.Height = 0.2!
        Me.ReportInfo3.Left = 0.083!
        Me.ReportInfo3.Name = "ReportInfo3"
        Me.ReportInfo3.Style = "vertical-align: bottom"
        Me.ReportInfo3.Top = 0.037!
        Me.ReportInfo3.Width = 2.104!
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = False
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = ""
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = False
        Me.ReportFooter.QueryCreated = False
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsPendingPaymentApproval1
        '
        Me.DsPendingPaymentApproval1.DataSetName = "dsPendingPaymentApproval"
        Me.DsPendingPaymentApproval1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrVendName1})
        Me.GroupHeaderSection1.DataField = "strVendName"
        Me.GroupHeaderSection1.Height = 0.2368055!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrVendName1
        '
        Me.GroupNamestrVendName1.CanGrow = False
        Me.GroupNamestrVendName1.DataField = "strVendName"
        Me.GroupNamestrVendName1.Height = 0.1534722!
        Me.GroupNamestrVendName1.Left = 0.155!
        Me.GroupNamestrVendName1.Name = "GroupNamestrVendName1"
        Me.GroupNamestrVendName1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNamestrVendName1.Text = "GroupName strVendName"
        Me.GroupNamestrVendName1.Top = 0.042!
        Me.GroupNamestrVendName1.Width = 3.34375!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PendingApproval1, Me.Text2})
        Me.GroupFooterSection1.Height = 0.3201389!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'PendingApproval1
        '
        Me.PendingApproval1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.PendingApproval1.CanGrow = False
        Me.PendingApproval1.DataField = "decAmount"
        Me.PendingApproval1.Height = 0.1534722!
        Me.PendingApproval1.Left = 6.383!
        Me.PendingApproval1.Name = "PendingApproval1"
        Me.PendingApproval1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: right"
        Me.PendingApproval1.SummaryGroup = "GroupHeaderSection1"
        Me.PendingApproval1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.PendingApproval1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.PendingApproval1.Text = "{#Pending Approval}"
        Me.PendingApproval1.Top = 0.167!
        Me.PendingApproval1.Width = 0.9166667!
        '
        'Text2
        '
        Me.Text2.Height = 0.1534722!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 4.883!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-ali" &
    "gn: left"
        Me.Text2.Text = "Approved Payment Total"
        Me.Text2.Top = 0.167!
        Me.Text2.Width = 1.385417!
        '
        'arPendingPayApprovalSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblPendingPayApprovalSum"
        Me.DataSource = Me.DsPendingPaymentApproval1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.395833!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal" &
            "; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strInvPDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decPendingApproval1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPendingPaymentApproval1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrVendName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PendingApproval1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo3 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsPendingPaymentApproval1 As dsPendingPaymentApproval
    Private WithEvents strInvPDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents decPendingApproval1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents PendingApproval1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupNamestrVendName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
