Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arIncomeCompVar
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer Or the Visual Basic Reporting Code Module.
    'Do Not modify it using the code editor.
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arIncomeCompVar))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Balance2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Desc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance22 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubAccBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubAccBalance21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.VarPct1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Variance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupSeqDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupSeqTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupSeqTotal21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarianceNET1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarPctNET1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupTypeDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Grouptotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTotal21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTypeDescTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarianceGT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VarPctGT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.AccountClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsIncomeComp1 = New NorreLio.PalladiumEnterprise.dsIncomeComp()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DisplayAccCode = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.TotalRevenue = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalExpense = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalCostOfSales = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalInterest = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalTax = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalRevenue2 = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalExpense2 = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalCostOfSales2 = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalInterest2 = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalTax2 = New GrapeCity.ActiveReports.Data.Field()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Currency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.TotalRevenueGP = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalRevenueGP2 = New GrapeCity.ActiveReports.Data.Field()
        Me.Variance = New GrapeCity.ActiveReports.Data.Field()
        Me.VarPct = New GrapeCity.ActiveReports.Data.Field()
        Me.GrossProfit = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.OperatingProfit = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ProfitBeforeTax = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ProfitAfterTax = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Desc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubAccBalance21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarPct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSeqTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSeqTotal21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarianceNET1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarPctNET1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTotal21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTypeDescTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarianceGT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VarPctGT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsIncomeComp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Section3
        ' 
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Balance2, Me.Balance21, Me.Desc, Me.Balance22, Me.Balance1, Me.SubAccBalance1, Me.SubAccBalance21, Me.Text10, Me.VarPct1, Me.Variance1})
        Me.Section3.Height = 0.157!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        ' 
        ' Balance2
        ' 
        Me.Balance2.CanGrow = False
        Me.Balance2.DataField = "Balance"
        Me.Balance2.Height = 0.177!
        Me.Balance2.Left = 3.729!
        Me.Balance2.Name = "Balance2"
        Me.Balance2.OutputFormat = resources.GetString("Balance2.OutputFormat")
        Me.Balance2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance2.ShrinkToFit = True
        Me.Balance2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Balance2.Text = "Balance"
        Me.Balance2.Top = 0.0!
        Me.Balance2.Width = 1.371!
        ' 
        ' Balance21
        ' 
        Me.Balance21.CanGrow = False
        Me.Balance21.DataField = "Balance2"
        Me.Balance21.Height = 0.177!
        Me.Balance21.Left = 7.8!
        Me.Balance21.Name = "Balance21"
        Me.Balance21.OutputFormat = resources.GetString("Balance21.OutputFormat")
        Me.Balance21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance21.ShrinkToFit = True
        Me.Balance21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Balance21.Text = "Balance2"
        Me.Balance21.Top = 0.0!
        Me.Balance21.Width = 1.2!
        ' 
        ' Desc
        ' 
        Me.Desc.CanGrow = False
        Me.Desc.Height = 0.1771654!
        Me.Desc.Left = 0.3019685!
        Me.Desc.Name = "Desc"
        Me.Desc.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Desc.Text = "Desc"
        Me.Desc.Top = -0.03149606!
        Me.Desc.Width = 3.427032!
        ' 
        ' Balance22
        ' 
        Me.Balance22.CanGrow = False
        Me.Balance22.DataField = "Balance2"
        Me.Balance22.Height = 0.177!
        Me.Balance22.Left = 6.4!
        Me.Balance22.Name = "Balance22"
        Me.Balance22.OutputFormat = resources.GetString("Balance22.OutputFormat")
        Me.Balance22.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance22.ShrinkToFit = True
        Me.Balance22.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Balance22.Text = "Balance2"
        Me.Balance22.Top = 0.0!
        Me.Balance22.Width = 1.4!
        ' 
        ' Balance1
        ' 
        Me.Balance1.CanGrow = False
        Me.Balance1.DataField = "Balance"
        Me.Balance1.Height = 0.177!
        Me.Balance1.Left = 5.1!
        Me.Balance1.Name = "Balance1"
        Me.Balance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance1.ShrinkToFit = True
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = 0.0!
        Me.Balance1.Width = 1.2!
        ' 
        ' SubAccBalance1
        ' 
        Me.SubAccBalance1.CanGrow = False
        Me.SubAccBalance1.DataField = "SubAccBalance"
        Me.SubAccBalance1.Height = 0.177!
        Me.SubAccBalance1.Left = 5.1!
        Me.SubAccBalance1.Name = "SubAccBalance1"
        Me.SubAccBalance1.OutputFormat = resources.GetString("SubAccBalance1.OutputFormat")
        Me.SubAccBalance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SubAccBalance1.ShrinkToFit = True
        Me.SubAccBalance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SubAccBalance1.Text = "SubAccBalance"
        Me.SubAccBalance1.Top = 0.0!
        Me.SubAccBalance1.Width = 1.2!
        ' 
        ' SubAccBalance21
        ' 
        Me.SubAccBalance21.CanGrow = False
        Me.SubAccBalance21.DataField = "SubAccBalance2"
        Me.SubAccBalance21.Height = 0.177!
        Me.SubAccBalance21.Left = 7.8!
        Me.SubAccBalance21.Name = "SubAccBalance21"
        Me.SubAccBalance21.OutputFormat = resources.GetString("SubAccBalance21.OutputFormat")
        Me.SubAccBalance21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SubAccBalance21.ShrinkToFit = True
        Me.SubAccBalance21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SubAccBalance21.Text = "SubAccBalance2"
        Me.SubAccBalance21.Top = 0.0!
        Me.SubAccBalance21.Width = 1.2!
        ' 
        ' Text10
        ' 
        Me.Text10.Height = 0.1563703!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 11.069!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "%"
        Me.Text10.Top = 0.0!
        Me.Text10.Width = 0.125!
        ' 
        ' VarPct1
        ' 
        Me.VarPct1.CanGrow = False
        Me.VarPct1.Height = 0.1563703!
        Me.VarPct1.Left = 10.507!
        Me.VarPct1.Name = "VarPct1"
        Me.VarPct1.OutputFormat = resources.GetString("VarPct1.OutputFormat")
        Me.VarPct1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarPct1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & "space: nowrap; ddo-wrap-mode: nowrap"
        Me.VarPct1.Text = "'= [@VarPct]"
        Me.VarPct1.Top = 0.0!
        Me.VarPct1.Width = 0.5620003!
        ' 
        ' Variance1
        ' 
        Me.Variance1.CanGrow = False
        Me.Variance1.DataField = "Variance"
        Me.Variance1.Height = 0.1563703!
        Me.Variance1.Left = 9.1!
        Me.Variance1.Name = "Variance1"
        Me.Variance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Variance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Variance1.Text = "'= [@Variance]"
        Me.Variance1.Top = 0.0!
        Me.Variance1.Width = 1.407001!
        ' 
        ' Section1
        ' 
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        ' 
        ' Section4
        ' 
        Me.Section4.Height = 0.07986111!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        ' 
        ' Section2
        ' 
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.CoName1, Me.Text6, Me.Text3, Me.Text4, Me.Line1, Me.ReportInfo1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.Line4})
        Me.Section2.Height = 0.83!
        Me.Section2.Name = "Section2"
        ' 
        ' Label1
        ' 
        Me.Label1.Height = 0.164!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 9.1!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label1.ShrinkToFit = True
        Me.Label1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
            "ace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Variance"
        Me.Label1.Top = 0.6300001!
        Me.Label1.Width = 2.094!
        ' 
        ' CoName1
        ' 
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.04166667!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & "align: left"
        Me.CoName1.Text = "CompanyName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 11.15233!
        ' 
        ' Text6
        ' 
        Me.Text6.DataField = "=""Comparative Income Statement "" + param:Currency"
        Me.Text6.Height = 0.1666667!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.04166667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Comparative Income Statement"
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 11.15233!
        ' 
        ' Text3
        ' 
        Me.Text3.DataField = "=param:StartDate + "" to "" + param:FinishDate"
        Me.Text3.Height = 0.1639708!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 3.729!
        Me.Text3.Name = "Text3"
        Me.Text3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text3.ShrinkToFit = True
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
            "ace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Text3.Text = "StartDate to FinishDate"
        Me.Text3.Top = 0.6300001!
        Me.Text3.Width = 2.571!
        ' 
        ' Text4
        ' 
        Me.Text4.DataField = "=param:StartDate2 + "" to "" + param:FinishDate2"
        Me.Text4.Height = 0.164!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 6.4!
        Me.Text4.Name = "Text4"
        Me.Text4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text4.ShrinkToFit = True
        Me.Text4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
            "ace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Text4.Text = "StartDate2 to FinishDate2"
        Me.Text4.Top = 0.6300001!
        Me.Text4.Width = 2.6!
        ' 
        ' Line1
        ' 
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 3.729!
        Me.Line1.LineWeight = 2.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.794!
        Me.Line1.Width = 7.473!
        Me.Line1.X1 = 3.729!
        Me.Line1.X2 = 11.202!
        Me.Line1.Y1 = 0.794!
        Me.Line1.Y2 = 0.794!
        ' 
        ' ReportInfo1
        ' 
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.04100037!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.153!
        ' 
        ' CrossSectionLine1
        ' 
        Me.CrossSectionLine1.Bottom = 1.192093E-07!
        Me.CrossSectionLine1.Left = 9.1!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 0.6000001!
        ' 
        ' CrossSectionLine2
        ' 
        Me.CrossSectionLine2.Bottom = 3.576279E-07!
        Me.CrossSectionLine2.Left = 6.4!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.6000004!
        ' 
        ' Line4
        ' 
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 3.729!
        Me.Line4.LineWeight = 2.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.6!
        Me.Line4.Width = 7.473!
        Me.Line4.X1 = 3.729!
        Me.Line4.X2 = 11.202!
        Me.Line4.Y1 = 0.6!
        Me.Line4.Y2 = 0.6!
        ' 
        ' Section5
        ' 
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        ' 
        ' Text14
        ' 
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.04199982!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" & _
            "ap"
        Me.Text14.Text = "Powered by Contoso Systems Ltd® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 11.152!
        ' 
        ' ReportInfo2
        ' 
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.042!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.16!
        ' 
        ' GroupHeaderSection2
        ' 
        Me.GroupHeaderSection2.DataField = "GroupSeq"
        Me.GroupHeaderSection2.Height = 0.0!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        Me.GroupHeaderSection2.Visible = False
        ' 
        ' GroupFooterSection2
        ' 
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupSeqDesc1, Me.GroupSeqTotal1, Me.GroupSeqTotal21, Me.VarianceNET1, Me.VarPctNET1, Me.Text12, Me.Line3})
        Me.GroupFooterSection2.Height = 0.3229167!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        ' 
        ' GroupSeqDesc1
        ' 
        Me.GroupSeqDesc1.CanGrow = False
        Me.GroupSeqDesc1.Height = 0.1745407!
        Me.GroupSeqDesc1.Left = 0.04166667!
        Me.GroupSeqDesc1.Name = "GroupSeqDesc1"
        Me.GroupSeqDesc1.Style = "background-color: White; color: Black; font-size: 7.8pt; font-weight: bold; text" & _
            "-align: left"
        Me.GroupSeqDesc1.Text = "GroupSeqDesc"
        Me.GroupSeqDesc1.Top = 0.08333334!
        Me.GroupSeqDesc1.Width = 3.687333!
        ' 
        ' GroupSeqTotal1
        ' 
        Me.GroupSeqTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupSeqTotal1.CanGrow = False
        Me.GroupSeqTotal1.DataField = "'= [@GroupSeqTotal]"
        Me.GroupSeqTotal1.Height = 0.175!
        Me.GroupSeqTotal1.Left = 5.1!
        Me.GroupSeqTotal1.Name = "GroupSeqTotal1"
        Me.GroupSeqTotal1.OutputFormat = resources.GetString("GroupSeqTotal1.OutputFormat")
        Me.GroupSeqTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupSeqTotal1.ShrinkToFit = True
        Me.GroupSeqTotal1.Style = "background-color: White; color: Black; font-size: 7.8pt; font-weight: bold; text" & _
            "-align: right; white-space: nowrap; ddo-char-set: 0; ddo-shrink-to-fit: true; dd" & _
            "o-wrap-mode: nowrap"
        Me.GroupSeqTotal1.Text = "'= [@GroupSeqTotal]"
        Me.GroupSeqTotal1.Top = 0.083!
        Me.GroupSeqTotal1.Width = 1.2!
        ' 
        ' GroupSeqTotal21
        ' 
        Me.GroupSeqTotal21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupSeqTotal21.CanGrow = False
        Me.GroupSeqTotal21.DataField = "'= [@GroupSeqTotal2]"
        Me.GroupSeqTotal21.Height = 0.175!
        Me.GroupSeqTotal21.Left = 7.8!
        Me.GroupSeqTotal21.Name = "GroupSeqTotal21"
        Me.GroupSeqTotal21.OutputFormat = resources.GetString("GroupSeqTotal21.OutputFormat")
        Me.GroupSeqTotal21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupSeqTotal21.ShrinkToFit = True
        Me.GroupSeqTotal21.Style = "background-color: White; color: Black; font-size: 7.8pt; font-weight: bold; text" & _
            "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" & _
            "ap"
        Me.GroupSeqTotal21.Text = "'= [@GroupSeqTotal2]"
        Me.GroupSeqTotal21.Top = 0.083!
        Me.GroupSeqTotal21.Width = 1.2!
        ' 
        ' VarianceNET1
        ' 
        Me.VarianceNET1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.VarianceNET1.CanGrow = False
        Me.VarianceNET1.DataField = "'= [@VarianceNET]"
        Me.VarianceNET1.Height = 0.174147!
        Me.VarianceNET1.Left = 9.1!
        Me.VarianceNET1.Name = "VarianceNET1"
        Me.VarianceNET1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarianceNET1.Style = "background-color: White; color: Black; font-size: 7.8pt; font-weight: bold; text" & _
            "-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.VarianceNET1.Text = "'= [@VarianceNET]"
        Me.VarianceNET1.Top = 0.083!
        Me.VarianceNET1.Width = 1.407001!
        ' 
        ' VarPctNET1
        ' 
        Me.VarPctNET1.CanGrow = False
        Me.VarPctNET1.DataField = "'= [@VarPctNET]"
        Me.VarPctNET1.Height = 0.174147!
        Me.VarPctNET1.Left = 10.507!
        Me.VarPctNET1.Name = "VarPctNET1"
        Me.VarPctNET1.OutputFormat = resources.GetString("VarPctNET1.OutputFormat")
        Me.VarPctNET1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarPctNET1.Style = "background-color: White; color: Black; font-size: 7.8pt; font-weight: bold; text" & _
            "-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.VarPctNET1.Text = "'= [@VarPctNET]"
        Me.VarPctNET1.Top = 0.083!
        Me.VarPctNET1.Width = 0.5620003!
        ' 
        ' Text12
        ' 
        Me.Text12.Height = 0.174!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 11.069!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 7.8pt; font-weight: bold; text-" & _
            "align: left"
        Me.Text12.Text = "%"
        Me.Text12.Top = 0.083!
        Me.Text12.Width = 0.125!
        ' 
        ' Line3
        ' 
        Me.Line3.Height = 7.450581E-09!
        Me.Line3.Left = 10.507!
        Me.Line3.LineWeight = 2.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.083!
        Me.Line3.Width = 0.5620003!
        Me.Line3.X1 = 10.507!
        Me.Line3.X2 = 11.069!
        Me.Line3.Y1 = 0.083!
        Me.Line3.Y2 = 0.083!
        ' 
        ' GroupHeaderSection1
        ' 
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeDesc1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.278!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        ' 
        ' GroupTypeDesc1
        ' 
        Me.GroupTypeDesc1.CanGrow = False
        Me.GroupTypeDesc1.Height = 0.1597222!
        Me.GroupTypeDesc1.Left = 0.04166667!
        Me.GroupTypeDesc1.Name = "GroupTypeDesc1"
        Me.GroupTypeDesc1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.GroupTypeDesc1.Text = "GroupTypeDesc"
        Me.GroupTypeDesc1.Top = 0.08333334!
        Me.GroupTypeDesc1.Width = 11.15233!
        ' 
        ' GroupFooterSection1
        ' 
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Grouptotal1, Me.GroupTotal21, Me.GroupTypeDescTotal1, Me.VarianceGT1, Me.VarPctGT1, Me.Text11, Me.Line2})
        Me.GroupFooterSection1.Height = 0.3035407!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        ' 
        ' Grouptotal1
        ' 
        Me.Grouptotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.CanGrow = False
        Me.Grouptotal1.DataField = "Balance"
        Me.Grouptotal1.Height = 0.175!
        Me.Grouptotal1.Left = 5.1!
        Me.Grouptotal1.Name = "Grouptotal1"
        Me.Grouptotal1.OutputFormat = resources.GetString("Grouptotal1.OutputFormat")
        Me.Grouptotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Grouptotal1.ShrinkToFit = True
        Me.Grouptotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Grouptotal1.SummaryGroup = "GroupHeaderSection1"
        Me.Grouptotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.Grouptotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Grouptotal1.Text = "{#Grouptotal}"
        Me.Grouptotal1.Top = 0.062!
        Me.Grouptotal1.Width = 1.2!
        ' 
        ' GroupTotal21
        ' 
        Me.GroupTotal21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupTotal21.CanGrow = False
        Me.GroupTotal21.DataField = "Balance2"
        Me.GroupTotal21.Height = 0.175!
        Me.GroupTotal21.Left = 7.8!
        Me.GroupTotal21.Name = "GroupTotal21"
        Me.GroupTotal21.OutputFormat = resources.GetString("GroupTotal21.OutputFormat")
        Me.GroupTotal21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupTotal21.ShrinkToFit = True
        Me.GroupTotal21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.GroupTotal21.SummaryGroup = "GroupHeaderSection1"
        Me.GroupTotal21.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.GroupTotal21.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.GroupTotal21.Text = "{#GroupTotal2}"
        Me.GroupTotal21.Top = 0.062!
        Me.GroupTotal21.Width = 1.2!
        ' 
        ' GroupTypeDescTotal1
        ' 
        Me.GroupTypeDescTotal1.CanGrow = False
        Me.GroupTypeDescTotal1.Height = 0.1745407!
        Me.GroupTypeDescTotal1.Left = 0.04107659!
        Me.GroupTypeDescTotal1.Name = "GroupTypeDescTotal1"
        Me.GroupTypeDescTotal1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" & _
            "align: left"
        Me.GroupTypeDescTotal1.Text = "GroupTypeDescTotal"
        Me.GroupTypeDescTotal1.Top = 0.06220473!
        Me.GroupTypeDescTotal1.Width = 3.687923!
        ' 
        ' VarianceGT1
        ' 
        Me.VarianceGT1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.VarianceGT1.CanGrow = False
        Me.VarianceGT1.DataField = "Variance"
        Me.VarianceGT1.Height = 0.1804462!
        Me.VarianceGT1.Left = 9.1!
        Me.VarianceGT1.Name = "VarianceGT1"
        Me.VarianceGT1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarianceGT1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.VarianceGT1.Text = "'= [@VarianceGT]"
        Me.VarianceGT1.Top = 0.06500001!
        Me.VarianceGT1.Width = 1.407001!
        ' 
        ' VarPctGT1
        ' 
        Me.VarPctGT1.CanGrow = False
        Me.VarPctGT1.DataField = "'= [@VarPctGT]"
        Me.VarPctGT1.Height = 0.176974!
        Me.VarPctGT1.Left = 10.507!
        Me.VarPctGT1.Name = "VarPctGT1"
        Me.VarPctGT1.OutputFormat = resources.GetString("VarPctGT1.OutputFormat")
        Me.VarPctGT1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.VarPctGT1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.VarPctGT1.Text = "'= [@VarPctGT]"
        Me.VarPctGT1.Top = 0.06500001!
        Me.VarPctGT1.Width = 0.5620003!
        ' 
        ' Text11
        ' 
        Me.Text11.Height = 0.172!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 11.069!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "%"
        Me.Text11.Top = 0.06500001!
        Me.Text11.Width = 0.125!
        ' 
        ' Line2
        ' 
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 10.507!
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.062!
        Me.Line2.Width = 0.5619993!
        Me.Line2.X1 = 10.507!
        Me.Line2.X2 = 11.069!
        Me.Line2.Y1 = 0.062!
        Me.Line2.Y2 = 0.062!
        ' 
        ' GroupHeaderSection3
        ' 
        Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass1})
        Me.GroupHeaderSection3.DataField = "intAccClass"
        Me.GroupHeaderSection3.Height = 0.22!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        ' 
        ' AccountClass1
        ' 
        Me.AccountClass1.CanGrow = False
        Me.AccountClass1.DataField = "AccountClass"
        Me.AccountClass1.Height = 0.1534722!
        Me.AccountClass1.Left = 0.2082677!
        Me.AccountClass1.Name = "AccountClass1"
        Me.AccountClass1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.AccountClass1.Text = "AccountClass"
        Me.AccountClass1.Top = 0.05905512!
        Me.AccountClass1.Width = 10.98573!
        ' 
        ' GroupFooterSection3
        ' 
        Me.GroupFooterSection3.Height = 0.0!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        Me.GroupFooterSection3.Visible = False
        ' 
        ' DsIncomeComp1
        ' 
        Me.DsIncomeComp1.DataSetName = "dsIncomeComp"
        Me.DsIncomeComp1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        ' 
        ' CoName
        ' 
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = False
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' StartDate
        ' 
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' FinishDate
        ' 
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' StartDate2
        ' 
        Me.StartDate2.DefaultValue = ""
        Me.StartDate2.Key = "StartDate2"
        Me.StartDate2.Prompt = Nothing
        Me.StartDate2.PromptUser = False
        Me.StartDate2.QueryCreated = False
        Me.StartDate2.Tag = Nothing
        Me.StartDate2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' FinishDate2
        ' 
        Me.FinishDate2.DefaultValue = ""
        Me.FinishDate2.Key = "FinishDate2"
        Me.FinishDate2.Prompt = Nothing
        Me.FinishDate2.PromptUser = False
        Me.FinishDate2.QueryCreated = False
        Me.FinishDate2.Tag = Nothing
        Me.FinishDate2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' DisplayAccCode
        ' 
        Me.DisplayAccCode.DefaultValue = "False"
        Me.DisplayAccCode.Key = "DisplayAccCode"
        Me.DisplayAccCode.Prompt = Nothing
        Me.DisplayAccCode.PromptUser = False
        Me.DisplayAccCode.QueryCreated = False
        Me.DisplayAccCode.Tag = Nothing
        Me.DisplayAccCode.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.Boolean
        ' 
        ' TotalRevenue
        ' 
        Me.TotalRevenue.DefaultValue = Nothing
        Me.TotalRevenue.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRevenue.Formula = Nothing
        Me.TotalRevenue.Name = "TotalRevenue"
        Me.TotalRevenue.Tag = Nothing
        ' 
        ' TotalExpense
        ' 
        Me.TotalExpense.DefaultValue = Nothing
        Me.TotalExpense.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalExpense.Formula = Nothing
        Me.TotalExpense.Name = "TotalExpense"
        Me.TotalExpense.Tag = Nothing
        ' 
        ' TotalCostOfSales
        ' 
        Me.TotalCostOfSales.DefaultValue = Nothing
        Me.TotalCostOfSales.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalCostOfSales.Formula = Nothing
        Me.TotalCostOfSales.Name = "TotalCostOfSales"
        Me.TotalCostOfSales.Tag = Nothing
        ' 
        ' TotalInterest
        ' 
        Me.TotalInterest.DefaultValue = Nothing
        Me.TotalInterest.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalInterest.Formula = Nothing
        Me.TotalInterest.Name = "TotalInterest"
        Me.TotalInterest.Tag = Nothing
        ' 
        ' TotalTax
        ' 
        Me.TotalTax.DefaultValue = Nothing
        Me.TotalTax.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalTax.Formula = Nothing
        Me.TotalTax.Name = "TotalTax"
        Me.TotalTax.Tag = Nothing
        ' 
        ' TotalRevenue2
        ' 
        Me.TotalRevenue2.DefaultValue = Nothing
        Me.TotalRevenue2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRevenue2.Formula = Nothing
        Me.TotalRevenue2.Name = "TotalRevenue2"
        Me.TotalRevenue2.Tag = Nothing
        ' 
        ' TotalExpense2
        ' 
        Me.TotalExpense2.DefaultValue = Nothing
        Me.TotalExpense2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalExpense2.Formula = Nothing
        Me.TotalExpense2.Name = "TotalExpense2"
        Me.TotalExpense2.Tag = Nothing
        ' 
        ' TotalCostOfSales2
        ' 
        Me.TotalCostOfSales2.DefaultValue = Nothing
        Me.TotalCostOfSales2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalCostOfSales2.Formula = Nothing
        Me.TotalCostOfSales2.Name = "TotalCostOfSales2"
        Me.TotalCostOfSales2.Tag = Nothing
        ' 
        ' TotalInterest2
        ' 
        Me.TotalInterest2.DefaultValue = Nothing
        Me.TotalInterest2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalInterest2.Formula = Nothing
        Me.TotalInterest2.Name = "TotalInterest2"
        Me.TotalInterest2.Tag = Nothing
        ' 
        ' TotalTax2
        ' 
        Me.TotalTax2.DefaultValue = Nothing
        Me.TotalTax2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalTax2.Formula = Nothing
        Me.TotalTax2.Name = "TotalTax2"
        Me.TotalTax2.Tag = Nothing
        ' 
        ' DecimalPlaces
        ' 
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' Currency
        ' 
        Me.Currency.DefaultValue = ""
        Me.Currency.Key = "Currency"
        Me.Currency.Prompt = Nothing
        Me.Currency.PromptUser = False
        Me.Currency.QueryCreated = False
        Me.Currency.Tag = Nothing
        Me.Currency.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' TotalRevenueGP
        ' 
        Me.TotalRevenueGP.DefaultValue = Nothing
        Me.TotalRevenueGP.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRevenueGP.Formula = Nothing
        Me.TotalRevenueGP.Name = "TotalRevenueGP"
        Me.TotalRevenueGP.Tag = Nothing
        ' 
        ' TotalRevenueGP2
        ' 
        Me.TotalRevenueGP2.DefaultValue = Nothing
        Me.TotalRevenueGP2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRevenueGP2.Formula = Nothing
        Me.TotalRevenueGP2.Name = "TotalRevenueGP2"
        Me.TotalRevenueGP2.Tag = Nothing
        ' 
        ' Variance
        ' 
        Me.Variance.DefaultValue = Nothing
        Me.Variance.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.Variance.Formula = "Balance - Balance2"
        Me.Variance.Name = "Variance"
        Me.Variance.Tag = Nothing
        ' 
        ' VarPct
        ' 
        Me.VarPct.DefaultValue = Nothing
        Me.VarPct.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.VarPct.Formula = "IIF(Balance2 <> 0, ((Balance - Balance2) / Balance2) * 100, 0)"
        Me.VarPct.Name = "VarPct"
        Me.VarPct.Tag = Nothing
        ' 
        ' GrossProfit
        ' 
        Me.GrossProfit.DefaultValue = ""
        Me.GrossProfit.Key = "GrossProfit"
        Me.GrossProfit.Prompt = Nothing
        Me.GrossProfit.PromptUser = False
        Me.GrossProfit.QueryCreated = False
        Me.GrossProfit.Tag = Nothing
        Me.GrossProfit.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' OperatingProfit
        ' 
        Me.OperatingProfit.DefaultValue = ""
        Me.OperatingProfit.Key = "OperatingProfit"
        Me.OperatingProfit.Prompt = Nothing
        Me.OperatingProfit.PromptUser = False
        Me.OperatingProfit.QueryCreated = False
        Me.OperatingProfit.Tag = Nothing
        Me.OperatingProfit.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' ProfitBeforeTax
        ' 
        Me.ProfitBeforeTax.DefaultValue = ""
        Me.ProfitBeforeTax.Key = "ProfitBeforeTax"
        Me.ProfitBeforeTax.Prompt = Nothing
        Me.ProfitBeforeTax.PromptUser = False
        Me.ProfitBeforeTax.QueryCreated = False
        Me.ProfitBeforeTax.Tag = Nothing
        Me.ProfitBeforeTax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' ProfitAfterTax
        ' 
        Me.ProfitAfterTax.DefaultValue = ""
        Me.ProfitAfterTax.Key = "ProfitAfterTax"
        Me.ProfitAfterTax.Prompt = Nothing
        Me.ProfitAfterTax.PromptUser = False
        Me.ProfitAfterTax.QueryCreated = False
        Me.ProfitAfterTax.Tag = Nothing
        Me.ProfitAfterTax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        ' 
        ' arIncomeCompVar
        ' 
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.TotalRevenue)
        Me.CalculatedFields.Add(Me.TotalExpense)
        Me.CalculatedFields.Add(Me.TotalCostOfSales)
        Me.CalculatedFields.Add(Me.TotalInterest)
        Me.CalculatedFields.Add(Me.TotalTax)
        Me.CalculatedFields.Add(Me.TotalRevenue2)
        Me.CalculatedFields.Add(Me.TotalExpense2)
        Me.CalculatedFields.Add(Me.TotalCostOfSales2)
        Me.CalculatedFields.Add(Me.TotalInterest2)
        Me.CalculatedFields.Add(Me.TotalTax2)
        Me.CalculatedFields.Add(Me.TotalRevenueGP)
        Me.CalculatedFields.Add(Me.TotalRevenueGP2)
        Me.CalculatedFields.Add(Me.Variance)
        Me.CalculatedFields.Add(Me.VarPct)
        Me.DataMember = "tblIncome"
        Me.DataSource = Me.DsIncomeComp1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2381945!
        Me.PageSettings.Margins.Left = 0.1930556!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.2368056!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.StartDate2, Me.FinishDate2, Me.DisplayAccCode, Me.DecimalPlaces, Me.Currency, Me.GrossProfit, Me.OperatingProfit, Me.ProfitBeforeTax, Me.ProfitAfterTax})
        Me.PrintWidth = 11.33194!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
            "al; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Desc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubAccBalance21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarPct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSeqTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSeqTotal21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarianceNET1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarPctNET1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTotal21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeDescTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarianceGT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VarPctGT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsIncomeComp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Balance2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubAccBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubAccBalance21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Desc As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupSeqDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupSeqTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupSeqTotal21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupTypeDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Grouptotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTotal21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTypeDescTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents AccountClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsIncomeComp1 As NorreLio.PalladiumEnterprise.dsIncomeComp
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DisplayAccCode As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents TotalRevenue As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalExpense As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalCostOfSales As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field3 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalInterest As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field4 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalTax As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field5 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field10 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field12 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalRevenue2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field6 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalExpense2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field7 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalCostOfSales2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field8 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalInterest2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field9 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalTax2 As GrapeCity.ActiveReports.Data.Field
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Currency As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents TotalRevenueGP As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field11 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalRevenueGP2 As GrapeCity.ActiveReports.Data.Field
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Variance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents VarPct1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Variance As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents VarPct As GrapeCity.ActiveReports.Data.Field
    Private WithEvents VarianceGT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VarPctGT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents VarianceNET1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents VarPctNET1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents GrossProfit As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents OperatingProfit As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ProfitBeforeTax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ProfitAfterTax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
End Class
End Namespace
