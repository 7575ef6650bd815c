Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Summary description for arListAccounts.
'''</summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arListAccounts
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        'This call is required by the Active Reports Designer
        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Notlar: Aşağıdaki yordam ActiveReports Designer için gereklidir.
    'Bu prosedür ActiveReports Designer kullanılarak değiştirilebilir.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arListAccounts))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.intGLNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.bitBank1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.bitRecon1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.bitInventory1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.bitIsLinkedAccount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AcctClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameintAccType3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsListAccounts1 = New NorreLio.PalladiumEnterprise.dsListAccounts()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.intGLNumber1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.strDesc1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.bitBank1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.bitRecon1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.bitInventory1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.bitIsLinkedAccount1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.AcctClass1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CoName1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReportInfo2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.GroupNameintAccType3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DsListAccounts1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.intGLNumber1, Me.strDesc1, Me.bitBank1, Me.bitRecon1, Me.bitInventory1, Me.bitIsLinkedAccount1, Me.AcctClass1})
        Me.Section3.Height = 0.1598425!
        Me.Section3.KeepTogether = true
        Me.Section3.Name = "Section3"
        '
        'intGLNumber1
        '
        Me.intGLNumber1.DataField = "intGLNumber"
        Me.intGLNumber1.Height = 0.1598425!
        Me.intGLNumber1.Left = 0.07291666!
        Me.intGLNumber1.Name = "intGLNumber1"
        Me.intGLNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s"& _ 
    "pace: inherit; ddo-wrap-mode: char-wrap"
        Me.intGLNumber1.Text = "intGLNumber"
        Me.intGLNumber1.Top = -0.03149606!
        Me.intGLNumber1.Width = 1.520083!
        '
        'strDesc1
        '
        Me.strDesc1.DataField = "strDesc"
        Me.strDesc1.Height = 0.1598425!
        Me.strDesc1.Left = 1.656!
        Me.strDesc1.Name = "strDesc1"
        Me.strDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s"& _ 
    "pace: inherit; ddo-wrap-mode: char-wrap"
        Me.strDesc1.Text = "strDesc"
        Me.strDesc1.Top = 0!
        Me.strDesc1.Width = 2.055!
        '
        'bitBank1
        '
        Me.bitBank1.CanGrow = false
        Me.bitBank1.DataField = "bitBank"
        Me.bitBank1.Height = 0.1598425!
        Me.bitBank1.Left = 5.353!
        Me.bitBank1.Name = "bitBank1"
        Me.bitBank1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.bitBank1.Text = "bitBank"
        Me.bitBank1.Top = 0!
        Me.bitBank1.Width = 0.4791667!
        '
        'bitRecon1
        '
        Me.bitRecon1.CanGrow = false
        Me.bitRecon1.DataField = "bitRecon"
        Me.bitRecon1.Height = 0.1598425!
        Me.bitRecon1.Left = 5.872!
        Me.bitRecon1.Name = "bitRecon1"
        Me.bitRecon1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.bitRecon1.Text = "bitRecon"
        Me.bitRecon1.Top = 0!
        Me.bitRecon1.Width = 0.5791664!
        '
        'bitInventory1
        '
        Me.bitInventory1.CanGrow = false
        Me.bitInventory1.DataField = "bitInventory"
        Me.bitInventory1.Height = 0.1598425!
        Me.bitInventory1.Left = 6.491!
        Me.bitInventory1.Name = "bitInventory1"
        Me.bitInventory1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.bitInventory1.Text = "bitInventory"
        Me.bitInventory1.Top = 0!
        Me.bitInventory1.Width = 0.6977501!
        '
        'bitIsLinkedAccount1
        '
        Me.bitIsLinkedAccount1.CanGrow = false
        Me.bitIsLinkedAccount1.DataField = "bitIsLinkedAccount"
        Me.bitIsLinkedAccount1.Height = 0.1598425!
        Me.bitIsLinkedAccount1.Left = 7.229001!
        Me.bitIsLinkedAccount1.Name = "bitIsLinkedAccount1"
        Me.bitIsLinkedAccount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.bitIsLinkedAccount1.Text = "bitIsLinkedAccount"
        Me.bitIsLinkedAccount1.Top = 0!
        Me.bitIsLinkedAccount1.Width = 0.5208333!
        '
        'AcctClass1
        '
        Me.AcctClass1.Height = 0.1598425!
        Me.AcctClass1.Left = 3.769!
        Me.AcctClass1.Name = "AcctClass1"
        Me.AcctClass1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.AcctClass1.Text = "'= [@AcctClass]"
        Me.AcctClass1.Top = 0!
        Me.AcctClass1.Width = 1.536!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = false
        '
        'Section4
        '
        Me.Section4.Height = 0.1527778!
        Me.Section4.KeepTogether = true
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = false
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text10, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label8})
        Me.Section2.Height = 0.8083333!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = false
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-"& _ 
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08680555!
        Me.CoName1.Width = 7.75!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08661416!
        Me.ReportInfo1.Width = 7.750001!
        '
        'Text10
        '
        Me.Text10.Height = 0.1354167!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Chart of Accounts List"
        Me.Text10.Top = 0.3263889!
        Me.Text10.Width = 7.75!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1665354!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.07283465!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "white-space: inherit; ddo-wrap-mode: inherit"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.5937008!
        Me.Label1.Width = 1.520165!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1665354!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.656!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.594!
        Me.Label2.Width = 2.055!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1665354!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.769!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Account Class"
        Me.Label3.Top = 0.594!
        Me.Label3.Width = 1.536!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1665354!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.353!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: center"
        Me.Label4.Text = "Bank"
        Me.Label4.Top = 0.594!
        Me.Label4.Width = 0.4791341!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1665354!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.872!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: center"
        Me.Label5.Text = "Recon"
        Me.Label5.Top = 0.594!
        Me.Label5.Width = 0.579134!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1665354!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.491!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: center"
        Me.Label6.Text = "Inventory"
        Me.Label6.Top = 0.594!
        Me.Label6.Width = 0.697701!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.1665354!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.229001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: center"
        Me.Label8.Text = "Linked"
        Me.Label8.Top = 0.594!
        Me.Label8.Width = 0.5208664!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.07913386!
        Me.ReportInfo2.Width = 7.75!
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text"& _ 
    "-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.07916667!
        Me.Text14.Width = 7.75!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameintAccType3})
        Me.GroupHeaderSection1.DataField = "intAccType"
        Me.GroupHeaderSection1.Height = 0.2298611!
        Me.GroupHeaderSection1.KeepTogether = true
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameintAccType3
        '
        Me.GroupNameintAccType3.CanGrow = false
        Me.GroupNameintAccType3.DataField = "intAccType"
        Me.GroupNameintAccType3.Height = 0.1597222!
        Me.GroupNameintAccType3.Left = 0.07291666!
        Me.GroupNameintAccType3.Name = "GroupNameintAccType3"
        Me.GroupNameintAccType3.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-"& _ 
    "align: left"
        Me.GroupNameintAccType3.Text = "GroupName intAccType"
        Me.GroupNameintAccType3.Top = 0.07013889!
        Me.GroupNameintAccType3.Width = 1.583333!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1152778!
        Me.GroupFooterSection1.KeepTogether = true
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        Me.GroupFooterSection1.Visible = false
        '
        'DsListAccounts1
        '
        Me.DsListAccounts1.DataSetName = "dsListAccounts"
        Me.DsListAccounts1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = false
        Me.CoName.QueryCreated = false
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = false
        Me.Footer.QueryCreated = false
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arListAccounts
        '
        Me.MasterReport = false
        Me.DataMember = "tblAccounts"
        Me.DataSource = Me.DsListAccounts1
        Me.PageSettings.DefaultPaperSize = false
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.1972222!
        Me.PageSettings.Margins.Right = 0.1972222!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Footer})
        Me.PrintWidth = 7.872222!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bl"& _ 
            "ack; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading"& _ 
            "2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.intGLNumber1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.strDesc1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.bitBank1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.bitRecon1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.bitInventory1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.bitIsLinkedAccount1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.AcctClass1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CoName1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReportInfo2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.GroupNameintAccType3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DsListAccounts1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit

End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents intGLNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents bitBank1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents bitRecon1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents bitInventory1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents bitIsLinkedAccount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AcctClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameintAccType3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsListAccounts1 As NorreLio.PalladiumEnterprise.dsListAccounts
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
