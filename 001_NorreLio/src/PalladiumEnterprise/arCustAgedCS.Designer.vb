Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCustAgedCS
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Reference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TransType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Period51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameVendorName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofAmount51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmount12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount32 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount42 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount52 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CountofAmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocNumber2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsCustAgedCS1 As dsCustAgedCS
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents AsAt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period3 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period4 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period5 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Subtotal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustAgedCS))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Reference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TransType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Period51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Period41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameVendorName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.SumofAmount51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAmount12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount22 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount32 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount42 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount52 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CountofAmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocNumber2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.DsCustAgedCS1 = New NorreLio.PalladiumEnterprise.dsCustAgedCS()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.AsAt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period3 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period4 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period5 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Subtotal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TransType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameVendorName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CountofAmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCustAgedCS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Reference1, Me.DocNumber1, Me.Date1, Me.AmountTotal1, Me.Amount11, Me.Amount21, Me.Amount31, Me.Amount41, Me.TransType1, Me.Amount51})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Reference1
        '
        Me.Reference1.DataField = "Reference"
        Me.Reference1.Height = 0.15!
        Me.Reference1.Left = 0.083!
        Me.Reference1.Name = "Reference1"
        Me.Reference1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.Reference1.Text = "Reference"
        Me.Reference1.Top = 0!
        Me.Reference1.Width = 1.323583!
        '
        'DocNumber1
        '
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.15!
        Me.DocNumber1.Left = 1.447917!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0!
        Me.DocNumber1.Width = 1.291667!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 2.770833!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0!
        Me.Date1.Width = 1.021167!
        '
        'AmountTotal1
        '
        Me.AmountTotal1.CanGrow = False
        Me.AmountTotal1.DataField = "AmountTotal"
        Me.AmountTotal1.Height = 0.15!
        Me.AmountTotal1.Left = 4.75!
        Me.AmountTotal1.Name = "AmountTotal1"
        Me.AmountTotal1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.AmountTotal1.Text = "AmountTotal"
        Me.AmountTotal1.Top = 0!
        Me.AmountTotal1.Width = 1.042!
        '
        'Amount11
        '
        Me.Amount11.CanGrow = False
        Me.Amount11.DataField = "Amount1"
        Me.Amount11.Height = 0.15!
        Me.Amount11.Left = 5.833333!
        Me.Amount11.Name = "Amount11"
        Me.Amount11.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount11.Text = "Amount1"
        Me.Amount11.Top = 0!
        Me.Amount11.Width = 1.041667!
        '
        'Amount21
        '
        Me.Amount21.CanGrow = False
        Me.Amount21.DataField = "Amount2"
        Me.Amount21.Height = 0.15!
        Me.Amount21.Left = 6.916667!
        Me.Amount21.Name = "Amount21"
        Me.Amount21.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount21.Text = "Amount2"
        Me.Amount21.Top = 0!
        Me.Amount21.Width = 1.041333!
        '
        'Amount31
        '
        Me.Amount31.CanGrow = False
        Me.Amount31.DataField = "Amount3"
        Me.Amount31.Height = 0.15!
        Me.Amount31.Left = 8!
        Me.Amount31.Name = "Amount31"
        Me.Amount31.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount31.Text = "Amount3"
        Me.Amount31.Top = 0!
        Me.Amount31.Width = 1.042001!
        '
        'Amount41
        '
        Me.Amount41.CanGrow = False
        Me.Amount41.DataField = "Amount4"
        Me.Amount41.Height = 0.15!
        Me.Amount41.Left = 9.083333!
        Me.Amount41.Name = "Amount41"
        Me.Amount41.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount41.Text = "Amount4"
        Me.Amount41.Top = 0!
        Me.Amount41.Width = 1.051667!
        '
        'TransType1
        '
        Me.TransType1.CanGrow = False
        Me.TransType1.Height = 0.15!
        Me.TransType1.Left = 3.854167!
        Me.TransType1.Name = "TransType1"
        Me.TransType1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TransType1.Text = "[TransType]"
        Me.TransType1.Top = 0!
        Me.TransType1.Width = 0.8648335!
        '
        'Amount51
        '
        Me.Amount51.CanGrow = False
        Me.Amount51.DataField = "Amount5"
        Me.Amount51.Height = 0.15!
        Me.Amount51.Left = 10.16667!
        Me.Amount51.Name = "Amount51"
        Me.Amount51.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount51.Text = "Amount5"
        Me.Amount51.Top = 0!
        Me.Amount51.Width = 1.0!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1166667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.Period51, Me.Period21, Me.Period31, Me.Period41, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
        Me.Section2.Height = 0.8125!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.07600001!
        Me.CoName1.Width = 11.084!
        '
        'Text13
        '
        Me.Text13.DataField = "=""Aged Receivables Call Sheet As at "" + param:AsAt"
        Me.Text13.Height = 0.1534722!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.083!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.Text13.Text = "Aged Receivables Call Sheet As at [AsAt]"
        Me.Text13.Top = 0.333!
        Me.Text13.Width = 11.084!
        '
        'Period51
        '
        Me.Period51.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period51.DataField = "=param:Period5"
        Me.Period51.Height = 0.15!
        Me.Period51.Left = 10.16667!
        Me.Period51.Name = "Period51"
        Me.Period51.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period51.Text = "Period5"
        Me.Period51.Top = 0.585!
        Me.Period51.Width = 1.0!
        '
        'Period21
        '
        Me.Period21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period21.DataField = "=param:Period2"
        Me.Period21.Height = 0.15!
        Me.Period21.Left = 6.916667!
        Me.Period21.Name = "Period21"
        Me.Period21.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period21.Text = "Period2"
        Me.Period21.Top = 0.585!
        Me.Period21.Width = 1.041333!
        '
        'Period31
        '
        Me.Period31.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period31.DataField = "=param:Period3"
        Me.Period31.Height = 0.15!
        Me.Period31.Left = 8!
        Me.Period31.Name = "Period31"
        Me.Period31.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period31.Text = "Period3"
        Me.Period31.Top = 0.585!
        Me.Period31.Width = 1.042001!
        '
        'Period41
        '
        Me.Period41.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period41.DataField = "=param:Period4"
        Me.Period41.Height = 0.15!
        Me.Period41.Left = 9.083333!
        Me.Period41.Name = "Period41"
        Me.Period41.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Period41.Text = "Period4"
        Me.Period41.Top = 0.585!
        Me.Period41.Width = 1.051667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 7.75pt; text-align: right"
        Me.ReportInfo1.Top = 0.07600001!
        Me.ReportInfo1.Width = 11.084!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 7.75pt"
        Me.Label1.Text = "Reference"
        Me.Label1.Top = 0.585!
        Me.Label1.Width = 1.323!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.448!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 7.75pt"
        Me.Label2.Text = "Doc Number"
        Me.Label2.Top = 0.585!
        Me.Label2.Width = 1.291!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.771!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 7.75pt"
        Me.Label3.Text = "Date"
        Me.Label3.Top = 0.585!
        Me.Label3.Width = 1.021001!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.854!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 7.75pt"
        Me.Label4.Text = "Type"
        Me.Label4.Top = 0.585!
        Me.Label4.Width = 0.8650004!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.75!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 7.75pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Total"
        Me.Label5.Top = 0.585!
        Me.Label5.Width = 1.042!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.833!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 7.75pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Current"
        Me.Label6.Top = 0.585!
        Me.Label6.Width = 1.042!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.29375!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 11.084!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 7.75pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.083!
        '
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
        Me.GroupHeaderSection3.DataField = "Grouping"
        Me.GroupHeaderSection3.Height = 0.1534722!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        '
        'GroupNameGrouping1
        '
        Me.GroupNameGrouping1.CanGrow = False
        Me.GroupNameGrouping1.DataField = "Grouping"
        Me.GroupNameGrouping1.Height = 0.1534722!
        Me.GroupNameGrouping1.Left = 0.083!
        Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
        Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-size: 10pt; font-weight: bold; text" &
    "-align: left; ddo-char-set: 1"
        Me.GroupNameGrouping1.Text = "GroupName Grouping"
        Me.GroupNameGrouping1.Top = 0!
        Me.GroupNameGrouping1.Width = 11.084!
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Height = 0.1527778!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameVendorName1})
        Me.GroupHeaderSection1.DataField = "Name"
        Me.GroupHeaderSection1.Height = 0.1951389!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameVendorName1
        '
        Me.GroupNameVendorName1.CanGrow = False
        Me.GroupNameVendorName1.DataField = "Name"
        Me.GroupNameVendorName1.Height = 0.1423611!
        Me.GroupNameVendorName1.Left = 0.083!
        Me.GroupNameVendorName1.Name = "GroupNameVendorName1"
        Me.GroupNameVendorName1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: left"
        Me.GroupNameVendorName1.Text = "GroupName Name"
        Me.GroupNameVendorName1.Top = 0.035!
        Me.GroupNameVendorName1.Width = 11.08333!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmountTotal1, Me.SumofAmount11, Me.SumofAmount21, Me.SumofAmount31, Me.SumofAmount41, Me.Text15, Me.SumofAmount51, Me.TextBox5, Me.TextBox6, Me.TextBox4, Me.TextBox3, Me.TextBox2, Me.TextBox1, Me.TextBox11, Me.TextBox10, Me.TextBox9, Me.TextBox12, Me.TextBox8, Me.TextBox7})
        Me.GroupFooterSection1.Height = 1.405556!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofAmountTotal1
        '
        Me.SumofAmountTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmountTotal1.CanGrow = False
        Me.SumofAmountTotal1.DataField = "AmountTotal"
        Me.SumofAmountTotal1.Height = 0.15!
        Me.SumofAmountTotal1.Left = 4.75!
        Me.SumofAmountTotal1.Name = "SumofAmountTotal1"
        Me.SumofAmountTotal1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmountTotal1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmountTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmountTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmountTotal1.Text = "Sum ({tblCustomerAgedCS.AmountTotal}, {tblCustomerAgedCS.Name})"
        Me.SumofAmountTotal1.Top = 0.08333334!
        Me.SumofAmountTotal1.Width = 1.042!
        '
        'SumofAmount11
        '
        Me.SumofAmount11.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount11.CanGrow = False
        Me.SumofAmount11.DataField = "Amount1"
        Me.SumofAmount11.Height = 0.15!
        Me.SumofAmount11.Left = 5.833333!
        Me.SumofAmount11.Name = "SumofAmount11"
        Me.SumofAmount11.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount11.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount11.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount11.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount11.Text = "Sum ({tblCustomerAgedCS.Amount1}, {tblCustomerAgedCS.Name})"
        Me.SumofAmount11.Top = 0.08333334!
        Me.SumofAmount11.Width = 1.041667!
        '
        'SumofAmount21
        '
        Me.SumofAmount21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount21.CanGrow = False
        Me.SumofAmount21.DataField = "Amount2"
        Me.SumofAmount21.Height = 0.15!
        Me.SumofAmount21.Left = 6.916667!
        Me.SumofAmount21.Name = "SumofAmount21"
        Me.SumofAmount21.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount21.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount21.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount21.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount21.Text = "Sum ({tblCustomerAgedCS.Amount2}, {tblCustomerAgedCS.Name})"
        Me.SumofAmount21.Top = 0.08333334!
        Me.SumofAmount21.Width = 1.041333!
        '
        'SumofAmount31
        '
        Me.SumofAmount31.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount31.CanGrow = False
        Me.SumofAmount31.DataField = "Amount3"
        Me.SumofAmount31.Height = 0.15!
        Me.SumofAmount31.Left = 8!
        Me.SumofAmount31.Name = "SumofAmount31"
        Me.SumofAmount31.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount31.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount31.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount31.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount31.Text = "Sum ({tblCustomerAgedCS.Amount3}, {tblCustomerAgedCS.Name})"
        Me.SumofAmount31.Top = 0.08333334!
        Me.SumofAmount31.Width = 1.042001!
        '
        'SumofAmount41
        '
        Me.SumofAmount41.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount41.CanGrow = False
        Me.SumofAmount41.DataField = "Amount4"
        Me.SumofAmount41.Height = 0.15!
        Me.SumofAmount41.Left = 9.083333!
        Me.SumofAmount41.Name = "SumofAmount41"
        Me.SumofAmount41.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount41.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount41.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount41.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount41.Text = "Sum ({tblCustomerAgedCS.Amount4}, {tblCustomerAgedCS.Name})"
        Me.SumofAmount41.Top = 0.08333334!
        Me.SumofAmount41.Width = 1.051667!
        '
        'Text15
        '
        Me.Text15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Height = 0.9166667!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 5.833!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.Text15.Text = "Contact Outcome:"
        Me.Text15.Top = 0.4166667!
        Me.Text15.Width = 5.334001!
        '
        'SumofAmount51
        '
        Me.SumofAmount51.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount51.CanGrow = False
        Me.SumofAmount51.DataField = "Amount5"
        Me.SumofAmount51.Height = 0.15!
        Me.SumofAmount51.Left = 10.16667!
        Me.SumofAmount51.Name = "SumofAmount51"
        Me.SumofAmount51.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount51.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount51.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount51.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount51.Text = "Sum ({tblCustomerAgedCS.Amount5}, {tblCustomerAgedCS.Name})"
        Me.SumofAmount51.Top = 0.08333334!
        Me.SumofAmount51.Width = 1.0!
        '
        'TextBox5
        '
        Me.TextBox5.CanGrow = False
        Me.TextBox5.DataField = "=""Email:"" + Email"
        Me.TextBox5.Height = 0.15!
        Me.TextBox5.Left = 0.08300018!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox5.Text = "Email: [Email]"
        Me.TextBox5.Top = 1.153!
        Me.TextBox5.Width = 2.656!
        '
        'TextBox6
        '
        Me.TextBox6.CanGrow = False
        Me.TextBox6.DataField = "=""Last Receipt Date:"" + Fax"
        Me.TextBox6.Height = 0.15!
        Me.TextBox6.Left = 0.08300018!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox6.Text = "Last Receipt Date: [Fax]"
        Me.TextBox6.Top = 1.003!
        Me.TextBox6.Width = 2.656!
        '
        'TextBox4
        '
        Me.TextBox4.CanGrow = False
        Me.TextBox4.DataField = "=""Cell:"" + CellPhone"
        Me.TextBox4.Height = 0.15!
        Me.TextBox4.Left = 0.08300066!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox4.Text = "Cell: [CellPhone]"
        Me.TextBox4.Top = 0.853!
        Me.TextBox4.Width = 2.655999!
        '
        'TextBox3
        '
        Me.TextBox3.CanGrow = False
        Me.TextBox3.DataField = "=""Phone:"" + Phone"
        Me.TextBox3.Height = 0.15!
        Me.TextBox3.Left = 0.08300066!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox3.Text = "Phone: [Phone]"
        Me.TextBox3.Top = 0.703!
        Me.TextBox3.Width = 2.655999!
        '
        'TextBox2
        '
        Me.TextBox2.CanGrow = False
        Me.TextBox2.DataField = "=""Contact:"" + Contact"
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 0.08300018!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox2.Text = "Contact: [Contact]"
        Me.TextBox2.Top = 0.553!
        Me.TextBox2.Width = 2.657!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "=""Name:"" + Name"
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 0.08300018!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox1.Text = "Name: [Name]"
        Me.TextBox1.Top = 0.403!
        Me.TextBox1.Width = 2.656!
        '
        'TextBox11
        '
        Me.TextBox11.CanGrow = False
        Me.TextBox11.DataField = "=""YTD Sales:"" + System.Math.Round(YTDPurch,2)"
        Me.TextBox11.Height = 0.15!
        Me.TextBox11.Left = 2.771!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox11.Text = "YTD Sales: [YTDPurch]"
        Me.TextBox11.Top = 1.153!
        Me.TextBox11.Width = 3.021!
        '
        'TextBox10
        '
        Me.TextBox10.CanGrow = False
        Me.TextBox10.DataField = "=""Last Receipt Amount:"" + System.Math.Round(OpenOrders,2)"
        Me.TextBox10.Height = 0.15!
        Me.TextBox10.Left = 2.771!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox10.Text = "Last Receipt Amount: [OpenOrders]"
        Me.TextBox10.Top = 1.003!
        Me.TextBox10.Width = 3.021!
        '
        'TextBox9
        '
        Me.TextBox9.CanGrow = False
        Me.TextBox9.DataField = "=""Terms:"" + Terms"
        Me.TextBox9.Height = 0.15!
        Me.TextBox9.Left = 2.771!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox9.Text = "Terms: [Terms]"
        Me.TextBox9.Top = 0.853!
        Me.TextBox9.Width = 3.021!
        '
        'TextBox12
        '
        Me.TextBox12.CanGrow = False
        Me.TextBox12.DataField = "=""Credit (Limit):"" + System.Math.Round(CreditLimit,2)"
        Me.TextBox12.Height = 0.15!
        Me.TextBox12.Left = 2.771!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox12.Text = "Credit (Limit): [CreditLimit]"
        Me.TextBox12.Top = 0.703!
        Me.TextBox12.Width = 3.021!
        '
        'TextBox8
        '
        Me.TextBox8.CanGrow = False
        Me.TextBox8.DataField = "=""Credit Hold:"" + CreditHold"
        Me.TextBox8.Height = 0.15!
        Me.TextBox8.Left = 2.771!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox8.Text = "Credit Hold: [CreditHold]"
        Me.TextBox8.Top = 0.553!
        Me.TextBox8.Width = 3.021!
        '
        'TextBox7
        '
        Me.TextBox7.CanGrow = False
        Me.TextBox7.DataField = "=""Credit Control:"" + CreditCtrl"
        Me.TextBox7.Height = 0.15!
        Me.TextBox7.Left = 2.771!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.TextBox7.Text = "Credit Control: [CreditCtrl]"
        Me.TextBox7.Top = 0.403!
        Me.TextBox7.Width = 3.021!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.DataField = "TransID"
        Me.GroupHeaderSection2.Height = 0.09097222!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        Me.GroupHeaderSection2.Visible = False
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmount12, Me.SumofAmount22, Me.SumofAmount32, Me.SumofAmount42, Me.SumofAmount52, Me.CountofAmountTotal1, Me.DocNumber2, Me.Label7})
        Me.GroupFooterSection2.Height = 0.2638889!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'SumofAmount12
        '
        Me.SumofAmount12.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount12.CanGrow = False
        Me.SumofAmount12.DataField = "Amount1"
        Me.SumofAmount12.Height = 0.15!
        Me.SumofAmount12.Left = 5.833333!
        Me.SumofAmount12.Name = "SumofAmount12"
        Me.SumofAmount12.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount12.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount12.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount12.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount12.Text = "Sum ({tblCustomerAgedCS.Amount1}, {tblCustomerAgedCS.TransID})"
        Me.SumofAmount12.Top = 0.08333334!
        Me.SumofAmount12.Width = 1.041667!
        '
        'SumofAmount22
        '
        Me.SumofAmount22.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount22.CanGrow = False
        Me.SumofAmount22.DataField = "Amount2"
        Me.SumofAmount22.Height = 0.15!
        Me.SumofAmount22.Left = 6.916667!
        Me.SumofAmount22.Name = "SumofAmount22"
        Me.SumofAmount22.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount22.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount22.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount22.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount22.Text = "Sum ({tblCustomerAgedCS.Amount2}, {tblCustomerAgedCS.TransID})"
        Me.SumofAmount22.Top = 0.08333334!
        Me.SumofAmount22.Width = 1.041333!
        '
        'SumofAmount32
        '
        Me.SumofAmount32.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount32.CanGrow = False
        Me.SumofAmount32.DataField = "Amount3"
        Me.SumofAmount32.Height = 0.15!
        Me.SumofAmount32.Left = 8!
        Me.SumofAmount32.Name = "SumofAmount32"
        Me.SumofAmount32.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount32.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount32.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount32.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount32.Text = "Sum ({tblCustomerAgedCS.Amount3}, {tblCustomerAgedCS.TransID})"
        Me.SumofAmount32.Top = 0.08333334!
        Me.SumofAmount32.Width = 1.042001!
        '
        'SumofAmount42
        '
        Me.SumofAmount42.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount42.CanGrow = False
        Me.SumofAmount42.DataField = "Amount4"
        Me.SumofAmount42.Height = 0.15!
        Me.SumofAmount42.Left = 9.083333!
        Me.SumofAmount42.Name = "SumofAmount42"
        Me.SumofAmount42.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount42.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount42.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount42.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount42.Text = "Sum ({tblCustomerAgedCS.Amount4}, {tblCustomerAgedCS.TransID})"
        Me.SumofAmount42.Top = 0.08333334!
        Me.SumofAmount42.Width = 1.051667!
        '
        'SumofAmount52
        '
        Me.SumofAmount52.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount52.CanGrow = False
        Me.SumofAmount52.DataField = "Amount5"
        Me.SumofAmount52.Height = 0.15!
        Me.SumofAmount52.Left = 10.16667!
        Me.SumofAmount52.Name = "SumofAmount52"
        Me.SumofAmount52.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount52.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount52.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount52.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount52.Text = "Sum ({tblCustomerAgedCS.Amount5}, {tblCustomerAgedCS.TransID})"
        Me.SumofAmount52.Top = 0.08333334!
        Me.SumofAmount52.Width = 1.0!
        '
        'CountofAmountTotal1
        '
        Me.CountofAmountTotal1.CanGrow = False
        Me.CountofAmountTotal1.DataField = "AmountTotal"
        Me.CountofAmountTotal1.DistinctField = "TransID"
        Me.CountofAmountTotal1.Height = 0.15!
        Me.CountofAmountTotal1.Left = 4.75!
        Me.CountofAmountTotal1.Name = "CountofAmountTotal1"
        Me.CountofAmountTotal1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; whi" &
    "te-space: nowrap; ddo-wrap-mode: nowrap"
        Me.CountofAmountTotal1.SummaryFunc = GrapeCity.ActiveReports.SectionReportModel.SummaryFunc.Count
        Me.CountofAmountTotal1.SummaryGroup = "GroupHeaderSection2"
        Me.CountofAmountTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.CountofAmountTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.CountofAmountTotal1.Text = "Count ({tblCustomerAgedCS.AmountTotal}, {tblCustomerAgedCS.TransID})"
        Me.CountofAmountTotal1.Top = 0.08333334!
        Me.CountofAmountTotal1.Visible = False
        Me.CountofAmountTotal1.Width = 1.042!
        '
        'DocNumber2
        '
        Me.DocNumber2.CanGrow = False
        Me.DocNumber2.DataField = "DocNumber"
        Me.DocNumber2.Height = 0.15!
        Me.DocNumber2.Left = 1.448!
        Me.DocNumber2.Name = "DocNumber2"
        Me.DocNumber2.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.DocNumber2.Text = "DocNumber"
        Me.DocNumber2.Top = 0.08333334!
        Me.DocNumber2.Visible = False
        Me.DocNumber2.Width = 1.291!
        '
        'Label7
        '
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 3.854!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 7.75pt"
        Me.Label7.Text = "Outstanding"
        Me.Label7.Top = 0.08333334!
        Me.Label7.Width = 0.8650002!
        '
        'DsCustAgedCS1
        '
        Me.DsCustAgedCS1.DataSetName = "dsCustAgedCS"
        Me.DsCustAgedCS1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'Period2
        '
        Me.Period2.DefaultValue = ""
        Me.Period2.Key = "Period2"
        Me.Period2.Prompt = Nothing
        Me.Period2.PromptUser = False
        Me.Period2.QueryCreated = False
        Me.Period2.Tag = Nothing
        Me.Period2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period3
        '
        Me.Period3.DefaultValue = ""
        Me.Period3.Key = "Period3"
        Me.Period3.Prompt = Nothing
        Me.Period3.PromptUser = False
        Me.Period3.QueryCreated = False
        Me.Period3.Tag = Nothing
        Me.Period3.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period4
        '
        Me.Period4.DefaultValue = ""
        Me.Period4.Key = "Period4"
        Me.Period4.Prompt = Nothing
        Me.Period4.PromptUser = False
        Me.Period4.QueryCreated = False
        Me.Period4.Tag = Nothing
        Me.Period4.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period5
        '
        Me.Period5.DefaultValue = ""
        Me.Period5.Key = "Period5"
        Me.Period5.Prompt = Nothing
        Me.Period5.PromptUser = False
        Me.Period5.QueryCreated = False
        Me.Period5.Tag = Nothing
        Me.Period5.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Subtotal
        '
        Me.Subtotal.DefaultValue = ""
        Me.Subtotal.Key = "Subtotal"
        Me.Subtotal.Prompt = Nothing
        Me.Subtotal.PromptUser = False
        Me.Subtotal.QueryCreated = False
        Me.Subtotal.Tag = Nothing
        Me.Subtotal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'arCustAgedCS
        '
        Me.MasterReport = False
        Me.DataMember = "tblCustomerAgedCS"
        Me.DataSource = Me.DsCustAgedCS1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1847222!
        Me.PageSettings.Margins.Left = 0.1986111!
        Me.PageSettings.Margins.Right = 0.1965278!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.AsAt, Me.Period2, Me.Period3, Me.Period4, Me.Period5, Me.Subtotal, Me.ReportFooter, Me.DecimalPlaces})
        Me.PrintWidth = 11.297!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color:" &
            " Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt" &
            "", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TransType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameVendorName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CountofAmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCustAgedCS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
