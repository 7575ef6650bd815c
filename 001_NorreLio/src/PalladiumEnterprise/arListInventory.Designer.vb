Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arListInventory
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arListInventory))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strAcctSet1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCategory1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.bitAutoBuild1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strBarCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteDateLastSale1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strBarCode21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameintType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsListInventory1 = New NorreLio.PalladiumEnterprise.dsListInventory()
        CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAcctSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCategory1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bitAutoBuild1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strBarCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDateLastSale1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strBarCode21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameintType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsListInventory1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strPartNumber1, Me.strDesc1, Me.strAcctSet1, Me.strCategory1, Me.bitAutoBuild1, Me.strBarCode1, Me.dteDateLastSale1, Me.strBarCode21})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strPartNumber1
        '
        Me.strPartNumber1.DataField = "strPartNumber"
        Me.strPartNumber1.Height = 0.15!
        Me.strPartNumber1.Left = 0.083!
        Me.strPartNumber1.Name = "strPartNumber1"
        Me.strPartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strPartNumber1.Text = "strPartNumber"
        Me.strPartNumber1.Top = 0.0!
        Me.strPartNumber1.Width = 1.253!
        '
        'strDesc1
        '
        Me.strDesc1.DataField = "strDesc"
        Me.strDesc1.Height = 0.15!
        Me.strDesc1.Left = 1.399!
        Me.strDesc1.Name = "strDesc1"
        Me.strDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strDesc1.Text = "strDesc"
        Me.strDesc1.Top = 0.0!
        Me.strDesc1.Width = 2.007!
        '
        'strAcctSet1
        '
        Me.strAcctSet1.DataField = "strAcctSet"
        Me.strAcctSet1.Height = 0.15!
        Me.strAcctSet1.Left = 4.396!
        Me.strAcctSet1.Name = "strAcctSet1"
        Me.strAcctSet1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAcctSet1.Text = "strAcctSet"
        Me.strAcctSet1.Top = 0.0!
        Me.strAcctSet1.Width = 1.01!
        '
        'strCategory1
        '
        Me.strCategory1.DataField = "strCategory"
        Me.strCategory1.Height = 0.15!
        Me.strCategory1.Left = 3.472!
        Me.strCategory1.Name = "strCategory1"
        Me.strCategory1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCategory1.Text = "strCategory"
        Me.strCategory1.Top = 0.0!
        Me.strCategory1.Width = 0.8821664!
        '
        'bitAutoBuild1
        '
        Me.bitAutoBuild1.DataField = "bitAutoBuild"
        Me.bitAutoBuild1.Height = 0.15!
        Me.bitAutoBuild1.Left = 6.291667!
        Me.bitAutoBuild1.Name = "bitAutoBuild1"
        Me.bitAutoBuild1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.bitAutoBuild1.Text = "bitAutoBuild"
        Me.bitAutoBuild1.Top = 0.0!
        Me.bitAutoBuild1.Width = 0.3433332!
        '
        'strBarCode1
        '
        Me.strBarCode1.DataField = "strBarCode"
        Me.strBarCode1.Height = 0.15!
        Me.strBarCode1.Left = 6.677083!
        Me.strBarCode1.Name = "strBarCode1"
        Me.strBarCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strBarCode1.Text = "strBarCode"
        Me.strBarCode1.Top = 0.0!
        Me.strBarCode1.Width = 1.124918!
        '
        'dteDateLastSale1
        '
        Me.dteDateLastSale1.DataField = "dteDateLastSale"
        Me.dteDateLastSale1.Height = 0.15!
        Me.dteDateLastSale1.Left = 5.448!
        Me.dteDateLastSale1.Name = "dteDateLastSale1"
        Me.dteDateLastSale1.OutputFormat = resources.GetString("dteDateLastSale1.OutputFormat")
        Me.dteDateLastSale1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteDateLastSale1.Text = "dteDateLastSale"
        Me.dteDateLastSale1.Top = 0.0!
        Me.dteDateLastSale1.Width = 0.802!
        '
        'strBarCode21
        '
        Me.strBarCode21.CanGrow = False
        Me.strBarCode21.DataField = "strBarCode2"
        Me.strBarCode21.Height = 0.15!
        Me.strBarCode21.Left = 7.833333!
        Me.strBarCode21.Name = "strBarCode21"
        Me.strBarCode21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strBarCode21.Text = "strBarCode2"
        Me.strBarCode21.Top = 0.0!
        Me.strBarCode21.Width = 1.083333!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.832!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.042!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.1076389!
        Me.CoName1.Width = 11.208!
        '
        'Text13
        '
        Me.Text13.Height = 0.1354167!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.042!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Inventory and Services List"
        Me.Text13.Top = 0.3472222!
        Me.Text13.Width = 11.208!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.042!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.108!
        Me.ReportInfo1.Width = 11.20797!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.08299994!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.632!
        Me.Label1.Width = 1.253!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.399!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.632!
        Me.Label2.Width = 2.007!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.472!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt"
        Me.Label3.Text = "Category"
        Me.Label3.Top = 0.632!
        Me.Label3.Width = 0.882!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.396!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt"
        Me.Label4.Text = "Acct Set"
        Me.Label4.Top = 0.632!
        Me.Label4.Width = 1.01!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.448!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt"
        Me.Label5.Text = "Date Last Sale"
        Me.Label5.Top = 0.632!
        Me.Label5.Width = 0.802!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.292!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt"
        Me.Label6.Text = "Build"
        Me.Label6.Top = 0.632!
        Me.Label6.Width = 0.3430004!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.677001!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt"
        Me.Label7.Text = "Barcode / UPC"
        Me.Label7.Top = 0.632!
        Me.Label7.Width = 1.124999!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.834001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt"
        Me.Label8.Text = "Barcode / UPC 2"
        Me.Label8.Top = 0.632!
        Me.Label8.Width = 1.083!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text5, Me.ReportInfo2})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'Text5
        '
        Me.Text5.DataField = "param:ReportFooter"
        Me.Text5.Height = 0.1534722!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 0.04199982!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text5.Text = "Powered by Northwind Systems Ltd® - ©2017 (www.northwind.example)"
        Me.Text5.Top = 0.08333334!
        Me.Text5.Width = 11.208!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.042!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.208!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameintType1})
        Me.GroupHeaderSection1.DataField = "intType"
        Me.GroupHeaderSection1.Height = 0.15!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameintType1
        '
        Me.GroupNameintType1.CanGrow = False
        Me.GroupNameintType1.Height = 0.198!
        Me.GroupNameintType1.Left = 0.042!
        Me.GroupNameintType1.Name = "GroupNameintType1"
        Me.GroupNameintType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameintType1.Text = "GroupName intType"
        Me.GroupNameintType1.Top = 0.026!
        Me.GroupNameintType1.Width = 11.208!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.0!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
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
        'DsListInventory1
        '
        Me.DsListInventory1.DataSetName = "dsListInventory"
        Me.DsListInventory1.EnforceConstraints = False
        Me.DsListInventory1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arListInventory
        '
        Me.MasterReport = False
        Me.DataMember = "tblInv"
        Me.DataSource = Me.DsListInventory1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1680555!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
        Me.PrintWidth = 11.35694!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" &
            "-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: " &
            "1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strAcctSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCategory1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bitAutoBuild1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strBarCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDateLastSale1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strBarCode21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameintType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsListInventory1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strAcctSet1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCategory1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents bitAutoBuild1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strBarCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteDateLastSale1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strBarCode21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameintType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsListInventory1 As dsListInventory
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
