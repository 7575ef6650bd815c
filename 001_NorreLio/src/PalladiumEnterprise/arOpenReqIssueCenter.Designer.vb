Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arOpenReqIssueCenter
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arOpenReqIssueCenter))
        Me.Section3_DetailSection1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtLocation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAmount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofValueTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.txtGrpTotalAmount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsStockCount1 = New NorreLio.PalladiumEnterprise.dsStockCount()
        Me.FromToDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvIssue1 = New NorreLio.PalladiumEnterprise.dsInvIssue()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValueTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrpTotalAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvIssue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3_DetailSection1
        '
        Me.Section3_DetailSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtLocation, Me.TextBox3, Me.txtDate, Me.txtAmount, Me.TextBox4})
        Me.Section3_DetailSection1.Height = 0.2409391!
        Me.Section3_DetailSection1.KeepTogether = True
        Me.Section3_DetailSection1.Name = "Section3_DetailSection1"
        '
        'txtLocation
        '
        Me.txtLocation.DataField = "Location"
        Me.txtLocation.Height = 0.1354167!
        Me.txtLocation.Left = 2.012!
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.txtLocation.Text = "Location"
        Me.txtLocation.Top = 0.0!
        Me.txtLocation.Width = 1.196!
        '
        'TextBox3
        '
        Me.TextBox3.CanGrow = False
        Me.TextBox3.DataField = "DocumentNumber"
        Me.TextBox3.Height = 0.1354167!
        Me.TextBox3.Left = 0.8380001!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.OutputFormat = resources.GetString("TextBox3.OutputFormat")
        Me.TextBox3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.TextBox3.Text = "Document#"
        Me.TextBox3.Top = 0.0!
        Me.TextBox3.Width = 1.134!
        '
        'txtDate
        '
        Me.txtDate.CanGrow = False
        Me.txtDate.DataField = "Date"
        Me.txtDate.DistinctField = ""
        Me.txtDate.Height = 0.1354167!
        Me.txtDate.Left = 3.248!
        Me.txtDate.Name = "txtDate"
        Me.txtDate.OutputFormat = resources.GetString("txtDate.OutputFormat")
        Me.txtDate.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.txtDate.SummaryGroup = ""
        Me.txtDate.Text = "Date"
        Me.txtDate.Top = 0.0!
        Me.txtDate.Width = 0.9890001!
        '
        'txtAmount
        '
        Me.txtAmount.DataField = "Amount"
        Me.txtAmount.DistinctField = ""
        Me.txtAmount.Height = 0.1354167!
        Me.txtAmount.Left = 6.333!
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.OutputFormat = resources.GetString("txtAmount.OutputFormat")
        Me.txtAmount.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.txtAmount.SummaryGroup = ""
        Me.txtAmount.Tag = ""
        Me.txtAmount.Text = "Amount"
        Me.txtAmount.Top = 0.0!
        Me.txtAmount.Width = 1.415!
        '
        'TextBox4
        '
        Me.TextBox4.DataField = "Comment"
        Me.TextBox4.Height = 0.1354167!
        Me.TextBox4.Left = 4.277!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.TextBox4.Text = "Comment"
        Me.TextBox4.Top = 0.0!
        Me.TextBox4.Width = 2.018!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofValueTotal1})
        Me.Section4.Height = 0.3194444!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofValueTotal1
        '
        Me.SumofValueTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofValueTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofValueTotal1.CanGrow = False
        Me.SumofValueTotal1.DataField = "Amount"
        Me.SumofValueTotal1.Height = 0.1597222!
        Me.SumofValueTotal1.Left = 6.333!
        Me.SumofValueTotal1.Name = "SumofValueTotal1"
        Me.SumofValueTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofValueTotal1.SummaryGroup = "Section1"
        Me.SumofValueTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofValueTotal1.Text = "Sum ({tblStockCount.ValueTotal})"
        Me.SumofValueTotal1.Top = 0.0!
        Me.SumofValueTotal1.Width = 1.415!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox2, Me.CoName1, Me.ReportInfo1, Me.Label8, Me.Label5, Me.Label1, Me.Label2, Me.Label3})
        Me.Section2.Height = 0.768!
        Me.Section2.Name = "Section2"
        '
        'TextBox2
        '
        Me.TextBox2.CanGrow = False
        Me.TextBox2.DataField = "=""Inventory Issue Report "" + param:FromToDate"
        Me.TextBox2.Height = 0.178!
        Me.TextBox2.Left = 0.06200004!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text" & _
    "-align: left"
        Me.TextBox2.Text = "Inventory Issue Report [FromToDate]"
        Me.TextBox2.Top = 0.25!
        Me.TextBox2.Width = 7.686!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.062!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" & _
    "lign: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.0!
        Me.CoName1.Width = 7.686!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.0619998!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 7.686!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 2.012!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; font-weight: bold"
        Me.Label8.Text = "Location"
        Me.Label8.Top = 0.568!
        Me.Label8.Width = 1.196!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.8380001!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; font-weight: bold"
        Me.Label5.Text = "Document Number"
        Me.Label5.Top = 0.568!
        Me.Label5.Width = 1.134!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 3.248!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; font-weight: bold"
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.568!
        Me.Label1.Width = 0.9890001!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 6.333!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; font-weight: bold; text-align: right"
        Me.Label2.Text = "Amount"
        Me.Label2.Top = 0.568!
        Me.Label2.Width = 1.415!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.277!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; font-weight: bold"
        Me.Label3.Text = "Comment"
        Me.Label3.Top = 0.568!
        Me.Label3.Width = 2.018!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3770833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.06200004!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.167!
        Me.Text14.Width = 7.686!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.062!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.167!
        Me.ReportInfo2.Width = 7.686!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
        Me.GroupHeaderSection1.DataField = "GroupByName"
        Me.GroupHeaderSection1.Height = 0.1848447!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameName1
        '
        Me.GroupNameName1.CanGrow = False
        Me.GroupNameName1.DataField = "GroupByName"
        Me.GroupNameName1.Height = 0.1597222!
        Me.GroupNameName1.Left = 0.062!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.0!
        Me.GroupNameName1.Width = 7.686!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtGrpTotalAmount})
        Me.GroupFooterSection1.Height = 0.2048611!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'txtGrpTotalAmount
        '
        Me.txtGrpTotalAmount.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrpTotalAmount.CanGrow = False
        Me.txtGrpTotalAmount.DataField = "Amount"
        Me.txtGrpTotalAmount.Height = 0.135!
        Me.txtGrpTotalAmount.Left = 6.333!
        Me.txtGrpTotalAmount.Name = "txtGrpTotalAmount"
        Me.txtGrpTotalAmount.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
    "de: nowrap"
        Me.txtGrpTotalAmount.SummaryGroup = "GroupHeaderSection1"
        Me.txtGrpTotalAmount.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtGrpTotalAmount.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtGrpTotalAmount.Text = "Grp Tot Amount"
        Me.txtGrpTotalAmount.Top = 0.0!
        Me.txtGrpTotalAmount.Width = 1.415!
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
        'DsStockCount1
        '
        Me.DsStockCount1.DataSetName = "dsStockCount"
        Me.DsStockCount1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FromToDate
        '
        Me.FromToDate.DefaultValue = ""
        Me.FromToDate.Key = "FromToDate"
        Me.FromToDate.Prompt = Nothing
        Me.FromToDate.PromptUser = False
        Me.FromToDate.QueryCreated = False
        Me.FromToDate.Tag = Nothing
        Me.FromToDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DsInvIssue1
        '
        Me.DsInvIssue1.DataSetName = "dsInvIssue"
        Me.DsInvIssue1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arOpenReqIssueCenter
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvIssue"
        Me.DataSource = Me.DsInvIssue1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.25!
        Me.PageSettings.Margins.Left = 0.15!
        Me.PageSettings.Margins.Right = 0.15!
        Me.PageSettings.Margins.Top = 0.25!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.FromToDate})
        Me.PrintWidth = 7.858!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3_DetailSection1)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fon" &
                    "t-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set:" &
                    " 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValueTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrpTotalAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvIssue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3_DetailSection1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofValueTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsStockCount1 As NorreLio.PalladiumEnterprise.dsStockCount
    Private WithEvents txtLocation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents FromToDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsInvIssue1 As NorreLio.PalladiumEnterprise.dsInvIssue
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtGrpTotalAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
