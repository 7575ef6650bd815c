Imports GrapeCity.ActiveReports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arTrialBal

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    
    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arTrialBal))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.AcctNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Debits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Credits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.TotalDebits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalCredits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Title = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsTrialBal1 = New NorreLio.GarmeTec.dsTrialBal()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.AcctNumber1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TotalDebits1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TotalCredits1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DsTrialBal1, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AcctNumber1, Me.Description1, Me.Debits1, Me.Credits1})
        Me.Section3.Height = 0.1701389!
        Me.Section3.KeepTogether = true
        Me.Section3.Name = "Section3"
        '
        'AcctNumber1
        '
        Me.AcctNumber1.CanGrow = false
        Me.AcctNumber1.DataField = "AcctNumber"
        Me.AcctNumber1.Height = 0.17!
        Me.AcctNumber1.Left = 0.25!
        Me.AcctNumber1.Name = "AcctNumber1"
        Me.AcctNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.AcctNumber1.Text = "AcctNumber"
        Me.AcctNumber1.Top = 0!
        Me.AcctNumber1.Width = 1.76!
        '
        'Description1
        '
        Me.Description1.CanGrow = false
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.17!
        Me.Description1.Left = 2.01!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 2.739!
        '
        'Debits1
        '
        Me.Debits1.CanGrow = false
        Me.Debits1.DataField = "Debits"
        Me.Debits1.Height = 0.17!
        Me.Debits1.Left = 4.749!
        Me.Debits1.Name = "Debits1"
        Me.Debits1.OutputFormat = resources.GetString("Debits1.OutputFormat")
        Me.Debits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Debits1.Text = "Debits"
        Me.Debits1.Top = 0!
        Me.Debits1.Width = 1.382!
        '
        'Credits1
        '
        Me.Credits1.CanGrow = false
        Me.Credits1.DataField = "Credits"
        Me.Credits1.Height = 0.17!
        Me.Credits1.Left = 6.194!
        Me.Credits1.Name = "Credits1"
        Me.Credits1.OutputFormat = resources.GetString("Credits1.OutputFormat")
        Me.Credits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Credits1.Text = "Credits"
        Me.Credits1.Top = 0!
        Me.Credits1.Width = 1.556!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = false
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TotalDebits1, Me.TotalCredits1})
        Me.Section4.Height = 0.3055556!
        Me.Section4.KeepTogether = true
        Me.Section4.Name = "Section4"
        '
        'TotalDebits1
        '
        Me.TotalDebits1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.TotalDebits1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalDebits1.CanGrow = false
        Me.TotalDebits1.DataField = "Debits"
        Me.TotalDebits1.Height = 0.1666667!
        Me.TotalDebits1.Left = 4.749!
        Me.TotalDebits1.Name = "TotalDebits1"
        Me.TotalDebits1.OutputFormat = resources.GetString("TotalDebits1.OutputFormat")
        Me.TotalDebits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.TotalDebits1.SummaryGroup = "Section1"
        Me.TotalDebits1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TotalDebits1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TotalDebits1.Text = "{#TotalDebits}"
        Me.TotalDebits1.Top = 0.074!
        Me.TotalDebits1.Width = 1.382!
        '
        'TotalCredits1
        '
        Me.TotalCredits1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.TotalCredits1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalCredits1.CanGrow = false
        Me.TotalCredits1.DataField = "Credits"
        Me.TotalCredits1.Height = 0.1666667!
        Me.TotalCredits1.Left = 6.194!
        Me.TotalCredits1.Name = "TotalCredits1"
        Me.TotalCredits1.OutputFormat = resources.GetString("TotalCredits1.OutputFormat")
        Me.TotalCredits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.TotalCredits1.SummaryGroup = "Section1"
        Me.TotalCredits1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TotalCredits1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TotalCredits1.Text = "{#TotalCredits}"
        Me.TotalCredits1.Top = 0.075!
        Me.TotalCredits1.Width = 1.556!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1, Me.Label1, Me.Label2})
        Me.Section2.Height = 0.8409722!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = false
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.666667!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Trial Balance "" + param:Title"
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.08333334!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Trial Balance [Title]"
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 7.666667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.667!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.179!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.749!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: right"
        Me.Label1.Text = "Debits"
        Me.Label1.Top = 0.615!
        Me.Label1.Width = 1.382!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 6.194!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "text-align: right"
        Me.Label2.Text = "Credits"
        Me.Label2.Top = 0.594!
        Me.Label2.Width = 1.556!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.2833333!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2015 (www.northwind.example)" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.667001!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.2118056!
        Me.GroupHeaderSection1.KeepTogether = true
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.CanGrow = false
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.Height = 0.1534722!
        Me.GroupNameType1.Left = 0.08333334!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0!
        Me.GroupNameType1.Width = 7.666667!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.05902778!
        Me.GroupFooterSection1.KeepTogether = true
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = false
        Me.CoName.QueryCreated = false
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Title
        '
        Me.Title.DefaultValue = ""
        Me.Title.Key = "Title"
        Me.Title.Prompt = Nothing
        Me.Title.PromptUser = false
        Me.Title.QueryCreated = false
        Me.Title.Tag = Nothing
        Me.Title.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsTrialBal1
        '
        Me.DsTrialBal1.DataSetName = "dsTrialBal"
        Me.DsTrialBal1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = false
        Me.Footer.QueryCreated = false
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arTrialBal
        '
        Me.MasterReport = false
        Me.DataMember = "tblTrialBal"
        Me.DataSource = Me.DsTrialBal1
        Me.PageSettings.DefaultPaperSize = false
        Me.PageSettings.Margins.Bottom = 0.1694444!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Title, Me.Footer})
        Me.PrintWidth = 7.79375!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; co"& _ 
            "lor: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.AcctNumber1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TotalDebits1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TotalCredits1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DsTrialBal1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit
    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents AcctNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Debits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Credits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents TotalDebits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalCredits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Title As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsTrialBal1 As dsTrialBal
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
