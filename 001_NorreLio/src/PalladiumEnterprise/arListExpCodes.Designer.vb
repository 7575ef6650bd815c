Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arListExpCodes
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Active Reports Designer
    'It can be modified using the Active Reports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arListExpCodes))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.AcctDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Inactive1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ExpAcct1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsListExpCodes1 = New NorreLio.PalladiumEnterprise.dsListExpCodes()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.AcctDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inactive1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExpAcct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsListExpCodes1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AcctDesc1, Me.PartCode1, Me.Description1, Me.Inactive1, Me.ExpAcct1})
        Me.Section3.Height = 0.1598425!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'AcctDesc1
        '
        Me.AcctDesc1.DataField = "AcctDesc"
        Me.AcctDesc1.Height = 0.1598425!
        Me.AcctDesc1.Left = 5.26!
        Me.AcctDesc1.Name = "AcctDesc1"
        Me.AcctDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: char-wrap"
        Me.AcctDesc1.Text = "AcctDesc"
        Me.AcctDesc1.Top = 0.0!
        Me.AcctDesc1.Width = 1.719!
        '
        'PartCode1
        '
        Me.PartCode1.DataField = "PartCode"
        Me.PartCode1.Height = 0.1598425!
        Me.PartCode1.Left = 0.08333334!
        Me.PartCode1.Name = "PartCode1"
        Me.PartCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: char-wrap"
        Me.PartCode1.Text = "PartCode"
        Me.PartCode1.Top = -0.03149606!
        Me.PartCode1.Width = 1.559667!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1598425!
        Me.Description1.Left = 1.674!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: char-wrap"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.0!
        Me.Description1.Width = 1.764!
        '
        'Inactive1
        '
        Me.Inactive1.CanGrow = False
        Me.Inactive1.DataField = "Inactive"
        Me.Inactive1.Height = 0.1598425!
        Me.Inactive1.Left = 7.031!
        Me.Inactive1.Name = "Inactive1"
        Me.Inactive1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Inactive1.Text = "Inactive"
        Me.Inactive1.Top = 0.0!
        Me.Inactive1.Width = 0.7190003!
        '
        'ExpAcct1
        '
        Me.ExpAcct1.DataField = "ExpAcct"
        Me.ExpAcct1.Height = 0.1598425!
        Me.ExpAcct1.Left = 3.49!
        Me.ExpAcct1.Name = "ExpAcct1"
        Me.ExpAcct1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: inherit; ddo-wrap-mode: char-wrap"
        Me.ExpAcct1.Text = "ExpAcct"
        Me.ExpAcct1.Top = 0.0!
        Me.ExpAcct1.Width = 1.728!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1527778!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text10, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5})
        Me.Section2.Height = 0.80625!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.75!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 7.75!
        '
        'Text10
        '
        Me.Text10.Height = 0.1354167!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.08333334!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Journal Codes List"
        Me.Text10.Top = 0.3333333!
        Me.Text10.Width = 7.666667!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1668143!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.08346457!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Code"
        Me.Label1.Top = 0.5874016!
        Me.Label1.Width = 1.559536!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1668143!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.674!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.587!
        Me.Label2.Width = 1.764!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1668143!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.49!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right"
        Me.Label3.Text = "Linked Account"
        Me.Label3.Top = 0.587!
        Me.Label3.Width = 1.728!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1668143!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.26!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Account Description"
        Me.Label4.Top = 0.587!
        Me.Label4.Width = 1.719!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1668143!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 7.031!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: center"
        Me.Label5.Text = "Inactive"
        Me.Label5.Top = 0.5874016!
        Me.Label5.Width = 0.7190003!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.325!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.0!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08346457!
        Me.Text14.Width = 7.75!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 7.75!
        '
        'DsListExpCodes1
        '
        Me.DsListExpCodes1.DataSetName = "dsListExpCodes"
        Me.DsListExpCodes1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arListExpCodes
        '
        Me.MasterReport = False
        Me.DataMember = "tblExpense"
        Me.DataSource = Me.DsListExpCodes1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Footer})
        Me.PrintWidth = 7.802083!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bla" &
            "ck; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.AcctDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inactive1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExpAcct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsListExpCodes1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AcctDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Inactive1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ExpAcct1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsListExpCodes1 As dsListExpCodes
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
