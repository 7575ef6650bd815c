Imports System.ComponentModel
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arCustStatements
    Inherits GrapeCity.ActiveReports.SectionReport

    Private WithEvents PageHeader1 As PageHeader
    Private WithEvents Detail1 As Detail
    Private WithEvents PageFooter1 As PageFooter

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(arCustStatements))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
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
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAsAt = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtToDetails = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTerms = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAccountNo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox17 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox18 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox19 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtReference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTransType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAmountTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.DsCustStatements1 = New NorreLio.PalladiumEnterprise.dsCustStatements()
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
        Me.Period2Name = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period3Name = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period4Name = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period5Name = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period1Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period2Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period3Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period4Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period5Amt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.TotalDue = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtSumBalance = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Picture1 = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoAddress11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoAddress21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoPhone12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoFax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoEmail1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoCK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoVAT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAsAt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtToDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTerms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTransType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPeriod1Amt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPeriod2Amt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPeriod3Amt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPeriod4Amt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPeriod5Amt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalDue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCustStatements1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtCoName1, Me.txtCoAddress11, Me.txtCoAddress21, Me.TextBox16, Me.txtCoPhone12, Me.TextBox15, Me.TextBox11, Me.txtCoFax1, Me.TextBox12, Me.txtCoEmail1, Me.TextBox13, Me.txtCoCK2, Me.TextBox14, Me.txtCoVAT2, Me.TextBox2, Me.TextBox9, Me.txtAsAt, Me.TextBox10, Me.ReportInfo1, Me.TextBox1, Me.txtToDetails, Me.TextBox3, Me.txtTerms, Me.TextBox5, Me.txtAccountNo, Me.TextBox4, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.TextBox17, Me.TextBox18, Me.TextBox19, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3})
        Me.PageHeader1.Height = 3.458333!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'txtCoName1
        '
        Me.txtCoName1.DataField = "param:CoName"
        Me.txtCoName1.Height = 0.179!
        Me.txtCoName1.Left = 0.186!
        Me.txtCoName1.Name = "txtCoName1"
        Me.txtCoName1.Style = "font-size: 11pt; font-weight: bold"
        Me.txtCoName1.Text = "CoName"
        Me.txtCoName1.Top = 0.06500001!
        Me.txtCoName1.Width = 3.054!
        '
        'txtCoAddress11
        '
        Me.txtCoAddress11.DataField = "param:CoAddress1"
        Me.txtCoAddress11.Height = 0.169!
        Me.txtCoAddress11.Left = 0.186!
        Me.txtCoAddress11.Name = "txtCoAddress11"
        Me.txtCoAddress11.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress11.Text = "CoAddress1"
        Me.txtCoAddress11.Top = 0.251!
        Me.txtCoAddress11.Width = 3.054!
        '
        'txtCoAddress21
        '
        Me.txtCoAddress21.DataField = "param:CoAddress2"
        Me.txtCoAddress21.Height = 0.169!
        Me.txtCoAddress21.Left = 0.1850001!
        Me.txtCoAddress21.Name = "txtCoAddress21"
        Me.txtCoAddress21.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress21.Text = "CoAddress2"
        Me.txtCoAddress21.Top = 0.4090002!
        Me.txtCoAddress21.Width = 3.054!
        '
        'TextBox16
        '
        Me.TextBox16.Height = 0.169!
        Me.TextBox16.Left = 0.177!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox16.Text = "{CoCity} {CoProvince} {CoPostal}"
        Me.TextBox16.Top = 0.5760001!
        Me.TextBox16.Width = 4.333001!
        '
        'txtCoPhone12
        '
        Me.txtCoPhone12.DataField = "param:CoPhone1"
        Me.txtCoPhone12.Height = 0.169!
        Me.txtCoPhone12.Left = 0.18!
        Me.txtCoPhone12.Name = "txtCoPhone12"
        Me.txtCoPhone12.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoPhone12.Text = "CoPhone1"
        Me.txtCoPhone12.Top = 0.751!
        Me.txtCoPhone12.Width = 0.874!
        '
        'TextBox15
        '
        Me.TextBox15.DataField = "param:CoPhone2"
        Me.TextBox15.Height = 0.169!
        Me.TextBox15.Left = 1.051!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox15.Text = "CoPhone2"
        Me.TextBox15.Top = 0.7490001!
        Me.TextBox15.Width = 0.874!
        '
        'TextBox11
        '
        Me.TextBox11.Height = 0.169!
        Me.TextBox11.Left = 1.937!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox11.Text = "Fax : "
        Me.TextBox11.Top = 0.7500001!
        Me.TextBox11.Width = 0.334!
        '
        'txtCoFax1
        '
        Me.txtCoFax1.DataField = "param:CoFax"
        Me.txtCoFax1.Height = 0.169!
        Me.txtCoFax1.Left = 2.281!
        Me.txtCoFax1.Name = "txtCoFax1"
        Me.txtCoFax1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoFax1.Text = "CoFax"
        Me.txtCoFax1.Top = 0.751!
        Me.txtCoFax1.Width = 1.125!
        '
        'TextBox12
        '
        Me.TextBox12.Height = 0.1690001!
        Me.TextBox12.Left = 0.181!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox12.Text = "Email :"
        Me.TextBox12.Top = 0.9220001!
        Me.TextBox12.Width = 0.438!
        '
        'txtCoEmail1
        '
        Me.txtCoEmail1.DataField = "param:CoEmail"
        Me.txtCoEmail1.Height = 0.169!
        Me.txtCoEmail1.Left = 0.627!
        Me.txtCoEmail1.Name = "txtCoEmail1"
        Me.txtCoEmail1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoEmail1.Text = "CoEmail"
        Me.txtCoEmail1.Top = 0.9220001!
        Me.txtCoEmail1.Width = 2.605!
        '
        'TextBox13
        '
        Me.TextBox13.Height = 0.179!
        Me.TextBox13.Left = 0.177!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox13.Text = "Reg : "
        Me.TextBox13.Top = 1.103!
        Me.TextBox13.Width = 0.354!
        '
        'txtCoCK2
        '
        Me.txtCoCK2.DataField = "param:CoCK"
        Me.txtCoCK2.Height = 0.179!
        Me.txtCoCK2.Left = 0.537!
        Me.txtCoCK2.Name = "txtCoCK2"
        Me.txtCoCK2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoCK2.Text = "CoCK"
        Me.txtCoCK2.Top = 1.103!
        Me.txtCoCK2.Width = 0.906!
        '
        'TextBox14
        '
        Me.TextBox14.Height = 0.179!
        Me.TextBox14.Left = 1.459!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox14.Text = "VAT :"
        Me.TextBox14.Top = 1.105!
        Me.TextBox14.Width = 0.365!
        '
        'txtCoVAT2
        '
        Me.txtCoVAT2.DataField = "param:CoVAT"
        Me.txtCoVAT2.Height = 0.179!
        Me.txtCoVAT2.Left = 1.832!
        Me.txtCoVAT2.Name = "txtCoVAT2"
        Me.txtCoVAT2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoVAT2.Text = "CoVAT"
        Me.txtCoVAT2.Top = 1.104!
        Me.txtCoVAT2.Width = 1.073!
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.252!
        Me.TextBox2.Left = 5.615!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 15.75pt; font-weight: bold; text-align: right"
        Me.TextBox2.Text = "STATEMENT"
        Me.TextBox2.Top = 0.046!
        Me.TextBox2.Width = 2.083!
        '
        'TextBox9
        '
        Me.TextBox9.Height = 0.2!
        Me.TextBox9.Left = 5.87!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox9.Text = "Date : "
        Me.TextBox9.Top = 0.55!
        Me.TextBox9.Width = 0.428!
        '
        'txtAsAt
        '
        Me.txtAsAt.DataField = "param:AsAt"
        Me.txtAsAt.Height = 0.2!
        Me.txtAsAt.Left = 6.306001!
        Me.txtAsAt.Name = "txtAsAt"
        Me.txtAsAt.OutputFormat = resources.GetString("txtAsAt.OutputFormat")
        Me.txtAsAt.Style = "font-size: 9pt"
        Me.txtAsAt.Text = "txtAsAt"
        Me.txtAsAt.Top = 0.5540001!
        Me.txtAsAt.Width = 0.927!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.2!
        Me.TextBox10.Left = 5.869001!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox10.Text = "Page :"
        Me.TextBox10.Top = 0.7580001!
        Me.TextBox10.Width = 0.4170003!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 6.296001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 9pt; text-align: left"
        Me.ReportInfo1.Top = 0.7609994!
        Me.ReportInfo1.Width = 0.938!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.179!
        Me.TextBox1.Left = 1.227!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox1.Text = "To : "
        Me.TextBox1.Top = 1.47!
        Me.TextBox1.Width = 0.3229998!
        '
        'txtToDetails
        '
        Me.txtToDetails.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtToDetails.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Dot
        Me.txtToDetails.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtToDetails.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Dot
        Me.txtToDetails.CanShrink = True
        Me.txtToDetails.Height = 1.023!
        Me.txtToDetails.Left = 1.222!
        Me.txtToDetails.Name = "txtToDetails"
        Me.txtToDetails.Style = "font-size: 9pt"
        Me.txtToDetails.Text = "{strCustDesc}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{strStreet1}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{strStreet2}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "{strCity}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{strProvince}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "{strPostal}"
        Me.txtToDetails.Top = 1.642!
        Me.txtToDetails.Width = 2.896!
        '
        'TextBox3
        '
        Me.TextBox3.Height = 0.2!
        Me.TextBox3.Left = 0.07300001!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox3.Text = "Term :"
        Me.TextBox3.Top = 2.832!
        Me.TextBox3.Width = 0.4470002!
        '
        'txtTerms
        '
        Me.txtTerms.Height = 0.2!
        Me.txtTerms.Left = 0.5360001!
        Me.txtTerms.Name = "txtTerms"
        Me.txtTerms.Style = "font-size: 9pt"
        Me.txtTerms.Text = "txtTerms"
        Me.txtTerms.Top = 2.832!
        Me.txtTerms.Width = 3.562!
        '
        'TextBox5
        '
        Me.TextBox5.Height = 0.2!
        Me.TextBox5.Left = 6.058!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox5.Text = "Account Number :"
        Me.TextBox5.Top = 2.842!
        Me.TextBox5.Width = 1.125!
        '
        'txtAccountNo
        '
        Me.txtAccountNo.DataField = "strParentCust"
        Me.txtAccountNo.Height = 0.2!
        Me.txtAccountNo.Left = 7.190001!
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Style = "font-size: 9pt; text-align: right"
        Me.txtAccountNo.Text = "Accnt Number"
        Me.txtAccountNo.Top = 2.846!
        Me.txtAccountNo.Width = 0.5420003!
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
        Me.TextBox6.Width = 0.6770001!
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox7.Height = 0.2!
        Me.TextBox7.Left = 0.8930001!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 8.25pt; font-weight: bold"
        Me.TextBox7.Text = "Document"
        Me.TextBox7.Top = 3.186!
        Me.TextBox7.Width = 1.302!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox8.Height = 0.2!
        Me.TextBox8.Left = 2.275!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-size: 8.25pt; font-weight: bold"
        Me.TextBox8.Text = "Reference"
        Me.TextBox8.Top = 3.186!
        Me.TextBox8.Width = 2.0!
        '
        'TextBox17
        '
        Me.TextBox17.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox17.Height = 0.2!
        Me.TextBox17.Left = 4.361!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Style = "font-size: 8.25pt; font-weight: bold"
        Me.TextBox17.Text = "Transaction"
        Me.TextBox17.Top = 3.186!
        Me.TextBox17.Width = 0.74!
        '
        'TextBox18
        '
        Me.TextBox18.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox18.Height = 0.2!
        Me.TextBox18.Left = 5.184999!
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox18.Text = "Total"
        Me.TextBox18.Top = 3.187!
        Me.TextBox18.Width = 1.104!
        '
        'TextBox19
        '
        Me.TextBox19.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox19.Height = 0.2!
        Me.TextBox19.Left = 6.375999!
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox19.Text = "Balance"
        Me.TextBox19.Top = 3.185!
        Me.TextBox19.Width = 1.114!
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
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.5420001!
        Me.CrossSectionLine3.Left = 7.521!
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 3.011!
        '
        'Detail1
        '
        Me.Detail1.CanGrow = False
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtDate1, Me.txtDocNumber1, Me.txtReference1, Me.txtTransType1, Me.txtAmountTotal1, Me.txtAmountTotal2})
        Me.Detail1.Height = 0.2!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'txtDate1
        '
        Me.txtDate1.DataField = "Date"
        Me.txtDate1.Height = 0.179!
        Me.txtDate1.Left = 0.124!
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.OutputFormat = resources.GetString("txtDate1.OutputFormat")
        Me.txtDate1.Style = "font-size: 8.25pt"
        Me.txtDate1.Text = "txtDate1"
        Me.txtDate1.Top = 0.024!
        Me.txtDate1.Width = 0.677!
        '
        'txtDocNumber1
        '
        Me.txtDocNumber1.DataField = "DocNumber"
        Me.txtDocNumber1.Height = 0.179!
        Me.txtDocNumber1.Left = 0.8980001!
        Me.txtDocNumber1.Name = "txtDocNumber1"
        Me.txtDocNumber1.Style = "font-size: 8.25pt"
        Me.txtDocNumber1.Text = "txtDocNumber1"
        Me.txtDocNumber1.Top = 0.021!
        Me.txtDocNumber1.Width = 1.302!
        '
        'txtReference1
        '
        Me.txtReference1.DataField = "Reference"
        Me.txtReference1.Height = 0.179!
        Me.txtReference1.Left = 2.275!
        Me.txtReference1.Name = "txtReference1"
        Me.txtReference1.Style = "font-size: 8.25pt"
        Me.txtReference1.Text = "txtReference1"
        Me.txtReference1.Top = 0.023!
        Me.txtReference1.Width = 2.0!
        '
        'txtTransType1
        '
        Me.txtTransType1.DataField = "TransType"
        Me.txtTransType1.Height = 0.179!
        Me.txtTransType1.Left = 4.354!
        Me.txtTransType1.Name = "txtTransType1"
        Me.txtTransType1.Style = "font-size: 8.25pt"
        Me.txtTransType1.Text = "txtTransType1"
        Me.txtTransType1.Top = 0.022!
        Me.txtTransType1.Width = 0.74!
        '
        'txtAmountTotal1
        '
        Me.txtAmountTotal1.DataField = "AmountTotal"
        Me.txtAmountTotal1.Height = 0.179!
        Me.txtAmountTotal1.Left = 5.2!
        Me.txtAmountTotal1.Name = "txtAmountTotal1"
        Me.txtAmountTotal1.OutputFormat = resources.GetString("txtAmountTotal1.OutputFormat")
        Me.txtAmountTotal1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtAmountTotal1.Text = "txtAmountTotal1"
        Me.txtAmountTotal1.Top = 0.022!
        Me.txtAmountTotal1.Width = 1.104!
        '
        'txtAmountTotal2
        '
        Me.txtAmountTotal2.DataField = "AmountTotal"
        Me.txtAmountTotal2.Height = 0.179!
        Me.txtAmountTotal2.Left = 6.385!
        Me.txtAmountTotal2.Name = "txtAmountTotal2"
        Me.txtAmountTotal2.OutputFormat = resources.GetString("txtAmountTotal2.OutputFormat")
        Me.txtAmountTotal2.Style = "font-size: 8.25pt; text-align: right"
        Me.txtAmountTotal2.Text = "txtAmountTotal2"
        Me.txtAmountTotal2.Top = 0.022!
        Me.txtAmountTotal2.Visible = False
        Me.txtAmountTotal2.Width = 1.114!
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
        Me.TextBox22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox22.Height = 0.2!
        Me.TextBox22.Left = 0.143!
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox22.Text = "Current"
        Me.TextBox22.Top = 0.06500001!
        Me.TextBox22.Width = 0.9490001!
        '
        'TextBox23
        '
        Me.TextBox23.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox23.DataField = "param:Period2Name"
        Me.TextBox23.Height = 0.2!
        Me.TextBox23.Left = 1.175!
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox23.Text = "?Period2Name"
        Me.TextBox23.Top = 0.064!
        Me.TextBox23.Width = 1.198!
        '
        'TextBox24
        '
        Me.TextBox24.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox24.DataField = "param:Period3Name"
        Me.TextBox24.Height = 0.2!
        Me.TextBox24.Left = 2.452!
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox24.Text = "?Period3Name"
        Me.TextBox24.Top = 0.064!
        Me.TextBox24.Width = 1.198!
        '
        'TextBox25
        '
        Me.TextBox25.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox25.DataField = "param:Period4Name"
        Me.TextBox25.Height = 0.2!
        Me.TextBox25.Left = 3.722!
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox25.Text = "?Period4Name"
        Me.TextBox25.Top = 0.064!
        Me.TextBox25.Width = 1.198!
        '
        'TextBox26
        '
        Me.TextBox26.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox26.DataField = "param:Period5Name"
        Me.TextBox26.Height = 0.2!
        Me.TextBox26.Left = 4.992998!
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox26.Text = "?Period5Name"
        Me.TextBox26.Top = 0.06500001!
        Me.TextBox26.Width = 1.198!
        '
        'TextBox27
        '
        Me.TextBox27.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox27.Height = 0.2!
        Me.TextBox27.Left = 6.385!
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Style = "font-size: 8.25pt; font-weight: bold; text-align: right"
        Me.TextBox27.Text = "Total Due"
        Me.TextBox27.Top = 0.06900001!
        Me.TextBox27.Width = 1.104!
        '
        'txtPeriod1Amt1
        '
        Me.txtPeriod1Amt1.DataField = "param:Period1Amt"
        Me.txtPeriod1Amt1.Height = 0.2!
        Me.txtPeriod1Amt1.Left = 0.143!
        Me.txtPeriod1Amt1.Name = "txtPeriod1Amt1"
        Me.txtPeriod1Amt1.OutputFormat = resources.GetString("txtPeriod1Amt1.OutputFormat")
        Me.txtPeriod1Amt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPeriod1Amt1.Text = "txtPeriod1Amt1"
        Me.txtPeriod1Amt1.Top = 0.325!
        Me.txtPeriod1Amt1.Width = 0.959!
        '
        'txtPeriod2Amt1
        '
        Me.txtPeriod2Amt1.DataField = "param:Period2Amt"
        Me.txtPeriod2Amt1.Height = 0.2!
        Me.txtPeriod2Amt1.Left = 1.18!
        Me.txtPeriod2Amt1.Name = "txtPeriod2Amt1"
        Me.txtPeriod2Amt1.OutputFormat = resources.GetString("txtPeriod2Amt1.OutputFormat")
        Me.txtPeriod2Amt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPeriod2Amt1.Text = "txtPeriod2Amt1"
        Me.txtPeriod2Amt1.Top = 0.326!
        Me.txtPeriod2Amt1.Width = 1.198!
        '
        'txtPeriod3Amt1
        '
        Me.txtPeriod3Amt1.DataField = "param:Period3Amt"
        Me.txtPeriod3Amt1.Height = 0.2!
        Me.txtPeriod3Amt1.Left = 2.461!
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
        Me.txtPeriod4Amt1.Left = 3.731!
        Me.txtPeriod4Amt1.Name = "txtPeriod4Amt1"
        Me.txtPeriod4Amt1.OutputFormat = resources.GetString("txtPeriod4Amt1.OutputFormat")
        Me.txtPeriod4Amt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPeriod4Amt1.Text = "txtPeriod4Amt1"
        Me.txtPeriod4Amt1.Top = 0.327!
        Me.txtPeriod4Amt1.Width = 1.188!
        '
        'txtPeriod5Amt1
        '
        Me.txtPeriod5Amt1.DataField = "param:Period5Amt"
        Me.txtPeriod5Amt1.Height = 0.2!
        Me.txtPeriod5Amt1.Left = 5.006998!
        Me.txtPeriod5Amt1.Name = "txtPeriod5Amt1"
        Me.txtPeriod5Amt1.OutputFormat = resources.GetString("txtPeriod5Amt1.OutputFormat")
        Me.txtPeriod5Amt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtPeriod5Amt1.Text = "txtPeriod5Amt1"
        Me.txtPeriod5Amt1.Top = 0.325!
        Me.txtPeriod5Amt1.Width = 1.198!
        '
        'txtTotalDue1
        '
        Me.txtTotalDue1.DataField = "param:TotalDue"
        Me.txtTotalDue1.Height = 0.2!
        Me.txtTotalDue1.Left = 6.385!
        Me.txtTotalDue1.Name = "txtTotalDue1"
        Me.txtTotalDue1.OutputFormat = resources.GetString("txtTotalDue1.OutputFormat")
        Me.txtTotalDue1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtTotalDue1.Text = "txtTotalDue1"
        Me.txtTotalDue1.Top = 0.327!
        Me.txtTotalDue1.Width = 1.104!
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
        Me.Text14.Left = 3.879!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" & _
    "t-align: right"
        Me.Text14.Text = "Powered by Sample Software (Pty) Ltd® - ©2017 (www.vendor.example)"
        Me.Text14.Top = 0.687!
        Me.Text14.Width = 3.854167!
        '
        'Line1
        '
        Me.Line1.Height = 0.499!
        Me.Line1.Left = 6.316!
        Me.Line1.LineWeight = 2.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.04!
        Me.Line1.Width = 0.0!
        Me.Line1.X1 = 6.316!
        Me.Line1.X2 = 6.316!
        Me.Line1.Y1 = 0.04!
        Me.Line1.Y2 = 0.539!
        '
        'DsCustStatements1
        '
        Me.DsCustStatements1.DataSetName = "dsCustStatements"
        Me.DsCustStatements1.EnforceConstraints = False
        Me.DsCustStatements1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = True
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoAddress1
        '
        Me.CoAddress1.DefaultValue = ""
        Me.CoAddress1.Key = "CoAddress1"
        Me.CoAddress1.Prompt = Nothing
        Me.CoAddress1.PromptUser = True
        Me.CoAddress1.QueryCreated = False
        Me.CoAddress1.Tag = Nothing
        Me.CoAddress1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoAddress2
        '
        Me.CoAddress2.DefaultValue = ""
        Me.CoAddress2.Key = "CoAddress2"
        Me.CoAddress2.Prompt = Nothing
        Me.CoAddress2.PromptUser = True
        Me.CoAddress2.QueryCreated = False
        Me.CoAddress2.Tag = Nothing
        Me.CoAddress2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoCity
        '
        Me.CoCity.DefaultValue = ""
        Me.CoCity.Key = "CoCity"
        Me.CoCity.Prompt = Nothing
        Me.CoCity.PromptUser = True
        Me.CoCity.QueryCreated = False
        Me.CoCity.Tag = Nothing
        Me.CoCity.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoProvince
        '
        Me.CoProvince.DefaultValue = ""
        Me.CoProvince.Key = "CoProvince"
        Me.CoProvince.Prompt = Nothing
        Me.CoProvince.PromptUser = True
        Me.CoProvince.QueryCreated = False
        Me.CoProvince.Tag = Nothing
        Me.CoProvince.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPostal
        '
        Me.CoPostal.DefaultValue = ""
        Me.CoPostal.Key = "CoPostal"
        Me.CoPostal.Prompt = Nothing
        Me.CoPostal.PromptUser = True
        Me.CoPostal.QueryCreated = False
        Me.CoPostal.Tag = Nothing
        Me.CoPostal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPhone1
        '
        Me.CoPhone1.DefaultValue = ""
        Me.CoPhone1.Key = "CoPhone1"
        Me.CoPhone1.Prompt = Nothing
        Me.CoPhone1.PromptUser = True
        Me.CoPhone1.QueryCreated = False
        Me.CoPhone1.Tag = Nothing
        Me.CoPhone1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPhone2
        '
        Me.CoPhone2.DefaultValue = ""
        Me.CoPhone2.Key = "CoPhone2"
        Me.CoPhone2.Prompt = Nothing
        Me.CoPhone2.PromptUser = True
        Me.CoPhone2.QueryCreated = False
        Me.CoPhone2.Tag = Nothing
        Me.CoPhone2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoFax
        '
        Me.CoFax.DefaultValue = ""
        Me.CoFax.Key = "CoFax"
        Me.CoFax.Prompt = Nothing
        Me.CoFax.PromptUser = True
        Me.CoFax.QueryCreated = False
        Me.CoFax.Tag = Nothing
        Me.CoFax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoEmail
        '
        Me.CoEmail.DefaultValue = ""
        Me.CoEmail.Key = "CoEmail"
        Me.CoEmail.Prompt = Nothing
        Me.CoEmail.PromptUser = True
        Me.CoEmail.QueryCreated = False
        Me.CoEmail.Tag = Nothing
        Me.CoEmail.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoCK
        '
        Me.CoCK.DefaultValue = ""
        Me.CoCK.Key = "CoCK"
        Me.CoCK.Prompt = Nothing
        Me.CoCK.PromptUser = True
        Me.CoCK.QueryCreated = False
        Me.CoCK.Tag = Nothing
        Me.CoCK.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoVAT
        '
        Me.CoVAT.DefaultValue = ""
        Me.CoVAT.Key = "CoVAT"
        Me.CoVAT.Prompt = Nothing
        Me.CoVAT.PromptUser = True
        Me.CoVAT.QueryCreated = False
        Me.CoVAT.Tag = Nothing
        Me.CoVAT.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'AsAt
        '
        Me.AsAt.DefaultValue = ""
        Me.AsAt.Key = "AsAt"
        Me.AsAt.Prompt = Nothing
        Me.AsAt.PromptUser = True
        Me.AsAt.QueryCreated = False
        Me.AsAt.Tag = Nothing
        Me.AsAt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period2Name
        '
        Me.Period2Name.DefaultValue = ""
        Me.Period2Name.Key = "Period2Name"
        Me.Period2Name.Prompt = Nothing
        Me.Period2Name.PromptUser = True
        Me.Period2Name.QueryCreated = False
        Me.Period2Name.Tag = Nothing
        Me.Period2Name.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period3Name
        '
        Me.Period3Name.DefaultValue = ""
        Me.Period3Name.Key = "Period3Name"
        Me.Period3Name.Prompt = Nothing
        Me.Period3Name.PromptUser = True
        Me.Period3Name.QueryCreated = False
        Me.Period3Name.Tag = Nothing
        Me.Period3Name.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period4Name
        '
        Me.Period4Name.DefaultValue = ""
        Me.Period4Name.Key = "Period4Name"
        Me.Period4Name.Prompt = Nothing
        Me.Period4Name.PromptUser = True
        Me.Period4Name.QueryCreated = False
        Me.Period4Name.Tag = Nothing
        Me.Period4Name.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period5Name
        '
        Me.Period5Name.DefaultValue = ""
        Me.Period5Name.Key = "Period5Name"
        Me.Period5Name.Prompt = Nothing
        Me.Period5Name.PromptUser = True
        Me.Period5Name.QueryCreated = False
        Me.Period5Name.Tag = Nothing
        Me.Period5Name.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period1Amt
        '
        Me.Period1Amt.DefaultValue = ""
        Me.Period1Amt.Key = "Period1Amt"
        Me.Period1Amt.Prompt = Nothing
        Me.Period1Amt.PromptUser = True
        Me.Period1Amt.QueryCreated = False
        Me.Period1Amt.Tag = Nothing
        Me.Period1Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period2Amt
        '
        Me.Period2Amt.DefaultValue = ""
        Me.Period2Amt.Key = "Period2Amt"
        Me.Period2Amt.Prompt = Nothing
        Me.Period2Amt.PromptUser = True
        Me.Period2Amt.QueryCreated = False
        Me.Period2Amt.Tag = Nothing
        Me.Period2Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period3Amt
        '
        Me.Period3Amt.DefaultValue = ""
        Me.Period3Amt.Key = "Period3Amt"
        Me.Period3Amt.Prompt = Nothing
        Me.Period3Amt.PromptUser = True
        Me.Period3Amt.QueryCreated = False
        Me.Period3Amt.Tag = Nothing
        Me.Period3Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period4Amt
        '
        Me.Period4Amt.DefaultValue = ""
        Me.Period4Amt.Key = "Period4Amt"
        Me.Period4Amt.Prompt = Nothing
        Me.Period4Amt.PromptUser = True
        Me.Period4Amt.QueryCreated = False
        Me.Period4Amt.Tag = Nothing
        Me.Period4Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period5Amt
        '
        Me.Period5Amt.DefaultValue = ""
        Me.Period5Amt.Key = "Period5Amt"
        Me.Period5Amt.Prompt = Nothing
        Me.Period5Amt.PromptUser = True
        Me.Period5Amt.QueryCreated = False
        Me.Period5Amt.Tag = Nothing
        Me.Period5Amt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'TotalDue
        '
        Me.TotalDue.DefaultValue = ""
        Me.TotalDue.Key = "TotalDue"
        Me.TotalDue.Prompt = Nothing
        Me.TotalDue.PromptUser = True
        Me.TotalDue.QueryCreated = False
        Me.TotalDue.Tag = Nothing
        Me.TotalDue.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = True
        Me.ReportFooter.QueryCreated = False
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GroupHeader1
        '
        Me.GroupHeader1.DataField = "TransID"
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line2, Me.txtSumBalance, Me.Picture1})
        Me.GroupFooter1.Height = 0.1979167!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 5.2!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 1.094!
        Me.Line2.X1 = 5.2!
        Me.Line2.X2 = 6.294!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'txtSumBalance
        '
        Me.txtSumBalance.DataField = "AmountTotal"
        Me.txtSumBalance.Height = 0.179!
        Me.txtSumBalance.Left = 6.386!
        Me.txtSumBalance.Name = "txtSumBalance"
        Me.txtSumBalance.OutputFormat = resources.GetString("txtSumBalance.OutputFormat")
        Me.txtSumBalance.Style = "font-size: 8.25pt; text-align: right"
        Me.txtSumBalance.SummaryGroup = "GroupHeader1"
        Me.txtSumBalance.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSumBalance.Text = "txtAmountTotal3"
        Me.txtSumBalance.Top = 0.0!
        Me.txtSumBalance.Width = 1.114!
        '
        'Picture1
        '
        Me.Picture1.Height = 0.1569999!
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.Left = 7.541!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Top = 0.01!
        Me.Picture1.Width = 0.1880002!
        '
        'arCustStatements
        '
        Me.MasterReport = False
        Me.DataMember = "tblCustomerStat"
        Me.DataSource = Me.DsCustStatements1
        Me.PageSettings.Margins.Bottom = 0.19!
        Me.PageSettings.Margins.Left = 0.24!
        Me.PageSettings.Margins.Right = 0.24!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.CoAddress1, Me.CoAddress2, Me.CoCity, Me.CoProvince, Me.CoPostal, Me.CoPhone1, Me.CoPhone2, Me.CoFax, Me.CoEmail, Me.CoCK, Me.CoVAT, Me.AsAt, Me.Period2Name, Me.Period3Name, Me.Period4Name, Me.Period5Name, Me.Period1Amt, Me.Period2Amt, Me.Period3Amt, Me.Period4Amt, Me.Period5Amt, Me.TotalDue, Me.ReportFooter})
        Me.PrintWidth = 7.770833!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoAddress11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoAddress21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoPhone12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoFax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoEmail1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoCK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoVAT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAsAt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtToDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTerms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTransType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPeriod1Amt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPeriod2Amt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPeriod3Amt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPeriod4Amt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPeriod5Amt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalDue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCustStatements1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents txtCoName1 As TextBox
    Private WithEvents txtCoAddress11 As TextBox
    Private WithEvents txtCoAddress21 As TextBox
    Private WithEvents TextBox16 As TextBox
    Private WithEvents txtCoPhone12 As TextBox
    Private WithEvents TextBox15 As TextBox
    Private WithEvents TextBox11 As TextBox
    Private WithEvents txtCoFax1 As TextBox
    Private WithEvents TextBox12 As TextBox
    Private WithEvents txtCoEmail1 As TextBox
    Private WithEvents TextBox13 As TextBox
    Private WithEvents txtCoCK2 As TextBox
    Private WithEvents TextBox14 As TextBox
    Private WithEvents txtCoVAT2 As TextBox
    Private WithEvents TextBox2 As TextBox
    Private WithEvents TextBox9 As TextBox
    Private WithEvents txtAsAt As TextBox
    Private WithEvents TextBox10 As TextBox
    Private WithEvents ReportInfo1 As ReportInfo
    Private WithEvents TextBox1 As TextBox
    Private WithEvents txtToDetails As TextBox
    Private WithEvents TextBox3 As TextBox
    Private WithEvents txtTerms As TextBox
    Private WithEvents TextBox5 As TextBox
    Private WithEvents txtAccountNo As TextBox
    Private WithEvents TextBox4 As TextBox
    Private WithEvents TextBox6 As TextBox
    Private WithEvents TextBox7 As TextBox
    Private WithEvents TextBox8 As TextBox
    Private WithEvents TextBox17 As TextBox
    Private WithEvents TextBox18 As TextBox
    Private WithEvents TextBox19 As TextBox
    Friend WithEvents DsCustStatements1 As dsCustStatements
    Friend WithEvents CoName As Parameter
    Friend WithEvents CoAddress1 As Parameter
    Friend WithEvents CoAddress2 As Parameter
    Friend WithEvents CoCity As Parameter
    Friend WithEvents CoProvince As Parameter
    Friend WithEvents CoPostal As Parameter
    Friend WithEvents CoPhone1 As Parameter
    Friend WithEvents CoPhone2 As Parameter
    Friend WithEvents CoFax As Parameter
    Friend WithEvents CoEmail As Parameter
    Friend WithEvents CoCK As Parameter
    Private WithEvents Line4 As Line
    Private WithEvents TextBox22 As TextBox
    Private WithEvents TextBox23 As TextBox
    Private WithEvents TextBox24 As TextBox
    Private WithEvents TextBox25 As TextBox
    Private WithEvents TextBox26 As TextBox
    Private WithEvents TextBox27 As TextBox
    Private WithEvents txtPeriod1Amt1 As TextBox
    Private WithEvents txtPeriod2Amt1 As TextBox
    Private WithEvents txtPeriod3Amt1 As TextBox
    Private WithEvents txtPeriod4Amt1 As TextBox
    Private WithEvents txtPeriod5Amt1 As TextBox
    Private WithEvents txtTotalDue1 As TextBox
    Private WithEvents Line5 As Line
    Private WithEvents Text14 As Label
    Private WithEvents Line1 As Line
    Friend WithEvents CoVAT As Parameter
    Friend WithEvents AsAt As Parameter
    Friend WithEvents Period2Name As Parameter
    Friend WithEvents Period3Name As Parameter
    Friend WithEvents Period4Name As Parameter
    Friend WithEvents Period5Name As Parameter
    Friend WithEvents Period1Amt As Parameter
    Friend WithEvents Period2Amt As Parameter
    Friend WithEvents Period3Amt As Parameter
    Friend WithEvents Period4Amt As Parameter
    Friend WithEvents Period5Amt As Parameter
    Friend WithEvents TotalDue As Parameter
    Friend WithEvents ReportFooter As Parameter
    Private WithEvents CrossSectionLine1 As CrossSectionLine
    Private WithEvents CrossSectionLine2 As CrossSectionLine
    Private WithEvents CrossSectionLine3 As CrossSectionLine
    Private WithEvents GroupHeader1 As GroupHeader
    Private WithEvents GroupFooter1 As GroupFooter
    Friend WithEvents txtDate1 As TextBox
    Friend WithEvents txtDocNumber1 As TextBox
    Friend WithEvents txtReference1 As TextBox
    Friend WithEvents txtTransType1 As TextBox
    Friend WithEvents txtAmountTotal1 As TextBox
    Friend WithEvents txtAmountTotal2 As TextBox
    Private WithEvents Line2 As Line
    Friend WithEvents txtSumBalance As TextBox
    Private WithEvents Picture1 As Picture
End Class
End Namespace
