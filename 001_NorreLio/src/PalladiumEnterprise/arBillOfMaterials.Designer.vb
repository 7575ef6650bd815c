Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arBillOfMaterials
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBillOfMaterials))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.strCompNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strCompDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strWarehouse1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.decEconQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.decEconCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.decReqQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.decReqCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtReqQtyMAC = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtReqQty = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNamestrPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.SumOfReqCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumOfEconCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtReqQtyMACST = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.DsBillOfMaterials1 = New NorreLio.PalladiumEnterprise.dsBillOfMaterials
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.UnitQty = New GrapeCity.ActiveReports.Data.Field
        Me.UnitLPCost = New GrapeCity.ActiveReports.Data.Field
        Me.UnitQtyMAC = New GrapeCity.ActiveReports.Data.Field
        Me.ReqQtyMAC = New GrapeCity.ActiveReports.Data.Field
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.gtUnitCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.gtECost = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.gtRCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupHeader2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.SummaryOfComponentsSR = New GrapeCity.ActiveReports.SectionReportModel.SubReport
        CType(Me.strCompNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCompDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strWarehouse1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decEconQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decEconCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decReqQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decReqCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReqQtyMAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReqQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfReqCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfEconCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReqQtyMACST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBillOfMaterials1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gtUnitCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gtECost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gtRCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strCompNumber1, Me.strCompDesc1, Me.strWarehouse1, Me.strUnit1, Me.decEconQty1, Me.decEconCost1, Me.decReqQty1, Me.decReqCost1, Me.txtReqQtyMAC, Me.txtReqQty})
        Me.Section3.Height = 0.1555556!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strCompNumber1
        '
        Me.strCompNumber1.CanGrow = False
        Me.strCompNumber1.DataField = "strCompNumber"
        Me.strCompNumber1.Height = 0.1534722!
        Me.strCompNumber1.Left = 0.25!
        Me.strCompNumber1.Name = "strCompNumber1"
        Me.strCompNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCompNumber1.Text = "strCompNumber"
        Me.strCompNumber1.Top = 0.0!
        Me.strCompNumber1.Width = 1.281!
        '
        'strCompDesc1
        '
        Me.strCompDesc1.CanGrow = False
        Me.strCompDesc1.DataField = "strCompDesc"
        Me.strCompDesc1.Height = 0.1534722!
        Me.strCompDesc1.Left = 1.584!
        Me.strCompDesc1.Name = "strCompDesc1"
        Me.strCompDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCompDesc1.Text = "strCompDesc"
        Me.strCompDesc1.Top = 0.0!
        Me.strCompDesc1.Width = 2.364!
        '
        'strWarehouse1
        '
        Me.strWarehouse1.CanGrow = False
        Me.strWarehouse1.DataField = "strWarehouse"
        Me.strWarehouse1.Height = 0.1534722!
        Me.strWarehouse1.Left = 4.01!
        Me.strWarehouse1.Name = "strWarehouse1"
        Me.strWarehouse1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strWarehouse1.Text = "strWarehouse"
        Me.strWarehouse1.Top = 0.0!
        Me.strWarehouse1.Width = 1.084!
        '
        'strUnit1
        '
        Me.strUnit1.CanGrow = False
        Me.strUnit1.DataField = "strUnit"
        Me.strUnit1.Height = 0.1534722!
        Me.strUnit1.Left = 5.146!
        Me.strUnit1.Name = "strUnit1"
        Me.strUnit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strUnit1.Text = "strUnit"
        Me.strUnit1.Top = 0.0!
        Me.strUnit1.Width = 0.4540004!
        '
        'decEconQty1
        '
        Me.decEconQty1.CanGrow = False
        Me.decEconQty1.DataField = "UnitQty"
        Me.decEconQty1.Height = 0.1534722!
        Me.decEconQty1.Left = 5.635!
        Me.decEconQty1.Name = "decEconQty1"
        Me.decEconQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decEconQty1.Text = "decEconQty"
        Me.decEconQty1.Top = 0.002!
        Me.decEconQty1.Width = 0.4000001!
        '
        'decEconCost1
        '
        Me.decEconCost1.CanGrow = False
        Me.decEconCost1.DataField = "UnitLPCost"
        Me.decEconCost1.Height = 0.1534722!
        Me.decEconCost1.Left = 6.035!
        Me.decEconCost1.Name = "decEconCost1"
        Me.decEconCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decEconCost1.Text = "decEconCost"
        Me.decEconCost1.Top = 0.0!
        Me.decEconCost1.Width = 1.362!
        '
        'decReqQty1
        '
        Me.decReqQty1.CanGrow = False
        Me.decReqQty1.DataField = "UnitQty"
        Me.decReqQty1.Height = 0.1534722!
        Me.decReqQty1.Left = 7.448!
        Me.decReqQty1.Name = "decReqQty1"
        Me.decReqQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decReqQty1.Text = "decReqQty"
        Me.decReqQty1.Top = 0.0!
        Me.decReqQty1.Width = 0.4309998!
        '
        'decReqCost1
        '
        Me.decReqCost1.CanGrow = False
        Me.decReqCost1.DataField = "UnitQtyMAC"
        Me.decReqCost1.Height = 0.1534722!
        Me.decReqCost1.Left = 7.879!
        Me.decReqCost1.Name = "decReqCost1"
        Me.decReqCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decReqCost1.Text = "decReqCost"
        Me.decReqCost1.Top = 0.0!
        Me.decReqCost1.Width = 1.342001!
        '
        'txtReqQtyMAC
        '
        Me.txtReqQtyMAC.CanGrow = False
        Me.txtReqQtyMAC.DataField = "ReqQtyMAC"
        Me.txtReqQtyMAC.Height = 0.1534722!
        Me.txtReqQtyMAC.Left = 9.833!
        Me.txtReqQtyMAC.Name = "txtReqQtyMAC"
        Me.txtReqQtyMAC.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.txtReqQtyMAC.Text = "decReqCost"
        Me.txtReqQtyMAC.Top = 0.0!
        Me.txtReqQtyMAC.Width = 1.404001!
        '
        'txtReqQty
        '
        Me.txtReqQty.CanGrow = False
        Me.txtReqQty.DataField = "decReqQty"
        Me.txtReqQty.Height = 0.1534722!
        Me.txtReqQty.Left = 9.277!
        Me.txtReqQty.Name = "txtReqQty"
        Me.txtReqQty.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.txtReqQty.Text = "decReqQty"
        Me.txtReqQty.Top = 0.0!
        Me.txtReqQty.Width = 0.5559998!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1527778!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.ReportInfo1})
        Me.Section2.Height = 0.6131945!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-al" & _
            "ign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.1076389!
        Me.CoName1.Width = 11.15367!
        '
        'Text13
        '
        Me.Text13.Height = 0.1354167!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.08333334!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Material Requirements Planning"
        Me.Text13.Top = 0.3472222!
        Me.Text13.Width = 11.16667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.108!
        Me.ReportInfo1.Width = 11.167!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text5, Me.ReportInfo2})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'Text5
        '
        Me.Text5.DataField = "=param:ReportFooter"
        Me.Text5.Height = 0.1534722!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 0.083!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right"
        Me.Text5.Text = "Powered by Example Vendor Ltd® - ©2017 (www.vendor.example)"
        Me.Text5.Top = 0.08333334!
        Me.Text5.Width = 11.167!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.167!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrPartNumber1, Me.Text11, Me.Text12, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label10, Me.Label11, Me.Label12})
        Me.GroupHeaderSection1.DataField = "strPartNumber"
        Me.GroupHeaderSection1.Height = 0.5805556!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrPartNumber1
        '
        Me.GroupNamestrPartNumber1.CanGrow = False
        Me.GroupNamestrPartNumber1.DataField = "=strPartNumber + "" - "" + strDesc"
        Me.GroupNamestrPartNumber1.Height = 0.1534722!
        Me.GroupNamestrPartNumber1.Left = 0.083!
        Me.GroupNamestrPartNumber1.Name = "GroupNamestrPartNumber1"
        Me.GroupNamestrPartNumber1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNamestrPartNumber1.Text = "GroupName strPartNumber"
        Me.GroupNamestrPartNumber1.Top = 0.4166667!
        Me.GroupNamestrPartNumber1.Width = 11.167!
        '
        'Text11
        '
        Me.Text11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text11.Height = 0.15!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 5.635!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text11.Text = "1 @ Last cost"
        Me.Text11.Top = 0.0!
        Me.Text11.Width = 1.762!
        '
        'Text12
        '
        Me.Text12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text12.Height = 0.15!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 7.448!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text12.Text = "1 @ Moving Average cost"
        Me.Text12.Top = 0.0!
        Me.Text12.Width = 1.773!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.25!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.15!
        Me.Label1.Width = 1.281!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.584!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.15!
        Me.Label2.Width = 2.364!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.01!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Warehouse"
        Me.Label3.Top = 0.15!
        Me.Label3.Width = 1.084!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.146!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Unit"
        Me.Label4.Top = 0.15!
        Me.Label4.Width = 0.4540003!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.635!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right"
        Me.Label5.Text = "Qty"
        Me.Label5.Top = 0.15!
        Me.Label5.Width = 0.3999999!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.035!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right"
        Me.Label6.Text = "Cost"
        Me.Label6.Top = 0.15!
        Me.Label6.Width = 1.362!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 7.879!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right"
        Me.Label7.Text = "Cost"
        Me.Label7.Top = 0.15!
        Me.Label7.Width = 1.342001!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.448!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right"
        Me.Label8.Text = "Qty"
        Me.Label8.Top = 0.15!
        Me.Label8.Width = 0.4309998!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.DataField = "=intReqAmount + ""  @ Moving Average cost"""
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 9.277!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Label10.Text = "To Make " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblBillOfMaterials.intReqAmount}"
        Me.Label10.Top = 0.0!
        Me.Label10.Width = 1.973001!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 9.833!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "text-align: right"
        Me.Label11.Text = "Cost"
        Me.Label11.Top = 0.15!
        Me.Label11.Width = 1.417001!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 9.277!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "text-align: right"
        Me.Label12.Text = "Qty"
        Me.Label12.Top = 0.15!
        Me.Label12.Width = 0.5559998!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumOfReqCost, Me.SumOfEconCost, Me.txtReqQtyMACST})
        Me.GroupFooterSection1.Height = 0.3819445!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumOfReqCost
        '
        Me.SumOfReqCost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumOfReqCost.DataField = "UnitQtyMAC"
        Me.SumOfReqCost.Height = 0.2!
        Me.SumOfReqCost.Left = 7.879!
        Me.SumOfReqCost.Name = "SumOfReqCost"
        Me.SumOfReqCost.Style = "text-align: right"
        Me.SumOfReqCost.SummaryGroup = "GroupHeaderSection1"
        Me.SumOfReqCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumOfReqCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumOfReqCost.Text = "Sum of Req Cost"
        Me.SumOfReqCost.Top = 0.0!
        Me.SumOfReqCost.Width = 1.342!
        '
        'SumOfEconCost
        '
        Me.SumOfEconCost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumOfEconCost.DataField = "UnitLPCost"
        Me.SumOfEconCost.Height = 0.2!
        Me.SumOfEconCost.Left = 6.035!
        Me.SumOfEconCost.Name = "SumOfEconCost"
        Me.SumOfEconCost.Style = "text-align: right"
        Me.SumOfEconCost.SummaryGroup = "GroupHeaderSection1"
        Me.SumOfEconCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumOfEconCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumOfEconCost.Text = "Sum of Econ Cost"
        Me.SumOfEconCost.Top = 0.0!
        Me.SumOfEconCost.Width = 1.362!
        '
        'txtReqQtyMACST
        '
        Me.txtReqQtyMACST.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtReqQtyMACST.DataField = "ReqQtyMAC"
        Me.txtReqQtyMACST.Height = 0.2!
        Me.txtReqQtyMACST.Left = 9.833!
        Me.txtReqQtyMACST.Name = "txtReqQtyMACST"
        Me.txtReqQtyMACST.Style = "text-align: right"
        Me.txtReqQtyMACST.SummaryGroup = "GroupHeaderSection1"
        Me.txtReqQtyMACST.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtReqQtyMACST.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtReqQtyMACST.Text = "Sum of Req Cost"
        Me.txtReqQtyMACST.Top = 0.0!
        Me.txtReqQtyMACST.Width = 1.417002!
        '
        'DsBillOfMaterials1
        '
        Me.DsBillOfMaterials1.DataSetName = "dsBillOfMaterials"
        Me.DsBillOfMaterials1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'UnitQty
        '
        Me.UnitQty.DefaultValue = Nothing
        Me.UnitQty.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Calculated
        Me.UnitQty.Formula = "=decEconQty/intEconAmount"
        Me.UnitQty.Name = "UnitQty"
        Me.UnitQty.Tag = Nothing
        '
        'UnitLPCost
        '
        Me.UnitLPCost.DefaultValue = Nothing
        Me.UnitLPCost.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Calculated
        Me.UnitLPCost.Formula = "=decEconCost/intEconAmount"
        Me.UnitLPCost.Name = "UnitLPCost"
        Me.UnitLPCost.Tag = Nothing
        '
        'UnitQtyMAC
        '
        Me.UnitQtyMAC.DefaultValue = Nothing
        Me.UnitQtyMAC.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Calculated
        Me.UnitQtyMAC.Formula = "=UnitQty*decMovAveCost"
        Me.UnitQtyMAC.Name = "UnitQtyMAC"
        Me.UnitQtyMAC.Tag = Nothing
        '
        'ReqQtyMAC
        '
        Me.ReqQtyMAC.DefaultValue = Nothing
        Me.ReqQtyMAC.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Calculated
        Me.ReqQtyMAC.Formula = "=decReqQty*decMovAveCost"
        Me.ReqQtyMAC.Name = "ReqQtyMAC"
        Me.ReqQtyMAC.Tag = Nothing
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox3, Me.gtUnitCost, Me.gtECost, Me.gtRCost})
        Me.GroupFooter1.Height = 0.49!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'TextBox3
        '
        Me.TextBox3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.2!
        Me.TextBox3.Left = 0.25!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-weight: bold; text-align: left"
        Me.TextBox3.SummaryGroup = "null"
        Me.TextBox3.Text = "Grand Total"
        Me.TextBox3.Top = 0.187!
        Me.TextBox3.Width = 5.35!
        '
        'gtUnitCost
        '
        Me.gtUnitCost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.gtUnitCost.DataField = "UnitLPCost"
        Me.gtUnitCost.Height = 0.2!
        Me.gtUnitCost.Left = 6.035!
        Me.gtUnitCost.Name = "gtUnitCost"
        Me.gtUnitCost.Style = "text-align: right"
        Me.gtUnitCost.SummaryGroup = "GroupFooterSection1"
        Me.gtUnitCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.gtUnitCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.gtUnitCost.Text = "Total Unit Cost"
        Me.gtUnitCost.Top = 0.187!
        Me.gtUnitCost.Width = 1.362!
        '
        'gtECost
        '
        Me.gtECost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.gtECost.DataField = "UnitQtyMAC"
        Me.gtECost.Height = 0.2!
        Me.gtECost.Left = 7.879!
        Me.gtECost.Name = "gtECost"
        Me.gtECost.Style = "text-align: right"
        Me.gtECost.SummaryGroup = "GroupFooterSection1"
        Me.gtECost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.gtECost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.gtECost.Text = "Total Econ Cost"
        Me.gtECost.Top = 0.187!
        Me.gtECost.Width = 1.342!
        '
        'gtRCost
        '
        Me.gtRCost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.gtRCost.DataField = "ReqQtyMAC"
        Me.gtRCost.Height = 0.2!
        Me.gtRCost.Left = 9.833!
        Me.gtRCost.Name = "gtRCost"
        Me.gtRCost.Style = "text-align: right"
        Me.gtRCost.SummaryGroup = "GroupFooterSection1"
        Me.gtRCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.gtRCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.gtRCost.Text = "Total Req Cost"
        Me.gtRCost.Top = 0.187!
        Me.gtRCost.Width = 1.403999!
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Height = 0.0!
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SummaryOfComponentsSR})
        Me.GroupFooter2.Height = 1.447417!
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'SummaryOfComponentsSR
        '
        Me.SummaryOfComponentsSR.CloseBorder = False
        Me.SummaryOfComponentsSR.Height = 0.5!
        Me.SummaryOfComponentsSR.Left = 0.083!
        Me.SummaryOfComponentsSR.Name = "SummaryOfComponentsSR"
        Me.SummaryOfComponentsSR.Report = Nothing
        Me.SummaryOfComponentsSR.ReportName = "SummaryOfComponentsSR"
        Me.SummaryOfComponentsSR.Top = 0.312!
        Me.SummaryOfComponentsSR.Width = 11.154!
        '
        'arBillOfMaterials
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.UnitQty)
        Me.CalculatedFields.Add(Me.UnitLPCost)
        Me.CalculatedFields.Add(Me.UnitQtyMAC)
        Me.CalculatedFields.Add(Me.ReqQtyMAC)
        Me.DataMember = "tblBillOfMaterials"
        Me.DataSource = Me.DsBillOfMaterials1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1680555!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 11.35694!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-" & _
                    "size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "He" & _
                    "ading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: " & _
                    "bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "He" & _
                    "ading3", "Normal"))
        CType(Me.strCompNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCompDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strWarehouse1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decEconQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decEconCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decReqQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decReqCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReqQtyMAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReqQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfReqCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfEconCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReqQtyMACST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBillOfMaterials1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gtUnitCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gtECost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gtRCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strCompNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCompDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strWarehouse1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decEconQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decEconCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decReqQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decReqCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsBillOfMaterials1 As NorreLio.PalladiumEnterprise.dsBillOfMaterials
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents SumOfReqCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumOfEconCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtReqQtyMAC As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtReqQty As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtReqQtyMACST As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents UnitQty As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents UnitLPCost As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents UnitQtyMAC As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents ReqQtyMAC As GrapeCity.ActiveReports.Data.Field
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents gtUnitCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents gtECost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents gtRCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SummaryOfComponentsSR As GrapeCity.ActiveReports.SectionReportModel.SubReport
End Class
End Namespace
