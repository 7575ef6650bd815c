Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvSynSum
    Inherits GrapeCity.ActiveReports.SectionReport

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvSynSum))
        Me.Section3_DetailSection1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Available1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Allocated1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Value1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnitCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubReport1 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Manufacture1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameLocName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAvailable1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAllocated1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofUnitCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofManufacture1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvSynSum1 = New NorreLio.PalladiumEnterprise.dsInvSynSum()
        Me.ShowSerialLot = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Available1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Allocated1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Manufacture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameLocName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAvailable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAllocated1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofUnitCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofManufacture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvSynSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Section3_DetailSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Available1, Me.Allocated1, Me.OnHand1, Me.Value1, Me.UnitCost1, Me.Description1, Me.PartNumber1, Me.SubReport1, Me.Manufacture1})
        Me.Section3_DetailSection1.Height = 0.3687499!
        Me.Section3_DetailSection1.KeepTogether = True
        Me.Section3_DetailSection1.Name = "Section3_DetailSection1"
        '
        'Available1
        '
        Me.Available1.CanGrow = False
        Me.Available1.DataField = "Available"
        Me.Available1.Height = 0.15!
        Me.Available1.Left = 3.095!
        Me.Available1.Name = "Available1"
        Me.Available1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" & _
            "-char-set: 0"
        Me.Available1.Text = "Available"
        Me.Available1.Top = 0!
        Me.Available1.Width = 0.6880002!
        '
        'Allocated1
        '
        Me.Allocated1.CanGrow = False
        Me.Allocated1.DataField = "Allocated"
        Me.Allocated1.Height = 0.15!
        Me.Allocated1.Left = 3.822!
        Me.Allocated1.Name = "Allocated1"
        Me.Allocated1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" & _
            "-char-set: 0"
        Me.Allocated1.Text = "Allocated"
        Me.Allocated1.Top = 0!
        Me.Allocated1.Width = 0.687!
        '
        'OnHand1
        '
        Me.OnHand1.CanGrow = False
        Me.OnHand1.DataField = "OnHand"
        Me.OnHand1.Height = 0.15!
        Me.OnHand1.Left = 4.559!
        Me.OnHand1.Name = "OnHand1"
        Me.OnHand1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" & _
            "-char-set: 0"
        Me.OnHand1.Text = "OnHand"
        Me.OnHand1.Top = 0!
        Me.OnHand1.Width = 0.6340003!
        '
        'Value1
        '
        Me.Value1.CanGrow = False
        Me.Value1.DataField = "Value"
        Me.Value1.Height = 0.15!
        Me.Value1.Left = 6.85!
        Me.Value1.Name = "Value1"
        Me.Value1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" & _
            "-char-set: 0"
        Me.Value1.Text = "Value"
        Me.Value1.Top = 0!
        Me.Value1.Width = 0.9000001!
        '
        'UnitCost1
        '
        Me.UnitCost1.CanGrow = False
        Me.UnitCost1.DataField = "UnitCost"
        Me.UnitCost1.Height = 0.15!
        Me.UnitCost1.Left = 5.98!
        Me.UnitCost1.Name = "UnitCost1"
        Me.UnitCost1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" & _
            "-char-set: 0"
        Me.UnitCost1.Text = "UnitCost"
        Me.UnitCost1.Top = 0!
        Me.UnitCost1.Width = 0.8199997!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.15!
        Me.Description1.Left = 1.236!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-" & _
            "char-set: 0"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 1.804!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.186!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-" & _
            "char-set: 0"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 1.0!
        '
        'SubReport1
        '
        Me.SubReport1.CloseBorder = False
        Me.SubReport1.Height = 0.187!
        Me.SubReport1.Left = 0.354!
        Me.SubReport1.Name = "SubReport1"
        Me.SubReport1.Report = Nothing
        Me.SubReport1.ReportName = "arInvSynSumSR.vb"
        Me.SubReport1.Top = 0.165!
        Me.SubReport1.Width = 7.396!
        '
        'Manufacture1
        '
        Me.Manufacture1.CanGrow = False
        Me.Manufacture1.DataField = "Manufacture"
        Me.Manufacture1.Height = 0.15!
        Me.Manufacture1.Left = 5.243!
        Me.Manufacture1.Name = "Manufacture1"
        Me.Manufacture1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo" & _
            "-char-set: 0"
        Me.Manufacture1.Text = "Manufacture"
        Me.Manufacture1.Top = 0!
        Me.Manufacture1.Width = 0.6870008!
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
        Me.Section4.Height = 0.325!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofValue2
        '
        Me.SumofValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofValue2.CanGrow = False
        Me.SumofValue2.DataField = "Value"
        Me.SumofValue2.Height = 0.1333333!
        Me.SumofValue2.Left = 6.85!
        Me.SumofValue2.Name = "SumofValue2"
        Me.SumofValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" & _
            "t-align: right; ddo-char-set: 0"
        Me.SumofValue2.SummaryGroup = "Section1"
        Me.SumofValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofValue2.Text = "Sum ({tblInvSyn.Value})"
        Me.SumofValue2.Top = 0.09375!
        Me.SumofValue2.Width = 0.9000001!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.8229167!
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
        Me.CoName1.Width = 7.666667!
        '
        'Text8
        '
        Me.Text8.DataField = "=param:ReportPara"
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.083!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "{?ReportPara}"
        Me.Text8.Top = 0.3333333!
        Me.Text8.Width = 7.667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.667001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.186!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.622!
        Me.Label1.Width = 1.0!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.236!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.622!
        Me.Label2.Width = 1.804!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.095!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label3.Text = "Available"
        Me.Label3.Top = 0.622!
        Me.Label3.Width = 0.6880001!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.822!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label4.Text = "Allocated"
        Me.Label4.Top = 0.622!
        Me.Label4.Width = 0.6869998!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.559!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label5.Text = "On Hand"
        Me.Label5.Top = 0.622!
        Me.Label5.Width = 0.6339998!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.98!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label6.Text = "Unit Cost"
        Me.Label6.Top = 0.622!
        Me.Label6.Width = 0.82!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.85!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label7.Text = "Value"
        Me.Label7.Top = 0.622!
        Me.Label7.Width = 0.9!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 5.243!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label8.Text = "Manufacture"
        Me.Label8.Top = 0.622!
        Me.Label8.Width = 0.6869998!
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
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right"
        Me.Text14.Text = "Powered by Fabrikam Systems® - ©2017 (www.fabrikam.example)" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 7.667001!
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
        Me.GroupNameGrouping1.Left = 0!
        Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
        Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-" & _
            "align: left; ddo-char-set: 0"
        Me.GroupNameGrouping1.Text = "GroupName Grouping"
        Me.GroupNameGrouping1.Top = 0!
        Me.GroupNameGrouping1.Width = 7.75!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameLocName1})
        Me.GroupHeaderSection1.DataField = "LocName"
        Me.GroupHeaderSection1.Height = 0.15!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameLocName1
        '
        Me.GroupNameLocName1.CanGrow = False
        Me.GroupNameLocName1.DataField = "LocName"
        Me.GroupNameLocName1.Height = 0.15!
        Me.GroupNameLocName1.Left = 0.083!
        Me.GroupNameLocName1.Name = "GroupNameLocName1"
        Me.GroupNameLocName1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" & _
            "align: left"
        Me.GroupNameLocName1.Text = "GroupName LocName"
        Me.GroupNameLocName1.Top = 0.025!
        Me.GroupNameLocName1.Width = 7.667!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAvailable1, Me.SumofAllocated1, Me.SumofOnHand1, Me.SumofUnitCost1, Me.SumofValue1, Me.SumofManufacture1})
        Me.GroupFooterSection1.Height = 0.2881944!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofAvailable1
        '
        Me.SumofAvailable1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAvailable1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAvailable1.CanGrow = False
        Me.SumofAvailable1.DataField = "Available"
        Me.SumofAvailable1.Height = 0.1597222!
        Me.SumofAvailable1.Left = 3.095!
        Me.SumofAvailable1.Name = "SumofAvailable1"
        Me.SumofAvailable1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" & _
            "t-align: right; ddo-char-set: 0"
        Me.SumofAvailable1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAvailable1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAvailable1.Text = "Sum ({tblInvSyn.Available}, {tblInvSyn.LocName})"
        Me.SumofAvailable1.Top = 0.08333334!
        Me.SumofAvailable1.Width = 0.6880002!
        '
        'SumofAllocated1
        '
        Me.SumofAllocated1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAllocated1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAllocated1.CanGrow = False
        Me.SumofAllocated1.DataField = "Allocated"
        Me.SumofAllocated1.Height = 0.1597222!
        Me.SumofAllocated1.Left = 3.822!
        Me.SumofAllocated1.Name = "SumofAllocated1"
        Me.SumofAllocated1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" & _
            "t-align: right; ddo-char-set: 0"
        Me.SumofAllocated1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAllocated1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAllocated1.Text = "Sum ({tblInvSyn.Allocated}, {tblInvSyn.LocName})"
        Me.SumofAllocated1.Top = 0.08333334!
        Me.SumofAllocated1.Width = 0.687!
        '
        'SumofOnHand1
        '
        Me.SumofOnHand1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOnHand1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOnHand1.CanGrow = False
        Me.SumofOnHand1.DataField = "OnHand"
        Me.SumofOnHand1.Height = 0.1597222!
        Me.SumofOnHand1.Left = 4.559!
        Me.SumofOnHand1.Name = "SumofOnHand1"
        Me.SumofOnHand1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" & _
            "t-align: right; ddo-char-set: 0"
        Me.SumofOnHand1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofOnHand1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOnHand1.Text = "Sum ({tblInvSyn.OnHand}, {tblInvSyn.LocName})"
        Me.SumofOnHand1.Top = 0.08333334!
        Me.SumofOnHand1.Width = 0.6340003!
        '
        'SumofUnitCost1
        '
        Me.SumofUnitCost1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofUnitCost1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofUnitCost1.CanGrow = False
        Me.SumofUnitCost1.DataField = "UnitCost"
        Me.SumofUnitCost1.Height = 0.1597222!
        Me.SumofUnitCost1.Left = 5.98!
        Me.SumofUnitCost1.Name = "SumofUnitCost1"
        Me.SumofUnitCost1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" & _
            "t-align: right; ddo-char-set: 0"
        Me.SumofUnitCost1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofUnitCost1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofUnitCost1.Text = "Sum ({tblInvSyn.UnitCost}, {tblInvSyn.LocName})"
        Me.SumofUnitCost1.Top = 0.08333334!
        Me.SumofUnitCost1.Width = 0.8199997!
        '
        'SumofValue1
        '
        Me.SumofValue1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofValue1.CanGrow = False
        Me.SumofValue1.DataField = "Value"
        Me.SumofValue1.Height = 0.1597222!
        Me.SumofValue1.Left = 6.85!
        Me.SumofValue1.Name = "SumofValue1"
        Me.SumofValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" & _
            "t-align: right; ddo-char-set: 0"
        Me.SumofValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofValue1.Text = "Sum ({tblInvSyn.Value}, {tblInvSyn.LocName})"
        Me.SumofValue1.Top = 0.08333334!
        Me.SumofValue1.Width = 0.9000001!
        '
        'SumofManufacture1
        '
        Me.SumofManufacture1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofManufacture1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofManufacture1.CanGrow = False
        Me.SumofManufacture1.DataField = "Manufacture"
        Me.SumofManufacture1.Height = 0.1597222!
        Me.SumofManufacture1.Left = 5.243!
        Me.SumofManufacture1.Name = "SumofManufacture1"
        Me.SumofManufacture1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" & _
            "t-align: right; ddo-char-set: 0"
        Me.SumofManufacture1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofManufacture1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofManufacture1.Text = "Sum ({tblInvSyn.Manufacture}, {tblInvSyn.LocName})"
        Me.SumofManufacture1.Top = 0.083!
        Me.SumofManufacture1.Width = 0.6870002!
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
        'ReportPara
        '
        Me.ReportPara.DefaultValue = ""
        Me.ReportPara.Key = "ReportPara"
        Me.ReportPara.Prompt = Nothing
        Me.ReportPara.PromptUser = False
        Me.ReportPara.QueryCreated = False
        Me.ReportPara.Tag = Nothing
        Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'DsInvSynSum1
        '
        Me.DsInvSynSum1.DataSetName = "dsInvSynSum"
        Me.DsInvSynSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ShowSerialLot
        '
        Me.ShowSerialLot.DefaultValue = "False"
        Me.ShowSerialLot.Key = "ShowSerialLot"
        Me.ShowSerialLot.Prompt = Nothing
        Me.ShowSerialLot.PromptUser = False
        Me.ShowSerialLot.QueryCreated = False
        Me.ShowSerialLot.Tag = Nothing
        Me.ShowSerialLot.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arInvSynSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvSyn"
        Me.DataSource = Me.DsInvSynSum1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1694444!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.ReportFooter, Me.ShowSerialLot})
        Me.PrintWidth = 7.79375!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3_DetailSection1)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-cha" & _
            "r-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Headin" & _
            "g1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "" & _
            "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Headin" & _
            "g3", "Normal"))
        CType(Me.Available1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Allocated1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Manufacture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameLocName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAvailable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAllocated1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofUnitCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofManufacture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvSynSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3_DetailSection1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Available1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Allocated1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Value1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UnitCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameLocName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAvailable1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAllocated1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofUnitCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsInvSynSum1 As NorreLio.PalladiumEnterprise.dsInvSynSum
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SubReport1 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Friend WithEvents ShowSerialLot As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Manufacture1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofManufacture1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
