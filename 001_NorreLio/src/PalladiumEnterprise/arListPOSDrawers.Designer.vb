Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arListPOSDrawers
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arListPOSDrawers))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.DrawerName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox14 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox15 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox16 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox17 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsListPOSDrawers1 = New dsListPOSDrawers()
        CType(Me.DrawerName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsListPOSDrawers1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.DrawerName1, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.TextBox9, Me.TextBox10, Me.TextBox11, Me.TextBox12, Me.TextBox13, Me.TextBox14, Me.TextBox15, Me.TextBox16, Me.TextBox17})
        Me.Section3.Height = 1.143055!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'DrawerName1
        '
        Me.DrawerName1.CanGrow = False
        Me.DrawerName1.DataField = "DrawerName"
        Me.DrawerName1.Height = 0.1534722!
        Me.DrawerName1.Left = 0.08333334!
        Me.DrawerName1.Name = "DrawerName1"
        Me.DrawerName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DrawerName1.Text = "DrawerName"
        Me.DrawerName1.Top = 0.0!
        Me.DrawerName1.Width = 2.416667!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 0.303!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox1.Text = "Cash / Cheque :"
        Me.TextBox1.Top = 0.205!
        Me.TextBox1.Width = 1.0!
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 0.3029999!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox2.Text = "Credit Card :"
        Me.TextBox2.Top = 0.364!
        Me.TextBox2.Width = 1.0!
        '
        'TextBox3
        '
        Me.TextBox3.Height = 0.15!
        Me.TextBox3.Left = 0.3029999!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox3.Text = "Over/Short:"
        Me.TextBox3.Top = 0.654!
        Me.TextBox3.Width = 1.0!
        '
        'TextBox4
        '
        Me.TextBox4.Height = 0.15!
        Me.TextBox4.Left = 0.3029999!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox4.Text = "Gift/ Coupon:"
        Me.TextBox4.Top = 0.524!
        Me.TextBox4.Width = 1.0!
        '
        'TextBox5
        '
        Me.TextBox5.Height = 0.15!
        Me.TextBox5.Left = 0.303!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox5.Text = "Department:"
        Me.TextBox5.Top = 0.9480001!
        Me.TextBox5.Width = 1.0!
        '
        'TextBox6
        '
        Me.TextBox6.Height = 0.15!
        Me.TextBox6.Left = 0.303!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox6.Text = "Petty Cash:"
        Me.TextBox6.Top = 0.808!
        Me.TextBox6.Width = 1.0!
        '
        'TextBox7
        '
        Me.TextBox7.DataField = "Department"
        Me.TextBox7.Height = 0.15!
        Me.TextBox7.Left = 1.439!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox7.Text = "Cash / Cheque :"
        Me.TextBox7.Top = 0.9480001!
        Me.TextBox7.Width = 1.823!
        '
        'TextBox8
        '
        Me.TextBox8.DataField = "CashChequeAcct"
        Me.TextBox8.Height = 0.15!
        Me.TextBox8.Left = 1.439!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox8.Text = "Credit Card :"
        Me.TextBox8.Top = 0.205!
        Me.TextBox8.Width = 1.823!
        '
        'TextBox9
        '
        Me.TextBox9.DataField = "CreditCardAcct"
        Me.TextBox9.Height = 0.15!
        Me.TextBox9.Left = 1.439!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox9.Text = "Gift/ Coupon:"
        Me.TextBox9.Top = 0.364!
        Me.TextBox9.Width = 1.823!
        '
        'TextBox10
        '
        Me.TextBox10.DataField = "OverShrtAcct"
        Me.TextBox10.Height = 0.15!
        Me.TextBox10.Left = 1.439!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox10.Text = "Petty Cash:"
        Me.TextBox10.Top = 0.654!
        Me.TextBox10.Width = 1.823!
        '
        'TextBox11
        '
        Me.TextBox11.DataField = "GiftCouponAcct"
        Me.TextBox11.Height = 0.15!
        Me.TextBox11.Left = 1.439!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox11.Text = "Over/Short:"
        Me.TextBox11.Top = 0.524!
        Me.TextBox11.Width = 1.823!
        '
        'TextBox12
        '
        Me.TextBox12.DataField = "PettyCashAcct"
        Me.TextBox12.Height = 0.15!
        Me.TextBox12.Left = 1.439!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox12.Text = "Department:"
        Me.TextBox12.Top = 0.808!
        Me.TextBox12.Width = 1.823!
        '
        'TextBox13
        '
        Me.TextBox13.DataField = "CashChequeDesc"
        Me.TextBox13.Height = 0.15!
        Me.TextBox13.Left = 3.338!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox13.Text = "Credit Card :"
        Me.TextBox13.Top = 0.205!
        Me.TextBox13.Width = 2.997!
        '
        'TextBox14
        '
        Me.TextBox14.DataField = "CreditCardDesc"
        Me.TextBox14.Height = 0.15!
        Me.TextBox14.Left = 3.338!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox14.Text = "Gift/ Coupon:"
        Me.TextBox14.Top = 0.364!
        Me.TextBox14.Width = 2.997!
        '
        'TextBox15
        '
        Me.TextBox15.DataField = "GiftCouponDesc"
        Me.TextBox15.Height = 0.15!
        Me.TextBox15.Left = 3.338!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox15.Text = "Over/Short:"
        Me.TextBox15.Top = 0.524!
        Me.TextBox15.Width = 2.997!
        '
        'TextBox16
        '
        Me.TextBox16.DataField = "OverShrtDesc"
        Me.TextBox16.Height = 0.15!
        Me.TextBox16.Left = 3.338!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox16.Text = "Petty Cash:"
        Me.TextBox16.Top = 0.654!
        Me.TextBox16.Width = 2.997!
        '
        'TextBox17
        '
        Me.TextBox17.DataField = "PettyCashDesc"
        Me.TextBox17.Height = 0.15!
        Me.TextBox17.Left = 3.338!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.TextBox17.Text = "Department:"
        Me.TextBox17.Top = 0.808!
        Me.TextBox17.Width = 2.997!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1527778!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.ReportInfo1, Me.Label1})
        Me.Section2.Height = 0.848!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text" & _
    "-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 6.03125!
        '
        'Text13
        '
        Me.Text13.Height = 0.1354167!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.083!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "POS Cash Drawers List"
        Me.Text13.Top = 0.396!
        Me.Text13.Width = 2.083333!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 6.248!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 1.229!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Drawer Name"
        Me.Label1.Top = 0.648!
        Me.Label1.Width = 6.252001!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text2, Me.ReportInfo2})
        Me.Section5.Height = 0.325!
        Me.Section5.Name = "Section5"
        '
        'Text2
        '
        Me.Text2.Height = 0.1534722!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 3.833333!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" & _
    "t-align: right"
        Me.Text2.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text2.Top = 0.0!
        Me.Text2.Width = 3.833333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.0!
        Me.ReportInfo2.Width = 2.864!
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
        'DsListPOSDrawers1
        '
        Me.DsListPOSDrawers1.DataSetName = "dsListPOSDrawers"
        Me.DsListPOSDrawers1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arListPOSDrawers
        '
        Me.MasterReport = False
        Me.DataMember = "tblPOSDrawers"
        Me.DataSource = Me.DsListPOSDrawers1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
        Me.PrintWidth = 7.528833!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-s" & _
            "ize: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.DrawerName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsListPOSDrawers1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents DrawerName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsListPOSDrawers1 As dsListPOSDrawers
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox14 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox15 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox16 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox17 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
