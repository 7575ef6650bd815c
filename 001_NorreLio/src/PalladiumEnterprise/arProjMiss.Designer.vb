Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arProjMiss
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Active Reports Designer
    'It can be modified using the Active Reports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arProjMiss))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UserName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AcctNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AcctName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Total1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsProjMiss1 = New NorreLio.PalladiumEnterprise.dsProjMiss()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AcctNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AcctName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsProjMiss1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.DocNumber1, Me.DocDate1, Me.UserName1, Me.AcctNumber1, Me.AcctName1, Me.Total1})
        Me.Section3.Height = 0.15F
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'DocNumber1
        '
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.15F
        Me.DocNumber1.Left = 0.1145833F
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0.0F
        Me.DocNumber1.Width = 1.361806F
        '
        'DocDate1
        '
        Me.DocDate1.CanGrow = False
        Me.DocDate1.DataField = "DocDate"
        Me.DocDate1.Height = 0.15F
        Me.DocDate1.Left = 1.541667F
        Me.DocDate1.Name = "DocDate1"
        Me.DocDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocDate1.Text = "DocDate"
        Me.DocDate1.Top = 0.0F
        Me.DocDate1.Width = 0.75F
        '
        'UserName1
        '
        Me.UserName1.DataField = "UserName"
        Me.UserName1.Height = 0.15F
        Me.UserName1.Left = 2.354167F
        Me.UserName1.Name = "UserName1"
        Me.UserName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.UserName1.Text = "UserName"
        Me.UserName1.Top = 0.0F
        Me.UserName1.Width = 0.9583333F
        '
        'AcctNumber1
        '
        Me.AcctNumber1.DataField = "AcctNumber"
        Me.AcctNumber1.Height = 0.15F
        Me.AcctNumber1.Left = 3.385417F
        Me.AcctNumber1.Name = "AcctNumber1"
        Me.AcctNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.AcctNumber1.Text = "AcctNumber"
        Me.AcctNumber1.Top = 0.0F
        Me.AcctNumber1.Width = 0.9270833F
        '
        'AcctName1
        '
        Me.AcctName1.DataField = "AcctName"
        Me.AcctName1.Height = 0.15F
        Me.AcctName1.Left = 4.385417F
        Me.AcctName1.Name = "AcctName1"
        Me.AcctName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.AcctName1.Text = "AcctName"
        Me.AcctName1.Top = 0.0F
        Me.AcctName1.Width = 1.875F
        '
        'Total1
        '
        Me.Total1.CanGrow = False
        Me.Total1.DataField = "Total"
        Me.Total1.Height = 0.15F
        Me.Total1.Left = 6.322917F
        Me.Total1.Name = "Total1"
        Me.Total1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Total1.Text = "Total"
        Me.Total1.Top = 0.0F
        Me.Total1.Width = 1.375694F
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778F
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1944444F
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
        Me.Section2.Height = 0.9861111F
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2013889F
        Me.CoName1.Left = 0.08333334F
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334F
        Me.CoName1.Width = 5.083333F
        '
        'Text13
        '
        Me.Text13.DataField = "=""Projects Missing Allocation Report "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text13.Height = 0.1534722F
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.08333334F
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Projects Missing Allocation Report " & vbLf & "{?StartDate}" & vbLf & " to " & vbLf & "{?FinishDate}"
        Me.Text13.Top = 0.3333333F
        Me.Text13.Width = 4.916667F
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167F
        Me.ReportInfo1.Left = 5.295F
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right"
        Me.ReportInfo1.Top = 0.08700001F
        Me.ReportInfo1.Width = 2.551969F
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15F
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.115F
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Doc Number"
        Me.Label1.Top = 0.788F
        Me.Label1.Width = 1.361F
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15F
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.542F
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Doc Date"
        Me.Label2.Top = 0.788F
        Me.Label2.Width = 0.7500001F
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15F
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.354F
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt"
        Me.Label3.Text = "Username"
        Me.Label3.Top = 0.788F
        Me.Label3.Width = 0.9580002F
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15F
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.385F
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt"
        Me.Label4.Text = "Account Number"
        Me.Label4.Top = 0.788F
        Me.Label4.Width = 0.958F
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15F
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.385F
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt"
        Me.Label5.Text = "Account Name"
        Me.Label5.Top = 0.788F
        Me.Label5.Width = 1.875F
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15F
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.323F
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Total"
        Me.Label6.Top = 0.788F
        Me.Label6.Width = 1.376F
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text7, Me.ReportInfo2})
        Me.Section5.Height = 0.3125F
        Me.Section5.Name = "Section5"
        '
        'Text7
        '
        Me.Text7.DataField = "=param:ReportFooter"
        Me.Text7.Height = 0.1534722F
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 3.916667F
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text7.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text7.Top = 0.083F
        Me.Text7.Width = 3.833333F
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167F
        Me.ReportInfo2.Left = 0.08299994F
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083F
        Me.ReportInfo2.Width = 2.551969F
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
        'DsProjMiss1
        '
        Me.DsProjMiss1.DataSetName = "dsProjMiss"
        Me.DsProjMiss1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arProjMiss
        '
        Me.MasterReport = False
        Me.DataMember = "tblProject"
        Me.DataSource = Me.DsProjMiss1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667F
        Me.PageSettings.Margins.Left = 0.1666667F
        Me.PageSettings.Margins.Right = 0.1666667F
        Me.PageSettings.Margins.Top = 0.1666667F
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291F
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056F
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 7.933333F
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AcctNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AcctName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsProjMiss1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UserName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AcctNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AcctName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Total1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsProjMiss1 As NorreLio.PalladiumEnterprise.dsProjMiss
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
