Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvTransSummary
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvTransSummary))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.QtyIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ValueIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ValueOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TransType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.NoTrans1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QtyOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.PartNumber2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofQtyIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofQtyOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofValueIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofValueOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvTransSum1 = New dsInvTransSum()
        CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TransType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NoTrans1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QtyOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQtyIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQtyOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValueIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValueOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvTransSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.QtyIn1, Me.ValueIn1, Me.ValueOut1, Me.TransType1, Me.NoTrans1, Me.QtyOut1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'QtyIn1
        '
        Me.QtyIn1.CanGrow = False
        Me.QtyIn1.DataField = "QtyIn"
        Me.QtyIn1.Height = 0.15!
        Me.QtyIn1.Left = 4.378!
        Me.QtyIn1.Name = "QtyIn1"
        Me.QtyIn1.OutputFormat = resources.GetString("QtyIn1.OutputFormat")
        Me.QtyIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.QtyIn1.Text = "QtyIn"
        Me.QtyIn1.Top = 0!
        Me.QtyIn1.Width = 0.8439999!
        '
        'ValueIn1
        '
        Me.ValueIn1.CanGrow = False
        Me.ValueIn1.DataField = "ValueIn"
        Me.ValueIn1.Height = 0.15!
        Me.ValueIn1.Left = 6.15!
        Me.ValueIn1.Name = "ValueIn1"
        Me.ValueIn1.OutputFormat = resources.GetString("ValueIn1.OutputFormat")
        Me.ValueIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ValueIn1.Text = "ValueIn"
        Me.ValueIn1.Top = 0!
        Me.ValueIn1.Width = 0.8440003!
        '
        'ValueOut1
        '
        Me.ValueOut1.CanGrow = False
        Me.ValueOut1.DataField = "ValueOut"
        Me.ValueOut1.Height = 0.15!
        Me.ValueOut1.Left = 7.027!
        Me.ValueOut1.Name = "ValueOut1"
        Me.ValueOut1.OutputFormat = resources.GetString("ValueOut1.OutputFormat")
        Me.ValueOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ValueOut1.Text = "ValueOut"
        Me.ValueOut1.Top = 0!
        Me.ValueOut1.Width = 0.8439999!
        '
        'TransType1
        '
        Me.TransType1.DataField = "'= [@TransType]"
        Me.TransType1.Height = 0.15!
        Me.TransType1.Left = 2.177!
        Me.TransType1.Name = "TransType1"
        Me.TransType1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.TransType1.Text = "'= [@TransType]"
        Me.TransType1.Top = 0!
        Me.TransType1.Width = 1.441!
        '
        'NoTrans1
        '
        Me.NoTrans1.CanGrow = False
        Me.NoTrans1.DataField = "NoTrans"
        Me.NoTrans1.Height = 0.15!
        Me.NoTrans1.Left = 3.668!
        Me.NoTrans1.Name = "NoTrans1"
        Me.NoTrans1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.NoTrans1.Text = "NoTrans"
        Me.NoTrans1.Top = 0!
        Me.NoTrans1.Width = 0.6669998!
        '
        'QtyOut1
        '
        Me.QtyOut1.CanGrow = False
        Me.QtyOut1.DataField = "QtyOut"
        Me.QtyOut1.Height = 0.15!
        Me.QtyOut1.Left = 5.259!
        Me.QtyOut1.Name = "QtyOut1"
        Me.QtyOut1.OutputFormat = resources.GetString("QtyOut1.OutputFormat")
        Me.QtyOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.QtyOut1.Text = "QtyOut"
        Me.QtyOut1.Top = 0!
        Me.QtyOut1.Width = 0.8439999!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1270833!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text12, Me.CoName1, Me.ReportInfo1, Me.Label8, Me.Label7, Me.Label6, Me.Label5, Me.Label4, Me.Label3})
        Me.Section2.Height = 0.8441653!
        Me.Section2.Name = "Section2"
        '
        'Text12
        '
        Me.Text12.DataField = "=""Inventory Transaction Summary Report "" + param:StartDate + "" to "" + param:Fini" &
    "shDate"
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.08333334!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Inventory Transaction Summary Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " &
    Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text12.Top = 0.3333333!
        Me.Text12.Width = 7.787667!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.787667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.788!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.027!
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label8.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Value Out"
        Me.Label8.Top = 0.6670001!
        Me.Label8.Width = 0.8441343!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.15!
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label7.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Value In"
        Me.Label7.Top = 0.6670001!
        Me.Label7.Width = 0.844!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.259!
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label6.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Qty Out"
        Me.Label6.Top = 0.6670001!
        Me.Label6.Width = 0.844!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.378!
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label5.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Qty In"
        Me.Label5.Top = 0.6670001!
        Me.Label5.Width = 0.844!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.668!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.Label4.Text = "NoTrans"
        Me.Label4.Top = 0.6670001!
        Me.Label4.Width = 0.6670001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.177!
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label3.Style = "font-size: 8pt; text-align: left; white-space: nowrap; ddo-shrink-to-fit: none; dd" &
    "o-wrap-mode: nowrap"
        Me.Label3.Text = "Trans Type"
        Me.Label3.Top = 0.6670001!
        Me.Label3.Width = 1.441!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.2625!
        Me.Section5.Name = "Section5"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.04!
        Me.ReportInfo2.Width = 7.788!
        '
        'Text14
        '
        Me.Text14.DataField = "param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Obberen Systems® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.085!
        Me.Text14.Width = 7.788!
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
        Me.GroupNameGrouping1.DataField = "Grouping"
        Me.GroupNameGrouping1.Height = 0.1534722!
        Me.GroupNameGrouping1.Left = 0.083!
        Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
        Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNameGrouping1.Text = "GroupName Grouping"
        Me.GroupNameGrouping1.Top = 0!
        Me.GroupNameGrouping1.Width = 7.788!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber2, Me.Description1})
        Me.GroupHeaderSection1.DataField = "PartNumber"
        Me.GroupHeaderSection1.Height = 0.2055556!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'PartNumber2
        '
        Me.PartNumber2.CanGrow = False
        Me.PartNumber2.DataField = "PartNumber"
        Me.PartNumber2.Height = 0.1534722!
        Me.PartNumber2.Left = 0.562!
        Me.PartNumber2.Name = "PartNumber2"
        Me.PartNumber2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber2.Text = "PartNumber"
        Me.PartNumber2.Top = 0.03541667!
        Me.PartNumber2.Width = 1.584!
        '
        'Description1
        '
        Me.Description1.CanGrow = False
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1534722!
        Me.Description1.Left = 2.177!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.03541667!
        Me.Description1.Width = 5.694!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQtyIn1, Me.SumofQtyOut1, Me.SumofValueIn1, Me.SumofValueOut1})
        Me.GroupFooterSection1.Height = 0.3326389!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofQtyIn1
        '
        Me.SumofQtyIn1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQtyIn1.CanGrow = False
        Me.SumofQtyIn1.DataField = "QtyIn"
        Me.SumofQtyIn1.Height = 0.15!
        Me.SumofQtyIn1.Left = 4.378!
        Me.SumofQtyIn1.Name = "SumofQtyIn1"
        Me.SumofQtyIn1.OutputFormat = resources.GetString("SumofQtyIn1.OutputFormat")
        Me.SumofQtyIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofQtyIn1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQtyIn1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQtyIn1.Text = "Sum ({tblInvTrans.QtyIn}, {tblInvTrans.PartNumber})"
        Me.SumofQtyIn1.Top = 0.037!
        Me.SumofQtyIn1.Width = 0.8439999!
        '
        'SumofQtyOut1
        '
        Me.SumofQtyOut1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQtyOut1.CanGrow = False
        Me.SumofQtyOut1.DataField = "QtyOut"
        Me.SumofQtyOut1.Height = 0.15!
        Me.SumofQtyOut1.Left = 5.259!
        Me.SumofQtyOut1.Name = "SumofQtyOut1"
        Me.SumofQtyOut1.OutputFormat = resources.GetString("SumofQtyOut1.OutputFormat")
        Me.SumofQtyOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofQtyOut1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQtyOut1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQtyOut1.Text = "Sum ({tblInvTrans.QtyOut}, {tblInvTrans.PartNumber})"
        Me.SumofQtyOut1.Top = 0.037!
        Me.SumofQtyOut1.Width = 0.8439999!
        '
        'SumofValueIn1
        '
        Me.SumofValueIn1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofValueIn1.CanGrow = False
        Me.SumofValueIn1.DataField = "ValueIn"
        Me.SumofValueIn1.Height = 0.15!
        Me.SumofValueIn1.Left = 6.15!
        Me.SumofValueIn1.Name = "SumofValueIn1"
        Me.SumofValueIn1.OutputFormat = resources.GetString("SumofValueIn1.OutputFormat")
        Me.SumofValueIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofValueIn1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofValueIn1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofValueIn1.Text = "Sum ({tblInvTrans.ValueIn}, {tblInvTrans.PartNumber})"
        Me.SumofValueIn1.Top = 0.03680556!
        Me.SumofValueIn1.Width = 0.8440003!
        '
        'SumofValueOut1
        '
        Me.SumofValueOut1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofValueOut1.CanGrow = False
        Me.SumofValueOut1.DataField = "ValueOut"
        Me.SumofValueOut1.Height = 0.15!
        Me.SumofValueOut1.Left = 7.027!
        Me.SumofValueOut1.Name = "SumofValueOut1"
        Me.SumofValueOut1.OutputFormat = resources.GetString("SumofValueOut1.OutputFormat")
        Me.SumofValueOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofValueOut1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofValueOut1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofValueOut1.Text = "Sum ({tblInvTrans.ValueOut}, {tblInvTrans.PartNumber})"
        Me.SumofValueOut1.Top = 0.037!
        Me.SumofValueOut1.Width = 0.8439999!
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
        'ReportPara
        '
        Me.ReportPara.DefaultValue = ""
        Me.ReportPara.Key = "ReportPara"
        Me.ReportPara.Prompt = Nothing
        Me.ReportPara.PromptUser = False
        Me.ReportPara.QueryCreated = False
        Me.ReportPara.Tag = Nothing
        Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'DsInvTransSum1
        '
        Me.DsInvTransSum1.DataSetName = "dsInvTransSum"
        Me.DsInvTransSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvTransSummary
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvTrans"
        Me.DataSource = Me.DsInvTransSum1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 7.933333!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char" &
            "-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TransType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NoTrans1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QtyOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQtyIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQtyOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValueIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValueOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvTransSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents QtyIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ValueIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ValueOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TransType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NoTrans1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents PartNumber2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofQtyIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofQtyOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofValueIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofValueOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvTransSum1 As dsInvTransSum
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents QtyOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
