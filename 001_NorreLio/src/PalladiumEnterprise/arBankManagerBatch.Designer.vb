Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arBankManagerBatch
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents dsBankManagerBatch1 As dsBankManagerBatch
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Friend WithEvents txtCoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtdteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox15 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox16 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox17 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox18 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubReport1 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.Detail

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBankManagerBatch))
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.SubReport1 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.dsBankManagerBatch1 = New dsBankManagerBatch()
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.txtCoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox15 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox16 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox17 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox18 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.dsBankManagerBatch1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section1
        '
        Me.Section1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SubReport1})
        Me.Section1.Height = 0.2190835!
        Me.Section1.KeepTogether = True
        Me.Section1.Name = "Section1"
        '
        'SubReport1
        '
        Me.SubReport1.CloseBorder = False
        Me.SubReport1.Height = 0.22!
        Me.SubReport1.Left = 4.768372E-07!
        Me.SubReport1.Name = "SubReport1"
        Me.SubReport1.Report = Nothing
        Me.SubReport1.ReportName = "SubReport1"
        Me.SubReport1.Top = 0!
        Me.SubReport1.Width = 11.25!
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
        'dsBankManagerBatch1
        '
        Me.dsBankManagerBatch1.DataSetName = "dsBankManagerBatch"
        Me.dsBankManagerBatch1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtCoName1, Me.ReportInfo1, Me.TextBox1, Me.TextBox2, Me.TextBox9, Me.TextBox10, Me.TextBox11, Me.txtdteJournalDate1, Me.TextBox12, Me.TextBox15, Me.TextBox16, Me.TextBox17, Me.TextBox18, Me.TextBox13, Me.Text8, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6})
        Me.PageHeader1.Height = 1.414667!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'txtCoName1
        '
        Me.txtCoName1.DataField = "param:CoName"
        Me.txtCoName1.Height = 0.229!
        Me.txtCoName1.Left = 0!
        Me.txtCoName1.Name = "txtCoName1"
        Me.txtCoName1.Style = "font-size: 14pt; font-weight: bold"
        Me.txtCoName1.Text = "txtCoName1"
        Me.txtCoName1.Top = 0.087!
        Me.txtCoName1.Width = 8.417!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.198!
        Me.ReportInfo1.Left = 8.698!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.087!
        Me.ReportInfo1.Width = 2.552!
        '
        'TextBox1
        '
        Me.TextBox1.DataField = "strBMDocID"
        Me.TextBox1.Height = 0.16!
        Me.TextBox1.Left = 0.75!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0"
        Me.TextBox1.Text = "Document ID"
        Me.TextBox1.Top = 0.582!
        Me.TextBox1.Width = 1.3!
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "strComment"
        Me.TextBox2.Height = 0.16!
        Me.TextBox2.Left = 0.7500001!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0"
        Me.TextBox2.Text = "Comment"
        Me.TextBox2.Top = 0.9020001!
        Me.TextBox2.Width = 7.263!
        '
        'TextBox9
        '
        Me.TextBox9.Height = 0.16!
        Me.TextBox9.Left = 0!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox9.Text = "Document:"
        Me.TextBox9.Top = 0.582!
        Me.TextBox9.Width = 0.7!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.16!
        Me.TextBox10.Left = 0!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox10.Text = "Comment:"
        Me.TextBox10.Top = 0.9020001!
        Me.TextBox10.Width = 0.7!
        '
        'TextBox11
        '
        Me.TextBox11.Height = 0.16!
        Me.TextBox11.Left = 9.2!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox11.Text = "Date:"
        Me.TextBox11.Top = 0.5840001!
        Me.TextBox11.Width = 0.7!
        '
        'txtdteJournalDate1
        '
        Me.txtdteJournalDate1.DataField = "dteDate"
        Me.txtdteJournalDate1.Height = 0.16!
        Me.txtdteJournalDate1.Left = 9.950001!
        Me.txtdteJournalDate1.Name = "txtdteJournalDate1"
        Me.txtdteJournalDate1.OutputFormat = resources.GetString("txtdteJournalDate1.OutputFormat")
        Me.txtdteJournalDate1.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0"
        Me.txtdteJournalDate1.Text = "txtdteDate"
        Me.txtdteJournalDate1.Top = 0.582!
        Me.txtdteJournalDate1.Width = 1.3!
        '
        'TextBox12
        '
        Me.TextBox12.Height = 0.16!
        Me.TextBox12.Left = 0!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox12.Text = "Account:"
        Me.TextBox12.Top = 0.742!
        Me.TextBox12.Width = 0.7!
        '
        'TextBox15
        '
        Me.TextBox15.DataField = "decExchange"
        Me.TextBox15.Height = 0.16!
        Me.TextBox15.Left = 9.950001!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0"
        Me.TextBox15.Text = "Exchange"
        Me.TextBox15.Top = 0.9020001!
        Me.TextBox15.Width = 1.3!
        '
        'TextBox16
        '
        Me.TextBox16.Height = 0.16!
        Me.TextBox16.Left = 9.200001!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox16.Text = "Currency:"
        Me.TextBox16.Top = 0.742!
        Me.TextBox16.Width = 0.7!
        '
        'TextBox17
        '
        Me.TextBox17.Height = 0.16!
        Me.TextBox17.Left = 9.200001!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox17.Text = "Exchange:"
        Me.TextBox17.Top = 0.9020001!
        Me.TextBox17.Width = 0.7!
        '
        'TextBox18
        '
        Me.TextBox18.DataField = "strCurrency"
        Me.TextBox18.Height = 0.16!
        Me.TextBox18.Left = 9.950001!
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0"
        Me.TextBox18.Text = "Currency"
        Me.TextBox18.Top = 0.742!
        Me.TextBox18.Width = 1.3!
        '
        'TextBox13
        '
        Me.TextBox13.DataField = "=intGLNumber + "" - "" + strDesc"
        Me.TextBox13.Height = 0.16!
        Me.TextBox13.Left = 0.7500001!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0"
        Me.TextBox13.Text = "Account"
        Me.TextBox13.Top = 0.742!
        Me.TextBox13.Width = 2.8!
        '
        'Text8
        '
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Bank Manager Transactions"
        Me.Text8.Top = 0.333!
        Me.Text8.Width = 1.708!
        '
        'TextBox3
        '
        Me.TextBox3.Height = 0.16!
        Me.TextBox3.Left = 0!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox3.Text = "Credit:"
        Me.TextBox3.Top = 1.062!
        Me.TextBox3.Width = 0.7!
        '
        'TextBox4
        '
        Me.TextBox4.Height = 0.16!
        Me.TextBox4.Left = 0!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox4.Text = "Debit:"
        Me.TextBox4.Top = 1.222!
        Me.TextBox4.Width = 0.7!
        '
        'TextBox5
        '
        Me.TextBox5.DataField = "decCredit"
        Me.TextBox5.Height = 0.16!
        Me.TextBox5.Left = 0.75!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.OutputFormat = resources.GetString("TextBox5.OutputFormat")
        Me.TextBox5.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0"
        Me.TextBox5.Text = "Credit"
        Me.TextBox5.Top = 1.062!
        Me.TextBox5.Width = 2.8!
        '
        'TextBox6
        '
        Me.TextBox6.DataField = "decDebit"
        Me.TextBox6.Height = 0.16!
        Me.TextBox6.Left = 0.75!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.OutputFormat = resources.GetString("TextBox6.OutputFormat")
        Me.TextBox6.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0"
        Me.TextBox6.Text = "Debit"
        Me.TextBox6.Top = 1.222!
        Me.TextBox6.Width = 2.8!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.PageFooter1.Height = 0.304!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.198!
        Me.ReportInfo2.Left = 0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.039!
        Me.ReportInfo2.Width = 2.552!
        '
        'Text14
        '
        Me.Text14.DataField = "param:ReportFooter"
        Me.Text14.Height = 0.153!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.333!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Sample Vendor Ltd® - ©2017 (www.vendor.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 3.917!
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
        'GroupHeader1
        '
        Me.GroupHeader1.DataField = "strBMDocID"
        Me.GroupHeader1.Height = 0!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0!
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.After
        '
        'arBankManagerBatch
        '
        Me.MasterReport = False
        Me.DataMember = "tblBankManagerBatch"
        Me.DataSource = Me.dsBankManagerBatch1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2180556!
        Me.PageSettings.Margins.Left = 0.1625!
        Me.PageSettings.Margins.Right = 0.1569444!
        Me.PageSettings.Margins.Top = 0.22!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
        Me.PrintWidth = 11.332!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
                    "nt-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set" & _
                    ": 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bol" & _
                    "d", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.dsBankManagerBatch1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
End Namespace
