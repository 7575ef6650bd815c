Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arListCenters
    Inherits GrapeCity.ActiveReports.SectionReport

    ' NOTE: The following procedure is required by the ActiveReports Designer
    ' It can be modified using the ActiveReports Designer.
    ' Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents DsListCenters1 As NorreLio.PalladiumEnterprise.dsListCenters
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arListCenters))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Level11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Level21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Level31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Level41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Level51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BudgetR1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BudgetE1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Inactive1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsListCenters1 = New NorreLio.PalladiumEnterprise.dsListCenters()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Level11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Level21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Level31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Level41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Level51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BudgetR1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BudgetE1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inactive1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsListCenters1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Level11, Me.Level21, Me.Level31, Me.Level41, Me.Level51, Me.BudgetR1, Me.BudgetE1, Me.Inactive1})
        Me.Section3.Height = 0.1908793!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Level11
        '
        Me.Level11.DataField = "Level1"
        Me.Level11.Height = 0.1492126!
        Me.Level11.Left = 0.083!
        Me.Level11.Name = "Level11"
        Me.Level11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Level11.Text = "Level1"
        Me.Level11.Top = 0!
        Me.Level11.Width = 1.109!
        '
        'Level21
        '
        Me.Level21.DataField = "Level2"
        Me.Level21.Height = 0.1492126!
        Me.Level21.Left = 1.244!
        Me.Level21.Name = "Level21"
        Me.Level21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Level21.Text = "Level2"
        Me.Level21.Top = 0!
        Me.Level21.Width = 1.026!
        '
        'Level31
        '
        Me.Level31.DataField = "Level3"
        Me.Level31.Height = 0.1492126!
        Me.Level31.Left = 2.301!
        Me.Level31.Name = "Level31"
        Me.Level31.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Level31.Text = "Level3"
        Me.Level31.Top = 0!
        Me.Level31.Width = 1.088!
        '
        'Level41
        '
        Me.Level41.DataField = "Level4"
        Me.Level41.Height = 0.1492126!
        Me.Level41.Left = 3.42!
        Me.Level41.Name = "Level41"
        Me.Level41.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Level41.Text = "Level4"
        Me.Level41.Top = 0!
        Me.Level41.Width = 1.04!
        '
        'Level51
        '
        Me.Level51.DataField = "Level5"
        Me.Level51.Height = 0.1492126!
        Me.Level51.Left = 4.493!
        Me.Level51.Name = "Level51"
        Me.Level51.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Level51.Text = "Level5"
        Me.Level51.Top = 0!
        Me.Level51.Width = 0.9740005!
        '
        'BudgetR1
        '
        Me.BudgetR1.CanGrow = False
        Me.BudgetR1.DataField = "BudgetR"
        Me.BudgetR1.Height = 0.1492126!
        Me.BudgetR1.Left = 5.519!
        Me.BudgetR1.Name = "BudgetR1"
        Me.BudgetR1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.BudgetR1.Text = "BudgetRev"
        Me.BudgetR1.Top = 0!
        Me.BudgetR1.Width = 0.6350002!
        '
        'BudgetE1
        '
        Me.BudgetE1.CanGrow = False
        Me.BudgetE1.DataField = "BudgetE"
        Me.BudgetE1.Height = 0.1492126!
        Me.BudgetE1.Left = 6.206!
        Me.BudgetE1.Name = "BudgetE1"
        Me.BudgetE1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.BudgetE1.Text = "BudgetExpense"
        Me.BudgetE1.Top = 0!
        Me.BudgetE1.Width = 0.9380007!
        '
        'Inactive1
        '
        Me.Inactive1.CanGrow = False
        Me.Inactive1.DataField = "Inactive"
        Me.Inactive1.Height = 0.1492126!
        Me.Inactive1.Left = 7.196001!
        Me.Inactive1.Name = "Inactive1"
        Me.Inactive1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Inactive1.Text = "Inactive"
        Me.Inactive1.Top = 0!
        Me.Inactive1.Width = 0.4919996!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.8166667!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2501312!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.605!
        '
        'Text13
        '
        Me.Text13.Height = 0.1354167!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.083!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Profit Center List"
        Me.Text13.Top = 0.333!
        Me.Text13.Width = 7.604667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.604898!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1665354!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Center Name"
        Me.Label1.Top = 0.6043308!
        Me.Label1.Width = 1.109143!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1665354!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.244!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Sub Center 1"
        Me.Label2.Top = 0.604!
        Me.Label2.Width = 1.026!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1665354!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.301!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Sub Center 2"
        Me.Label3.Top = 0.604!
        Me.Label3.Width = 1.088!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1665354!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.42!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Sub Center 3"
        Me.Label4.Top = 0.604!
        Me.Label4.Width = 1.04!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1665354!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.493!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = ""
        Me.Label5.Text = "Sub Center 4"
        Me.Label5.Top = 0.604!
        Me.Label5.Width = 0.9739997!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1665354!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.519!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: center"
        Me.Label6.Text = "Budget Rev"
        Me.Label6.Top = 0.604!
        Me.Label6.Width = 0.6350002!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.1665354!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.206!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: center"
        Me.Label7.Text = "Budget Expense"
        Me.Label7.Top = 0.604!
        Me.Label7.Width = 0.9380007!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.1665354!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.196001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: center"
        Me.Label8.Text = "Inactive"
        Me.Label8.Top = 0.604!
        Me.Label8.Width = 0.4919996!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text9, Me.ReportInfo2})
        Me.Section5.Height = 0.325!
        Me.Section5.Name = "Section5"
        '
        'Text9
        '
        Me.Text9.DataField = "=param:Footer"
        Me.Text9.Height = 0.1534722!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 0.08299994!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text9.Text = "Powered by NorreLio (Pty) Ltd" & Global.Microsoft.VisualBasic.ChrW(174) & " - " & Global.Microsoft.VisualBasic.ChrW(169) & "2017 (www.norrelio.example)"
        Me.Text9.Top = 0.083!
        Me.Text9.Width = 7.605333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 7.605!
        '
        'DsListCenters1
        '
        Me.DsListCenters1.DataSetName = "dsListCenters"
        Me.DsListCenters1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arListCenters
        '
        Me.MasterReport = False
        Me.DataMember = "tblCenters"
        Me.DataSource = Me.DsListCenters1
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
        Me.PrintWidth = 7.74854!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color:" &
            " Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Level11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Level21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Level31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Level41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Level51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BudgetR1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BudgetE1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inactive1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsListCenters1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Level11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Level21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Level31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Level41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Level51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BudgetR1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BudgetE1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Inactive1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
