Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arCenterIncomeSum
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCenterIncomeSum))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Amount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Account1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AcctDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameCenter1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Profit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsCenterIncomeSum1 = New dsCenterIncomeSum()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Account1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AcctDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameCenter1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Profit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCenterIncomeSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Amount1, Me.Account1, Me.AcctDesc1})
        Me.Section3.Height = 0.1318898!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Amount1
        '
        Me.Amount1.CanGrow = False
        Me.Amount1.DataField = "Amount"
        Me.Amount1.Height = 0.1598425!
        Me.Amount1.Left = 4.198!
        Me.Amount1.Name = "Amount1"
        Me.Amount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Amount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount1.Text = "Amount"
        Me.Amount1.Top = -0.03149606!
        Me.Amount1.Width = 1.083!
        '
        'Account1
        '
        Me.Account1.CanGrow = False
        Me.Account1.DataField = "Account"
        Me.Account1.Height = 0.1598425!
        Me.Account1.Left = 0.323!
        Me.Account1.Name = "Account1"
        Me.Account1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Account1.Text = "Account"
        Me.Account1.Top = -0.03149606!
        Me.Account1.Width = 1.156!
        '
        'AcctDesc1
        '
        Me.AcctDesc1.DataField = "AcctDesc"
        Me.AcctDesc1.Height = 0.1598425!
        Me.AcctDesc1.Left = 1.51!
        Me.AcctDesc1.Name = "AcctDesc1"
        Me.AcctDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.AcctDesc1.Text = "AcctDesc"
        Me.AcctDesc1.Top = -0.03149606!
        Me.AcctDesc1.Width = 2.624!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1166667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text10, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3})
        Me.Section2.Height = 0.7881945!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2501312!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.645667!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Profit Centers Income Summary Report "" + param:StartDate + "" to "" + param:Finis" & _
            "hDate"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.083!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Profit Centers Income Summary Report "
        Me.Text10.Top = 0.333!
        Me.Text10.Width = 7.646!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 7.646!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1562992!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.3228347!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Account"
        Me.Label1.Top = 0.614567!
        Me.Label1.Width = 1.156165!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1562992!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.510236!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Account Description"
        Me.Label2.Top = 0.614567!
        Me.Label2.Width = 2.623765!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1562992!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.197638!
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Amount"
        Me.Label3.Top = 0.614567!
        Me.Label3.Width = 1.083465!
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
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Vendor Co® - ©2017 (www.vendor.example)"
        Me.Text14.Top = 0.08680555!
        Me.Text14.Width = 7.646!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.096!
        Me.ReportInfo2.Width = 7.646!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameCenter1})
        Me.GroupHeaderSection1.DataField = "Center"
        Me.GroupHeaderSection1.Height = 0.3409722!
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameCenter1
        '
        Me.GroupNameCenter1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupNameCenter1.CanGrow = False
        Me.GroupNameCenter1.DataField = "Center"
        Me.GroupNameCenter1.Height = 0.1597222!
        Me.GroupNameCenter1.Left = 0.083!
        Me.GroupNameCenter1.Name = "GroupNameCenter1"
        Me.GroupNameCenter1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.GroupNameCenter1.Text = "GroupName Center"
        Me.GroupNameCenter1.Top = 0.1534722!
        Me.GroupNameCenter1.Width = 5.198!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text3, Me.Profit1})
        Me.GroupFooterSection1.Height = 0.2048611!
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Text3
        '
        Me.Text3.Height = 0.1534722!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.083!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text3.Text = "Center Profit"
        Me.Text3.Top = 0!
        Me.Text3.Width = 4.051!
        '
        'Profit1
        '
        Me.Profit1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.Profit1.CanGrow = False
        Me.Profit1.DataField = "'= [@Profit]"
        Me.Profit1.Height = 0.1534722!
        Me.Profit1.Left = 4.198!
        Me.Profit1.Name = "Profit1"
        Me.Profit1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Profit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Profit1.Text = "'= [@Profit]"
        Me.Profit1.Top = 0!
        Me.Profit1.Width = 1.083!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeaderSection2.DataField = "Type"
        Me.GroupHeaderSection2.Height = 0.1534722!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.CanGrow = False
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.Height = 0.1534722!
        Me.GroupNameType1.Left = 0.1875!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
            "ign: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0!
        Me.GroupNameType1.Width = 5.0935!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmount1})
        Me.GroupFooterSection2.Height = 0.2569444!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'SumofAmount1
        '
        Me.SumofAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount1.CanGrow = False
        Me.SumofAmount1.DataField = "Amount"
        Me.SumofAmount1.Height = 0.1596238!
        Me.SumofAmount1.Left = 4.198!
        Me.SumofAmount1.Name = "SumofAmount1"
        Me.SumofAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount1.SummaryGroup = "GroupHeaderSection2"
        Me.SumofAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount1.Text = "Sum ({tblCenterAlloc.Amount}, {tblCenterAlloc.Type})"
        Me.SumofAmount1.Top = 0.02777778!
        Me.SumofAmount1.Width = 1.083!
        '
        'DsCenterIncomeSum1
        '
        Me.DsCenterIncomeSum1.DataSetName = "dsCenterIncomeSum"
        Me.DsCenterIncomeSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arCenterIncomeSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblCenterAlloc"
        Me.DataSource = Me.DsCenterIncomeSum1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
            "al; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Account1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AcctDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameCenter1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Profit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCenterIncomeSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Amount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Account1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AcctDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameCenter1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Profit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsCenterIncomeSum1 As dsCenterIncomeSum
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
