Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvSynLocSum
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
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail

    Private WithEvents Location1 As GrapeCity.ActiveReports.SectionReportModel.TextBox

    Private WithEvents Value1 As GrapeCity.ActiveReports.SectionReportModel.TextBox

    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader

    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter

    Private WithEvents SumofValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox

    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader

    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox

    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label

    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label

    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsInvSynLocSum1 As NorreLio.PalladiumEnterprise.dsInvSynLocSum
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter

    'ActiveReport 7 Report
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvSynLocSum))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Location1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Value1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsInvSynLocSum1 = New NorreLio.PalladiumEnterprise.dsInvSynLocSum()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvSynLocSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Location1, Me.Value1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Location1
        '
        Me.Location1.DataField = "Location"
        Me.Location1.Height = 0.15!
        Me.Location1.Left = 0.09375!
        Me.Location1.Name = "Location1"
        Me.Location1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Location1.Text = "Location"
        Me.Location1.Top = 0!
        Me.Location1.Width = 1.95825!
        '
        'Value1
        '
        Me.Value1.CanGrow = False
        Me.Value1.DataField = "Value"
        Me.Value1.Height = 0.15!
        Me.Value1.Left = 2.104!
        Me.Value1.Name = "Value1"
        Me.Value1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Value1.Text = "Value"
        Me.Value1.Top = 0!
        Me.Value1.Width = 1.271!
        '
        'Section1
        '
        Me.Section1.Height = 0.05902778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofValue1})
        Me.Section4.Height = 0.2986111!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofValue1
        '
        Me.SumofValue1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofValue1.CanGrow = False
        Me.SumofValue1.DataField = "Value"
        Me.SumofValue1.Height = 0.15!
        Me.SumofValue1.Left = 2.104!
        Me.SumofValue1.Name = "SumofValue1"
        Me.SumofValue1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: right"
        Me.SumofValue1.SummaryGroup = "Section1"
        Me.SumofValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofValue1.Text = "Sum ({tblInvSyn.Value})"
        Me.SumofValue1.Top = 0.08333334!
        Me.SumofValue1.Width = 1.271!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.ReportInfo1, Me.TextBox1, Me.TextBox2})
        Me.Section2.Height = 0.7919167!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.499667!
        '
        'Text8
        '
        Me.Text8.DataField = "=""Value by Location Summary"" +param:ReportPara"
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.08333334!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Value by Location Summary [ReportPara]"
        Me.Text8.Top = 0.3333333!
        Me.Text8.Width = 7.625!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 5.583!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.125!
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 0.094!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Text = "Location"
        Me.TextBox1.Top = 0.546!
        Me.TextBox1.Width = 1.958!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 2.104!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "text-align: right"
        Me.TextBox2.Text = "Value"
        Me.TextBox2.Top = 0.546!
        Me.TextBox2.Width = 1.271!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.2916667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.916667!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" &
    "align: right"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 3.833333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.08299994!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 3.834!
        '
        'DsInvSynLocSum1
        '
        Me.DsInvSynLocSum1.DataSetName = "dsInvSynLocSum"
        Me.DsInvSynLocSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'ReportPara
        '
        Me.ReportPara.DefaultValue = ""
        Me.ReportPara.Key = "ReportPara"
        Me.ReportPara.Prompt = Nothing
        Me.ReportPara.PromptUser = False
        Me.ReportPara.QueryCreated = False
        Me.ReportPara.Tag = Nothing
        Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = False
        Me.ReportFooter.QueryCreated = False
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arInvSynLocSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvSyn"
        Me.DataSource = Me.DsInvSynLocSum1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bla" &
            "ck; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvSynLocSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
