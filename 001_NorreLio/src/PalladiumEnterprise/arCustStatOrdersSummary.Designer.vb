Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCustStatOrdersSummary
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
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustStatOrdersSummary))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.TextBox15 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoAddress21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoAddress11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.txtCustomer1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine4 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine5 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine6 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine7 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoPhone12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoFax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoEmail1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoCK2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox14 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoVAT2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CrossSectionLine8 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox16 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtProject = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Picture1 = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtdteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrOrdDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrReference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrAddInfo1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecInvoiced1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecOutstanding1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox17 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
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
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsSalesOrdersSUM1 = New dsSalesOrdersSUM()
        Me.CustVAT = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Customer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.SoldTo = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CustCurrency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.DsSalesOrdersSUM1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox15, Me.TextBox7, Me.txtCoAddress21, Me.txtCoName1, Me.txtCoAddress11, Me.TextBox1, Me.ReportInfo2, Me.ReportInfo1, Me.txtCustomer1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox8, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3, Me.CrossSectionLine4, Me.CrossSectionLine5, Me.CrossSectionLine6, Me.CrossSectionLine7, Me.TextBox9, Me.TextBox10, Me.txtCoPhone12, Me.TextBox11, Me.txtCoFax1, Me.TextBox12, Me.txtCoEmail1, Me.TextBox13, Me.txtCoCK2, Me.TextBox14, Me.txtCoVAT2, Me.CrossSectionLine8, Me.Line2, Me.TextBox16, Me.txtProject, Me.Picture1})
        Me.PageHeader1.Height = 2.49!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'TextBox15
        '
        Me.TextBox15.Height = 0.18!
        Me.TextBox15.Left = 0.219!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox15.Text = "Ph :"
        Me.TextBox15.Top = 0.7730001!
        Me.TextBox15.Width = 3.417!
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox7.Height = 0.4489999!
        Me.TextBox7.Left = 5.704!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: cente" &
    "r; vertical-align: middle"
        Me.TextBox7.Text = "Invoiced"
        Me.TextBox7.Top = 2.07!
        Me.TextBox7.Width = 0.96!
        '
        'txtCoAddress21
        '
        Me.txtCoAddress21.DataField = "param:CoAddress2"
        Me.txtCoAddress21.Height = 0.169!
        Me.txtCoAddress21.Left = 0.219!
        Me.txtCoAddress21.Name = "txtCoAddress21"
        Me.txtCoAddress21.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress21.Text = "CoAddress2"
        Me.txtCoAddress21.Top = 0.44!
        Me.txtCoAddress21.Width = 3.405!
        '
        'txtCoName1
        '
        Me.txtCoName1.DataField = "param:CoName"
        Me.txtCoName1.Height = 0.179!
        Me.txtCoName1.Left = 0.219!
        Me.txtCoName1.Name = "txtCoName1"
        Me.txtCoName1.Style = "font-size: 11pt; font-weight: bold"
        Me.txtCoName1.Text = "CoName"
        Me.txtCoName1.Top = 0.103!
        Me.txtCoName1.Width = 3.405!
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
        Me.txtCoAddress11.Width = 3.406!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.304!
        Me.TextBox1.Left = 4.682!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 16pt; font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.TextBox1.Text = "Open Order Statement"
        Me.TextBox1.Top = 0.103!
        Me.TextBox1.Width = 3.109!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "{RunDateTime:dd/MM/yyyy}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 6.664001!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 9pt; text-align: left; ddo-char-set: 1"
        Me.ReportInfo2.Top = 0.451!
        Me.ReportInfo2.Width = 1.138!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = " {PageNumber}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 6.664001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 9pt; text-align: left"
        Me.ReportInfo1.Top = 0.609!
        Me.ReportInfo1.Width = 1.124!
        '
        'txtCustomer1
        '
        Me.txtCustomer1.DataField = "param:Customer"
        Me.txtCustomer1.Height = 0.2!
        Me.txtCustomer1.Left = 1.462!
        Me.txtCustomer1.Name = "txtCustomer1"
        Me.txtCustomer1.Style = "font-weight: normal"
        Me.txtCustomer1.Text = "txtCustomer1"
        Me.txtCustomer1.Top = 1.715!
        Me.txtCustomer1.Width = 6.340001!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.4589999!
        Me.TextBox2.Left = 0.219!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: cente" &
    "r; vertical-align: middle; ddo-char-set: 1"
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
        Me.TextBox3.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: cente" &
    "r; vertical-align: middle"
        Me.TextBox3.Text = "Doc"
        Me.TextBox3.Top = 2.067!
        Me.TextBox3.Width = 1.083!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.4620001!
        Me.TextBox4.Left = 2.361!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: cente" &
    "r; vertical-align: middle"
        Me.TextBox4.Text = "Reference"
        Me.TextBox4.Top = 2.058!
        Me.TextBox4.Width = 1.28!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox5.Height = 0.4599999!
        Me.TextBox5.Left = 3.619!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: cente" &
    "r; vertical-align: middle"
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
        Me.TextBox6.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: cente" &
    "r; vertical-align: middle"
        Me.TextBox6.Text = "Original Value (Incl)"
        Me.TextBox6.Top = 2.068!
        Me.TextBox6.Width = 1.034!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox8.Height = 0.4510001!
        Me.TextBox8.Left = 6.673!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: cente" &
    "r; vertical-align: middle"
        Me.TextBox8.Text = "Outstanding Value (Incl)"
        Me.TextBox8.Top = 2.069!
        Me.TextBox8.Width = 1.116!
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
        Me.CrossSectionLine3.Left = 2.361!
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
        Me.CrossSectionLine6.Left = 5.702!
        Me.CrossSectionLine6.LineWeight = 1.0!
        Me.CrossSectionLine6.Name = "CrossSectionLine6"
        Me.CrossSectionLine6.Top = 2.062!
        '
        'CrossSectionLine7
        '
        Me.CrossSectionLine7.Bottom = 0.5830002!
        Me.CrossSectionLine7.Left = 6.671!
        Me.CrossSectionLine7.LineWeight = 1.0!
        Me.CrossSectionLine7.Name = "CrossSectionLine7"
        Me.CrossSectionLine7.Top = 2.06!
        '
        'TextBox9
        '
        Me.TextBox9.Height = 0.2!
        Me.TextBox9.Left = 5.711!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox9.Text = "Date : "
        Me.TextBox9.Top = 0.451!
        Me.TextBox9.Width = 0.9299998!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.2!
        Me.TextBox10.Left = 5.711!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox10.Text = "Page :"
        Me.TextBox10.Top = 0.609!
        Me.TextBox10.Width = 0.9299998!
        '
        'txtCoPhone12
        '
        Me.txtCoPhone12.DataField = "param:CoPhone1"
        Me.txtCoPhone12.Height = 0.18!
        Me.txtCoPhone12.Left = 0.657!
        Me.txtCoPhone12.Name = "txtCoPhone12"
        Me.txtCoPhone12.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoPhone12.Text = "CoPhone1"
        Me.txtCoPhone12.Top = 0.7730001!
        Me.txtCoPhone12.Width = 0.9440001!
        '
        'TextBox11
        '
        Me.TextBox11.Height = 0.18!
        Me.TextBox11.Left = 1.601!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox11.Text = "Fax : "
        Me.TextBox11.Top = 0.7730001!
        Me.TextBox11.Width = 2.034!
        '
        'txtCoFax1
        '
        Me.txtCoFax1.DataField = "param:CoFax"
        Me.txtCoFax1.Height = 0.18!
        Me.txtCoFax1.Left = 1.935!
        Me.txtCoFax1.Name = "txtCoFax1"
        Me.txtCoFax1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoFax1.Text = "CoFax"
        Me.txtCoFax1.Top = 0.7730001!
        Me.txtCoFax1.Width = 1.7!
        '
        'TextBox12
        '
        Me.TextBox12.Height = 0.18!
        Me.TextBox12.Left = 0.219!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox12.Text = "Email :"
        Me.TextBox12.Top = 0.932!
        Me.TextBox12.Width = 3.417!
        '
        'txtCoEmail1
        '
        Me.txtCoEmail1.DataField = "param:CoEmail"
        Me.txtCoEmail1.Height = 0.18!
        Me.txtCoEmail1.Left = 0.657!
        Me.txtCoEmail1.Name = "txtCoEmail1"
        Me.txtCoEmail1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoEmail1.Text = "CoEmail"
        Me.txtCoEmail1.Top = 0.932!
        Me.txtCoEmail1.Width = 2.978!
        '
        'TextBox13
        '
        Me.TextBox13.Height = 0.2!
        Me.TextBox13.Left = 0.219!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox13.Text = "Reg : "
        Me.TextBox13.Top = 1.101!
        Me.TextBox13.Width = 3.406!
        '
        'txtCoCK2
        '
        Me.txtCoCK2.DataField = "param:CoCK"
        Me.txtCoCK2.Height = 0.2!
        Me.txtCoCK2.Left = 0.657!
        Me.txtCoCK2.Name = "txtCoCK2"
        Me.txtCoCK2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoCK2.Text = "CoCK"
        Me.txtCoCK2.Top = 1.101!
        Me.txtCoCK2.Width = 0.9440001!
        '
        'TextBox14
        '
        Me.TextBox14.Height = 0.2!
        Me.TextBox14.Left = 1.601!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox14.Text = "VAT :"
        Me.TextBox14.Top = 1.101!
        Me.TextBox14.Width = 2.034!
        '
        'txtCoVAT2
        '
        Me.txtCoVAT2.DataField = "param:CoVAT"
        Me.txtCoVAT2.Height = 0.2!
        Me.txtCoVAT2.Left = 1.935!
        Me.txtCoVAT2.Name = "txtCoVAT2"
        Me.txtCoVAT2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoVAT2.Text = "CoVAT"
        Me.txtCoVAT2.Top = 1.101!
        Me.txtCoVAT2.Width = 1.7!
        '
        'CrossSectionLine8
        '
        Me.CrossSectionLine8.Bottom = 0.2290002!
        Me.CrossSectionLine8.Left = 7.792!
        Me.CrossSectionLine8.LineWeight = 1.0!
        Me.CrossSectionLine8.Name = "CrossSectionLine8"
        Me.CrossSectionLine8.Top = 2.073!
        '
        'Line2
        '
        Me.Line2.Height = 0!
        Me.Line2.Left = 0.229!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 2.062!
        Me.Line2.Width = 7.573001!
        Me.Line2.X1 = 0.229!
        Me.Line2.X2 = 7.802001!
        Me.Line2.Y1 = 2.062!
        Me.Line2.Y2 = 2.062!
        '
        'TextBox16
        '
        Me.TextBox16.Height = 0.1800001!
        Me.TextBox16.Left = 0.219!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox16.Text = "{CoCity} {CoProvince} {CoPostal}"
        Me.TextBox16.Top = 0.605!
        Me.TextBox16.Width = 3.406!
        '
        'txtProject
        '
        Me.txtProject.Height = 0.2!
        Me.txtProject.Left = 0.219!
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Style = "font-weight: bold"
        Me.txtProject.Text = "Account Number:"
        Me.txtProject.Top = 1.719!
        Me.txtProject.Width = 1.243!
        '
        'Picture1
        '
        Me.Picture1.Height = 0.692!
        Me.Picture1.ImageData = Nothing
        Me.Picture1.Left = 3.635!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Top = 0.103!
        Me.Picture1.Width = 1.047!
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
        Me.txtdteJournalDate1.Style = "font-size: 8.75pt; ddo-char-set: 1"
        Me.txtdteJournalDate1.Text = " JournalDate"
        Me.txtdteJournalDate1.Top = 0.001!
        Me.txtdteJournalDate1.Width = 1.042!
        '
        'txtstrOrdDocID1
        '
        Me.txtstrOrdDocID1.DataField = "strOrdDocID"
        Me.txtstrOrdDocID1.Height = 0.2!
        Me.txtstrOrdDocID1.Left = 1.28!
        Me.txtstrOrdDocID1.Name = "txtstrOrdDocID1"
        Me.txtstrOrdDocID1.Padding = New GrapeCity.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtstrOrdDocID1.Style = "font-size: 8.75pt"
        Me.txtstrOrdDocID1.Text = "   txtstrOrdDocID1"
        Me.txtstrOrdDocID1.Top = 0.001!
        Me.txtstrOrdDocID1.Width = 1.083!
        '
        'txtstrReference1
        '
        Me.txtstrReference1.DataField = "strReference"
        Me.txtstrReference1.Height = 0.2!
        Me.txtstrReference1.Left = 2.364!
        Me.txtstrReference1.Name = "txtstrReference1"
        Me.txtstrReference1.Padding = New GrapeCity.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtstrReference1.Style = "font-size: 8.75pt"
        Me.txtstrReference1.Text = "  strReference"
        Me.txtstrReference1.Top = 0.001!
        Me.txtstrReference1.Width = 1.281!
        '
        'txtstrAddInfo1
        '
        Me.txtstrAddInfo1.DataField = "strAddInfo"
        Me.txtstrAddInfo1.Height = 0.2!
        Me.txtstrAddInfo1.Left = 3.624!
        Me.txtstrAddInfo1.Name = "txtstrAddInfo1"
        Me.txtstrAddInfo1.Padding = New GrapeCity.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtstrAddInfo1.Style = "font-size: 8.75pt"
        Me.txtstrAddInfo1.Text = "  txtstrAddInfo1"
        Me.txtstrAddInfo1.Top = 0.001!
        Me.txtstrAddInfo1.Width = 1.053!
        '
        'txtdecTotal1
        '
        Me.txtdecTotal1.DataField = "decTotal"
        Me.txtdecTotal1.Height = 0.2!
        Me.txtdecTotal1.Left = 4.676!
        Me.txtdecTotal1.Name = "txtdecTotal1"
        Me.txtdecTotal1.OutputFormat = resources.GetString("txtdecTotal1.OutputFormat")
        Me.txtdecTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.txtdecTotal1.Style = "font-size: 8.75pt; text-align: right"
        Me.txtdecTotal1.Text = "txtdecTotal1"
        Me.txtdecTotal1.Top = 0.001!
        Me.txtdecTotal1.Width = 1.034!
        '
        'txtdecInvoiced1
        '
        Me.txtdecInvoiced1.DataField = "decInvoiced"
        Me.txtdecInvoiced1.Height = 0.2!
        Me.txtdecInvoiced1.Left = 5.711!
        Me.txtdecInvoiced1.Name = "txtdecInvoiced1"
        Me.txtdecInvoiced1.OutputFormat = resources.GetString("txtdecInvoiced1.OutputFormat")
        Me.txtdecInvoiced1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.txtdecInvoiced1.Style = "font-size: 8.75pt; text-align: right"
        Me.txtdecInvoiced1.Text = "txtdecInvoiced1"
        Me.txtdecInvoiced1.Top = 0!
        Me.txtdecInvoiced1.Width = 0.96!
        '
        'txtdecOutstanding1
        '
        Me.txtdecOutstanding1.DataField = "decOutstanding"
        Me.txtdecOutstanding1.Height = 0.2!
        Me.txtdecOutstanding1.Left = 6.664001!
        Me.txtdecOutstanding1.Name = "txtdecOutstanding1"
        Me.txtdecOutstanding1.OutputFormat = resources.GetString("txtdecOutstanding1.OutputFormat")
        Me.txtdecOutstanding1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.txtdecOutstanding1.Style = "font-size: 8.75pt; text-align: right"
        Me.txtdecOutstanding1.Text = "txtdecOutstanding1"
        Me.txtdecOutstanding1.Top = 0.002!
        Me.txtdecOutstanding1.Width = 1.115001!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1, Me.Line3, Me.Line4, Me.Line5, Me.txtTotal, Me.TextBox17, Me.Text14})
        Me.PageFooter1.Height = 0.90625!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 0.229!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.229!
        Me.Line1.Width = 7.553001!
        Me.Line1.X1 = 0.229!
        Me.Line1.X2 = 7.782001!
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
        Me.Line4.Height = 0!
        Me.Line4.Left = 0.219!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.583!
        Me.Line4.Width = 7.562!
        Me.Line4.X1 = 0.219!
        Me.Line4.X2 = 7.781!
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
        Me.Line5.Width = 0!
        Me.Line5.X1 = 7.791!
        Me.Line5.X2 = 7.791!
        Me.Line5.Y1 = 0.583!
        Me.Line5.Y2 = 0.229!
        '
        'txtTotal
        '
        Me.txtTotal.Height = 0.336!
        Me.txtTotal.Left = 5.711!
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Padding = New GrapeCity.ActiveReports.PaddingEx(4, 0, 0, 0)
        Me.txtTotal.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: left; " &
    "vertical-align: middle"
        Me.txtTotal.Text = "Total :"
        Me.txtTotal.Top = 0.24!
        Me.txtTotal.Width = 0.9530005!
        '
        'TextBox17
        '
        Me.TextBox17.CurrencyCulture = New System.Globalization.CultureInfo("tn-ZA")
        Me.TextBox17.DataField = "decOutstanding"
        Me.TextBox17.Height = 0.337!
        Me.TextBox17.Left = 6.673!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.OutputFormat = resources.GetString("TextBox17.OutputFormat")
        Me.TextBox17.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.TextBox17.Style = "font-size: 8.75pt; text-align: right; vertical-align: middle"
        Me.TextBox17.SummaryGroup = "Detail1"
        Me.TextBox17.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TextBox17.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox17.Text = "# TotalOutstanding"
        Me.TextBox17.Top = 0.239!
        Me.TextBox17.Width = 1.105999!
        '
        'Text14
        '
        Me.Text14.DataField = "param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.2179999!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; te" &
    "xt-align: right"
        Me.Text14.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.721!
        Me.Text14.Width = 7.569167!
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
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoAddress1
        '
        Me.CoAddress1.DefaultValue = ""
        Me.CoAddress1.Key = "CoAddress1"
        Me.CoAddress1.Prompt = Nothing
        Me.CoAddress1.PromptUser = False
        Me.CoAddress1.QueryCreated = False
        Me.CoAddress1.Tag = Nothing
        Me.CoAddress1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoAddress2
        '
        Me.CoAddress2.DefaultValue = ""
        Me.CoAddress2.Key = "CoAddress2"
        Me.CoAddress2.Prompt = Nothing
        Me.CoAddress2.PromptUser = False
        Me.CoAddress2.QueryCreated = False
        Me.CoAddress2.Tag = Nothing
        Me.CoAddress2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoCity
        '
        Me.CoCity.DefaultValue = ""
        Me.CoCity.Key = "CoCity"
        Me.CoCity.Prompt = Nothing
        Me.CoCity.PromptUser = False
        Me.CoCity.QueryCreated = False
        Me.CoCity.Tag = Nothing
        Me.CoCity.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoProvince
        '
        Me.CoProvince.DefaultValue = ""
        Me.CoProvince.Key = "CoProvince"
        Me.CoProvince.Prompt = Nothing
        Me.CoProvince.PromptUser = False
        Me.CoProvince.QueryCreated = False
        Me.CoProvince.Tag = Nothing
        Me.CoProvince.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPostal
        '
        Me.CoPostal.DefaultValue = ""
        Me.CoPostal.Key = "CoPostal"
        Me.CoPostal.Prompt = Nothing
        Me.CoPostal.PromptUser = False
        Me.CoPostal.QueryCreated = False
        Me.CoPostal.Tag = Nothing
        Me.CoPostal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPhone1
        '
        Me.CoPhone1.DefaultValue = ""
        Me.CoPhone1.Key = "CoPhone1"
        Me.CoPhone1.Prompt = Nothing
        Me.CoPhone1.PromptUser = False
        Me.CoPhone1.QueryCreated = False
        Me.CoPhone1.Tag = Nothing
        Me.CoPhone1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPhone2
        '
        Me.CoPhone2.DefaultValue = ""
        Me.CoPhone2.Key = "CoPhone2"
        Me.CoPhone2.Prompt = Nothing
        Me.CoPhone2.PromptUser = False
        Me.CoPhone2.QueryCreated = False
        Me.CoPhone2.Tag = Nothing
        Me.CoPhone2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoFax
        '
        Me.CoFax.DefaultValue = ""
        Me.CoFax.Key = "CoFax"
        Me.CoFax.Prompt = Nothing
        Me.CoFax.PromptUser = False
        Me.CoFax.QueryCreated = False
        Me.CoFax.Tag = Nothing
        Me.CoFax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoEmail
        '
        Me.CoEmail.DefaultValue = ""
        Me.CoEmail.Key = "CoEmail"
        Me.CoEmail.Prompt = Nothing
        Me.CoEmail.PromptUser = False
        Me.CoEmail.QueryCreated = False
        Me.CoEmail.Tag = Nothing
        Me.CoEmail.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoCK
        '
        Me.CoCK.DefaultValue = ""
        Me.CoCK.Key = "CoCK"
        Me.CoCK.Prompt = Nothing
        Me.CoCK.PromptUser = False
        Me.CoCK.QueryCreated = False
        Me.CoCK.Tag = Nothing
        Me.CoCK.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoVAT
        '
        Me.CoVAT.DefaultValue = ""
        Me.CoVAT.Key = "CoVAT"
        Me.CoVAT.Prompt = Nothing
        Me.CoVAT.PromptUser = False
        Me.CoVAT.QueryCreated = False
        Me.CoVAT.Tag = Nothing
        Me.CoVAT.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DsSalesOrdersSUM1
        '
        Me.DsSalesOrdersSUM1.DataSetName = "dsSalesOrdersSUM"
        Me.DsSalesOrdersSUM1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CustVAT
        '
        Me.CustVAT.DefaultValue = ""
        Me.CustVAT.Key = "CustVAT"
        Me.CustVAT.Prompt = Nothing
        Me.CustVAT.PromptUser = False
        Me.CustVAT.QueryCreated = False
        Me.CustVAT.Tag = Nothing
        Me.CustVAT.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Customer
        '
        Me.Customer.DefaultValue = ""
        Me.Customer.Key = "Customer"
        Me.Customer.Prompt = Nothing
        Me.Customer.PromptUser = False
        Me.Customer.QueryCreated = False
        Me.Customer.Tag = Nothing
        Me.Customer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'SoldTo
        '
        Me.SoldTo.DefaultValue = ""
        Me.SoldTo.Key = "SoldTo"
        Me.SoldTo.Prompt = Nothing
        Me.SoldTo.PromptUser = False
        Me.SoldTo.QueryCreated = False
        Me.SoldTo.Tag = Nothing
        Me.SoldTo.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CustCurrency
        '
        Me.CustCurrency.DefaultValue = ""
        Me.CustCurrency.Key = "CustCurrency"
        Me.CustCurrency.Prompt = Nothing
        Me.CustCurrency.PromptUser = False
        Me.CustCurrency.QueryCreated = False
        Me.CustCurrency.Tag = Nothing
        Me.CustCurrency.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arCustStatOrdersSummary
        '
        Me.MasterReport = False
        Me.DataMember = "SalesOrdersSUM"
        Me.DataSource = Me.DsSalesOrdersSUM1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.19!
        Me.PageSettings.Margins.Left = 0.24!
        Me.PageSettings.Margins.Right = 0.24!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.CoAddress1, Me.CoAddress2, Me.CoCity, Me.CoProvince, Me.CoPostal, Me.CoPhone1, Me.CoPhone2, Me.CoFax, Me.CoEmail, Me.CoCK, Me.CoVAT, Me.Footer, Me.CustVAT, Me.Customer, Me.SoldTo, Me.CustCurrency})
        Me.PrintWidth = 7.792!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" &
            "-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.DsSalesOrdersSUM1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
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
    Private WithEvents txtProject As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsSalesOrdersSUM1 As dsSalesOrdersSUM
    Friend WithEvents CustVAT As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Customer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents SoldTo As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CustCurrency As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Picture1 As GrapeCity.ActiveReports.SectionReportModel.Picture
End Class
End Namespace
