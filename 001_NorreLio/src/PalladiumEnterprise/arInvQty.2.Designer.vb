Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvQty
    Inherits GrapeCity.ActiveReports.SectionReport

<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvQty))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Location1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalOnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnSO1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ToOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Manufacture1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.EconomicOrderQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.MinimumOrderQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.MinLevel1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.MaxLevel1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TransferOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GoodsInTransit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox14 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofTotalOnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.MaxofOnOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOnSO1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofToOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofManufacture1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofEconomicOrderQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofMinOrderQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofMinLevel1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofMaxLevel1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.sumOfTransferOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.sumOfGoodsInTransit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvQty1 = New NorreLio.PalladiumEnterprise.dsInvQty()
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalOnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnSO1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Manufacture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EconomicOrderQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinimumOrderQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinLevel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxLevel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TransferOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GoodsInTransit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalOnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxofOnOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOnSO1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofToOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofManufacture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofEconomicOrderQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofMinOrderQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofMinLevel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofMaxLevel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sumOfTransferOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sumOfGoodsInTransit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Location1, Me.TotalOnHand1, Me.OnOrder1, Me.OnSO1, Me.ToOrder1, Me.Manufacture1, Me.EconomicOrderQty1, Me.MinimumOrderQuantity1, Me.MinLevel1, Me.MaxLevel1, Me.TransferOrder1, Me.GoodsInTransit1})
        Me.Section3.Height = 0.212!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Location1
        '
        Me.Location1.CanGrow = False
        Me.Location1.DataField = "Location"
        Me.Location1.Height = 0.1284722!
        Me.Location1.Left = 0.253!
        Me.Location1.Name = "Location1"
        Me.Location1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Location1.Text = "Location"
        Me.Location1.Top = 0.005!
        Me.Location1.Width = 1.75!
        '
        'TotalOnHand1
        '
        Me.TotalOnHand1.CanGrow = False
        Me.TotalOnHand1.DataField = "TotalOnHand"
        Me.TotalOnHand1.Height = 0.1284722!
        Me.TotalOnHand1.Left = 2.123!
        Me.TotalOnHand1.Name = "TotalOnHand1"
        Me.TotalOnHand1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalOnHand1.Text = "TotalOnHand"
        Me.TotalOnHand1.Top = 0.005!
        Me.TotalOnHand1.Width = 0.8!
        '
        'OnOrder1
        '
        Me.OnOrder1.CanGrow = False
        Me.OnOrder1.DataField = "OnOrder"
        Me.OnOrder1.Height = 0.1284722!
        Me.OnOrder1.Left = 3.05!
        Me.OnOrder1.Name = "OnOrder1"
        Me.OnOrder1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.OnOrder1.Text = "OnOrder"
        Me.OnOrder1.Top = 0.005000001!
        Me.OnOrder1.Width = 0.8!
        '
        'OnSO1
        '
        Me.OnSO1.CanGrow = False
        Me.OnSO1.DataField = "OnSO"
        Me.OnSO1.Height = 0.1284722!
        Me.OnSO1.Left = 3.904!
        Me.OnSO1.Name = "OnSO1"
        Me.OnSO1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.OnSO1.Text = "OnSO"
        Me.OnSO1.Top = 0.005!
        Me.OnSO1.Width = 0.7999997!
        '
        'ToOrder1
        '
        Me.ToOrder1.CanGrow = False
        Me.ToOrder1.DataField = "ToOrder"
        Me.ToOrder1.Height = 0.1284722!
        Me.ToOrder1.Left = 9.014001!
        Me.ToOrder1.Name = "ToOrder1"
        Me.ToOrder1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.ToOrder1.Text = "ToOrder"
        Me.ToOrder1.Top = 0.005000001!
        Me.ToOrder1.Width = 0.75!
        '
        'Manufacture1
        '
        Me.Manufacture1.CanGrow = False
        Me.Manufacture1.DataField = "Manufacture"
        Me.Manufacture1.Height = 0.128!
        Me.Manufacture1.Left = 4.793!
        Me.Manufacture1.Name = "Manufacture1"
        Me.Manufacture1.Style = "background-color: White; font-size: 8pt; text-align: right; white-space: nowrap;" &
    " ddo-wrap-mode: nowrap"
        Me.Manufacture1.Text = "Manufacture"
        Me.Manufacture1.Top = 0.0!
        Me.Manufacture1.Width = 0.8000004!
        '
        'EconomicOrderQty1
        '
        Me.EconomicOrderQty1.CanGrow = False
        Me.EconomicOrderQty1.DataField = "EconomicOrderQty"
        Me.EconomicOrderQty1.DistinctField = ""
        Me.EconomicOrderQty1.Height = 0.1284722!
        Me.EconomicOrderQty1.Left = 5.671!
        Me.EconomicOrderQty1.Name = "EconomicOrderQty1"
        Me.EconomicOrderQty1.OutputFormat = resources.GetString("EconomicOrderQty1.OutputFormat")
        Me.EconomicOrderQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.EconomicOrderQty1.SummaryGroup = ""
        Me.EconomicOrderQty1.Text = "EconomicOrderQty"
        Me.EconomicOrderQty1.Top = 0.022!
        Me.EconomicOrderQty1.Width = 0.7999997!
        '
        'MinimumOrderQuantity1
        '
        Me.MinimumOrderQuantity1.CanGrow = False
        Me.MinimumOrderQuantity1.DataField = "MinimumOrderQuantity"
        Me.MinimumOrderQuantity1.DistinctField = ""
        Me.MinimumOrderQuantity1.Height = 0.1284722!
        Me.MinimumOrderQuantity1.Left = 6.544!
        Me.MinimumOrderQuantity1.Name = "MinimumOrderQuantity1"
        Me.MinimumOrderQuantity1.OutputFormat = resources.GetString("MinimumOrderQuantity1.OutputFormat")
        Me.MinimumOrderQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.MinimumOrderQuantity1.SummaryGroup = ""
        Me.MinimumOrderQuantity1.Text = "MinimumOrderQuantity"
        Me.MinimumOrderQuantity1.Top = 0.0!
        Me.MinimumOrderQuantity1.Width = 0.7999997!
        '
        'MinLevel1
        '
        Me.MinLevel1.CanGrow = False
        Me.MinLevel1.DataField = "MinLevel"
        Me.MinLevel1.DistinctField = ""
        Me.MinLevel1.Height = 0.1284722!
        Me.MinLevel1.Left = 7.41!
        Me.MinLevel1.Name = "MinLevel1"
        Me.MinLevel1.OutputFormat = resources.GetString("MinLevel1.OutputFormat")
        Me.MinLevel1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.MinLevel1.SummaryGroup = ""
        Me.MinLevel1.Text = "MinLevel"
        Me.MinLevel1.Top = 0.005!
        Me.MinLevel1.Width = 0.7500005!
        '
        'MaxLevel1
        '
        Me.MaxLevel1.CanGrow = False
        Me.MaxLevel1.DataField = "MaxLevel"
        Me.MaxLevel1.Height = 0.1284722!
        Me.MaxLevel1.Left = 8.21!
        Me.MaxLevel1.Name = "MaxLevel1"
        Me.MaxLevel1.OutputFormat = resources.GetString("MaxLevel1.OutputFormat")
        Me.MaxLevel1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.MaxLevel1.Text = "MaxLevel"
        Me.MaxLevel1.Top = 0.005000001!
        Me.MaxLevel1.Width = 0.75!
        '
        'TransferOrder1
        '
        Me.TransferOrder1.DataField = "TransferOrder"
        Me.TransferOrder1.DistinctField = ""
        Me.TransferOrder1.Height = 0.15!
        Me.TransferOrder1.Left = 9.858001!
        Me.TransferOrder1.Name = "TransferOrder1"
        Me.TransferOrder1.Style = "color: Black; font-size: 8pt; text-align: right"
        Me.TransferOrder1.SummaryGroup = ""
        Me.TransferOrder1.Text = "TransferOrder"
        Me.TransferOrder1.Top = 0.005!
        Me.TransferOrder1.Width = 0.75!
        '
        'GoodsInTransit1
        '
        Me.GoodsInTransit1.DataField = "GoodsInTransit"
        Me.GoodsInTransit1.DistinctField = ""
        Me.GoodsInTransit1.Height = 0.15!
        Me.GoodsInTransit1.Left = 10.666!
        Me.GoodsInTransit1.Name = "GoodsInTransit1"
        Me.GoodsInTransit1.Style = "color: Black; font-size: 8pt; text-align: right"
        Me.GoodsInTransit1.SummaryGroup = ""
        Me.GoodsInTransit1.Text = "GoodsInTransit"
        Me.GoodsInTransit1.Top = 0.0!
        Me.GoodsInTransit1.Width = 0.7!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1895833!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.ReportInfo1, Me.TextBox3, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox1, Me.TextBox2, Me.TextBox13, Me.TextBox14, Me.TextBox12, Me.TextBox8, Me.TextBox10, Me.TextBox9})
        Me.Section2.Height = 0.937!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.229!
        Me.CoName1.Left = 0.07291666!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08680555!
        Me.CoName1.Width = 11.293!
        '
        'Text8
        '
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.08333334!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Inventory Quantity Detail"
        Me.Text8.Top = 0.3333333!
        Me.Text8.Width = 11.38267!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.08700788!
        Me.ReportInfo1.Width = 11.283!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.3!
        Me.TextBox3.Left = 2.123!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; ddo-char-set: 0"
        Me.TextBox3.Text = "On Hand"
        Me.TextBox3.Top = 0.55!
        Me.TextBox3.Width = 0.8!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox5.Height = 0.3!
        Me.TextBox5.Left = 3.05!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; ddo-char-set: 0"
        Me.TextBox5.Text = "Purchase Order"
        Me.TextBox5.Top = 0.55!
        Me.TextBox5.Width = 0.8!
        '
        'TextBox6
        '
        Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox6.Height = 0.3!
        Me.TextBox6.Left = 3.904!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; ddo-char-set: 0"
        Me.TextBox6.Text = "Sales Order"
        Me.TextBox6.Top = 0.55!
        Me.TextBox6.Width = 0.8!
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox7.Height = 0.3!
        Me.TextBox7.Left = 9.014001!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; ddo-char-set: 0"
        Me.TextBox7.Text = "Required Qty"
        Me.TextBox7.Top = 0.55!
        Me.TextBox7.Width = 0.75!
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Height = 0.3!
        Me.TextBox1.Left = 0.253!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.TextBox1.Text = "Location"
        Me.TextBox1.Top = 0.55!
        Me.TextBox1.Width = 1.75!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.3!
        Me.TextBox2.Left = 4.793!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; ddo-char-set: 0"
        Me.TextBox2.Text = "Manufacture"
        Me.TextBox2.Top = 0.55!
        Me.TextBox2.Width = 0.8!
        '
        'TextBox13
        '
        Me.TextBox13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox13.Height = 0.3!
        Me.TextBox13.Left = 5.671!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 8.25pt; text-align: right; white-space: inherit; ddo-char-set: 0; ddo-" &
    "wrap-mode: inherit"
        Me.TextBox13.Text = "Economic Order Qty"
        Me.TextBox13.Top = 0.55!
        Me.TextBox13.Width = 0.8!
        '
        'TextBox14
        '
        Me.TextBox14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox14.Height = 0.3!
        Me.TextBox14.Left = 6.544!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inheri" &
    "t; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox14.Text = "Min Order Qty"
        Me.TextBox14.Top = 0.55!
        Me.TextBox14.Width = 0.8!
        '
        'TextBox12
        '
        Me.TextBox12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox12.Height = 0.3!
        Me.TextBox12.Left = 7.41!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: nowrap" &
    "; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.TextBox12.Text = "Min  Level "
        Me.TextBox12.Top = 0.55!
        Me.TextBox12.Width = 0.75!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox8.Height = 0.3!
        Me.TextBox8.Left = 8.21!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: nowrap" &
    "; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.TextBox8.Text = "Max Level"
        Me.TextBox8.Top = 0.55!
        Me.TextBox8.Width = 0.75!
        '
        'TextBox10
        '
        Me.TextBox10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox10.Height = 0.3!
        Me.TextBox10.Left = 9.858001!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 8.25pt; text-align: right; white-space: inherit; ddo-char-set: 0; ddo-" &
    "wrap-mode: inherit"
        Me.TextBox10.Text = "Transfer Order"
        Me.TextBox10.Top = 0.55!
        Me.TextBox10.Width = 0.75!
        '
        'TextBox9
        '
        Me.TextBox9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox9.Height = 0.3!
        Me.TextBox9.Left = 10.666!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 8.25pt; text-align: right; white-space: inherit; ddo-char-set: 0; ddo-" &
    "wrap-mode: inherit"
        Me.TextBox9.Text = "Goods In Transit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox9.Top = 0.55!
        Me.TextBox9.Width = 0.7!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.07299995!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08346457!
        Me.Text14.Width = 11.293!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 11.283!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
        Me.GroupHeaderSection2.DataField = "Grouping"
        Me.GroupHeaderSection2.Height = 0.16!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameGrouping1
        '
        Me.GroupNameGrouping1.CanGrow = False
        Me.GroupNameGrouping1.DataField = "Grouping"
        Me.GroupNameGrouping1.Height = 0.1534722!
        Me.GroupNameGrouping1.Left = 0.083!
        Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
        Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNameGrouping1.Text = "GroupName Grouping"
        Me.GroupNameGrouping1.Top = 0.0!
        Me.GroupNameGrouping1.Width = 11.383!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Description1, Me.PartNumber1})
        Me.GroupHeaderSection1.DataField = "PartNumber"
        Me.GroupHeaderSection1.Height = 0.1674722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Description1
        '
        Me.Description1.CanGrow = False
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1534722!
        Me.Description1.Left = 1.570465!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.01417323!
        Me.Description1.Width = 9.895535!
        '
        'PartNumber1
        '
        Me.PartNumber1.CanGrow = False
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.1534722!
        Me.PartNumber1.Left = 0.08346456!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.01417323!
        Me.PartNumber1.Width = 1.4375!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotalOnHand1, Me.MaxofOnOrder1, Me.SumofOnSO1, Me.SumofToOrder1, Me.SumofManufacture1, Me.SumofEconomicOrderQty1, Me.SumofMinOrderQty1, Me.SumofMinLevel1, Me.SumofMaxLevel1, Me.sumOfTransferOrder1, Me.sumOfGoodsInTransit1})
        Me.GroupFooterSection1.Height = 0.211811!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofTotalOnHand1
        '
        Me.SumofTotalOnHand1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotalOnHand1.CanGrow = False
        Me.SumofTotalOnHand1.DataField = "TotalOnHand"
        Me.SumofTotalOnHand1.Height = 0.15!
        Me.SumofTotalOnHand1.Left = 2.123!
        Me.SumofTotalOnHand1.Name = "SumofTotalOnHand1"
        Me.SumofTotalOnHand1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotalOnHand1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotalOnHand1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotalOnHand1.Text = "Sum ({tblInvQty.TotalOnHand}, {tblInvQty.PartNumber})"
        Me.SumofTotalOnHand1.Top = 0.0!
        Me.SumofTotalOnHand1.Width = 0.8!
        '
        'MaxofOnOrder1
        '
        Me.MaxofOnOrder1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.MaxofOnOrder1.CanGrow = False
        Me.MaxofOnOrder1.DataField = "OnOrder"
        Me.MaxofOnOrder1.Height = 0.15!
        Me.MaxofOnOrder1.Left = 3.05!
        Me.MaxofOnOrder1.Name = "MaxofOnOrder1"
        Me.MaxofOnOrder1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.MaxofOnOrder1.SummaryGroup = "GroupHeaderSection1"
        Me.MaxofOnOrder1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.MaxofOnOrder1.Text = "Sum ({tblInvQty.OnOrder}, {tblInvQty.PartNumber})"
        Me.MaxofOnOrder1.Top = 0.0!
        Me.MaxofOnOrder1.Width = 0.8!
        '
        'SumofOnSO1
        '
        Me.SumofOnSO1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOnSO1.CanGrow = False
        Me.SumofOnSO1.DataField = "OnSO"
        Me.SumofOnSO1.Height = 0.15!
        Me.SumofOnSO1.Left = 3.904!
        Me.SumofOnSO1.Name = "SumofOnSO1"
        Me.SumofOnSO1.OutputFormat = resources.GetString("SumofOnSO1.OutputFormat")
        Me.SumofOnSO1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofOnSO1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofOnSO1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOnSO1.Text = "Sum ({tblInvQty.OnSO}, {tblInvQty.PartNumber})"
        Me.SumofOnSO1.Top = 0.0!
        Me.SumofOnSO1.Width = 0.7999997!
        '
        'SumofToOrder1
        '
        Me.SumofToOrder1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofToOrder1.CanGrow = False
        Me.SumofToOrder1.DataField = "ToOrder"
        Me.SumofToOrder1.Height = 0.15!
        Me.SumofToOrder1.Left = 9.014001!
        Me.SumofToOrder1.Name = "SumofToOrder1"
        Me.SumofToOrder1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofToOrder1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofToOrder1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofToOrder1.Text = "Sum ({tblInvQty.ToOrder}, {tblInvQty.PartNumber})"
        Me.SumofToOrder1.Top = 0.0!
        Me.SumofToOrder1.Width = 0.7500002!
        '
        'SumofManufacture1
        '
        Me.SumofManufacture1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofManufacture1.CanGrow = False
        Me.SumofManufacture1.DataField = "Manufacture"
        Me.SumofManufacture1.Height = 0.15!
        Me.SumofManufacture1.Left = 4.793!
        Me.SumofManufacture1.Name = "SumofManufacture1"
        Me.SumofManufacture1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofManufacture1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofManufacture1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofManufacture1.Text = "Sum ({tblInvQty.Manufacture}, {tblInvQty.PartNumber})"
        Me.SumofManufacture1.Top = 0.0!
        Me.SumofManufacture1.Width = 0.8000004!
        '
        'SumofEconomicOrderQty1
        '
        Me.SumofEconomicOrderQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofEconomicOrderQty1.CanGrow = False
        Me.SumofEconomicOrderQty1.DataField = "EconomicOrderQty"
        Me.SumofEconomicOrderQty1.Height = 0.15!
        Me.SumofEconomicOrderQty1.Left = 5.671!
        Me.SumofEconomicOrderQty1.Name = "SumofEconomicOrderQty1"
        Me.SumofEconomicOrderQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofEconomicOrderQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofEconomicOrderQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofEconomicOrderQty1.Text = "Sum ({tblInvQty.EconomicOrderQty}, {tblInvQty.PartNumber})" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.SumofEconomicOrderQty1.Top = 0.0!
        Me.SumofEconomicOrderQty1.Width = 0.7999998!
        '
        'SumofMinOrderQty1
        '
        Me.SumofMinOrderQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofMinOrderQty1.CanGrow = False
        Me.SumofMinOrderQty1.DataField = "MinimumOrderQuantity"
        Me.SumofMinOrderQty1.Height = 0.15!
        Me.SumofMinOrderQty1.Left = 6.544!
        Me.SumofMinOrderQty1.Name = "SumofMinOrderQty1"
        Me.SumofMinOrderQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofMinOrderQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofMinOrderQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofMinOrderQty1.Text = "Sum ({tblInvQty.MinimumOrderQuantity}, {tblInvQty.PartNumber})"
        Me.SumofMinOrderQty1.Top = 0.0!
        Me.SumofMinOrderQty1.Width = 0.8000004!
        '
        'SumofMinLevel1
        '
        Me.SumofMinLevel1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofMinLevel1.CanGrow = False
        Me.SumofMinLevel1.DataField = "MinLevel"
        Me.SumofMinLevel1.Height = 0.15!
        Me.SumofMinLevel1.Left = 7.41!
        Me.SumofMinLevel1.Name = "SumofMinLevel1"
        Me.SumofMinLevel1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofMinLevel1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofMinLevel1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofMinLevel1.Text = "Sum ({tblInvQty.MinLevel}, {tblInvQty.PartNumber})"
        Me.SumofMinLevel1.Top = 0.0!
        Me.SumofMinLevel1.Width = 0.7500002!
        '
        'SumofMaxLevel1
        '
        Me.SumofMaxLevel1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofMaxLevel1.CanGrow = False
        Me.SumofMaxLevel1.DataField = "MaxLevel"
        Me.SumofMaxLevel1.DistinctField = ""
        Me.SumofMaxLevel1.Height = 0.15!
        Me.SumofMaxLevel1.Left = 8.21!
        Me.SumofMaxLevel1.Name = "SumofMaxLevel1"
        Me.SumofMaxLevel1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofMaxLevel1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofMaxLevel1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofMaxLevel1.Text = "Sum ({tblInvQty.MaxLevel}, {tblInvQty.PartNumber})"
        Me.SumofMaxLevel1.Top = 0.0!
        Me.SumofMaxLevel1.Width = 0.7500002!
        '
        'sumOfTransferOrder1
        '
        Me.sumOfTransferOrder1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.sumOfTransferOrder1.CanGrow = False
        Me.sumOfTransferOrder1.DataField = "TransferOrder"
        Me.sumOfTransferOrder1.DistinctField = ""
        Me.sumOfTransferOrder1.Height = 0.15!
        Me.sumOfTransferOrder1.Left = 9.858001!
        Me.sumOfTransferOrder1.Name = "sumOfTransferOrder1"
        Me.sumOfTransferOrder1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.sumOfTransferOrder1.SummaryGroup = "GroupHeaderSection1"
        Me.sumOfTransferOrder1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.sumOfTransferOrder1.Text = "Sum ({tblInvQty.TransferOrder}, {tblInvQty.PartNumber})"
        Me.sumOfTransferOrder1.Top = 0.0!
        Me.sumOfTransferOrder1.Width = 0.75!
        '
        'sumOfGoodsInTransit1
        '
        Me.sumOfGoodsInTransit1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.sumOfGoodsInTransit1.CanGrow = False
        Me.sumOfGoodsInTransit1.DataField = "GoodsInTransit"
        Me.sumOfGoodsInTransit1.DistinctField = ""
        Me.sumOfGoodsInTransit1.Height = 0.15!
        Me.sumOfGoodsInTransit1.Left = 10.666!
        Me.sumOfGoodsInTransit1.Name = "sumOfGoodsInTransit1"
        Me.sumOfGoodsInTransit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.sumOfGoodsInTransit1.SummaryGroup = "GroupHeaderSection1"
        Me.sumOfGoodsInTransit1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.sumOfGoodsInTransit1.Text = "Sum ({tblInvQty.GoodsInTransit}, {tblInvQty.PartNumber})"
        Me.sumOfGoodsInTransit1.Top = 0.0!
        Me.sumOfGoodsInTransit1.Width = 0.7!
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
        'ReportPara
        '
        Me.ReportPara.DefaultValue = ""
        Me.ReportPara.Key = "ReportPara"
        Me.ReportPara.Prompt = Nothing
        Me.ReportPara.PromptUser = False
        Me.ReportPara.QueryCreated = False
        Me.ReportPara.Tag = Nothing
        Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'DsInvQty1
        '
        Me.DsInvQty1.DataSetName = "dsInvQty"
        Me.DsInvQty1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvQty
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvQty"
        Me.DataSource = Me.DsInvQty1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.07874016!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.ReportFooter})
        Me.PrintWidth = 11.417!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-" &
            "size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalOnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnSO1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Manufacture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EconomicOrderQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinimumOrderQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinLevel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxLevel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TransferOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GoodsInTransit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalOnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxofOnOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOnSO1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofToOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofManufacture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofEconomicOrderQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofMinOrderQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofMinLevel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofMaxLevel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sumOfTransferOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sumOfGoodsInTransit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
End Namespace
