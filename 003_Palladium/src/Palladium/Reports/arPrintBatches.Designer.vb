Namespace Palladium.Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPrintBatches
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

        'NOTE: The following procedure is required by the ActiveReports Designer
        'It can be modified using the ActiveReports Designer.
        'Modifications made using the code editor might not work.
        'Do not modify or add member variables in the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPrintBatches))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Document1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Required1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.User1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Name1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Reference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDocument1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsPrintBatches1 = New Palladium.Reports.dsPrintBatches()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.RecordsCount = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.User1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Name1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDocument1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPrintBatches1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Document1, Me.Date1, Me.Required1, Me.User1, Me.Name1, Me.Reference1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Document1
        '
        Me.Document1.DataField = "Document"
        Me.Document1.Height = 0.15!
        Me.Document1.Left = 0.083!
        Me.Document1.Name = "Document1"
        Me.Document1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Document1.Text = "Document"
        Me.Document1.Top = 0.0!
        Me.Document1.Width = 1.176!
        '
        'Date1
        '
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 1.3225834!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0.0!
        Me.Date1.Width = 1.052083!
        '
        'Required1
        '
        Me.Required1.DataField = "Required"
        Me.Required1.Height = 0.15!
        Me.Required1.Left = 2.4475834!
        Me.Required1.Name = "Required1"
        Me.Required1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Required1.Text = "Required"
        Me.Required1.Top = 0.0!
        Me.Required1.Width = 1.052083!
        '
        'User1
        '
        Me.User1.DataField = "User"
        Me.User1.Height = 0.15!
        Me.User1.Left = 3.61425!
        Me.User1.Name = "User1"
        Me.User1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.User1.Text = "User"
        Me.User1.Top = 0.0!
        Me.User1.Width = 0.8854167!
        '
        'Name1
        '
        Me.Name1.DataField = "Name"
        Me.Name1.Height = 0.15!
        Me.Name1.Left = 4.6038332!
        Me.Name1.Name = "Name1"
        Me.Name1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Name1.Text = "Name"
        Me.Name1.Top = 0.0!
        Me.Name1.Width = 1.708333!
        '
        'Reference1
        '
        Me.Reference1.DataField = "Reference"
        Me.Reference1.Height = 0.15!
        Me.Reference1.Left = 6.3746667!
        Me.Reference1.Name = "Reference1"
        Me.Reference1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Reference1.Text = "Reference"
        Me.Reference1.Top = 0.0!
        Me.Reference1.Width = 1.375!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1319444!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.Text9, Me.txtDocument1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
        Me.Section2.Height = 0.9333333!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 6.03125!
        '
        'Text8
        '
        Me.Text8.Height = 0.1555556!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.08333334!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Document Batch Listing"
        Me.Text8.Top = 0.3333333!
        Me.Text8.Width = 1.297917!
        '
        'Text9
        '
        Me.Text9.Height = 0.1555556!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 0.08333334!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text9.Text = "Total Document Count:"
        Me.Text9.Top = 0.5!
        Me.Text9.Width = 1.239667!
        '
        'txtDocument1
        '
        Me.txtDocument1.DataField = "param:RecordsCount"
        Me.txtDocument1.Height = 0.1555556!
        Me.txtDocument1.Left = 1.323!
        Me.txtDocument1.Name = "txtDocument1"
        Me.txtDocument1.Text = "txtDocument1"
        Me.txtDocument1.Top = 0.5!
        Me.txtDocument1.Width = 1.0!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 6.167!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 1.583!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Document"
        Me.Label1.Top = 0.733!
        Me.Label1.Width = 1.176!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.323!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Date"
        Me.Label2.Top = 0.733!
        Me.Label2.Width = 1.052!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.448!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Required"
        Me.Label3.Top = 0.733!
        Me.Label3.Width = 1.052!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.615!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "User"
        Me.Label4.Top = 0.733!
        Me.Label4.Width = 0.8849998!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.604001!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = ""
        Me.Label5.Text = "Account Number"
        Me.Label5.Top = 0.733!
        Me.Label5.Width = 1.708!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.375001!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = ""
        Me.Label6.Text = "Reference"
        Me.Label6.Top = 0.733!
        Me.Label6.Width = 1.374999!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3208333!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.833333!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Example Vendor® - ©2015 (www.vendor.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.08300006!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 2.958!
        '
        'DsPrintBatches1
        '
        Me.DsPrintBatches1.DataSetName = "dsPrintBatches"
        Me.DsPrintBatches1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'RecordsCount
        '
        Me.RecordsCount.DefaultValue = ""
        Me.RecordsCount.Key = "RecordsCount"
        Me.RecordsCount.Prompt = Nothing
        Me.RecordsCount.PromptUser = False
        Me.RecordsCount.QueryCreated = False
        Me.RecordsCount.Tag = Nothing
        Me.RecordsCount.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arPrintBatches
        '
        Me.MasterReport = False
        Me.DataMember = "tblBatch"
        Me.DataSource = Me.DsPrintBatches1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.RecordsCount})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; colo" &
            "r: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8p" &
            "t", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bol" &
            "d", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.User1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Name1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDocument1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPrintBatches1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
        Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
        Private WithEvents Document1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents Required1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents User1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents Name1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents Reference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
        Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
        Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Public WithEvents DsPrintBatches1 As dsPrintBatches
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Public WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents RecordsCount As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents txtDocument1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
