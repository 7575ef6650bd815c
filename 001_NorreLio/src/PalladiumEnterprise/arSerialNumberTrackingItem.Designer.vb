Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arSerialNumberTrackingItem
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arSerialNumberTrackingItem))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strUserName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteUpdatedDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Type1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strSerialNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection4 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupNamestrLocation2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofQuantity3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection5 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofQuantity2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strPartNumber2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection2_GroupFooterSection4 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.SerialLotType = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsSerialNumberTracking1 = New NorreLio.PalladiumEnterprise.dsSerialNumberTracking()
        Me.Qtycalc = New GrapeCity.ActiveReports.Data.Field()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteUpdatedDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Type1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strSerialNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrLocation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuantity3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuantity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPartNumber2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsSerialNumberTracking1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strUserName1, Me.dteUpdatedDate1, Me.strDocID1, Me.Type1, Me.strSerialNumber1, Me.CustVendName1, Me.decQty1, Me.TextBox1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strUserName1
        '
        Me.strUserName1.CanGrow = False
        Me.strUserName1.DataField = "strUserName"
        Me.strUserName1.Height = 0.15!
        Me.strUserName1.Left = 2.222!
        Me.strUserName1.Name = "strUserName1"
        Me.strUserName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strUserName1.Text = "strUserName"
        Me.strUserName1.Top = 0!
        Me.strUserName1.Width = 1.417!
        '
        'dteUpdatedDate1
        '
        Me.dteUpdatedDate1.CanGrow = False
        Me.dteUpdatedDate1.DataField = "dteUpdatedDate"
        Me.dteUpdatedDate1.Height = 0.15!
        Me.dteUpdatedDate1.Left = 3.736!
        Me.dteUpdatedDate1.Name = "dteUpdatedDate1"
        Me.dteUpdatedDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteUpdatedDate1.Text = "dteUpdatedDate"
        Me.dteUpdatedDate1.Top = 0!
        Me.dteUpdatedDate1.Width = 0.8570001!
        '
        'strDocID1
        '
        Me.strDocID1.CanGrow = False
        Me.strDocID1.DataField = "strDocID"
        Me.strDocID1.Height = 0.15!
        Me.strDocID1.Left = 6.087!
        Me.strDocID1.Name = "strDocID1"
        Me.strDocID1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strDocID1.Text = "strDocID"
        Me.strDocID1.Top = 0!
        Me.strDocID1.Width = 1.354167!
        '
        'Type1
        '
        Me.Type1.CanGrow = False
        Me.Type1.DataField = "'= [@Type]"
        Me.Type1.Height = 0.15!
        Me.Type1.Left = 4.708333!
        Me.Type1.Name = "Type1"
        Me.Type1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Type1.Text = "'= [@Type]"
        Me.Type1.Top = 0!
        Me.Type1.Width = 1.378472!
        '
        'strSerialNumber1
        '
        Me.strSerialNumber1.CanGrow = False
        Me.strSerialNumber1.DataField = "strSerialNumber"
        Me.strSerialNumber1.Height = 0.15!
        Me.strSerialNumber1.Left = 0.4029999!
        Me.strSerialNumber1.Name = "strSerialNumber1"
        Me.strSerialNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strSerialNumber1.Text = "strSerialNumber"
        Me.strSerialNumber1.Top = 0!
        Me.strSerialNumber1.Width = 1.722!
        '
        'CustVendName1
        '
        Me.CustVendName1.CanGrow = False
        Me.CustVendName1.DataField = "CustVendName"
        Me.CustVendName1.Height = 0.15!
        Me.CustVendName1.Left = 7.472!
        Me.CustVendName1.Name = "CustVendName1"
        Me.CustVendName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.CustVendName1.Text = "CustVendName"
        Me.CustVendName1.Top = 0!
        Me.CustVendName1.Width = 2.039001!
        '
        'decQty1
        '
        Me.decQty1.CanGrow = False
        Me.decQty1.DataField = "decQty"
        Me.decQty1.Height = 0.15!
        Me.decQty1.Left = 9.597!
        Me.decQty1.Name = "decQty1"
        Me.decQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decQty1.Text = "decQty"
        Me.decQty1.Top = 5.960464E-08!
        Me.decQty1.Width = 0.6020002!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "dteExpiryDate"
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 10.251!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.TextBox1.Text = "dteExpiryDate"
        Me.TextBox1.Top = 0!
        Me.TextBox1.Width = 0.7890006!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.Text8, Me.ReportInfo1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label1})
        Me.Section2.Height = 0.93125!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.01388889!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 6.9375!
        '
        'Text15
        '
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.01388889!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "{?SerialLotType}" & Global.Microsoft.VisualBasic.ChrW(10) & " Item Tracking Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text15.Top = 0.3333333!
        Me.Text15.Width = 5.864583!
        '
        'Text8
        '
        Me.Text8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text8.Height = 0.1458333!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 9.597!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Text8.Text = "Quantity"
        Me.Text8.Top = 0.738!
        Me.Text8.Width = 0.6020002!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 8.320001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.551969!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1458333!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 7.472!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label2.Text = "Customer / Vendor Name"
        Me.Label2.Top = 0.738!
        Me.Label2.Width = 2.067001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.DataField = "=param:SerialLotType + ""Number"""
        Me.Label3.Height = 0.1458333!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.4029999!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label3.Text = "{1?SerialLotType} Number"
        Me.Label3.Top = 0.738!
        Me.Label3.Width = 1.722!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1458333!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.222!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label4.Text = "User Name"
        Me.Label4.Top = 0.738!
        Me.Label4.Width = 1.417!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1458333!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.708!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label5.Text = "Transaction Type"
        Me.Label5.Top = 0.738!
        Me.Label5.Width = 1.306!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1458333!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.736!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label6.Text = "Updated Date"
        Me.Label6.Top = 0.738!
        Me.Label6.Width = 0.8570001!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.1458333!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.087!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label7.Text = "Document Number"
        Me.Label7.Top = 0.738!
        Me.Label7.Width = 1.319!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1458333!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 10.251!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Label1.Text = "Expiry Date"
        Me.Label1.Top = 0.738!
        Me.Label1.Width = 0.7890006!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text10, Me.ReportInfo2})
        Me.Section5.Height = 0.2729167!
        Me.Section5.Name = "Section5"
        '
        'Text10
        '
        Me.Text10.DataField = "=param:ReportFooter"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 7.206222!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text10.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text10.Top = 0.08333335!
        Me.Text10.Width = 3.833333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.291!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0!
        Me.ReportInfo2.Width = 2.551969!
        '
        'GroupHeaderSection4
        '
        Me.GroupHeaderSection4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrLocation1})
        Me.GroupHeaderSection4.DataField = "strLocation"
        Me.GroupHeaderSection4.Height = 0.2055556!
        Me.GroupHeaderSection4.KeepTogether = True
        Me.GroupHeaderSection4.Name = "GroupHeaderSection4"
        '
        'GroupNamestrLocation1
        '
        Me.GroupNamestrLocation1.CanGrow = False
        Me.GroupNamestrLocation1.DataField = "strLocation"
        Me.GroupNamestrLocation1.Height = 0.1534722!
        Me.GroupNamestrLocation1.Left = 0.01388889!
        Me.GroupNamestrLocation1.Name = "GroupNamestrLocation1"
        Me.GroupNamestrLocation1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNamestrLocation1.Text = "GroupName strLocation"
        Me.GroupNamestrLocation1.Top = 0.02777778!
        Me.GroupNamestrLocation1.Width = 3.822917!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrLocation2, Me.SumofQuantity3})
        Me.GroupFooterSection1.Height = 0.2152777!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'GroupNamestrLocation2
        '
        Me.GroupNamestrLocation2.CanGrow = False
        Me.GroupNamestrLocation2.DataField = "strLocation"
        Me.GroupNamestrLocation2.Height = 0.1534722!
        Me.GroupNamestrLocation2.Left = 4.707667!
        Me.GroupNamestrLocation2.Name = "GroupNamestrLocation2"
        Me.GroupNamestrLocation2.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: right"
        Me.GroupNamestrLocation2.Text = "GroupName strLocation"
        Me.GroupNamestrLocation2.Top = 0.04294445!
        Me.GroupNamestrLocation2.Width = 4.583333!
        '
        'SumofQuantity3
        '
        Me.SumofQuantity3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofQuantity3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity3.CanGrow = False
        Me.SumofQuantity3.DataField = "decQty"
        Me.SumofQuantity3.Height = 0.15!
        Me.SumofQuantity3.Left = 9.411!
        Me.SumofQuantity3.Name = "SumofQuantity3"
        Me.SumofQuantity3.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: right"
        Me.SumofQuantity3.SummaryGroup = "GroupHeaderSection4"
        Me.SumofQuantity3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuantity3.Text = "Sum ({tblSerialNumberTracking.decQty}, {tblSerialNumberTracking.strLocation})"
        Me.SumofQuantity3.Top = 0.043!
        Me.SumofQuantity3.Width = 0.7877207!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text3})
        Me.GroupHeaderSection1.DataField = "strPartNumber"
        Me.GroupHeaderSection1.Height = 0.2055556!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text3
        '
        Me.Text3.DataField = "= +strPartNumber + """ & Global.Microsoft.VisualBasic.ChrW(10) & " - "" + strDesc"
        Me.Text3.Height = 0.1534722!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.2083333!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text3.Text = "{tblSerialNumberTracking.strPartNumber}" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblSerialNumberTracking.strDesc}"
        Me.Text3.Top = 0.03333334!
        Me.Text3.Width = 8.291667!
        '
        'GroupFooterSection5
        '
        Me.GroupFooterSection5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuantity2, Me.strPartNumber2})
        Me.GroupFooterSection5.Height = 0.204861!
        Me.GroupFooterSection5.KeepTogether = True
        Me.GroupFooterSection5.Name = "GroupFooterSection5"
        '
        'SumofQuantity2
        '
        Me.SumofQuantity2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity2.CanGrow = False
        Me.SumofQuantity2.DataField = "decQty"
        Me.SumofQuantity2.Height = 0.15!
        Me.SumofQuantity2.Left = 9.411!
        Me.SumofQuantity2.Name = "SumofQuantity2"
        Me.SumofQuantity2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: right"
        Me.SumofQuantity2.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQuantity2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuantity2.Text = "Sum ({tblSerialNumberTracking.decQty}, {tblSerialNumberTracking.strPartNumber})"
        Me.SumofQuantity2.Top = 0.035!
        Me.SumofQuantity2.Width = 0.7877207!
        '
        'strPartNumber2
        '
        Me.strPartNumber2.CanGrow = False
        Me.strPartNumber2.DataField = "strPartNumber"
        Me.strPartNumber2.Height = 0.1534722!
        Me.strPartNumber2.Left = 5.291!
        Me.strPartNumber2.Name = "strPartNumber2"
        Me.strPartNumber2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.strPartNumber2.Text = "strPartNumber"
        Me.strPartNumber2.Top = 0.028!
        Me.strPartNumber2.Width = 4.0!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.DataField = "strSerialNumber"
        Me.GroupHeaderSection2.Height = 0.0!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        Me.GroupHeaderSection2.Visible = False
        '
        'GroupFooterSection2_GroupFooterSection4
        '
        Me.GroupFooterSection2_GroupFooterSection4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuantity1})
        Me.GroupFooterSection2_GroupFooterSection4.Height = 0.2916666!
        Me.GroupFooterSection2_GroupFooterSection4.KeepTogether = True
        Me.GroupFooterSection2_GroupFooterSection4.Name = "GroupFooterSection2_GroupFooterSection4"
        '
        'SumofQuantity1
        '
        Me.SumofQuantity1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity1.CanGrow = False
        Me.SumofQuantity1.DataField = "decQty"
        Me.SumofQuantity1.Height = 0.15!
        Me.SumofQuantity1.Left = 9.411223!
        Me.SumofQuantity1.Name = "SumofQuantity1"
        Me.SumofQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: right"
        Me.SumofQuantity1.SummaryGroup = "GroupHeaderSection2"
        Me.SumofQuantity1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.None
        Me.SumofQuantity1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuantity1.Text = "Sum ({tblSerialNumberTracking.decQty}, {tblSerialNumberTracking.strPartNumber})"
        Me.SumofQuantity1.Top = 0!
        Me.SumofQuantity1.Width = 0.7877207!
        '
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.DataField = "lngID"
        Me.GroupHeaderSection3.Height = 0.0!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        Me.GroupHeaderSection3.Visible = False
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Height = 0.01041666!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        Me.GroupFooterSection3.Visible = False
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
        'SerialLotType
        '
        Me.SerialLotType.DefaultValue = ""
        Me.SerialLotType.Key = "SerialLotType"
        Me.SerialLotType.Prompt = Nothing
        Me.SerialLotType.PromptUser = False
        Me.SerialLotType.QueryCreated = False
        Me.SerialLotType.Tag = Nothing
        Me.SerialLotType.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'DsSerialNumberTracking1
        '
        Me.DsSerialNumberTracking1.DataSetName = "dsSerialNumberTracking"
        Me.DsSerialNumberTracking1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Qtycalc
        '
        Me.Qtycalc.DefaultValue = Nothing
        Me.Qtycalc.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Double
        Me.Qtycalc.Formula = "(intStatus =1)?decQty:((intStatus=2)?decQty*-1:0)"
        Me.Qtycalc.Name = "Qtycalc"
        Me.Qtycalc.Tag = Nothing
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
        'arSerialNumberTrackingItem
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Qtycalc)
        Me.DataMember = "tblSerialNumberTracking"
        Me.DataSource = Me.DsSerialNumberTracking1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1680555!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.SerialLotType, Me.StartDate, Me.FinishDate, Me.ReportPara})
        Me.PrintWidth = 11.13819!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection4)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.GroupFooterSection2_GroupFooterSection4)
        Me.Sections.Add(Me.GroupFooterSection5)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size:" &
            " 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Norm" &
            "al"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading" &
            "2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Norm" &
            "al"))
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteUpdatedDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Type1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strSerialNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustVendName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrLocation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrLocation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuantity3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuantity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPartNumber2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsSerialNumberTracking1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strUserName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteUpdatedDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Type1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strSerialNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CustVendName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection4 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupNamestrLocation2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofQuantity3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection5 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofQuantity2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strPartNumber2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2_GroupFooterSection4 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents SerialLotType As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsSerialNumberTracking1 As NorreLio.PalladiumEnterprise.dsSerialNumberTracking
    Friend WithEvents Qtycalc As GrapeCity.ActiveReports.Data.Field
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents SumofQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
