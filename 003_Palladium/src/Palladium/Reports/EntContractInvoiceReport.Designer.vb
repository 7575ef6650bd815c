Namespace Palladium.Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EntContractInvoiceReport
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EntContractInvoiceReport))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.txtContractTo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoAddress11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoAddress21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox16 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox15 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoPhone12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoFax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox14 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoCK2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoEmail1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTitle = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strContractNo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strJournaDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strReferrence = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.strAccount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCoVAT2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtShipTo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox17 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox18 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox19 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox20 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox22 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox23 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox24 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox25 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox26 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox27 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox29 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine4 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine5 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine6 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine7 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine8 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine9 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine10 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.txtAddInfo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTerms = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Shape1 = New GrapeCity.ActiveReports.SectionReportModel.Shape()
        Me.Shape2 = New GrapeCity.ActiveReports.SectionReportModel.Shape()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.intLineNo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strPartNumber = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strPartDescription = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decQty = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strUnit = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strUnitPrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LineDiscount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LineTaxAmount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LineTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox28 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDiscount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtVAT = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox30 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox32 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox33 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtNotes = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.DsContract1 = New Palladium.Reports.dsContract()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoAddress1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoAddress2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoCity = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoProvince = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPostal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPhone1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPhone2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoEmail = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoFax = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoCK = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CustVAT = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoVAT = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strContDocID = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.dteJournalDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strCustName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strContractTo = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strReference = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.decSubTotal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.decTotal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strNotes = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strSalesName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strAddInfo = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strTerm = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strSubFormated = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strTotFormatted = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strShipTo = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strDiscFormatted = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strVATFormatted = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.lineNo = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strItemName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.txtContractTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoAddress11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoAddress21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoPhone12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoFax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoCK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoEmail1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strContractNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strJournaDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strReferrence, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoVAT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTerms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intLineNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPartNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPartDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUnitPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineTaxAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsContract1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtContractTo, Me.txtCoName1, Me.txtCoAddress11, Me.txtCoAddress21, Me.TextBox16, Me.TextBox15, Me.txtCoPhone12, Me.txtCoFax1, Me.TextBox11, Me.TextBox14, Me.txtCoCK2, Me.TextBox12, Me.TextBox13, Me.txtCoEmail1, Me.txtTitle, Me.TextBox2, Me.strContractNo, Me.strJournaDate, Me.strReferrence, Me.ReportInfo1, Me.strAccount, Me.txtCoVAT2, Me.TextBox7, Me.TextBox8, Me.txtShipTo, Me.TextBox17, Me.TextBox18, Me.TextBox19, Me.TextBox20, Me.Line, Me.TextBox22, Me.TextBox23, Me.TextBox24, Me.TextBox25, Me.TextBox26, Me.TextBox27, Me.TextBox21, Me.TextBox29, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3, Me.CrossSectionLine4, Me.CrossSectionLine5, Me.CrossSectionLine6, Me.CrossSectionLine7, Me.CrossSectionLine8, Me.CrossSectionLine9, Me.CrossSectionLine10, Me.txtAddInfo, Me.txtTerms, Me.Shape1, Me.Shape2})
        Me.PageHeader1.Height = 3.75025!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'txtContractTo
        '
        Me.txtContractTo.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtContractTo.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtContractTo.DataField = "param:strContractTo"
        Me.txtContractTo.Height = 0.9998055!
        Me.txtContractTo.Left = 1.031!
        Me.txtContractTo.Name = "txtContractTo"
        Me.txtContractTo.Text = Nothing
        Me.txtContractTo.Top = 2.027!
        Me.txtContractTo.Width = 2.270833!
        '
        'txtCoName1
        '
        Me.txtCoName1.DataField = "param:CoName"
        Me.txtCoName1.Height = 0.179!
        Me.txtCoName1.Left = 0.178!
        Me.txtCoName1.Name = "txtCoName1"
        Me.txtCoName1.Style = "font-size: 11pt; font-weight: bold"
        Me.txtCoName1.Text = "CoName"
        Me.txtCoName1.Top = 0.15!
        Me.txtCoName1.Width = 3.47!
        '
        'txtCoAddress11
        '
        Me.txtCoAddress11.DataField = "param:CoAddress1"
        Me.txtCoAddress11.Height = 0.169!
        Me.txtCoAddress11.Left = 0.1789999!
        Me.txtCoAddress11.Name = "txtCoAddress11"
        Me.txtCoAddress11.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress11.Text = "CoAddress1"
        Me.txtCoAddress11.Top = 0.339!
        Me.txtCoAddress11.Width = 3.469!
        '
        'txtCoAddress21
        '
        Me.txtCoAddress21.DataField = "param:CoAddress2"
        Me.txtCoAddress21.Height = 0.169!
        Me.txtCoAddress21.Left = 0.178!
        Me.txtCoAddress21.Name = "txtCoAddress21"
        Me.txtCoAddress21.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress21.Text = "CoAddress2"
        Me.txtCoAddress21.Top = 0.4969999!
        Me.txtCoAddress21.Width = 3.47!
        '
        'TextBox16
        '
        Me.TextBox16.Height = 0.1800001!
        Me.TextBox16.Left = 0.1770001!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox16.Text = "{CoCity} {CoProvince} {CoPostal}"
        Me.TextBox16.Top = 0.6619999!
        Me.TextBox16.Width = 4.333001!
        '
        'TextBox15
        '
        Me.TextBox15.Height = 0.19!
        Me.TextBox15.Left = 0.1770001!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox15.Text = "Ph :"
        Me.TextBox15.Top = 0.8309999!
        Me.TextBox15.Width = 0.272!
        '
        'txtCoPhone12
        '
        Me.txtCoPhone12.DataField = "param:CoPhone1"
        Me.txtCoPhone12.Height = 0.189!
        Me.txtCoPhone12.Left = 0.4540001!
        Me.txtCoPhone12.Name = "txtCoPhone12"
        Me.txtCoPhone12.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoPhone12.Text = "CoPhone1"
        Me.txtCoPhone12.Top = 0.8309999!
        Me.txtCoPhone12.Width = 1.983!
        '
        'txtCoFax1
        '
        Me.txtCoFax1.DataField = "param:CoFax"
        Me.txtCoFax1.Height = 0.1899999!
        Me.txtCoFax1.Left = 2.125!
        Me.txtCoFax1.Name = "txtCoFax1"
        Me.txtCoFax1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoFax1.Text = "CoFax"
        Me.txtCoFax1.Top = 0.8420001!
        Me.txtCoFax1.Width = 1.125!
        '
        'TextBox11
        '
        Me.TextBox11.Height = 0.191!
        Me.TextBox11.Left = 1.75!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox11.Text = "Fax : "
        Me.TextBox11.Top = 0.83!
        Me.TextBox11.Width = 0.334!
        '
        'TextBox14
        '
        Me.TextBox14.Height = 0.2!
        Me.TextBox14.Left = 1.56!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox14.Text = "VAT :"
        Me.TextBox14.Top = 1.19!
        Me.TextBox14.Width = 0.365!
        '
        'txtCoCK2
        '
        Me.txtCoCK2.DataField = "param:CoCK"
        Me.txtCoCK2.Height = 0.2!
        Me.txtCoCK2.Left = 0.5480001!
        Me.txtCoCK2.Name = "txtCoCK2"
        Me.txtCoCK2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoCK2.Text = "CoCK"
        Me.txtCoCK2.Top = 1.188!
        Me.txtCoCK2.Width = 1.021!
        '
        'TextBox12
        '
        Me.TextBox12.Height = 0.1690001!
        Me.TextBox12.Left = 0.1789999!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox12.Text = "Email :"
        Me.TextBox12.Top = 1.019!
        Me.TextBox12.Width = 0.438!
        '
        'TextBox13
        '
        Me.TextBox13.Height = 0.2!
        Me.TextBox13.Left = 0.178!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox13.Text = "Reg : "
        Me.TextBox13.Top = 1.188!
        Me.TextBox13.Width = 0.354!
        '
        'txtCoEmail1
        '
        Me.txtCoEmail1.DataField = "param:CoEmail"
        Me.txtCoEmail1.Height = 0.169!
        Me.txtCoEmail1.Left = 0.687!
        Me.txtCoEmail1.Name = "txtCoEmail1"
        Me.txtCoEmail1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoEmail1.Text = "CoEmail"
        Me.txtCoEmail1.Top = 1.011!
        Me.txtCoEmail1.Width = 3.022!
        '
        'txtTitle
        '
        Me.txtTitle.Height = 0.2916667!
        Me.txtTitle.Left = 3.781!
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.OutputFormat = resources.GetString("txtTitle.OutputFormat")
        Me.txtTitle.Style = "font-size: 15.75pt; font-weight: bold; text-align: right; ddo-font-vertical: non" &
    "e"
        Me.txtTitle.Text = "Contract Tax Invoice"
        Me.txtTitle.Top = 0.129!
        Me.txtTitle.Width = 3.942917!
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.8383335!
        Me.TextBox2.Left = 5.406667!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "vertical-align: middle; ddo-font-vertical: none"
        Me.TextBox2.Text = "Number:" & Global.Microsoft.VisualBasic.ChrW(10) & "Date:" & Global.Microsoft.VisualBasic.ChrW(10) & "Page:" & Global.Microsoft.VisualBasic.ChrW(10) & "Reference" &
    ":" & Global.Microsoft.VisualBasic.ChrW(10) & "Account:"
        Me.TextBox2.Top = 0.5066665!
        Me.TextBox2.Width = 0.7199998!
        '
        'strContractNo
        '
        Me.strContractNo.DataField = "param:strContDocID"
        Me.strContractNo.Height = 0.165!
        Me.strContractNo.Left = 6.141!
        Me.strContractNo.Name = "strContractNo"
        Me.strContractNo.Text = Nothing
        Me.strContractNo.Top = 0.501!
        Me.strContractNo.Width = 1.563!
        '
        'strJournaDate
        '
        Me.strJournaDate.DataField = "param:dteJournalDate"
        Me.strJournaDate.Height = 0.165!
        Me.strJournaDate.Left = 6.141!
        Me.strJournaDate.Name = "strJournaDate"
        Me.strJournaDate.Text = Nothing
        Me.strJournaDate.Top = 0.6670001!
        Me.strJournaDate.Width = 1.563!
        '
        'strReferrence
        '
        Me.strReferrence.DataField = "param:strReference"
        Me.strReferrence.Height = 0.165!
        Me.strReferrence.Left = 6.141!
        Me.strReferrence.Name = "strReferrence"
        Me.strReferrence.Text = Nothing
        Me.strReferrence.Top = 1.019!
        Me.strReferrence.Width = 1.563!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "{PageNumber} "
        Me.ReportInfo1.Height = 0.165!
        Me.ReportInfo1.Left = 6.127!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = ""
        Me.ReportInfo1.Top = 0.83!
        Me.ReportInfo1.Width = 1.577!
        '
        'strAccount
        '
        Me.strAccount.DataField = "param:strCustName"
        Me.strAccount.Height = 0.165!
        Me.strAccount.Left = 6.141!
        Me.strAccount.Name = "strAccount"
        Me.strAccount.Text = Nothing
        Me.strAccount.Top = 1.18!
        Me.strAccount.Width = 1.563!
        '
        'txtCoVAT2
        '
        Me.txtCoVAT2.DataField = "param:CoVAT"
        Me.txtCoVAT2.Height = 0.2!
        Me.txtCoVAT2.Left = 1.925!
        Me.txtCoVAT2.Name = "txtCoVAT2"
        Me.txtCoVAT2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoVAT2.Text = "CoVAT"
        Me.txtCoVAT2.Top = 1.19!
        Me.txtCoVAT2.Width = 1.073!
        '
        'TextBox7
        '
        Me.TextBox7.Height = 0.2!
        Me.TextBox7.Left = 1.031!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox7.Text = "Contract To:"
        Me.TextBox7.Top = 1.827!
        Me.TextBox7.Width = 1.0!
        '
        'TextBox8
        '
        Me.TextBox8.Height = 0.2!
        Me.TextBox8.Left = 4.667!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox8.Text = "Ship To:"
        Me.TextBox8.Top = 1.827!
        Me.TextBox8.Width = 1.0!
        '
        'txtShipTo
        '
        Me.txtShipTo.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtShipTo.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtShipTo.DataField = "param:strShipTo"
        Me.txtShipTo.Height = 0.9998055!
        Me.txtShipTo.Left = 4.667!
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Text = Nothing
        Me.txtShipTo.Top = 2.027!
        Me.txtShipTo.Width = 2.270833!
        '
        'TextBox17
        '
        Me.TextBox17.Height = 0.1534722!
        Me.TextBox17.Left = 0.179!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox17.Text = "Customer VAT:"
        Me.TextBox17.Top = 3.165!
        Me.TextBox17.Width = 1.083!
        '
        'TextBox18
        '
        Me.TextBox18.DataField = "param:CustVAT"
        Me.TextBox18.Height = 0.1529998!
        Me.TextBox18.Left = 1.262!
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Text = Nothing
        Me.TextBox18.Top = 3.165!
        Me.TextBox18.Width = 1.633!
        '
        'TextBox19
        '
        Me.TextBox19.Height = 0.1534722!
        Me.TextBox19.Left = 4.667!
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox19.Text = "SalesPerson:"
        Me.TextBox19.Top = 3.165!
        Me.TextBox19.Width = 1.083!
        '
        'TextBox20
        '
        Me.TextBox20.DataField = "param:strSalesName"
        Me.TextBox20.Height = 0.1529999!
        Me.TextBox20.Left = 5.75!
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Text = Nothing
        Me.TextBox20.Top = 3.165!
        Me.TextBox20.Width = 1.633!
        '
        'Line
        '
        Me.Line.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Line.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Line.Height = 0.3655417!
        Me.Line.Left = 0.182!
        Me.Line.Name = "Line"
        Me.Line.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle; ddo-char-set: 1"
        Me.Line.Text = "Line"
        Me.Line.Top = 3.337!
        Me.Line.Width = 0.3660001!
        '
        'TextBox22
        '
        Me.TextBox22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox22.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox22.Height = 0.366!
        Me.TextBox22.Left = 0.548!
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle"
        Me.TextBox22.Text = "Item"
        Me.TextBox22.Top = 3.332542!
        Me.TextBox22.Width = 1.021!
        '
        'TextBox23
        '
        Me.TextBox23.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox23.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox23.Height = 0.366!
        Me.TextBox23.Left = 1.56!
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle"
        Me.TextBox23.Text = "Description"
        Me.TextBox23.Top = 3.329542!
        Me.TextBox23.Width = 2.189458!
        '
        'TextBox24
        '
        Me.TextBox24.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox24.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox24.Height = 0.366!
        Me.TextBox24.Left = 3.562!
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle"
        Me.TextBox24.Text = "Quantity"
        Me.TextBox24.Top = 3.332542!
        Me.TextBox24.Width = 0.6110001!
        '
        'TextBox25
        '
        Me.TextBox25.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox25.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox25.Height = 0.366!
        Me.TextBox25.Left = 4.173!
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle"
        Me.TextBox25.Text = "Unit"
        Me.TextBox25.Top = 3.330542!
        Me.TextBox25.Width = 0.4000001!
        '
        'TextBox26
        '
        Me.TextBox26.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox26.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox26.Height = 0.366!
        Me.TextBox26.Left = 4.573!
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle"
        Me.TextBox26.Text = "Unit Price"
        Me.TextBox26.Top = 3.336542!
        Me.TextBox26.Width = 0.7409997!
        '
        'TextBox27
        '
        Me.TextBox27.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox27.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox27.Height = 0.366!
        Me.TextBox27.Left = 5.314!
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle"
        Me.TextBox27.Text = "Discount"
        Me.TextBox27.Top = 3.336542!
        Me.TextBox27.Width = 0.6080003!
        '
        'TextBox21
        '
        Me.TextBox21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox21.Height = 0.366!
        Me.TextBox21.Left = 5.922!
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle"
        Me.TextBox21.Text = "VAT"
        Me.TextBox21.Top = 3.337!
        Me.TextBox21.Width = 0.724!
        '
        'TextBox29
        '
        Me.TextBox29.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox29.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox29.Height = 0.366!
        Me.TextBox29.Left = 6.646!
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle"
        Me.TextBox29.Text = "Total"
        Me.TextBox29.Top = 3.336542!
        Me.TextBox29.Width = 1.298458!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.1000005!
        Me.CrossSectionLine1.Left = 0.182!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 3.35!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.09000054!
        Me.CrossSectionLine2.Left = 1.56!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 3.35!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.09700053!
        Me.CrossSectionLine3.Left = 0.55!
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 3.35!
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0.09000054!
        Me.CrossSectionLine4.Left = 3.562!
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        Me.CrossSectionLine4.Top = 3.35!
        '
        'CrossSectionLine5
        '
        Me.CrossSectionLine5.Bottom = 0.09000054!
        Me.CrossSectionLine5.Left = 4.173!
        Me.CrossSectionLine5.LineWeight = 1.0!
        Me.CrossSectionLine5.Name = "CrossSectionLine5"
        Me.CrossSectionLine5.Top = 3.35!
        '
        'CrossSectionLine6
        '
        Me.CrossSectionLine6.Bottom = 0.09700053!
        Me.CrossSectionLine6.Left = 4.573!
        Me.CrossSectionLine6.LineWeight = 1.0!
        Me.CrossSectionLine6.Name = "CrossSectionLine6"
        Me.CrossSectionLine6.Top = 3.35!
        '
        'CrossSectionLine7
        '
        Me.CrossSectionLine7.Bottom = 0.08700001!
        Me.CrossSectionLine7.Left = 5.314!
        Me.CrossSectionLine7.LineWeight = 1.0!
        Me.CrossSectionLine7.Name = "CrossSectionLine7"
        Me.CrossSectionLine7.Top = 3.35!
        '
        'CrossSectionLine8
        '
        Me.CrossSectionLine8.Bottom = 1.34!
        Me.CrossSectionLine8.Left = 5.922!
        Me.CrossSectionLine8.LineWeight = 1.0!
        Me.CrossSectionLine8.Name = "CrossSectionLine8"
        Me.CrossSectionLine8.Top = 3.35!
        '
        'CrossSectionLine9
        '
        Me.CrossSectionLine9.Bottom = 0.08700054!
        Me.CrossSectionLine9.Left = 6.719!
        Me.CrossSectionLine9.LineWeight = 1.0!
        Me.CrossSectionLine9.Name = "CrossSectionLine9"
        Me.CrossSectionLine9.Top = 3.35!
        '
        'CrossSectionLine10
        '
        Me.CrossSectionLine10.Bottom = 1.34!
        Me.CrossSectionLine10.Left = 7.944!
        Me.CrossSectionLine10.LineWeight = 1.0!
        Me.CrossSectionLine10.Name = "CrossSectionLine10"
        Me.CrossSectionLine10.Top = 3.35!
        '
        'txtAddInfo
        '
        Me.txtAddInfo.DataField = "param:strAddInfo"
        Me.txtAddInfo.Height = 0.2!
        Me.txtAddInfo.Left = 5.407!
        Me.txtAddInfo.Name = "txtAddInfo"
        Me.txtAddInfo.Text = Nothing
        Me.txtAddInfo.Top = 1.39!
        Me.txtAddInfo.Width = 2.297!
        '
        'txtTerms
        '
        Me.txtTerms.DataField = "param:strTerm"
        Me.txtTerms.Height = 0.2!
        Me.txtTerms.Left = 5.407!
        Me.txtTerms.Name = "txtTerms"
        Me.txtTerms.Text = Nothing
        Me.txtTerms.Top = 1.59!
        Me.txtTerms.Width = 2.297!
        '
        'Shape1
        '
        Me.Shape1.Height = 0.9999999!
        Me.Shape1.Left = 1.031!
        Me.Shape1.LineStyle = GrapeCity.ActiveReports.SectionReportModel.LineStyle.Dash
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 2.027!
        Me.Shape1.Width = 2.271!
        '
        'Shape2
        '
        Me.Shape2.Height = 0.9999999!
        Me.Shape2.Left = 4.667!
        Me.Shape2.LineStyle = GrapeCity.ActiveReports.SectionReportModel.LineStyle.Dash
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 2.027!
        Me.Shape2.Width = 2.271!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.intLineNo, Me.strPartNumber, Me.strPartDescription, Me.decQty, Me.strUnit, Me.strUnitPrice, Me.LineDiscount, Me.LineTaxAmount, Me.LineTotal})
        Me.Detail1.Height = 0.2291666!
        Me.Detail1.Name = "Detail1"
        '
        'intLineNo
        '
        Me.intLineNo.DataField = "intLineNo"
        Me.intLineNo.Height = 0.2!
        Me.intLineNo.Left = 0.223!
        Me.intLineNo.Name = "intLineNo"
        Me.intLineNo.Text = Nothing
        Me.intLineNo.Top = 0!
        Me.intLineNo.Width = 0.231!
        '
        'strPartNumber
        '
        Me.strPartNumber.DataField = "strPartNumber"
        Me.strPartNumber.Height = 0.2!
        Me.strPartNumber.Left = 0.617!
        Me.strPartNumber.Name = "strPartNumber"
        Me.strPartNumber.Text = Nothing
        Me.strPartNumber.Top = 0!
        Me.strPartNumber.Width = 0.934!
        '
        'strPartDescription
        '
        Me.strPartDescription.DataField = "strPartDesc"
        Me.strPartDescription.Height = 0.2!
        Me.strPartDescription.Left = 1.569!
        Me.strPartDescription.Name = "strPartDescription"
        Me.strPartDescription.Text = Nothing
        Me.strPartDescription.Top = 0!
        Me.strPartDescription.Width = 1.993!
        '
        'decQty
        '
        Me.decQty.DataField = "decQty"
        Me.decQty.Height = 0.2!
        Me.decQty.Left = 3.568!
        Me.decQty.Name = "decQty"
        Me.decQty.Style = "text-align: right"
        Me.decQty.Text = Nothing
        Me.decQty.Top = 3.72529E-09!
        Me.decQty.Width = 0.6050003!
        '
        'strUnit
        '
        Me.strUnit.DataField = "strUnit"
        Me.strUnit.Height = 0.2!
        Me.strUnit.Left = 4.173!
        Me.strUnit.Name = "strUnit"
        Me.strUnit.Text = Nothing
        Me.strUnit.Top = 0.002000004!
        Me.strUnit.Width = 0.3999999!
        '
        'strUnitPrice
        '
        Me.strUnitPrice.DataField = "decPrice"
        Me.strUnitPrice.Height = 0.2!
        Me.strUnitPrice.Left = 4.573!
        Me.strUnitPrice.Name = "strUnitPrice"
        Me.strUnitPrice.Style = "text-align: right"
        Me.strUnitPrice.Text = Nothing
        Me.strUnitPrice.Top = 0.002000004!
        Me.strUnitPrice.Width = 0.7409997!
        '
        'LineDiscount
        '
        Me.LineDiscount.DataField = "decLineDiscAmt"
        Me.LineDiscount.Height = 0.2!
        Me.LineDiscount.Left = 5.345!
        Me.LineDiscount.Name = "LineDiscount"
        Me.LineDiscount.Style = "text-align: right"
        Me.LineDiscount.Text = Nothing
        Me.LineDiscount.Top = 0.002000004!
        Me.LineDiscount.Width = 0.5769999!
        '
        'LineTaxAmount
        '
        Me.LineTaxAmount.DataField = "decLineTaxAmt"
        Me.LineTaxAmount.Height = 0.2!
        Me.LineTaxAmount.Left = 5.958!
        Me.LineTaxAmount.Name = "LineTaxAmount"
        Me.LineTaxAmount.Style = "text-align: right"
        Me.LineTaxAmount.Text = Nothing
        Me.LineTaxAmount.Top = 0!
        Me.LineTaxAmount.Width = 0.7609999!
        '
        'LineTotal
        '
        Me.LineTotal.DataField = "decLineTot"
        Me.LineTotal.Height = 0.2!
        Me.LineTotal.Left = 6.763!
        Me.LineTotal.Name = "LineTotal"
        Me.LineTotal.Style = "text-align: right"
        Me.LineTotal.Text = Nothing
        Me.LineTotal.Top = 0.002000012!
        Me.LineTotal.Width = 1.127999!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1, Me.Line2, Me.TextBox28, Me.txtSubTotal, Me.txtDiscount, Me.txtVAT, Me.txtTotal, Me.TextBox30, Me.TextBox31, Me.TextBox32, Me.TextBox33, Me.Line3, Me.Line4, Me.Line5, Me.txtNotes, Me.Text14})
        Me.PageFooter1.Height = 1.663222!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.173!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.101!
        Me.Line1.Width = 7.771!
        Me.Line1.X1 = 0.173!
        Me.Line1.X2 = 7.944!
        Me.Line1.Y1 = 0.101!
        Me.Line1.Y2 = 0.101!
        '
        'Line2
        '
        Me.Line2.Height = 1.24!
        Me.Line2.Left = 0.173!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.104!
        Me.Line2.Width = 0.00500001!
        Me.Line2.X1 = 0.178!
        Me.Line2.X2 = 0.173!
        Me.Line2.Y1 = 0.104!
        Me.Line2.Y2 = 1.344!
        '
        'TextBox28
        '
        Me.TextBox28.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox28.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox28.Height = 1.24!
        Me.TextBox28.Left = 5.95!
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center;" &
    " vertical-align: middle"
        Me.TextBox28.Text = Nothing
        Me.TextBox28.Top = 0.104!
        Me.TextBox28.Width = 0.75!
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Height = 0.2!
        Me.txtSubTotal.Left = 5.968!
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.Style = "background-color: Silver; font-weight: bold; ddo-char-set: 1"
        Me.txtSubTotal.Text = "SubTotal:"
        Me.txtSubTotal.Top = 0.146!
        Me.txtSubTotal.Width = 0.7270002!
        '
        'txtDiscount
        '
        Me.txtDiscount.Height = 0.2!
        Me.txtDiscount.Left = 5.968!
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Style = "background-color: Silver; font-weight: bold; ddo-char-set: 1"
        Me.txtDiscount.Text = "Discount:"
        Me.txtDiscount.Top = 0.421!
        Me.txtDiscount.Width = 0.7270003!
        '
        'txtVAT
        '
        Me.txtVAT.Height = 0.2!
        Me.txtVAT.Left = 5.968!
        Me.txtVAT.Name = "txtVAT"
        Me.txtVAT.Style = "background-color: Silver; font-weight: bold; ddo-char-set: 1"
        Me.txtVAT.Text = "VAT:"
        Me.txtVAT.Top = 0.703!
        Me.txtVAT.Width = 0.7270003!
        '
        'txtTotal
        '
        Me.txtTotal.Height = 0.2!
        Me.txtTotal.Left = 5.968!
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Style = "background-color: Silver; font-weight: bold; ddo-char-set: 1"
        Me.txtTotal.Text = "Total:"
        Me.txtTotal.Top = 1.047!
        Me.txtTotal.Width = 0.7270003!
        '
        'TextBox30
        '
        Me.TextBox30.DataField = "param:strSubFormated"
        Me.TextBox30.Height = 0.2!
        Me.TextBox30.Left = 6.763!
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Style = "text-align: right"
        Me.TextBox30.Text = Nothing
        Me.TextBox30.Top = 0.156!
        Me.TextBox30.Width = 1.127999!
        '
        'TextBox31
        '
        Me.TextBox31.DataField = "param:strDiscFormatted"
        Me.TextBox31.Height = 0.2!
        Me.TextBox31.Left = 6.763!
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Style = "text-align: right"
        Me.TextBox31.Text = Nothing
        Me.TextBox31.Top = 0.421!
        Me.TextBox31.Width = 1.127999!
        '
        'TextBox32
        '
        Me.TextBox32.DataField = "param:strVATFormatted"
        Me.TextBox32.Height = 0.2!
        Me.TextBox32.Left = 6.763!
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Style = "text-align: right"
        Me.TextBox32.Text = Nothing
        Me.TextBox32.Top = 0.713!
        Me.TextBox32.Width = 1.128!
        '
        'TextBox33
        '
        Me.TextBox33.DataField = "param:strTotFormatted"
        Me.TextBox33.Height = 0.2!
        Me.TextBox33.Left = 6.763!
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Style = "text-align: right"
        Me.TextBox33.Text = Nothing
        Me.TextBox33.Top = 1.047!
        Me.TextBox33.Width = 1.128!
        '
        'Line3
        '
        Me.Line3.Height = 1.238!
        Me.Line3.Left = 6.719!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.106!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 6.719!
        Me.Line3.X2 = 6.719!
        Me.Line3.Y1 = 0.106!
        Me.Line3.Y2 = 1.344!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 6.719!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.964!
        Me.Line4.Width = 1.225!
        Me.Line4.X1 = 6.719!
        Me.Line4.X2 = 7.944!
        Me.Line4.Y1 = 0.964!
        Me.Line4.Y2 = 0.964!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 0.181!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 1.34!
        Me.Line5.Width = 7.770997!
        Me.Line5.X1 = 0.181!
        Me.Line5.X2 = 7.951997!
        Me.Line5.Y1 = 1.34!
        Me.Line5.Y2 = 1.34!
        '
        'txtNotes
        '
        Me.txtNotes.DataField = "param:strNotes"
        Me.txtNotes.Height = 1.101!
        Me.txtNotes.Left = 0.223!
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Text = Nothing
        Me.txtNotes.Top = 0.146!
        Me.txtNotes.Width = 5.581!
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 4.09!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text14.Text = "Powered by Example Software (Pty) Ltd® - ©2017 (www.vendor.example)"
        Me.Text14.Top = 1.416!
        Me.Text14.Width = 3.854167!
        '
        'DsContract1
        '
        Me.DsContract1.DataSetName = "dsContract"
        Me.DsContract1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'strContDocID
        '
        Me.strContDocID.DefaultValue = ""
        Me.strContDocID.Key = "strContDocID"
        Me.strContDocID.Prompt = Nothing
        Me.strContDocID.PromptUser = False
        Me.strContDocID.QueryCreated = False
        Me.strContDocID.Tag = Nothing
        Me.strContDocID.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'dteJournalDate
        '
        Me.dteJournalDate.DefaultValue = ""
        Me.dteJournalDate.Key = "dteJournalDate"
        Me.dteJournalDate.Prompt = Nothing
        Me.dteJournalDate.PromptUser = False
        Me.dteJournalDate.QueryCreated = False
        Me.dteJournalDate.Tag = Nothing
        Me.dteJournalDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strCustName
        '
        Me.strCustName.DefaultValue = ""
        Me.strCustName.Key = "strCustName"
        Me.strCustName.Prompt = Nothing
        Me.strCustName.PromptUser = False
        Me.strCustName.QueryCreated = False
        Me.strCustName.Tag = Nothing
        Me.strCustName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strContractTo
        '
        Me.strContractTo.DefaultValue = ""
        Me.strContractTo.Key = "strContractTo"
        Me.strContractTo.Prompt = Nothing
        Me.strContractTo.PromptUser = False
        Me.strContractTo.QueryCreated = False
        Me.strContractTo.Tag = Nothing
        Me.strContractTo.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strReference
        '
        Me.strReference.DefaultValue = ""
        Me.strReference.Key = "strReference"
        Me.strReference.Prompt = Nothing
        Me.strReference.PromptUser = False
        Me.strReference.QueryCreated = False
        Me.strReference.Tag = Nothing
        Me.strReference.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'decSubTotal
        '
        Me.decSubTotal.DefaultValue = ""
        Me.decSubTotal.Key = "decSubTotal"
        Me.decSubTotal.Prompt = Nothing
        Me.decSubTotal.PromptUser = False
        Me.decSubTotal.QueryCreated = False
        Me.decSubTotal.Tag = Nothing
        Me.decSubTotal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'decTotal
        '
        Me.decTotal.DefaultValue = ""
        Me.decTotal.Key = "decTotal"
        Me.decTotal.Prompt = Nothing
        Me.decTotal.PromptUser = False
        Me.decTotal.QueryCreated = False
        Me.decTotal.Tag = Nothing
        Me.decTotal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strNotes
        '
        Me.strNotes.DefaultValue = ""
        Me.strNotes.Key = "strNotes"
        Me.strNotes.Prompt = Nothing
        Me.strNotes.PromptUser = False
        Me.strNotes.QueryCreated = False
        Me.strNotes.Tag = Nothing
        Me.strNotes.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strSalesName
        '
        Me.strSalesName.DefaultValue = ""
        Me.strSalesName.Key = "strSalesName"
        Me.strSalesName.Prompt = Nothing
        Me.strSalesName.PromptUser = False
        Me.strSalesName.QueryCreated = False
        Me.strSalesName.Tag = Nothing
        Me.strSalesName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strAddInfo
        '
        Me.strAddInfo.DefaultValue = ""
        Me.strAddInfo.Key = "strAddInfo"
        Me.strAddInfo.Prompt = Nothing
        Me.strAddInfo.PromptUser = False
        Me.strAddInfo.QueryCreated = False
        Me.strAddInfo.Tag = Nothing
        Me.strAddInfo.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strTerm
        '
        Me.strTerm.DefaultValue = ""
        Me.strTerm.Key = "strTerm"
        Me.strTerm.Prompt = Nothing
        Me.strTerm.PromptUser = False
        Me.strTerm.QueryCreated = False
        Me.strTerm.Tag = Nothing
        Me.strTerm.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strSubFormated
        '
        Me.strSubFormated.DefaultValue = ""
        Me.strSubFormated.Key = "strSubFormated"
        Me.strSubFormated.Prompt = Nothing
        Me.strSubFormated.PromptUser = False
        Me.strSubFormated.QueryCreated = False
        Me.strSubFormated.Tag = Nothing
        Me.strSubFormated.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strTotFormatted
        '
        Me.strTotFormatted.DefaultValue = ""
        Me.strTotFormatted.Key = "strTotFormatted"
        Me.strTotFormatted.Prompt = Nothing
        Me.strTotFormatted.PromptUser = False
        Me.strTotFormatted.QueryCreated = False
        Me.strTotFormatted.Tag = Nothing
        Me.strTotFormatted.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strShipTo
        '
        Me.strShipTo.DefaultValue = ""
        Me.strShipTo.Key = "strShipTo"
        Me.strShipTo.Prompt = Nothing
        Me.strShipTo.PromptUser = False
        Me.strShipTo.QueryCreated = False
        Me.strShipTo.Tag = Nothing
        Me.strShipTo.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strDiscFormatted
        '
        Me.strDiscFormatted.DefaultValue = ""
        Me.strDiscFormatted.Key = "strDiscFormatted"
        Me.strDiscFormatted.Prompt = Nothing
        Me.strDiscFormatted.PromptUser = False
        Me.strDiscFormatted.QueryCreated = False
        Me.strDiscFormatted.Tag = Nothing
        Me.strDiscFormatted.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strVATFormatted
        '
        Me.strVATFormatted.DefaultValue = ""
        Me.strVATFormatted.Key = "strVATFormatted"
        Me.strVATFormatted.Prompt = Nothing
        Me.strVATFormatted.PromptUser = False
        Me.strVATFormatted.QueryCreated = False
        Me.strVATFormatted.Tag = Nothing
        Me.strVATFormatted.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'lineNo
        '
        Me.lineNo.DefaultValue = ""
        Me.lineNo.Key = "lineNo"
        Me.lineNo.Prompt = Nothing
        Me.lineNo.PromptUser = False
        Me.lineNo.QueryCreated = False
        Me.lineNo.Tag = Nothing
        Me.lineNo.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strItemName
        '
        Me.strItemName.DefaultValue = ""
        Me.strItemName.Key = "strItemName"
        Me.strItemName.Prompt = Nothing
        Me.strItemName.PromptUser = False
        Me.strItemName.QueryCreated = False
        Me.strItemName.Tag = Nothing
        Me.strItemName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'EntContractInvoiceReport
        '
        Me.MasterReport = False
        Me.DataMember = "tblContractBillDT"
        Me.DataSource = Me.DsContract1
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.CoAddress1, Me.CoAddress2, Me.CoCity, Me.CoProvince, Me.CoPostal, Me.CoPhone1, Me.CoPhone2, Me.CoEmail, Me.CoFax, Me.CoCK, Me.CustVAT, Me.CoVAT, Me.strContDocID, Me.dteJournalDate, Me.strCustName, Me.strContractTo, Me.strReference, Me.decSubTotal, Me.decTotal, Me.strNotes, Me.strSalesName, Me.strAddInfo, Me.strTerm, Me.strSubFormated, Me.strTotFormatted, Me.strShipTo, Me.strDiscFormatted, Me.strVATFormatted, Me.lineNo, Me.strItemName})
        Me.PrintWidth = 8.15125!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
                    "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtContractTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoAddress11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoAddress21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoPhone12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoFax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoCK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoEmail1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strContractNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strJournaDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strReferrence, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoVAT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTerms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.intLineNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPartNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPartDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUnitPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineTaxAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsContract1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Public WithEvents DsContract1 As dsContract
    Private WithEvents txtCoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoAddress11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoAddress21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox16 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox15 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoPhone12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoFax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox14 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoCK2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoEmail1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTitle As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strContractNo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Public WithEvents strJournaDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strReferrence As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents strAccount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCoVAT2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtContractTo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtShipTo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox17 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox18 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Public WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoAddress1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoAddress2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoCity As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoProvince As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoPostal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoPhone1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoPhone2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoEmail As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoFax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoCK As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CustVAT As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents CoVAT As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TextBox19 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox20 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox23 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox24 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox25 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox26 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox27 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox29 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine3 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine4 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine5 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine6 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine7 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine8 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine9 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine10 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents intLineNo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Public WithEvents strPartNumber As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strPartDescription As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decQty As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strUnit As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strUnitPrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineDiscount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineTaxAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox28 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDiscount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtVAT As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox30 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox32 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox33 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtNotes As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Public WithEvents strContDocID As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strCustName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strContractTo As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strReference As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents decSubTotal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents decTotal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strNotes As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strSalesName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strAddInfo As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents txtAddInfo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTerms As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Public WithEvents strTerm As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strSubFormated As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strTotFormatted As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strShipTo As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strDiscFormatted As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strVATFormatted As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Shape1 As GrapeCity.ActiveReports.SectionReportModel.Shape
    Public WithEvents lineNo As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents strItemName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Shape2 As GrapeCity.ActiveReports.SectionReportModel.Shape
    Public WithEvents dteJournalDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
