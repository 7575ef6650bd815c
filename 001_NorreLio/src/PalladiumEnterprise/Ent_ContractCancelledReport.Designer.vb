Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Ent_ContractCancelledReport
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Friend WithEvents DsContract1 As NorreLio.PalladiumEnterprise.dsContract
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
    Private WithEvents txtCoVAT2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents intLineNo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strPartNumber As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strPartDescription As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decQty As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strUnit As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strUnitPrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineDiscount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineTaxAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoAddress1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoAddress2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoCity As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoProvince As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoPostal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoPhone1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoPhone2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoEmail As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoFax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoCK As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CustVAT As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoVAT As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strContDocID As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents dteJournalDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strCustName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strContractTo As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strReference As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents decSubTotal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents decTotal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strNotes As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strSalesName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strAddInfo As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strTerm As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strSubFormated As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strTotFormatted As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strShipTo As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strDiscFormatted As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strVATFormatted As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsContractCancellation1 As NorreLio.PalladiumEnterprise.dsContractCancellation
    Private WithEvents txtContractTo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsContractCancellation2 As NorreLio.PalladiumEnterprise.dsContractCancellation
    Private WithEvents txtShipTo As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents txtstrCustName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox17 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox18 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox19 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line12 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line13 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line14 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line15 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line16 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line17 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line18 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line19 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line20 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line21 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line22 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line23 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line24 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line25 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line26 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox20 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line27 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line28 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox28 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line29 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox30 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line30 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line31 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox32 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line32 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox33 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line33 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox34 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line34 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox35 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line35 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TextBox36 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line36 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line37 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line38 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line39 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line40 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line41 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line42 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line43 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line44 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line45 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Ent_ContractCancelledReport))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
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
        Me.txtCoVAT2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.txtContractTo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtShipTo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtstrCustName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox17 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox18 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox19 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line12 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line13 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line14 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line15 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line16 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line17 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line18 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line19 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line20 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line21 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line22 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line23 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line24 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line25 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line26 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox20 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line27 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line28 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox28 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line29 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox30 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line30 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line31 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox32 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line32 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox33 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line33 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox34 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line34 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox35 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line35 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TextBox36 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line36 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line37 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line38 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line39 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line40 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line41 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line42 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line43 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line44 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line45 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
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
        Me.DsContractCancellation2 = New NorreLio.PalladiumEnterprise.dsContractCancellation()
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
        CType(Me.txtCoVAT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intLineNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPartNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPartDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUnitPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineTaxAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContractTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrCustName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsContractCancellation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtCoName1, Me.txtCoAddress11, Me.txtCoAddress21, Me.TextBox16, Me.TextBox15, Me.txtCoPhone12, Me.txtCoFax1, Me.TextBox11, Me.TextBox14, Me.txtCoCK2, Me.TextBox12, Me.TextBox13, Me.txtCoEmail1, Me.txtTitle, Me.txtCoVAT2})
        Me.PageHeader1.Height = 1.407167!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'txtCoName1
        '
        Me.txtCoName1.DataField = "param:CoName"
        Me.txtCoName1.Height = 0.179!
        Me.txtCoName1.Left = 0.152!
        Me.txtCoName1.Name = "txtCoName1"
        Me.txtCoName1.Style = "font-size: 11pt; font-weight: bold"
        Me.txtCoName1.Text = "CoName"
        Me.txtCoName1.Top = 0.02100001!
        Me.txtCoName1.Width = 3.054!
        '
        'txtCoAddress11
        '
        Me.txtCoAddress11.DataField = "param:CoAddress1"
        Me.txtCoAddress11.Height = 0.169!
        Me.txtCoAddress11.Left = 0.1529999!
        Me.txtCoAddress11.Name = "txtCoAddress11"
        Me.txtCoAddress11.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress11.Text = "CoAddress1"
        Me.txtCoAddress11.Top = 0.21!
        Me.txtCoAddress11.Width = 3.054!
        '
        'txtCoAddress21
        '
        Me.txtCoAddress21.DataField = "param:CoAddress2"
        Me.txtCoAddress21.Height = 0.169!
        Me.txtCoAddress21.Left = 0.152!
        Me.txtCoAddress21.Name = "txtCoAddress21"
        Me.txtCoAddress21.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoAddress21.Text = "CoAddress2"
        Me.txtCoAddress21.Top = 0.3679999!
        Me.txtCoAddress21.Width = 3.054!
        '
        'TextBox16
        '
        Me.TextBox16.Height = 0.1800001!
        Me.TextBox16.Left = 0.1510001!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox16.Text = "{CoCity} {CoProvince} {CoPostal}"
        Me.TextBox16.Top = 0.5329998!
        Me.TextBox16.Width = 4.333001!
        '
        'TextBox15
        '
        Me.TextBox15.Height = 0.19!
        Me.TextBox15.Left = 0.1510001!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox15.Text = "Ph :"
        Me.TextBox15.Top = 0.702!
        Me.TextBox15.Width = 0.272!
        '
        'txtCoPhone12
        '
        Me.txtCoPhone12.DataField = "param:CoPhone1"
        Me.txtCoPhone12.Height = 0.189!
        Me.txtCoPhone12.Left = 0.4280001!
        Me.txtCoPhone12.Name = "txtCoPhone12"
        Me.txtCoPhone12.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoPhone12.Text = "CoPhone1"
        Me.txtCoPhone12.Top = 0.702!
        Me.txtCoPhone12.Width = 0.9680001!
        '
        'txtCoFax1
        '
        Me.txtCoFax1.DataField = "param:CoFax"
        Me.txtCoFax1.Height = 0.1899999!
        Me.txtCoFax1.Left = 1.744!
        Me.txtCoFax1.Name = "txtCoFax1"
        Me.txtCoFax1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoFax1.Text = "CoFax"
        Me.txtCoFax1.Top = 0.7029999!
        Me.txtCoFax1.Width = 1.125!
        '
        'TextBox11
        '
        Me.TextBox11.Height = 0.191!
        Me.TextBox11.Left = 1.405!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox11.Text = "Fax : "
        Me.TextBox11.Top = 0.701!
        Me.TextBox11.Width = 0.334!
        '
        'TextBox14
        '
        Me.TextBox14.Height = 0.2!
        Me.TextBox14.Left = 1.534!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox14.Text = "VAT :"
        Me.TextBox14.Top = 1.061!
        Me.TextBox14.Width = 0.365!
        '
        'txtCoCK2
        '
        Me.txtCoCK2.DataField = "param:CoCK"
        Me.txtCoCK2.Height = 0.2!
        Me.txtCoCK2.Left = 0.522!
        Me.txtCoCK2.Name = "txtCoCK2"
        Me.txtCoCK2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoCK2.Text = "CoCK"
        Me.txtCoCK2.Top = 1.059!
        Me.txtCoCK2.Width = 1.021!
        '
        'TextBox12
        '
        Me.TextBox12.Height = 0.1690001!
        Me.TextBox12.Left = 0.1529999!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox12.Text = "Email :"
        Me.TextBox12.Top = 0.8899999!
        Me.TextBox12.Width = 0.438!
        '
        'TextBox13
        '
        Me.TextBox13.Height = 0.2!
        Me.TextBox13.Left = 0.152!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox13.Text = "Reg : "
        Me.TextBox13.Top = 1.059!
        Me.TextBox13.Width = 0.354!
        '
        'txtCoEmail1
        '
        Me.txtCoEmail1.DataField = "param:CoEmail"
        Me.txtCoEmail1.Height = 0.169!
        Me.txtCoEmail1.Left = 0.5999998!
        Me.txtCoEmail1.Name = "txtCoEmail1"
        Me.txtCoEmail1.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoEmail1.Text = "CoEmail"
        Me.txtCoEmail1.Top = 0.8819999!
        Me.txtCoEmail1.Width = 2.605!
        '
        'txtTitle
        '
        Me.txtTitle.Height = 0.2916667!
        Me.txtTitle.Left = 3.755!
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.OutputFormat = resources.GetString("txtTitle.OutputFormat")
        Me.txtTitle.Style = "font-size: 15.75pt; font-weight: bold; text-align: right; ddo-font-vertical: none"
        Me.txtTitle.Text = "CONTRACT CANCELLED INVOICE"
        Me.txtTitle.Top = 0!
        Me.txtTitle.Width = 3.942917!
        '
        'txtCoVAT2
        '
        Me.txtCoVAT2.DataField = "param:CoVAT"
        Me.txtCoVAT2.Height = 0.2!
        Me.txtCoVAT2.Left = 1.899!
        Me.txtCoVAT2.Name = "txtCoVAT2"
        Me.txtCoVAT2.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.txtCoVAT2.Text = "CoVAT"
        Me.txtCoVAT2.Top = 1.061!
        Me.txtCoVAT2.Width = 1.073!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.intLineNo, Me.strPartNumber, Me.strPartDescription, Me.decQty, Me.strUnit, Me.strUnitPrice, Me.LineDiscount, Me.LineTaxAmount, Me.LineTotal, Me.txtContractTo, Me.TextBox7, Me.txtShipTo, Me.TextBox8, Me.Line1, Me.txtstrCustName1, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox9, Me.TextBox10, Me.TextBox17, Me.TextBox18, Me.TextBox19, Me.Line12, Me.Line13, Me.Line14, Me.Line15, Me.Line16, Me.Line17, Me.Line18, Me.Line19, Me.Line20, Me.Line21, Me.Line22, Me.Line23, Me.Line24, Me.Line25, Me.Line26, Me.TextBox20, Me.Line27, Me.Line28, Me.TextBox28, Me.Line29, Me.TextBox30, Me.Line30, Me.TextBox31, Me.Line31, Me.TextBox32, Me.Line32, Me.TextBox33, Me.Line33, Me.TextBox34, Me.Line34, Me.TextBox35, Me.Line35, Me.TextBox36, Me.Line36, Me.Line37, Me.Line38, Me.Line39, Me.Line40, Me.Line41, Me.Line42, Me.Line43, Me.Line44, Me.Line45})
        Me.Detail1.Height = 2.590694!
        Me.Detail1.Name = "Detail1"
        '
        'intLineNo
        '
        Me.intLineNo.DataField = "intLineNo"
        Me.intLineNo.Height = 0.2!
        Me.intLineNo.Left = 0.236!
        Me.intLineNo.Name = "intLineNo"
        Me.intLineNo.Text = Nothing
        Me.intLineNo.Top = 0.456!
        Me.intLineNo.Width = 0.355!
        '
        'strPartNumber
        '
        Me.strPartNumber.DataField = "strPartNumber"
        Me.strPartNumber.Height = 0.2!
        Me.strPartNumber.Left = 0.734!
        Me.strPartNumber.Name = "strPartNumber"
        Me.strPartNumber.Text = Nothing
        Me.strPartNumber.Top = 0.456!
        Me.strPartNumber.Width = 0.9410001!
        '
        'strPartDescription
        '
        Me.strPartDescription.DataField = "strPartDesc"
        Me.strPartDescription.Height = 0.2!
        Me.strPartDescription.Left = 1.803!
        Me.strPartDescription.Name = "strPartDescription"
        Me.strPartDescription.Text = Nothing
        Me.strPartDescription.Top = 0.456!
        Me.strPartDescription.Width = 1.786!
        '
        'decQty
        '
        Me.decQty.DataField = "decQty"
        Me.decQty.Height = 0.2!
        Me.decQty.Left = 3.755!
        Me.decQty.Name = "decQty"
        Me.decQty.Style = "text-align: right"
        Me.decQty.Text = Nothing
        Me.decQty.Top = 0.456!
        Me.decQty.Width = 0.4920003!
        '
        'strUnit
        '
        Me.strUnit.DataField = "strUnit"
        Me.strUnit.Height = 0.2!
        Me.strUnit.Left = 4.316!
        Me.strUnit.Name = "strUnit"
        Me.strUnit.Text = Nothing
        Me.strUnit.Top = 0.456!
        Me.strUnit.Width = 0.4760003!
        '
        'strUnitPrice
        '
        Me.strUnitPrice.Height = 0.2!
        Me.strUnitPrice.Left = 4.831!
        Me.strUnitPrice.Name = "strUnitPrice"
        Me.strUnitPrice.Style = "text-align: right"
        Me.strUnitPrice.Text = Nothing
        Me.strUnitPrice.Top = 0.456!
        Me.strUnitPrice.Width = 0.563!
        '
        'LineDiscount
        '
        Me.LineDiscount.Height = 0.2!
        Me.LineDiscount.Left = 5.547!
        Me.LineDiscount.Name = "LineDiscount"
        Me.LineDiscount.Style = "text-align: right"
        Me.LineDiscount.Text = Nothing
        Me.LineDiscount.Top = 0.456!
        Me.LineDiscount.Width = 0.5990002!
        '
        'LineTaxAmount
        '
        Me.LineTaxAmount.Height = 0.2!
        Me.LineTaxAmount.Left = 6.302001!
        Me.LineTaxAmount.Name = "LineTaxAmount"
        Me.LineTaxAmount.Style = "text-align: right"
        Me.LineTaxAmount.Text = Nothing
        Me.LineTaxAmount.Top = 0.456!
        Me.LineTaxAmount.Width = 0.5990002!
        '
        'LineTotal
        '
        Me.LineTotal.Height = 0.2!
        Me.LineTotal.Left = 7.072001!
        Me.LineTotal.Name = "LineTotal"
        Me.LineTotal.Style = "text-align: right"
        Me.LineTotal.Text = Nothing
        Me.LineTotal.Top = 0.456!
        Me.LineTotal.Width = 0.7610002!
        '
        'txtContractTo
        '
        Me.txtContractTo.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtContractTo.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtContractTo.DataField = "strContractTo"
        Me.txtContractTo.Height = 0.8368056!
        Me.txtContractTo.Left = 0.6839998!
        Me.txtContractTo.Name = "txtContractTo"
        Me.txtContractTo.Text = Nothing
        Me.txtContractTo.Top = 1.017!
        Me.txtContractTo.Width = 2.270833!
        '
        'TextBox7
        '
        Me.TextBox7.Height = 0.2!
        Me.TextBox7.Left = 0.6839998!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox7.Text = "Contract To:"
        Me.TextBox7.Top = 0.8170003!
        Me.TextBox7.Width = 1.0!
        '
        'txtShipTo
        '
        Me.txtShipTo.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtShipTo.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.txtShipTo.DataField = "strShipTo"
        Me.txtShipTo.Height = 0.8368056!
        Me.txtShipTo.Left = 4.801!
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Text = Nothing
        Me.txtShipTo.Top = 1.017!
        Me.txtShipTo.Width = 2.270833!
        '
        'TextBox8
        '
        Me.TextBox8.Height = 0.2!
        Me.TextBox8.Left = 4.801!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox8.Text = "ShipTo:"
        Me.TextBox8.Top = 0.8170002!
        Me.TextBox8.Width = 1.0!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 0.134!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 2.584!
        Me.Line1.Width = 7.763!
        Me.Line1.X1 = 0.134!
        Me.Line1.X2 = 7.897!
        Me.Line1.Y1 = 2.584!
        Me.Line1.Y2 = 2.584!
        '
        'txtstrCustName1
        '
        Me.txtstrCustName1.DataField = "strCustName"
        Me.txtstrCustName1.Height = 0.2!
        Me.txtstrCustName1.Left = 1.601!
        Me.txtstrCustName1.Name = "txtstrCustName1"
        Me.txtstrCustName1.Text = Nothing
        Me.txtstrCustName1.Top = 2.052!
        Me.txtstrCustName1.Width = 1.0!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.2!
        Me.TextBox1.Left = 0.2930001!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox1.Text = "Customer Number:"
        Me.TextBox1.Top = 2.052!
        Me.TextBox1.Width = 1.308!
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "strContDocID"
        Me.TextBox2.Height = 0.2!
        Me.TextBox2.Left = 3.879!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Text = Nothing
        Me.TextBox2.Top = 2.052!
        Me.TextBox2.Width = 1.0!
        '
        'TextBox3
        '
        Me.TextBox3.Height = 0.2!
        Me.TextBox3.Left = 2.633!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox3.Text = "Contract Number:"
        Me.TextBox3.Top = 2.052!
        Me.TextBox3.Width = 1.209!
        '
        'TextBox4
        '
        Me.TextBox4.Height = 0.2!
        Me.TextBox4.Left = 4.962001!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox4.Text = "Contract Type:"
        Me.TextBox4.Top = 2.052!
        Me.TextBox4.Width = 1.075!
        '
        'TextBox5
        '
        Me.TextBox5.DataField = "strContBillType"
        Me.TextBox5.Height = 0.2!
        Me.TextBox5.Left = 6.072001!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Text = Nothing
        Me.TextBox5.Top = 2.052!
        Me.TextBox5.Width = 1.0!
        '
        'TextBox6
        '
        Me.TextBox6.Height = 0.2!
        Me.TextBox6.Left = 1.194!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox6.Text = "VAT:"
        Me.TextBox6.Top = 2.327!
        Me.TextBox6.Width = 0.3970001!
        '
        'TextBox9
        '
        Me.TextBox9.DataField = "decVAT"
        Me.TextBox9.Height = 0.2!
        Me.TextBox9.Left = 1.591!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Text = Nothing
        Me.TextBox9.Top = 2.327!
        Me.TextBox9.Width = 1.01!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.2!
        Me.TextBox10.Left = 3.072!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox10.Text = "Sub Total:"
        Me.TextBox10.Top = 2.327!
        Me.TextBox10.Width = 0.77!
        '
        'TextBox17
        '
        Me.TextBox17.DataField = "strSubFormated"
        Me.TextBox17.Height = 0.2!
        Me.TextBox17.Left = 3.879!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Text = Nothing
        Me.TextBox17.Top = 2.327!
        Me.TextBox17.Width = 1.0!
        '
        'TextBox18
        '
        Me.TextBox18.Height = 0.2!
        Me.TextBox18.Left = 5.067!
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox18.Text = "Total Value :"
        Me.TextBox18.Top = 2.327!
        Me.TextBox18.Width = 0.9700003!
        '
        'TextBox19
        '
        Me.TextBox19.DataField = "strTotFormatted"
        Me.TextBox19.Height = 0.2!
        Me.TextBox19.Left = 6.072001!
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Text = Nothing
        Me.TextBox19.Top = 2.327!
        Me.TextBox19.Width = 1.0!
        '
        'Line12
        '
        Me.Line12.Height = 0.3650002!
        Me.Line12.Left = 7.906!
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 0.365!
        Me.Line12.Width = 0!
        Me.Line12.X1 = 7.906!
        Me.Line12.X2 = 7.906!
        Me.Line12.Y1 = 0.365!
        Me.Line12.Y2 = 0.7300002!
        '
        'Line13
        '
        Me.Line13.Height = 0.3650002!
        Me.Line13.Left = 6.977!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 0.369!
        Me.Line13.Width = 0!
        Me.Line13.X1 = 6.977!
        Me.Line13.X2 = 6.977!
        Me.Line13.Y1 = 0.369!
        Me.Line13.Y2 = 0.7340002!
        '
        'Line14
        '
        Me.Line14.Height = 0.3650002!
        Me.Line14.Left = 6.229!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 0.365!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 6.229!
        Me.Line14.X2 = 6.229!
        Me.Line14.Y1 = 0.365!
        Me.Line14.Y2 = 0.7300002!
        '
        'Line15
        '
        Me.Line15.Height = 0.3650002!
        Me.Line15.Left = 5.474!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 0.365!
        Me.Line15.Width = 0!
        Me.Line15.X1 = 5.474!
        Me.Line15.X2 = 5.474!
        Me.Line15.Y1 = 0.365!
        Me.Line15.Y2 = 0.7300002!
        '
        'Line16
        '
        Me.Line16.Height = 0.3650002!
        Me.Line16.Left = 4.801!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 0.365!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 4.801!
        Me.Line16.X2 = 4.801!
        Me.Line16.Y1 = 0.365!
        Me.Line16.Y2 = 0.7300002!
        '
        'Line17
        '
        Me.Line17.Height = 0.3650001!
        Me.Line17.Left = 4.307!
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 0.369!
        Me.Line17.Width = 0!
        Me.Line17.X1 = 4.307!
        Me.Line17.X2 = 4.307!
        Me.Line17.Y1 = 0.369!
        Me.Line17.Y2 = 0.7340001!
        '
        'Line18
        '
        Me.Line18.Height = 0.3650001!
        Me.Line18.Left = 3.702!
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 0.365!
        Me.Line18.Width = 0!
        Me.Line18.X1 = 3.702!
        Me.Line18.X2 = 3.702!
        Me.Line18.Y1 = 0.365!
        Me.Line18.Y2 = 0.7300001!
        '
        'Line19
        '
        Me.Line19.Height = 0.3650002!
        Me.Line19.Left = 1.744!
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 0.365!
        Me.Line19.Width = 0!
        Me.Line19.X1 = 1.744!
        Me.Line19.X2 = 1.744!
        Me.Line19.Y1 = 0.365!
        Me.Line19.Y2 = 0.7300002!
        '
        'Line20
        '
        Me.Line20.Height = 0.365!
        Me.Line20.Left = 0.673!
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 0.365!
        Me.Line20.Width = 0!
        Me.Line20.X1 = 0.673!
        Me.Line20.X2 = 0.673!
        Me.Line20.Y1 = 0.365!
        Me.Line20.Y2 = 0.73!
        '
        'Line21
        '
        Me.Line21.Height = 0.6670002!
        Me.Line21.Left = 0.134!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 0.281!
        Me.Line21.Width = 0!
        Me.Line21.X1 = 0.134!
        Me.Line21.X2 = 0.134!
        Me.Line21.Y1 = 0.281!
        Me.Line21.Y2 = 0.9480002!
        '
        'Line22
        '
        Me.Line22.Height = 0!
        Me.Line22.Left = 0.134!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 0.734!
        Me.Line22.Width = 7.763!
        Me.Line22.X1 = 0.134!
        Me.Line22.X2 = 7.897!
        Me.Line22.Y1 = 0.734!
        Me.Line22.Y2 = 0.734!
        '
        'Line23
        '
        Me.Line23.Height = 1.854!
        Me.Line23.Left = 7.906!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 0.73!
        Me.Line23.Width = 0!
        Me.Line23.X1 = 7.906!
        Me.Line23.X2 = 7.906!
        Me.Line23.Y1 = 0.73!
        Me.Line23.Y2 = 2.584!
        '
        'Line24
        '
        Me.Line24.Height = 1.636!
        Me.Line24.Left = 0.134!
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 0.9480001!
        Me.Line24.Width = 0!
        Me.Line24.X1 = 0.134!
        Me.Line24.X2 = 0.134!
        Me.Line24.Y1 = 0.9480001!
        Me.Line24.Y2 = 2.584!
        '
        'Line25
        '
        Me.Line25.Height = 0!
        Me.Line25.Left = 0.134!
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.Top = 1.969!
        Me.Line25.Width = 7.763!
        Me.Line25.X1 = 0.134!
        Me.Line25.X2 = 7.897!
        Me.Line25.Y1 = 1.969!
        Me.Line25.Y2 = 1.969!
        '
        'Line26
        '
        Me.Line26.Height = 0.365!
        Me.Line26.Left = 1.744!
        Me.Line26.LineWeight = 1.0!
        Me.Line26.Name = "Line26"
        Me.Line26.Top = 0!
        Me.Line26.Width = 0!
        Me.Line26.X1 = 1.744!
        Me.Line26.X2 = 1.744!
        Me.Line26.Y1 = 0!
        Me.Line26.Y2 = 0.365!
        '
        'TextBox20
        '
        Me.TextBox20.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox20.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox20.Height = 0.3650004!
        Me.TextBox20.Left = 0.6840002!
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.TextBox20.Text = "Item"
        Me.TextBox20.Top = 0.003000021!
        Me.TextBox20.Width = 1.055!
        '
        'Line27
        '
        Me.Line27.Height = 0.3649998!
        Me.Line27.Left = 0.6090003!
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.Top = 0!
        Me.Line27.Width = 0!
        Me.Line27.X1 = 0.6090003!
        Me.Line27.X2 = 0.6090003!
        Me.Line27.Y1 = 0!
        Me.Line27.Y2 = 0.3649998!
        '
        'Line28
        '
        Me.Line28.Height = 0.3649999!
        Me.Line28.Left = 0.1429999!
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 0.003000021!
        Me.Line28.Width = 2.980232E-07!
        Me.Line28.X1 = 0.1430002!
        Me.Line28.X2 = 0.1429999!
        Me.Line28.Y1 = 0.003000021!
        Me.Line28.Y2 = 0.3679999!
        '
        'TextBox28
        '
        Me.TextBox28.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox28.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox28.Height = 0.3655418!
        Me.TextBox28.Left = 0.134!
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle; ddo-char-set: 1"
        Me.TextBox28.Text = "Line"
        Me.TextBox28.Top = 0.003000021!
        Me.TextBox28.Width = 0.5500001!
        '
        'Line29
        '
        Me.Line29.Height = 0.3649998!
        Me.Line29.Left = 3.702!
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 0!
        Me.Line29.Width = 0!
        Me.Line29.X1 = 3.702!
        Me.Line29.X2 = 3.702!
        Me.Line29.Y1 = 0!
        Me.Line29.Y2 = 0.3649998!
        '
        'TextBox30
        '
        Me.TextBox30.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox30.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox30.Height = 0.366!
        Me.TextBox30.Left = 1.744!
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.TextBox30.Text = "Description"
        Me.TextBox30.Top = 0.002000093!
        Me.TextBox30.Width = 1.958!
        '
        'Line30
        '
        Me.Line30.Height = 0.3649998!
        Me.Line30.Left = 4.316!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 0!
        Me.Line30.Width = 0!
        Me.Line30.X1 = 4.316!
        Me.Line30.X2 = 4.316!
        Me.Line30.Y1 = 0!
        Me.Line30.Y2 = 0.3649998!
        '
        'TextBox31
        '
        Me.TextBox31.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox31.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox31.Height = 0.366!
        Me.TextBox31.Left = 3.702!
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.TextBox31.Text = "Quantity"
        Me.TextBox31.Top = 0.002000093!
        Me.TextBox31.Width = 0.5840006!
        '
        'Line31
        '
        Me.Line31.Height = 0.3649998!
        Me.Line31.Left = 4.801!
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.Top = 0!
        Me.Line31.Width = 0!
        Me.Line31.X1 = 4.801!
        Me.Line31.X2 = 4.801!
        Me.Line31.Y1 = 0!
        Me.Line31.Y2 = 0.3649998!
        '
        'TextBox32
        '
        Me.TextBox32.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox32.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox32.Height = 0.366!
        Me.TextBox32.Left = 4.286!
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.TextBox32.Text = "Unit"
        Me.TextBox32.Top = 0.002000093!
        Me.TextBox32.Width = 0.5150002!
        '
        'Line32
        '
        Me.Line32.Height = 0.3649998!
        Me.Line32.Left = 5.483001!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 0.002000093!
        Me.Line32.Width = 0!
        Me.Line32.X1 = 5.483001!
        Me.Line32.X2 = 5.483001!
        Me.Line32.Y1 = 0.002000093!
        Me.Line32.Y2 = 0.3669999!
        '
        'TextBox33
        '
        Me.TextBox33.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox33.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox33.Height = 0.366!
        Me.TextBox33.Left = 4.801!
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.TextBox33.Text = "Unit Price"
        Me.TextBox33.Top = 0.002000093!
        Me.TextBox33.Width = 0.6300001!
        '
        'Line33
        '
        Me.Line33.Height = 0.3649998!
        Me.Line33.Left = 6.244!
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 0.004000187!
        Me.Line33.Width = 0!
        Me.Line33.X1 = 6.244!
        Me.Line33.X2 = 6.244!
        Me.Line33.Y1 = 0.004000187!
        Me.Line33.Y2 = 0.369!
        '
        'TextBox34
        '
        Me.TextBox34.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox34.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox34.Height = 0.366!
        Me.TextBox34.Left = 5.425!
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.TextBox34.Text = "Discount"
        Me.TextBox34.Top = 0.002000093!
        Me.TextBox34.Width = 0.813!
        '
        'Line34
        '
        Me.Line34.Height = 0.3649998!
        Me.Line34.Left = 7.024!
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 0!
        Me.Line34.Width = 0!
        Me.Line34.X1 = 7.024!
        Me.Line34.X2 = 7.024!
        Me.Line34.Y1 = 0!
        Me.Line34.Y2 = 0.3649998!
        '
        'TextBox35
        '
        Me.TextBox35.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox35.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox35.Height = 0.366!
        Me.TextBox35.Left = 6.244!
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.TextBox35.Text = "VAT"
        Me.TextBox35.Top = 0.002000093!
        Me.TextBox35.Width = 0.7240007!
        '
        'Line35
        '
        Me.Line35.Height = 0.3649998!
        Me.Line35.Left = 7.906!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 0.002000093!
        Me.Line35.Width = 0!
        Me.Line35.X1 = 7.906!
        Me.Line35.X2 = 7.906!
        Me.Line35.Y1 = 0.002000093!
        Me.Line35.Y2 = 0.3669999!
        '
        'TextBox36
        '
        Me.TextBox36.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox36.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox36.Height = 0.366!
        Me.TextBox36.Left = 6.977!
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Style = "background-color: Silver; font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.TextBox36.Text = "Total"
        Me.TextBox36.Top = 0.003000021!
        Me.TextBox36.Width = 0.9294569!
        '
        'Line36
        '
        Me.Line36.Height = 0.365!
        Me.Line36.Left = 0.6730001!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 0.003999949!
        Me.Line36.Width = 0!
        Me.Line36.X1 = 0.6730001!
        Me.Line36.X2 = 0.6730001!
        Me.Line36.Y1 = 0.003999949!
        Me.Line36.Y2 = 0.369!
        '
        'Line37
        '
        Me.Line37.Height = 0.365!
        Me.Line37.Left = 0.134!
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 0.004!
        Me.Line37.Width = 0!
        Me.Line37.X1 = 0.134!
        Me.Line37.X2 = 0.134!
        Me.Line37.Y1 = 0.004!
        Me.Line37.Y2 = 0.369!
        '
        'Line38
        '
        Me.Line38.Height = 0.365!
        Me.Line38.Left = 1.744!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 0.003999949!
        Me.Line38.Width = 0!
        Me.Line38.X1 = 1.744!
        Me.Line38.X2 = 1.744!
        Me.Line38.Y1 = 0.003999949!
        Me.Line38.Y2 = 0.369!
        '
        'Line39
        '
        Me.Line39.Height = 0.365!
        Me.Line39.Left = 3.693!
        Me.Line39.LineWeight = 1.0!
        Me.Line39.Name = "Line39"
        Me.Line39.Top = 0!
        Me.Line39.Width = 0!
        Me.Line39.X1 = 3.693!
        Me.Line39.X2 = 3.693!
        Me.Line39.Y1 = 0!
        Me.Line39.Y2 = 0.365!
        '
        'Line40
        '
        Me.Line40.Height = 0.365!
        Me.Line40.Left = 4.307!
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 0!
        Me.Line40.Width = 0!
        Me.Line40.X1 = 4.307!
        Me.Line40.X2 = 4.307!
        Me.Line40.Y1 = 0!
        Me.Line40.Y2 = 0.365!
        '
        'Line41
        '
        Me.Line41.Height = 0.365!
        Me.Line41.Left = 4.801!
        Me.Line41.LineWeight = 1.0!
        Me.Line41.Name = "Line41"
        Me.Line41.Top = 0.003999949!
        Me.Line41.Width = 0!
        Me.Line41.X1 = 4.801!
        Me.Line41.X2 = 4.801!
        Me.Line41.Y1 = 0.003999949!
        Me.Line41.Y2 = 0.369!
        '
        'Line42
        '
        Me.Line42.Height = 0.365!
        Me.Line42.Left = 6.977!
        Me.Line42.LineWeight = 1.0!
        Me.Line42.Name = "Line42"
        Me.Line42.Top = 0.003999949!
        Me.Line42.Width = 0!
        Me.Line42.X1 = 6.977!
        Me.Line42.X2 = 6.977!
        Me.Line42.Y1 = 0.003999949!
        Me.Line42.Y2 = 0.369!
        '
        'Line43
        '
        Me.Line43.Height = 0.365!
        Me.Line43.Left = 6.229!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 0!
        Me.Line43.Width = 0!
        Me.Line43.X1 = 6.229!
        Me.Line43.X2 = 6.229!
        Me.Line43.Y1 = 0!
        Me.Line43.Y2 = 0.365!
        '
        'Line44
        '
        Me.Line44.Height = 0.365!
        Me.Line44.Left = 5.483!
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.Top = 0!
        Me.Line44.Width = 0!
        Me.Line44.X1 = 5.483!
        Me.Line44.X2 = 5.483!
        Me.Line44.Y1 = 0!
        Me.Line44.Y2 = 0.365!
        '
        'Line45
        '
        Me.Line45.Height = 0.365!
        Me.Line45.Left = 7.906!
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.Top = 0!
        Me.Line45.Width = 0!
        Me.Line45.X1 = 7.906!
        Me.Line45.X2 = 7.906!
        Me.Line45.Y1 = 0!
        Me.Line45.Y2 = 0.365!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.Line6})
        Me.PageFooter1.Height = 0.2809724!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 4.043!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.054!
        Me.Text14.Width = 3.854167!
        '
        'Line6
        '
        Me.Line6.Height = 0!
        Me.Line6.Left = 0.134!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0!
        Me.Line6.Width = 7.763!
        Me.Line6.X1 = 0.134!
        Me.Line6.X2 = 7.897!
        Me.Line6.Y1 = 0!
        Me.Line6.Y2 = 0!
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = True
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoAddress1
        '
        Me.CoAddress1.DefaultValue = ""
        Me.CoAddress1.Key = "CoAddress1"
        Me.CoAddress1.Prompt = Nothing
        Me.CoAddress1.PromptUser = True
        Me.CoAddress1.QueryCreated = False
        Me.CoAddress1.Tag = Nothing
        Me.CoAddress1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoAddress2
        '
        Me.CoAddress2.DefaultValue = ""
        Me.CoAddress2.Key = "CoAddress2"
        Me.CoAddress2.Prompt = Nothing
        Me.CoAddress2.PromptUser = True
        Me.CoAddress2.QueryCreated = False
        Me.CoAddress2.Tag = Nothing
        Me.CoAddress2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoCity
        '
        Me.CoCity.DefaultValue = ""
        Me.CoCity.Key = "CoCity"
        Me.CoCity.Prompt = Nothing
        Me.CoCity.PromptUser = True
        Me.CoCity.QueryCreated = False
        Me.CoCity.Tag = Nothing
        Me.CoCity.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoProvince
        '
        Me.CoProvince.DefaultValue = ""
        Me.CoProvince.Key = "CoProvince"
        Me.CoProvince.Prompt = Nothing
        Me.CoProvince.PromptUser = True
        Me.CoProvince.QueryCreated = False
        Me.CoProvince.Tag = Nothing
        Me.CoProvince.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoPostal
        '
        Me.CoPostal.DefaultValue = ""
        Me.CoPostal.Key = "CoPostal"
        Me.CoPostal.Prompt = Nothing
        Me.CoPostal.PromptUser = True
        Me.CoPostal.QueryCreated = False
        Me.CoPostal.Tag = Nothing
        Me.CoPostal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoPhone1
        '
        Me.CoPhone1.DefaultValue = ""
        Me.CoPhone1.Key = "CoPhone1"
        Me.CoPhone1.Prompt = Nothing
        Me.CoPhone1.PromptUser = True
        Me.CoPhone1.QueryCreated = False
        Me.CoPhone1.Tag = Nothing
        Me.CoPhone1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoPhone2
        '
        Me.CoPhone2.DefaultValue = ""
        Me.CoPhone2.Key = "CoPhone2"
        Me.CoPhone2.Prompt = Nothing
        Me.CoPhone2.PromptUser = True
        Me.CoPhone2.QueryCreated = False
        Me.CoPhone2.Tag = Nothing
        Me.CoPhone2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoEmail
        '
        Me.CoEmail.DefaultValue = ""
        Me.CoEmail.Key = "CoEmail"
        Me.CoEmail.Prompt = Nothing
        Me.CoEmail.PromptUser = True
        Me.CoEmail.QueryCreated = False
        Me.CoEmail.Tag = Nothing
        Me.CoEmail.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoFax
        '
        Me.CoFax.DefaultValue = ""
        Me.CoFax.Key = "CoFax"
        Me.CoFax.Prompt = Nothing
        Me.CoFax.PromptUser = True
        Me.CoFax.QueryCreated = False
        Me.CoFax.Tag = Nothing
        Me.CoFax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoCK
        '
        Me.CoCK.DefaultValue = ""
        Me.CoCK.Key = "CoCK"
        Me.CoCK.Prompt = Nothing
        Me.CoCK.PromptUser = True
        Me.CoCK.QueryCreated = False
        Me.CoCK.Tag = Nothing
        Me.CoCK.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CustVAT
        '
        Me.CustVAT.DefaultValue = ""
        Me.CustVAT.Key = "CustVAT"
        Me.CustVAT.Prompt = Nothing
        Me.CustVAT.PromptUser = True
        Me.CustVAT.QueryCreated = False
        Me.CustVAT.Tag = Nothing
        Me.CustVAT.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CoVAT
        '
        Me.CoVAT.DefaultValue = ""
        Me.CoVAT.Key = "CoVAT"
        Me.CoVAT.Prompt = Nothing
        Me.CoVAT.PromptUser = True
        Me.CoVAT.QueryCreated = False
        Me.CoVAT.Tag = Nothing
        Me.CoVAT.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strContDocID
        '
        Me.strContDocID.DefaultValue = ""
        Me.strContDocID.Key = "strContDocID"
        Me.strContDocID.Prompt = Nothing
        Me.strContDocID.PromptUser = True
        Me.strContDocID.QueryCreated = False
        Me.strContDocID.Tag = Nothing
        Me.strContDocID.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'dteJournalDate
        '
        Me.dteJournalDate.DefaultValue = ""
        Me.dteJournalDate.Key = "dteJournalDate"
        Me.dteJournalDate.Prompt = Nothing
        Me.dteJournalDate.PromptUser = True
        Me.dteJournalDate.QueryCreated = False
        Me.dteJournalDate.Tag = Nothing
        Me.dteJournalDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strCustName
        '
        Me.strCustName.DefaultValue = ""
        Me.strCustName.Key = "strCustName"
        Me.strCustName.Prompt = Nothing
        Me.strCustName.PromptUser = True
        Me.strCustName.QueryCreated = False
        Me.strCustName.Tag = Nothing
        Me.strCustName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strContractTo
        '
        Me.strContractTo.DefaultValue = ""
        Me.strContractTo.Key = "strContractTo"
        Me.strContractTo.Prompt = Nothing
        Me.strContractTo.PromptUser = True
        Me.strContractTo.QueryCreated = False
        Me.strContractTo.Tag = Nothing
        Me.strContractTo.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strReference
        '
        Me.strReference.DefaultValue = ""
        Me.strReference.Key = "strReference"
        Me.strReference.Prompt = Nothing
        Me.strReference.PromptUser = True
        Me.strReference.QueryCreated = False
        Me.strReference.Tag = Nothing
        Me.strReference.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'decSubTotal
        '
        Me.decSubTotal.DefaultValue = ""
        Me.decSubTotal.Key = "decSubTotal"
        Me.decSubTotal.Prompt = Nothing
        Me.decSubTotal.PromptUser = True
        Me.decSubTotal.QueryCreated = False
        Me.decSubTotal.Tag = Nothing
        Me.decSubTotal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'decTotal
        '
        Me.decTotal.DefaultValue = ""
        Me.decTotal.Key = "decTotal"
        Me.decTotal.Prompt = Nothing
        Me.decTotal.PromptUser = True
        Me.decTotal.QueryCreated = False
        Me.decTotal.Tag = Nothing
        Me.decTotal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strNotes
        '
        Me.strNotes.DefaultValue = ""
        Me.strNotes.Key = "strNotes"
        Me.strNotes.Prompt = Nothing
        Me.strNotes.PromptUser = True
        Me.strNotes.QueryCreated = False
        Me.strNotes.Tag = Nothing
        Me.strNotes.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strSalesName
        '
        Me.strSalesName.DefaultValue = ""
        Me.strSalesName.Key = "strSalesName"
        Me.strSalesName.Prompt = Nothing
        Me.strSalesName.PromptUser = True
        Me.strSalesName.QueryCreated = False
        Me.strSalesName.Tag = Nothing
        Me.strSalesName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strAddInfo
        '
        Me.strAddInfo.DefaultValue = ""
        Me.strAddInfo.Key = "strAddInfo"
        Me.strAddInfo.Prompt = Nothing
        Me.strAddInfo.PromptUser = True
        Me.strAddInfo.QueryCreated = False
        Me.strAddInfo.Tag = Nothing
        Me.strAddInfo.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strTerm
        '
        Me.strTerm.DefaultValue = ""
        Me.strTerm.Key = "strTerm"
        Me.strTerm.Prompt = Nothing
        Me.strTerm.PromptUser = True
        Me.strTerm.QueryCreated = False
        Me.strTerm.Tag = Nothing
        Me.strTerm.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strSubFormated
        '
        Me.strSubFormated.DefaultValue = ""
        Me.strSubFormated.Key = "strSubFormated"
        Me.strSubFormated.Prompt = Nothing
        Me.strSubFormated.PromptUser = True
        Me.strSubFormated.QueryCreated = False
        Me.strSubFormated.Tag = Nothing
        Me.strSubFormated.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strTotFormatted
        '
        Me.strTotFormatted.DefaultValue = ""
        Me.strTotFormatted.Key = "strTotFormatted"
        Me.strTotFormatted.Prompt = Nothing
        Me.strTotFormatted.PromptUser = True
        Me.strTotFormatted.QueryCreated = False
        Me.strTotFormatted.Tag = Nothing
        Me.strTotFormatted.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strShipTo
        '
        Me.strShipTo.DefaultValue = ""
        Me.strShipTo.Key = "strShipTo"
        Me.strShipTo.Prompt = Nothing
        Me.strShipTo.PromptUser = True
        Me.strShipTo.QueryCreated = False
        Me.strShipTo.Tag = Nothing
        Me.strShipTo.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strDiscFormatted
        '
        Me.strDiscFormatted.DefaultValue = ""
        Me.strDiscFormatted.Key = "strDiscFormatted"
        Me.strDiscFormatted.Prompt = Nothing
        Me.strDiscFormatted.PromptUser = True
        Me.strDiscFormatted.QueryCreated = False
        Me.strDiscFormatted.Tag = Nothing
        Me.strDiscFormatted.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strVATFormatted
        '
        Me.strVATFormatted.DefaultValue = ""
        Me.strVATFormatted.Key = "strVATFormatted"
        Me.strVATFormatted.Prompt = Nothing
        Me.strVATFormatted.PromptUser = True
        Me.strVATFormatted.QueryCreated = False
        Me.strVATFormatted.Tag = Nothing
        Me.strVATFormatted.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsContractCancellation2
        '
        Me.DsContractCancellation2.DataSetName = "dsContractCancellation"
        Me.DsContractCancellation2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Ent_ContractCancelledReport
        '
        Me.MasterReport = False
        Me.DataMember = "tblContractCancellation"
        Me.DataSource = Me.DsContractCancellation2
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.CoAddress1, Me.CoAddress2, Me.CoCity, Me.CoProvince, Me.CoPostal, Me.CoPhone1, Me.CoPhone2, Me.CoEmail, Me.CoFax, Me.CoCK, Me.CustVAT, Me.CoVAT, Me.strContDocID, Me.dteJournalDate, Me.strCustName, Me.strContractTo, Me.strReference, Me.decSubTotal, Me.decTotal, Me.strNotes, Me.strSalesName, Me.strAddInfo, Me.strTerm, Me.strSubFormated, Me.strTotFormatted, Me.strShipTo, Me.strDiscFormatted, Me.strVATFormatted})
        Me.PrintWidth = 7.927083!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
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
        CType(Me.txtCoVAT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.intLineNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPartNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPartDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUnitPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineTaxAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContractTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrCustName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsContractCancellation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
