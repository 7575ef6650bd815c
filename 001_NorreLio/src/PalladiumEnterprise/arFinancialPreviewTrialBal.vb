' Builds a landscape trial balance from the rows of dtFinancialReportPreview. It prints one detail
' line per account, with before-journal, journal and after-journal debit and credit columns,
' grouped under a heading for each Type code. The layout, bindings, parameters and calculated
' fields are all created in InitializeComponent, which the constructor runs. While printing,
' ReportStart switches to landscape, the group header names each Type, and each detail Format
' hides zero amounts and adds the revenue (Type 4) and expense (Type 5) amounts into six
' calculated fields. The report footer then reads those fields to compute profit after tax and
' picks its number format from the DecimalPlaces parameter, so it depends on every detail row
' having been formatted first.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' A trial balance report grouped by account type. It shows amounts before journal, the journal
''' entries and after journal, with column totals and profit after tax in the report footer.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arFinancialPreviewTrialBal
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        ' The base report must exist before InitializeComponent adds sections, parameters and
        ' calculated fields to its collections.
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' No resources of its own are released here; disposal is left entirely to the base report.
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arFinancialPreviewTrialBal))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtintGlNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDebits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCredits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecJDebit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecJCredit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecSumDebit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecSumCredit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.txtDebits2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCredits2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecJDebit2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecJCredit2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecSumDebit2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecSumCredit2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.NetIncome1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CrossSectionBox1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CrossSectionLine8 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CrossSectionLine10 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo3 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsFinancialReportPreview = New NorreLio.PalladiumEnterprise.dsFinancialReportPreview()
        Me.Title = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TotalRevenueDebits = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalRevenueCredits = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalExpenseDebits = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalExpenseCredits = New GrapeCity.ActiveReports.Data.Field()
        Me.RevenueCount = New GrapeCity.ActiveReports.Data.Field()
        Me.ExpenseCount = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.txtintGlNumber1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDescription1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDebits1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCredits1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtdecJDebit1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtdecJCredit1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtdecSumDebit1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtdecSumCredit1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDebits2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCredits2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtdecJDebit2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtdecJCredit2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtdecSumDebit2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtdecSumCredit2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.NetIncome1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReportInfo3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DsFinancialReportPreview,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.GroupNameType1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtintGlNumber1, Me.txtDescription1, Me.txtDebits1, Me.txtCredits1, Me.txtdecJDebit1, Me.txtdecJCredit1, Me.txtdecSumDebit1, Me.txtdecSumCredit1})
        Me.Section3.Height = 0.1983333!
        Me.Section3.KeepTogether = true
        Me.Section3.Name = "Section3"
        '
        'txtintGlNumber1
        '
        Me.txtintGlNumber1.DataField = "intGlNumber"
        Me.txtintGlNumber1.Height = 0.2!
        Me.txtintGlNumber1.Left = 0.3960001!
        Me.txtintGlNumber1.Name = "txtintGlNumber1"
        Me.txtintGlNumber1.Text = "txtintGlNumber1"
        Me.txtintGlNumber1.Top = 5.960464E-08!
        Me.txtintGlNumber1.Width = 0.719!
        '
        'txtDescription1
        '
        Me.txtDescription1.DataField = "Description"
        Me.txtDescription1.Height = 0.2!
        Me.txtDescription1.Left = 1.145!
        Me.txtDescription1.Name = "txtDescription1"
        Me.txtDescription1.Text = "txtDescription1"
        Me.txtDescription1.Top = 5.960464E-08!
        Me.txtDescription1.Width = 2.011!
        '
        'txtDebits1
        '
        Me.txtDebits1.DataField = "Debits"
        Me.txtDebits1.Height = 0.2!
        Me.txtDebits1.Left = 3.156!
        Me.txtDebits1.Name = "txtDebits1"
        Me.txtDebits1.OutputFormat = resources.GetString("txtDebits1.OutputFormat")
        Me.txtDebits1.Style = "text-align: right"
        Me.txtDebits1.Text = "txtDebits1"
        Me.txtDebits1.Top = 5.960464E-08!
        Me.txtDebits1.Width = 1.325!
        '
        'txtCredits1
        '
        Me.txtCredits1.DataField = "Credits"
        Me.txtCredits1.Height = 0.2!
        Me.txtCredits1.Left = 4.533!
        Me.txtCredits1.Name = "txtCredits1"
        Me.txtCredits1.OutputFormat = resources.GetString("txtCredits1.OutputFormat")
        Me.txtCredits1.Style = "text-align: right"
        Me.txtCredits1.Text = "txtCredits1"
        Me.txtCredits1.Top = 0!
        Me.txtCredits1.Width = 1.184!
        '
        'txtdecJDebit1
        '
        Me.txtdecJDebit1.DataField = "decJDebit"
        Me.txtdecJDebit1.Height = 0.2!
        Me.txtdecJDebit1.Left = 5.761!
        Me.txtdecJDebit1.Name = "txtdecJDebit1"
        Me.txtdecJDebit1.OutputFormat = resources.GetString("txtdecJDebit1.OutputFormat")
        Me.txtdecJDebit1.Style = "text-align: right"
        Me.txtdecJDebit1.Text = "txtdecJDebit1"
        Me.txtdecJDebit1.Top = 5.960464E-08!
        Me.txtdecJDebit1.Width = 1.32!
        '
        'txtdecJCredit1
        '
        Me.txtdecJCredit1.DataField = "decJCredit"
        Me.txtdecJCredit1.Height = 0.2!
        Me.txtdecJCredit1.Left = 7.143!
        Me.txtdecJCredit1.Name = "txtdecJCredit1"
        Me.txtdecJCredit1.OutputFormat = resources.GetString("txtdecJCredit1.OutputFormat")
        Me.txtdecJCredit1.Style = "text-align: right"
        Me.txtdecJCredit1.Text = "txtdecJCredit1"
        Me.txtdecJCredit1.Top = 0!
        Me.txtdecJCredit1.Width = 1.257001!
        '
        'txtdecSumDebit1
        '
        Me.txtdecSumDebit1.DataField = "decSumDebit"
        Me.txtdecSumDebit1.Height = 0.2!
        Me.txtdecSumDebit1.Left = 8.514!
        Me.txtdecSumDebit1.Name = "txtdecSumDebit1"
        Me.txtdecSumDebit1.OutputFormat = resources.GetString("txtdecSumDebit1.OutputFormat")
        Me.txtdecSumDebit1.Style = "text-align: right"
        Me.txtdecSumDebit1.Text = "txtdecSumDebit1"
        Me.txtdecSumDebit1.Top = 5.960464E-08!
        Me.txtdecSumDebit1.Width = 1.247001!
        '
        'txtdecSumCredit1
        '
        Me.txtdecSumCredit1.DataField = "decSumCredit"
        Me.txtdecSumCredit1.Height = 0.2!
        Me.txtdecSumCredit1.Left = 9.827003!
        Me.txtdecSumCredit1.Name = "txtdecSumCredit1"
        Me.txtdecSumCredit1.OutputFormat = resources.GetString("txtdecSumCredit1.OutputFormat")
        Me.txtdecSumCredit1.Style = "text-align: right"
        Me.txtdecSumCredit1.Text = "txtdecSumCredit1"
        Me.txtdecSumCredit1.Top = 5.960464E-08!
        Me.txtdecSumCredit1.Width = 1.342998!
        '
        'Section1
        '
        Me.Section1.Height = 0.125!
        Me.Section1.Name = "Section1"
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtDebits2, Me.txtCredits2, Me.txtdecJDebit2, Me.txtdecJCredit2, Me.txtdecSumDebit2, Me.txtdecSumCredit2, Me.Text2, Me.NetIncome1})
        Me.Section4.Height = 0.5416666!
        Me.Section4.KeepTogether = true
        Me.Section4.Name = "Section4"
        '
        'txtDebits2
        '
        Me.txtDebits2.DataField = "Debits"
        Me.txtDebits2.Height = 0.2!
        Me.txtDebits2.Left = 3.156!
        Me.txtDebits2.Name = "txtDebits2"
        Me.txtDebits2.OutputFormat = resources.GetString("txtDebits2.OutputFormat")
        Me.txtDebits2.Style = "font-weight: bold; text-align: right"
        Me.txtDebits2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtDebits2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtDebits2.Text = "txtDebits2"
        Me.txtDebits2.Top = 0.019!
        Me.txtDebits2.Width = 1.325!
        '
        'txtCredits2
        '
        Me.txtCredits2.DataField = "Credits"
        Me.txtCredits2.Height = 0.2!
        Me.txtCredits2.Left = 4.533!
        Me.txtCredits2.Name = "txtCredits2"
        Me.txtCredits2.OutputFormat = resources.GetString("txtCredits2.OutputFormat")
        Me.txtCredits2.Style = "font-weight: bold; text-align: right"
        Me.txtCredits2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtCredits2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtCredits2.Text = "txtCredits2"
        Me.txtCredits2.Top = 0.019!
        Me.txtCredits2.Width = 1.184!
        '
        'txtdecJDebit2
        '
        Me.txtdecJDebit2.DataField = "decJDebit"
        Me.txtdecJDebit2.Height = 0.2!
        Me.txtdecJDebit2.Left = 5.761!
        Me.txtdecJDebit2.Name = "txtdecJDebit2"
        Me.txtdecJDebit2.OutputFormat = resources.GetString("txtdecJDebit2.OutputFormat")
        Me.txtdecJDebit2.Style = "font-weight: bold; text-align: right"
        Me.txtdecJDebit2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtdecJDebit2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtdecJDebit2.Text = "txtdecJDebit2"
        Me.txtdecJDebit2.Top = 0.01900001!
        Me.txtdecJDebit2.Width = 1.32!
        '
        'txtdecJCredit2
        '
        Me.txtdecJCredit2.DataField = "decJCredit"
        Me.txtdecJCredit2.Height = 0.2!
        Me.txtdecJCredit2.Left = 7.143!
        Me.txtdecJCredit2.Name = "txtdecJCredit2"
        Me.txtdecJCredit2.OutputFormat = resources.GetString("txtdecJCredit2.OutputFormat")
        Me.txtdecJCredit2.Style = "font-weight: bold; text-align: right"
        Me.txtdecJCredit2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtdecJCredit2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtdecJCredit2.Text = "txtdecJCredit2"
        Me.txtdecJCredit2.Top = 0.01900001!
        Me.txtdecJCredit2.Width = 1.256999!
        '
        'txtdecSumDebit2
        '
        Me.txtdecSumDebit2.DataField = "decSumDebit"
        Me.txtdecSumDebit2.Height = 0.2!
        Me.txtdecSumDebit2.Left = 8.514!
        Me.txtdecSumDebit2.Name = "txtdecSumDebit2"
        Me.txtdecSumDebit2.OutputFormat = resources.GetString("txtdecSumDebit2.OutputFormat")
        Me.txtdecSumDebit2.Style = "font-weight: bold; text-align: right"
        Me.txtdecSumDebit2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtdecSumDebit2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtdecSumDebit2.Text = "txtdecSumDebit2"
        Me.txtdecSumDebit2.Top = 0.01899999!
        Me.txtdecSumDebit2.Width = 1.247001!
        '
        'txtdecSumCredit2
        '
        Me.txtdecSumCredit2.DataField = "decSumCredit"
        Me.txtdecSumCredit2.Height = 0.2!
        Me.txtdecSumCredit2.Left = 9.829!
        Me.txtdecSumCredit2.Name = "txtdecSumCredit2"
        Me.txtdecSumCredit2.OutputFormat = resources.GetString("txtdecSumCredit2.OutputFormat")
        Me.txtdecSumCredit2.Style = "font-weight: bold; text-align: right"
        Me.txtdecSumCredit2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtdecSumCredit2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtdecSumCredit2.Text = "txtdecSumCredit2"
        Me.txtdecSumCredit2.Top = 0.01900001!
        Me.txtdecSumCredit2.Width = 1.341!
        '
        'Text2
        '
        Me.Text2.Height = 0.1977362!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 8.514!
        Me.Text2.Name = "Text2"
        Me.Text2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text2.ShrinkToFit = true
        Me.Text2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al"& _ 
    "ign: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"& _ 
    ""
        Me.Text2.Text = "PROFIT AFTER TAX"
        Me.Text2.Top = 0.284!
        Me.Text2.Width = 1.247112!
        '
        'NetIncome1
        '
        Me.NetIncome1.CanGrow = false
        Me.NetIncome1.DataField = "'= [@NetIncome]"
        Me.NetIncome1.Height = 0.1977362!
        Me.NetIncome1.Left = 9.829!
        Me.NetIncome1.Name = "NetIncome1"
        Me.NetIncome1.OutputFormat = resources.GetString("NetIncome1.OutputFormat")
        Me.NetIncome1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetIncome1.ShrinkToFit = true
        Me.NetIncome1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al"& _ 
    "ign: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"& _ 
    ""
        Me.NetIncome1.Text = "'= [@NetIncome]"
        Me.NetIncome1.Top = 0.284!
        Me.NetIncome1.Width = 1.34111!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox1, Me.ReportInfo1, Me.Label1, Me.Label3, Me.Label4, Me.Label5, Me.TextBox2, Me.CrossSectionBox1, Me.CrossSectionLine2, Me.Line1, Me.TextBox3, Me.TextBox4, Me.CrossSectionLine8, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.CrossSectionLine10})
        Me.Section2.Height = 1.04!
        Me.Section2.Name = "Section2"
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = false
        Me.TextBox1.DataField = "=param:CoName"
        Me.TextBox1.Height = 0.2291667!
        Me.TextBox1.Left = 0.052!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a"& _ 
    "lign: left"
        Me.TextBox1.Text = "Company Name"
        Me.TextBox1.Top = 0.023!
        Me.TextBox1.Width = 4.936333!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 9.306001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.052!
        Me.ReportInfo1.Width = 1.864!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.4000001!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: center; vertical-align: top"
        Me.Label1.Text = vbCrLf & "Account"
        Me.Label1.Top = 0.619!
        Me.Label1.Width = 3.156!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.4!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.156!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: center; text-justify: auto; vertical-align: top"
        Me.Label3.Text = "Before Journal"
        Me.Label3.Top = 0.6190001!
        Me.Label3.Width = 2.591!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.4!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.75!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: center; vertical-align: top"
        Me.Label4.Text = "Journal Entry"
        Me.Label4.Top = 0.619!
        Me.Label4.Width = 2.71!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.4!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 8.46!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: center; vertical-align: top; white-space: nowrap; ddo-wrap-mode: nowr"& _ 
    "ap"
        Me.Label5.Text = "After Journal"
        Me.Label5.Top = 0.619!
        Me.Label5.Width = 2.759999!
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "=param: Title"
        Me.TextBox2.Height = 0.2!
        Me.TextBox2.Left = 0.05199999!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Text = "=param: Title"
        Me.TextBox2.Top = 0.322!
        Me.TextBox2.Width = 3.937!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.021!
        Me.CrossSectionBox1.Left = 0!
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 11.22!
        Me.CrossSectionBox1.Top = 0.619!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.021!
        Me.CrossSectionLine2.Left = 8.46!
        Me.CrossSectionLine2.LineWeight = 0.5!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.619!
        '
        'Line1
        '
        Me.Line1.Height = 1.192093E-07!
        Me.Line1.Left = 3.156!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.843!
        Me.Line1.Width = 8.065!
        Me.Line1.X1 = 3.156!
        Me.Line1.X2 = 11.221!
        Me.Line1.Y1 = 0.8430001!
        Me.Line1.Y2 = 0.843!
        '
        'TextBox3
        '
        Me.TextBox3.Height = 0.2!
        Me.TextBox3.Left = 3.156!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TextBox3.Style = "text-align: right"
        Me.TextBox3.Text = "Debit"
        Me.TextBox3.Top = 0.8430001!
        Me.TextBox3.Width = 1.325!
        '
        'TextBox4
        '
        Me.TextBox4.Height = 0.2!
        Me.TextBox4.Left = 4.533!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "text-align: right"
        Me.TextBox4.Text = "Credit"
        Me.TextBox4.Top = 0.8430001!
        Me.TextBox4.Width = 1.184002!
        '
        'CrossSectionLine8
        '
        Me.CrossSectionLine8.Bottom = 1.788139E-07!
        Me.CrossSectionLine8.Left = 3.156!
        Me.CrossSectionLine8.LineWeight = 0.5!
        Me.CrossSectionLine8.Name = "CrossSectionLine8"
        Me.CrossSectionLine8.Top = 0.6190008!
        '
        'TextBox5
        '
        Me.TextBox5.Height = 0.2!
        Me.TextBox5.Left = 5.761!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TextBox5.Style = "text-align: right"
        Me.TextBox5.Text = "Debit"
        Me.TextBox5.Top = 0.8430001!
        Me.TextBox5.Width = 1.320002!
        '
        'TextBox6
        '
        Me.TextBox6.Height = 0.2!
        Me.TextBox6.Left = 7.143!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "text-align: right"
        Me.TextBox6.Text = "Credit"
        Me.TextBox6.Top = 0.8430001!
        Me.TextBox6.Width = 1.257003!
        '
        'TextBox7
        '
        Me.TextBox7.Height = 0.2!
        Me.TextBox7.Left = 9.829!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "text-align: right"
        Me.TextBox7.Text = "Credit"
        Me.TextBox7.Top = 0.8430001!
        Me.TextBox7.Width = 1.341!
        '
        'TextBox8
        '
        Me.TextBox8.Height = 0.2!
        Me.TextBox8.Left = 8.514!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TextBox8.Style = "text-align: right"
        Me.TextBox8.Text = "Debit"
        Me.TextBox8.Top = 0.8430001!
        Me.TextBox8.Width = 1.247002!
        '
        'CrossSectionLine10
        '
        Me.CrossSectionLine10.Bottom = 5.960464E-08!
        Me.CrossSectionLine10.Left = 5.761!
        Me.CrossSectionLine10.LineWeight = 0.5!
        Me.CrossSectionLine10.Name = "CrossSectionLine10"
        Me.CrossSectionLine10.Top = 0.6190001!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo3})
        Me.Section5.Height = 0.3743055!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.337!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text"& _ 
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 3.833333!
        '
        'ReportInfo3
        '
        Me.ReportInfo3.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo3.Height = 0.2!
        Me.ReportInfo3.Left = 0.05200005!
        Me.ReportInfo3.Name = "ReportInfo3"
        Me.ReportInfo3.Style = "vertical-align: bottom"
        Me.ReportInfo3.Top = 0.083!
        Me.ReportInfo3.Width = 2.667!
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = false
        Me.CoName.QueryCreated = false
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = ""
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = false
        Me.DecimalPlaces.QueryCreated = false
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = false
        Me.ReportFooter.QueryCreated = false
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DsFinancialReportPreview
        '
        Me.DsFinancialReportPreview.DataSetName = "dsFinancialReportPreview"
        Me.DsFinancialReportPreview.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Title
        '
        Me.Title.DefaultValue = ""
        Me.Title.Key = "Title"
        Me.Title.Prompt = Nothing
        Me.Title.PromptUser = false
        Me.Title.QueryCreated = false
        Me.Title.Tag = Nothing
        Me.Title.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeader1.DataField = "Type"
        Me.GroupHeader1.Height = 0.2083333!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.CanGrow = false
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.DistinctField = ""
        Me.GroupNameType1.Height = 0.2!
        Me.GroupNameType1.Left = 0.072!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "color: Black; font-size: 9pt; font-weight: bold; white-space: inherit; ddo-font-"& _ 
    "vertical: none; ddo-shrink-to-fit: none; ddo-wrap-mode: inherit"
        Me.GroupNameType1.SummaryGroup = ""
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0.008!
        Me.GroupNameType1.Width = 11.098!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0208333!
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.Visible = false
        '
        'TotalRevenueDebits
        '
        Me.TotalRevenueDebits.DefaultValue = Nothing
        Me.TotalRevenueDebits.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRevenueDebits.Formula = Nothing
        Me.TotalRevenueDebits.Name = "TotalRevenueDebits"
        Me.TotalRevenueDebits.Tag = Nothing
        '
        'TotalRevenueCredits
        '
        Me.TotalRevenueCredits.DefaultValue = Nothing
        Me.TotalRevenueCredits.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRevenueCredits.Formula = Nothing
        Me.TotalRevenueCredits.Name = "TotalRevenueCredits"
        Me.TotalRevenueCredits.Tag = Nothing
        '
        'TotalExpenseDebits
        '
        Me.TotalExpenseDebits.DefaultValue = Nothing
        Me.TotalExpenseDebits.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalExpenseDebits.Formula = Nothing
        Me.TotalExpenseDebits.Name = "TotalExpenseDebits"
        Me.TotalExpenseDebits.Tag = Nothing
        '
        'TotalExpenseCredits
        '
        Me.TotalExpenseCredits.DefaultValue = Nothing
        Me.TotalExpenseCredits.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalExpenseCredits.Formula = Nothing
        Me.TotalExpenseCredits.Name = "TotalExpenseCredits"
        Me.TotalExpenseCredits.Tag = Nothing
        '
        'RevenueCount
        '
        Me.RevenueCount.DefaultValue = Nothing
        Me.RevenueCount.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.RevenueCount.Formula = Nothing
        Me.RevenueCount.Name = "RevenueCount"
        Me.RevenueCount.Tag = Nothing
        '
        'ExpenseCount
        '
        Me.ExpenseCount.DefaultValue = Nothing
        Me.ExpenseCount.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.ExpenseCount.Formula = Nothing
        Me.ExpenseCount.Name = "ExpenseCount"
        Me.ExpenseCount.Tag = Nothing
        '
        'arFinancialPreviewTrialBal
        '
        Me.MasterReport = false
        Me.CalculatedFields.Add(Me.TotalRevenueDebits)
        Me.CalculatedFields.Add(Me.TotalRevenueCredits)
        Me.CalculatedFields.Add(Me.TotalExpenseDebits)
        Me.CalculatedFields.Add(Me.TotalExpenseCredits)
        Me.CalculatedFields.Add(Me.RevenueCount)
        Me.CalculatedFields.Add(Me.ExpenseCount)
        Me.DataMember = "dtFinancialReportPreview"
        Me.DataSource = Me.DsFinancialReportPreview
        Me.PageSettings.DefaultPaperSize = false
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.DecimalPlaces, Me.ReportFooter, Me.Title})
        Me.PrintWidth = 11.22083!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm"& _ 
            "al; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita"& _ 
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtintGlNumber1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDescription1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDebits1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCredits1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtdecJDebit1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtdecJCredit1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtdecSumDebit1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtdecSumCredit1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDebits2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCredits2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtdecJDebit2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtdecJCredit2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtdecSumDebit2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtdecSumCredit2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.NetIncome1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReportInfo3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DsFinancialReportPreview,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.GroupNameType1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit

    End Sub
    ''' <summary>
    ''' Section3 is the detail band, formatted once per data row. Its Format handler both hides zero
    ''' amounts and feeds the net income totals.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    ''' <summary>
    ''' Section4 is the report footer. Its six total boxes use GrandTotal summaries, so they sum
    ''' their columns over all detail rows, and it also holds the profit after tax line.
    ''' </summary>
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    ''' <summary>
    ''' Section2 is the page header, repeated on every page with the company name, title, page count
    ''' and column headings.
    ''' </summary>
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' CoName is shown through the page header binding "=param:CoName". DecimalPlaces is read only
    ''' in the report footer, where it is compared with 2.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo3 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The report reads its rows from dtFinancialReportPreview in this dataset. The dataset is
    ''' created empty here, so rows must be added before the report runs or no detail lines print.
    ''' </summary>
    Friend WithEvents DsFinancialReportPreview As dsFinancialReportPreview
    ''' <summary>
    ''' The detail boxes from here down bind to intGlNumber, Description, Debits, Credits,
    ''' decJDebit, decJCredit, decSumDebit and decSumCredit. They are Friend, so other code in the
    ''' assembly can reach them.
    ''' </summary>
    Friend WithEvents txtintGlNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decCalcDebits As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents decCalcCredits As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Title As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents txtDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtDebits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCredits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecJDebit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecJCredit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecSumDebit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecSumCredit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CrossSectionBox1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CrossSectionLine8 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CrossSectionLine10 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' Although bound to Type, this box shows a text name that GroupHeader1_Format writes over the
    ''' raw code.
    ''' </summary>
    Friend WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents txtDebits2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCredits2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecJDebit2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecJCredit2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecSumDebit2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecSumCredit2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' The value of this box is assigned in Section4_Format and not taken from the data row.
    ''' </summary>
    Private WithEvents NetIncome1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' These calculated fields have no formula. They serve as accumulators that Section3_Format
    ''' writes and Section4_Format reads.
    ''' </summary>
    Friend WithEvents TotalRevenueDebits As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalRevenueCredits As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalExpenseDebits As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalExpenseCredits As GrapeCity.ActiveReports.Data.Field
    ''' <summary>
    ''' RevenueCount and ExpenseCount count Type 4 and Type 5 rows. Their sum decides whether profit
    ''' after tax is computed or shown as zero.
    ''' </summary>
    Friend WithEvents RevenueCount As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents ExpenseCount As GrapeCity.ActiveReports.Data.Field

    ''' <summary>
    ''' ReportStart fires before any section is formatted, so the first page is already laid out in
    ''' landscape.
    ''' </summary>
    Private Sub arFinancialPreview_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The columns span 11.22 inches, wider than portrait A4 at 8.27 inches. The designer sets
        ' portrait, so landscape is forced here when the report starts.
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
    End Sub

    ''' <summary>
    ''' For example, a row with Debits 1,250 and Credits 0 shows only the debit amount, leaving the
    ''' credit column blank.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section3.Format

        ' Zero amounts are hidden so that each row shows only the side that carries a balance.
        ' DBNull is read as zero first so that CDec is not given a null value.
        txtDebits1.Visible = IIf(CDec(IIf(IsDBNull(txtDebits1.Value), 0, txtDebits1.Value)) = 0, False, True)
        txtCredits1.Visible = IIf(CDec(IIf(IsDBNull(txtCredits1.Value), 0, txtCredits1.Value)) = 0, False, True)
        ' A row with no journal entry shows blank journal columns. For example, decJDebit 0 with
        ' decSumDebit 4,000 prints only the after-journal debit.
        txtdecJDebit1.Visible = IIf(CDec(IIf(IsDBNull(txtdecJDebit1.Value), 0, txtdecJDebit1.Value)) = 0, False, True)
        txtdecJCredit1.Visible = IIf(CDec(IIf(IsDBNull(txtdecJCredit1.Value), 0, txtdecJCredit1.Value)) = 0, False, True)
        txtdecSumDebit1.Visible = IIf(CDec(IIf(IsDBNull(txtdecSumDebit1.Value), 0, txtdecSumDebit1.Value)) = 0, False, True)
        txtdecSumCredit1.Visible = IIf(CDec(IIf(IsDBNull(txtdecSumCredit1.Value), 0, txtdecSumCredit1.Value)) = 0, False, True)

        'Sum Revenue and Expenses
        If Me.Fields("Type").Value = 4 Then
            ' These running totals only grow while detail rows are formatted. The report footer is
            ' formatted after every detail row, so the net income there sees complete sums for
            ' types 4 and 5.
            TotalRevenueDebits.Value = TotalRevenueDebits.Value + IIf(IsDBNull(Me.Fields("Debits").Value), 0, Me.Fields("Debits").Value)
            ' DBNull credits add zero, so a row with no credit value does not break the running
            ' sum.
            TotalRevenueCredits.Value = TotalRevenueCredits.Value + IIf(IsDBNull(Me.Fields("Credits").Value), 0, Me.Fields("Credits").Value)
            ' The count rises even when both amounts are zero. One Type 4 row with no amounts is
            ' enough to make the footer use the formula branch.
            RevenueCount.Value = RevenueCount.Value + 1
        ElseIf Me.Fields("Type").Value = 5 Then
            ' Expense rows mirror revenue rows, with DBNull amounts again counted as zero.
            TotalExpenseDebits.Value = TotalExpenseDebits.Value + IIf(IsDBNull(Me.Fields("Debits").Value), 0, Me.Fields("Debits").Value)
            TotalExpenseCredits.Value = TotalExpenseCredits.Value + IIf(IsDBNull(Me.Fields("Credits").Value), 0, Me.Fields("Credits").Value)
            ExpenseCount.Value = ExpenseCount.Value + 1
        End If

    End Sub

    ''' <summary>
    ''' The group breaks on each change of Type, so rows must arrive sorted by Type, or a group name
    ''' will repeat.
    ''' </summary>
    Private Sub GroupHeader1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format
        ' These type codes must stay in step with the 4 (revenue) and 5 (expense) tests in the
        ' detail format. Any other code prints as UNKNOWN.
        If Me.Fields("Type").Value = 1 Then
            ' Fields here holds the row that opens the group. For example, Type 3 labels the
            ' following rows as EQUITY.
            GroupNameType1.Text = "ASSETS"
        ElseIf Me.Fields("Type").Value = 2 Then
            GroupNameType1.Text = "LIABILITIES"
        ElseIf Me.Fields("Type").Value = 3 Then
            GroupNameType1.Text = "EQUITY"
        ElseIf Me.Fields("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        ElseIf Me.Fields("Type").Value = 5 Then
            GroupNameType1.Text = "EXPENSE"
        Else
            ' A code outside 1 to 5, such as 6, gets this label but is not summed into net income.
            GroupNameType1.Text = "UNKNOWN"
        End If
    End Sub

    ''' <summary>
    ''' The report footer is formatted once, after all detail rows, which is what lets it use the
    ''' accumulated revenue and expense totals.
    ''' </summary>
    Private Sub Section4_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' A top border is drawn above each footer total to separate the totals from the last
        ' detail row.
        txtDebits2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        txtCredits2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        txtdecJDebit2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        txtdecJCredit2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        txtdecSumDebit2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        txtdecSumCredit2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid

        'Net Income Code
        If RevenueCount.Value + ExpenseCount.Value = 0 Then
            ' When there are no revenue or expense rows, profit after tax shows zero rather than a
            ' result built from the calculated fields' initial values.
            NetIncome1.Value = 0
        Else
            ' Net income is revenue credits less revenue debits, less the net expense debit. For
            ' example, revenue credits 10,000 and debits 500 with expense debits 6,000 and credits
            ' 200 give 9,500 - 5,800 = 3,700.
            NetIncome1.Value = TotalRevenueCredits.Value - TotalRevenueDebits.Value - (TotalExpenseDebits.Value - TotalExpenseCredits.Value)
        End If

        ' Only a value of 2 shows two decimals. Otherwise the footer totals and net income print
        ' as whole numbers. Detail rows keep their designer formats.
        If DecimalPlaces.Value = 2 Then
            ' With two decimals, 3700 prints as 3,700.00.
            NetIncome1.OutputFormat = "#,##0.00"
            txtDebits2.OutputFormat = "#,##0.00"
            txtCredits2.OutputFormat = "#,##0.00"
            txtdecJDebit2.OutputFormat = "#,##0.00"
            txtdecJCredit2.OutputFormat = "#,##0.00"
            txtdecSumDebit2.OutputFormat = "#,##0.00"
            txtdecSumCredit2.OutputFormat = "#,##0.00"
        Else
            ' With whole numbers, 1234.56 prints rounded as 1,235, although the stored value keeps
            ' its decimals.
            NetIncome1.OutputFormat = "#,##0"
            txtDebits2.OutputFormat = "#,##0"
            txtCredits2.OutputFormat = "#,##0"
            txtdecJDebit2.OutputFormat = "#,##0"
            txtdecJCredit2.OutputFormat = "#,##0"
            txtdecSumDebit2.OutputFormat = "#,##0"
            txtdecSumCredit2.OutputFormat = "#,##0"
        End If
        ' The value was set before the output format changed, so it is assigned again here so that
        ' the new format is applied to net income.
        NetIncome1.Value = NetIncome1.Value

    End Sub

End Class
End Namespace
