Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arVendorRecon

  Inherits GrapeCity.ActiveReports.SectionReport

  Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
  Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
  Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
  Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
  Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
  Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents DsRecon1 As NorreLio.PalladiumEnterprise.dsRecon
  Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents DocDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents Account As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents Resolved As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents Column1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents Column2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents strHeading As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents LedgerBalance As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents StatementBalance As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
  Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents txtDocDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtAccountName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtAccount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
  Public WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
  Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtLedgerBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents AccountName As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents txtSource1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line7 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line8 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line9 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line12 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line13 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line10 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line11 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line14 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line15 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line16 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line17 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line18 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Line19 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line20 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line21 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line22 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line23 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line24 As GrapeCity.ActiveReports.SectionReportModel.Line
  Friend WithEvents txtDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Line25 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtComment1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtDeposits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtWithdrawls1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Line26 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line27 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Shape1 As GrapeCity.ActiveReports.SectionReportModel.Shape
  Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtStatementBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents SumWithdrawls As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents SumDeposits As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Shape2 As GrapeCity.ActiveReports.SectionReportModel.Shape
  Private WithEvents Line28 As GrapeCity.ActiveReports.SectionReportModel.Line
  Private WithEvents Line29 As GrapeCity.ActiveReports.SectionReportModel.Line
  Friend WithEvents txtField12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Line30 As GrapeCity.ActiveReports.SectionReportModel.Line
  Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
  Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtVendorName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents VendorName As GrapeCity.ActiveReports.SectionReportModel.Parameter

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'NOTE: The following procedure is required by the ActiveReports Designer
  'It can be modified using the ActiveReports Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arVendorRecon))
    Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
    Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line7 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line8 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line9 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line12 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line13 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.txtDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtComment1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtDeposits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtWithdrawls1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Line26 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line27 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
    Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
    Me.Line16 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line17 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line18 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Shape1 = New GrapeCity.ActiveReports.SectionReportModel.Shape()
    Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtStatementBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtField12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
    Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtDocDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtAccountName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtAccount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtLedgerBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtVendorName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
    Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
    Me.DsRecon1 = New NorreLio.PalladiumEnterprise.dsRecon()
    Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.DocDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.Account = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.Resolved = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.Column1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.Column2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.strHeading = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.LedgerBalance = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.StatementBalance = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
    Me.txtSource1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Line10 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line11 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line19 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line20 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line21 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line22 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line23 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line24 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line25 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
    Me.Line14 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line15 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.SumWithdrawls = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.SumDeposits = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Shape2 = New GrapeCity.ActiveReports.SectionReportModel.Shape()
    Me.Line28 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line29 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.Line30 = New GrapeCity.ActiveReports.SectionReportModel.Line()
    Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.AccountName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.VendorName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtComment1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDeposits1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtWithdrawls1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtStatementBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField12, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDocDate1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtAccountName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtAccount1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtLedgerBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtVendorName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DsRecon1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSource1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumWithdrawls, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumDeposits, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Section3
    '
    Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line4, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Line12, Me.Line13, Me.txtDate1, Me.txtComment1, Me.txtDeposits1, Me.txtWithdrawls1, Me.Line26, Me.Line27})
    Me.Section3.Height = 0.219!
    Me.Section3.KeepTogether = True
    Me.Section3.Name = "Section3"
    '
    'Line4
    '
    Me.Line4.Height = 0.2190001!
    Me.Line4.Left = 2.441!
    Me.Line4.LineWeight = 1.0!
    Me.Line4.Name = "Line4"
    Me.Line4.Top = 0.0!
    Me.Line4.Width = 0.0!
    Me.Line4.X1 = 2.441!
    Me.Line4.X2 = 2.441!
    Me.Line4.Y1 = 0.0!
    Me.Line4.Y2 = 0.2190001!
    '
    'Line5
    '
    Me.Line5.Height = 0.219!
    Me.Line5.Left = 6.088!
    Me.Line5.LineWeight = 1.0!
    Me.Line5.Name = "Line5"
    Me.Line5.Top = 1.490116E-08!
    Me.Line5.Width = 0.0!
    Me.Line5.X1 = 6.088!
    Me.Line5.X2 = 6.088!
    Me.Line5.Y1 = 1.490116E-08!
    Me.Line5.Y2 = 0.219!
    '
    'Line6
    '
    Me.Line6.Height = 0.0!
    Me.Line6.Left = 1.311!
    Me.Line6.LineWeight = 1.0!
    Me.Line6.Name = "Line6"
    Me.Line6.Top = 0.0!
    Me.Line6.Width = 4.772333!
    Me.Line6.X1 = 1.311!
    Me.Line6.X2 = 6.083333!
    Me.Line6.Y1 = 0.0!
    Me.Line6.Y2 = 0.0!
    '
    'Line7
    '
    Me.Line7.Height = 0.0!
    Me.Line7.Left = 1.311!
    Me.Line7.LineWeight = 1.0!
    Me.Line7.Name = "Line7"
    Me.Line7.Top = 0.219!
    Me.Line7.Width = 4.777!
    Me.Line7.X1 = 1.311!
    Me.Line7.X2 = 6.088!
    Me.Line7.Y1 = 0.219!
    Me.Line7.Y2 = 0.219!
    '
    'Line8
    '
    Me.Line8.Height = 0.2190002!
    Me.Line8.Left = 1.311!
    Me.Line8.LineWeight = 1.0!
    Me.Line8.Name = "Line8"
    Me.Line8.Top = 7.450581E-09!
    Me.Line8.Width = 0.0!
    Me.Line8.X1 = 1.311!
    Me.Line8.X2 = 1.311!
    Me.Line8.Y1 = 7.450581E-09!
    Me.Line8.Y2 = 0.2190002!
    '
    'Line9
    '
    Me.Line9.Height = 0.219!
    Me.Line9.Left = 5.0!
    Me.Line9.LineWeight = 1.0!
    Me.Line9.Name = "Line9"
    Me.Line9.Top = 0.0!
    Me.Line9.Width = 0.0!
    Me.Line9.X1 = 5.0!
    Me.Line9.X2 = 5.0!
    Me.Line9.Y1 = 0.0!
    Me.Line9.Y2 = 0.219!
    '
    'Line12
    '
    Me.Line12.Height = 0.219!
    Me.Line12.Left = 0.083!
    Me.Line12.LineWeight = 1.0!
    Me.Line12.Name = "Line12"
    Me.Line12.Top = 0.0!
    Me.Line12.Width = 0.0!
    Me.Line12.X1 = 0.083!
    Me.Line12.X2 = 0.083!
    Me.Line12.Y1 = 0.0!
    Me.Line12.Y2 = 0.219!
    '
    'Line13
    '
    Me.Line13.Height = 0.219!
    Me.Line13.Left = 7.74!
    Me.Line13.LineWeight = 1.0!
    Me.Line13.Name = "Line13"
    Me.Line13.Top = 0.0!
    Me.Line13.Width = 0.0!
    Me.Line13.X1 = 7.74!
    Me.Line13.X2 = 7.74!
    Me.Line13.Y1 = 0.0!
    Me.Line13.Y2 = 0.219!
    '
    'txtDate1
    '
    Me.txtDate1.DataField = "Date"
    Me.txtDate1.Height = 0.2!
    Me.txtDate1.Left = 1.331!
    Me.txtDate1.Name = "txtDate1"
    Me.txtDate1.Text = "txtDate1"
    Me.txtDate1.Top = 0.009000001!
    Me.txtDate1.Width = 1.0!
    '
    'txtComment1
    '
    Me.txtComment1.CanGrow = False
    Me.txtComment1.DataField = "Comment"
    Me.txtComment1.Height = 0.2!
    Me.txtComment1.Left = 2.461!
    Me.txtComment1.Name = "txtComment1"
    Me.txtComment1.Text = "txtComment1"
    Me.txtComment1.Top = 0.009000003!
    Me.txtComment1.Width = 1.486!
    '
    'txtDeposits1
    '
    Me.txtDeposits1.DataField = "Deposits"
    Me.txtDeposits1.Height = 0.2!
    Me.txtDeposits1.Left = 4.093!
    Me.txtDeposits1.Name = "txtDeposits1"
    Me.txtDeposits1.Style = "text-align: right"
    Me.txtDeposits1.Text = "txtDeposits1"
    Me.txtDeposits1.Top = 0.019!
    Me.txtDeposits1.Width = 0.875!
    '
    'txtWithdrawls1
    '
    Me.txtWithdrawls1.DataField = "Withdrawls"
    Me.txtWithdrawls1.Height = 0.2!
    Me.txtWithdrawls1.Left = 5.048!
    Me.txtWithdrawls1.Name = "txtWithdrawls1"
    Me.txtWithdrawls1.Style = "text-align: right"
    Me.txtWithdrawls1.Text = "txtWithdrawls1"
    Me.txtWithdrawls1.Top = 0.009000003!
    Me.txtWithdrawls1.Width = 1.0!
    '
    'Line26
    '
    Me.Line26.Height = 0.0!
    Me.Line26.Left = 1.311!
    Me.Line26.LineWeight = 1.0!
    Me.Line26.Name = "Line26"
    Me.Line26.Top = 0.219!
    Me.Line26.Width = 4.777!
    Me.Line26.X1 = 1.311!
    Me.Line26.X2 = 6.088!
    Me.Line26.Y1 = 0.219!
    Me.Line26.Y2 = 0.219!
    '
    'Line27
    '
    Me.Line27.Height = 0.219!
    Me.Line27.Left = 3.997!
    Me.Line27.LineWeight = 1.0!
    Me.Line27.Name = "Line27"
    Me.Line27.Top = 0.0!
    Me.Line27.Width = 0.0!
    Me.Line27.X1 = 3.997!
    Me.Line27.X2 = 3.997!
    Me.Line27.Y1 = 0.0!
    Me.Line27.Y2 = 0.219!
    '
    'Section1
    '
    Me.Section1.Height = 0.1111111!
    Me.Section1.Name = "Section1"
    Me.Section1.Visible = False
    '
    'Section4
    '
    Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line16, Me.Line17, Me.Line18, Me.TextBox4, Me.Shape1, Me.TextBox9, Me.txtStatementBalance1, Me.txtField12})
    Me.Section4.Height = 0.742!
    Me.Section4.KeepTogether = True
    Me.Section4.Name = "Section4"
    '
    'Line16
    '
    Me.Line16.Height = 0.242!
    Me.Line16.Left = 0.083!
    Me.Line16.LineWeight = 1.0!
    Me.Line16.Name = "Line16"
    Me.Line16.Top = 0.0!
    Me.Line16.Width = 0.0!
    Me.Line16.X1 = 0.083!
    Me.Line16.X2 = 0.083!
    Me.Line16.Y1 = 0.0!
    Me.Line16.Y2 = 0.242!
    '
    'Line17
    '
    Me.Line17.Height = 0.242!
    Me.Line17.Left = 7.74!
    Me.Line17.LineWeight = 1.0!
    Me.Line17.Name = "Line17"
    Me.Line17.Top = 0.0!
    Me.Line17.Width = 0.0!
    Me.Line17.X1 = 7.74!
    Me.Line17.X2 = 7.74!
    Me.Line17.Y1 = 0.0!
    Me.Line17.Y2 = 0.242!
    '
    'Line18
    '
    Me.Line18.Height = 0.0!
    Me.Line18.Left = 0.083!
    Me.Line18.LineWeight = 1.0!
    Me.Line18.Name = "Line18"
    Me.Line18.Top = 0.242!
    Me.Line18.Width = 7.657!
    Me.Line18.X1 = 0.083!
    Me.Line18.X2 = 7.74!
    Me.Line18.Y1 = 0.242!
    Me.Line18.Y2 = 0.242!
    '
    'TextBox4
    '
    Me.TextBox4.Height = 0.2!
    Me.TextBox4.Left = 0.103!
    Me.TextBox4.Name = "TextBox4"
    Me.TextBox4.Style = "font-weight: bold; ddo-char-set: 1"
    Me.TextBox4.Text = "Reconciling Items: "
    Me.TextBox4.Top = 0.022!
    Me.TextBox4.Width = 2.541!
    '
    'Shape1
    '
    Me.Shape1.Height = 0.23!
    Me.Shape1.Left = 0.083!
    Me.Shape1.Name = "Shape1"
    Me.Shape1.RoundingRadius = 9.999999!
    Me.Shape1.Top = 0.314!
    Me.Shape1.Width = 7.667001!
    '
    'TextBox9
    '
    Me.TextBox9.Height = 0.2!
    Me.TextBox9.Left = 0.103!
    Me.TextBox9.Name = "TextBox9"
    Me.TextBox9.Style = "font-weight: bold; ddo-char-set: 1"
    Me.TextBox9.Text = "Balance per Statement: "
    Me.TextBox9.Top = 0.324!
    Me.TextBox9.Width = 2.541!
    '
    'txtStatementBalance1
    '
    Me.txtStatementBalance1.DataField = "param:StatementBalance"
    Me.txtStatementBalance1.Height = 0.2!
    Me.txtStatementBalance1.Left = 6.710001!
    Me.txtStatementBalance1.Name = "txtStatementBalance1"
    Me.txtStatementBalance1.Style = "text-align: right"
    Me.txtStatementBalance1.Text = "txtStatementBalance1"
    Me.txtStatementBalance1.Top = 0.354!
    Me.txtStatementBalance1.Width = 1.0!
    '
    'txtField12
    '
    Me.txtField12.Height = 0.2!
    Me.txtField12.Left = 6.72!
    Me.txtField12.Name = "txtField12"
    Me.txtField12.Style = "text-align: right"
    Me.txtField12.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.txtField12.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtField12.Text = "txtField12"
    Me.txtField12.Top = 0.022!
    Me.txtField12.Width = 1.0!
    '
    'Section2
    '
    Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.txtDocDate1, Me.TextBox2, Me.txtAccountName1, Me.txtAccount1, Me.Line1, Me.Line2, Me.Line3, Me.TextBox3, Me.txtLedgerBalance1, Me.txtVendorName1})
    Me.Section2.Height = 1.330695!
    Me.Section2.Name = "Section2"
    '
    'CoName1
    '
    Me.CoName1.CanGrow = False
    Me.CoName1.DataField = "=param:CoName"
    Me.CoName1.Height = 0.211!
    Me.CoName1.Left = 0.033!
    Me.CoName1.Name = "CoName1"
    Me.CoName1.Style = "background-color: White; color: Black; font-size: 10pt; font-weight: bold; text" &
    "-align: center; ddo-char-set: 1"
    Me.CoName1.Text = "Company Name"
    Me.CoName1.Top = 0.043!
    Me.CoName1.Width = 7.81!
    '
    'txtDocDate1
    '
    Me.txtDocDate1.DataField = "param:DocDate"
    Me.txtDocDate1.Height = 0.2!
    Me.txtDocDate1.Left = 6.74!
    Me.txtDocDate1.Name = "txtDocDate1"
    Me.txtDocDate1.Style = "font-weight: bold; text-align: right; ddo-char-set: 1"
    Me.txtDocDate1.Text = "txtDocDate1"
    Me.txtDocDate1.Top = 0.043!
    Me.txtDocDate1.Width = 1.0!
    '
    'TextBox2
    '
    Me.TextBox2.Height = 0.2!
    Me.TextBox2.Left = 0.083!
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.Style = "font-weight: bold; ddo-char-set: 1"
    Me.TextBox2.Text = "CODE: "
    Me.TextBox2.Top = 0.564!
    Me.TextBox2.Width = 1.0!
    '
    'txtAccountName1
    '
    Me.txtAccountName1.DataField = "param:AccountName"
    Me.txtAccountName1.Height = 0.2!
    Me.txtAccountName1.Left = 1.282!
    Me.txtAccountName1.Name = "txtAccountName1"
    Me.txtAccountName1.Style = "font-weight: bold; ddo-char-set: 1"
    Me.txtAccountName1.Text = "txtAccountName1"
    Me.txtAccountName1.Top = 0.274!
    Me.txtAccountName1.Width = 2.635!
    '
    'txtAccount1
    '
    Me.txtAccount1.DataField = "param:Account"
    Me.txtAccount1.Height = 0.2!
    Me.txtAccount1.Left = 1.282!
    Me.txtAccount1.Name = "txtAccount1"
    Me.txtAccount1.Style = "font-weight: bold; ddo-char-set: 1"
    Me.txtAccount1.Text = "txtAccount1"
    Me.txtAccount1.Top = 0.564!
    Me.txtAccount1.Width = 2.635!
    '
    'Line1
    '
    Me.Line1.Height = 0.0004999638!
    Me.Line1.Left = 0.08333334!
    Me.Line1.LineWeight = 1.0!
    Me.Line1.Name = "Line1"
    Me.Line1.Top = 1.0625!
    Me.Line1.Width = 7.666667!
    Me.Line1.X1 = 0.08333334!
    Me.Line1.X2 = 7.75!
    Me.Line1.Y1 = 1.0625!
    Me.Line1.Y2 = 1.063!
    '
    'Line2
    '
    Me.Line2.Height = 0.283!
    Me.Line2.Left = 0.083!
    Me.Line2.LineWeight = 1.0!
    Me.Line2.Name = "Line2"
    Me.Line2.Top = 1.062!
    Me.Line2.Width = 0.0!
    Me.Line2.X1 = 0.083!
    Me.Line2.X2 = 0.083!
    Me.Line2.Y1 = 1.062!
    Me.Line2.Y2 = 1.345!
    '
    'Line3
    '
    Me.Line3.Height = 0.283!
    Me.Line3.Left = 7.74!
    Me.Line3.LineWeight = 1.0!
    Me.Line3.Name = "Line3"
    Me.Line3.Top = 1.062!
    Me.Line3.Width = 0.0!
    Me.Line3.X1 = 7.74!
    Me.Line3.X2 = 7.74!
    Me.Line3.Y1 = 1.062!
    Me.Line3.Y2 = 1.345!
    '
    'TextBox3
    '
    Me.TextBox3.Height = 0.2!
    Me.TextBox3.Left = 0.103!
    Me.TextBox3.Name = "TextBox3"
    Me.TextBox3.Style = "font-weight: bold; ddo-char-set: 1"
    Me.TextBox3.Text = "System Balance: "
    Me.TextBox3.Top = 1.073!
    Me.TextBox3.Width = 1.208!
    '
    'txtLedgerBalance1
    '
    Me.txtLedgerBalance1.DataField = "param:LedgerBalance"
    Me.txtLedgerBalance1.Height = 0.2!
    Me.txtLedgerBalance1.Left = 6.72!
    Me.txtLedgerBalance1.Name = "txtLedgerBalance1"
    Me.txtLedgerBalance1.Style = "font-weight: normal; text-align: right; ddo-char-set: 1"
    Me.txtLedgerBalance1.Text = "txtLedgerBalance1"
    Me.txtLedgerBalance1.Top = 1.083!
    Me.txtLedgerBalance1.Width = 1.0!
    '
    'txtVendorName1
    '
    Me.txtVendorName1.DataField = "param:VendorName"
    Me.txtVendorName1.Height = 0.2!
    Me.txtVendorName1.Left = 0.07300001!
    Me.txtVendorName1.Name = "txtVendorName1"
    Me.txtVendorName1.Style = "font-weight: bold; ddo-char-set: 1"
    Me.txtVendorName1.Text = "txtVendorName1"
    Me.txtVendorName1.Top = 0.274!
    Me.txtVendorName1.Width = 1.0!
    '
    'Section5
    '
    Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
    Me.Section5.Height = 0.29375!
    Me.Section5.Name = "Section5"
    '
    'Text14
    '
    Me.Text14.DataField = "=param:Footer"
    Me.Text14.Height = 0.1534722!
    Me.Text14.HyperLink = Nothing
    Me.Text14.Left = 3.916667!
    Me.Text14.Name = "Text14"
    Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
    Me.Text14.ShrinkToFit = True
    Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: now" &
    "rap"
    Me.Text14.Text = "Powered by Example Software (Pty) Ltd® - ©2017 (www.software.example)"
    Me.Text14.Top = 0.08333334!
    Me.Text14.Width = 3.833333!
    '
    'ReportInfo2
    '
    Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
    Me.ReportInfo2.Height = 0.1979167!
    Me.ReportInfo2.Left = 0.08346457!
    Me.ReportInfo2.Name = "ReportInfo2"
    Me.ReportInfo2.Style = ""
    Me.ReportInfo2.Top = 0.08346457!
    Me.ReportInfo2.Width = 3.156299!
    '
    'DsRecon1
    '
    Me.DsRecon1.DataSetName = "dsRecon"
    Me.DsRecon1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
    'DocDate
    '
    Me.DocDate.DefaultValue = ""
    Me.DocDate.Key = "DocDate"
    Me.DocDate.Prompt = Nothing
    Me.DocDate.PromptUser = False
    Me.DocDate.QueryCreated = False
    Me.DocDate.Tag = Nothing
    Me.DocDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
    '
    'Account
    '
    Me.Account.DefaultValue = ""
    Me.Account.Key = "Account"
    Me.Account.Prompt = Nothing
    Me.Account.PromptUser = False
    Me.Account.QueryCreated = False
    Me.Account.Tag = Nothing
    Me.Account.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
    '
    'Resolved
    '
    Me.Resolved.DefaultValue = ""
    Me.Resolved.Key = "Resolved"
    Me.Resolved.Prompt = Nothing
    Me.Resolved.PromptUser = False
    Me.Resolved.QueryCreated = False
    Me.Resolved.Tag = Nothing
    Me.Resolved.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
    '
    'Column1
    '
    Me.Column1.DefaultValue = ""
    Me.Column1.Key = "Column1"
    Me.Column1.Prompt = Nothing
    Me.Column1.PromptUser = False
    Me.Column1.QueryCreated = False
    Me.Column1.Tag = Nothing
    Me.Column1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
    '
    'Column2
    '
    Me.Column2.DefaultValue = ""
    Me.Column2.Key = "Column2"
    Me.Column2.Prompt = Nothing
    Me.Column2.PromptUser = False
    Me.Column2.QueryCreated = False
    Me.Column2.Tag = Nothing
    Me.Column2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
    '
    'strHeading
    '
    Me.strHeading.DefaultValue = ""
    Me.strHeading.Key = "strHeading"
    Me.strHeading.Prompt = Nothing
    Me.strHeading.PromptUser = False
    Me.strHeading.QueryCreated = False
    Me.strHeading.Tag = Nothing
    Me.strHeading.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
    '
    'LedgerBalance
    '
    Me.LedgerBalance.DefaultValue = ""
    Me.LedgerBalance.Key = "LedgerBalance"
    Me.LedgerBalance.Prompt = Nothing
    Me.LedgerBalance.PromptUser = False
    Me.LedgerBalance.QueryCreated = False
    Me.LedgerBalance.Tag = Nothing
    Me.LedgerBalance.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
    '
    'StatementBalance
    '
    Me.StatementBalance.DefaultValue = ""
    Me.StatementBalance.Key = "StatementBalance"
    Me.StatementBalance.Prompt = Nothing
    Me.StatementBalance.PromptUser = False
    Me.StatementBalance.QueryCreated = False
    Me.StatementBalance.Tag = Nothing
    Me.StatementBalance.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
    '
    'DecimalPlaces
    '
    Me.DecimalPlaces.DefaultValue = "0"
    Me.DecimalPlaces.Key = "DecimalPlaces"
    Me.DecimalPlaces.Prompt = Nothing
    Me.DecimalPlaces.PromptUser = False
    Me.DecimalPlaces.QueryCreated = False
    Me.DecimalPlaces.Tag = Nothing
    Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
    'GroupHeader1
    '
    Me.GroupHeader1.ColumnLayout = False
    Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtSource1, Me.Line10, Me.Line11, Me.Line19, Me.Line20, Me.Line21, Me.Line22, Me.Line23, Me.Line24, Me.Line25, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8})
    Me.GroupHeader1.DataField = "Source"
    Me.GroupHeader1.Height = 0.549!
    Me.GroupHeader1.Name = "GroupHeader1"
    '
    'txtSource1
    '
    Me.txtSource1.DataField = "Source"
    Me.txtSource1.Height = 0.2!
    Me.txtSource1.Left = 0.103!
    Me.txtSource1.Name = "txtSource1"
    Me.txtSource1.Style = "font-weight: bold; ddo-char-set: 1"
    Me.txtSource1.Text = "txtSource1"
    Me.txtSource1.Top = 0.0!
    Me.txtSource1.Width = 3.646!
    '
    'Line10
    '
    Me.Line10.Height = 0.549!
    Me.Line10.Left = 0.083!
    Me.Line10.LineWeight = 1.0!
    Me.Line10.Name = "Line10"
    Me.Line10.Top = 0.0!
    Me.Line10.Width = 0.0!
    Me.Line10.X1 = 0.083!
    Me.Line10.X2 = 0.083!
    Me.Line10.Y1 = 0.0!
    Me.Line10.Y2 = 0.549!
    '
    'Line11
    '
    Me.Line11.Height = 0.549!
    Me.Line11.Left = 7.74!
    Me.Line11.LineWeight = 1.0!
    Me.Line11.Name = "Line11"
    Me.Line11.Top = 0.0!
    Me.Line11.Width = 0.0!
    Me.Line11.X1 = 7.74!
    Me.Line11.X2 = 7.74!
    Me.Line11.Y1 = 0.0!
    Me.Line11.Y2 = 0.549!
    '
    'Line19
    '
    Me.Line19.Height = 0.219!
    Me.Line19.Left = 2.441!
    Me.Line19.LineWeight = 1.0!
    Me.Line19.Name = "Line19"
    Me.Line19.Top = 0.328!
    Me.Line19.Width = 0.0!
    Me.Line19.X1 = 2.441!
    Me.Line19.X2 = 2.441!
    Me.Line19.Y1 = 0.328!
    Me.Line19.Y2 = 0.547!
    '
    'Line20
    '
    Me.Line20.Height = 0.219!
    Me.Line20.Left = 6.088!
    Me.Line20.LineWeight = 1.0!
    Me.Line20.Name = "Line20"
    Me.Line20.Top = 0.328!
    Me.Line20.Width = 0.0!
    Me.Line20.X1 = 6.088!
    Me.Line20.X2 = 6.088!
    Me.Line20.Y1 = 0.328!
    Me.Line20.Y2 = 0.547!
    '
    'Line21
    '
    Me.Line21.Height = 0.219!
    Me.Line21.Left = 1.311!
    Me.Line21.LineWeight = 1.0!
    Me.Line21.Name = "Line21"
    Me.Line21.Top = 0.328!
    Me.Line21.Width = 0.0!
    Me.Line21.X1 = 1.311!
    Me.Line21.X2 = 1.311!
    Me.Line21.Y1 = 0.328!
    Me.Line21.Y2 = 0.547!
    '
    'Line22
    '
    Me.Line22.Height = 0.219!
    Me.Line22.Left = 5.0!
    Me.Line22.LineWeight = 1.0!
    Me.Line22.Name = "Line22"
    Me.Line22.Top = 0.328!
    Me.Line22.Width = 0.0!
    Me.Line22.X1 = 5.0!
    Me.Line22.X2 = 5.0!
    Me.Line22.Y1 = 0.328!
    Me.Line22.Y2 = 0.547!
    '
    'Line23
    '
    Me.Line23.Height = 0.0!
    Me.Line23.Left = 1.311!
    Me.Line23.LineWeight = 1.0!
    Me.Line23.Name = "Line23"
    Me.Line23.Top = 0.328!
    Me.Line23.Width = 4.772!
    Me.Line23.X1 = 1.311!
    Me.Line23.X2 = 6.083!
    Me.Line23.Y1 = 0.328!
    Me.Line23.Y2 = 0.328!
    '
    'Line24
    '
    Me.Line24.Height = 0.0!
    Me.Line24.Left = 1.311!
    Me.Line24.LineWeight = 1.0!
    Me.Line24.Name = "Line24"
    Me.Line24.Top = 0.5470001!
    Me.Line24.Width = 4.772!
    Me.Line24.X1 = 1.311!
    Me.Line24.X2 = 6.083!
    Me.Line24.Y1 = 0.5470001!
    Me.Line24.Y2 = 0.5470001!
    '
    'Line25
    '
    Me.Line25.Height = 0.219!
    Me.Line25.Left = 3.997!
    Me.Line25.LineWeight = 1.0!
    Me.Line25.Name = "Line25"
    Me.Line25.Top = 0.328!
    Me.Line25.Width = 0.0!
    Me.Line25.X1 = 3.997!
    Me.Line25.X2 = 3.997!
    Me.Line25.Y1 = 0.328!
    Me.Line25.Y2 = 0.547!
    '
    'TextBox5
    '
    Me.TextBox5.Height = 0.2!
    Me.TextBox5.Left = 1.311!
    Me.TextBox5.Name = "TextBox5"
    Me.TextBox5.Style = "font-weight: bold; ddo-char-set: 1"
    Me.TextBox5.Text = "DATE"
    Me.TextBox5.Top = 0.338!
    Me.TextBox5.Width = 1.02!
    '
    'TextBox6
    '
    Me.TextBox6.Height = 0.2!
    Me.TextBox6.Left = 2.461!
    Me.TextBox6.Name = "TextBox6"
    Me.TextBox6.Style = "font-weight: bold; ddo-char-set: 1"
    Me.TextBox6.Text = "REFERENCE"
    Me.TextBox6.Top = 0.348!
    Me.TextBox6.Width = 1.02!
    '
    'TextBox7
    '
    Me.TextBox7.Height = 0.2!
    Me.TextBox7.Left = 4.093!
    Me.TextBox7.Name = "TextBox7"
    Me.TextBox7.Style = "font-weight: bold; text-align: right; ddo-char-set: 1"
    Me.TextBox7.Text = "DEBITS"
    Me.TextBox7.Top = 0.338!
    Me.TextBox7.Width = 0.8739996!
    '
    'TextBox8
    '
    Me.TextBox8.Height = 0.2!
    Me.TextBox8.Left = 5.028!
    Me.TextBox8.Name = "TextBox8"
    Me.TextBox8.Style = "font-weight: bold; text-align: right; ddo-char-set: 1"
    Me.TextBox8.Text = "CREDITS"
    Me.TextBox8.Top = 0.348!
    Me.TextBox8.Width = 1.02!
    '
    'GroupFooter1
    '
    Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line14, Me.Line15, Me.SumWithdrawls, Me.SumDeposits, Me.Shape2, Me.Line28, Me.Line29, Me.Line30, Me.TextBox11})
    Me.GroupFooter1.Height = 0.2491944!
    Me.GroupFooter1.Name = "GroupFooter1"
    '
    'Line14
    '
    Me.Line14.Height = 0.2345!
    Me.Line14.Left = 0.083!
    Me.Line14.LineWeight = 1.0!
    Me.Line14.Name = "Line14"
    Me.Line14.Top = 0.0!
    Me.Line14.Width = 0.0!
    Me.Line14.X1 = 0.083!
    Me.Line14.X2 = 0.083!
    Me.Line14.Y1 = 0.0!
    Me.Line14.Y2 = 0.2345!
    '
    'Line15
    '
    Me.Line15.Height = 0.24225!
    Me.Line15.Left = 7.74!
    Me.Line15.LineWeight = 1.0!
    Me.Line15.Name = "Line15"
    Me.Line15.Top = 0.0!
    Me.Line15.Width = 0.0!
    Me.Line15.X1 = 7.74!
    Me.Line15.X2 = 7.74!
    Me.Line15.Y1 = 0.0!
    Me.Line15.Y2 = 0.24225!
    '
    'SumWithdrawls
    '
    Me.SumWithdrawls.DataField = "Withdrawls"
    Me.SumWithdrawls.Height = 0.2!
    Me.SumWithdrawls.Left = 5.028!
    Me.SumWithdrawls.Name = "SumWithdrawls"
    Me.SumWithdrawls.OutputFormat = resources.GetString("SumWithdrawls.OutputFormat")
    Me.SumWithdrawls.Style = "text-align: right"
    Me.SumWithdrawls.SummaryGroup = "GroupHeader1"
    Me.SumWithdrawls.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
    Me.SumWithdrawls.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SumWithdrawls.Text = "SumWithdrawls"
    Me.SumWithdrawls.Top = 0.01!
    Me.SumWithdrawls.Width = 1.0!
    '
    'SumDeposits
    '
    Me.SumDeposits.DataField = "Deposits"
    Me.SumDeposits.Height = 0.2!
    Me.SumDeposits.Left = 4.093!
    Me.SumDeposits.Name = "SumDeposits"
    Me.SumDeposits.Style = "text-align: right"
    Me.SumDeposits.SummaryGroup = "GroupHeader1"
    Me.SumDeposits.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
    Me.SumDeposits.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SumDeposits.Text = "SumDeposits"
    Me.SumDeposits.Top = 0.01!
    Me.SumDeposits.Width = 0.8739996!
    '
    'Shape2
    '
    Me.Shape2.Height = 0.242!
    Me.Shape2.Left = 1.311!
    Me.Shape2.Name = "Shape2"
    Me.Shape2.RoundingRadius = 0.0!
    Me.Shape2.Top = 0.0!
    Me.Shape2.Width = 4.777!
    '
    'Line28
    '
    Me.Line28.Height = 0.242!
    Me.Line28.Left = 2.441!
    Me.Line28.LineWeight = 1.0!
    Me.Line28.Name = "Line28"
    Me.Line28.Top = 0.0!
    Me.Line28.Width = 0.0!
    Me.Line28.X1 = 2.441!
    Me.Line28.X2 = 2.441!
    Me.Line28.Y1 = 0.0!
    Me.Line28.Y2 = 0.242!
    '
    'Line29
    '
    Me.Line29.Height = 0.242!
    Me.Line29.Left = 3.997!
    Me.Line29.LineWeight = 1.0!
    Me.Line29.Name = "Line29"
    Me.Line29.Top = 0.0!
    Me.Line29.Width = 0.0!
    Me.Line29.X1 = 3.997!
    Me.Line29.X2 = 3.997!
    Me.Line29.Y1 = 0.0!
    Me.Line29.Y2 = 0.242!
    '
    'Line30
    '
    Me.Line30.Height = 0.242!
    Me.Line30.Left = 5.0!
    Me.Line30.LineWeight = 1.0!
    Me.Line30.Name = "Line30"
    Me.Line30.Top = 0.0!
    Me.Line30.Width = 0.0!
    Me.Line30.X1 = 5.0!
    Me.Line30.X2 = 5.0!
    Me.Line30.Y1 = 0.0!
    Me.Line30.Y2 = 0.242!
    '
    'TextBox11
    '
    Me.TextBox11.Height = 0.2!
    Me.TextBox11.Left = 6.710001!
    Me.TextBox11.Name = "TextBox11"
    Me.TextBox11.Style = "text-align: right"
    Me.TextBox11.Text = "TextBox11"
    Me.TextBox11.Top = 0.0!
    Me.TextBox11.Width = 1.0!
    '
    'AccountName
    '
    Me.AccountName.DefaultValue = ""
    Me.AccountName.Key = "AccountName"
    Me.AccountName.Prompt = Nothing
    Me.AccountName.PromptUser = False
    Me.AccountName.QueryCreated = False
    Me.AccountName.Tag = Nothing
    Me.AccountName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
    '
    'VendorName
    '
    Me.VendorName.DefaultValue = ""
    Me.VendorName.Key = "VendorName"
    Me.VendorName.Prompt = Nothing
    Me.VendorName.PromptUser = False
    Me.VendorName.QueryCreated = False
    Me.VendorName.Tag = Nothing
    Me.VendorName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
    '
    'arVendorRecon
    '
    Me.MasterReport = False
    Me.DataMember = "tblRecon"
    Me.DataSource = Me.DsRecon1
    Me.PageSettings.DefaultPaperSize = False
    Me.PageSettings.Margins.Bottom = 0.1930556!
    Me.PageSettings.Margins.Left = 0.2368056!
    Me.PageSettings.Margins.Right = 0.2381945!
    Me.PageSettings.Margins.Top = 0.1666667!
    Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
    Me.PageSettings.PaperHeight = 11.69291!
    Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
    Me.PageSettings.PaperWidth = 8.267716!
    Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.DocDate, Me.Account, Me.Resolved, Me.Column1, Me.Column2, Me.strHeading, Me.LedgerBalance, Me.StatementBalance, Me.DecimalPlaces, Me.Footer, Me.AccountName, Me.VendorName})
    Me.PrintWidth = 7.759667!
    Me.Sections.Add(Me.Section1)
    Me.Sections.Add(Me.Section2)
    Me.Sections.Add(Me.GroupHeader1)
    Me.Sections.Add(Me.Section3)
    Me.Sections.Add(Me.GroupFooter1)
    Me.Sections.Add(Me.Section5)
    Me.Sections.Add(Me.Section4)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; co" &
            "lor: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
    CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtComment1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDeposits1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtWithdrawls1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtStatementBalance1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDocDate1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAccountName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAccount1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtLedgerBalance1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtVendorName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DsRecon1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSource1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumWithdrawls, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumDeposits, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub

End Class
End Namespace
