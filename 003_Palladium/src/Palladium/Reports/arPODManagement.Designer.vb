Namespace Palladium.Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arPODManagement
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Active Reports Designer
    'Do not modify with the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPODManagement))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.DocumentType = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.JournalDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustomerNumber = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustomerName = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PODReceived = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocumentNumber = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decAmount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportName = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsPODManagement1 = New dsPODManagement()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.filter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.DocumentType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JournalDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PODReceived, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPODManagement1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.DocumentType, Me.JournalDate, Me.CustomerNumber, Me.CustomerName, Me.PODReceived, Me.DocumentNumber, Me.decAmount, Me.TextBox1})
        Me.Section3.Height = 0.2!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'DocumentType
        '
        Me.DocumentType.CanGrow = False
        Me.DocumentType.DataField = "DocumentType"
        Me.DocumentType.Height = 0.14!
        Me.DocumentType.Left = 0.083!
        Me.DocumentType.Name = "DocumentType"
        Me.DocumentType.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.DocumentType.Text = "Document Type"
        Me.DocumentType.Top = 0.0!
        Me.DocumentType.Width = 1.084!
        '
        'JournalDate
        '
        Me.JournalDate.CanGrow = False
        Me.JournalDate.DataField = "dteJournalDate"
        Me.JournalDate.Height = 0.14!
        Me.JournalDate.Left = 1.428!
        Me.JournalDate.Name = "JournalDate"
        Me.JournalDate.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.JournalDate.Text = "Journal Date"
        Me.JournalDate.Top = 0.0!
        Me.JournalDate.Width = 0.99!
        '
        'CustomerNumber
        '
        Me.CustomerNumber.CanGrow = False
        Me.CustomerNumber.DataField = "strCustName"
        Me.CustomerNumber.Height = 0.14!
        Me.CustomerNumber.Left = 5.532!
        Me.CustomerNumber.Name = "CustomerNumber"
        Me.CustomerNumber.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.CustomerNumber.Text = "Customer Number"
        Me.CustomerNumber.Top = 0.0!
        Me.CustomerNumber.Width = 1.073001!
        '
        'CustomerName
        '
        Me.CustomerName.CanGrow = False
        Me.CustomerName.DataField = "strCustDesc"
        Me.CustomerName.Height = 0.14!
        Me.CustomerName.Left = 6.834!
        Me.CustomerName.Name = "CustomerName"
        Me.CustomerName.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.CustomerName.Text = "Customer Name"
        Me.CustomerName.Top = 0.0!
        Me.CustomerName.Width = 1.448!
        '
        'PODReceived
        '
        Me.PODReceived.CanGrow = False
        Me.PODReceived.DataField = "PODReceived"
        Me.PODReceived.Height = 0.14!
        Me.PODReceived.Left = 8.499001!
        Me.PODReceived.Name = "PODReceived"
        Me.PODReceived.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PODReceived.Text = "POD Received"
        Me.PODReceived.Top = 0.0!
        Me.PODReceived.Width = 0.8333333!
        '
        'DocumentNumber
        '
        Me.DocumentNumber.CanGrow = False
        Me.DocumentNumber.DataField = "strInvDocID"
        Me.DocumentNumber.Height = 0.14!
        Me.DocumentNumber.Left = 2.657!
        Me.DocumentNumber.Name = "DocumentNumber"
        Me.DocumentNumber.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocumentNumber.Text = "Document Number"
        Me.DocumentNumber.Top = 0.0!
        Me.DocumentNumber.Width = 1.25!
        '
        'decAmount
        '
        Me.decAmount.DataField = "Amount"
        Me.decAmount.Height = 0.14!
        Me.decAmount.Left = 9.615001!
        Me.decAmount.Name = "decAmount"
        Me.decAmount.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-d" &
    "ecoration: underline"
        Me.decAmount.Text = "Amount"
        Me.decAmount.Top = 0.0!
        Me.decAmount.Width = 0.9163332!
        '
        'TextBox1
        '
        Me.TextBox1.CanShrink = True
        Me.TextBox1.DataField = "strDeliveryAdvice"
        Me.TextBox1.Height = 0.14!
        Me.TextBox1.Left = 4.125!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.TextBox1.Text = "Delivery Advice"
        Me.TextBox1.Top = 0.0!
        Me.TextBox1.Width = 1.187!
        '
        'Section1
        '
        Me.Section1.Height = 0.1979167!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.2291667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label4, Me.Label5, Me.Label6, Me.Label3, Me.ReportName, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.8194444!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 4.916667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 7.979001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.135!
        Me.ReportInfo1.Width = 2.551969!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Document Type"
        Me.Label1.Top = 0.6350001!
        Me.Label1.Width = 1.084!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.428!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Document Date"
        Me.Label2.Top = 0.6350001!
        Me.Label2.Width = 0.99!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.532!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt"
        Me.Label4.Text = "Customer Number"
        Me.Label4.Top = 0.6350001!
        Me.Label4.Width = 1.073!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 6.834!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt"
        Me.Label5.Text = "Customer Name"
        Me.Label5.Top = 0.6350001!
        Me.Label5.Width = 1.447999!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 8.499001!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt"
        Me.Label6.Text = "POD Received"
        Me.Label6.Top = 0.6350001!
        Me.Label6.Width = 0.8340006!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.657!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt"
        Me.Label3.Text = "Invoice Number"
        Me.Label3.Top = 0.6350001!
        Me.Label3.Width = 1.25!
        '
        'ReportName
        '
        Me.ReportName.DataField = "=""POD Management Report "" + param:filter + "" "" + param:StartDate + "" to "" + pa" &
    "ram:FinishDate"
        Me.ReportName.Height = 0.15!
        Me.ReportName.HyperLink = Nothing
        Me.ReportName.Left = 0.083!
        Me.ReportName.Name = "ReportName"
        Me.ReportName.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.ReportName.Text = "POD Management Report [filter] [StartDate] to [FinishDate]"
        Me.ReportName.Top = 0.333!
        Me.ReportName.Width = 4.917!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 9.615001!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Amount" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label7.Top = 0.6350001!
        Me.Label7.Width = 0.9170008!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 4.125!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt"
        Me.Label8.Text = "Delivery Advice"
        Me.Label8.Top = 0.6350001!
        Me.Label8.Width = 1.187!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.28125!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 6.615!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Example Vendor Co® - ©2017 (www.vendor.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 2.551969!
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
        'DsPODManagement1
        '
        Me.DsPODManagement1.DataSetName = "dsPODManagement"
        Me.DsPODManagement1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'filter
        '
        Me.filter.DefaultValue = ""
        Me.filter.Key = "filter"
        Me.filter.Prompt = Nothing
        Me.filter.PromptUser = False
        Me.filter.QueryCreated = False
        Me.filter.Tag = Nothing
        Me.filter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arPODManagement
        '
        Me.MasterReport = False
        Me.DataMember = "tblPODManagement"
        Me.DataSource = Me.DsPODManagement1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.filter})
        Me.PrintWidth = 10.66667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size:" &
            " 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.DocumentType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JournalDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PODReceived, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPODManagement1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents DocumentType As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents JournalDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CustomerNumber As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CustomerName As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PODReceived As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Public WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents DocumentNumber As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Public WithEvents DsPODManagement1 As dsPODManagement
    Private WithEvents ReportName As GrapeCity.ActiveReports.SectionReportModel.Label
    Public WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents decAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Public WithEvents filter As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
