Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvLedgerLoc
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvLedgerLoc))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Journal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Quantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Value1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustVendNum = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnitCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalSelling1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCustVend = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblunitCost = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblTotalSelling = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Location = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvLedger1 = New dsInvLedger()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustVendNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalSelling1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCustVend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblunitCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotalSelling, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvLedger1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.Source1, Me.Journal1, Me.Quantity1, Me.OnHand1, Me.Value1, Me.Balance1, Me.CustVendNum, Me.UnitCost1, Me.TotalSelling1})
        Me.Section3.Height = 0.155!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 0.146!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0.0!
        Me.Date1.Width = 0.697!
        '
        'Source1
        '
        Me.Source1.DataField = "Source"
        Me.Source1.Height = 0.15!
        Me.Source1.Left = 0.906!
        Me.Source1.Name = "Source1"
        Me.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Source1.Text = "Source"
        Me.Source1.Top = 0.0!
        Me.Source1.Width = 0.8130001!
        '
        'Journal1
        '
        Me.Journal1.CanGrow = False
        Me.Journal1.DataField = "Journal"
        Me.Journal1.Height = 0.15!
        Me.Journal1.Left = 2.64!
        Me.Journal1.Name = "Journal1"
        Me.Journal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Journal1.Text = "Journal"
        Me.Journal1.Top = 0.0!
        Me.Journal1.Width = 0.4070001!
        '
        'Quantity1
        '
        Me.Quantity1.CanGrow = False
        Me.Quantity1.DataField = "Quantity"
        Me.Quantity1.Height = 0.15!
        Me.Quantity1.Left = 3.109!
        Me.Quantity1.Name = "Quantity1"
        Me.Quantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Quantity1.Text = "Quantity"
        Me.Quantity1.Top = 0.0!
        Me.Quantity1.Width = 0.655!
        '
        'OnHand1
        '
        Me.OnHand1.CanGrow = False
        Me.OnHand1.DataField = "OnHand"
        Me.OnHand1.Height = 0.15!
        Me.OnHand1.Left = 3.828!
        Me.OnHand1.Name = "OnHand1"
        Me.OnHand1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.OnHand1.Text = "OnHand"
        Me.OnHand1.Top = 0.0!
        Me.OnHand1.Width = 0.605!
        '
        'Value1
        '
        Me.Value1.CanGrow = False
        Me.Value1.DataField = "Value"
        Me.Value1.Height = 0.15!
        Me.Value1.Left = 5.338!
        Me.Value1.Name = "Value1"
        Me.Value1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Value1.Text = "Value"
        Me.Value1.Top = 0.0!
        Me.Value1.Width = 0.802!
        '
        'Balance1
        '
        Me.Balance1.CanGrow = False
        Me.Balance1.DataField = "Balance"
        Me.Balance1.Height = 0.15!
        Me.Balance1.Left = 6.176!
        Me.Balance1.Name = "Balance1"
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = 0.0!
        Me.Balance1.Width = 0.7860003!
        '
        'CustVendNum
        '
        Me.CustVendNum.DataField = "CustVendNum"
        Me.CustVendNum.Height = 0.15!
        Me.CustVendNum.Left = 1.77!
        Me.CustVendNum.Name = "CustVendNum"
        Me.CustVendNum.Style = "background-color: White; font-size: 8pt"
        Me.CustVendNum.Text = "CustVend"
        Me.CustVendNum.Top = 0.0!
        Me.CustVendNum.Width = 0.8019999!
        '
        'UnitCost1
        '
        Me.UnitCost1.DataField = "UnitCost"
        Me.UnitCost1.Height = 0.15!
        Me.UnitCost1.Left = 4.473!
        Me.UnitCost1.Name = "UnitCost1"
        Me.UnitCost1.Style = "background-color: White; font-size: 8pt; text-align: right"
        Me.UnitCost1.Text = "UnitCost"
        Me.UnitCost1.Top = 0.0!
        Me.UnitCost1.Width = 0.8169999!
        '
        'TotalSelling1
        '
        Me.TotalSelling1.DataField = "SellingPrice"
        Me.TotalSelling1.Height = 0.15!
        Me.TotalSelling1.Left = 7.02!
        Me.TotalSelling1.Name = "TotalSelling1"
        Me.TotalSelling1.Style = "background-color: White; font-size: 8pt; text-align: right"
        Me.TotalSelling1.Text = "TotalSelling"
        Me.TotalSelling1.Top = 0.0!
        Me.TotalSelling1.Width = 0.9129996!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofValue2})
        Me.Section4.Height = 0.3875!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofValue2
        '
        Me.SumofValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofValue2.CanGrow = False
        Me.SumofValue2.DataField = "Value"
        Me.SumofValue2.Height = 0.15!
        Me.SumofValue2.Left = 5.338!
        Me.SumofValue2.Name = "SumofValue2"
        Me.SumofValue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofValue2.SummaryGroup = "Section1"
        Me.SumofValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofValue2.Text = "Sum ({tblInvLedger.Value})"
        Me.SumofValue2.Top = 0.167!
        Me.SumofValue2.Width = 0.802!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text12, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.lblCustVend, Me.lblunitCost, Me.lblTotalSelling})
        Me.Section2.Height = 0.7309999!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.849667!
        '
        'Text12
        '
        Me.Text12.DataField = "=""Inventory Ledger by Location Detail Report: ""+param:Location+"": "" + param:St" & _
    "artDate + ""  to "" + param:FinishDate "
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.08333334!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Inventory Ledger by Location Detail Report: " & Global.Microsoft.VisualBasic.ChrW(10) & "{?Location}" & Global.Microsoft.VisualBasic.ChrW(10) & ": " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?F" & _
    "inishDate}"
        Me.Text12.Top = 0.3333333!
        Me.Text12.Width = 7.849667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.849969!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.1464167!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.576!
        Me.Label1.Width = 0.6974167!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.906!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label2.Text = "Source"
        Me.Label2.Top = 0.576!
        Me.Label2.Width = 0.8125833!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.6395!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label3.Text = "Journal"
        Me.Label3.Top = 0.576!
        Me.Label3.Width = 0.4060004!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.10875!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label4.Text = "Quantity"
        Me.Label4.Top = 0.5759999!
        Me.Label4.Width = 0.6552501!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.828083!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label5.Text = "On Hand"
        Me.Label5.Top = 0.5759999!
        Me.Label5.Width = 0.604917!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.337667!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label6.Text = "Total Cost"
        Me.Label6.Top = 0.576!
        Me.Label6.Width = 0.8023334!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.175667!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label7.Text = "Balance"
        Me.Label7.Top = 0.576!
        Me.Label7.Width = 0.7863336!
        '
        'lblCustVend
        '
        Me.lblCustVend.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblCustVend.Height = 0.15!
        Me.lblCustVend.HyperLink = Nothing
        Me.lblCustVend.Left = 1.77!
        Me.lblCustVend.Name = "lblCustVend"
        Me.lblCustVend.Style = "font-size: 8pt"
        Me.lblCustVend.Text = "Cust/ Vend"
        Me.lblCustVend.Top = 0.576!
        Me.lblCustVend.Width = 0.8019997!
        '
        'lblunitCost
        '
        Me.lblunitCost.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblunitCost.Height = 0.15!
        Me.lblunitCost.HyperLink = Nothing
        Me.lblunitCost.Left = 4.473!
        Me.lblunitCost.Name = "lblunitCost"
        Me.lblunitCost.Style = "font-size: 8pt; text-align: right"
        Me.lblunitCost.Text = "Unit Cost"
        Me.lblunitCost.Top = 0.576!
        Me.lblunitCost.Width = 0.8169999!
        '
        'lblTotalSelling
        '
        Me.lblTotalSelling.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblTotalSelling.Height = 0.15!
        Me.lblTotalSelling.HyperLink = Nothing
        Me.lblTotalSelling.Left = 7.02!
        Me.lblTotalSelling.Name = "lblTotalSelling"
        Me.lblTotalSelling.Style = "font-size: 8pt; text-align: right"
        Me.lblTotalSelling.Text = "Total Selling"
        Me.lblTotalSelling.Top = 0.576!
        Me.lblTotalSelling.Width = 0.9130001!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.3354167!
        Me.Section5.Name = "Section5"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.08299994!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.850001!
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 7.850333!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
        Me.GroupHeaderSection2.DataField = "Grouping"
        Me.GroupHeaderSection2.Height = 0.1534722!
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
        Me.GroupNameGrouping1.Width = 7.860001!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text11})
        Me.GroupHeaderSection1.DataField = "PartNumber"
        Me.GroupHeaderSection1.Height = 0.2368056!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text11
        '
        Me.Text11.DataField = "=PartNumber +""-""+Description "
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.083!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "{tblInvLedger.PartNumber}" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblInvLedger.Description}"
        Me.Text11.Top = 0.041!
        Me.Text11.Width = 7.849667!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuantity1, Me.SumofValue1})
        Me.GroupFooterSection1.Height = 0.2284722!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofQuantity1
        '
        Me.SumofQuantity1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity1.CanGrow = False
        Me.SumofQuantity1.DataField = "Quantity"
        Me.SumofQuantity1.Height = 0.18!
        Me.SumofQuantity1.Left = 3.109!
        Me.SumofQuantity1.Name = "SumofQuantity1"
        Me.SumofQuantity1.OutputFormat = resources.GetString("SumofQuantity1.OutputFormat")
        Me.SumofQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofQuantity1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQuantity1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuantity1.Text = "Sum ({tblInvLedger.Quantity}, {tblInvLedger.PartNumber})"
        Me.SumofQuantity1.Top = 0.033!
        Me.SumofQuantity1.Width = 0.655!
        '
        'SumofValue1
        '
        Me.SumofValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofValue1.CanGrow = False
        Me.SumofValue1.DataField = "Value"
        Me.SumofValue1.Height = 0.18!
        Me.SumofValue1.Left = 5.338!
        Me.SumofValue1.Name = "SumofValue1"
        Me.SumofValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofValue1.Text = "Sum ({tblInvLedger.Value}, {tblInvLedger.PartNumber})"
        Me.SumofValue1.Top = 0.033!
        Me.SumofValue1.Width = 0.802!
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
        'Location
        '
        Me.Location.DefaultValue = ""
        Me.Location.Key = "Location"
        Me.Location.Prompt = Nothing
        Me.Location.PromptUser = False
        Me.Location.QueryCreated = False
        Me.Location.Tag = Nothing
        Me.Location.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DsInvLedger1
        '
        Me.DsInvLedger1.DataSetName = "dsInvLedger"
        Me.DsInvLedger1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvLedgerLoc
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvLedger"
        Me.DataSource = Me.DsInvLedger1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate, Me.Location})
        Me.PrintWidth = 7.943084!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char" & _
            "-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustVendNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalSelling1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCustVend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblunitCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotalSelling, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvLedger1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Journal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Quantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Value1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Location As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvLedger1 As dsInvLedger
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CustVendNum As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblCustVend As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblunitCost As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents UnitCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalSelling1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lblTotalSelling As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
