Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arContacts
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the Active Reports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arContacts))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strJobTitle1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextAddress = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Picture1 = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrCustVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsContacts1 = New NorreLio.PalladiumEnterprise.dsContacts()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.PrintPicture = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.strName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strJobTitle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrCustVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsContacts1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strName1, Me.strJobTitle1, Me.Text5, Me.Text7, Me.Text8, Me.Text9, Me.TextAddress, Me.Picture1})
        Me.Section3.Height = 2.339861!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strName1
        '
        Me.strName1.DataField = "strName"
        Me.strName1.Height = 0.1777778!
        Me.strName1.Left = 1.0625!
        Me.strName1.Name = "strName1"
        Me.strName1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a"& _
    "lign: left"
        Me.strName1.Text = "strName"
        Me.strName1.Top = 0.09375!
        Me.strName1.Width = 6.5835!
        '
        'strJobTitle1
        '
        Me.strJobTitle1.CanGrow = False
        Me.strJobTitle1.DataField = "strJobTitle"
        Me.strJobTitle1.Height = 0.1777778!
        Me.strJobTitle1.Left = 1.0625!
        Me.strJobTitle1.Name = "strJobTitle1"
        Me.strJobTitle1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strJobTitle1.Text = "strJobTitle"
        Me.strJobTitle1.Top = 0.2777778!
        Me.strJobTitle1.Width = 6.5835!
        '
        'Text5
        '
        Me.Text5.DataField = "=""Email: "" + strEmail"
        Me.Text5.Height = 0.1444445!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 1.0625!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text5.Text = "Email: " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblContacts.strEmail}"
        Me.Text5.Top = 0.5138889!
        Me.Text5.Width = 6.5835!
        '
        'Text7
        '
        Me.Text7.DataField = "=""Tel: "" + strTel"
        Me.Text7.Height = 0.1444445!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 1.0625!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text7.Text = "Tel: " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblContacts.strTel}"
        Me.Text7.Top = 0.6701389!
        Me.Text7.Width = 6.5835!
        '
        'Text8
        '
        Me.Text8.DataField = "=""Fax: "" + strFax"
        Me.Text8.Height = 0.1444445!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 1.0625!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Fax: " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblContacts.strFax}"
        Me.Text8.Top = 0.8194444!
        Me.Text8.Width = 6.5835!
        '
        'Text9
        '
        Me.Text9.DataField = "=""Cell: "" + strCell"
        Me.Text9.Height = 0.1444445!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 1.0625!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text9.Text = "Cell: " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblContacts.strCell}"
        Me.Text9.Top = 0.9784722!
        Me.Text9.Width = 6.5835!
        '
        'TextAddress
        '
        Me.TextAddress.DataField = "=""Address:" & Global.Microsoft.VisualBasic.ChrW(10) & """ + strStreet1 + """ & Global.Microsoft.VisualBasic.ChrW(10) & """ + strStreet2 + """ & Global.Microsoft.VisualBasic.ChrW(10) & """ + strCity + """ & Global.Microsoft.VisualBasic.ChrW(10) & """ + strProvince + """ & Global.Microsoft.VisualBasic.ChrW(10) & """ + strPostal"
        Me.TextAddress.Height = 0.913!
        Me.TextAddress.HyperLink = Nothing
        Me.TextAddress.Left = 1.063!
        Me.TextAddress.Name = "TextAddress"
        Me.TextAddress.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.TextAddress.Text = "Address:" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblContacts.strStreet1}" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblContacts.strStreet2}" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblContacts.strCity}" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblContacts.strProvince}"& _
    "" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblContacts.strPostal}"
        Me.TextAddress.Top = 1.218!
        Me.TextAddress.Width = 6.583!
        '
        'Picture1
        '
        Me.Picture1.DataField = "imgPicture"
        Me.Picture1.Height = 0.8130001!
        Me.Picture1.ImageData = Nothing
        Me.Picture1.Left = 0.063!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Stretch
        Me.Picture1.Top = 0.094!
        Me.Picture1.Width = 0.896!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1})
        Me.Section2.Height = 0.7111111!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.063!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-"& _
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.052!
        Me.CoName1.Width = 7.583!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.0630002!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.05213125!
        Me.ReportInfo1.Width = 7.583202!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.5333334!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.06299996!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex"& _
    "t-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.3083333!
        Me.Text14.Width = 7.583!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.198!
        Me.ReportInfo2.Left = 0.063!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.308!
        Me.ReportInfo2.Width = 7.583001!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrCustVendName1})
        Me.GroupHeaderSection1.DataField = "strCustVendName"
        Me.GroupHeaderSection1.Height = 0.1784722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrCustVendName1
        '
        Me.GroupNamestrCustVendName1.CanGrow = False
        Me.GroupNamestrCustVendName1.DataField = "=strCustVendName + "" - "" + strCustVendDescription"
        Me.GroupNamestrCustVendName1.Height = 0.1777778!
        Me.GroupNamestrCustVendName1.Left = 0.063!
        Me.GroupNamestrCustVendName1.Name = "GroupNamestrCustVendName1"
        Me.GroupNamestrCustVendName1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-"& _
    "align: left"
        Me.GroupNamestrCustVendName1.Text = "GroupName strCustVendName"
        Me.GroupNamestrCustVendName1.Top = 0.001!
        Me.GroupNamestrCustVendName1.Width = 7.583!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1527778!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'DsContacts1
        '
        Me.DsContacts1.DataSetName = "dsContacts"
        Me.DsContacts1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'PrintPicture
        '
        Me.PrintPicture.DefaultValue = ""
        Me.PrintPicture.Key = "PrintPicture"
        Me.PrintPicture.Prompt = Nothing
        Me.PrintPicture.PromptUser = False
        Me.PrintPicture.QueryCreated = False
        Me.PrintPicture.Tag = Nothing
        Me.PrintPicture.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Boolean]
        '
        'arContacts
        '
        Me.MasterReport = False
        Me.DataMember = "tblContacts"
        Me.DataSource = Me.DsContacts1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.PrintPicture})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color:" & _
            " Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strJobTitle1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrCustVendName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsContacts1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strJobTitle1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextAddress As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrCustVendName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsContacts1 As NorreLio.PalladiumEnterprise.dsContacts
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Picture1 As GrapeCity.ActiveReports.SectionReportModel.Picture
    Friend WithEvents PrintPicture As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
