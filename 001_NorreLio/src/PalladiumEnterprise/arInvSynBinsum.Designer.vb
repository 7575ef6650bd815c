Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvSynBinSum
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents Section3_DetailSection1 As GrapeCity.ActiveReports.SectionReportModel.Detail

    Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ShowSerialLot As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents SubReport1 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsInvSynSum1 As dsInvSynSumBin
    Friend WithEvents DsInvSynSumBin1 As dsInvSynSumBin

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvSynBinSum))
        Me.Section3_DetailSection1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubReport1 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ShowSerialLot = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvSynSumBin1 = New dsInvSynSumBin()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvSynSumBin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3_DetailSection1
        '
        Me.Section3_DetailSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.OnHand1, Me.Description1, Me.PartNumber1, Me.SubReport1})
        Me.Section3_DetailSection1.Height = 0.4108374!
        Me.Section3_DetailSection1.KeepTogether = True
        Me.Section3_DetailSection1.Name = "Section3_DetailSection1"
        '
        'OnHand1
        '
        Me.OnHand1.CanGrow = False
        Me.OnHand1.DataField = "OnHand"
        Me.OnHand1.Height = 0.15!
        Me.OnHand1.Left = 4.622!
        Me.OnHand1.Name = "OnHand1"
        Me.OnHand1.OutputFormat = resources.GetString("OnHand1.OutputFormat")
        Me.OnHand1.Style = "background-color: White; color: Black; font-size: 8pt; " & _
    "text-align: right"
        Me.OnHand1.Text = "OnHand"
        Me.OnHand1.Top = 0.0000001806766!
        Me.OnHand1.Width = 0.9164166!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.15!
        Me.Description1.Left = 1.389!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; " & _
    "text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.0!
        Me.Description1.Width = 3.048!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.25!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; " & _
    "text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 1.083333!
        '
        'SubReport1
        '
        Me.SubReport1.CloseBorder = False
        Me.SubReport1.Height = 0.187!
        Me.SubReport1.Left = 0.354!
        Me.SubReport1.Name = "SubReport1"
        Me.SubReport1.Report = Nothing
        Me.SubReport1.ReportName = "arInvSynSumSRBin.vb"
        Me.SubReport1.Top = 0.165!
        Me.SubReport1.Width = 7.396!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.0!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label5})
        Me.Section2.Height = 0.8229167!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.666667!
        '
        'Text8
        '
        Me.Text8.DataField = "=param:ReportPara"
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.08333334!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "{?ReportPara}"
        Me.Text8.Top = 0.3333333!
        Me.Text8.Width = 7.666667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.667001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.25!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.622!
        Me.Label1.Width = 1.083!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.389!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.622!
        Me.Label2.Width = 3.048!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.622!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label5.Text = "On Hand"
        Me.Label5.Top = 0.622!
        Me.Label5.Width = 0.9159994!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
    "-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.reportvendor.example)" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.08299994!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 7.667001!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
        Me.GroupHeaderSection2.DataField = "Grouping"
        Me.GroupHeaderSection2.Height = 0.1534722!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameGrouping1
        '
        Me.GroupNameGrouping1.CanGrow = False
        Me.GroupNameGrouping1.DataField = "=Grouping + "" - "" + ItemDescription"
        Me.GroupNameGrouping1.Height = 0.1534722!
        Me.GroupNameGrouping1.Left = 0.0!
        Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
        Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
    "lign: left; ddo-char-set: 0"
        Me.GroupNameGrouping1.Text = "GroupName Grouping"
        Me.GroupNameGrouping1.Top = 0.0!
        Me.GroupNameGrouping1.Width = 7.770833!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox1})
        Me.GroupFooterSection2.Height = 0.2106482!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "OnHand"
        Me.TextBox1.Height = 0.1333333!
        Me.TextBox1.Left = 4.621999!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.OutputFormat = resources.GetString("TextBox1.OutputFormat")
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
    "lign: right"
        Me.TextBox1.SummaryGroup = "GroupHeaderSection2"
        Me.TextBox1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox1.Text = "Sum ({tblInvSyn.OnHand})"
        Me.TextBox1.Top = 0.02000018!
        Me.TextBox1.Width = 0.9166667!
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
        'ReportPara
        '
        Me.ReportPara.DefaultValue = ""
        Me.ReportPara.Key = "ReportPara"
        Me.ReportPara.Prompt = Nothing
        Me.ReportPara.PromptUser = False
        Me.ReportPara.QueryCreated = False
        Me.ReportPara.Tag = Nothing
        Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'ShowSerialLot
        '
        Me.ShowSerialLot.DefaultValue = "False"
        Me.ShowSerialLot.Key = "ShowSerialLot"
        Me.ShowSerialLot.Prompt = Nothing
        Me.ShowSerialLot.PromptUser = False
        Me.ShowSerialLot.QueryCreated = False
        Me.ShowSerialLot.Tag = Nothing
        Me.ShowSerialLot.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsInvSynSumBin1
        '
        Me.DsInvSynSumBin1.DataSetName = "dsInvSynSumBin"
        Me.DsInvSynSumBin1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvSynBinSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvSynBin"
        Me.DataSource = Me.DsInvSynSumBin1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1694444!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.ReportFooter, Me.ShowSerialLot})
        Me.PrintWidth = 7.79375!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3_DetailSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-cha" & _
            "r-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bol" & _
            "d", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-we" & _
            "ight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bol" & _
            "d", "Heading3", "Normal"))
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvSynSumBin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
