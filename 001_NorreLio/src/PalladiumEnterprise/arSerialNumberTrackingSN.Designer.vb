Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arSerialNumberTrackingSN
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strUserName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteUpdatedDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Type1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Status1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CustVendName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Quantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents GroupFooterSection5 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofQuantity2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupNamestrLocation2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents strSerialNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2_GroupFooterSection4 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents SerialLotType As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsSerialNumberTracking1 As dsSerialNumberTracking
    Friend WithEvents QtyCalc As GrapeCity.ActiveReports.Data.Field
    Private WithEvents SumofQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As New System.Resources.ResourceManager(GetType(arSerialNumberTrackingSN))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strUserName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteUpdatedDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Type1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Status1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Quantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection4 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection5 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofQuantity2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupNamestrLocation2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.strSerialNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2_GroupFooterSection4 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.SerialLotType = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsSerialNumberTracking1 = New dsSerialNumberTracking()
        Me.QtyCalc = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteUpdatedDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Type1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Status1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuantity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrLocation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strSerialNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsSerialNumberTracking1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strUserName1, Me.dteUpdatedDate1, Me.strDocID1, Me.Type1, Me.Status1, Me.strPartNumber1, Me.strDesc1, Me.CustVendName1, Me.Quantity1, Me.TextBox1})
        Me.Section3.Height = 0.152F
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strUserName1
        '
        Me.strUserName1.CanGrow = False
        Me.strUserName1.DataField = "strUserName"
        Me.strUserName1.Height = 0.15F
        Me.strUserName1.Left = 3.24F
        Me.strUserName1.Name = "strUserName1"
        Me.strUserName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strUserName1.Text = "strUserName"
        Me.strUserName1.Top = 5.960464E-08F
        Me.strUserName1.Width = 1.115F
        '
        'dteUpdatedDate1
        '
        Me.dteUpdatedDate1.CanGrow = False
        Me.dteUpdatedDate1.DataField = "dteUpdatedDate"
        Me.dteUpdatedDate1.Height = 0.15F
        Me.dteUpdatedDate1.Left = 4.394F
        Me.dteUpdatedDate1.Name = "dteUpdatedDate1"
        Me.dteUpdatedDate1.OutputFormat = resources.GetString("dteUpdatedDate1.OutputFormat")
        Me.dteUpdatedDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteUpdatedDate1.Text = "dteUpdatedDate"
        Me.dteUpdatedDate1.Top = 5.960464E-08F
        Me.dteUpdatedDate1.Width = 0.8470001F
        '
        'strDocID1
        '
        Me.strDocID1.CanGrow = False
        Me.strDocID1.DataField = "strDocID"
        Me.strDocID1.Height = 0.15F
        Me.strDocID1.Left = 6.399F
        Me.strDocID1.Name = "strDocID1"
        Me.strDocID1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strDocID1.Text = "strDocID"
        Me.strDocID1.Top = 1.192093E-07F
        Me.strDocID1.Width = 1.15F
        '
        'Type1
        '
        Me.Type1.CanGrow = False
        Me.Type1.DataField = "'= [@Type]"
        Me.Type1.Height = 0.15F
        Me.Type1.Left = 5.282F
        Me.Type1.Name = "Type1"
        Me.Type1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Type1.Text = "'= [@Type]"
        Me.Type1.Top = 5.960464E-08F
        Me.Type1.Width = 1.073001F
        '
        'Status1
        '
        Me.Status1.CanGrow = False
        Me.Status1.DataField = "'= [@Status]"
        Me.Status1.Height = 0.15F
        Me.Status1.Left = 10.992F
        Me.Status1.Name = "Status1"
        Me.Status1.OutputFormat = resources.GetString("Status1.OutputFormat")
        Me.Status1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Status1.Text = "'= [@Status]"
        Me.Status1.Top = 0.002F
        Me.Status1.Visible = False
        Me.Status1.Width = 0.386138F
        '
        'strPartNumber1
        '
        Me.strPartNumber1.CanGrow = False
        Me.strPartNumber1.DataField = "strPartNumber"
        Me.strPartNumber1.Height = 0.146F
        Me.strPartNumber1.Left = 0.31F
        Me.strPartNumber1.Name = "strPartNumber1"
        Me.strPartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strPartNumber1.Text = "strPartNumber"
        Me.strPartNumber1.Top = 0F
        Me.strPartNumber1.Width = 1.221F
        '
        'strDesc1
        '
        Me.strDesc1.CanGrow = False
        Me.strDesc1.DataField = "strDesc"
        Me.strDesc1.Height = 0.15F
        Me.strDesc1.Left = 1.566F
        Me.strDesc1.Name = "strDesc1"
        Me.strDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strDesc1.Text = "strDesc"
        Me.strDesc1.Top = 0.002083333F
        Me.strDesc1.Width = 1.643F
        '
        'CustVendName1
        '
        Me.CustVendName1.CanGrow = False
        Me.CustVendName1.DataField = "CustVendName"
        Me.CustVendName1.Height = 0.15F
        Me.CustVendName1.Left = 7.58F
        Me.CustVendName1.Name = "CustVendName1"
        Me.CustVendName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.CustVendName1.Text = "CustVendName"
        Me.CustVendName1.Top = 1.192093E-07F
        Me.CustVendName1.Width = 1.753F
        '
        'Quantity1
        '
        Me.Quantity1.CanGrow = False
        Me.Quantity1.DataField = "QtyCalc"
        Me.Quantity1.Height = 0.15F
        Me.Quantity1.Left = 9.39F
        Me.Quantity1.Name = "Quantity1"
        Me.Quantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Quantity1.Text = "'= [@Quantity]"
        Me.Quantity1.Top = 0F
        Me.Quantity1.Width = 0.6879997F
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "dteExpiryDate"
        Me.TextBox1.Height = 0.15F
        Me.TextBox1.Left = 10.109F
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.OutputFormat = resources.GetString("TextBox1.OutputFormat")
        Me.TextBox1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.TextBox1.Text = "dteExpiryDate"
        Me.TextBox1.Top = 0F
        Me.TextBox1.Width = 0.8830004F
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778F
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.2208333F
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.Text8, Me.ReportInfo1, Me.Label2, Me.Label7, Me.Label5, Me.Label6, Me.Label4, Me.Label3, Me.Label8, Me.Label1, Me.Label9})
        Me.Section2.Height = 0.93125F
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25F
        Me.CoName1.Left = 0.01388889F
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334F
        Me.CoName1.Width = 11.40511F
        '
        'Text15
        '
        Me.Text15.Height = 0.1534722F
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.01388889F
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "{?SerialLotType}" & vbLf & " Item Tracking Report " & vbLf & "{?StartDate}" & vbLf & " to " & vbLf & "{?FinishDate}"
        Me.Text15.Top = 0.3333333F
        Me.Text15.Width = 11.40511F
        '
        'Text8
        '
        Me.Text8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text8.Height = 0.1458333F
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 9.39F
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Text8.Text = "Quantity"
        Me.Text8.Top = 0.738F
        Me.Text8.Width = 0.6879997F
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167F
        Me.ReportInfo1.Left = 0F
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083F
        Me.ReportInfo1.Width = 11.419F
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1458333F
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 7.580001F
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label2.Text = "Customer / Vendor Name"
        Me.Label2.Top = 0.7380001F
        Me.Label2.Width = 1.753F
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.1458333F
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.399F
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label7.Text = "Document Number"
        Me.Label7.Top = 0.7380001F
        Me.Label7.Width = 1.15F
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1458333F
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.282001F
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label5.Text = "Transaction Type"
        Me.Label5.Top = 0.738F
        Me.Label5.Width = 1.073F
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1458333F
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.394F
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label6.Text = "Updated Date"
        Me.Label6.Top = 0.738F
        Me.Label6.Width = 0.8470003F
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1458333F
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.24F
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label4.Text = "User Name"
        Me.Label4.Top = 0.738F
        Me.Label4.Width = 1.115F
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1458333F
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.31F
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label3.Text = "Part Number"
        Me.Label3.Top = 0.738F
        Me.Label3.Width = 1.221F
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.1458333F
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 1.566F
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label8.Text = "Description"
        Me.Label8.Top = 0.738F
        Me.Label8.Width = 1.643F
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1458333F
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 11.033F
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Label1.Text = "Status"
        Me.Label1.Top = 0.738F
        Me.Label1.Visible = False
        Me.Label1.Width = 0.3859987F
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.1458333F
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 10.109F
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label9.Text = "Expiry Date"
        Me.Label9.Top = 0.738F
        Me.Label9.Width = 0.8830004F
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text10})
        Me.Section5.Height = 0.2809168F
        Me.Section5.Name = "Section5"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167F
        Me.ReportInfo2.Left = 0.014F
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.083F
        Me.ReportInfo2.Width = 11.405F
        '
        'Text10
        '
        Me.Text10.DataField = "=param:ReportFooter"
        Me.Text10.Height = 0.1534722F
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.01399994F
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text10.Text = "Powered by Northwind Systems® - ©2017 (www.reports.example)"
        Me.Text10.Top = 0.083F
        Me.Text10.Width = 11.405F
        '
        'GroupHeaderSection4
        '
        Me.GroupHeaderSection4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrLocation1})
        Me.GroupHeaderSection4.DataField = "strLocation"
        Me.GroupHeaderSection4.Height = 0.2055556F
        Me.GroupHeaderSection4.KeepTogether = True
        Me.GroupHeaderSection4.Name = "GroupHeaderSection4"
        '
        'GroupNamestrLocation1
        '
        Me.GroupNamestrLocation1.CanGrow = False
        Me.GroupNamestrLocation1.DataField = "strLocation"
        Me.GroupNamestrLocation1.Height = 0.1534722F
        Me.GroupNamestrLocation1.Left = 0.01388889F
        Me.GroupNamestrLocation1.Name = "GroupNamestrLocation1"
        Me.GroupNamestrLocation1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-align: left"
        Me.GroupNamestrLocation1.Text = "GroupName strLocation"
        Me.GroupNamestrLocation1.Top = 0.02708333F
        Me.GroupNamestrLocation1.Width = 11.40511F
        '
        'GroupFooterSection5
        '
        Me.GroupFooterSection5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuantity2, Me.GroupNamestrLocation2})
        Me.GroupFooterSection5.Height = 0.3298611F
        Me.GroupFooterSection5.KeepTogether = True
        Me.GroupFooterSection5.Name = "GroupFooterSection5"
        '
        'SumofQuantity2
        '
        Me.SumofQuantity2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofQuantity2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity2.CanGrow = False
        Me.SumofQuantity2.DataField = "QtyCalc"
        Me.SumofQuantity2.Height = 0.15F
        Me.SumofQuantity2.Left = 9.39F
        Me.SumofQuantity2.Name = "SumofQuantity2"
        Me.SumofQuantity2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: right"
        Me.SumofQuantity2.SummaryGroup = "GroupHeaderSection4"
        Me.SumofQuantity2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuantity2.Text = "Sum ({@Quantity}, {tblSerialNumberTracking.strLocation})"
        Me.SumofQuantity2.Top = 0.08333334F
        Me.SumofQuantity2.Width = 0.6879997F
        '
        'GroupNamestrLocation2
        '
        Me.GroupNamestrLocation2.CanGrow = False
        Me.GroupNamestrLocation2.DataField = "strLocation"
        Me.GroupNamestrLocation2.Height = 0.1534722F
        Me.GroupNamestrLocation2.Left = 7.58F
        Me.GroupNamestrLocation2.Name = "GroupNamestrLocation2"
        Me.GroupNamestrLocation2.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-align: right"
        Me.GroupNamestrLocation2.Text = "GroupName strLocation"
        Me.GroupNamestrLocation2.Top = 0.097F
        Me.GroupNamestrLocation2.Width = 1.753F
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strSerialNumber1})
        Me.GroupHeaderSection2.DataField = "strSerialNumber"
        Me.GroupHeaderSection2.Height = 0.2055556F
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'strSerialNumber1
        '
        Me.strSerialNumber1.CanGrow = False
        Me.strSerialNumber1.DataField = "strSerialNumber"
        Me.strSerialNumber1.Height = 0.1534722F
        Me.strSerialNumber1.Left = 0.2083333F
        Me.strSerialNumber1.Name = "strSerialNumber1"
        Me.strSerialNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strSerialNumber1.Text = "strSerialNumber"
        Me.strSerialNumber1.Top = 0.02708333F
        Me.strSerialNumber1.Width = 11.21067F
        '
        'GroupFooterSection2_GroupFooterSection4
        '
        Me.GroupFooterSection2_GroupFooterSection4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuantity1})
        Me.GroupFooterSection2_GroupFooterSection4.Height = 0.28125F
        Me.GroupFooterSection2_GroupFooterSection4.KeepTogether = True
        Me.GroupFooterSection2_GroupFooterSection4.Name = "GroupFooterSection2_GroupFooterSection4"
        '
        'SumofQuantity1
        '
        Me.SumofQuantity1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity1.CanGrow = False
        Me.SumofQuantity1.DataField = "QtyCalc"
        Me.SumofQuantity1.Height = 0.15F
        Me.SumofQuantity1.Left = 9.39F
        Me.SumofQuantity1.Name = "SumofQuantity1"
        Me.SumofQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: right"
        Me.SumofQuantity1.SummaryGroup = "GroupHeaderSection2"
        Me.SumofQuantity1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.None
        Me.SumofQuantity1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuantity1.Text = "Sum ({@Quantity}, {tblSerialNumberTracking.strPartNumber})"
        Me.SumofQuantity1.Top = 0F
        Me.SumofQuantity1.Width = 0.6879997F
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.DataField = "strPartNumber"
        Me.GroupHeaderSection1.Height = 0F
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        Me.GroupHeaderSection1.Visible = False
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.006944478F
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        Me.GroupFooterSection1.Visible = False
        '
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.DataField = "lngID"
        Me.GroupHeaderSection3.Height = 0F
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        Me.GroupHeaderSection3.Visible = False
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Height = 0.006944448F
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
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'SerialLotType
        '
        Me.SerialLotType.DefaultValue = ""
        Me.SerialLotType.Key = "SerialLotType"
        Me.SerialLotType.Prompt = Nothing
        Me.SerialLotType.PromptUser = False
        Me.SerialLotType.QueryCreated = False
        Me.SerialLotType.Tag = Nothing
        Me.SerialLotType.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsSerialNumberTracking1
        '
        Me.DsSerialNumberTracking1.DataSetName = "dsSerialNumberTracking"
        Me.DsSerialNumberTracking1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'QtyCalc
        '
        Me.QtyCalc.DefaultValue = Nothing
        Me.QtyCalc.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.[Double]
        Me.QtyCalc.Formula = "(intStatus =1)?decQty:((intStatus=2)?decQty*-1:0)"
        Me.QtyCalc.Name = "QtyCalc"
        Me.QtyCalc.Tag = Nothing
        '
        'arSerialNumberTrackingSN
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.QtyCalc)
        Me.DataMember = "tblSerialNumberTracking"
        Me.DataSource = Me.DsSerialNumberTracking1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667F
        Me.PageSettings.Margins.Left = 0.1F
        Me.PageSettings.Margins.Right = 0.1F
        Me.PageSettings.Margins.Top = 0.1680555F
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291F
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716F
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate, Me.SerialLotType})
        Me.PrintWidth = 11.41944F
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection4)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2_GroupFooterSection4)
        Me.Sections.Add(Me.GroupFooterSection5)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteUpdatedDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Type1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Status1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustVendName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrLocation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuantity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrLocation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strSerialNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsSerialNumberTracking1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
End Namespace
