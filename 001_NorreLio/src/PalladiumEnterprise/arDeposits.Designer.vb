Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arDeposits
    Inherits GrapeCity.ActiveReports.SectionReport

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Column11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Column21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents DepositTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsDeposits1 As NorreLio.PalladiumEnterprise.dsDeposits
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DocDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DocNumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Comments As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Account As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DepositTotal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arDeposits))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Column11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Column21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.DepositTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsDeposits1 = New NorreLio.PalladiumEnterprise.dsDeposits()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DocDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DocNumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Comments = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Account = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DepositTotal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Column11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Column21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DepositTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsDeposits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.ColumnSpacing = 0.0!
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Column11, Me.Column21, Me.Amount1})
        Me.Section3.Height = 0.1534722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Column11
        '
        Me.Column11.DataField = "Column1"
        Me.Column11.Height = 0.1598425!
        Me.Column11.Left = 0.09375!
        Me.Column11.Name = "Column11"
        Me.Column11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Column11.Text = "Column1"
        Me.Column11.Top = 0.0!
        Me.Column11.Width = 1.770833!
        '
        'Column21
        '
        Me.Column21.DataField = "Column2"
        Me.Column21.Height = 0.1598425!
        Me.Column21.Left = 1.90625!
        Me.Column21.Name = "Column21"
        Me.Column21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Column21.Text = "Column2"
        Me.Column21.Top = 0.0!
        Me.Column21.Width = 1.770833!
        '
        'Amount1
        '
        Me.Amount1.CanGrow = False
        Me.Amount1.DataField = "Amount"
        Me.Amount1.Height = 0.1598425!
        Me.Amount1.Left = 3.78125!
        Me.Amount1.Name = "Amount1"
        Me.Amount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Amount1.ShrinkToFit = True
        Me.Amount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
            "ace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Amount1.Text = "Amount"
        Me.Amount1.Top = 0.0!
        Me.Amount1.Width = 1.583333!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.DepositTotal1})
        Me.Section4.Height = 0.4708333!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.Text1.Height = 0.1699475!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.08333334!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Deposit Total:"
        Me.Text1.Top = 0.1666667!
        Me.Text1.Width = 1.773611!
        '
        'DepositTotal1
        '
        Me.DepositTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.DepositTotal1.CanGrow = False
        Me.DepositTotal1.DataField = "=param:DepositTotal"
        Me.DepositTotal1.Height = 0.1699475!
        Me.DepositTotal1.Left = 3.78125!
        Me.DepositTotal1.Name = "DepositTotal1"
        Me.DepositTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.DepositTotal1.ShrinkToFit = True
        Me.DepositTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.DepositTotal1.Text = "'= rpt.mpDepositTotal"
        Me.DepositTotal1.Top = 0.1666667!
        Me.DepositTotal1.Width = 1.583333!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text7, Me.Text2, Me.Text3, Me.Label1, Me.ReportInfo2})
        Me.Section2.Height = 1.504167!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2501312!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 4.020998!
        '
        'Text7
        '
        Me.Text7.Height = 0.1534722!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.08333334!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text7.Text = "Deposit Slip"
        Me.Text7.Top = 0.3333333!
        Me.Text7.Width = 3.302083!
        '
        'Text2
        '
        Me.Text2.Height = 0.5833333!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 0.08333334!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text2.Text = "Date:" & Global.Microsoft.VisualBasic.ChrW(10) & "Document:" & Global.Microsoft.VisualBasic.ChrW(10) & "Account:" & Global.Microsoft.VisualBasic.ChrW(10) & "Comments:"
        Me.Text2.Top = 0.5833333!
        Me.Text2.Width = 0.75!
        '
        'Text3
        '
        Me.Text3.Height = 0.5833333!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.8333333!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text3.Text = "{?DocDate}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?DocNumber}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?Account}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?Comments}"
        Me.Text3.Top = 0.5833333!
        Me.Text3.Width = 3.583333!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1665354!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 3.781103!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label1.ShrinkToFit = True
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label1.Text = "Amount"
        Me.Label1.Top = 1.270866!
        Me.Label1.Width = 1.583465!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 5.614567!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "text-align: right"
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 2.051969!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo1})
        Me.Section5.Height = 0.2833333!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.833333!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" & _
            "align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowra" & _
            "p"
        Me.Text14.Text = "Powered by Example Vendor Corp® - ©2017 (www.vendor.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 3.833333!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08346457!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = ""
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 2.968898!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.2708333!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupNameType1.CanGrow = False
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.Height = 0.1597222!
        Me.GroupNameType1.Left = 0.08333334!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
            "ign: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0.08333334!
        Me.GroupNameType1.Width = 2.0!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmount1})
        Me.GroupFooterSection1.Height = 0.2805555!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofAmount1
        '
        Me.SumofAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount1.CanGrow = False
        Me.SumofAmount1.DataField = "Amount"
        Me.SumofAmount1.Height = 0.17021!
        Me.SumofAmount1.Left = 3.78125!
        Me.SumofAmount1.Name = "SumofAmount1"
        Me.SumofAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofAmount1.ShrinkToFit = True
        Me.SumofAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofAmount1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount1.Text = "Sum ({tblDeposits.Amount}, {tblDeposits.Type})"
        Me.SumofAmount1.Top = 0.08333334!
        Me.SumofAmount1.Width = 1.583333!
        '
        'DsDeposits1
        '
        Me.DsDeposits1.DataSetName = "dsDeposits"
        Me.DsDeposits1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'DocDate
        '
        Me.DocDate.DefaultValue = ""
        Me.DocDate.Key = "DocDate"
        Me.DocDate.Prompt = Nothing
        Me.DocDate.PromptUser = False
        Me.DocDate.QueryCreated = False
        Me.DocDate.Tag = Nothing
        Me.DocDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DocNumber
        '
        Me.DocNumber.DefaultValue = ""
        Me.DocNumber.Key = "DocNumber"
        Me.DocNumber.Prompt = Nothing
        Me.DocNumber.PromptUser = False
        Me.DocNumber.QueryCreated = False
        Me.DocNumber.Tag = Nothing
        Me.DocNumber.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Comments
        '
        Me.Comments.DefaultValue = ""
        Me.Comments.Key = "Comments"
        Me.Comments.Prompt = Nothing
        Me.Comments.PromptUser = False
        Me.Comments.QueryCreated = False
        Me.Comments.Tag = Nothing
        Me.Comments.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Account
        '
        Me.Account.DefaultValue = ""
        Me.Account.Key = "Account"
        Me.Account.Prompt = Nothing
        Me.Account.PromptUser = False
        Me.Account.QueryCreated = False
        Me.Account.Tag = Nothing
        Me.Account.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DepositTotal
        '
        Me.DepositTotal.DefaultValue = ""
        Me.DepositTotal.Key = "DepositTotal"
        Me.DepositTotal.Prompt = Nothing
        Me.DepositTotal.PromptUser = False
        Me.DepositTotal.QueryCreated = False
        Me.DepositTotal.Tag = Nothing
        Me.DepositTotal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'arDeposits
        '
        Me.MasterReport = False
        Me.DataMember = "tblDeposits"
        Me.DataSource = Me.DsDeposits1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.DocDate, Me.DocNumber, Me.Comments, Me.Account, Me.DepositTotal, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; co" & _
                    "lor: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" & _
                    "ic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Column11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Column21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DepositTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsDeposits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
End Namespace
