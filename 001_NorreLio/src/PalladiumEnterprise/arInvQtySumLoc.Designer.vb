Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvQtySumLoc
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents TotalOnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OnOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OnSO1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvQtySumLoc))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.TotalOnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnSO1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Manufacture1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.EconomicOrderQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.MinimumOrderQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.MinLevel1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.MaxLevel1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ToOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TransferOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GoodsInTransit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox14 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvQtySum1 = New NorreLio.PalladiumEnterprise.dsInvQtySum()
        CType(Me.TotalOnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnSO1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Manufacture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EconomicOrderQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinimumOrderQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinLevel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxLevel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TransferOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GoodsInTransit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvQtySum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TotalOnHand1, Me.OnOrder1, Me.OnSO1, Me.PartNumber1, Me.Description1, Me.Manufacture1, Me.EconomicOrderQty1, Me.MinimumOrderQuantity1, Me.MinLevel1, Me.MaxLevel1, Me.ToOrder1, Me.TransferOrder1, Me.GoodsInTransit1})
        Me.Section3.Height = 0.161!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'TotalOnHand1
        '
        Me.TotalOnHand1.CanGrow = False
        Me.TotalOnHand1.DataField = "TotalOnHand"
        Me.TotalOnHand1.Height = 0.1284722!
        Me.TotalOnHand1.Left = 3.072!
        Me.TotalOnHand1.Name = "TotalOnHand1"
        Me.TotalOnHand1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.TotalOnHand1.Text = "TotalOnHand"
        Me.TotalOnHand1.Top = 0.011!
        Me.TotalOnHand1.Width = 0.7000001!
        '
        'OnOrder1
        '
        Me.OnOrder1.CanGrow = False
        Me.OnOrder1.DataField = "OnOrder"
        Me.OnOrder1.Height = 0.1284722!
        Me.OnOrder1.Left = 3.808!
        Me.OnOrder1.Name = "OnOrder1"
        Me.OnOrder1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.OnOrder1.Text = "OnOrder"
        Me.OnOrder1.Top = 0.011!
        Me.OnOrder1.Width = 0.7000004!
        '
        'OnSO1
        '
        Me.OnSO1.CanGrow = False
        Me.OnSO1.DataField = "OnSO"
        Me.OnSO1.Height = 0.1284722!
        Me.OnSO1.Left = 4.55!
        Me.OnSO1.Name = "OnSO1"
        Me.OnSO1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.OnSO1.Text = "OnSO"
        Me.OnSO1.Top = 0.011!
        Me.OnSO1.Width = 0.7000001!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.1284722!
        Me.PartNumber1.Left = 0.08307087!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.0005748868!
        Me.PartNumber1.Width = 1.012205!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1283465!
        Me.Description1.Left = 1.134646!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.0003937008!
        Me.Description1.Width = 1.898032!
        '
        'Manufacture1
        '
        Me.Manufacture1.CanGrow = False
        Me.Manufacture1.DataField = "Manufacture"
        Me.Manufacture1.Height = 0.128!
        Me.Manufacture1.Left = 5.283!
        Me.Manufacture1.Name = "Manufacture1"
        Me.Manufacture1.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Manufacture1.Text = "Manufacture"
        Me.Manufacture1.Top = 0.011!
        Me.Manufacture1.Width = 0.6999996!
        '
        'EconomicOrderQty1
        '
        Me.EconomicOrderQty1.CanGrow = False
        Me.EconomicOrderQty1.DataField = "EconomicOrderQty"
        Me.EconomicOrderQty1.DistinctField = ""
        Me.EconomicOrderQty1.Height = 0.1284722!
        Me.EconomicOrderQty1.Left = 6.029!
        Me.EconomicOrderQty1.Name = "EconomicOrderQty1"
        Me.EconomicOrderQty1.OutputFormat = resources.GetString("EconomicOrderQty1.OutputFormat")
        Me.EconomicOrderQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.EconomicOrderQty1.SummaryGroup = ""
        Me.EconomicOrderQty1.Text = "EconomicOrderQty"
        Me.EconomicOrderQty1.Top = 0!
        Me.EconomicOrderQty1.Width = 0.6999999!
        '
        'MinimumOrderQuantity1
        '
        Me.MinimumOrderQuantity1.CanGrow = False
        Me.MinimumOrderQuantity1.DataField = "MinimumOrderQuantity"
        Me.MinimumOrderQuantity1.DistinctField = ""
        Me.MinimumOrderQuantity1.Height = 0.1284722!
        Me.MinimumOrderQuantity1.Left = 6.772!
        Me.MinimumOrderQuantity1.Name = "MinimumOrderQuantity1"
        Me.MinimumOrderQuantity1.OutputFormat = resources.GetString("MinimumOrderQuantity1.OutputFormat")
        Me.MinimumOrderQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.MinimumOrderQuantity1.SummaryGroup = ""
        Me.MinimumOrderQuantity1.Text = "MinimumOrderQuantity"
        Me.MinimumOrderQuantity1.Top = 0.011!
        Me.MinimumOrderQuantity1.Width = 0.6999996!
        '
        'MinLevel1
        '
        Me.MinLevel1.CanGrow = False
        Me.MinLevel1.DataField = "MinLevel"
        Me.MinLevel1.DistinctField = ""
        Me.MinLevel1.Height = 0.1284722!
        Me.MinLevel1.Left = 7.517!
        Me.MinLevel1.Name = "MinLevel1"
        Me.MinLevel1.OutputFormat = resources.GetString("MinLevel1.OutputFormat")
        Me.MinLevel1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.MinLevel1.SummaryGroup = ""
        Me.MinLevel1.Text = "MinLevel"
        Me.MinLevel1.Top = 0!
        Me.MinLevel1.Width = 0.6999996!
        '
        'MaxLevel1
        '
        Me.MaxLevel1.CanGrow = False
        Me.MaxLevel1.DataField = "MaxLevel"
        Me.MaxLevel1.Height = 0.1284722!
        Me.MaxLevel1.Left = 8.252001!
        Me.MaxLevel1.Name = "MaxLevel1"
        Me.MaxLevel1.OutputFormat = resources.GetString("MaxLevel1.OutputFormat")
        Me.MaxLevel1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.MaxLevel1.Text = "MaxLevel"
        Me.MaxLevel1.Top = 9.313226E-10!
        Me.MaxLevel1.Width = 0.6999996!
        '
        'ToOrder1
        '
        Me.ToOrder1.CanGrow = False
        Me.ToOrder1.DataField = "ToOrder"
        Me.ToOrder1.Height = 0.1284722!
        Me.ToOrder1.Left = 9.008!
        Me.ToOrder1.Name = "ToOrder1"
        Me.ToOrder1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.ToOrder1.Text = "ToOrder"
        Me.ToOrder1.Top = -2.793968E-09!
        Me.ToOrder1.Width = 0.6999996!
        '
        'TransferOrder1
        '
        Me.TransferOrder1.DataField = "TransferOrder"
        Me.TransferOrder1.DistinctField = ""
        Me.TransferOrder1.Height = 0.15!
        Me.TransferOrder1.Left = 9.768001!
        Me.TransferOrder1.Name = "TransferOrder1"
        Me.TransferOrder1.Style = "color: Black; font-size: 8pt; text-align: right"
        Me.TransferOrder1.SummaryGroup = ""
        Me.TransferOrder1.Text = "TransferOrder"
        Me.TransferOrder1.Top = 0.011!
        Me.TransferOrder1.Width = 0.6999999!
        '
        'GoodsInTransit1
        '
        Me.GoodsInTransit1.DataField = "GoodsInTransit"
        Me.GoodsInTransit1.DistinctField = ""
        Me.GoodsInTransit1.Height = 0.15!
        Me.GoodsInTransit1.Left = 10.529!
        Me.GoodsInTransit1.Name = "GoodsInTransit1"
        Me.GoodsInTransit1.Style = "color: Black; font-size: 8pt; text-align: right"
        Me.GoodsInTransit1.SummaryGroup = ""
        Me.GoodsInTransit1.Text = "GoodsInTransit"
        Me.GoodsInTransit1.Top = 0!
        Me.GoodsInTransit1.Width = 0.7950002!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.ReportInfo1, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox5, Me.TextBox6, Me.TextBox8, Me.TextBox13, Me.TextBox14, Me.TextBox12, Me.TextBox7, Me.TextBox9, Me.TextBox10, Me.TextBox4})
        Me.Section2.Height = 0.9249168!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 11.241!
        '
        'Text8
        '
        Me.Text8.DataField = "= ""Inventory Quantity by Location: "" + param:ReportPara"
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.083!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Inventory Quantity by Location:  " & Global.Microsoft.VisualBasic.ChrW(10) & "{?Location}"
        Me.Text8.Top = 0.3334645!
        Me.Text8.Width = 11.241!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.083!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.24102!
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Height = 0.3!
        Me.TextBox1.Left = 0.08307087!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.TextBox1.Text = "Number"
        Me.TextBox1.Top = 0.55!
        Me.TextBox1.Width = 1.012205!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.3!
        Me.TextBox2.Left = 1.134646!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.TextBox2.Text = "Description"
        Me.TextBox2.Top = 0.55!
        Me.TextBox2.Width = 1.898!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.3!
        Me.TextBox3.Left = 3.072047!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox3.Text = "On Hand"
        Me.TextBox3.Top = 0.55!
        Me.TextBox3.Width = 0.7!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox5.Height = 0.3!
        Me.TextBox5.Left = 3.808!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox5.Text = "Purchase Order"
        Me.TextBox5.Top = 0.55!
        Me.TextBox5.Width = 0.7!
        '
        'TextBox6
        '
        Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox6.Height = 0.3!
        Me.TextBox6.Left = 4.55!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox6.Text = "Sales Order"
        Me.TextBox6.Top = 0.55!
        Me.TextBox6.Width = 0.7!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox8.Height = 0.3!
        Me.TextBox8.Left = 5.283!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox8.Text = "Manufacture"
        Me.TextBox8.Top = 0.55!
        Me.TextBox8.Width = 0.7!
        '
        'TextBox13
        '
        Me.TextBox13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox13.Height = 0.3!
        Me.TextBox13.Left = 6.029!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox13.Text = "Economic Order Qty"
        Me.TextBox13.Top = 0.55!
        Me.TextBox13.Width = 0.7!
        '
        'TextBox14
        '
        Me.TextBox14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox14.Height = 0.3!
        Me.TextBox14.Left = 6.772!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox14.Text = "Min Order Qty"
        Me.TextBox14.Top = 0.55!
        Me.TextBox14.Width = 0.7!
        '
        'TextBox12
        '
        Me.TextBox12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox12.Height = 0.3!
        Me.TextBox12.Left = 7.517!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox12.Text = "Min Level"
        Me.TextBox12.Top = 0.55!
        Me.TextBox12.Width = 0.7!
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox7.Height = 0.3!
        Me.TextBox7.Left = 8.252001!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox7.Text = "Max Level"
        Me.TextBox7.Top = 0.55!
        Me.TextBox7.Width = 0.7!
        '
        'TextBox9
        '
        Me.TextBox9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox9.Height = 0.3!
        Me.TextBox9.Left = 9.008!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 8.25pt; text-align: right; vertical-align: middle; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox9.Text = "Required Qty"
        Me.TextBox9.Top = 0.55!
        Me.TextBox9.Width = 0.7!
        '
        'TextBox10
        '
        Me.TextBox10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox10.Height = 0.3!
        Me.TextBox10.Left = 9.768001!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox10.Text = "Transfer Order"
        Me.TextBox10.Top = 0.55!
        Me.TextBox10.Width = 0.7!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.3!
        Me.TextBox4.Left = 10.529!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8.25pt; text-align: right; vertical-align: bottom; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.TextBox4.Text = "Goods In Transit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox4.Top = 0.55!
        Me.TextBox4.Width = 0.7950003!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.2833334!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.co.za)"
        Me.Text14.Top = 0.08385827!
        Me.Text14.Width = 11.24088!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.08299994!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 11.241!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
        Me.GroupHeaderSection1.DataField = "Grouping"
        Me.GroupHeaderSection1.Height = 0.1534722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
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
        Me.GroupNameGrouping1.Top = 0!
        Me.GroupNameGrouping1.Width = 11.027!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1527778!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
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
        'DsInvQtySum1
        '
        Me.DsInvQtySum1.DataSetName = "dsInvQtySum"
        Me.DsInvQtySum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvQtySumLoc
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvQty"
        Me.DataSource = Me.DsInvQtySum1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.ReportFooter})
        Me.PrintWidth = 11.368!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.TotalOnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnSO1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Manufacture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EconomicOrderQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinimumOrderQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinLevel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxLevel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TransferOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GoodsInTransit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvQtySum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvQtySum1 As NorreLio.PalladiumEnterprise.dsInvQtySum
    Private WithEvents Manufacture1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents EconomicOrderQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents MinimumOrderQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents MinLevel1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents MaxLevel1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ToOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox14 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TransferOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GoodsInTransit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
