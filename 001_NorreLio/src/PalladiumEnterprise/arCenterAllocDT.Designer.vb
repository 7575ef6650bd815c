Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCenterAllocDT
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCenterAllocDT))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Comment1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.JournalNo1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RTotal01 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameCenter1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameAccount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsCenterAlloc1 = New NorreLio.PalladiumEnterprise.dsCenterAlloc()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JournalNo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RTotal01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameCenter1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameAccount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCenterAlloc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.Source1, Me.Comment1, Me.JournalNo1, Me.Amount1, Me.RTotal01})
        Me.Section3.Height = 0.1318898!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.1598425!
        Me.Date1.Left = 0.417!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0!
        Me.Date1.Width = 0.6923611!
        '
        'Source1
        '
        Me.Source1.DataField = "Source"
        Me.Source1.Height = 0.1598425!
        Me.Source1.Left = 1.167!
        Me.Source1.Name = "Source1"
        Me.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Source1.Text = "Source"
        Me.Source1.Top = 0!
        Me.Source1.Width = 1.218!
        '
        'Comment1
        '
        Me.Comment1.DataField = "Comment"
        Me.Comment1.Height = 0.1598425!
        Me.Comment1.Left = 2.417!
        Me.Comment1.Name = "Comment1"
        Me.Comment1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Comment1.Text = "Comment"
        Me.Comment1.Top = 0!
        Me.Comment1.Width = 2.125!
        '
        'JournalNo1
        '
        Me.JournalNo1.CanGrow = False
        Me.JournalNo1.DataField = "JournalNo"
        Me.JournalNo1.Height = 0.1598425!
        Me.JournalNo1.Left = 4.583!
        Me.JournalNo1.Name = "JournalNo1"
        Me.JournalNo1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.JournalNo1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.JournalNo1.Text = "JournalNo"
        Me.JournalNo1.Top = 0!
        Me.JournalNo1.Width = 0.6319997!
        '
        'Amount1
        '
        Me.Amount1.CanGrow = False
        Me.Amount1.DataField = "Amount"
        Me.Amount1.Height = 0.1598425!
        Me.Amount1.Left = 5.25!
        Me.Amount1.Name = "Amount1"
        Me.Amount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Amount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount1.Text = "Amount"
        Me.Amount1.Top = 0!
        Me.Amount1.Width = 1.05!
        '
        'RTotal01
        '
        Me.RTotal01.CanGrow = False
        Me.RTotal01.DataField = "Amount"
        Me.RTotal01.Height = 0.1598425!
        Me.RTotal01.Left = 6.333!
        Me.RTotal01.Name = "RTotal01"
        Me.RTotal01.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.RTotal01.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.RTotal01.SummaryGroup = "GroupHeaderSection2"
        Me.RTotal01.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.RTotal01.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.RTotal01.Text = "{#RTotal0}"
        Me.RTotal01.Top = 0!
        Me.RTotal01.Width = 1.333667!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text10, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
        Me.Section2.Height = 0.7986111!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2501312!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.584!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Profit Centers Allocation Detail Report "" + param:StartDate + "" to "" + param:Fin" &
    "ishDate"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.08333334!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Profit Centers Allocation Detail Report "
        Me.Text10.Top = 0.3333333!
        Me.Text10.Width = 7.583667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.583834!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1562992!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.4165355!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.614567!
        Me.Label1.Width = 0.6924645!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1562992!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.166535!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Source"
        Me.Label2.Top = 0.614567!
        Me.Label2.Width = 1.218465!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1562992!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.416536!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Comment"
        Me.Label3.Top = 0.614567!
        Me.Label3.Width = 2.125464!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1562992!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.583465!
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Journal"
        Me.Label4.Top = 0.614567!
        Me.Label4.Width = 0.6315349!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1562992!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.25!
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Amount"
        Me.Label5.Top = 0.614567!
        Me.Label5.Width = 1.05!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1562992!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.333465!
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Total"
        Me.Label6.Top = 0.614567!
        Me.Label6.Width = 1.333535!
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
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.584!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.584001!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameCenter1})
        Me.GroupHeaderSection1.DataField = "Center"
        Me.GroupHeaderSection1.Height = 0.28125!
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
        Me.GroupNameCenter1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameCenter1.Text = "GroupName Center"
        Me.GroupNameCenter1.Top = 0.083!
        Me.GroupNameCenter1.Width = 2.302!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1048611!
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        Me.GroupFooterSection1.Visible = False
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameAccount1})
        Me.GroupHeaderSection2.DataField = "Account"
        Me.GroupHeaderSection2.Height = 0.1666667!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameAccount1
        '
        Me.GroupNameAccount1.CanGrow = False
        Me.GroupNameAccount1.DataField = "Account"
        Me.GroupNameAccount1.Height = 0.1597222!
        Me.GroupNameAccount1.Left = 0.25!
        Me.GroupNameAccount1.Name = "GroupNameAccount1"
        Me.GroupNameAccount1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameAccount1.Text = "GroupName Account"
        Me.GroupNameAccount1.Top = 0!
        Me.GroupNameAccount1.Width = 4.292!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1173611!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'DsCenterAlloc1
        '
        Me.DsCenterAlloc1.DataSetName = "dsCenterAlloc"
        Me.DsCenterAlloc1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'arCenterAllocDT
        '
        Me.MasterReport = False
        Me.DataMember = "tblCenterAlloc"
        Me.DataSource = Me.DsCenterAlloc1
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; co" &
            "lor: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JournalNo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RTotal01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameCenter1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameAccount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCenterAlloc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Comment1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents JournalNo1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents RTotal01 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameAccount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsCenterAlloc1 As dsCenterAlloc
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
