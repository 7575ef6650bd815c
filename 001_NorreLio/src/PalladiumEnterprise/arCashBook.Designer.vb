Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCashBook

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCashBook))
        Me.DsCashBook1 = New NorreLio.PalladiumEnterprise.dsCashBook
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Comment1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Journal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Amount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.EntryType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Tax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.AmountExcl1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNameAccount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Comment2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Amount2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.SumofAmount2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNameDebitCredit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.SumofAmountExcl1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.AmountExcl = New GrapeCity.ActiveReports.Data.Field
        CType(Me.DsCashBook1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntryType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountExcl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameAccount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Comment2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameDebitCredit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmountExcl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'DsCashBook1
        '
        Me.DsCashBook1.DataSetName = "dsCashBook"
        Me.DsCashBook1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.Comment1, Me.Source1, Me.Journal1, Me.Amount1, Me.EntryType1, Me.Tax1, Me.AmountExcl1})
        Me.Section3.Height = 0.158!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.1534722!
        Me.Date1.Left = 0.08333334!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0!
        Me.Date1.Width = 0.6456667!
        '
        'Comment1
        '
        Me.Comment1.DataField = "Comment"
        Me.Comment1.Height = 0.1534722!
        Me.Comment1.Left = 0.771!
        Me.Comment1.Name = "Comment1"
        Me.Comment1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Comment1.Text = "Comment"
        Me.Comment1.Top = 0!
        Me.Comment1.Width = 3.031084!
        '
        'Source1
        '
        Me.Source1.DataField = "Source"
        Me.Source1.Height = 0.1534722!
        Me.Source1.Left = 3.854!
        Me.Source1.Name = "Source1"
        Me.Source1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Source1.Text = "Source"
        Me.Source1.Top = 0!
        Me.Source1.Width = 1.000166!
        '
        'Journal1
        '
        Me.Journal1.DataField = "Journal"
        Me.Journal1.Height = 0.1534722!
        Me.Journal1.Left = 4.896!
        Me.Journal1.Name = "Journal1"
        Me.Journal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
            "ode: nowrap"
        Me.Journal1.Text = "Journal"
        Me.Journal1.Top = 0!
        Me.Journal1.Width = 0.5310831!
        '
        'Amount1
        '
        Me.Amount1.DataField = "Amount"
        Me.Amount1.Height = 0.153!
        Me.Amount1.Left = 9.799001!
        Me.Amount1.Name = "Amount1"
        Me.Amount1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
            "ode: nowrap"
        Me.Amount1.Text = "Amount"
        Me.Amount1.Top = 0.005!
        Me.Amount1.Width = 1.208!
        '
        'EntryType1
        '
        Me.EntryType1.DataField = "'= [@EntryType]"
        Me.EntryType1.Height = 0.1534722!
        Me.EntryType1.Left = 5.469!
        Me.EntryType1.Name = "EntryType1"
        Me.EntryType1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.EntryType1.Text = "'= [@EntryType]"
        Me.EntryType1.Top = 0!
        Me.EntryType1.Width = 1.916416!
        '
        'Tax1
        '
        Me.Tax1.DataField = "Tax"
        Me.Tax1.Height = 0.153!
        Me.Tax1.Left = 8.612!
        Me.Tax1.Name = "Tax1"
        Me.Tax1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
            "ode: nowrap"
        Me.Tax1.Text = "Tax"
        Me.Tax1.Top = 0.005!
        Me.Tax1.Width = 1.133999!
        '
        'AmountExcl1
        '
        Me.AmountExcl1.CanGrow = False
        Me.AmountExcl1.DataField = "AmountExcl"
        Me.AmountExcl1.Height = 0.1534722!
        Me.AmountExcl1.Left = 7.427001!
        Me.AmountExcl1.Name = "AmountExcl1"
        Me.AmountExcl1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
            "ode: nowrap"
        Me.AmountExcl1.Text = "'= [@AmountExcl]"
        Me.AmountExcl1.Top = 0.004861111!
        Me.AmountExcl1.Width = 1.142442!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.2208333!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo1, Me.CoName1, Me.Text10, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.848!
        Me.Section2.Name = "Section2"
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.007!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08400001!
        Me.CoName1.Width = 10.924!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Cash Book Report "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.083!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Cash Book Report [StartDate] to [FinishDate]"
        Me.Text10.Top = 0.334!
        Me.Text10.Width = 10.924!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.08299994!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.648!
        Me.Label1.Width = 0.6463334!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.771!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Comment"
        Me.Label2.Top = 0.648!
        Me.Label2.Width = 3.031!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.854!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Source"
        Me.Label3.Top = 0.648!
        Me.Label3.Width = 1.0!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.896!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; vertical-align: top; white-space: nowrap; ddo-wrap-mode: nowra" & _
            "p"
        Me.Label4.Text = "Journal"
        Me.Label4.Top = 0.648!
        Me.Label4.Width = 0.5309997!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.469!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = ""
        Me.Label5.Text = "Entry Type"
        Me.Label5.Top = 0.648!
        Me.Label5.Width = 1.916!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 7.427001!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Amount Excl"
        Me.Label6.Top = 0.648!
        Me.Label6.Width = 1.142!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 8.612!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Tax"
        Me.Label7.Top = 0.648!
        Me.Label7.Width = 1.134001!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 9.799001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Amount Incl"
        Me.Label8.Top = 0.648!
        Me.Label8.Width = 1.208!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.285!
        Me.Section5.Name = "Section5"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.085!
        Me.ReportInfo2.Width = 11.007!
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)" & Global.Microsoft.VisualBasic.ChrW(10) & ""
        Me.Text14.Top = 0.085!
        Me.Text14.Width = 11.007!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameAccount1, Me.Comment2, Me.Amount2})
        Me.GroupHeaderSection1.DataField = "Account"
        Me.GroupHeaderSection1.Height = 0.4868056!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameAccount1
        '
        Me.GroupNameAccount1.CanGrow = False
        Me.GroupNameAccount1.DataField = "Account"
        Me.GroupNameAccount1.Height = 0.1534722!
        Me.GroupNameAccount1.Left = 0!
        Me.GroupNameAccount1.Name = "GroupNameAccount1"
        Me.GroupNameAccount1.Style = "color: Black; font-weight: bold; text-align: left"
        Me.GroupNameAccount1.Text = "GroupName Account"
        Me.GroupNameAccount1.Top = 0.08333334!
        Me.GroupNameAccount1.Width = 11.007!
        '
        'Comment2
        '
        Me.Comment2.CanGrow = False
        Me.Comment2.DataField = "Comment"
        Me.Comment2.Height = 0.1534722!
        Me.Comment2.Left = 0.083!
        Me.Comment2.Name = "Comment2"
        Me.Comment2.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Comment2.Text = "Comment"
        Me.Comment2.Top = 0.3333333!
        Me.Comment2.Width = 10.924!
        '
        'Amount2
        '
        Me.Amount2.CanGrow = False
        Me.Amount2.DataField = "Amount"
        Me.Amount2.Height = 0.1534722!
        Me.Amount2.Left = 9.799001!
        Me.Amount2.Name = "Amount2"
        Me.Amount2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
            "de: nowrap"
        Me.Amount2.Text = "Amount"
        Me.Amount2.Top = 0.3298611!
        Me.Amount2.Width = 1.208!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmount2, Me.Text11})
        Me.GroupFooterSection1.Height = 0.2638889!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofAmount2
        '
        Me.SumofAmount2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount2.CanGrow = False
        Me.SumofAmount2.DataField = "Amount"
        Me.SumofAmount2.Height = 0.15!
        Me.SumofAmount2.Left = 9.799001!
        Me.SumofAmount2.Name = "SumofAmount2"
        Me.SumofAmount2.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right; white-space: " & _
            "nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount2.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount2.Text = "Sum ({tblCashBook.Amount}, {tblCashBook.Account})"
        Me.SumofAmount2.Top = 0.02777778!
        Me.SumofAmount2.Width = 1.208!
        '
        'Text11
        '
        Me.Text11.Height = 0.15!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 7.427001!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "Total (Including Balance Forward)"
        Me.Text11.Top = 0.02708333!
        Me.Text11.Width = 2.319!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameDebitCredit1})
        Me.GroupHeaderSection2.DataField = "DebitCredit"
        Me.GroupHeaderSection2.Height = 0.1951389!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameDebitCredit1
        '
        Me.GroupNameDebitCredit1.CanGrow = False
        Me.GroupNameDebitCredit1.DataField = "DebitCredit"
        Me.GroupNameDebitCredit1.Height = 0.1534722!
        Me.GroupNameDebitCredit1.Left = 0.083!
        Me.GroupNameDebitCredit1.Name = "GroupNameDebitCredit1"
        Me.GroupNameDebitCredit1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.GroupNameDebitCredit1.Text = "GroupName DebitCredit"
        Me.GroupNameDebitCredit1.Top = 0.04166667!
        Me.GroupNameDebitCredit1.Width = 10.924!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmountExcl1, Me.SumofTax1, Me.SumofAmount1})
        Me.GroupFooterSection2.Height = 0.2673611!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'SumofAmountExcl1
        '
        Me.SumofAmountExcl1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmountExcl1.CanGrow = False
        Me.SumofAmountExcl1.DataField = "AmountExcl"
        Me.SumofAmountExcl1.Height = 0.15!
        Me.SumofAmountExcl1.Left = 7.427001!
        Me.SumofAmountExcl1.Name = "SumofAmountExcl1"
        Me.SumofAmountExcl1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
            "ode: nowrap"
        Me.SumofAmountExcl1.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmountExcl1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmountExcl1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmountExcl1.Text = "Sum ({@AmountExcl}, {tblCashBook.DebitCredit})"
        Me.SumofAmountExcl1.Top = 0.02777778!
        Me.SumofAmountExcl1.Width = 1.142!
        '
        'SumofTax1
        '
        Me.SumofTax1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTax1.CanGrow = False
        Me.SumofTax1.DataField = "Tax"
        Me.SumofTax1.Height = 0.15!
        Me.SumofTax1.Left = 8.612!
        Me.SumofTax1.Name = "SumofTax1"
        Me.SumofTax1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
            "de: nowrap"
        Me.SumofTax1.SummaryGroup = "GroupHeaderSection2"
        Me.SumofTax1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTax1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTax1.Text = "Sum ({tblCashBook.Tax}, {tblCashBook.DebitCredit})"
        Me.SumofTax1.Top = 0.028!
        Me.SumofTax1.Width = 1.134!
        '
        'SumofAmount1
        '
        Me.SumofAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount1.CanGrow = False
        Me.SumofAmount1.DataField = "Amount"
        Me.SumofAmount1.Height = 0.15!
        Me.SumofAmount1.Left = 9.799001!
        Me.SumofAmount1.Name = "SumofAmount1"
        Me.SumofAmount1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
            "de: nowrap"
        Me.SumofAmount1.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount1.Text = "Sum ({tblCashBook.Amount}, {tblCashBook.DebitCredit})"
        Me.SumofAmount1.Top = 0.028!
        Me.SumofAmount1.Width = 1.208!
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'AmountExcl
        '
        Me.AmountExcl.DefaultValue = Nothing
        Me.AmountExcl.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.AmountExcl.Formula = "=(Amount < 0) ? Amount + Tax : Amount - Tax"
        Me.AmountExcl.Name = "AmountExcl"
        Me.AmountExcl.Tag = Nothing
        '
        'arCashBook
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.AmountExcl)
        Me.DataMember = "tblCashBook"
        Me.DataSource = Me.DsCashBook1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2381945!
        Me.PageSettings.Margins.Left = 0.1930556!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.2368056!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 11.06388!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; colo" & _
                    "r: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8" & _
                    "pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bo" & _
                    "ld", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.DsCashBook1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntryType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountExcl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameAccount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Comment2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameDebitCredit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmountExcl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents DsCashBook1 As NorreLio.PalladiumEnterprise.dsCashBook
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Comment1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Journal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents EntryType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Tax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AmountExcl1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameAccount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Comment2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmount2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameDebitCredit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmountExcl1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents AmountExcl As GrapeCity.ActiveReports.Data.Field
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
