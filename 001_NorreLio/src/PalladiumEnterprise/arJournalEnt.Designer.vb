Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arJournalEnt

  Inherits GrapeCity.ActiveReports.SectionReport

  'NOTE: The following procedure is required by the ActiveReports Designer
  'It can be modified using the ActiveReports Designer.
  'Do not modify it using the code editor.
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'NOTE: The following procedure is required by the ActiveReports Designer
  'It can be modified using the ActiveReports Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arJournalEnt))
    Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
    Me.Account1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Debits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Credits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtComment = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtFormula1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
    Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
    Me.SumofDebits2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.SumofCredits2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
    Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
    Me.Period1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblComment = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
    Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
    Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
    Me.GroupNameJournal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
    Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.Period = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.DisplayComment = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.DsJournalEnt1 = New Global.Palladium.Reports.dsJournalEnt()
    Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    CType(Me.Account1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Debits1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Credits1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtComment, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtFormula1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofDebits2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofCredits2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Period1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblComment, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GroupNameJournal1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DsJournalEnt1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Section3
    '
    Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Account1, Me.Description1, Me.Debits1, Me.Credits1, Me.txtComment, Me.txtFormula1})
    Me.Section3.Height = 0.2011811!
    Me.Section3.KeepTogether = True
    Me.Section3.Name = "Section3"
    '
    'Account1
    '
    Me.Account1.DataField = "Account"
    Me.Account1.Height = 0.2011811!
    Me.Account1.Left = 0.083!
    Me.Account1.Name = "Account1"
    Me.Account1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: char-wrap"
    Me.Account1.Text = "Account"
    Me.Account1.Top = -0.03149606!
    Me.Account1.Width = 0.948!
    '
    'Description1
    '
    Me.Description1.DataField = "Description"
    Me.Description1.Height = 0.2011811!
    Me.Description1.Left = 1.031!
    Me.Description1.Name = "Description1"
    Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: char-wrap"
    Me.Description1.Text = "Description"
    Me.Description1.Top = 0!
    Me.Description1.Width = 1.75!
    '
    'Debits1
    '
    Me.Debits1.CanGrow = False
    Me.Debits1.DataField = "Debits"
    Me.Debits1.Height = 0.2011811!
    Me.Debits1.Left = 3.833!
    Me.Debits1.MultiLine = False
    Me.Debits1.Name = "Debits1"
    Me.Debits1.OutputFormat = resources.GetString("Debits1.OutputFormat")
    Me.Debits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
    Me.Debits1.ShrinkToFit = True
    Me.Debits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
    Me.Debits1.Text = "Debits"
    Me.Debits1.Top = 0!
    Me.Debits1.Width = 1.261!
    '
    'Credits1
    '
    Me.Credits1.CanGrow = False
    Me.Credits1.DataField = "Credits"
    Me.Credits1.Height = 0.2011811!
    Me.Credits1.Left = 5.146!
    Me.Credits1.MultiLine = False
    Me.Credits1.Name = "Credits1"
    Me.Credits1.OutputFormat = resources.GetString("Credits1.OutputFormat")
    Me.Credits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
    Me.Credits1.ShrinkToFit = True
    Me.Credits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
    Me.Credits1.Text = "Credits"
    Me.Credits1.Top = 0!
    Me.Credits1.Width = 1.23!
    '
    'txtComment
    '
    Me.txtComment.DataField = "Comment"
    Me.txtComment.Height = 0.2011811!
    Me.txtComment.Left = 6.438!
    Me.txtComment.Name = "txtComment"
    Me.txtComment.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.txtComment.Text = "Comment"
    Me.txtComment.Top = 0!
    Me.txtComment.Visible = False
    Me.txtComment.Width = 1.353001!
    '
    'txtFormula1
    '
    Me.txtFormula1.DataField = "Formula"
    Me.txtFormula1.Height = 0.156!
    Me.txtFormula1.Left = 2.781!
    Me.txtFormula1.Name = "txtFormula1"
    Me.txtFormula1.Text = "txtFormula1"
    Me.txtFormula1.Top = 0!
    Me.txtFormula1.Width = 1.0!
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
    Me.Section4.Height = 0.2625!
    Me.Section4.KeepTogether = True
    Me.Section4.Name = "Section4"
    '
    'SumofDebits2
    '
    Me.SumofDebits2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SumofDebits2.CanGrow = False
    Me.SumofDebits2.DataField = "Debits"
    Me.SumofDebits2.Height = 0.181!
    Me.SumofDebits2.Left = 3.833!
    Me.SumofDebits2.Name = "SumofDebits2"
    Me.SumofDebits2.OutputFormat = resources.GetString("SumofDebits2.OutputFormat")
    Me.SumofDebits2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
    Me.SumofDebits2.ShrinkToFit = True
    Me.SumofDebits2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
    Me.SumofDebits2.SummaryGroup = "Section1"
    Me.SumofDebits2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.SumofDebits2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.SumofDebits2.Text = "Sum ({tblJournalEnt.Debits})"
    Me.SumofDebits2.Top = 0.028!
    Me.SumofDebits2.Width = 1.261!
    '
    'SumofCredits2
    '
    Me.SumofCredits2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SumofCredits2.CanGrow = False
    Me.SumofCredits2.DataField = "Credits"
    Me.SumofCredits2.Height = 0.1812222!
    Me.SumofCredits2.Left = 5.146!
    Me.SumofCredits2.Name = "SumofCredits2"
    Me.SumofCredits2.OutputFormat = resources.GetString("SumofCredits2.OutputFormat")
    Me.SumofCredits2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
    Me.SumofCredits2.ShrinkToFit = True
    Me.SumofCredits2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
    Me.SumofCredits2.SummaryGroup = "Section1"
    Me.SumofCredits2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.SumofCredits2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.SumofCredits2.Text = "Sum ({tblJournalEnt.Credits})"
    Me.SumofCredits2.Top = 0.028!
    Me.SumofCredits2.Width = 1.23!
    '
    'Section2
    '
    Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Period1, Me.Label1, Me.Label2, Me.lblComment, Me.Label3})
    Me.Section2.Height = 0.75425!
    Me.Section2.Name = "Section2"
    '
    'CoName1
    '
    Me.CoName1.CanGrow = False
    Me.CoName1.DataField = "=param:CoName"
    Me.CoName1.Height = 0.2395833!
    Me.CoName1.Left = 0!
    Me.CoName1.Name = "CoName1"
    Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
    Me.CoName1.Text = "Company Name"
    Me.CoName1.Top = 0.08333334!
    Me.CoName1.Width = 7.791!
    '
    'ReportInfo1
    '
    Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
    Me.ReportInfo1.Height = 0.1979167!
    Me.ReportInfo1.Left = 0!
    Me.ReportInfo1.Name = "ReportInfo1"
    Me.ReportInfo1.Style = "text-align: right"
    Me.ReportInfo1.Top = 0.083!
    Me.ReportInfo1.Width = 7.791!
    '
    'Period1
    '
    Me.Period1.CanGrow = False
    Me.Period1.DataField = "=param:Period"
    Me.Period1.Height = 0.1534722!
    Me.Period1.Left = 0!
    Me.Period1.Name = "Period1"
    Me.Period1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.Period1.Text = "Period"
    Me.Period1.Top = 0.323!
    Me.Period1.Width = 7.791!
    '
    'Label1
    '
    Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label1.Height = 0.1559167!
    Me.Label1.HyperLink = Nothing
    Me.Label1.Left = 3.833!
    Me.Label1.Name = "Label1"
    Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
    Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: n" &
    "owrap"
    Me.Label1.Text = "Debits"
    Me.Label1.Top = 0.557!
    Me.Label1.Width = 1.261!
    '
    'Label2
    '
    Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label2.Height = 0.1559167!
    Me.Label2.HyperLink = Nothing
    Me.Label2.Left = 5.146!
    Me.Label2.Name = "Label2"
    Me.Label2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
    Me.Label2.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: n" &
    "owrap"
    Me.Label2.Text = "Credits"
    Me.Label2.Top = 0.557!
    Me.Label2.Width = 1.23!
    '
    'lblComment
    '
    Me.lblComment.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.lblComment.Height = 0.1559167!
    Me.lblComment.HyperLink = Nothing
    Me.lblComment.Left = 6.438!
    Me.lblComment.Name = "lblComment"
    Me.lblComment.Style = "text-align: left; ddo-shrink-to-fit: none"
    Me.lblComment.Text = "Comment"
    Me.lblComment.Top = 0.557!
    Me.lblComment.Visible = False
    Me.lblComment.Width = 1.353001!
    '
    'Label3
    '
    Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label3.Height = 0.1559167!
    Me.Label3.HyperLink = Nothing
    Me.Label3.Left = 2.781!
    Me.Label3.Name = "Label3"
    Me.Label3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
    Me.Label3.Style = "text-align: left; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: no" &
    "wrap"
    Me.Label3.Text = "Formula"
    Me.Label3.Top = 0.557!
    Me.Label3.Width = 1.0!
    '
    'Section5
    '
    Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
    Me.Section5.Height = 0.29375!
    Me.Section5.Name = "Section5"
    '
    'ReportInfo2
    '
    Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
    Me.ReportInfo2.Height = 0.148!
    Me.ReportInfo2.Left = 0!
    Me.ReportInfo2.Name = "ReportInfo2"
    Me.ReportInfo2.Style = ""
    Me.ReportInfo2.Top = 0.083!
    Me.ReportInfo2.Width = 7.791!
    '
    'Text14
    '
    Me.Text14.Height = 0.1534722!
    Me.Text14.HyperLink = Nothing
    Me.Text14.Left = 0!
    Me.Text14.Name = "Text14"
    Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
    Me.Text14.ShrinkToFit = True
    Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: now" &
    "rap"
    Me.Text14.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
    Me.Text14.Top = 0.083!
    Me.Text14.Width = 7.791!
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
    Me.GroupNameJournal1.Left = 0!
    Me.GroupNameJournal1.Name = "GroupNameJournal1"
    Me.GroupNameJournal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.GroupNameJournal1.Text = "GroupName Journal"
    Me.GroupNameJournal1.Top = 0!
    Me.GroupNameJournal1.Width = 7.791!
    '
    'GroupFooterSection1
    '
    Me.GroupFooterSection1.Height = 0.1534722!
    Me.GroupFooterSection1.KeepTogether = True
    Me.GroupFooterSection1.Name = "GroupFooterSection1"
    Me.GroupFooterSection1.Visible = False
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
    'Period
    '
    Me.Period.DefaultValue = ""
    Me.Period.Key = "Period"
    Me.Period.Prompt = Nothing
    Me.Period.PromptUser = False
    Me.Period.QueryCreated = False
    Me.Period.Tag = Nothing
    Me.Period.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
    '
    'DisplayComment
    '
    Me.DisplayComment.DefaultValue = ""
    Me.DisplayComment.Key = "DisplayComment"
    Me.DisplayComment.Prompt = Nothing
    Me.DisplayComment.PromptUser = False
    Me.DisplayComment.QueryCreated = False
    Me.DisplayComment.Tag = Nothing
    Me.DisplayComment.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.Boolean
    '
    'DsJournalEnt1
    '
    Me.DsJournalEnt1.DataSetName = "dsJournalEnt"
    Me.DsJournalEnt1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
    'arJournalEnt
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
    Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Period, Me.DisplayComment, Me.DecimalPlaces, Me.Footer})
    Me.PrintWidth = 7.854249!
    Me.Sections.Add(Me.Section1)
    Me.Sections.Add(Me.Section2)
    Me.Sections.Add(Me.GroupHeaderSection1)
    Me.Sections.Add(Me.Section3)
    Me.Sections.Add(Me.GroupFooterSection1)
    Me.Sections.Add(Me.Section5)
    Me.Sections.Add(Me.Section4)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
    CType(Me.Account1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Debits1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Credits1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtComment, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtFormula1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofDebits2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofCredits2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Period1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblComment, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GroupNameJournal1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DsJournalEnt1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
  Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
  Private WithEvents Account1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Debits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Credits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtComment As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
  Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents Period As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents DisplayComment As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
  Private WithEvents lblComment As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
  Friend WithEvents DsJournalEnt1 As dsJournalEnt
  Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents txtFormula1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
