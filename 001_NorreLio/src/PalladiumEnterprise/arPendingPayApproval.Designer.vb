Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPendingPayApproval
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        'This call is required by the ActiveReports Designer
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPendingPayApproval))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strInvDepNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strInvPDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decOrgAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decOweAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decPendingApproval1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decDiscTaken = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo3 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.PendingApproval1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.DsPendingPaymentApproval1 = New NorreLio.PalladiumEnterprise.dsPendingPaymentApproval()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.strInvDepNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strInvPDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decOrgAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decOweAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decPendingApproval1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decDiscTaken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PendingApproval1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPendingPaymentApproval1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strInvDepNumber1, Me.strInvPDocID1, Me.dteJournalDate1, Me.decOrgAmount1, Me.decOweAmount1, Me.decPendingApproval1, Me.decDiscTaken})
        Me.Section3.Height = 0.1534722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strInvDepNumber1
        '
        Me.strInvDepNumber1.CanGrow = False
        Me.strInvDepNumber1.DataField = "strInvDepNumber"
        Me.strInvDepNumber1.Height = 0.1534722!
        Me.strInvDepNumber1.Left = 0.188!
        Me.strInvDepNumber1.Name = "strInvDepNumber1"
        Me.strInvDepNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strInvDepNumber1.Text = "strInvDepNumber"
        Me.strInvDepNumber1.Top = 0.0!
        Me.strInvDepNumber1.Width = 1.364084!
        '
        'strInvPDocID1
        '
        Me.strInvPDocID1.CanGrow = False
        Me.strInvPDocID1.DataField = "strInvPDocID"
        Me.strInvPDocID1.Height = 0.1534722!
        Me.strInvPDocID1.Left = 1.583333!
        Me.strInvPDocID1.Name = "strInvPDocID1"
        Me.strInvPDocID1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strInvPDocID1.Text = "strInvPDocID"
        Me.strInvPDocID1.Top = 0.0!
        Me.strInvPDocID1.Width = 1.292667!
        '
        'dteJournalDate1
        '
        Me.dteJournalDate1.CanGrow = False
        Me.dteJournalDate1.DataField = "dteJournalDate"
        Me.dteJournalDate1.Height = 0.1534722!
        Me.dteJournalDate1.Left = 2.928!
        Me.dteJournalDate1.Name = "dteJournalDate1"
        Me.dteJournalDate1.OutputFormat = resources.GetString("dteJournalDate1.OutputFormat")
        Me.dteJournalDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteJournalDate1.Text = "dteJournalDate"
        Me.dteJournalDate1.Top = 0.0!
        Me.dteJournalDate1.Width = 0.8329999!
        '
        'decOrgAmount1
        '
        Me.decOrgAmount1.CanGrow = False
        Me.decOrgAmount1.DataField = "decOrgAmount"
        Me.decOrgAmount1.Height = 0.1534722!
        Me.decOrgAmount1.Left = 3.817!
        Me.decOrgAmount1.Name = "decOrgAmount1"
        Me.decOrgAmount1.Style = "background-color: White; color: Blue; font-size: 8pt; text-align: right; white-sp" &
    "ace: nowrap; ddo-wrap-mode: nowrap"
        Me.decOrgAmount1.Text = "decOrgAmount"
        Me.decOrgAmount1.Top = 0.0!
        Me.decOrgAmount1.Width = 0.9579999!
        '
        'decOweAmount1
        '
        Me.decOweAmount1.CanGrow = False
        Me.decOweAmount1.DataField = "decOweAmount"
        Me.decOweAmount1.Height = 0.1534722!
        Me.decOweAmount1.Left = 4.828!
        Me.decOweAmount1.Name = "decOweAmount1"
        Me.decOweAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decOweAmount1.Text = "decOweAmount"
        Me.decOweAmount1.Top = 0.0!
        Me.decOweAmount1.Width = 0.9380002!
        '
        'decPendingApproval1
        '
        Me.decPendingApproval1.CanGrow = False
        Me.decPendingApproval1.DataField = "decAmount"
        Me.decPendingApproval1.Height = 0.1534722!
        Me.decPendingApproval1.Left = 6.813!
        Me.decPendingApproval1.Name = "decPendingApproval1"
        Me.decPendingApproval1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.decPendingApproval1.Text = "decPendingApproval"
        Me.decPendingApproval1.Top = 0.0!
        Me.decPendingApproval1.Width = 0.9370003!
        '
        'decDiscTaken
        '
        Me.decDiscTaken.CanGrow = False
        Me.decDiscTaken.DataField = "decDiscount"
        Me.decDiscTaken.Height = 0.1534722!
        Me.decDiscTaken.Left = 5.817!
        Me.decDiscTaken.Name = "decDiscTaken"
        Me.decDiscTaken.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decDiscTaken.Text = "decDiscTaken"
        Me.decDiscTaken.Top = 0.0!
        Me.decDiscTaken.Width = 0.9476681!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text12, Me.TextBox1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label5, Me.Label6, Me.Label7, Me.Label4})
        Me.Section2.Height = 0.9868056!
        Me.Section2.Name = "Section2"
        '
        'Text12
        '
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.1038328!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Pending Payment Approval Detail"
        Me.Text12.Top = 0.3914028!
        Me.Text12.Width = 7.646168!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "=param:CoName"
        Me.TextBox1.Height = 0.2291667!
        Me.TextBox1.Left = 0.104!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.TextBox1.Text = "Company Name"
        Me.TextBox1.Top = 0.11!
        Me.TextBox1.Width = 7.646!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.1040001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.11!
        Me.ReportInfo1.Width = 7.646!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.1878328!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "vertical-align: bottom"
        Me.Label1.Text = "Invoice / Ref"
        Me.Label1.Top = 0.6764027!
        Me.Label1.Width = 1.385!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.603833!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "vertical-align: bottom"
        Me.Label2.Text = "Document Number"
        Me.Label2.Top = 0.6764027!
        Me.Label2.Width = 1.272167!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.928!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "vertical-align: bottom"
        Me.Label3.Text = "Date"
        Me.Label3.Top = 0.6764027!
        Me.Label3.Width = 0.8330002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.817!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" &
    "wrap"
        Me.Label5.Text = "Original Amount"
        Me.Label5.Top = 0.6764027!
        Me.Label5.Width = 0.9580002!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.2!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.828003!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" &
    "wrap"
        Me.Label6.Text = "Owing Amount"
        Me.Label6.Top = 0.6764027!
        Me.Label6.Width = 0.9379997!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.2!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.812504!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" &
    "wrap"
        Me.Label7.Text = "Pending Approval"
        Me.Label7.Top = 0.6764027!
        Me.Label7.Width = 0.9374968!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.817002!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" &
    "wrap"
        Me.Label4.Text = "Disc Taken"
        Me.Label4.Top = 0.6760001!
        Me.Label4.Width = 0.9479983!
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
        Me.Text14.Left = 0.1040001!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" &
    "align: right"
        Me.Text14.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08402777!
        Me.Text14.Width = 7.646!
        '
        'ReportInfo3
        '
        Me.ReportInfo3.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo3.Height = 0.2!
        Me.ReportInfo3.Left = 0.104!
        Me.ReportInfo3.Name = "ReportInfo3"
        Me.ReportInfo3.Style = "vertical-align: bottom"
        Me.ReportInfo3.Top = 0.037!
        Me.ReportInfo3.Width = 7.646!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrVendName1})
        Me.GroupHeaderSection1.DataField = "strVendName"
        Me.GroupHeaderSection1.Height = 0.1951389!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrVendName1
        '
        Me.GroupNamestrVendName1.CanGrow = False
        Me.GroupNamestrVendName1.DataField = "strVendName"
        Me.GroupNamestrVendName1.Height = 0.1534722!
        Me.GroupNamestrVendName1.Left = 0.188!
        Me.GroupNamestrVendName1.Name = "GroupNamestrVendName1"
        Me.GroupNamestrVendName1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNamestrVendName1.Text = "GroupName strVendName"
        Me.GroupNamestrVendName1.Top = 0.0!
        Me.GroupNamestrVendName1.Width = 7.562!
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
        Me.PendingApproval1.Left = 6.813!
        Me.PendingApproval1.Name = "PendingApproval1"
        Me.PendingApproval1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.PendingApproval1.SummaryGroup = "GroupHeaderSection1"
        Me.PendingApproval1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.PendingApproval1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.PendingApproval1.Text = "{#Pending Approval}"
        Me.PendingApproval1.Top = 0.167!
        Me.PendingApproval1.Width = 0.9370003!
        '
        'Text2
        '
        Me.Text2.Height = 0.1534722!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 4.828!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-ali" &
    "gn: right"
        Me.Text2.Text = "Approved Payment Total"
        Me.Text2.Top = 0.167!
        Me.Text2.Width = 1.937!
        '
        'DsPendingPaymentApproval1
        '
        Me.DsPendingPaymentApproval1.DataSetName = "dsPendingPaymentApproval"
        Me.DsPendingPaymentApproval1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arPendingPayApproval
        '
        Me.MasterReport = False
        Me.DataMember = "tblPendingPayApprovalDetail"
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
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: B" &
            "lack; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strInvDepNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strInvPDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decOrgAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decOweAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decPendingApproval1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decDiscTaken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrVendName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PendingApproval1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPendingPaymentApproval1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strInvDepNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strInvPDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decOrgAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decOweAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decPendingApproval1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrVendName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents PendingApproval1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsPendingPaymentApproval1 As NorreLio.PalladiumEnterprise.dsPendingPaymentApproval
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo3 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents decDiscTaken As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
