Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Partial Class arSerialNumberTrackingItemNew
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arSerialNumberTrackingItemNew))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strUserName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteUpdatedDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Type1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strSerialNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecLevelZeroQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecLevelOneQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.SerialLotType = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Qtycalc = New GrapeCity.ActiveReports.Data.Field()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.txtstrReference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeader2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.txtstrPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsSerialNumberTrackingNew1 = New NorreLio.PalladiumEnterprise.dsSerialNumberTrackingNew()
        Me.GroupHeader3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooter3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteUpdatedDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Type1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strSerialNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecLevelZeroQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecLevelOneQty1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtstrReference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsSerialNumberTrackingNew1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox6, Me.strUserName1, Me.dteUpdatedDate1, Me.strDocID1, Me.Type1, Me.strSerialNumber1, Me.CustVendName1, Me.TextBox1, Me.txtdecLevelZeroQty1, Me.txtdecLevelOneQty1})
        Me.Section3.Height = 0.2!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'TextBox6
        '
        Me.TextBox6.DataField = "strSerialNumber"
        Me.TextBox6.Height = 0.15!
        Me.TextBox6.Left = 0.7360001!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-" & _
            "space: inherit; ddo-wrap-mode: inherit"
        Me.TextBox6.Text = "strSerialNumber"
        Me.TextBox6.Top = 0.0!
        Me.TextBox6.Width = 1.243!
        '
        'strUserName1
        '
        Me.strUserName1.CanGrow = False
        Me.strUserName1.DataField = "strUserName"
        Me.strUserName1.Height = 0.15!
        Me.strUserName1.Left = 2.021!
        Me.strUserName1.Name = "strUserName1"
        Me.strUserName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strUserName1.Text = "strUserName"
        Me.strUserName1.Top = 0.0!
        Me.strUserName1.Width = 1.218!
        '
        'dteUpdatedDate1
        '
        Me.dteUpdatedDate1.CanGrow = False
        Me.dteUpdatedDate1.DataField = "dteUpdatedDate"
        Me.dteUpdatedDate1.Height = 0.15!
        Me.dteUpdatedDate1.Left = 3.271!
        Me.dteUpdatedDate1.Name = "dteUpdatedDate1"
        Me.dteUpdatedDate1.OutputFormat = resources.GetString("dteUpdatedDate1.OutputFormat")
        Me.dteUpdatedDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteUpdatedDate1.Text = "dteUpdatedDate"
        Me.dteUpdatedDate1.Top = 0.0!
        Me.dteUpdatedDate1.Width = 0.826!
        '
        'strDocID1
        '
        Me.strDocID1.CanGrow = False
        Me.strDocID1.DataField = "strDocID"
        Me.strDocID1.Height = 0.15!
        Me.strDocID1.Left = 5.523!
        Me.strDocID1.Name = "strDocID1"
        Me.strDocID1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strDocID1.Text = "strDocID"
        Me.strDocID1.Top = 5.960464E-08!
        Me.strDocID1.Width = 1.077001!
        '
        'Type1
        '
        Me.Type1.CanGrow = False
        Me.Type1.DataField = "'= [@Type]"
        Me.Type1.Height = 0.15!
        Me.Type1.Left = 4.148!
        Me.Type1.Name = "Type1"
        Me.Type1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Type1.Text = "'= [@Type]"
        Me.Type1.Top = 0.0!
        Me.Type1.Width = 1.346!
        '
        'strSerialNumber1
        '
        Me.strSerialNumber1.CanGrow = False
        Me.strSerialNumber1.DataField = "strSerialNumber"
        Me.strSerialNumber1.Height = 0.15!
        Me.strSerialNumber1.Left = 0.7360001!
        Me.strSerialNumber1.Name = "strSerialNumber1"
        Me.strSerialNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strSerialNumber1.Text = "strSerialNumber"
        Me.strSerialNumber1.Top = 0.0!
        Me.strSerialNumber1.Width = 1.243!
        '
        'CustVendName1
        '
        Me.CustVendName1.CanGrow = False
        Me.CustVendName1.DataField = "CustVendName"
        Me.CustVendName1.Height = 0.15!
        Me.CustVendName1.Left = 6.642!
        Me.CustVendName1.Name = "CustVendName1"
        Me.CustVendName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.CustVendName1.Text = "CustVendName"
        Me.CustVendName1.Top = 0.0!
        Me.CustVendName1.Width = 1.99!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "dteExpiryDate"
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 10.282!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.OutputFormat = resources.GetString("TextBox1.OutputFormat")
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.TextBox1.Text = "dteExpiryDate"
        Me.TextBox1.Top = 0.0!
        Me.TextBox1.Width = 0.8210001!
        '
        'txtdecLevelZeroQty1
        '
        Me.txtdecLevelZeroQty1.DataField = "decLevelZeroQty"
        Me.txtdecLevelZeroQty1.Height = 0.15!
        Me.txtdecLevelZeroQty1.Left = 9.503!
        Me.txtdecLevelZeroQty1.Name = "txtdecLevelZeroQty1"
        Me.txtdecLevelZeroQty1.OutputFormat = resources.GetString("txtdecLevelZeroQty1.OutputFormat")
        Me.txtdecLevelZeroQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.txtdecLevelZeroQty1.Text = "txtdecLevelZeroQty1"
        Me.txtdecLevelZeroQty1.Top = 0.0!
        Me.txtdecLevelZeroQty1.Width = 0.7480001!
        '
        'txtdecLevelOneQty1
        '
        Me.txtdecLevelOneQty1.DataField = "decLevelOneQty"
        Me.txtdecLevelOneQty1.Height = 0.15!
        Me.txtdecLevelOneQty1.Left = 8.68!
        Me.txtdecLevelOneQty1.Name = "txtdecLevelOneQty1"
        Me.txtdecLevelOneQty1.OutputFormat = resources.GetString("txtdecLevelOneQty1.OutputFormat")
        Me.txtdecLevelOneQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.txtdecLevelOneQty1.Text = "txtdecLevelOneQty1"
        Me.txtdecLevelOneQty1.Top = 0.0!
        Me.txtdecLevelOneQty1.Width = 0.7709999!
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
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
            "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 11.08911!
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
        Me.Text15.Width = 11.08911!
        '
        'Text8
        '
        Me.Text8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text8.Height = 0.1458333!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 9.503!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Text8.Text = "Quantity"
        Me.Text8.Top = 0.738!
        Me.Text8.Width = 0.7480001!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.01399994!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.089!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1458333!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 6.642!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label2.Text = "Customer / Vendor Name"
        Me.Label2.Top = 0.738!
        Me.Label2.Width = 1.99!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.DataField = "=param:SerialLotType + ""Number"""
        Me.Label3.Height = 0.1458333!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.7360001!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label3.Text = "{1?SerialLotType} Number"
        Me.Label3.Top = 0.738!
        Me.Label3.Width = 1.243!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1458333!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.021!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label4.Text = "User Name"
        Me.Label4.Top = 0.738!
        Me.Label4.Width = 1.218!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1458333!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.147667!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label5.Text = "Transaction Type"
        Me.Label5.Top = 0.738!
        Me.Label5.Width = 1.346334!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1458333!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.271!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label6.Text = "Date"
        Me.Label6.Top = 0.738!
        Me.Label6.Width = 0.826!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.1458333!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.523!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label7.Text = "Document Number"
        Me.Label7.Top = 0.738!
        Me.Label7.Width = 1.077!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1458333!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 10.282!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label1.Text = "Expiry Date"
        Me.Label1.Top = 0.738!
        Me.Label1.Width = 0.8210001!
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
        Me.Text10.Left = 0.01399994!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right"
        Me.Text10.Text = "Powered by Contoso Systems - ©2017 (www.contoso.example)"
        Me.Text10.Top = 0.08333335!
        Me.Text10.Width = 11.089!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.014!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.089!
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
        Me.GroupNamestrLocation1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-" & _
            "align: left"
        Me.GroupNamestrLocation1.Text = "GroupName strLocation"
        Me.GroupNamestrLocation1.Top = 0.02777778!
        Me.GroupNamestrLocation1.Width = 11.08911!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrLocation2, Me.SumofQuantity3})
        Me.GroupFooterSection1.Height = 0.2256944!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'GroupNamestrLocation2
        '
        Me.GroupNamestrLocation2.CanGrow = False
        Me.GroupNamestrLocation2.DataField = "strLocation"
        Me.GroupNamestrLocation2.Height = 0.1534722!
        Me.GroupNamestrLocation2.Left = 6.642!
        Me.GroupNamestrLocation2.Name = "GroupNamestrLocation2"
        Me.GroupNamestrLocation2.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-" & _
            "align: right"
        Me.GroupNamestrLocation2.Text = "GroupName strLocation"
        Me.GroupNamestrLocation2.Top = 0.04294445!
        Me.GroupNamestrLocation2.Visible = False
        Me.GroupNamestrLocation2.Width = 2.809!
        '
        'SumofQuantity3
        '
        Me.SumofQuantity3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofQuantity3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity3.CanGrow = False
        Me.SumofQuantity3.DataField = "decLevelZeroQty"
        Me.SumofQuantity3.Height = 0.15!
        Me.SumofQuantity3.Left = 9.503!
        Me.SumofQuantity3.Name = "SumofQuantity3"
        Me.SumofQuantity3.OutputFormat = resources.GetString("SumofQuantity3.OutputFormat")
        Me.SumofQuantity3.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: right"
        Me.SumofQuantity3.SummaryGroup = "GroupHeaderSection4"
        Me.SumofQuantity3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuantity3.Text = "Sum ({tblSerialNumberTracking.decQty}, {tblSerialNumberTracking.strLocation})"
        Me.SumofQuantity3.Top = 0.043!
        Me.SumofQuantity3.Visible = False
        Me.SumofQuantity3.Width = 0.7480001!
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
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtstrReference1})
        Me.GroupHeader1.DataField = "strReference"
        Me.GroupHeader1.Height = 0.2!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'txtstrReference1
        '
        Me.txtstrReference1.DataField = "= +strReference+ """ & Global.Microsoft.VisualBasic.ChrW(10) & " - "" + strDesc"
        Me.txtstrReference1.Height = 0.2!
        Me.txtstrReference1.Left = 0.441!
        Me.txtstrReference1.Name = "txtstrReference1"
        Me.txtstrReference1.Style = "font-size: 9pt; font-weight: bold"
        Me.txtstrReference1.Text = "txtstrReference1"
        Me.txtstrReference1.Top = 0.0!
        Me.txtstrReference1.Width = 10.662!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox2, Me.TextBox3})
        Me.GroupFooter1.Height = 0.28125!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'TextBox2
        '
        Me.TextBox2.CanGrow = False
        Me.TextBox2.DataField = "strReference"
        Me.TextBox2.Height = 0.1534722!
        Me.TextBox2.Left = 6.642!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right"
        Me.TextBox2.SummaryGroup = "GroupHeader1"
        Me.TextBox2.Text = "GroupName strLocation"
        Me.TextBox2.Top = 0.08594446!
        Me.TextBox2.Width = 2.809!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.TextBox3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.CanGrow = False
        Me.TextBox3.DataField = "decLevelZeroQty"
        Me.TextBox3.Height = 0.15!
        Me.TextBox3.Left = 9.503!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.OutputFormat = resources.GetString("TextBox3.OutputFormat")
        Me.TextBox3.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
            "ign: right"
        Me.TextBox3.SummaryGroup = "GroupHeader1"
        Me.TextBox3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox3.Text = "Sum ({tblSerialNumberTracking.decQty}, {tblSerialNumberTracking.strLocation})"
        Me.TextBox3.Top = 0.086!
        Me.TextBox3.Width = 0.7480001!
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtstrPartNumber1})
        Me.GroupHeader2.DataField = "=intLevel + strPartNumber"
        Me.GroupHeader2.Height = 0.2!
        Me.GroupHeader2.KeepTogether = True
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'txtstrPartNumber1
        '
        Me.txtstrPartNumber1.DataField = "= +strPartNumber + """ & Global.Microsoft.VisualBasic.ChrW(10) & " - "" + strDesc"
        Me.txtstrPartNumber1.Height = 0.137!
        Me.txtstrPartNumber1.Left = 0.7360001!
        Me.txtstrPartNumber1.Name = "txtstrPartNumber1"
        Me.txtstrPartNumber1.Style = "font-size: 8pt; font-weight: bold; white-space: inherit; ddo-wrap-mode: inherit"
        Me.txtstrPartNumber1.Text = "txtstrPartNumber1"
        Me.txtstrPartNumber1.Top = 0.0!
        Me.txtstrPartNumber1.Width = 10.367!
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox8, Me.TextBox9})
        Me.GroupFooter2.Height = 0.2604722!
        Me.GroupFooter2.KeepTogether = True
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'TextBox8
        '
        Me.TextBox8.CanGrow = False
        Me.TextBox8.DataField = "strPartNumber"
        Me.TextBox8.Height = 0.1534722!
        Me.TextBox8.Left = 6.642!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right"
        Me.TextBox8.Text = "GroupName strLocation"
        Me.TextBox8.Top = 0.04!
        Me.TextBox8.Width = 2.809!
        '
        'TextBox9
        '
        Me.TextBox9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.TextBox9.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox9.CanGrow = False
        Me.TextBox9.DataField = "decLevelOneQty"
        Me.TextBox9.Height = 0.15!
        Me.TextBox9.Left = 9.503!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.OutputFormat = resources.GetString("TextBox9.OutputFormat")
        Me.TextBox9.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
            "ign: right"
        Me.TextBox9.SummaryGroup = "GroupHeader2"
        Me.TextBox9.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TextBox9.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox9.Text = "Sum ({tblSerialNumberTracking.decQty}, {tblSerialNumberTracking.strLocation})"
        Me.TextBox9.Top = 0.04!
        Me.TextBox9.Width = 0.7480001!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.TextBox4.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.CanGrow = False
        Me.TextBox4.DataField = "decLevelZeroQty"
        Me.TextBox4.Height = 0.15!
        Me.TextBox4.Left = 9.410999!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.OutputFormat = resources.GetString("TextBox4.OutputFormat")
        Me.TextBox4.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
            "ign: right"
        Me.TextBox4.SummaryGroup = "GroupHeader2"
        Me.TextBox4.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TextBox4.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox4.Text = "Sum ({tblSerialNumberTracking.decQty}, {tblSerialNumberTracking.strLocation})"
        Me.TextBox4.Top = 0.006000001!
        Me.TextBox4.Visible = False
        Me.TextBox4.Width = 0.7877208!
        '
        'TextBox5
        '
        Me.TextBox5.CanGrow = False
        Me.TextBox5.DataField = "strPartNumber"
        Me.TextBox5.Height = 0.1534722!
        Me.TextBox5.Left = 8.352!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right"
        Me.TextBox5.Text = "GroupName strLocation"
        Me.TextBox5.Top = 0.0!
        Me.TextBox5.Visible = False
        Me.TextBox5.Width = 0.9889994!
        '
        'DsSerialNumberTrackingNew1
        '
        Me.DsSerialNumberTrackingNew1.DataSetName = "dsSerialNumberTrackingNew"
        Me.DsSerialNumberTrackingNew1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeader3
        '
        Me.GroupHeader3.Height = 0.0!
        Me.GroupHeader3.Name = "GroupHeader3"
        Me.GroupHeader3.Visible = False
        '
        'GroupFooter3
        '
        Me.GroupFooter3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox4, Me.TextBox5})
        Me.GroupFooter3.Height = 0.0!
        Me.GroupFooter3.Name = "GroupFooter3"
        Me.GroupFooter3.Visible = False
        '
        'arSerialNumberTrackingItemNew
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Qtycalc)
        Me.DataMember = "tblSerialNumberTracking"
        Me.DataSource = Me.DsSerialNumberTrackingNew1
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
        Me.PrintWidth = 11.219!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection4)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.GroupHeader3)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooter3)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" & _
                    "-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set:" & _
                    " 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteUpdatedDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Type1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strSerialNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustVendName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecLevelZeroQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecLevelOneQty1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.txtstrReference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsSerialNumberTrackingNew1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strUserName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteUpdatedDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Type1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strSerialNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CustVendName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents SerialLotType As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Qtycalc As GrapeCity.ActiveReports.Data.Field
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents txtstrReference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeader2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents txtstrPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooter2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsSerialNumberTrackingNew1 As dsSerialNumberTrackingNew
    Friend WithEvents txtdecLevelZeroQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecLevelOneQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
End Class
End Namespace
