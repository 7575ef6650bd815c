Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCustStatSales
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustStatSales))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoAddress11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoAddress21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox16 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoPhone12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox15 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoFax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoEmail1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoCK2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox14 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoVAT2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAsAt = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtToDetails = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAccountNo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.TextBox20 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtFromDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtToDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox17 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox18 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox19 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox28 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Picture1 = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtReference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtInvItem1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPriceEach1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox22 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox23 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox24 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox25 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox26 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox27 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPeriod1Amt1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPeriod2Amt1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPeriod3Amt1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPeriod4Amt1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPeriod5Amt1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalDue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoAddress1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoAddress2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoCity = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoProvince = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPostal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPhone1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPhone2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoFax = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoEmail = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoCK = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoVAT = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.AsAt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsCustStatSales1 = New NorreLio.PalladiumEnterprise.dsCustStatSales()
        Me.FromDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ToDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period1Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period2Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period3Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period4Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period5Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.TotalDue = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.TextBox2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCoName1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCoAddress11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCoAddress21,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox16,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCoPhone12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCoFax1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCoEmail1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox13,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCoCK2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCoVAT2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtAsAt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtToDetails,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtAccountNo,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox20,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtFromDate1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox21,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtToDate1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox17,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox18,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox19,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox28,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Picture1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDocNumber1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtReference1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInvItem1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDescription1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPriceEach1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtAmountTotal1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox22,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox23,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox24,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox25,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox26,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TextBox27,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPeriod1Amt1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPeriod2Amt1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPeriod3Amt1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPeriod4Amt1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPeriod5Amt1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTotalDue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DsCustStatSales1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox2, Me.txtCoName1, Me.txtCoAddress11, Me.txtCoAddress21, Me.TextBox16, Me.txtCoPhone12, Me.TextBox15, Me.TextBox11, Me.txtCoFax1, Me.TextBox12, Me.txtCoEmail1, Me.TextBox13, Me.txtCoCK2, Me.TextBox14, Me.txtCoVAT2, Me.TextBox9, Me.txtAsAt, Me.TextBox10, Me.ReportInfo1, Me.TextBox1, Me.txtToDetails, Me.TextBox5, Me.txtAccountNo, Me.TextBox4, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.TextBox20, Me.txtFromDate1, Me.TextBox21, Me.txtToDate1, Me.TextBox3, Me.TextBox17, Me.TextBox18, Me.TextBox19, Me.TextBox28, Me.Picture1})
        Me.PageHeader1.Height = 3.458333!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.252!
        Me.TextBox2.Left = 5.585!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 15.75pt; font-weight: bold; text-align: right"
        Me.TextBox2.Text = "SALES STATEMENT"
        Me.TextBox2.Top = 0.046!
        Me.TextBox2.Width = 2.129!
        '
        'txtCoName1
        '
        Me.txtCoName1.DataField = "param:CoName"
        Me.txtCoName1.Height = 0.252!
        Me.txtCoName1.Left = 0.08800001!
        Me.txtCoName1.Name = "txtCoName1"
        Me.txtCoName1.Style = "font-size: 11pt; font-weight: bold"
        Me.txtCoName1.Text = "CoName"
        Me.txtCoName1.Top = 0.046!
        Me.txtCoName1.Width = 3.454!
        '
        'txtCoAddress11
        '
        Me.txtCoAddress11.DataField = "param:CoAddress1"
        Me.txtCoAddress11.Height = 0.169!
        Me.txtCoAddress11.Left = 0.08800001!
        Me.txtCoAddress11.Name = "txtCoAddress11"
        Me.txtCoAddress11.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress11.Text = "CoAddress1"
        Me.txtCoAddress11.Top = 0.298!
        Me.txtCoAddress11.Width = 3.454!
        '
        'txtCoAddress21
        '
        Me.txtCoAddress21.DataField = "param:CoAddress2"
        Me.txtCoAddress21.Height = 0.169!
        Me.txtCoAddress21.Left = 0.097!
        Me.txtCoAddress21.Name = "txtCoAddress21"
        Me.txtCoAddress21.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress21.Text = "CoAddress2"
        Me.txtCoAddress21.Top = 0.467!
        Me.txtCoAddress21.Width = 3.445!
        '
        'TextBox16
        '
        Me.TextBox16.Height = 0.169!
        Me.TextBox16.Left = 0.089!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox16.Text = "{CoCity} {CoProvince} {CoPostal}"
        Me.TextBox16.Top = 0.636!
        Me.TextBox16.Width = 3.453!
        '
        'txtCoPhone12
        '
        Me.txtCoPhone12.DataField = "param:CoPhone1"
        Me.txtCoPhone12.Height = 0.169!
        Me.txtCoPhone12.Left = 0.09200001!
        Me.txtCoPhone12.Name = "txtCoPhone12"
        Me.txtCoPhone12.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoPhone12.Text = "CoPhone1"
        Me.txtCoPhone12.Top = 0.8049999!
        Me.txtCoPhone12.Width = 0.874!
        '
        'TextBox15
        '
        Me.TextBox15.DataField = "param:CoPhone2"
        Me.TextBox15.Height = 0.169!
        Me.TextBox15.Left = 0.9630001!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox15.Text = "CoPhone2"
        Me.TextBox15.Top = 0.8049999!
        Me.TextBox15.Width = 0.8860002!
        '
        'TextBox11
        '
        Me.TextBox11.Height = 0.169!
        Me.TextBox11.Left = 1.849!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox11.Text = "Fax : "
        Me.TextBox11.Top = 0.8049999!
        Me.TextBox11.Width = 1.693!
        '
        'txtCoFax1
        '
        Me.txtCoFax1.DataField = "param:CoFax"
        Me.txtCoFax1.Height = 0.169!
        Me.txtCoFax1.Left = 2.193!
        Me.txtCoFax1.Name = "txtCoFax1"
        Me.txtCoFax1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoFax1.Text = "CoFax"
        Me.txtCoFax1.Top = 0.8049999!
        Me.txtCoFax1.Width = 1.349001!
        '
        'TextBox12
        '
        Me.TextBox12.Height = 0.1690001!
        Me.TextBox12.Left = 0.093!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox12.Text = "Email :"
        Me.TextBox12.Top = 0.978!
        Me.TextBox12.Width = 3.449!
        '
        'txtCoEmail1
        '
        Me.txtCoEmail1.DataField = "param:CoEmail"
        Me.txtCoEmail1.Height = 0.169!
        Me.txtCoEmail1.Left = 0.539!
        Me.txtCoEmail1.Name = "txtCoEmail1"
        Me.txtCoEmail1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoEmail1.Text = "CoEmail"
        Me.txtCoEmail1.Top = 0.978!
        Me.txtCoEmail1.Width = 3.003!
        '
        'TextBox13
        '
        Me.TextBox13.Height = 0.179!
        Me.TextBox13.Left = 0.089!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox13.Text = "Reg : "
        Me.TextBox13.Top = 1.149!
        Me.TextBox13.Width = 3.453!
        '
        'txtCoCK2
        '
        Me.txtCoCK2.DataField = "param:CoCK"
        Me.txtCoCK2.Height = 0.179!
        Me.txtCoCK2.Left = 0.449!
        Me.txtCoCK2.Name = "txtCoCK2"
        Me.txtCoCK2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoCK2.Text = "CoCK"
        Me.txtCoCK2.Top = 1.149!
        Me.txtCoCK2.Width = 1.4!
        '
        'TextBox14
        '
        Me.TextBox14.Height = 0.179!
        Me.TextBox14.Left = 1.849!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox14.Text = "VAT :"
        Me.TextBox14.Top = 1.149!
        Me.TextBox14.Width = 1.693!
        '
        'txtCoVAT2
        '
        Me.txtCoVAT2.DataField = "param:CoVAT"
        Me.txtCoVAT2.Height = 0.179!
        Me.txtCoVAT2.Left = 2.193!
        Me.txtCoVAT2.Name = "txtCoVAT2"
        Me.txtCoVAT2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoVAT2.Text = "CoVAT"
        Me.txtCoVAT2.Top = 1.149!
        Me.txtCoVAT2.Width = 1.349!
        '
        'TextBox9
        '
        Me.TextBox9.Height = 0.169!
        Me.TextBox9.Left = 5.585!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox9.Text = "Run Date : "
        Me.TextBox9.Top = 0.467!
        Me.TextBox9.Width = 2.148!
        '
        'txtAsAt
        '
        Me.txtAsAt.DataField = "param:AsAt"
        Me.txtAsAt.Height = 0.169!
        Me.txtAsAt.Left = 6.219!
        Me.txtAsAt.Name = "txtAsAt"
        Me.txtAsAt.OutputFormat = resources.GetString("txtAsAt.OutputFormat")
        Me.txtAsAt.Style = "font-size: 9pt"
        Me.txtAsAt.Text = "txtAsAt"
        Me.txtAsAt.Top = 0.467!
        Me.txtAsAt.Width = 1.495!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.169!
        Me.TextBox10.Left = 5.585!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox10.Text = "Page :"
        Me.TextBox10.Top = 0.9800001!
        Me.TextBox10.Width = 2.146!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.169!
        Me.ReportInfo1.Left = 6.219!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 9pt; text-align: left"
        Me.ReportInfo1.Top = 0.9800001!
        Me.ReportInfo1.Width = 1.495!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.179!
        Me.TextBox1.Left = 1.371!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox1.Text = "To : "
        Me.TextBox1.Top = 1.47!
        Me.TextBox1.Width = 2.531!
        '
        'txtToDetails
        '
        Me.txtToDetails.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtToDetails.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Dot
        Me.txtToDetails.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtToDetails.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Dot
        Me.txtToDetails.CanShrink = true
        Me.txtToDetails.Height = 1.023!
        Me.txtToDetails.Left = 1.371!
        Me.txtToDetails.Name = "txtToDetails"
        Me.txtToDetails.Style = "font-size: 9pt"
        Me.txtToDetails.Text = "{strCustDesc}"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"{strStreet1}"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"{strStreet" & _ 
    "2}"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"{strCity}"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"{strProvince}"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"{strPostal}"
        Me.txtToDetails.Top = 1.642!
        Me.txtToDetails.Width = 2.531!
        '
        'TextBox5
        '
        Me.TextBox5.Height = 0.2!
        Me.TextBox5.Left = 0.079!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox5.Text = "Account Number :"
        Me.TextBox5.Top = 2.846!
        Me.TextBox5.Width = 7.635!
        '
        'txtAccountNo
        '
        Me.txtAccountNo.DataField = "strParentCust"
        Me.txtAccountNo.Height = 0.2!
        Me.txtAccountNo.Left = 1.371!
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Style = "font-size: 9pt; text-align: left"
        Me.txtAccountNo.Text = "Accnt Number"
        Me.txtAccountNo.Top = 2.846!
        Me.txtAccountNo.Width = 6.343!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.3260002!
        Me.TextBox4.Left = 0.074!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "background-color: Silver; font-size: 8.25pt"
        Me.TextBox4.Text = Nothing
        Me.TextBox4.Top = 3.123!
        Me.TextBox4.Width = 7.645!
        '
        'TextBox6
        '
        Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox6.Height = 0.2!
        Me.TextBox6.Left = 0.1330001!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-size: 8.25pt; font-weight: bold; text-decoration: none"
        Me.TextBox6.Text = "Date"
        Me.TextBox6.Top = 3.186!
        Me.TextBox6.Width = 0.7699999!
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox7.Height = 0.2!
        Me.TextBox7.Left = 0.966!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 8.25pt; font-weight: bold"
        Me.TextBox7.Text = "Document"
        Me.TextBox7.Top = 3.186!
        Me.TextBox7.Width = 0.7489999!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox8.Height = 0.2!
        Me.TextBox8.Left = 1.765!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-size: 8.25pt; font-weight: bold"
        Me.TextBox8.Text = "Reference"
        Me.TextBox8.Top = 3.186!
        Me.TextBox8.Width = 0.8660001!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.54!
        Me.CrossSectionLine1.Left = 0.081!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 3.351!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.5420001!
        Me.CrossSectionLine2.Left = 7.72!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 3.345!
        '
        'TextBox20
        '
        Me.TextBox20.Height = 0.169!
        Me.TextBox20.Left = 5.593!
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox20.Text = "From :"
        Me.TextBox20.Top = 0.636!
        Me.TextBox20.Width = 2.14!
        '
        'txtFromDate1
        '
        Me.txtFromDate1.DataField = "param:FromDate"
        Me.txtFromDate1.Height = 0.169!
        Me.txtFromDate1.Left = 6.219!
        Me.txtFromDate1.Name = "txtFromDate1"
        Me.txtFromDate1.Style = "font-size: 9pt; font-weight: normal"
        Me.txtFromDate1.Text = "txtFromDate1"
        Me.txtFromDate1.Top = 0.636!
        Me.txtFromDate1.Width = 1.495!
        '
        'TextBox21
        '
        Me.TextBox21.Height = 0.169!
        Me.TextBox21.Left = 5.587!
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox21.Text = "To :"
        Me.TextBox21.Top = 0.8080001!
        Me.TextBox21.Width = 2.146!
        '
        'txtToDate1
        '
        Me.txtToDate1.DataField = "param:ToDate"
        Me.txtToDate1.Height = 0.169!
        Me.txtToDate1.Left = 6.219!
        Me.txtToDate1.Name = "txtToDate1"
        Me.txtToDate1.Style = "font-size: 9pt"
        Me.txtToDate1.Text = "txtToDate1"
        Me.txtToDate1.Top = 0.8080001!
        Me.txtToDate1.Width = 1.495!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.2!
        Me.TextBox3.Left = 2.667!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8.25pt; font-weight: bold"
        Me.TextBox3.Text = "Item"
        Me.TextBox3.Top = 3.189!
        Me.TextBox3.Width = 0.8749999!
        '
        'TextBox17
        '
        Me.TextBox17.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox17.Height = 0.2!
        Me.TextBox17.Left = 3.583!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Style = "font-size: 8.25pt; font-weight: bold"
        Me.TextBox17.Text = "Description"
        Me.TextBox17.Top = 3.188!
        Me.TextBox17.Width = 1.946!
        '
        'TextBox18
        '
        Me.TextBox18.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox18.Height = 0.2!
        Me.TextBox18.Left = 5.585!
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox18.Text = "Qty"
        Me.TextBox18.Top = 3.187!
        Me.TextBox18.Width = 0.6040002!
        '
        'TextBox19
        '
        Me.TextBox19.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox19.Height = 0.2!
        Me.TextBox19.Left = 6.219!
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox19.Text = "Each"
        Me.TextBox19.Top = 3.188!
        Me.TextBox19.Width = 0.6560001!
        '
        'TextBox28
        '
        Me.TextBox28.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox28.Height = 0.2!
        Me.TextBox28.Left = 6.907001!
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox28.Text = "Total"
        Me.TextBox28.Top = 3.188!
        Me.TextBox28.Width = 0.7599998!
        '
        'Picture1
        '
        Me.Picture1.Height = 0.747!
        Me.Picture1.ImageData = Nothing
        Me.Picture1.Left = 3.583!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Top = 0.0!
        Me.Picture1.Width = 1.516!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtDate1, Me.txtDocNumber1, Me.txtReference1, Me.txtInvItem1, Me.txtDescription1, Me.txtQty1, Me.txtPriceEach1, Me.txtAmountTotal1})
        Me.Detail1.Height = 0.2!
        Me.Detail1.Name = "Detail1"
        '
        'txtDate1
        '
        Me.txtDate1.DataField = "Date"
        Me.txtDate1.Height = 0.179!
        Me.txtDate1.Left = 0.133!
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.OutputFormat = resources.GetString("txtDate1.OutputFormat")
        Me.txtDate1.Style = "font-size: 8.25pt"
        Me.txtDate1.Text = "txtDate1"
        Me.txtDate1.Top = 0.0!
        Me.txtDate1.Width = 0.77!
        '
        'txtDocNumber1
        '
        Me.txtDocNumber1.DataField = "DocNumber"
        Me.txtDocNumber1.Height = 0.179!
        Me.txtDocNumber1.Left = 0.966!
        Me.txtDocNumber1.Name = "txtDocNumber1"
        Me.txtDocNumber1.Style = "font-size: 8.25pt"
        Me.txtDocNumber1.Text = "txtDocNumber1"
        Me.txtDocNumber1.Top = 0.0!
        Me.txtDocNumber1.Width = 0.749!
        '
        'txtReference1
        '
        Me.txtReference1.DataField = "Reference"
        Me.txtReference1.Height = 0.179!
        Me.txtReference1.Left = 1.76!
        Me.txtReference1.Name = "txtReference1"
        Me.txtReference1.Style = "font-size: 8.25pt"
        Me.txtReference1.Text = "txtReference1"
        Me.txtReference1.Top = 0.0!
        Me.txtReference1.Width = 0.8710002!
        '
        'txtInvItem1
        '
        Me.txtInvItem1.DataField = "InvItem"
        Me.txtInvItem1.Height = 0.179!
        Me.txtInvItem1.Left = 2.664!
        Me.txtInvItem1.Name = "txtInvItem1"
        Me.txtInvItem1.Style = "font-size: 8.25pt"
        Me.txtInvItem1.Text = "txtInvItem1"
        Me.txtInvItem1.Top = 2.384186E-07!
        Me.txtInvItem1.Width = 0.8780001!
        '
        'txtDescription1
        '
        Me.txtDescription1.DataField = "Description"
        Me.txtDescription1.Height = 0.179!
        Me.txtDescription1.Left = 3.581!
        Me.txtDescription1.Name = "txtDescription1"
        Me.txtDescription1.Style = "font-size: 8.25pt"
        Me.txtDescription1.Text = "txtDescription1"
        Me.txtDescription1.Top = 0.002000239!
        Me.txtDescription1.Width = 1.948!
        '
        'txtQty1
        '
        Me.txtQty1.DataField = "Qty"
        Me.txtQty1.Height = 0.179!
        Me.txtQty1.Left = 5.585!
        Me.txtQty1.Name = "txtQty1"
        Me.txtQty1.OutputFormat = resources.GetString("txtQty1.OutputFormat")
        Me.txtQty1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtQty1.Text = "txtQty1"
        Me.txtQty1.Top = 0.002!
        Me.txtQty1.Width = 0.6040001!
        '
        'txtPriceEach1
        '
        Me.txtPriceEach1.DataField = "PriceEach"
        Me.txtPriceEach1.Height = 0.179!
        Me.txtPriceEach1.Left = 6.219!
        Me.txtPriceEach1.Name = "txtPriceEach1"
        Me.txtPriceEach1.OutputFormat = resources.GetString("txtPriceEach1.OutputFormat")
        Me.txtPriceEach1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPriceEach1.Text = "txtPriceEach1"
        Me.txtPriceEach1.Top = 0.001!
        Me.txtPriceEach1.Width = 0.656!
        '
        'txtAmountTotal1
        '
        Me.txtAmountTotal1.DataField = "AmountTotal"
        Me.txtAmountTotal1.Height = 0.179!
        Me.txtAmountTotal1.Left = 6.908!
        Me.txtAmountTotal1.Name = "txtAmountTotal1"
        Me.txtAmountTotal1.OutputFormat = resources.GetString("txtAmountTotal1.OutputFormat")
        Me.txtAmountTotal1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtAmountTotal1.Text = "txtAmountTotal1"
        Me.txtAmountTotal1.Top = 0.001!
        Me.txtAmountTotal1.Width = 0.76!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line4, Me.TextBox22, Me.TextBox23, Me.TextBox24, Me.TextBox25, Me.TextBox26, Me.TextBox27, Me.txtPeriod1Amt1, Me.txtPeriod2Amt1, Me.txtPeriod3Amt1, Me.txtPeriod4Amt1, Me.txtPeriod5Amt1, Me.txtTotalDue1, Me.Line5, Me.Text14, Me.Line1})
        Me.PageFooter1.Height = 0.9374999!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Line4
        '
        Me.Line4.Height = 0.001000021!
        Me.Line4.Left = 0.08800001!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.04!
        Me.Line4.Width = 7.636!
        Me.Line4.X1 = 0.08800001!
        Me.Line4.X2 = 7.724!
        Me.Line4.Y1 = 0.04!
        Me.Line4.Y2 = 0.04100002!
        '
        'TextBox22
        '
        Me.TextBox22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ThickSolid
        Me.TextBox22.Height = 0.2!
        Me.TextBox22.Left = 0.133!
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox22.Text = "Last 30 Days"
        Me.TextBox22.Top = 0.06500001!
        Me.TextBox22.Width = 1.184!
        '
        'TextBox23
        '
        Me.TextBox23.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ThickSolid
        Me.TextBox23.DataField = "param:Period2Name"
        Me.TextBox23.Height = 0.2!
        Me.TextBox23.Left = 1.371!
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox23.Text = "31 to 60 Days"
        Me.TextBox23.Top = 0.064!
        Me.TextBox23.Width = 1.26!
        '
        'TextBox24
        '
        Me.TextBox24.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ThickSolid
        Me.TextBox24.DataField = "param:Period3Name"
        Me.TextBox24.Height = 0.2!
        Me.TextBox24.Left = 2.667!
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox24.Text = "61 to 90 Days"
        Me.TextBox24.Top = 0.064!
        Me.TextBox24.Width = 1.198!
        '
        'TextBox25
        '
        Me.TextBox25.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ThickSolid
        Me.TextBox25.DataField = "param:Period4Name"
        Me.TextBox25.Height = 0.2!
        Me.TextBox25.Left = 3.902!
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox25.Text = "91 to 180 Days"
        Me.TextBox25.Top = 0.064!
        Me.TextBox25.Width = 1.198!
        '
        'TextBox26
        '
        Me.TextBox26.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ThickSolid
        Me.TextBox26.DataField = "param:Period5Name"
        Me.TextBox26.Height = 0.2!
        Me.TextBox26.Left = 5.153!
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox26.Text = "180 + Days"
        Me.TextBox26.Top = 0.06500001!
        Me.TextBox26.Width = 1.282!
        '
        'TextBox27
        '
        Me.TextBox27.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ThickSolid
        Me.TextBox27.Height = 0.2!
        Me.TextBox27.Left = 6.476!
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox27.Text = "Total Sales"
        Me.TextBox27.Top = 0.06900001!
        Me.TextBox27.Width = 1.193004!
        '
        'txtPeriod1Amt1
        '
        Me.txtPeriod1Amt1.DataField = "param:Period1Amt"
        Me.txtPeriod1Amt1.Height = 0.2!
        Me.txtPeriod1Amt1.Left = 0.133!
        Me.txtPeriod1Amt1.Name = "txtPeriod1Amt1"
        Me.txtPeriod1Amt1.OutputFormat = resources.GetString("txtPeriod1Amt1.OutputFormat")
        Me.txtPeriod1Amt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPeriod1Amt1.Text = "txtPeriod1Amt1"
        Me.txtPeriod1Amt1.Top = 0.325!
        Me.txtPeriod1Amt1.Width = 1.184!
        '
        'txtPeriod2Amt1
        '
        Me.txtPeriod2Amt1.DataField = "param:Period2Amt"
        Me.txtPeriod2Amt1.Height = 0.2!
        Me.txtPeriod2Amt1.Left = 1.371!
        Me.txtPeriod2Amt1.Name = "txtPeriod2Amt1"
        Me.txtPeriod2Amt1.OutputFormat = resources.GetString("txtPeriod2Amt1.OutputFormat")
        Me.txtPeriod2Amt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPeriod2Amt1.Text = "txtPeriod2Amt1"
        Me.txtPeriod2Amt1.Top = 0.326!
        Me.txtPeriod2Amt1.Width = 1.26!
        '
        'txtPeriod3Amt1
        '
        Me.txtPeriod3Amt1.DataField = "param:Period3Amt"
        Me.txtPeriod3Amt1.Height = 0.2!
        Me.txtPeriod3Amt1.Left = 2.667!
        Me.txtPeriod3Amt1.Name = "txtPeriod3Amt1"
        Me.txtPeriod3Amt1.OutputFormat = resources.GetString("txtPeriod3Amt1.OutputFormat")
        Me.txtPeriod3Amt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPeriod3Amt1.Text = "txtPeriod3Amt1"
        Me.txtPeriod3Amt1.Top = 0.326!
        Me.txtPeriod3Amt1.Width = 1.198!
        '
        'txtPeriod4Amt1
        '
        Me.txtPeriod4Amt1.DataField = "param:Period4Amt"
        Me.txtPeriod4Amt1.Height = 0.2!
        Me.txtPeriod4Amt1.Left = 3.902!
        Me.txtPeriod4Amt1.Name = "txtPeriod4Amt1"
        Me.txtPeriod4Amt1.OutputFormat = resources.GetString("txtPeriod4Amt1.OutputFormat")
        Me.txtPeriod4Amt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPeriod4Amt1.Text = "txtPeriod4Amt1"
        Me.txtPeriod4Amt1.Top = 0.327!
        Me.txtPeriod4Amt1.Width = 1.198!
        '
        'txtPeriod5Amt1
        '
        Me.txtPeriod5Amt1.DataField = "param:Period5Amt"
        Me.txtPeriod5Amt1.Height = 0.2!
        Me.txtPeriod5Amt1.Left = 5.153!
        Me.txtPeriod5Amt1.Name = "txtPeriod5Amt1"
        Me.txtPeriod5Amt1.OutputFormat = resources.GetString("txtPeriod5Amt1.OutputFormat")
        Me.txtPeriod5Amt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPeriod5Amt1.Text = "txtPeriod5Amt1"
        Me.txtPeriod5Amt1.Top = 0.325!
        Me.txtPeriod5Amt1.Width = 1.282!
        '
        'txtTotalDue1
        '
        Me.txtTotalDue1.DataField = "param:TotalDue"
        Me.txtTotalDue1.Height = 0.2!
        Me.txtTotalDue1.Left = 6.476!
        Me.txtTotalDue1.Name = "txtTotalDue1"
        Me.txtTotalDue1.OutputFormat = resources.GetString("txtTotalDue1.OutputFormat")
        Me.txtTotalDue1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtTotalDue1.Text = "txtTotalDue1"
        Me.txtTotalDue1.Top = 0.327!
        Me.txtTotalDue1.Width = 1.193004!
        '
        'Line5
        '
        Me.Line5.Height = 0.0009999871!
        Me.Line5.Left = 0.079!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.544!
        Me.Line5.Width = 7.635!
        Me.Line5.X1 = 0.079!
        Me.Line5.X2 = 7.714!
        Me.Line5.Y1 = 0.545!
        Me.Line5.Y2 = 0.544!
        '
        'Text14
        '
        Me.Text14.DataField = "param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08800006!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _ 
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Solutions® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.687!
        Me.Text14.Width = 7.645!
        '
        'Line1
        '
        Me.Line1.Height = 0.499!
        Me.Line1.Left = 6.476!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.04!
        Me.Line1.Width = 0.0!
        Me.Line1.X1 = 6.476!
        Me.Line1.X2 = 6.476!
        Me.Line1.Y1 = 0.04!
        Me.Line1.Y2 = 0.539!
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = true
        Me.CoName.QueryCreated = false
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoAddress1
        '
        Me.CoAddress1.DefaultValue = ""
        Me.CoAddress1.Key = "CoAddress1"
        Me.CoAddress1.Prompt = Nothing
        Me.CoAddress1.PromptUser = true
        Me.CoAddress1.QueryCreated = false
        Me.CoAddress1.Tag = Nothing
        Me.CoAddress1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoAddress2
        '
        Me.CoAddress2.DefaultValue = ""
        Me.CoAddress2.Key = "CoAddress2"
        Me.CoAddress2.Prompt = Nothing
        Me.CoAddress2.PromptUser = true
        Me.CoAddress2.QueryCreated = false
        Me.CoAddress2.Tag = Nothing
        Me.CoAddress2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoCity
        '
        Me.CoCity.DefaultValue = ""
        Me.CoCity.Key = "CoCity"
        Me.CoCity.Prompt = Nothing
        Me.CoCity.PromptUser = true
        Me.CoCity.QueryCreated = false
        Me.CoCity.Tag = Nothing
        Me.CoCity.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoProvince
        '
        Me.CoProvince.DefaultValue = ""
        Me.CoProvince.Key = "CoProvince"
        Me.CoProvince.Prompt = Nothing
        Me.CoProvince.PromptUser = true
        Me.CoProvince.QueryCreated = false
        Me.CoProvince.Tag = Nothing
        Me.CoProvince.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPostal
        '
        Me.CoPostal.DefaultValue = ""
        Me.CoPostal.Key = "CoPostal"
        Me.CoPostal.Prompt = Nothing
        Me.CoPostal.PromptUser = true
        Me.CoPostal.QueryCreated = false
        Me.CoPostal.Tag = Nothing
        Me.CoPostal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPhone1
        '
        Me.CoPhone1.DefaultValue = ""
        Me.CoPhone1.Key = "CoPhone1"
        Me.CoPhone1.Prompt = Nothing
        Me.CoPhone1.PromptUser = true
        Me.CoPhone1.QueryCreated = false
        Me.CoPhone1.Tag = Nothing
        Me.CoPhone1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPhone2
        '
        Me.CoPhone2.DefaultValue = ""
        Me.CoPhone2.Key = "CoPhone2"
        Me.CoPhone2.Prompt = Nothing
        Me.CoPhone2.PromptUser = true
        Me.CoPhone2.QueryCreated = false
        Me.CoPhone2.Tag = Nothing
        Me.CoPhone2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoFax
        '
        Me.CoFax.DefaultValue = ""
        Me.CoFax.Key = "CoFax"
        Me.CoFax.Prompt = Nothing
        Me.CoFax.PromptUser = true
        Me.CoFax.QueryCreated = false
        Me.CoFax.Tag = Nothing
        Me.CoFax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoEmail
        '
        Me.CoEmail.DefaultValue = ""
        Me.CoEmail.Key = "CoEmail"
        Me.CoEmail.Prompt = Nothing
        Me.CoEmail.PromptUser = true
        Me.CoEmail.QueryCreated = false
        Me.CoEmail.Tag = Nothing
        Me.CoEmail.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoCK
        '
        Me.CoCK.DefaultValue = ""
        Me.CoCK.Key = "CoCK"
        Me.CoCK.Prompt = Nothing
        Me.CoCK.PromptUser = true
        Me.CoCK.QueryCreated = false
        Me.CoCK.Tag = Nothing
        Me.CoCK.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoVAT
        '
        Me.CoVAT.DefaultValue = ""
        Me.CoVAT.Key = "CoVAT"
        Me.CoVAT.Prompt = Nothing
        Me.CoVAT.PromptUser = true
        Me.CoVAT.QueryCreated = false
        Me.CoVAT.Tag = Nothing
        Me.CoVAT.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'AsAt
        '
        Me.AsAt.DefaultValue = ""
        Me.AsAt.Key = "AsAt"
        Me.AsAt.Prompt = Nothing
        Me.AsAt.PromptUser = true
        Me.AsAt.QueryCreated = false
        Me.AsAt.Tag = Nothing
        Me.AsAt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = true
        Me.ReportFooter.QueryCreated = false
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DsCustStatSales1
        '
        Me.DsCustStatSales1.DataSetName = "dsCustStatSales"
        Me.DsCustStatSales1.EnforceConstraints = false
        Me.DsCustStatSales1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FromDate
        '
        Me.FromDate.DefaultValue = ""
        Me.FromDate.Key = "FromDate"
        Me.FromDate.Prompt = Nothing
        Me.FromDate.PromptUser = true
        Me.FromDate.QueryCreated = false
        Me.FromDate.Tag = Nothing
        Me.FromDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'ToDate
        '
        Me.ToDate.DefaultValue = ""
        Me.ToDate.Key = "ToDate"
        Me.ToDate.Prompt = Nothing
        Me.ToDate.PromptUser = true
        Me.ToDate.QueryCreated = false
        Me.ToDate.Tag = Nothing
        Me.ToDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period1Amt
        '
        Me.Period1Amt.DefaultValue = ""
        Me.Period1Amt.Key = "Period1Amt"
        Me.Period1Amt.Prompt = Nothing
        Me.Period1Amt.PromptUser = true
        Me.Period1Amt.QueryCreated = false
        Me.Period1Amt.Tag = Nothing
        Me.Period1Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period2Amt
        '
        Me.Period2Amt.DefaultValue = ""
        Me.Period2Amt.Key = "Period2Amt"
        Me.Period2Amt.Prompt = Nothing
        Me.Period2Amt.PromptUser = true
        Me.Period2Amt.QueryCreated = false
        Me.Period2Amt.Tag = Nothing
        Me.Period2Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period3Amt
        '
        Me.Period3Amt.DefaultValue = ""
        Me.Period3Amt.Key = "Period3Amt"
        Me.Period3Amt.Prompt = Nothing
        Me.Period3Amt.PromptUser = true
        Me.Period3Amt.QueryCreated = false
        Me.Period3Amt.Tag = Nothing
        Me.Period3Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period4Amt
        '
        Me.Period4Amt.DefaultValue = ""
        Me.Period4Amt.Key = "Period4Amt"
        Me.Period4Amt.Prompt = Nothing
        Me.Period4Amt.PromptUser = true
        Me.Period4Amt.QueryCreated = false
        Me.Period4Amt.Tag = Nothing
        Me.Period4Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period5Amt
        '
        Me.Period5Amt.DefaultValue = ""
        Me.Period5Amt.Key = "Period5Amt"
        Me.Period5Amt.Prompt = Nothing
        Me.Period5Amt.PromptUser = true
        Me.Period5Amt.QueryCreated = false
        Me.Period5Amt.Tag = Nothing
        Me.Period5Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'TotalDue
        '
        Me.TotalDue.DefaultValue = ""
        Me.TotalDue.Key = "TotalDue"
        Me.TotalDue.Prompt = Nothing
        Me.TotalDue.PromptUser = true
        Me.TotalDue.QueryCreated = false
        Me.TotalDue.Tag = Nothing
        Me.TotalDue.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arCustStatSales
        '
        Me.MasterReport = false
        Me.DataMember = "tblCustomerStat"
        Me.DataSource = Me.DsCustStatSales1
        Me.PageSettings.Margins.Bottom = 0.19!
        Me.PageSettings.Margins.Left = 0.24!
        Me.PageSettings.Margins.Right = 0.24!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.CoAddress1, Me.CoAddress2, Me.CoCity, Me.CoProvince, Me.CoPostal, Me.CoPhone1, Me.CoPhone2, Me.CoFax, Me.CoEmail, Me.CoCK, Me.CoVAT, Me.AsAt, Me.ReportFooter, Me.FromDate, Me.ToDate, Me.Period1Amt, Me.Period2Amt, Me.Period3Amt, Me.Period4Amt, Me.Period5Amt, Me.TotalDue})
        Me.PrintWidth = 7.791584!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" &
            "-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.TextBox2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCoName1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCoAddress11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCoAddress21,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCoPhone12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCoFax1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCoEmail1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCoCK2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCoVAT2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAsAt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtToDetails,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAccountNo,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox20,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtFromDate1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox21,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtToDate1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox17,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox18,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox19,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox28,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Picture1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDate1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDocNumber1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtReference1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtInvItem1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDescription1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtPriceEach1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAmountTotal1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox22,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox23,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox24,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox25,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox26,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TextBox27,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtPeriod1Amt1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtPeriod2Amt1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtPeriod3Amt1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtPeriod4Amt1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtPeriod5Amt1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtTotalDue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DsCustStatSales1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit

End Sub
    Private WithEvents txtCoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoAddress11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoAddress21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox16 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoPhone12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox15 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoFax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoEmail1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoCK2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox14 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoVAT2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtAsAt As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtToDetails As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtAccountNo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtReference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoAddress1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoAddress2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoCity As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoProvince As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoPostal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoPhone1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoPhone2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoFax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoEmail As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoCK As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox23 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox24 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox25 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox26 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox27 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPeriod1Amt1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPeriod2Amt1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPeriod3Amt1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPeriod4Amt1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtPeriod5Amt1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotalDue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents CoVAT As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents AsAt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Friend WithEvents DsCustStatSales1 As dsCustStatSales
    Friend WithEvents FromDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ToDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period1Amt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period2Amt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period3Amt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period4Amt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period5Amt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents TotalDue As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TextBox20 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtFromDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtToDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox17 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox18 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox19 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox28 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtInvItem1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtPriceEach1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtAmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Picture1 As GrapeCity.ActiveReports.SectionReportModel.Picture
End Class
End Namespace
