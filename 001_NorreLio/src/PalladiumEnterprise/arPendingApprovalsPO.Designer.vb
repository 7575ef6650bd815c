Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPendingApprovalsPO
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPendingApprovalsPO))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.txtApprover1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtApprovalStatus1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtApprovedDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Total1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtRequird1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.SumofTotal3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.SumofTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.DsPendingApprovalsPurchaseOrders1 = New NorreLio.PalladiumEnterprise.dsPendingApprovalsPurchaseOrders()
		CType(Me.txtApprover1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtApprovalStatus1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtApprovedDate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Total1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtRequird1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofTotal3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsPendingApprovalsPurchaseOrders1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Section3
		'
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtApprover1, Me.txtApprovalStatus1, Me.txtApprovedDate1})
		Me.Section3.Height = 0.16875!
		Me.Section3.KeepTogether = True
		Me.Section3.Name = "Section3"
		'
		'txtApprover1
		'
		Me.txtApprover1.DataField = "Approver"
		Me.txtApprover1.Height = 0.128!
		Me.txtApprover1.Left = 1.292!
		Me.txtApprover1.Name = "txtApprover1"
		Me.txtApprover1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.txtApprover1.Text = "txtApprover1"
		Me.txtApprover1.Top = 0.0!
		Me.txtApprover1.Width = 1.073!
		'
		'txtApprovalStatus1
		'
		Me.txtApprovalStatus1.DataField = "ApprovalStatus"
		Me.txtApprovalStatus1.Height = 0.128!
		Me.txtApprovalStatus1.Left = 5.686!
		Me.txtApprovalStatus1.Name = "txtApprovalStatus1"
		Me.txtApprovalStatus1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.txtApprovalStatus1.Text = "txtApprovalStatus1"
		Me.txtApprovalStatus1.Top = 0.0!
		Me.txtApprovalStatus1.Width = 0.9489999!
		'
		'txtApprovedDate1
		'
		Me.txtApprovedDate1.CanGrow = False
		Me.txtApprovedDate1.DataField = "ApprovedDate"
		Me.txtApprovedDate1.Height = 0.128!
		Me.txtApprovedDate1.Left = 6.699!
		Me.txtApprovedDate1.Name = "txtApprovedDate1"
		Me.txtApprovedDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.txtApprovedDate1.Text = "txtApprovedDate1"
		Me.txtApprovedDate1.Top = 0.0!
		Me.txtApprovedDate1.Width = 0.98!
		'
		'Date1
		'
		Me.Date1.CanGrow = False
		Me.Date1.DataField = "Date"
		Me.Date1.Height = 0.1284722!
		Me.Date1.Left = 2.432!
		Me.Date1.Name = "Date1"
		Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Date1.Text = "Date"
		Me.Date1.Top = 0.0!
		Me.Date1.Width = 1.0!
		'
		'Total1
		'
		Me.Total1.CanGrow = False
		Me.Total1.DataField = "Total"
		Me.Total1.Height = 0.1284722!
		Me.Total1.Left = 4.587!
		Me.Total1.Name = "Total1"
		Me.Total1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" &
    "-space: nowrap; ddo-wrap-mode: nowrap"
		Me.Total1.Text = "Total"
		Me.Total1.Top = 0.0!
		Me.Total1.Width = 1.032!
		'
		'txtRequird1
		'
		Me.txtRequird1.CanGrow = False
		Me.txtRequird1.DataField = "Requird"
		Me.txtRequird1.Height = 0.128!
		Me.txtRequird1.Left = 3.477!
		Me.txtRequird1.Name = "txtRequird1"
		Me.txtRequird1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.txtRequird1.Text = "Required"
		Me.txtRequird1.Top = 0.0!
		Me.txtRequird1.Width = 1.053!
		'
		'DocNumber1
		'
		Me.DocNumber1.DataField = "DocNumber"
		Me.DocNumber1.DistinctField = "DocNumber"
		Me.DocNumber1.Height = 0.1284722!
		Me.DocNumber1.Left = 0.083!
		Me.DocNumber1.Name = "DocNumber1"
		Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.DocNumber1.Text = "DocNumber"
		Me.DocNumber1.Top = 0.0!
		Me.DocNumber1.Width = 1.167!
		'
		'Section1
		'
		Me.Section1.Height = 0.1527778!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = False
		'
		'Section4
		'
		Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.SumofTotal3})
		Me.Section4.Height = 0.3770833!
		Me.Section4.KeepTogether = True
		Me.Section4.Name = "Section4"
		'
		'Text1
		'
		Me.Text1.Height = 0.1569444!
		Me.Text1.HyperLink = Nothing
		Me.Text1.Left = 0.083!
		Me.Text1.Name = "Text1"
		Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Text1.Text = "Total Purchase Quotes Outstanding:"
		Me.Text1.Top = 0.083!
		Me.Text1.Width = 7.596001!
		'
		'SumofTotal3
		'
		Me.SumofTotal3.Border.BottomStyle = CType(6,GrapeCity.ActiveReports.BorderLineStyle)
		Me.SumofTotal3.CanGrow = False
		Me.SumofTotal3.Height = 0.1597222!
		Me.SumofTotal3.Left = 4.587!
		Me.SumofTotal3.Name = "SumofTotal3"
		Me.SumofTotal3.OutputFormat = resources.GetString("SumofTotal3.OutputFormat")
		Me.SumofTotal3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" &
    "-space: nowrap; ddo-wrap-mode: nowrap"
		Me.SumofTotal3.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofTotal3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofTotal3.Text = "Sum Total"
		Me.SumofTotal3.Top = 0.083!
		Me.SumofTotal3.Width = 1.032!
		'
		'Section2
		'
		Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text8, Me.CoName1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label9, Me.Label4, Me.Label3, Me.Label5, Me.Label6})
		Me.Section2.Height = 0.823!
		Me.Section2.Name = "Section2"
		'
		'Text8
		'
		Me.Text8.Height = 0.1534722!
		Me.Text8.HyperLink = Nothing
		Me.Text8.Left = 0.083!
		Me.Text8.Name = "Text8"
		Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Text8.Text = "Pending Purchase Quote Approvals"
		Me.Text8.Top = 0.281!
		Me.Text8.Width = 7.596001!
		'
		'CoName1
		'
		Me.CoName1.CanGrow = False
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.2291667!
		Me.CoName1.Left = 0.083!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
		Me.CoName1.Text = "Company Name"
		Me.CoName1.Top = 0.0!
		Me.CoName1.Width = 7.596!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 0.08300018!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "text-align: right"
		Me.ReportInfo1.Top = 0.0!
		Me.ReportInfo1.Width = 7.596!
		'
		'Label1
		'
		Me.Label1.Border.BottomStyle = CType(1,GrapeCity.ActiveReports.BorderLineStyle)
		Me.Label1.Height = 0.2!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.083!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "vertical-align: bottom"
		Me.Label1.Text = "Document Number"
		Me.Label1.Top = 0.597!
		Me.Label1.Width = 1.167!
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = CType(1,GrapeCity.ActiveReports.BorderLineStyle)
		Me.Label2.Height = 0.2!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 2.432!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "vertical-align: bottom"
		Me.Label2.Text = "Date"
		Me.Label2.Top = 0.597!
		Me.Label2.Width = 1.0!
		'
		'Label9
		'
		Me.Label9.Border.BottomStyle = CType(1,GrapeCity.ActiveReports.BorderLineStyle)
		Me.Label9.Height = 0.2!
		Me.Label9.HyperLink = Nothing
		Me.Label9.Left = 4.587!
		Me.Label9.Name = "Label9"
		Me.Label9.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: n" &
    "owrap"
		Me.Label9.Text = "Total "
		Me.Label9.Top = 0.597!
		Me.Label9.Width = 1.032!
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = CType(1,GrapeCity.ActiveReports.BorderLineStyle)
		Me.Label4.Height = 0.2!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 3.477!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "vertical-align: bottom"
		Me.Label4.Text = "Required"
		Me.Label4.Top = 0.597!
		Me.Label4.Width = 1.053!
		'
		'Label3
		'
		Me.Label3.Border.BottomStyle = CType(1,GrapeCity.ActiveReports.BorderLineStyle)
		Me.Label3.Height = 0.2!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 1.292!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "vertical-align: bottom"
		Me.Label3.Text = "Approver"
		Me.Label3.Top = 0.597!
		Me.Label3.Width = 1.073!
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = CType(1,GrapeCity.ActiveReports.BorderLineStyle)
		Me.Label5.Height = 0.2!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 5.686!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "vertical-align: bottom"
		Me.Label5.Text = "Status"
		Me.Label5.Top = 0.597!
		Me.Label5.Width = 0.9490005!
		'
		'Label6
		'
		Me.Label6.Border.BottomStyle = CType(1,GrapeCity.ActiveReports.BorderLineStyle)
		Me.Label6.Height = 0.2!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 6.699!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "vertical-align: bottom"
		Me.Label6.Text = "Approval Date"
		Me.Label6.Top = 0.597!
		Me.Label6.Width = 0.9799995!
		'
		'Section5
		'
		Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
		Me.Section5.Height = 0.3041667!
		Me.Section5.Name = "Section5"
		'
		'Text14
		'
		Me.Text14.DataField = "=param:ReportFooter"
		Me.Text14.Height = 0.1534722!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 0.08299994!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
		Me.Text14.Text = "Powered by Contoso Systems Ltd® - ©2017 (www.contoso.example)"
		Me.Text14.Top = 0.085!
		Me.Text14.Width = 7.595667!
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
		Me.ReportInfo2.Height = 0.2!
		Me.ReportInfo2.Left = 0.083!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = "vertical-align: bottom"
		Me.ReportInfo2.Top = 0.038!
		Me.ReportInfo2.Width = 7.596001!
		'
		'GroupHeaderSection1
		'
		Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
		Me.GroupHeaderSection1.DataField = "Name"
		Me.GroupHeaderSection1.Height = 0.2895833!
		Me.GroupHeaderSection1.KeepTogether = True
		Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
		'
		'GroupNameName1
		'
		Me.GroupNameName1.CanGrow = False
		Me.GroupNameName1.DataField = "Name"
		Me.GroupNameName1.DistinctField = "Name"
		Me.GroupNameName1.Height = 0.2184445!
		Me.GroupNameName1.Left = 0.08333334!
		Me.GroupNameName1.Name = "GroupNameName1"
		Me.GroupNameName1.Style = "background-color: White; color: Black; font-family: Arial Black; font-size: 8pt;" &
    " font-weight: bold; text-align: left"
		Me.GroupNameName1.Text = "GroupName Name"
		Me.GroupNameName1.Top = 0.05555556!
		Me.GroupNameName1.Width = 7.595667!
		'
		'GroupFooterSection1
		'
		Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotal1})
		Me.GroupFooterSection1.Height = 0.1972222!
		Me.GroupFooterSection1.KeepTogether = True
		Me.GroupFooterSection1.Name = "GroupFooterSection1"
		'
		'SumofTotal1
		'
		Me.SumofTotal1.Border.TopStyle = CType(1,GrapeCity.ActiveReports.BorderLineStyle)
		Me.SumofTotal1.CanGrow = False
		Me.SumofTotal1.Height = 0.181!
		Me.SumofTotal1.Left = 4.587!
		Me.SumofTotal1.Name = "SumofTotal1"
		Me.SumofTotal1.OutputFormat = resources.GetString("SumofTotal1.OutputFormat")
		Me.SumofTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" &
    "-space: nowrap; ddo-wrap-mode: nowrap"
		Me.SumofTotal1.SummaryGroup = "GroupHeaderSection1"
		Me.SumofTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.SumofTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofTotal1.Text = "Sum Total"
		Me.SumofTotal1.Top = 0.016!
		Me.SumofTotal1.Width = 1.032!
		'
		'DecimalPlaces
		'
		Me.DecimalPlaces.DefaultValue = ""
		Me.DecimalPlaces.Key = "DecimalPlaces"
		Me.DecimalPlaces.Prompt = Nothing
		Me.DecimalPlaces.PromptUser = False
		Me.DecimalPlaces.QueryCreated = False
		Me.DecimalPlaces.Tag = Nothing
		Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'CoName
		'
		Me.CoName.DefaultValue = ""
		Me.CoName.Key = "CoName"
		Me.CoName.Prompt = Nothing
		Me.CoName.PromptUser = False
		Me.CoName.QueryCreated = False
		Me.CoName.Tag = Nothing
		Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'ReportFooter
		'
		Me.ReportFooter.DefaultValue = ""
		Me.ReportFooter.Key = "ReportFooter"
		Me.ReportFooter.Prompt = Nothing
		Me.ReportFooter.PromptUser = False
		Me.ReportFooter.QueryCreated = False
		Me.ReportFooter.Tag = Nothing
		Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'GroupHeader1
		'
		Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.DocNumber1, Me.Date1, Me.txtRequird1, Me.Total1})
		Me.GroupHeader1.DataField = "DocNumber"
		Me.GroupHeader1.Height = 0.1770833!
		Me.GroupHeader1.KeepTogether = True
		Me.GroupHeader1.Name = "GroupHeader1"
		'
		'GroupFooter1
		'
		Me.GroupFooter1.Height = 0.181!
		Me.GroupFooter1.Name = "GroupFooter1"
		'
		'DsPendingApprovalsPurchaseOrders1
		'
		Me.DsPendingApprovalsPurchaseOrders1.DataSetName = "dsPendingApprovalsPurchaseOrders"
		Me.DsPendingApprovalsPurchaseOrders1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		'
		'arPendingApprovalsPO
		'
		Me.MasterReport = False
		Me.DataMember = "tblPendingApprovalsPurchaseO"
		Me.DataSource = Me.DsPendingApprovalsPurchaseOrders1
		Me.PageSettings.DefaultPaperSize = False
		Me.PageSettings.Margins.Bottom = 0.1930556!
		Me.PageSettings.Margins.Left = 0.2368056!
		Me.PageSettings.Margins.Right = 0.2381945!
		Me.PageSettings.Margins.Top = 0.1666667!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.DecimalPlaces, Me.CoName, Me.ReportFooter})
		Me.PrintWidth = 7.791667!
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.Section2)
		Me.Sections.Add(Me.GroupHeaderSection1)
		Me.Sections.Add(Me.GroupHeader1)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.GroupFooter1)
		Me.Sections.Add(Me.GroupFooterSection1)
		Me.Sections.Add(Me.Section5)
		Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.txtApprover1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtApprovalStatus1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtApprovedDate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Total1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtRequird1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofTotal3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsPendingApprovalsPurchaseOrders1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
#Region "Report Repetitive Header Section"
	Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Total1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
#End Region
#Region "Report Only Header On First Page"
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
#End Region
#Region "Report Only Footer on End of Page"
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents SumofTotal3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
#End Region
#Region "Report Repetitive Header Page With Data"
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
	Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents SumofTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
#End Region
	Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsPendingApprovalsPurchaseO1 As dsPendingApprovalsPurchaseOrders
    Friend WithEvents txtRequird1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents txtApprover1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtApprovalStatus1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtApprovedDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsPendingApprovalsPurchaseOrders1 As dsPendingApprovalsPurchaseOrders
End Class
End Namespace
