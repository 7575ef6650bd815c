Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arStockCount
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arStockCount))
        Me.Section3_DetailSection1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Available1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Variance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ValueEa1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ValueTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofValueTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsStockCount1 = New NorreLio.PalladiumEnterprise.dsStockCount()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Available1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueEa1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValueTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3_DetailSection1
        '
        Me.Section3_DetailSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.Description1, Me.Available1, Me.OnHand1, Me.Variance1, Me.ValueEa1, Me.ValueTotal1})
        Me.Section3_DetailSection1.Height = 0.15!
        Me.Section3_DetailSection1.KeepTogether = True
        Me.Section3_DetailSection1.Name = "Section3_DetailSection1"
        '
        'PartNumber1
        '
        Me.PartNumber1.CanGrow = False
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.1354167!
        Me.PartNumber1.Left = 0.125!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 1.166667!
        '
        'Description1
        '
        Me.Description1.CanGrow = False
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1354167!
        Me.Description1.Left = 1.347222!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.0!
        Me.Description1.Width = 2.184028!
        '
        'Available1
        '
        Me.Available1.CanGrow = False
        Me.Available1.DataField = "Available"
        Me.Available1.Height = 0.1354167!
        Me.Available1.Left = 4.458333!
        Me.Available1.Name = "Available1"
        Me.Available1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Available1.Text = "Available"
        Me.Available1.Top = 0.0!
        Me.Available1.Width = 0.8646672!
        '
        'OnHand1
        '
        Me.OnHand1.CanGrow = False
        Me.OnHand1.DataField = "OnHand"
        Me.OnHand1.Height = 0.1354167!
        Me.OnHand1.Left = 3.569444!
        Me.OnHand1.Name = "OnHand1"
        Me.OnHand1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.OnHand1.Text = "OnHand"
        Me.OnHand1.Top = 0.0!
        Me.OnHand1.Width = 0.8333333!
        '
        'Variance1
        '
        Me.Variance1.CanGrow = False
        Me.Variance1.DataField = "Variance"
        Me.Variance1.Height = 0.1354167!
        Me.Variance1.Left = 5.365!
        Me.Variance1.Name = "Variance1"
        Me.Variance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Variance1.Text = "Variance"
        Me.Variance1.Top = 0.0!
        Me.Variance1.Width = 0.8340006!
        '
        'ValueEa1
        '
        Me.ValueEa1.CanGrow = False
        Me.ValueEa1.DataField = "ValueEa"
        Me.ValueEa1.Height = 0.1354167!
        Me.ValueEa1.Left = 6.25!
        Me.ValueEa1.Name = "ValueEa1"
        Me.ValueEa1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ValueEa1.Text = "ValueEa"
        Me.ValueEa1.Top = 0.0!
        Me.ValueEa1.Width = 0.7920003!
        '
        'ValueTotal1
        '
        Me.ValueTotal1.CanGrow = False
        Me.ValueTotal1.DataField = "ValueTotal"
        Me.ValueTotal1.Height = 0.1354167!
        Me.ValueTotal1.Left = 7.083!
        Me.ValueTotal1.Name = "ValueTotal1"
        Me.ValueTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ValueTotal1.Text = "ValueTotal"
        Me.ValueTotal1.Top = 0.0!
        Me.ValueTotal1.Width = 0.8129997!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofValueTotal1})
        Me.Section4.Height = 0.3194444!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofValueTotal1
        '
        Me.SumofValueTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofValueTotal1.CanGrow = False
        Me.SumofValueTotal1.DataField = "ValueTotal"
        Me.SumofValueTotal1.Height = 0.1597222!
        Me.SumofValueTotal1.Left = 7.083!
        Me.SumofValueTotal1.Name = "SumofValueTotal1"
        Me.SumofValueTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofValueTotal1.SummaryGroup = "Section1"
        Me.SumofValueTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofValueTotal1.Text = "Sum ({tblStockCount.ValueTotal})"
        Me.SumofValueTotal1.Top = 0.08333334!
        Me.SumofValueTotal1.Width = 0.8130002!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text15, Me.CoName1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
        Me.Section2.Height = 0.768!
        Me.Section2.Name = "Section2"
        '
        'Text15
        '
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.0!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Inventory Adjustment Report"
        Me.Text15.Top = 0.25!
        Me.Text15.Width = 7.896!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text" &
    "-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.0!
        Me.CoName1.Width = 7.896!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 7.896001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.125!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; font-weight: bold"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.568!
        Me.Label1.Width = 1.167!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.347!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; font-weight: bold"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.568!
        Me.Label2.Width = 2.184!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.569!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; font-weight: bold; text-align: right"
        Me.Label3.Text = "Original Qty"
        Me.Label3.Top = 0.568!
        Me.Label3.Width = 0.8340001!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.458!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; font-weight: bold; text-align: right"
        Me.Label4.Text = "Actual Qty"
        Me.Label4.Top = 0.568!
        Me.Label4.Width = 0.8650002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.365!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-w" &
    "rap-mode: nowrap"
        Me.Label5.Text = "Variance +/-"
        Me.Label5.Top = 0.568!
        Me.Label5.Width = 0.8340006!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.25!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wr" &
    "ap-mode: nowrap"
        Me.Label6.Text = "Unit Price"
        Me.Label6.Top = 0.568!
        Me.Label6.Width = 0.7920003!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 7.083!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wr" &
    "ap-mode: nowrap"
        Me.Label7.Text = "Value"
        Me.Label7.Top = 0.568!
        Me.Label7.Width = 0.8130002!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3770833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.125!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Software Ltd®" & ChrW(160) & "- ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.167!
        Me.Text14.Width = 7.771!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.125!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.167!
        Me.ReportInfo2.Width = 7.771!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text5})
        Me.GroupHeaderSection1.DataField = "strSource"
        Me.GroupHeaderSection1.Height = 0.1534722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text5
        '
        Me.Text5.DataField = " "
        Me.Text5.Height = 0.1534722!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 0.0!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text5.Text = "{tblStockCount.strSource}" & ChrW(10) & " -  - " & ChrW(10) & "{tblStockCount.strComment}"
        Me.Text5.Top = 0.0!
        Me.Text5.Width = 7.896!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1527778!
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
        'DsStockCount1
        '
        Me.DsStockCount1.DataSetName = "dsStockCount"
        Me.DsStockCount1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arStockCount
        '
        Me.MasterReport = False
        Me.DataMember = "tblStockCount"
        Me.DataSource = Me.DsStockCount1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.25!
        Me.PageSettings.Margins.Left = 0.15!
        Me.PageSettings.Margins.Right = 0.15!
        Me.PageSettings.Margins.Top = 0.25!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
        Me.PrintWidth = 7.966667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3_DetailSection1)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" &
            "al; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-ch" &
            "ar-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Headin" &
            "g1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "H" &
            "eading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Headin" &
            "g3", "Normal"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Available1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueEa1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValueTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3_DetailSection1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Available1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Variance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ValueEa1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ValueTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofValueTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsStockCount1 As NorreLio.PalladiumEnterprise.dsStockCount
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
