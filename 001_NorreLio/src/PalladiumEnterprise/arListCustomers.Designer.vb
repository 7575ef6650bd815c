Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arListCustomers
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resourceManager As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arListCustomers))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strStreet11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strStreet21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strProvince1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strPostal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strPhone1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strFax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strEmail1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCustDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCountry1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsListCustomers1 = New NorreLio.PalladiumEnterprise.dsListCustomers()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.strVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strStreet11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strStreet21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strProvince1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPostal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPhone1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strFax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strEmail1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCustDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCountry1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsListCustomers1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strVendName1, Me.strStreet11, Me.strStreet21, Me.strCity1, Me.strProvince1, Me.strPostal1, Me.strPhone1, Me.strFax1, Me.strEmail1, Me.strCustDesc1, Me.strCountry1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strVendName1
        '
        Me.strVendName1.DataField = "strCustName"
        Me.strVendName1.Height = 0.15!
        Me.strVendName1.Left = 0.08333334!
        Me.strVendName1.Name = "strVendName1"
        Me.strVendName1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strVendName1.Text = "strCustName"
        Me.strVendName1.Top = 0.0!
        Me.strVendName1.Width = 0.698!
        '
        'strStreet11
        '
        Me.strStreet11.DataField = "strStreet1"
        Me.strStreet11.Height = 0.15!
        Me.strStreet11.Left = 2.520833!
        Me.strStreet11.Name = "strStreet11"
        Me.strStreet11.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strStreet11.Text = "strStreet1"
        Me.strStreet11.Top = 0.0!
        Me.strStreet11.Width = 1.231944!
        '
        'strStreet21
        '
        Me.strStreet21.DataField = "strStreet2"
        Me.strStreet21.Height = 0.15!
        Me.strStreet21.Left = 3.78125!
        Me.strStreet21.Name = "strStreet21"
        Me.strStreet21.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strStreet21.Text = "strStreet2"
        Me.strStreet21.Top = 0.0!
        Me.strStreet21.Width = 1.135417!
        '
        'strCity1
        '
        Me.strCity1.DataField = "strCity"
        Me.strCity1.Height = 0.15!
        Me.strCity1.Left = 4.947917!
        Me.strCity1.Name = "strCity1"
        Me.strCity1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strCity1.Text = "strCity"
        Me.strCity1.Top = 0.0!
        Me.strCity1.Width = 0.75!
        '
        'strProvince1
        '
        Me.strProvince1.DataField = "strProvince"
        Me.strProvince1.Height = 0.15!
        Me.strProvince1.Left = 5.739583!
        Me.strProvince1.Name = "strProvince1"
        Me.strProvince1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strProvince1.Text = "strProvince"
        Me.strProvince1.Top = 0.0!
        Me.strProvince1.Width = 0.71875!
        '
        'strPostal1
        '
        Me.strPostal1.DataField = "strPostal"
        Me.strPostal1.Height = 0.15!
        Me.strPostal1.Left = 6.499!
        Me.strPostal1.Name = "strPostal1"
        Me.strPostal1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strPostal1.Text = "strPostal"
        Me.strPostal1.Top = 0.0!
        Me.strPostal1.Width = 0.4583333!
        '
        'strPhone1
        '
        Me.strPhone1.DataField = "strPhone"
        Me.strPhone1.Height = 0.15!
        Me.strPhone1.Left = 8.03125!
        Me.strPhone1.Name = "strPhone1"
        Me.strPhone1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strPhone1.Text = "strPhone"
        Me.strPhone1.Top = 0.0!
        Me.strPhone1.Width = 0.71875!
        '
        'strFax1
        '
        Me.strFax1.DataField = "strFax"
        Me.strFax1.Height = 0.15!
        Me.strFax1.Left = 8.802083!
        Me.strFax1.Name = "strFax1"
        Me.strFax1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strFax1.Text = "strFax"
        Me.strFax1.Top = 0.0!
        Me.strFax1.Width = 0.71875!
        '
        'strEmail1
        '
        Me.strEmail1.DataField = "strEmail"
        Me.strEmail1.Height = 0.15!
        Me.strEmail1.Left = 9.583!
        Me.strEmail1.Name = "strEmail1"
        Me.strEmail1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strEmail1.Text = "strEmail"
        Me.strEmail1.Top = 0.0!
        Me.strEmail1.Width = 1.5!
        '
        'strCustDesc1
        '
        Me.strCustDesc1.DataField = "strCustDesc"
        Me.strCustDesc1.Height = 0.15!
        Me.strCustDesc1.Left = 0.8229167!
        Me.strCustDesc1.Name = "strCustDesc1"
        Me.strCustDesc1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strCustDesc1.Text = "strCustDesc"
        Me.strCustDesc1.Top = 0.0!
        Me.strCustDesc1.Width = 1.666667!
        '
        'strCountry1
        '
        Me.strCountry1.DataField = "strCountry"
        Me.strCountry1.Height = 0.15!
        Me.strCountry1.Left = 6.989583!
        Me.strCountry1.Name = "strCountry1"
        Me.strCountry1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.strCountry1.Text = "strCountry"
        Me.strCountry1.Top = 0.0!
        Me.strCountry1.Width = 0.9895833!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11})
        Me.Section2.Height = 0.8201389!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2393611!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.108!
        Me.CoName1.Width = 11.0!
        '
        'Text13
        '
        Me.Text13.Height = 0.1354167!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.083!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Receivables List"
        Me.Text13.Top = 0.347!
        Me.Text13.Width = 11.0!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.108!
        Me.ReportInfo1.Width = 11.0!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.62!
        Me.Label1.Width = 0.698!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.823!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Name"
        Me.Label2.Top = 0.62!
        Me.Label2.Width = 1.667!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.521!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Street 1"
        Me.Label3.Top = 0.62!
        Me.Label3.Width = 1.232!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.781!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Street 2"
        Me.Label4.Top = 0.62!
        Me.Label4.Width = 1.136!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.948001!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = ""
        Me.Label5.Text = "City"
        Me.Label5.Top = 0.62!
        Me.Label5.Width = 0.7499998!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.74!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = ""
        Me.Label6.Text = "Province"
        Me.Label6.Top = 0.62!
        Me.Label6.Width = 0.7179999!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.499!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = ""
        Me.Label7.Text = "Postal"
        Me.Label7.Top = 0.62!
        Me.Label7.Width = 0.4580003!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.99!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = ""
        Me.Label8.Text = "Country"
        Me.Label8.Top = 0.62!
        Me.Label8.Width = 0.9890009!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 8.031!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = ""
        Me.Label9.Text = "Phone"
        Me.Label9.Top = 0.62!
        Me.Label9.Width = 0.7190002!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 8.802!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = ""
        Me.Label10.Text = "Fax"
        Me.Label10.Top = 0.62!
        Me.Label10.Width = 0.7190009!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 9.583!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = ""
        Me.Label11.Text = "Email"
        Me.Label11.Top = 0.62!
        Me.Label11.Width = 1.5!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text12})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text12
        '
        Me.Text12.DataField = "=param:ReportFooter"
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.08300018!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text12.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text12.Top = 0.083!
        Me.Text12.Width = 10.99967!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.0!
        '
        'DsListCustomers1
        '
        Me.DsListCustomers1.DataSetName = "dsListCustomers"
        Me.DsListCustomers1.EnforceConstraints = False
        Me.DsListCustomers1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arListCustomers
        '
        Me.MasterReport = False
        Me.DataMember = "tblCustomers"
        Me.DataSource = Me.DsListCustomers1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1680555!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
        Me.PrintWidth = 11.35694!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: nor" &
                    "mal; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; fo" &
                    "nt-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bo" &
                    "ld", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strVendName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strStreet11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strStreet21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strProvince1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPostal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPhone1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strFax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strEmail1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCustDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCountry1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsListCustomers1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strVendName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strStreet11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strStreet21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strProvince1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strPostal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strPhone1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strFax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strEmail1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCustDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCountry1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsListCustomers1 As NorreLio.PalladiumEnterprise.dsListCustomers
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
