Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Namespace NorreLio.PalladiumEnterprise
''' <summary>
'''Summary description for arAssetDepreciation.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arAssetDepreciation
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Section3_DetailSection1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strAssetCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strAssetDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Subreport1 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrAssetType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsAssetDepreciation1 As dsAssetDepreciation
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetDepreciation))
        Dim Label1 As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section3_DetailSection1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strAssetCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strAssetDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Subreport1 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrAssetType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsAssetDepreciation1 = New dsAssetDepreciation()
        CType(Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrAssetType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsAssetDepreciation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Label1
        '
        Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Label1.Height = 0.15!
        Label1.HyperLink = Nothing
        Label1.Left = 0!
        Label1.Name = "Label1"
        Label1.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Label1.Text = "Asset Code"
        Label1.Top = 0.606!
        Label1.Width = 0.854!
        '
        'Section3_DetailSection1
        '
        Me.Section3_DetailSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strAssetCode1, Me.strAssetDesc1, Me.Subreport1})
        Me.Section3_DetailSection1.Height = 0.5493056!
        Me.Section3_DetailSection1.KeepTogether = True
        Me.Section3_DetailSection1.Name = "Section3_DetailSection1"
        '
        'strAssetCode1
        '
        Me.strAssetCode1.CanGrow = False
        Me.strAssetCode1.DataField = "strAssetCode"
        Me.strAssetCode1.Height = 0.209!
        Me.strAssetCode1.Left = 0!
        Me.strAssetCode1.Name = "strAssetCode1"
        Me.strAssetCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAssetCode1.Text = "strAssetCode"
        Me.strAssetCode1.Top = 0!
        Me.strAssetCode1.Width = 0.8541667!
        '
        'strAssetDesc1
        '
        Me.strAssetDesc1.DataField = "strAssetDesc"
        Me.strAssetDesc1.Height = 0.209!
        Me.strAssetDesc1.Left = 0.9166667!
        Me.strAssetDesc1.Name = "strAssetDesc1"
        Me.strAssetDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.strAssetDesc1.Text = "strAssetDesc"
        Me.strAssetDesc1.Top = 0!
        Me.strAssetDesc1.Width = 1.614583!
        '
        'Subreport1
        '
        Me.Subreport1.CloseBorder = False
        Me.Subreport1.Height = 0.1944444!
        Me.Subreport1.Left = 0.2222222!
        Me.Subreport1.Name = "Subreport1"
        Me.Subreport1.Report = Nothing
        Me.Subreport1.ReportName = "crDepreciation.rpx"
        Me.Subreport1.Top = 0.2090278!
        Me.Subreport1.Width = 7.756778!
        '
        'Section1
        '
        Me.Section1.Height = 0.21875!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1875!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1, Label1, Me.Label2})
        Me.Section2.Height = 0.848!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0!
        Me.CoName1.Width = 6.03125!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Asset Depreciation Between  "" + param:StartDate + ""  to "" + param:FinishDate "
        Me.Text6.Height = 0.15!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.1666667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Asset Depreciation: Between " & vbLf & "{?StartDate}" & vbLf & " and " & vbLf & "{?EndDate}"
        Me.Text6.Top = 0.25!
        Me.Text6.Width = 4.166667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 6.691!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.019!
        Me.ReportInfo1.Width = 1.288!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.9170001!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Asset Description"
        Me.Label2.Top = 0.606!
        Me.Label2.Width = 1.614!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.2!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 4.25!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0!
        Me.Text14.Width = 3.854167!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.15!
        Me.ReportInfo2.Left = 0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0!
        Me.ReportInfo2.Width = 2.864!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrAssetType1})
        Me.GroupHeaderSection1.DataField = "strAssetType"
        Me.GroupHeaderSection1.Height = 0.2229167!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrAssetType1
        '
        Me.GroupNamestrAssetType1.DataField = "strAssetType"
        Me.GroupNamestrAssetType1.Height = 0.223!
        Me.GroupNamestrAssetType1.Left = 0!
        Me.GroupNamestrAssetType1.Name = "GroupNamestrAssetType1"
        Me.GroupNamestrAssetType1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNamestrAssetType1.Text = " "
        Me.GroupNamestrAssetType1.Top = 0!
        Me.GroupNamestrAssetType1.Width = 5.333333!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1527778!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsAssetDepreciation1
        '
        Me.DsAssetDepreciation1.DataSetName = "dsAssetDepreciation"
        Me.DsAssetDepreciation1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arAssetDepreciation
        '
        Me.MasterReport = False
        Me.DataMember = "tblAssets"
        Me.DataSource = Me.DsAssetDepreciation1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.05!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 8.0375!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3_DetailSection1)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" &
            "-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: " &
            "1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrAssetType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsAssetDepreciation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
