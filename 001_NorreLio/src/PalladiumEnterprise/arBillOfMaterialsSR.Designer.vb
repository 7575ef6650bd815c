Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arBillOfMaterialsSR
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBillOfMaterialsSR))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.txtSRHeader = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strCompNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCompDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strWarehouse1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtQtyCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMovAveCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decOnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decPurchaseOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decSalesOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decReorder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decToOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decManufacture1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSumOfReqCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.DsBillOfMaterialsSummary1 = New NorreLio.PalladiumEnterprise.dsBillOfMaterialsSummary()
        Me.GroupHeader2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.txtSRHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCompNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCompDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strWarehouse1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQtyCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMovAveCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decOnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decPurchaseOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decSalesOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decReorder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decToOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decManufacture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumOfReqCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBillOfMaterialsSummary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Height = 0.15625!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'txtSRHeader
        '
        Me.txtSRHeader.Height = 0.187!
        Me.txtSRHeader.HyperLink = Nothing
        Me.txtSRHeader.Left = 0!
        Me.txtSRHeader.Name = "txtSRHeader"
        Me.txtSRHeader.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.txtSRHeader.Text = "Summary Of Components"
        Me.txtSRHeader.Top = 0!
        Me.txtSRHeader.Width = 11.199!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strCompNumber1, Me.strCompDesc1, Me.strWarehouse1, Me.strUnit1, Me.txtQtyCost, Me.txtMovAveCost, Me.decOnHand1, Me.decPurchaseOrder1, Me.decSalesOrder1, Me.decReorder1, Me.decToOrder1, Me.decManufacture1})
        Me.Detail1.Height = 0.16875!
        Me.Detail1.Name = "Detail1"
        '
        'strCompNumber1
        '
        Me.strCompNumber1.CanGrow = False
        Me.strCompNumber1.DataField = "strPartNumber"
        Me.strCompNumber1.Height = 0.1534722!
        Me.strCompNumber1.Left = 0!
        Me.strCompNumber1.Name = "strCompNumber1"
        Me.strCompNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCompNumber1.Text = "strCompNumber"
        Me.strCompNumber1.Top = 1.490116E-08!
        Me.strCompNumber1.Width = 1.0!
        '
        'strCompDesc1
        '
        Me.strCompDesc1.CanGrow = False
        Me.strCompDesc1.DataField = "strPartDescription"
        Me.strCompDesc1.Height = 0.1534722!
        Me.strCompDesc1.Left = 1.045!
        Me.strCompDesc1.Name = "strCompDesc1"
        Me.strCompDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCompDesc1.Text = "strCompDesc"
        Me.strCompDesc1.Top = 0!
        Me.strCompDesc1.Width = 1.948!
        '
        'strWarehouse1
        '
        Me.strWarehouse1.CanGrow = False
        Me.strWarehouse1.DataField = "strWarehouse"
        Me.strWarehouse1.Height = 0.1534722!
        Me.strWarehouse1.Left = 3.045!
        Me.strWarehouse1.Name = "strWarehouse1"
        Me.strWarehouse1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strWarehouse1.Text = "strWarehouse"
        Me.strWarehouse1.Top = 0!
        Me.strWarehouse1.Width = 0.8640001!
        '
        'strUnit1
        '
        Me.strUnit1.CanGrow = False
        Me.strUnit1.DataField = "strUnit"
        Me.strUnit1.Height = 0.1534722!
        Me.strUnit1.Left = 3.96!
        Me.strUnit1.Name = "strUnit1"
        Me.strUnit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strUnit1.Text = "strUnit"
        Me.strUnit1.Top = 0!
        Me.strUnit1.Width = 0.3429997!
        '
        'txtQtyCost
        '
        Me.txtQtyCost.DataField = "decQty"
        Me.txtQtyCost.Height = 0.153!
        Me.txtQtyCost.Left = 4.355!
        Me.txtQtyCost.Name = "txtQtyCost"
        Me.txtQtyCost.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtQtyCost.Text = "txtQtyPerComp1"
        Me.txtQtyCost.Top = 0!
        Me.txtQtyCost.Width = 0.5940003!
        '
        'txtMovAveCost
        '
        Me.txtMovAveCost.DataField = "decCost"
        Me.txtMovAveCost.Height = 0.153!
        Me.txtMovAveCost.Left = 4.949!
        Me.txtMovAveCost.Name = "txtMovAveCost"
        Me.txtMovAveCost.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtMovAveCost.Text = "txtMoveAveCost"
        Me.txtMovAveCost.Top = 0!
        Me.txtMovAveCost.Width = 1.103999!
        '
        'decOnHand1
        '
        Me.decOnHand1.DataField = "decOnHand"
        Me.decOnHand1.Height = 0.153!
        Me.decOnHand1.Left = 6.09!
        Me.decOnHand1.Name = "decOnHand1"
        Me.decOnHand1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.decOnHand1.Text = "decOnHand1"
        Me.decOnHand1.Top = 0!
        Me.decOnHand1.Width = 0.8000002!
        '
        'decPurchaseOrder1
        '
        Me.decPurchaseOrder1.DataField = "decPurchaseOrder"
        Me.decPurchaseOrder1.Height = 0.153!
        Me.decPurchaseOrder1.Left = 6.95!
        Me.decPurchaseOrder1.Name = "decPurchaseOrder1"
        Me.decPurchaseOrder1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.decPurchaseOrder1.Text = "decPurchaseOrder1"
        Me.decPurchaseOrder1.Top = 0!
        Me.decPurchaseOrder1.Width = 0.8000002!
        '
        'decSalesOrder1
        '
        Me.decSalesOrder1.DataField = "decSalesOrder"
        Me.decSalesOrder1.Height = 0.153!
        Me.decSalesOrder1.Left = 7.8!
        Me.decSalesOrder1.Name = "decSalesOrder1"
        Me.decSalesOrder1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.decSalesOrder1.Text = "decSalesOrder1"
        Me.decSalesOrder1.Top = 0!
        Me.decSalesOrder1.Width = 0.8000002!
        '
        'decReorder1
        '
        Me.decReorder1.DataField = "decReorder"
        Me.decReorder1.Height = 0.153!
        Me.decReorder1.Left = 9.51!
        Me.decReorder1.Name = "decReorder1"
        Me.decReorder1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.decReorder1.Text = "decReorder1"
        Me.decReorder1.Top = 0!
        Me.decReorder1.Width = 0.8000002!
        '
        'decToOrder1
        '
        Me.decToOrder1.DataField = "decToOrder"
        Me.decToOrder1.Height = 0.153!
        Me.decToOrder1.Left = 10.365!
        Me.decToOrder1.Name = "decToOrder1"
        Me.decToOrder1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.decToOrder1.Text = "decToOrder1"
        Me.decToOrder1.Top = 0!
        Me.decToOrder1.Width = 0.8339996!
        '
        'decManufacture1
        '
        Me.decManufacture1.DataField = "decManufacture"
        Me.decManufacture1.Height = 0.153!
        Me.decManufacture1.Left = 8.655001!
        Me.decManufacture1.Name = "decManufacture1"
        Me.decManufacture1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.decManufacture1.Text = "decManufacture1"
        Me.decManufacture1.Top = 0!
        Me.decManufacture1.Width = 0.8!
        '
        'PageFooter1
        '
        Me.PageFooter1.Height = 0!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.3!
        Me.Label1.Width = 1.0!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.045!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.3!
        Me.Label2.Width = 1.948!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.045!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label3.Text = "Warehouse"
        Me.Label3.Top = 0.3!
        Me.Label3.Width = 0.864!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.96!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label4.Text = "Unit"
        Me.Label4.Top = 0.3!
        Me.Label4.Width = 0.3430002!
        '
        'Label15
        '
        Me.Label15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label15.Height = 0.3!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 4.354!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "color: Black; font-size: 8pt; text-align: center; vertical-align: top"
        Me.Label15.Text = "To make required amount of units @ Moving Average cost"
        Me.Label15.Top = 0!
        Me.Label15.Width = 1.699!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 4.355!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label8.Text = "Qty"
        Me.Label8.Top = 0.3!
        Me.Label8.Width = 0.5940002!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 4.949!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label7.Text = "Cost"
        Me.Label7.Top = 0.3!
        Me.Label7.Width = 1.103999!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label2, Me.Label3, Me.Label4, Me.Label1, Me.Label8, Me.Label7, Me.Label5, Me.Label6, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label15})
        Me.GroupHeader1.Height = 0.4791666!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 10.365!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label5.Text = "To Order"
        Me.Label5.Top = 0.3!
        Me.Label5.Width = 0.8340004!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.3!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 9.51!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label6.Text = "Reorder (Minimum)"
        Me.Label6.Top = 0.15!
        Me.Label6.Width = 0.8!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.3!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 7.8!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label9.Text = "Allocated To Sales Orders"
        Me.Label9.Top = 0.15!
        Me.Label9.Width = 0.8000002!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.3!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.95!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label10.Text = "Purchase Order"
        Me.Label10.Top = 0.15!
        Me.Label10.Width = 0.8!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 6.09!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label11.Text = "On Hand Qty"
        Me.Label11.Top = 0.3!
        Me.Label11.Width = 0.8!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.3!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 8.655!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label12.Text = "Allocated To Manufacture"
        Me.Label12.Top = 0.15!
        Me.Label12.Width = 0.8!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox4, Me.txtSumOfReqCost, Me.Line1})
        Me.GroupFooter1.Height = 0.323!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'TextBox4
        '
        Me.TextBox4.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.2!
        Me.TextBox4.Left = 0!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-weight: bold; text-align: left"
        Me.TextBox4.SummaryGroup = "null"
        Me.TextBox4.Text = "Total"
        Me.TextBox4.Top = 0.125!
        Me.TextBox4.Width = 4.949!
        '
        'txtSumOfReqCost
        '
        Me.txtSumOfReqCost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSumOfReqCost.DataField = "decCost"
        Me.txtSumOfReqCost.Height = 0.2!
        Me.txtSumOfReqCost.Left = 4.949!
        Me.txtSumOfReqCost.Name = "txtSumOfReqCost"
        Me.txtSumOfReqCost.Style = "font-size: 8pt; text-align: right"
        Me.txtSumOfReqCost.SummaryGroup = "GroupHeader1"
        Me.txtSumOfReqCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSumOfReqCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSumOfReqCost.Text = "Sum of Req Cost"
        Me.txtSumOfReqCost.Top = 0.123!
        Me.txtSumOfReqCost.Width = 1.103999!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 6.09!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.125!
        Me.Line1.Width = 5.109!
        Me.Line1.X1 = 6.09!
        Me.Line1.X2 = 11.199!
        Me.Line1.Y1 = 0.125!
        Me.Line1.Y2 = 0.125!
        '
        'DsBillOfMaterialsSummary1
        '
        Me.DsBillOfMaterialsSummary1.DataSetName = "dsBillOfMaterialsSummary"
        Me.DsBillOfMaterialsSummary1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtSRHeader})
        Me.GroupHeader2.Height = 0.1920833!
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Height = 0!
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'arBillOfMaterialsSR
        '
        Me.MasterReport = False
        Me.DataMember = "tblSummaryOfComponents"
        Me.DataSource = Me.DsBillOfMaterialsSummary1
        Me.PageSettings.PaperHeight = 11!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 11.357!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-siz" &
            "e: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtSRHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCompNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCompDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strWarehouse1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQtyCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMovAveCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decOnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decPurchaseOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decSalesOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decReorder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decToOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decManufacture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumOfReqCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBillOfMaterialsSummary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents txtSRHeader As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents strCompNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCompDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strWarehouse1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtQtyCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtMovAveCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSumOfReqCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsBillOfMaterialsSummary1 As NorreLio.PalladiumEnterprise.dsBillOfMaterialsSummary
    Private WithEvents GroupHeader2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents decOnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decPurchaseOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decSalesOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decReorder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decToOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents decManufacture1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
