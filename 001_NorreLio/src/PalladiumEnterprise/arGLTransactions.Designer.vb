Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arGLTransactions
    Inherits GrapeCity.ActiveReports.SectionReport

    'SectionReport overrides Dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arGLTransactions))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Account1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Debits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Credits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Comment1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofDebits2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCredits2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblComment = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameJournal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsJournalEnt1 = New Global.Palladium.Reports.dsJournalEnt()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.AsAt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Account1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofDebits2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCredits2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameJournal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsJournalEnt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.ColumnSpacing = 0.0!
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Account1, Me.Description1, Me.Debits1, Me.Credits1, Me.Comment1})
        Me.Section3.Height = 0.1909722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Account1
        '
        Me.Account1.CanGrow = False
        Me.Account1.DataField = "=Account"
        Me.Account1.Height = 0.181!
        Me.Account1.Left = 0.08333334!
        Me.Account1.Name = "Account1"
        Me.Account1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Account1.Text = "Account"
        Me.Account1.Top = 0.0!
        Me.Account1.Width = 0.59375!
        '
        'Description1
        '
        Me.Description1.CanGrow = False
        Me.Description1.DataField = "=Description"
        Me.Description1.Height = 0.181!
        Me.Description1.Left = 0.75!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.0!
        Me.Description1.Width = 2.0!
        '
        'Debits1
        '
        Me.Debits1.CanGrow = False
        Me.Debits1.DataField = "=Debits"
        Me.Debits1.Height = 0.181!
        Me.Debits1.Left = 2.833333!
        Me.Debits1.Name = "Debits1"
        Me.Debits1.OutputFormat = resources.GetString("Debits1.OutputFormat")
        Me.Debits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Debits1.ShrinkToFit = True
        Me.Debits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Debits1.Text = "Debits"
        Me.Debits1.Top = 0.0!
        Me.Debits1.Width = 1.166667!
        '
        'Credits1
        '
        Me.Credits1.CanGrow = False
        Me.Credits1.DataField = "=Credits"
        Me.Credits1.Height = 0.181!
        Me.Credits1.Left = 4.083333!
        Me.Credits1.Name = "Credits1"
        Me.Credits1.OutputFormat = resources.GetString("Credits1.OutputFormat")
        Me.Credits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Credits1.ShrinkToFit = True
        Me.Credits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Credits1.Text = "Credits"
        Me.Credits1.Top = 0.0!
        Me.Credits1.Width = 1.166667!
        '
        'Comment1
        '
        Me.Comment1.DataField = "=Comment"
        Me.Comment1.Height = 0.181!
        Me.Comment1.Left = 5.333333!
        Me.Comment1.Name = "Comment1"
        Me.Comment1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Comment1.Text = "Comment"
        Me.Comment1.Top = 0.0!
        Me.Comment1.Width = 2.5!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofDebits2, Me.SumofCredits2})
        Me.Section4.Height = 0.325!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofDebits2
        '
        Me.SumofDebits2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofDebits2.CanGrow = False
        Me.SumofDebits2.DataField = "Debits"
        Me.SumofDebits2.Height = 0.1812222!
        Me.SumofDebits2.Left = 2.833333!
        Me.SumofDebits2.Name = "SumofDebits2"
        Me.SumofDebits2.OutputFormat = resources.GetString("SumofDebits2.OutputFormat")
        Me.SumofDebits2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofDebits2.ShrinkToFit = True
        Me.SumofDebits2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofDebits2.SummaryGroup = "Section1"
        Me.SumofDebits2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofDebits2.Text = "Sum ({tblJournalEnt.Debits})"
        Me.SumofDebits2.Top = 0.02777778!
        Me.SumofDebits2.Width = 1.166667!
        '
        'SumofCredits2
        '
        Me.SumofCredits2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCredits2.CanGrow = False
        Me.SumofCredits2.DataField = "Credits"
        Me.SumofCredits2.Height = 0.1812222!
        Me.SumofCredits2.Left = 4.083333!
        Me.SumofCredits2.Name = "SumofCredits2"
        Me.SumofCredits2.OutputFormat = resources.GetString("SumofCredits2.OutputFormat")
        Me.SumofCredits2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofCredits2.ShrinkToFit = True
        Me.SumofCredits2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofCredits2.SummaryGroup = "Section1"
        Me.SumofCredits2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCredits2.Text = "Sum ({tblJournalEnt.Credits})"
        Me.SumofCredits2.Top = 0.02777778!
        Me.SumofCredits2.Width = 1.166667!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Period1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.lblComment})
        Me.Section2.Height = 0.7645833!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2395833!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "CompanyName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.322917!
        '
        'Period1
        '
        Me.Period1.CanGrow = False
        Me.Period1.DataField = "=""Journal Entries "" + param:AsAt"
        Me.Period1.Height = 0.1534722!
        Me.Period1.Left = 0.0!
        Me.Period1.Name = "Period1"
        Me.Period1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Period1.Text = "AsAt"
        Me.Period1.Top = 0.3333333!
        Me.Period1.Width = 4.916667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 5.687!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.146!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1559167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 2.833!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: n" &
    "owrap"
        Me.Label1.Text = "Debits"
        Me.Label1.Top = 0.552!
        Me.Label1.Width = 1.167!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1559167!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 4.083001!
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label2.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: n" &
    "owrap"
        Me.Label2.Text = "Credits"
        Me.Label2.Top = 0.552!
        Me.Label2.Width = 1.167!
        '
        'lblComment
        '
        Me.lblComment.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblComment.Height = 0.1559167!
        Me.lblComment.HyperLink = Nothing
        Me.lblComment.Left = 5.333001!
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Style = "text-align: left; ddo-shrink-to-fit: none"
        Me.lblComment.Text = "Comment"
        Me.lblComment.Top = 0.552!
        Me.lblComment.Visible = False
        Me.lblComment.Width = 2.5!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.29375!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.666667!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" &
    "ap"
        Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 4.166667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1533333!
        Me.ReportInfo2.Left = 0.08299994!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 3.146!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameJournal1})
        Me.GroupHeaderSection1.DataField = "Journal"
        Me.GroupHeaderSection1.Height = 0.1597222!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameJournal1
        '
        Me.GroupNameJournal1.CanGrow = False
        Me.GroupNameJournal1.DataField = "Journal"
        Me.GroupNameJournal1.Height = 0.1597222!
        Me.GroupNameJournal1.Left = 0.0!
        Me.GroupNameJournal1.Name = "GroupNameJournal1"
        Me.GroupNameJournal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameJournal1.Text = "GroupName Journal"
        Me.GroupNameJournal1.Top = 0.0!
        Me.GroupNameJournal1.Width = 7.833333!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1534722!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'DsJournalEnt1
        '
        Me.DsJournalEnt1.DataSetName = "dsJournalEnt"
        Me.DsJournalEnt1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'AsAt
        '
        Me.AsAt.DefaultValue = ""
        Me.AsAt.Key = "AsAt"
        Me.AsAt.Prompt = Nothing
        Me.AsAt.PromptUser = False
        Me.AsAt.QueryCreated = False
        Me.AsAt.Tag = Nothing
        Me.AsAt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'arGLTransactions
        '
        Me.MasterReport = False
        Me.DataMember = "tblJournalEnt"
        Me.DataSource = Me.DsJournalEnt1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1972222!
        Me.PageSettings.Margins.Left = 0.1972222!
        Me.PageSettings.Margins.Right = 0.1972222!
        Me.PageSettings.Margins.Top = 0.1972222!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.AsAt, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 7.872222!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" &
            "al; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Account1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofDebits2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCredits2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameJournal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsJournalEnt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Account1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Debits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Credits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Comment1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofDebits2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCredits2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameJournal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsJournalEnt1 As Global.Palladium.Reports.dsJournalEnt
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents AsAt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblComment As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
