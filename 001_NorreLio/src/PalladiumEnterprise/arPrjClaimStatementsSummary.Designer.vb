Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPrjClaimStatementsSummary
    Inherits GrapeCity.ActiveReports.SectionReport

    'Required by the Active Reports Designer
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ''NOTE: The following procedure is required by the Active Reports Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPrjClaimStatementsSummary))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtCoAddress21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtCoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtCoAddress11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.txtCustomer1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine4 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine5 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine6 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine7 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtCoPhone12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtCoFax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtCoEmail1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtCoCK2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox14 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtCoVAT2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox15 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.CrossSectionLine8 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.TextBox16 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox18 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.txtdteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtstrOrdDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtstrReference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtstrAddInfo1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecInvoiced1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecOutstanding1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.txtTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TextBox17 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.CustCurrency = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.Customer = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoAddress1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoAddress2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoCity = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoProvince = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoPostal = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoPhone1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoPhone2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoFax = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoEmail = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoCK = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.CoVAT = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DsPrjClaimStatementsSum1 = New NorreLio.PalladiumEnterprise.dsPrjClaimStatementsSum
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.txtProject1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoAddress21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoAddress11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoPhone12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoFax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoEmail1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoCK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoVAT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrOrdDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrReference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrAddInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecInvoiced1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOutstanding1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPrjClaimStatementsSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProject1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox7, Me.txtCoAddress21, Me.txtCoName1, Me.txtCoAddress11, Me.TextBox1, Me.ReportInfo2, Me.ReportInfo1, Me.txtCustomer1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox8, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3, Me.CrossSectionLine4, Me.CrossSectionLine5, Me.CrossSectionLine6, Me.CrossSectionLine7, Me.TextBox9, Me.TextBox10, Me.txtCoPhone12, Me.TextBox11, Me.txtCoFax1, Me.TextBox12, Me.txtCoEmail1, Me.TextBox13, Me.txtCoCK2, Me.TextBox14, Me.txtCoVAT2, Me.TextBox15, Me.CrossSectionLine8, Me.Line2, Me.TextBox16, Me.TextBox18})
        Me.PageHeader1.Height = 2.52!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox7.Height = 0.4489999!
        Me.TextBox7.Left = 5.764!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" & _
            " vertical-align: middle"
        Me.TextBox7.Text = "Invoiced"
        Me.TextBox7.Top = 2.07!
        Me.TextBox7.Width = 1.033!
        '
        'txtCoAddress21
        '
        Me.txtCoAddress21.DataField = "param:CoAddress2"
        Me.txtCoAddress21.Height = 0.169!
        Me.txtCoAddress21.Left = 0.218!
        Me.txtCoAddress21.Name = "txtCoAddress21"
        Me.txtCoAddress21.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress21.Text = "CoAddress2"
        Me.txtCoAddress21.Top = 0.44!
        Me.txtCoAddress21.Width = 3.054!
        '
        'txtCoName1
        '
        Me.txtCoName1.DataField = "param:CoName"
        Me.txtCoName1.Height = 0.179!
        Me.txtCoName1.Left = 0.218!
        Me.txtCoName1.Name = "txtCoName1"
        Me.txtCoName1.Style = "font-size: 11pt; font-weight: bold"
        Me.txtCoName1.Text = "CoName"
        Me.txtCoName1.Top = 0.093!
        Me.txtCoName1.Width = 3.054!
        '
        'txtCoAddress11
        '
        Me.txtCoAddress11.DataField = "param:CoAddress1"
        Me.txtCoAddress11.Height = 0.169!
        Me.txtCoAddress11.Left = 0.219!
        Me.txtCoAddress11.Name = "txtCoAddress11"
        Me.txtCoAddress11.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress11.Text = "CoAddress1"
        Me.txtCoAddress11.Top = 0.282!
        Me.txtCoAddress11.Width = 3.054!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.304!
        Me.TextBox1.Left = 4.865!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 16pt; font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.TextBox1.Text = "Project Claims Statement"
        Me.TextBox1.Top = 0.093!
        Me.TextBox1.Width = 2.916!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "{RunDateTime:dd/MM/yyyy}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 6.375!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 9pt; text-align: left; ddo-char-set: 1"
        Me.ReportInfo2.Top = 0.489!
        Me.ReportInfo2.Width = 1.417!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = " {PageNumber}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 6.38!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 9pt; text-align: left"
        Me.ReportInfo1.Top = 0.708!
        Me.ReportInfo1.Width = 1.407!
        '
        'txtCustomer1
        '
        Me.txtCustomer1.DataField = "=strCustName + "" - "" + strCustDesc"
        Me.txtCustomer1.Height = 0.2!
        Me.txtCustomer1.Left = 0.9950001!
        Me.txtCustomer1.Name = "txtCustomer1"
        Me.txtCustomer1.Style = "font-weight: normal"
        Me.txtCustomer1.Text = "txtCustomer1"
        Me.txtCustomer1.Top = 1.715!
        Me.txtCustomer1.Width = 6.647!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.4589999!
        Me.TextBox2.Left = 0.219!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" & _
            " vertical-align: middle; ddo-char-set: 1"
        Me.TextBox2.Text = "Date"
        Me.TextBox2.Top = 2.058!
        Me.TextBox2.Width = 1.073!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.4499995!
        Me.TextBox3.Left = 1.282!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" & _
            " vertical-align: middle"
        Me.TextBox3.Text = "Doc"
        Me.TextBox3.Top = 2.067!
        Me.TextBox3.Width = 1.291!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.4620001!
        Me.TextBox4.Left = 2.569!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" & _
            " vertical-align: middle"
        Me.TextBox4.Text = "Reference"
        Me.TextBox4.Top = 2.058!
        Me.TextBox4.Width = 1.072!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox5.Height = 0.4599999!
        Me.TextBox5.Left = 3.619!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" & _
            " vertical-align: middle"
        Me.TextBox5.Text = "Additional Info"
        Me.TextBox5.Top = 2.06!
        Me.TextBox5.Width = 1.063!
        '
        'TextBox6
        '
        Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox6.Height = 0.4500001!
        Me.TextBox6.Left = 4.671!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" & _
            " vertical-align: middle"
        Me.TextBox6.Text = "Ordered"
        Me.TextBox6.Top = 2.068!
        Me.TextBox6.Width = 1.117!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox8.Height = 0.4510001!
        Me.TextBox8.Left = 6.803!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" & _
            " vertical-align: middle"
        Me.TextBox8.Text = "Balance"
        Me.TextBox8.Top = 2.069!
        Me.TextBox8.Width = 0.9899998!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.224!
        Me.CrossSectionLine1.Left = 0.219!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 2.063!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.234!
        Me.CrossSectionLine2.Left = 1.281!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 2.062!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.223!
        Me.CrossSectionLine3.Left = 2.561!
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 2.062!
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0.223!
        Me.CrossSectionLine4.Left = 3.635!
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        Me.CrossSectionLine4.Top = 2.062!
        '
        'CrossSectionLine5
        '
        Me.CrossSectionLine5.Bottom = 0.231!
        Me.CrossSectionLine5.Left = 4.677!
        Me.CrossSectionLine5.LineWeight = 1.0!
        Me.CrossSectionLine5.Name = "CrossSectionLine5"
        Me.CrossSectionLine5.Top = 2.063!
        '
        'CrossSectionLine6
        '
        Me.CrossSectionLine6.Bottom = 0.583!
        Me.CrossSectionLine6.Left = 5.782!
        Me.CrossSectionLine6.LineWeight = 1.0!
        Me.CrossSectionLine6.Name = "CrossSectionLine6"
        Me.CrossSectionLine6.Top = 2.062!
        '
        'CrossSectionLine7
        '
        Me.CrossSectionLine7.Bottom = 0.583!
        Me.CrossSectionLine7.Left = 6.791!
        Me.CrossSectionLine7.LineWeight = 1.0!
        Me.CrossSectionLine7.Name = "CrossSectionLine7"
        Me.CrossSectionLine7.Top = 2.06!
        '
        'TextBox9
        '
        Me.TextBox9.Height = 0.2!
        Me.TextBox9.Left = 5.689!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox9.Text = "Date : "
        Me.TextBox9.Top = 0.49!
        Me.TextBox9.Width = 0.6870003!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.2!
        Me.TextBox10.Left = 5.688!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox10.Text = "Page :"
        Me.TextBox10.Top = 0.708!
        Me.TextBox10.Width = 0.6870003!
        '
        'txtCoPhone12
        '
        Me.txtCoPhone12.DataField = "param:CoPhone1"
        Me.txtCoPhone12.Height = 0.189!
        Me.txtCoPhone12.Left = 0.494!
        Me.txtCoPhone12.Name = "txtCoPhone12"
        Me.txtCoPhone12.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoPhone12.Text = "CoPhone1"
        Me.txtCoPhone12.Top = 0.774!
        Me.txtCoPhone12.Width = 0.9680001!
        '
        'TextBox11
        '
        Me.TextBox11.Height = 0.191!
        Me.TextBox11.Left = 1.471!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox11.Text = "Fax : "
        Me.TextBox11.Top = 0.7730002!
        Me.TextBox11.Width = 0.334!
        '
        'txtCoFax1
        '
        Me.txtCoFax1.DataField = "param:CoFax"
        Me.txtCoFax1.Height = 0.1899999!
        Me.txtCoFax1.Left = 1.81!
        Me.txtCoFax1.Name = "txtCoFax1"
        Me.txtCoFax1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoFax1.Text = "CoFax"
        Me.txtCoFax1.Top = 0.7750002!
        Me.txtCoFax1.Width = 1.125!
        '
        'TextBox12
        '
        Me.TextBox12.Height = 0.1690001!
        Me.TextBox12.Left = 0.219!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox12.Text = "Email :"
        Me.TextBox12.Top = 0.9620001!
        Me.TextBox12.Width = 0.438!
        '
        'txtCoEmail1
        '
        Me.txtCoEmail1.DataField = "param:CoEmail"
        Me.txtCoEmail1.Height = 0.169!
        Me.txtCoEmail1.Left = 0.666!
        Me.txtCoEmail1.Name = "txtCoEmail1"
        Me.txtCoEmail1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoEmail1.Text = "CoEmail"
        Me.txtCoEmail1.Top = 0.9540001!
        Me.txtCoEmail1.Width = 2.605!
        '
        'TextBox13
        '
        Me.TextBox13.Height = 0.2!
        Me.TextBox13.Left = 0.218!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox13.Text = "Reg : "
        Me.TextBox13.Top = 1.131!
        Me.TextBox13.Width = 0.354!
        '
        'txtCoCK2
        '
        Me.txtCoCK2.DataField = "param:CoCK"
        Me.txtCoCK2.Height = 0.2!
        Me.txtCoCK2.Left = 0.588!
        Me.txtCoCK2.Name = "txtCoCK2"
        Me.txtCoCK2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoCK2.Text = "CoCK"
        Me.txtCoCK2.Top = 1.131!
        Me.txtCoCK2.Width = 1.021!
        '
        'TextBox14
        '
        Me.TextBox14.Height = 0.2!
        Me.TextBox14.Left = 1.6!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox14.Text = "VAT :"
        Me.TextBox14.Top = 1.133!
        Me.TextBox14.Width = 0.365!
        '
        'txtCoVAT2
        '
        Me.txtCoVAT2.DataField = "param:CoVAT"
        Me.txtCoVAT2.Height = 0.2!
        Me.txtCoVAT2.Left = 1.973!
        Me.txtCoVAT2.Name = "txtCoVAT2"
        Me.txtCoVAT2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoVAT2.Text = "CoVAT"
        Me.txtCoVAT2.Top = 1.132!
        Me.txtCoVAT2.Width = 1.073!
        '
        'TextBox15
        '
        Me.TextBox15.Height = 0.19!
        Me.TextBox15.Left = 0.217!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox15.Text = "Ph :"
        Me.TextBox15.Top = 0.774!
        Me.TextBox15.Width = 0.272!
        '
        'CrossSectionLine8
        '
        Me.CrossSectionLine8.Bottom = 0.229!
        Me.CrossSectionLine8.Left = 7.792!
        Me.CrossSectionLine8.LineWeight = 1.0!
        Me.CrossSectionLine8.Name = "CrossSectionLine8"
        Me.CrossSectionLine8.Top = 2.073!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.229!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 2.062!
        Me.Line2.Width = 7.562!
        Me.Line2.X1 = 0.229!
        Me.Line2.X2 = 7.791!
        Me.Line2.Y1 = 2.062!
        Me.Line2.Y2 = 2.062!
        '
        'TextBox16
        '
        Me.TextBox16.Height = 0.1800001!
        Me.TextBox16.Left = 0.217!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox16.Text = "{CoCity} {CoProvince} {CoPostal}"
        Me.TextBox16.Top = 0.605!
        Me.TextBox16.Width = 4.333!
        '
        'TextBox18
        '
        Me.TextBox18.Height = 0.2!
        Me.TextBox18.Left = 0.217!
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Style = "font-weight: bold"
        Me.TextBox18.Text = "Customer :"
        Me.TextBox18.Top = 1.715!
        Me.TextBox18.Width = 0.7779999!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtdteJournalDate1, Me.txtstrOrdDocID1, Me.txtstrReference1, Me.txtstrAddInfo1, Me.txtdecTotal1, Me.txtdecInvoiced1, Me.txtdecOutstanding1})
        Me.Detail1.Height = 0.2087501!
        Me.Detail1.Name = "Detail1"
        '
        'txtdteJournalDate1
        '
        Me.txtdteJournalDate1.DataField = "dteJournalDate"
        Me.txtdteJournalDate1.Height = 0.2!
        Me.txtdteJournalDate1.Left = 0.239!
        Me.txtdteJournalDate1.Name = "txtdteJournalDate1"
        Me.txtdteJournalDate1.OutputFormat = resources.GetString("txtdteJournalDate1.OutputFormat")
        Me.txtdteJournalDate1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 0, 0)
        Me.txtdteJournalDate1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtdteJournalDate1.Text = " JournalDate"
        Me.txtdteJournalDate1.Top = 0.001!
        Me.txtdteJournalDate1.Width = 1.042!
        '
        'txtstrOrdDocID1
        '
        Me.txtstrOrdDocID1.DataField = "strDocID"
        Me.txtstrOrdDocID1.Height = 0.2!
        Me.txtstrOrdDocID1.Left = 1.28!
        Me.txtstrOrdDocID1.Name = "txtstrOrdDocID1"
        Me.txtstrOrdDocID1.Padding = New GrapeCity.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtstrOrdDocID1.Text = "   txtstrOrdDocID1"
        Me.txtstrOrdDocID1.Top = 0.001!
        Me.txtstrOrdDocID1.Width = 1.282!
        '
        'txtstrReference1
        '
        Me.txtstrReference1.DataField = "strReference"
        Me.txtstrReference1.Height = 0.2!
        Me.txtstrReference1.Left = 2.562!
        Me.txtstrReference1.Name = "txtstrReference1"
        Me.txtstrReference1.Padding = New GrapeCity.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtstrReference1.Text = "  strReference"
        Me.txtstrReference1.Top = 0.001!
        Me.txtstrReference1.Width = 1.083!
        '
        'txtstrAddInfo1
        '
        Me.txtstrAddInfo1.DataField = "strAddInfo"
        Me.txtstrAddInfo1.Height = 0.2!
        Me.txtstrAddInfo1.Left = 3.624!
        Me.txtstrAddInfo1.Name = "txtstrAddInfo1"
        Me.txtstrAddInfo1.Padding = New GrapeCity.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtstrAddInfo1.Text = "  txtstrAddInfo1"
        Me.txtstrAddInfo1.Top = 0.001!
        Me.txtstrAddInfo1.Width = 1.053!
        '
        'txtdecTotal1
        '
        Me.txtdecTotal1.DataField = "decOpenOrders"
        Me.txtdecTotal1.Height = 0.2!
        Me.txtdecTotal1.Left = 4.676!
        Me.txtdecTotal1.Name = "txtdecTotal1"
        Me.txtdecTotal1.OutputFormat = resources.GetString("txtdecTotal1.OutputFormat")
        Me.txtdecTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.txtdecTotal1.Style = "text-align: right"
        Me.txtdecTotal1.Text = "txtdecTotal1"
        Me.txtdecTotal1.Top = 0.001!
        Me.txtdecTotal1.Width = 1.115!
        '
        'txtdecInvoiced1
        '
        Me.txtdecInvoiced1.DataField = "decInvoiced"
        Me.txtdecInvoiced1.Height = 0.2!
        Me.txtdecInvoiced1.Left = 5.781!
        Me.txtdecInvoiced1.Name = "txtdecInvoiced1"
        Me.txtdecInvoiced1.OutputFormat = resources.GetString("txtdecInvoiced1.OutputFormat")
        Me.txtdecInvoiced1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.txtdecInvoiced1.Style = "text-align: right"
        Me.txtdecInvoiced1.Text = "txtdecInvoiced1"
        Me.txtdecInvoiced1.Top = 0.0!
        Me.txtdecInvoiced1.Width = 1.021!
        '
        'txtdecOutstanding1
        '
        Me.txtdecOutstanding1.DataField = "decBalance"
        Me.txtdecOutstanding1.Height = 0.2!
        Me.txtdecOutstanding1.Left = 6.793!
        Me.txtdecOutstanding1.Name = "txtdecOutstanding1"
        Me.txtdecOutstanding1.OutputFormat = resources.GetString("txtdecOutstanding1.OutputFormat")
        Me.txtdecOutstanding1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.txtdecOutstanding1.Style = "text-align: right"
        Me.txtdecOutstanding1.Text = "txtdecOutstanding1"
        Me.txtdecOutstanding1.Top = 0.002!
        Me.txtdecOutstanding1.Width = 0.9899998!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1, Me.Line3, Me.Line4, Me.Line5, Me.txtTotal, Me.TextBox17, Me.Text14})
        Me.PageFooter1.Height = 0.8229167!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.229!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.229!
        Me.Line1.Width = 7.562!
        Me.Line1.X1 = 0.229!
        Me.Line1.X2 = 7.791!
        Me.Line1.Y1 = 0.229!
        Me.Line1.Y2 = 0.229!
        '
        'Line3
        '
        Me.Line3.Height = 0.345!
        Me.Line3.Left = 0.218!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.228!
        Me.Line3.Width = 0.001000002!
        Me.Line3.X1 = 0.219!
        Me.Line3.X2 = 0.218!
        Me.Line3.Y1 = 0.228!
        Me.Line3.Y2 = 0.573!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 0.219!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.583!
        Me.Line4.Width = 7.573!
        Me.Line4.X1 = 0.219!
        Me.Line4.X2 = 7.792!
        Me.Line4.Y1 = 0.583!
        Me.Line4.Y2 = 0.583!
        '
        'Line5
        '
        Me.Line5.Height = 0.354!
        Me.Line5.Left = 7.791!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.229!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 7.791!
        Me.Line5.X2 = 7.791!
        Me.Line5.Y1 = 0.583!
        Me.Line5.Y2 = 0.229!
        '
        'txtTotal
        '
        Me.txtTotal.Height = 0.336!
        Me.txtTotal.Left = 5.781!
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Style = "background-color: Silver; font-weight: bold; text-align: center; vertical-align: " & _
            "middle"
        Me.txtTotal.Text = "Total"
        Me.txtTotal.Top = 0.24!
        Me.txtTotal.Width = 1.0!
        '
        'TextBox17
        '
        Me.TextBox17.DataField = "decTotal"
        Me.TextBox17.Height = 0.326!
        Me.TextBox17.Left = 6.791!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.OutputFormat = resources.GetString("TextBox17.OutputFormat")
        Me.TextBox17.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.TextBox17.Style = "text-align: right; vertical-align: middle"
        Me.TextBox17.Text = "#TotalOutstanding"
        Me.TextBox17.Top = 0.239!
        Me.TextBox17.Width = 1.011!
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.953!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.6210001!
        Me.Text14.Width = 3.854167!
        '
        'CustCurrency
        '
        Me.CustCurrency.DefaultValue = ""
        Me.CustCurrency.Key = "CustCurrency"
        Me.CustCurrency.Prompt = Nothing
        Me.CustCurrency.PromptUser = False
        Me.CustCurrency.QueryCreated = False
        Me.CustCurrency.Tag = Nothing
        Me.CustCurrency.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Customer
        '
        Me.Customer.DefaultValue = ""
        Me.Customer.Key = "Customer"
        Me.Customer.Prompt = Nothing
        Me.Customer.PromptUser = False
        Me.Customer.QueryCreated = False
        Me.Customer.Tag = Nothing
        Me.Customer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Name = "ReportFooter1"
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
        'CoAddress1
        '
        Me.CoAddress1.DefaultValue = ""
        Me.CoAddress1.Key = "CoAddress1"
        Me.CoAddress1.Prompt = Nothing
        Me.CoAddress1.PromptUser = False
        Me.CoAddress1.QueryCreated = False
        Me.CoAddress1.Tag = Nothing
        Me.CoAddress1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoAddress2
        '
        Me.CoAddress2.DefaultValue = ""
        Me.CoAddress2.Key = "CoAddress2"
        Me.CoAddress2.Prompt = Nothing
        Me.CoAddress2.PromptUser = False
        Me.CoAddress2.QueryCreated = False
        Me.CoAddress2.Tag = Nothing
        Me.CoAddress2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoCity
        '
        Me.CoCity.DefaultValue = ""
        Me.CoCity.Key = "CoCity"
        Me.CoCity.Prompt = Nothing
        Me.CoCity.PromptUser = False
        Me.CoCity.QueryCreated = False
        Me.CoCity.Tag = Nothing
        Me.CoCity.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoProvince
        '
        Me.CoProvince.DefaultValue = ""
        Me.CoProvince.Key = "CoProvince"
        Me.CoProvince.Prompt = Nothing
        Me.CoProvince.PromptUser = False
        Me.CoProvince.QueryCreated = False
        Me.CoProvince.Tag = Nothing
        Me.CoProvince.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoPostal
        '
        Me.CoPostal.DefaultValue = ""
        Me.CoPostal.Key = "CoPostal"
        Me.CoPostal.Prompt = Nothing
        Me.CoPostal.PromptUser = False
        Me.CoPostal.QueryCreated = False
        Me.CoPostal.Tag = Nothing
        Me.CoPostal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoPhone1
        '
        Me.CoPhone1.DefaultValue = ""
        Me.CoPhone1.Key = "CoPhone1"
        Me.CoPhone1.Prompt = Nothing
        Me.CoPhone1.PromptUser = False
        Me.CoPhone1.QueryCreated = False
        Me.CoPhone1.Tag = Nothing
        Me.CoPhone1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoPhone2
        '
        Me.CoPhone2.DefaultValue = ""
        Me.CoPhone2.Key = "CoPhone2"
        Me.CoPhone2.Prompt = Nothing
        Me.CoPhone2.PromptUser = False
        Me.CoPhone2.QueryCreated = False
        Me.CoPhone2.Tag = Nothing
        Me.CoPhone2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoFax
        '
        Me.CoFax.DefaultValue = ""
        Me.CoFax.Key = "CoFax"
        Me.CoFax.Prompt = Nothing
        Me.CoFax.PromptUser = False
        Me.CoFax.QueryCreated = False
        Me.CoFax.Tag = Nothing
        Me.CoFax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoEmail
        '
        Me.CoEmail.DefaultValue = ""
        Me.CoEmail.Key = "CoEmail"
        Me.CoEmail.Prompt = Nothing
        Me.CoEmail.PromptUser = False
        Me.CoEmail.QueryCreated = False
        Me.CoEmail.Tag = Nothing
        Me.CoEmail.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoCK
        '
        Me.CoCK.DefaultValue = ""
        Me.CoCK.Key = "CoCK"
        Me.CoCK.Prompt = Nothing
        Me.CoCK.PromptUser = False
        Me.CoCK.QueryCreated = False
        Me.CoCK.Tag = Nothing
        Me.CoCK.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoVAT
        '
        Me.CoVAT.DefaultValue = ""
        Me.CoVAT.Key = "CoVAT"
        Me.CoVAT.Prompt = Nothing
        Me.CoVAT.PromptUser = False
        Me.CoVAT.QueryCreated = False
        Me.CoVAT.Tag = Nothing
        Me.CoVAT.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsPrjClaimStatementsSum1
        '
        Me.DsPrjClaimStatementsSum1.DataSetName = "dsPrjClaimStatementsSum"
        Me.DsPrjClaimStatementsSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtProject1})
        Me.GroupHeader1.DataField = "strProjNumber"
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'txtProject1
        '
        Me.txtProject1.DataField = "strProjNumber"
        Me.txtProject1.Height = 0.2!
        Me.txtProject1.Left = 0.239!
        Me.txtProject1.Name = "txtProject1"
        Me.txtProject1.Style = "font-weight: normal"
        Me.txtProject1.Text = "txtProject1"
        Me.txtProject1.Top = 0.0!
        Me.txtProject1.Width = 1.041!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.08333334!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'arPrjClaimStatementsSummary
        '
        Me.MasterReport = False
        Me.DataMember = "tblSalesOrdersSUM"
        Me.DataSource = Me.DsPrjClaimStatementsSum1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.19!
        Me.PageSettings.Margins.Left = 0.24!
        Me.PageSettings.Margins.Right = 0.24!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CustCurrency, Me.Customer, Me.CoName, Me.CoAddress1, Me.CoAddress2, Me.CoCity, Me.CoProvince, Me.CoPostal, Me.CoPhone1, Me.CoPhone2, Me.CoFax, Me.CoEmail, Me.CoCK, Me.CoVAT, Me.Footer})
        Me.PrintWidth = 7.792!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoAddress21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoAddress11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoPhone12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoFax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoEmail1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoCK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoVAT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrOrdDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrReference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrAddInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecInvoiced1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOutstanding1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPrjClaimStatementsSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProject1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents CustCurrency As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Customer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportHeader1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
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
    Friend WithEvents CoVAT As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents txtCoAddress11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoAddress21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents txtCustomer1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrOrdDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrReference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrAddInfo1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecInvoiced1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecOutstanding1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Public WithEvents txtdteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine3 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine4 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine5 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine6 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine7 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoPhone12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoFax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoEmail1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoCK2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox14 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtCoVAT2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox15 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CrossSectionLine8 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox16 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox17 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsPrjClaimStatementsSum1 As NorreLio.PalladiumEnterprise.dsPrjClaimStatementsSum
    Private WithEvents TextBox18 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtProject1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
End Class
End Namespace
