Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arListVendors
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arListVendors))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.strVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strStreet11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strStreet21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strCity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strProvince1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strPostal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strPhone1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strFax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strEmail1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strVendDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.strCountry1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo3 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupNamebitInventoryVendor1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.DsListVendors1 = New NorreLio.PalladiumEnterprise.dsListVendors
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        CType(Me.strVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strStreet11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strStreet21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strProvince1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPostal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPhone1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strFax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strEmail1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strVendDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCountry1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamebitInventoryVendor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsListVendors1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strVendName1, Me.strStreet11, Me.strStreet21, Me.strCity1, Me.strProvince1, Me.strPostal1, Me.strPhone1, Me.strFax1, Me.strEmail1, Me.strVendDesc1, Me.strCountry1})
        Me.Section3.Height = 0.1284722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strVendName1
        '
        Me.strVendName1.DataField = "strVendName"
        Me.strVendName1.Height = 0.1284722!
        Me.strVendName1.Left = 0.08333334!
        Me.strVendName1.Name = "strVendName1"
        Me.strVendName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strVendName1.Text = "strVendName"
        Me.strVendName1.Top = 0.0!
        Me.strVendName1.Width = 0.7496667!
        '
        'strStreet11
        '
        Me.strStreet11.DataField = "strStreet1"
        Me.strStreet11.Height = 0.1284722!
        Me.strStreet11.Left = 2.812!
        Me.strStreet11.Name = "strStreet11"
        Me.strStreet11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strStreet11.Text = "strStreet1"
        Me.strStreet11.Top = 0.0!
        Me.strStreet11.Width = 1.292!
        '
        'strStreet21
        '
        Me.strStreet21.DataField = "strStreet2"
        Me.strStreet21.Height = 0.1284722!
        Me.strStreet21.Left = 4.146!
        Me.strStreet21.Name = "strStreet21"
        Me.strStreet21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strStreet21.Text = "strStreet2"
        Me.strStreet21.Top = 0.0!
        Me.strStreet21.Width = 1.135!
        '
        'strCity1
        '
        Me.strCity1.DataField = "strCity"
        Me.strCity1.Height = 0.1284722!
        Me.strCity1.Left = 5.322917!
        Me.strCity1.Name = "strCity1"
        Me.strCity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCity1.Text = "strCity"
        Me.strCity1.Top = 0.0!
        Me.strCity1.Width = 0.7604167!
        '
        'strProvince1
        '
        Me.strProvince1.DataField = "strProvince"
        Me.strProvince1.Height = 0.1284722!
        Me.strProvince1.Left = 6.125!
        Me.strProvince1.Name = "strProvince1"
        Me.strProvince1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strProvince1.Text = "strProvince"
        Me.strProvince1.Top = 0.0!
        Me.strProvince1.Width = 0.78125!
        '
        'strPostal1
        '
        Me.strPostal1.DataField = "strPostal"
        Me.strPostal1.Height = 0.1284722!
        Me.strPostal1.Left = 6.947917!
        Me.strPostal1.Name = "strPostal1"
        Me.strPostal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strPostal1.Text = "strPostal"
        Me.strPostal1.Top = 0.0!
        Me.strPostal1.Width = 0.4375!
        '
        'strPhone1
        '
        Me.strPhone1.DataField = "strPhone"
        Me.strPhone1.Height = 0.1284722!
        Me.strPhone1.Left = 8.458333!
        Me.strPhone1.Name = "strPhone1"
        Me.strPhone1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strPhone1.Text = "strPhone"
        Me.strPhone1.Top = 0.0!
        Me.strPhone1.Width = 0.71875!
        '
        'strFax1
        '
        Me.strFax1.DataField = "strFax"
        Me.strFax1.Height = 0.1284722!
        Me.strFax1.Left = 9.21875!
        Me.strFax1.Name = "strFax1"
        Me.strFax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strFax1.Text = "strFax"
        Me.strFax1.Top = 0.0!
        Me.strFax1.Width = 0.71875!
        '
        'strEmail1
        '
        Me.strEmail1.DataField = "strEmail"
        Me.strEmail1.Height = 0.1284722!
        Me.strEmail1.Left = 9.979!
        Me.strEmail1.Name = "strEmail1"
        Me.strEmail1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strEmail1.Text = "strEmail"
        Me.strEmail1.Top = 0.0!
        Me.strEmail1.Width = 1.188001!
        '
        'strVendDesc1
        '
        Me.strVendDesc1.DataField = "strVendDesc"
        Me.strVendDesc1.Height = 0.125!
        Me.strVendDesc1.Left = 0.8958333!
        Me.strVendDesc1.Name = "strVendDesc1"
        Me.strVendDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strVendDesc1.Text = "strVendDesc"
        Me.strVendDesc1.Top = 0.0!
        Me.strVendDesc1.Width = 1.916167!
        '
        'strCountry1
        '
        Me.strCountry1.DataField = "strCountry"
        Me.strCountry1.Height = 0.125!
        Me.strCountry1.Left = 7.4375!
        Me.strCountry1.Name = "strCountry1"
        Me.strCountry1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCountry1.Text = "strCountry"
        Me.strCountry1.Top = 0.0!
        Me.strCountry1.Width = 0.96875!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text13, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.TextBox1, Me.ReportInfo1, Me.Label1, Me.Label9, Me.Label10, Me.Label11})
        Me.Section2.Height = 0.7953333!
        Me.Section2.Name = "Section2"
        '
        'Text13
        '
        Me.Text13.Height = 0.1354167!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.062!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Payables List"
        Me.Text13.Top = 0.326!
        Me.Text13.Width = 11.105!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.083!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "vertical-align: bottom"
        Me.Label2.Text = "Number"
        Me.Label2.Top = 0.562!
        Me.Label2.Width = 0.7500001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.896!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "vertical-align: bottom"
        Me.Label3.Text = "Name"
        Me.Label3.Top = 0.562!
        Me.Label3.Width = 1.875!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.812!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "vertical-align: bottom"
        Me.Label4.Text = "Street 1"
        Me.Label4.Top = 0.562!
        Me.Label4.Width = 1.292!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.146!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "vertical-align: bottom"
        Me.Label5.Text = "Street 2"
        Me.Label5.Top = 0.562!
        Me.Label5.Width = 1.135!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.2!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.323!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: left; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label6.Text = "City"
        Me.Label6.Top = 0.562!
        Me.Label6.Width = 0.7599998!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.2!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.125!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: left; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label7.Text = "Province"
        Me.Label7.Top = 0.562!
        Me.Label7.Width = 0.7809995!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.2!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.948!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: left; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label8.Text = "Postal"
        Me.Label8.Top = 0.562!
        Me.Label8.Width = 0.437!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "=param:CoName"
        Me.TextBox1.Height = 0.2291667!
        Me.TextBox1.Left = 0.062!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
            "align: left"
        Me.TextBox1.Text = "Company Name"
        Me.TextBox1.Top = 0.029!
        Me.TextBox1.Width = 11.105!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.06200027!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.029!
        Me.ReportInfo1.Width = 11.105!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 7.437!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: left; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label1.Text = "Country"
        Me.Label1.Top = 0.562!
        Me.Label1.Width = 0.9690001!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.2!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 8.458!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: left; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label9.Text = "Phone"
        Me.Label9.Top = 0.562!
        Me.Label9.Width = 0.7189996!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.2!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 9.22!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "text-align: left; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label10.Text = "Fax"
        Me.Label10.Top = 0.562!
        Me.Label10.Width = 0.7179992!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.2!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 9.979!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "text-align: left; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label11.Text = "Email"
        Me.Label11.Top = 0.562!
        Me.Label11.Width = 1.188001!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text12, Me.ReportInfo3})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text12
        '
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.08300018!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right"
        Me.Text12.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text12.Top = 0.06805556!
        Me.Text12.Width = 11.08367!
        '
        'ReportInfo3
        '
        Me.ReportInfo3.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo3.Height = 0.2!
        Me.ReportInfo3.Left = 0.062!
        Me.ReportInfo3.Name = "ReportInfo3"
        Me.ReportInfo3.Style = "vertical-align: middle"
        Me.ReportInfo3.Top = 0.068!
        Me.ReportInfo3.Width = 11.105!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamebitInventoryVendor1})
        Me.GroupHeaderSection1.DataField = "bitInventoryVendor"
        Me.GroupHeaderSection1.Height = 0.2159722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamebitInventoryVendor1
        '
        Me.GroupNamebitInventoryVendor1.CanGrow = False
        Me.GroupNamebitInventoryVendor1.DataField = "bitInventoryVendor"
        Me.GroupNamebitInventoryVendor1.Height = 0.1597222!
        Me.GroupNamebitInventoryVendor1.Left = 0.062!
        Me.GroupNamebitInventoryVendor1.Name = "GroupNamebitInventoryVendor1"
        Me.GroupNamebitInventoryVendor1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.GroupNamebitInventoryVendor1.Text = "GroupName bitInventoryVendor"
        Me.GroupNamebitInventoryVendor1.Top = 0.046!
        Me.GroupNamebitInventoryVendor1.Width = 11.105!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.05277778!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'DsListVendors1
        '
        Me.DsListVendors1.DataSetName = "dsListVendors"
        Me.DsListVendors1.EnforceConstraints = False
        Me.DsListVendors1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = ""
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
        'arListVendors
        '
        Me.MasterReport = False
        Me.DataMember = "tblVendors"
        Me.DataSource = Me.DsListVendors1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1680555!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 11.35694!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bl" & _
                    "ack; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strVendName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strStreet11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strStreet21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strProvince1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPostal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPhone1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strFax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strEmail1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strVendDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCountry1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamebitInventoryVendor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsListVendors1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Private WithEvents strVendDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCountry1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamebitInventoryVendor1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo3 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsListVendors1 As dsListVendors
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
