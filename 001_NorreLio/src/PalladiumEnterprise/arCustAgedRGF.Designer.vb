Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arCustAgedRGF
    Inherits GrapeCity.ActiveReports.SectionReport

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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustAgedRGF))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.TransType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.DocNumber2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.DueDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.AmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Amount11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Amount21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Amount31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Amount41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Amount51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtReference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Period51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Period21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Period31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Period41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.GroupHeaderSection4 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNameCurrency1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection4 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.SumofAmountTotal4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount14 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount24 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount34 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount43 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount54 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupHeaderSection5 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection5 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNameTerms1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.SumofAmountTotal3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount23 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount33 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount44 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount53 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNameVendorName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.SumofAmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount52 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.SumofAmount12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount22 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount32 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount42 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.CountofAmount11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofAmount15 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.DsCustAgedRGF1 = New NorreLio.PalladiumEnterprise.dsCustAgedRGF
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.AsAt = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.Period2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.Period3 = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.Period4 = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.Period5 = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DueDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.Subtotal = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.GroupByTerms = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        CType(Me.TransType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DueDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameCurrency1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmountTotal4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameTerms1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmountTotal3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameVendorName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CountofAmount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCustAgedRGF1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TransType1, Me.DocNumber2, Me.DueDate1, Me.AmountTotal1, Me.Amount11, Me.Amount21, Me.Amount31, Me.Amount41, Me.Amount51, Me.txtReference1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'TransType1
        '
        Me.TransType1.CanGrow = False
        Me.TransType1.Height = 0.15!
        Me.TransType1.Left = 1.555!
        Me.TransType1.Name = "TransType1"
        Me.TransType1.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: left"
        Me.TransType1.Text = "[TransType]"
        Me.TransType1.Top = 0.0!
        Me.TransType1.Width = 0.4067783!
        '
        'DocNumber2
        '
        Me.DocNumber2.DataField = "DocNumber"
        Me.DocNumber2.Height = 0.15!
        Me.DocNumber2.Left = 0.05333341!
        Me.DocNumber2.Name = "DocNumber2"
        Me.DocNumber2.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: left"
        Me.DocNumber2.Text = "DocNumber"
        Me.DocNumber2.Top = 0.0!
        Me.DocNumber2.Width = 0.7916666!
        '
        'DueDate1
        '
        Me.DueDate1.CanGrow = False
        Me.DueDate1.DataField = "DueDate"
        Me.DueDate1.Height = 0.15!
        Me.DueDate1.Left = 0.895!
        Me.DueDate1.Name = "DueDate1"
        Me.DueDate1.OutputFormat = resources.GetString("DueDate1.OutputFormat")
        Me.DueDate1.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: left"
        Me.DueDate1.Text = "DueDate"
        Me.DueDate1.Top = 0.0!
        Me.DueDate1.Width = 0.6050001!
        '
        'AmountTotal1
        '
        Me.AmountTotal1.CanGrow = False
        Me.AmountTotal1.DataField = "AmountTotal"
        Me.AmountTotal1.Height = 0.15!
        Me.AmountTotal1.Left = 3.313!
        Me.AmountTotal1.Name = "AmountTotal1"
        Me.AmountTotal1.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.AmountTotal1.Text = "AmountTotal"
        Me.AmountTotal1.Top = 0.0!
        Me.AmountTotal1.Width = 0.6399999!
        '
        'Amount11
        '
        Me.Amount11.CanGrow = False
        Me.Amount11.DataField = "Amount1"
        Me.Amount11.Height = 0.15!
        Me.Amount11.Left = 4.009!
        Me.Amount11.Name = "Amount11"
        Me.Amount11.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount11.Text = "Amount1"
        Me.Amount11.Top = 0.0!
        Me.Amount11.Width = 0.7339997!
        '
        'Amount21
        '
        Me.Amount21.CanGrow = False
        Me.Amount21.DataField = "Amount2"
        Me.Amount21.Height = 0.15!
        Me.Amount21.Left = 4.801!
        Me.Amount21.Name = "Amount21"
        Me.Amount21.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount21.Text = "Amount2"
        Me.Amount21.Top = 0.0!
        Me.Amount21.Width = 0.671!
        '
        'Amount31
        '
        Me.Amount31.CanGrow = False
        Me.Amount31.DataField = "Amount3"
        Me.Amount31.Height = 0.15!
        Me.Amount31.Left = 5.54!
        Me.Amount31.Name = "Amount31"
        Me.Amount31.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount31.Text = "Amount3"
        Me.Amount31.Top = 0.0!
        Me.Amount31.Width = 0.7030001!
        '
        'Amount41
        '
        Me.Amount41.CanGrow = False
        Me.Amount41.DataField = "Amount4"
        Me.Amount41.Height = 0.15!
        Me.Amount41.Left = 6.296!
        Me.Amount41.Name = "Amount41"
        Me.Amount41.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount41.Text = "Amount4"
        Me.Amount41.Top = 0.0!
        Me.Amount41.Width = 0.744!
        '
        'Amount51
        '
        Me.Amount51.CanGrow = False
        Me.Amount51.DataField = "Amount5"
        Me.Amount51.Height = 0.15!
        Me.Amount51.Left = 7.108!
        Me.Amount51.Name = "Amount51"
        Me.Amount51.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount51.Text = "Amount5"
        Me.Amount51.Top = 0.0!
        Me.Amount51.Width = 0.6779995!
        '
        'txtReference1
        '
        Me.txtReference1.DataField = "Reference"
        Me.txtReference1.Height = 0.15!
        Me.txtReference1.Left = 2.017!
        Me.txtReference1.Name = "txtReference1"
        Me.txtReference1.Text = "txtReference1"
        Me.txtReference1.Top = 0.0!
        Me.txtReference1.Width = 1.258!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.09583333!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.Period51, Me.Period21, Me.Period31, Me.Period41, Me.Text4, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5})
        Me.Section2.Height = 0.851!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.786!
        '
        'Text13
        '
        Me.Text13.DataField = "=""Aged Receivables Detail As at "" + param:AsAt"
        Me.Text13.Height = 0.1534722!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.0!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "color: Black; font-size: 7.5pt; text-align: left"
        Me.Text13.Text = "Aged Receivables Detail As at [AsAt]"
        Me.Text13.Top = 0.3333333!
        Me.Text13.Width = 7.786!
        '
        'Period51
        '
        Me.Period51.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period51.DataField = "=param:Period5"
        Me.Period51.Height = 0.15!
        Me.Period51.Left = 7.108!
        Me.Period51.Name = "Period51"
        Me.Period51.Style = "color: Black; font-size: 7.5pt; text-align: right; white-space: nowrap; ddo-wrap" & _
            "-mode: nowrap"
        Me.Period51.Text = "Period5"
        Me.Period51.Top = 0.592!
        Me.Period51.Width = 0.6780001!
        '
        'Period21
        '
        Me.Period21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period21.DataField = "=param:Period2"
        Me.Period21.Height = 0.15!
        Me.Period21.Left = 4.801!
        Me.Period21.Name = "Period21"
        Me.Period21.Style = "color: Black; font-size: 7.5pt; text-align: right; white-space: nowrap; ddo-wrap" & _
            "-mode: nowrap"
        Me.Period21.Text = "Period2"
        Me.Period21.Top = 0.592!
        Me.Period21.Width = 0.6710001!
        '
        'Period31
        '
        Me.Period31.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period31.DataField = "=param:Period3"
        Me.Period31.Height = 0.15!
        Me.Period31.Left = 5.54!
        Me.Period31.Name = "Period31"
        Me.Period31.Style = "color: Black; font-size: 7.5pt; text-align: right; white-space: nowrap; ddo-wrap" & _
            "-mode: nowrap"
        Me.Period31.Text = "Period3"
        Me.Period31.Top = 0.592!
        Me.Period31.Width = 0.7030002!
        '
        'Period41
        '
        Me.Period41.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period41.DataField = "=param:Period4"
        Me.Period41.Height = 0.15!
        Me.Period41.Left = 6.296!
        Me.Period41.Name = "Period41"
        Me.Period41.Style = "color: Black; font-size: 7.5pt; text-align: right; white-space: nowrap; ddo-wrap" & _
            "-mode: nowrap"
        Me.Period41.Text = "Period4"
        Me.Period41.Top = 0.592!
        Me.Period41.Width = 0.7440001!
        '
        'Text4
        '
        Me.Text4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text4.Height = 0.15!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 1.555!
        Me.Text4.Name = "Text4"
        Me.Text4.Style = "color: Black; font-size: 7.5pt; text-align: left"
        Me.Text4.Text = "Type"
        Me.Text4.Top = 0.592!
        Me.Text4.Width = 0.4067783!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.01000023!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 7.5pt; text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.776!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.053!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 7.5pt"
        Me.Label1.Text = "Doc Number"
        Me.Label1.Top = 0.592!
        Me.Label1.Width = 0.7920001!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 3.313!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 7.5pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Total"
        Me.Label2.Top = 0.592!
        Me.Label2.Width = 0.64!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.009!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 7.5pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Current"
        Me.Label3.Top = 0.592!
        Me.Label3.Width = 0.7339998!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.017!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 7.5pt; text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Reference"
        Me.Label4.Top = 0.592!
        Me.Label4.Width = 1.258!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.895!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "color: Black; font-size: 7.5pt; text-align: left"
        Me.Label5.Text = "Date"
        Me.Label5.Top = 0.592!
        Me.Label5.Width = 0.6050001!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.294!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.00999999!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 7.776333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.00999999!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 7.5pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.776!
        '
        'GroupHeaderSection4
        '
        Me.GroupHeaderSection4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameCurrency1})
        Me.GroupHeaderSection4.DataField = "Currency"
        Me.GroupHeaderSection4.Height = 0.18!
        Me.GroupHeaderSection4.KeepTogether = True
        Me.GroupHeaderSection4.Name = "GroupHeaderSection4"
        '
        'GroupNameCurrency1
        '
        Me.GroupNameCurrency1.DataField = "Currency"
        Me.GroupNameCurrency1.Height = 0.1652778!
        Me.GroupNameCurrency1.Left = 0.0!
        Me.GroupNameCurrency1.Name = "GroupNameCurrency1"
        Me.GroupNameCurrency1.Style = "background-color: White; color: Black; font-size: 10pt; font-weight: bold; text-" & _
            "align: left; ddo-char-set: 1"
        Me.GroupNameCurrency1.Text = "GroupName Currency"
        Me.GroupNameCurrency1.Top = 0.0!
        Me.GroupNameCurrency1.Width = 7.786!
        '
        'GroupFooterSection4
        '
        Me.GroupFooterSection4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text3, Me.SumofAmountTotal4, Me.SumofAmount14, Me.SumofAmount24, Me.SumofAmount34, Me.SumofAmount43, Me.SumofAmount54})
        Me.GroupFooterSection4.Height = 0.5125!
        Me.GroupFooterSection4.KeepTogether = True
        Me.GroupFooterSection4.Name = "GroupFooterSection4"
        '
        'Text3
        '
        Me.Text3.DataField = "=""Total: "" + Currency"
        Me.Text3.Height = 0.15!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.07!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: left"
        Me.Text3.Text = "Total: [Currency]"
        Me.Text3.Top = 0.25!
        Me.Text3.Width = 7.716!
        '
        'SumofAmountTotal4
        '
        Me.SumofAmountTotal4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmountTotal4.CanGrow = False
        Me.SumofAmountTotal4.DataField = "AmountTotal"
        Me.SumofAmountTotal4.Height = 0.15!
        Me.SumofAmountTotal4.Left = 3.313!
        Me.SumofAmountTotal4.Name = "SumofAmountTotal4"
        Me.SumofAmountTotal4.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmountTotal4.SummaryGroup = "GroupHeaderSection4"
        Me.SumofAmountTotal4.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmountTotal4.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmountTotal4.Text = "Sum ({tblCustomerAged.AmountTotal}, {tblCustomerAged.Currency})"
        Me.SumofAmountTotal4.Top = 0.25!
        Me.SumofAmountTotal4.Width = 0.6399999!
        '
        'SumofAmount14
        '
        Me.SumofAmount14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount14.CanGrow = False
        Me.SumofAmount14.DataField = "Amount1"
        Me.SumofAmount14.Height = 0.15!
        Me.SumofAmount14.Left = 4.009!
        Me.SumofAmount14.Name = "SumofAmount14"
        Me.SumofAmount14.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount14.SummaryGroup = "GroupHeaderSection4"
        Me.SumofAmount14.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount14.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount14.Text = "Sum ({tblCustomerAged.Amount1}, {tblCustomerAged.Currency})"
        Me.SumofAmount14.Top = 0.25!
        Me.SumofAmount14.Width = 0.7339997!
        '
        'SumofAmount24
        '
        Me.SumofAmount24.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount24.CanGrow = False
        Me.SumofAmount24.DataField = "Amount2"
        Me.SumofAmount24.Height = 0.15!
        Me.SumofAmount24.Left = 4.801!
        Me.SumofAmount24.Name = "SumofAmount24"
        Me.SumofAmount24.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount24.SummaryGroup = "GroupHeaderSection4"
        Me.SumofAmount24.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount24.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount24.Text = "Sum ({tblCustomerAged.Amount2}, {tblCustomerAged.Currency})"
        Me.SumofAmount24.Top = 0.25!
        Me.SumofAmount24.Width = 0.671!
        '
        'SumofAmount34
        '
        Me.SumofAmount34.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount34.CanGrow = False
        Me.SumofAmount34.DataField = "Amount3"
        Me.SumofAmount34.Height = 0.15!
        Me.SumofAmount34.Left = 5.54!
        Me.SumofAmount34.Name = "SumofAmount34"
        Me.SumofAmount34.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount34.SummaryGroup = "GroupHeaderSection4"
        Me.SumofAmount34.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount34.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount34.Text = "Sum ({tblCustomerAged.Amount3}, {tblCustomerAged.Currency})"
        Me.SumofAmount34.Top = 0.25!
        Me.SumofAmount34.Width = 0.7030001!
        '
        'SumofAmount43
        '
        Me.SumofAmount43.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount43.CanGrow = False
        Me.SumofAmount43.DataField = "Amount4"
        Me.SumofAmount43.Height = 0.15!
        Me.SumofAmount43.Left = 6.296!
        Me.SumofAmount43.Name = "SumofAmount43"
        Me.SumofAmount43.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount43.SummaryGroup = "GroupHeaderSection4"
        Me.SumofAmount43.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount43.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount43.Text = "Sum ({tblCustomerAged.Amount4}, {tblCustomerAged.Currency})"
        Me.SumofAmount43.Top = 0.25!
        Me.SumofAmount43.Width = 0.744!
        '
        'SumofAmount54
        '
        Me.SumofAmount54.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount54.CanGrow = False
        Me.SumofAmount54.DataField = "Amount5"
        Me.SumofAmount54.Height = 0.15!
        Me.SumofAmount54.Left = 7.108!
        Me.SumofAmount54.Name = "SumofAmount54"
        Me.SumofAmount54.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount54.SummaryGroup = "GroupHeaderSection4"
        Me.SumofAmount54.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount54.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount54.Text = "Sum ({tblCustomerAged.Amount5}, {tblCustomerAged.Currency})"
        Me.SumofAmount54.Top = 0.25!
        Me.SumofAmount54.Width = 0.6779995!
        '
        'GroupHeaderSection5
        '
        Me.GroupHeaderSection5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
        Me.GroupHeaderSection5.DataField = "Grouping"
        Me.GroupHeaderSection5.Height = 0.15!
        Me.GroupHeaderSection5.KeepTogether = True
        Me.GroupHeaderSection5.Name = "GroupHeaderSection5"
        '
        'GroupNameGrouping1
        '
        Me.GroupNameGrouping1.CanGrow = False
        Me.GroupNameGrouping1.DataField = "Grouping"
        Me.GroupNameGrouping1.Height = 0.15!
        Me.GroupNameGrouping1.Left = 0.0!
        Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
        Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.GroupNameGrouping1.Text = "GroupName Grouping"
        Me.GroupNameGrouping1.Top = 0.0!
        Me.GroupNameGrouping1.Width = 7.786!
        '
        'GroupFooterSection5
        '
        Me.GroupFooterSection5.Height = 0.1527778!
        Me.GroupFooterSection5.KeepTogether = True
        Me.GroupFooterSection5.Name = "GroupFooterSection5"
        '
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameTerms1})
        Me.GroupHeaderSection3.DataField = "Terms"
        Me.GroupHeaderSection3.Height = 0.2083333!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        '
        'GroupNameTerms1
        '
        Me.GroupNameTerms1.DataField = "Terms"
        Me.GroupNameTerms1.Height = 0.15!
        Me.GroupNameTerms1.Left = 0.083!
        Me.GroupNameTerms1.Name = "GroupNameTerms1"
        Me.GroupNameTerms1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
            "ign: left"
        Me.GroupNameTerms1.Text = "GroupName Terms"
        Me.GroupNameTerms1.Top = 0.058!
        Me.GroupNameTerms1.Width = 7.703!
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text15, Me.SumofAmountTotal3, Me.SumofAmount13, Me.SumofAmount23, Me.SumofAmount33, Me.SumofAmount44, Me.SumofAmount53})
        Me.GroupFooterSection3.Height = 0.4756944!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        '
        'Text15
        '
        Me.Text15.DataField = "=""Total: "" + Terms"
        Me.Text15.Height = 0.15!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.08333334!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: left"
        Me.Text15.Text = "Total: [Terms]"
        Me.Text15.Top = 0.25!
        Me.Text15.Width = 7.702667!
        '
        'SumofAmountTotal3
        '
        Me.SumofAmountTotal3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmountTotal3.CanGrow = False
        Me.SumofAmountTotal3.DataField = "AmountTotal"
        Me.SumofAmountTotal3.Height = 0.15!
        Me.SumofAmountTotal3.Left = 3.313!
        Me.SumofAmountTotal3.Name = "SumofAmountTotal3"
        Me.SumofAmountTotal3.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmountTotal3.SummaryGroup = "GroupHeaderSection3"
        Me.SumofAmountTotal3.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmountTotal3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmountTotal3.Text = "Sum ({tblCustomerAged.AmountTotal}, {tblCustomerAged.Terms})"
        Me.SumofAmountTotal3.Top = 0.25!
        Me.SumofAmountTotal3.Width = 0.6399999!
        '
        'SumofAmount13
        '
        Me.SumofAmount13.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount13.CanGrow = False
        Me.SumofAmount13.DataField = "Amount1"
        Me.SumofAmount13.Height = 0.15!
        Me.SumofAmount13.Left = 4.009!
        Me.SumofAmount13.Name = "SumofAmount13"
        Me.SumofAmount13.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount13.SummaryGroup = "GroupHeaderSection3"
        Me.SumofAmount13.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount13.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount13.Text = "Sum ({tblCustomerAged.Amount1}, {tblCustomerAged.Terms})"
        Me.SumofAmount13.Top = 0.25!
        Me.SumofAmount13.Width = 0.7339997!
        '
        'SumofAmount23
        '
        Me.SumofAmount23.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount23.CanGrow = False
        Me.SumofAmount23.DataField = "Amount2"
        Me.SumofAmount23.Height = 0.15!
        Me.SumofAmount23.Left = 4.801!
        Me.SumofAmount23.Name = "SumofAmount23"
        Me.SumofAmount23.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount23.SummaryGroup = "GroupHeaderSection3"
        Me.SumofAmount23.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount23.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount23.Text = "Sum ({tblCustomerAged.Amount2}, {tblCustomerAged.Terms})"
        Me.SumofAmount23.Top = 0.25!
        Me.SumofAmount23.Width = 0.671!
        '
        'SumofAmount33
        '
        Me.SumofAmount33.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount33.CanGrow = False
        Me.SumofAmount33.DataField = "Amount3"
        Me.SumofAmount33.Height = 0.15!
        Me.SumofAmount33.Left = 5.54!
        Me.SumofAmount33.Name = "SumofAmount33"
        Me.SumofAmount33.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount33.SummaryGroup = "GroupHeaderSection3"
        Me.SumofAmount33.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount33.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount33.Text = "Sum ({tblCustomerAged.Amount3}, {tblCustomerAged.Terms})"
        Me.SumofAmount33.Top = 0.25!
        Me.SumofAmount33.Width = 0.7030001!
        '
        'SumofAmount44
        '
        Me.SumofAmount44.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount44.CanGrow = False
        Me.SumofAmount44.DataField = "Amount4"
        Me.SumofAmount44.Height = 0.15!
        Me.SumofAmount44.Left = 6.296!
        Me.SumofAmount44.Name = "SumofAmount44"
        Me.SumofAmount44.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount44.SummaryGroup = "GroupHeaderSection3"
        Me.SumofAmount44.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount44.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount44.Text = "Sum ({tblCustomerAged.Amount4}, {tblCustomerAged.Terms})"
        Me.SumofAmount44.Top = 0.25!
        Me.SumofAmount44.Width = 0.744!
        '
        'SumofAmount53
        '
        Me.SumofAmount53.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount53.CanGrow = False
        Me.SumofAmount53.DataField = "Amount5"
        Me.SumofAmount53.Height = 0.15!
        Me.SumofAmount53.Left = 7.108!
        Me.SumofAmount53.Name = "SumofAmount53"
        Me.SumofAmount53.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount53.SummaryGroup = "GroupHeaderSection3"
        Me.SumofAmount53.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount53.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount53.Text = "Sum ({tblCustomerAged.Amount5}, {tblCustomerAged.Terms})"
        Me.SumofAmount53.Top = 0.25!
        Me.SumofAmount53.Width = 0.6779995!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameVendorName1})
        Me.GroupHeaderSection1.DataField = "Name"
        Me.GroupHeaderSection1.Height = 0.226!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameVendorName1
        '
        Me.GroupNameVendorName1.Height = 0.15!
        Me.GroupNameVendorName1.Left = 0.167!
        Me.GroupNameVendorName1.Name = "GroupNameVendorName1"
        Me.GroupNameVendorName1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" & _
            "align: left"
        Me.GroupNameVendorName1.Text = "Name & "" "" & Description"
        Me.GroupNameVendorName1.Top = 0.07600001!
        Me.GroupNameVendorName1.Width = 7.619!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmountTotal1, Me.SumofAmount11, Me.SumofAmount21, Me.SumofAmount31, Me.SumofAmount41, Me.SumofAmount52})
        Me.GroupFooterSection1.Height = 0.212!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofAmountTotal1
        '
        Me.SumofAmountTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmountTotal1.CanGrow = False
        Me.SumofAmountTotal1.DataField = "AmountTotal"
        Me.SumofAmountTotal1.Height = 0.15!
        Me.SumofAmountTotal1.Left = 3.313!
        Me.SumofAmountTotal1.Name = "SumofAmountTotal1"
        Me.SumofAmountTotal1.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmountTotal1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmountTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmountTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmountTotal1.Text = "Sum ({tblCustomerAged.AmountTotal}, {tblCustomerAged.Name})"
        Me.SumofAmountTotal1.Top = 0.0!
        Me.SumofAmountTotal1.Width = 0.6399999!
        '
        'SumofAmount11
        '
        Me.SumofAmount11.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount11.CanGrow = False
        Me.SumofAmount11.DataField = "Amount1"
        Me.SumofAmount11.Height = 0.15!
        Me.SumofAmount11.Left = 4.009!
        Me.SumofAmount11.Name = "SumofAmount11"
        Me.SumofAmount11.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount11.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount11.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount11.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount11.Text = "Sum ({tblCustomerAged.Amount1}, {tblCustomerAged.Name})"
        Me.SumofAmount11.Top = 0.0!
        Me.SumofAmount11.Width = 0.7339997!
        '
        'SumofAmount21
        '
        Me.SumofAmount21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount21.CanGrow = False
        Me.SumofAmount21.DataField = "Amount2"
        Me.SumofAmount21.Height = 0.15!
        Me.SumofAmount21.Left = 4.801!
        Me.SumofAmount21.Name = "SumofAmount21"
        Me.SumofAmount21.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount21.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount21.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount21.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount21.Text = "Sum ({tblCustomerAged.Amount2}, {tblCustomerAged.Name})"
        Me.SumofAmount21.Top = 0.0!
        Me.SumofAmount21.Width = 0.671!
        '
        'SumofAmount31
        '
        Me.SumofAmount31.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount31.CanGrow = False
        Me.SumofAmount31.DataField = "Amount3"
        Me.SumofAmount31.Height = 0.15!
        Me.SumofAmount31.Left = 5.54!
        Me.SumofAmount31.Name = "SumofAmount31"
        Me.SumofAmount31.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount31.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount31.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount31.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount31.Text = "Sum ({tblCustomerAged.Amount3}, {tblCustomerAged.Name})"
        Me.SumofAmount31.Top = 0.0!
        Me.SumofAmount31.Width = 0.7030001!
        '
        'SumofAmount41
        '
        Me.SumofAmount41.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount41.CanGrow = False
        Me.SumofAmount41.DataField = "Amount4"
        Me.SumofAmount41.Height = 0.15!
        Me.SumofAmount41.Left = 6.296!
        Me.SumofAmount41.Name = "SumofAmount41"
        Me.SumofAmount41.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount41.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount41.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount41.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount41.Text = "Sum ({tblCustomerAged.Amount4}, {tblCustomerAged.Name})"
        Me.SumofAmount41.Top = 0.0!
        Me.SumofAmount41.Width = 0.744!
        '
        'SumofAmount52
        '
        Me.SumofAmount52.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount52.CanGrow = False
        Me.SumofAmount52.DataField = "Amount5"
        Me.SumofAmount52.Height = 0.15!
        Me.SumofAmount52.Left = 7.108!
        Me.SumofAmount52.Name = "SumofAmount52"
        Me.SumofAmount52.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount52.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount52.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount52.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount52.Text = "Sum ({tblCustomerAged.Amount5}, {tblCustomerAged.Name})"
        Me.SumofAmount52.Top = 0.0!
        Me.SumofAmount52.Width = 0.6779995!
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
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmount12, Me.SumofAmount22, Me.SumofAmount32, Me.SumofAmount42, Me.SumofAmount51, Me.CountofAmount11, Me.Text5, Me.DocNumber1, Me.SumofAmount15})
        Me.GroupFooterSection2.Height = 0.2951389!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'SumofAmount12
        '
        Me.SumofAmount12.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount12.CanGrow = False
        Me.SumofAmount12.DataField = "Amount1"
        Me.SumofAmount12.Height = 0.15!
        Me.SumofAmount12.Left = 4.009!
        Me.SumofAmount12.Name = "SumofAmount12"
        Me.SumofAmount12.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount12.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount12.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount12.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount12.Text = "Sum ({tblCustomerAged.Amount1}, {tblCustomerAged.TransID})"
        Me.SumofAmount12.Top = 0.0!
        Me.SumofAmount12.Width = 0.7339997!
        '
        'SumofAmount22
        '
        Me.SumofAmount22.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount22.CanGrow = False
        Me.SumofAmount22.DataField = "Amount2"
        Me.SumofAmount22.Height = 0.15!
        Me.SumofAmount22.Left = 4.801!
        Me.SumofAmount22.Name = "SumofAmount22"
        Me.SumofAmount22.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount22.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount22.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount22.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount22.Text = "Sum ({tblCustomerAged.Amount2}, {tblCustomerAged.TransID})"
        Me.SumofAmount22.Top = 0.0!
        Me.SumofAmount22.Width = 0.671!
        '
        'SumofAmount32
        '
        Me.SumofAmount32.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount32.CanGrow = False
        Me.SumofAmount32.DataField = "Amount3"
        Me.SumofAmount32.Height = 0.15!
        Me.SumofAmount32.Left = 5.54!
        Me.SumofAmount32.Name = "SumofAmount32"
        Me.SumofAmount32.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount32.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount32.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount32.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount32.Text = "Sum ({tblCustomerAged.Amount3}, {tblCustomerAged.TransID})"
        Me.SumofAmount32.Top = 0.0!
        Me.SumofAmount32.Width = 0.7030001!
        '
        'SumofAmount42
        '
        Me.SumofAmount42.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount42.CanGrow = False
        Me.SumofAmount42.DataField = "Amount4"
        Me.SumofAmount42.Height = 0.15!
        Me.SumofAmount42.Left = 6.296!
        Me.SumofAmount42.Name = "SumofAmount42"
        Me.SumofAmount42.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount42.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount42.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount42.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount42.Text = "Sum ({tblCustomerAged.Amount4}, {tblCustomerAged.TransID})"
        Me.SumofAmount42.Top = 0.0!
        Me.SumofAmount42.Width = 0.744!
        '
        'SumofAmount51
        '
        Me.SumofAmount51.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount51.CanGrow = False
        Me.SumofAmount51.DataField = "Amount5"
        Me.SumofAmount51.Height = 0.15!
        Me.SumofAmount51.Left = 7.108!
        Me.SumofAmount51.Name = "SumofAmount51"
        Me.SumofAmount51.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount51.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount51.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount51.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount51.Text = "Sum ({tblCustomerAged.Amount5}, {tblCustomerAged.TransID})"
        Me.SumofAmount51.Top = 0.0!
        Me.SumofAmount51.Width = 0.678!
        '
        'CountofAmount11
        '
        Me.CountofAmount11.CanGrow = False
        Me.CountofAmount11.DataField = "AmountTotal"
        Me.CountofAmount11.DistinctField = "TransID"
        Me.CountofAmount11.Height = 0.15!
        Me.CountofAmount11.Left = 3.275!
        Me.CountofAmount11.Name = "CountofAmount11"
        Me.CountofAmount11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.CountofAmount11.SummaryFunc = GrapeCity.ActiveReports.SectionReportModel.SummaryFunc.Count
        Me.CountofAmount11.SummaryGroup = "GroupHeaderSection2"
        Me.CountofAmount11.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.CountofAmount11.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.CountofAmount11.Text = "Count ({tblCustomerAged.AmountTotal}, {tblCustomerAged.TransID})"
        Me.CountofAmount11.Top = 0.0!
        Me.CountofAmount11.Visible = False
        Me.CountofAmount11.Width = 0.64!
        '
        'Text5
        '
        Me.Text5.Height = 0.15!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 2.017!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: left"
        Me.Text5.Text = "Outstanding"
        Me.Text5.Top = 0.0!
        Me.Text5.Width = 1.258!
        '
        'DocNumber1
        '
        Me.DocNumber1.CanGrow = False
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.15!
        Me.DocNumber1.Left = 0.08333334!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0.0!
        Me.DocNumber1.Visible = False
        Me.DocNumber1.Width = 0.7616667!
        '
        'SumofAmount15
        '
        Me.SumofAmount15.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount15.CanGrow = False
        Me.SumofAmount15.DataField = "AmountTotal"
        Me.SumofAmount15.Height = 0.15!
        Me.SumofAmount15.Left = 3.313!
        Me.SumofAmount15.Name = "SumofAmount15"
        Me.SumofAmount15.Style = "background-color: White; color: Black; font-size: 7.5pt; text-align: right; whit" & _
            "e-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount15.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount15.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount15.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount15.Text = "Sum ({tblCustomerAged.AmountTotal}, {tblCustomerAged.TransID})"
        Me.SumofAmount15.Top = 0.0!
        Me.SumofAmount15.Width = 0.6399999!
        '
        'DsCustAgedRGF1
        '
        Me.DsCustAgedRGF1.DataSetName = "dsCustAgedRGF"
        Me.DsCustAgedRGF1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'DueDate
        '
        Me.DueDate.DefaultValue = ""
        Me.DueDate.Key = "DueDate"
        Me.DueDate.Prompt = Nothing
        Me.DueDate.PromptUser = False
        Me.DueDate.QueryCreated = False
        Me.DueDate.Tag = Nothing
        Me.DueDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'GroupByTerms
        '
        Me.GroupByTerms.DefaultValue = ""
        Me.GroupByTerms.Key = "GroupByTerms"
        Me.GroupByTerms.Prompt = Nothing
        Me.GroupByTerms.PromptUser = False
        Me.GroupByTerms.QueryCreated = False
        Me.GroupByTerms.Tag = Nothing
        Me.GroupByTerms.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arCustAgedRGF
        '
        Me.MasterReport = False
        Me.DataMember = "tblCustomerAged"
        Me.DataSource = Me.DsCustAgedRGF1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2!
        Me.PageSettings.Margins.Left = 0.2!
        Me.PageSettings.Margins.Right = 0.2!
        Me.PageSettings.Margins.Top = 0.2!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.AsAt, Me.Period2, Me.Period3, Me.Period4, Me.Period5, Me.DueDate, Me.Subtotal, Me.ReportFooter, Me.DecimalPlaces, Me.GroupByTerms})
        Me.PrintWidth = 7.854167!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection4)
        Me.Sections.Add(Me.GroupHeaderSection5)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.GroupFooterSection5)
        Me.Sections.Add(Me.GroupFooterSection4)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: no" & _
                    "rmal; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; f" & _
                    "ont-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bol" & _
                    "d", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.TransType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DueDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameCurrency1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmountTotal4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameTerms1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmountTotal3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameVendorName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CountofAmount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCustAgedRGF1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents TransType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocNumber2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DueDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents Text4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection4 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameCurrency1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection4 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmountTotal4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount14 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount24 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount34 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount43 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount54 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection5 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection5 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameTerms1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmountTotal3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount23 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount33 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount44 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount53 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameVendorName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount52 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmount12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount32 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount42 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CountofAmount11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsCustAgedRGF1 As NorreLio.PalladiumEnterprise.dsCustAgedRGF
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents AsAt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period3 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period4 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period5 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DueDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Subtotal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents GroupByTerms As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents txtReference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofAmount15 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
