Namespace NorreLio.PalladiumEnterprise
''' <summary>
'''Summary description for arListAcctSets.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class arListAcctSets
#Region "ActiveReport Designer generated code"
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        'This call is required by the ActiveReport Designer.
        InitializeComponent()
    End Sub

    'ActiveReport Designer overrides the dispose method to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReport Designer
    'It can be modified using the ActiveReport Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arListAcctSets))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.AccountSet1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Inactive1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ServiceInv1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsListAcctSets1 = New NorreLio.PalladiumEnterprise.dsListAcctSets()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.AccountSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inactive1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceInv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsListAcctSets1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountSet1, Me.Description1, Me.Inactive1, Me.Text16, Me.Text17, Me.Text18, Me.ServiceInv1})
        Me.Section3.Height = 0.9451389!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'AccountSet1
        '
        Me.AccountSet1.DataField = "AccountSet"
        Me.AccountSet1.Height = 0.1665355!
        Me.AccountSet1.Left = 0.08333334!
        Me.AccountSet1.Name = "AccountSet1"
        Me.AccountSet1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.AccountSet1.Text = "AccountSet"
        Me.AccountSet1.Top = 0.0!
        Me.AccountSet1.Width = 3.208667!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1665355!
        Me.Description1.Left = 3.323!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.0!
        Me.Description1.Width = 2.542!
        '
        'Inactive1
        '
        Me.Inactive1.CanGrow = False
        Me.Inactive1.DataField = "Inactive"
        Me.Inactive1.Height = 0.1665355!
        Me.Inactive1.Left = 7.021!
        Me.Inactive1.Name = "Inactive1"
        Me.Inactive1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Inactive1.Text = "Inactive"
        Me.Inactive1.Top = 0.0!
        Me.Inactive1.Width = 0.6457496!
        '
        'Text16
        '
        Me.Text16.Height = 0.5833333!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.083!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text16.Text = "Asset:" & Global.Microsoft.VisualBasic.ChrW(10) & "Revenue:" & Global.Microsoft.VisualBasic.ChrW(10) & "Expense:" & Global.Microsoft.VisualBasic.ChrW(10) & "Variance:"
        Me.Text16.Top = 0.1666667!
        Me.Text16.Width = 0.667!
        '
        'Text17
        '
        Me.Text17.Height = 0.5833333!
        Me.Text17.HyperLink = Nothing
        Me.Text17.Left = 0.7500001!
        Me.Text17.Name = "Text17"
        Me.Text17.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: inherit; ddo-wrap-mode: char-wrap"
        Me.Text17.Text = "{tblAcctSets.AssetAcct}" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblAcctSets.RevenueAcct}" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblAcctSets.ExpenseAcct}" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblAcctSets.VarianceAcct}"
        Me.Text17.Top = 0.167!
        Me.Text17.Width = 2.542!
        '
        'Text18
        '
        Me.Text18.Height = 0.5833333!
        Me.Text18.HyperLink = Nothing
        Me.Text18.Left = 3.323!
        Me.Text18.Name = "Text18"
        Me.Text18.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: char-wrap"
        Me.Text18.Text = "{tblAcctSets.AssetDesc}" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblAcctSets.RevenueDesc}" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblAcctSets.ExpenseDesc}" & Global.Microsoft.VisualBasic.ChrW(10) & "{tblAcctSets.VarianceDesc}"
        Me.Text18.Top = 0.167!
        Me.Text18.Width = 2.542!
        '
        'ServiceInv1
        '
        Me.ServiceInv1.DataField = "'= [@Service/Inv]"
        Me.ServiceInv1.Height = 0.1665355!
        Me.ServiceInv1.Left = 5.896!
        Me.ServiceInv1.Name = "ServiceInv1"
        Me.ServiceInv1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.ServiceInv1.Text = "'= [@Service/Inv]"
        Me.ServiceInv1.Top = 0.0!
        Me.ServiceInv1.Width = 1.083001!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4})
        Me.Section2.Height = 0.8479167!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.667!
        '
        'Text13
        '
        Me.Text13.Height = 0.1354167!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.083!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Account Sets List"
        Me.Text13.Top = 0.302!
        Me.Text13.Width = 7.584!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346456!
        Me.ReportInfo1.Width = 7.666535!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1665354!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.08346457!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Account Set"
        Me.Label1.Top = 0.5625985!
        Me.Label1.Width = 3.208535!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1665354!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 3.323!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.563!
        Me.Label2.Width = 2.542!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1665354!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 5.896!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: center"
        Me.Label3.Text = "Set Type"
        Me.Label3.Top = 0.563!
        Me.Label3.Width = 1.083001!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1665354!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 7.021!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: center"
        Me.Label4.Text = "Inactive"
        Me.Label4.Top = 0.563!
        Me.Label4.Width = 0.6457!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text3, Me.ReportInfo2})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'Text3
        '
        Me.Text3.DataField = "=param:Footer"
        Me.Text3.Height = 0.1534722!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.0!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text3.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text3.Top = 0.08333334!
        Me.Text3.Width = 7.666666!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 7.667!
        '
        'DsListAcctSets1
        '
        Me.DsListAcctSets1.DataSetName = "dsListAcctSets"
        Me.DsListAcctSets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arListAcctSets
        '
        Me.MasterReport = False
        Me.DataMember = "tblAcctSets"
        Me.DataSource = Me.DsListAcctSets1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Footer})
        Me.PrintWidth = 7.67725!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; " &
            "color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.AccountSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inactive1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceInv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsListAcctSets1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents AccountSet1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Inactive1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ServiceInv1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsListAcctSets1 As dsListAcctSets
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
