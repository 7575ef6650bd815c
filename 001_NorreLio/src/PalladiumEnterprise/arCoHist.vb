' Prints the tblCoHist rows of a dsCoHist dataset as a list grouped by User, with a row count
' after each group. A page header repeats the company name, the date-range caption and the column
' headings, and a page footer prints the ReportFooter text and the run time. The caller fills the
' dataset and sets the four string parameters before running, since each defaults to empty and
' none prompts.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Layout lives in InitializeComponent, which the designer rewrites. Sections print in the order
''' they are added there.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arCoHist
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only forwards to the base class, so no other resources are released here.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the ActiveReports Designer
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    ''' <summary>
    ''' DataField values must match tblCoHist column names, spaces included.
    ''' </summary>
    Private WithEvents LocalTime1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ServerTime1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The output format is read from the class's resource file, so it is changed there rather than
    ''' in code.
    ''' </summary>
    Private WithEvents SessionDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Unlike the other three detail boxes, this one does not set CanGrow to False, so a long value
    ''' can make its row taller.
    ''' </summary>
    Private WithEvents MachineName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The report header and footer sections are set invisible and hold no controls, so nothing
    ''' prints from them.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    ''' <summary>
    ''' Bound to the CoName parameter, so the caller's value replaces the placeholder Text at run
    ''' time.
    ''' </summary>
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' With StartDate "1 Mar" and FinishDate "31 Mar", this prints "Company History 1 Mar to 31
    ''' Mar".
    ''' </summary>
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    ''' <summary>
    ''' Shows the ReportFooter parameter in place of its fixed Text.
    ''' </summary>
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' A new group starts whenever User changes, so rows must arrive sorted by User or one user
    ''' splits into several groups.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' Prints the User value once at the head of each group.
    ''' </summary>
    Private WithEvents GroupNameUser1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' SummaryGroup names the group header by string, so renaming that section breaks the per-user
    ''' count.
    ''' </summary>
    Private WithEvents CountofUser1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' The report reads its rows from this dataset's tblCoHist table, so that table must be filled
    ''' before the report runs.
    ''' </summary>
    Friend WithEvents DsCoHist1 As dsCoHist
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Dates are strings joined into the header as given, so the caller formats them.
    ''' </summary>
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCoHist))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.LocalTime1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ServerTime1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SessionDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.MachineName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameUser1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CountofUser1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.DsCoHist1 = New NorreLio.PalladiumEnterprise.dsCoHist()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.LocalTime1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerTime1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SessionDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MachineName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameUser1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CountofUser1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCoHist1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.LocalTime1, Me.ServerTime1, Me.SessionDate1, Me.MachineName1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'LocalTime1
        '
        Me.LocalTime1.CanGrow = False
        Me.LocalTime1.DataField = "Local Time"
        Me.LocalTime1.Height = 0.15!
        Me.LocalTime1.Left = 0.08333334!
        Me.LocalTime1.Name = "LocalTime1"
        Me.LocalTime1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.LocalTime1.Text = "LocalTime"
        Me.LocalTime1.Top = 0!
        Me.LocalTime1.Width = 1.833333!
        '
        'ServerTime1
        '
        Me.ServerTime1.CanGrow = False
        Me.ServerTime1.DataField = "Server Time"
        Me.ServerTime1.Height = 0.15!
        Me.ServerTime1.Left = 1.96875!
        Me.ServerTime1.Name = "ServerTime1"
        Me.ServerTime1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.ServerTime1.Text = "ServerTime"
        Me.ServerTime1.Top = 0!
        Me.ServerTime1.Width = 1.833333!
        '
        'SessionDate1
        '
        Me.SessionDate1.CanGrow = False
        Me.SessionDate1.DataField = "Session Date"
        Me.SessionDate1.Height = 0.15!
        Me.SessionDate1.Left = 3.854167!
        Me.SessionDate1.Name = "SessionDate1"
        Me.SessionDate1.OutputFormat = resources.GetString("SessionDate1.OutputFormat")
        Me.SessionDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.SessionDate1.Text = "SessionDate"
        Me.SessionDate1.Top = 0!
        Me.SessionDate1.Width = 1.220139!
        '
        'MachineName1
        '
        Me.MachineName1.DataField = "Machine Name"
        Me.MachineName1.Height = 0.15!
        Me.MachineName1.Left = 5.166667!
        Me.MachineName1.Name = "MachineName1"
        Me.MachineName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.MachineName1.Text = "MachineName"
        Me.MachineName1.Top = 0!
        Me.MachineName1.Width = 1.65625!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1888889!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text11, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4})
        Me.Section2.Height = 0.7777778!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2395833!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.322917!
        '
        'Text11
        '
        Me.Text11.DataField = "=""Company History "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.08333334!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "Company History  " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?En" &
    "dDate}"
        Me.Text11.Top = 0.3333333!
        Me.Text11.Width = 4.75!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 5.642!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.186969!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Local Time"
        Me.Label1.Top = 0.586!
        Me.Label1.Width = 1.834!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.968!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Server Time"
        Me.Label2.Top = 0.586!
        Me.Label2.Width = 1.834!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.854!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt"
        Me.Label3.Text = "Session Date"
        Me.Label3.Top = 0.586!
        Me.Label3.Width = 1.22!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.167!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt"
        Me.Label4.Text = "Machine Name"
        Me.Label4.Top = 0.586!
        Me.Label4.Width = 1.656!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3229167!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.833333!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.125!
        Me.Text14.Width = 3.833333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.08299994!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.125!
        Me.ReportInfo2.Width = 2.551969!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameUser1})
        Me.GroupHeaderSection1.DataField = "User"
        Me.GroupHeaderSection1.Height = 0.15!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameUser1
        '
        Me.GroupNameUser1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupNameUser1.DataField = "User"
        Me.GroupNameUser1.Height = 0.15!
        Me.GroupNameUser1.Left = 0.083!
        Me.GroupNameUser1.Name = "GroupNameUser1"
        Me.GroupNameUser1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: left"
        Me.GroupNameUser1.Text = "GroupName User"
        Me.GroupNameUser1.Top = 0.043!
        Me.GroupNameUser1.Width = 1.361806!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CountofUser1, Me.Text8})
        Me.GroupFooterSection1.Height = 0.3034722!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'CountofUser1
        '
        Me.CountofUser1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.CountofUser1.CanGrow = False
        Me.CountofUser1.DataField = "User"
        Me.CountofUser1.Height = 0.1333333!
        Me.CountofUser1.Left = 5.166667!
        Me.CountofUser1.Name = "CountofUser1"
        Me.CountofUser1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: right"
        Me.CountofUser1.SummaryFunc = GrapeCity.ActiveReports.SectionReportModel.SummaryFunc.Count
        Me.CountofUser1.SummaryGroup = "GroupHeaderSection1"
        Me.CountofUser1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.CountofUser1.Text = "Count ({tblCoHist.User}, {tblCoHist.User})"
        Me.CountofUser1.Top = 0.08333334!
        Me.CountofUser1.Width = 1.220139!
        '
        'Text8
        '
        Me.Text8.Height = 0.15!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 4.333333!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Entry Count:"
        Me.Text8.Top = 0.08333334!
        Me.Text8.Width = 0.75!
        '
        'DsCoHist1
        '
        Me.DsCoHist1.DataSetName = "dsCoHist"
        Me.DsCoHist1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arCoHist
        '
        Me.MasterReport = False
        Me.DataMember = "tblCoHist"
        Me.DataSource = Me.DsCoHist1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 7.933333!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-" &
            "size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.LocalTime1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerTime1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SessionDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MachineName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameUser1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CountofUser1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCoHist1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Page-header column headings repeat on every page. Keep their Left and Width matched to the
    ''' detail boxes.
    ''' </summary>
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
