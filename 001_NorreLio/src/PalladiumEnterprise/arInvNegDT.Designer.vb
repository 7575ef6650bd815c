Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvNegDT
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvNegDT))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.JournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Location1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QtyIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ValueIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.COGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofCOGS2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofCOGS1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvNegDT1 = New NorreLio.PalladiumEnterprise.dsInvNegDT()
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvNegDT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.JournalDate1, Me.Source1, Me.Location1, Me.QtyIn1, Me.ValueIn1, Me.COGS1})
        Me.Section3.Height = 0.1527778!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'JournalDate1
        '
        Me.JournalDate1.CanGrow = False
        Me.JournalDate1.DataField = "JournalDate"
        Me.JournalDate1.Height = 0.125!
        Me.JournalDate1.Left = 0.1666667!
        Me.JournalDate1.Name = "JournalDate1"
        Me.JournalDate1.OutputFormat = resources.GetString("JournalDate1.OutputFormat")
        Me.JournalDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.JournalDate1.Text = "JournalDate"
        Me.JournalDate1.Top = 0!
        Me.JournalDate1.Width = 0.875!
        '
        'Source1
        '
        Me.Source1.DataField = "Source"
        Me.Source1.Height = 0.125!
        Me.Source1.Left = 1.094!
        Me.Source1.Name = "Source1"
        Me.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Source1.Text = "Source"
        Me.Source1.Top = 0!
        Me.Source1.Width = 1.479!
        '
        'Location1
        '
        Me.Location1.DataField = "Location"
        Me.Location1.Height = 0.125!
        Me.Location1.Left = 2.625!
        Me.Location1.Name = "Location1"
        Me.Location1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Location1.Text = "Location"
        Me.Location1.Top = 0!
        Me.Location1.Width = 1.175!
        '
        'QtyIn1
        '
        Me.QtyIn1.CanGrow = False
        Me.QtyIn1.DataField = "QtyIn"
        Me.QtyIn1.Height = 0.125!
        Me.QtyIn1.Left = 3.833!
        Me.QtyIn1.Name = "QtyIn1"
        Me.QtyIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.QtyIn1.Text = "QtyIn"
        Me.QtyIn1.Top = 0!
        Me.QtyIn1.Width = 0.8759999!
        '
        'ValueIn1
        '
        Me.ValueIn1.CanGrow = False
        Me.ValueIn1.DataField = "ValueIn"
        Me.ValueIn1.Height = 0.125!
        Me.ValueIn1.Left = 4.75!
        Me.ValueIn1.Name = "ValueIn1"
        Me.ValueIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.ValueIn1.Text = "ValueIn"
        Me.ValueIn1.Top = 0!
        Me.ValueIn1.Width = 1.052!
        '
        'COGS1
        '
        Me.COGS1.CanGrow = False
        Me.COGS1.DataField = "COGS"
        Me.COGS1.Height = 0.125!
        Me.COGS1.Left = 5.833333!
        Me.COGS1.Name = "COGS1"
        Me.COGS1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.COGS1.Text = "COGS"
        Me.COGS1.Top = 0!
        Me.COGS1.Width = 1.010417!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofCOGS2})
        Me.Section4.Height = 0.3243056!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofCOGS2
        '
        Me.SumofCOGS2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofCOGS2.CanGrow = False
        Me.SumofCOGS2.DataField = "COGS"
        Me.SumofCOGS2.Height = 0.1333333!
        Me.SumofCOGS2.Left = 5.833333!
        Me.SumofCOGS2.Name = "SumofCOGS2"
        Me.SumofCOGS2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: right"
        Me.SumofCOGS2.SummaryGroup = "Section1"
        Me.SumofCOGS2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCOGS2.Text = "Sum ({tblInvCorrections.COGS})"
        Me.SumofCOGS2.Top = 0.08333334!
        Me.SumofCOGS2.Width = 1.010417!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text12, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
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
        Me.CoName1.Width = 7.801667!
        '
        'Text12
        '
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.08333334!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Negative Inventory Corrections Detail Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to" & _
            " " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text12.Top = 0.3333333!
        Me.Text12.Width = 7.801667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.802!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.167!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.605!
        Me.Label1.Width = 0.875!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.094!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Source"
        Me.Label2.Top = 0.605!
        Me.Label2.Width = 1.479!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.625!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt"
        Me.Label3.Text = "Location"
        Me.Label3.Top = 0.605!
        Me.Label3.Width = 1.175!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.833!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Total Qty In"
        Me.Label4.Top = 0.605!
        Me.Label4.Width = 0.8760004!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.75!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Asset Value"
        Me.Label5.Top = 0.605!
        Me.Label5.Width = 1.052!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.833!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "COGS Value"
        Me.Label6.Top = 0.605!
        Me.Label6.Width = 1.01!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3541667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" & _
            "t-align: right"
        Me.Text14.Text = "Powered by Contoso Systems Inc.® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.802!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.802!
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
        Me.GroupNameGrouping1.Left = 0.08333334!
        Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
        Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNameGrouping1.Text = "GroupName Grouping"
        Me.GroupNameGrouping1.Top = 0!
        Me.GroupNameGrouping1.Width = 7.801667!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text9})
        Me.GroupHeaderSection1.DataField = "Part"
        Me.GroupHeaderSection1.Height = 0.2236111!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text9
        '
        Me.Text9.DataField = "= Part + ""-"" + Desc"
        Me.Text9.Height = 0.125!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 0.08333334!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text9.Text = "{tblInvCorrections.Part}" & Global.Microsoft.VisualBasic.ChrW(10) & "  " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblInvCorrections.Desc}"
        Me.Text9.Top = 0.08333334!
        Me.Text9.Width = 7.801667!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofCOGS1})
        Me.GroupFooterSection1.Height = 0.3138889!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofCOGS1
        '
        Me.SumofCOGS1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCOGS1.CanGrow = False
        Me.SumofCOGS1.DataField = "COGS"
        Me.SumofCOGS1.Height = 0.1333333!
        Me.SumofCOGS1.Left = 5.833333!
        Me.SumofCOGS1.Name = "SumofCOGS1"
        Me.SumofCOGS1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofCOGS1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCOGS1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCOGS1.Text = "Sum ({tblInvCorrections.COGS}, {tblInvCorrections.Part})"
        Me.SumofCOGS1.Top = 0.08333334!
        Me.SumofCOGS1.Width = 1.010417!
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsInvNegDT1
        '
        Me.DsInvNegDT1.DataSetName = "dsInvNegDT"
        Me.DsInvNegDT1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvNegDT
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvCorrections"
        Me.DataSource = Me.DsInvNegDT1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
                    "al; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-ch" & _
                    "ar-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCOGS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvNegDT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents JournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Location1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtyIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ValueIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents COGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofCOGS2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofCOGS1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvNegDT1 As NorreLio.PalladiumEnterprise.dsInvNegDT
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
