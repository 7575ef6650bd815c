Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arItemWhereUsed
    Inherits GrapeCity.ActiveReports.SectionReport

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arItemWhereUsed))
        Me.DsItemWhereUsed1 = New NorreLio.PalladiumEnterprise.dsItemWhereUsed()
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strUsedInNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strUsedInDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.intQtyToBuild1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decQtyUsed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.txtGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.DsItemWhereUsed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUsedInNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUsedInDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intQtyToBuild1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decQtyUsed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'DsItemWhereUsed1
        '
        Me.DsItemWhereUsed1.DataSetName = "dsItemWhereUsed"
        Me.DsItemWhereUsed1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strUsedInNumber1, Me.strUsedInDesc1, Me.strLocation1, Me.intQtyToBuild1, Me.decQtyUsed1})
        Me.Section3.Height = 0.1555556!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strUsedInNumber1
        '
        Me.strUsedInNumber1.CanGrow = False
        Me.strUsedInNumber1.DataField = "strUsedInNumber"
        Me.strUsedInNumber1.Height = 0.156!
        Me.strUsedInNumber1.Left = 0.083!
        Me.strUsedInNumber1.Name = "strUsedInNumber1"
        Me.strUsedInNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strUsedInNumber1.Text = "strUsedInNumber"
        Me.strUsedInNumber1.Top = 0!
        Me.strUsedInNumber1.Width = 1.452!
        '
        'strUsedInDesc1
        '
        Me.strUsedInDesc1.CanGrow = False
        Me.strUsedInDesc1.DataField = "strUsedInDesc"
        Me.strUsedInDesc1.Height = 0.156!
        Me.strUsedInDesc1.Left = 1.583!
        Me.strUsedInDesc1.Name = "strUsedInDesc1"
        Me.strUsedInDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strUsedInDesc1.Text = "strUsedInDesc"
        Me.strUsedInDesc1.Top = 0!
        Me.strUsedInDesc1.Width = 2.052!
        '
        'strLocation1
        '
        Me.strLocation1.CanGrow = False
        Me.strLocation1.DataField = "strLocation"
        Me.strLocation1.Height = 0.156!
        Me.strLocation1.Left = 3.667!
        Me.strLocation1.Name = "strLocation1"
        Me.strLocation1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strLocation1.Text = "strLocation"
        Me.strLocation1.Top = 0!
        Me.strLocation1.Width = 1.052!
        '
        'intQtyToBuild1
        '
        Me.intQtyToBuild1.CanGrow = False
        Me.intQtyToBuild1.DataField = "intQtyToBuild"
        Me.intQtyToBuild1.Height = 0.156!
        Me.intQtyToBuild1.Left = 4.75!
        Me.intQtyToBuild1.Name = "intQtyToBuild1"
        Me.intQtyToBuild1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.intQtyToBuild1.Text = "intQtyToBuild"
        Me.intQtyToBuild1.Top = 0!
        Me.intQtyToBuild1.Width = 0.7500005!
        '
        'decQtyUsed1
        '
        Me.decQtyUsed1.CanGrow = False
        Me.decQtyUsed1.DataField = "decQtyUsed"
        Me.decQtyUsed1.Height = 0.156!
        Me.decQtyUsed1.Left = 5.542!
        Me.decQtyUsed1.Name = "decQtyUsed1"
        Me.decQtyUsed1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.decQtyUsed1.Text = "decQtyUsed"
        Me.decQtyUsed1.Top = 0!
        Me.decQtyUsed1.Width = 0.6869993!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.ReportInfo1})
        Me.Section2.Height = 0.835!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.1076389!
        Me.CoName1.Width = 7.749667!
        '
        'Text13
        '
        Me.Text13.Height = 0.1354167!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.08333334!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Items used in Bills Of Material"
        Me.Text13.Top = 0.3472222!
        Me.Text13.Width = 7.749667!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.158!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Used In"
        Me.Label1.Top = 0.646!
        Me.Label1.Width = 1.452!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.158!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.583!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.646!
        Me.Label2.Width = 2.052!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.158!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.667!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Location"
        Me.Label3.Top = 0.646!
        Me.Label3.Width = 1.052!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.158!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.75!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Qty To Build"
        Me.Label4.Top = 0.646!
        Me.Label4.Width = 0.7500005!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.158!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.542!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Qty Used"
        Me.Label5.Top = 0.646!
        Me.Label5.Width = 0.6869998!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.ReportInfo1.Top = 0.108!
        Me.ReportInfo1.Width = 7.75!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text5, Me.ReportInfo2})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'Text5
        '
        Me.Text5.DataField = "=param:ReportFooter"
        Me.Text5.Height = 0.1534722!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 0.08299994!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text5.Text = "Powered by Contoso Solutions® - ©2017 (www.contoso.example)"
        Me.Text5.Top = 0.08333334!
        Me.Text5.Width = 7.750333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.75!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrPartNumber1})
        Me.GroupHeaderSection1.DataField = "strPartNumber"
        Me.GroupHeaderSection1.Height = 0.1534722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrPartNumber1
        '
        Me.GroupNamestrPartNumber1.CanGrow = False
        Me.GroupNamestrPartNumber1.DataField = "=strPartNumber + "" - "" + strDesc"
        Me.GroupNamestrPartNumber1.Height = 0.1534722!
        Me.GroupNamestrPartNumber1.Left = 0.083!
        Me.GroupNamestrPartNumber1.Name = "GroupNamestrPartNumber1"
        Me.GroupNamestrPartNumber1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNamestrPartNumber1.Text = "GroupName strPartNumber"
        Me.GroupNamestrPartNumber1.Top = 0!
        Me.GroupNamestrPartNumber1.Width = 7.75!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.01736113!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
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
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtGrouping1})
        Me.GroupHeader1.DataField = "Grouping"
        Me.GroupHeader1.Height = 0.1458333!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.Visible = False
        '
        'txtGrouping1
        '
        Me.txtGrouping1.DataField = "Grouping"
        Me.txtGrouping1.Height = 0.153!
        Me.txtGrouping1.Left = 0.083!
        Me.txtGrouping1.Name = "txtGrouping1"
        Me.txtGrouping1.Style = "font-size: 10pt; font-weight: bold; ddo-char-set: 1"
        Me.txtGrouping1.Text = "txtGrouping1"
        Me.txtGrouping1.Top = 0!
        Me.txtGrouping1.Width = 7.75!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.02083333!
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.Visible = False
        '
        'arItemWhereUsed
        '
        Me.MasterReport = False
        Me.DataMember = "tblItemWhereUsed"
        Me.DataSource = Me.DsItemWhereUsed1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1680555!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
        Me.PrintWidth = 7.931944!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bl" &
            "ack; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.DsItemWhereUsed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUsedInNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUsedInDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strLocation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.intQtyToBuild1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decQtyUsed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents DsItemWhereUsed1 As NorreLio.PalladiumEnterprise.dsItemWhereUsed
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strUsedInNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strUsedInDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents intQtyToBuild1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decQtyUsed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents txtGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
