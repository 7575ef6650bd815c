Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvSegMovement
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents decGRNQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decAdjusted1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decOnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decSalesQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCustDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strSource1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvSegMovement1 As NorreLio.PalladiumEnterprise.dsInvSegMovement
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvSegMovement))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.decGRNQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decAdjusted1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decOnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decSalesQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCustDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strSource1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvSegMovement1 = New NorreLio.PalladiumEnterprise.dsInvSegMovement()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.decGRNQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decAdjusted1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decOnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decSalesQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCustDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvSegMovement1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.decGRNQty1, Me.decAdjusted1, Me.decOnHand1, Me.decSalesQty1, Me.strCustDesc1, Me.dteJournalDate1, Me.strSource1})
        Me.Section3.Height = 0.1354167!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'decGRNQty1
        '
        Me.decGRNQty1.CanGrow = False
        Me.decGRNQty1.DataField = "decGRN_Qty"
        Me.decGRNQty1.Height = 0.1354167!
        Me.decGRNQty1.Left = 2.042!
        Me.decGRNQty1.Name = "decGRNQty1"
        Me.decGRNQty1.OutputFormat = resources.GetString("decGRNQty1.OutputFormat")
        Me.decGRNQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decGRNQty1.Text = "decGRN_Qty"
        Me.decGRNQty1.Top = 0!
        Me.decGRNQty1.Width = 0.7080002!
        '
        'decAdjusted1
        '
        Me.decAdjusted1.CanGrow = False
        Me.decAdjusted1.DataField = "decAdjusted"
        Me.decAdjusted1.Height = 0.1354167!
        Me.decAdjusted1.Left = 2.812!
        Me.decAdjusted1.Name = "decAdjusted1"
        Me.decAdjusted1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decAdjusted1.Text = "decAdjusted"
        Me.decAdjusted1.Top = 0!
        Me.decAdjusted1.Width = 0.7080002!
        '
        'decOnHand1
        '
        Me.decOnHand1.CanGrow = False
        Me.decOnHand1.DataField = "decOnHand"
        Me.decOnHand1.Height = 0.1354167!
        Me.decOnHand1.Left = 3.573!
        Me.decOnHand1.Name = "decOnHand1"
        Me.decOnHand1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decOnHand1.Text = "decOnHand"
        Me.decOnHand1.Top = 0!
        Me.decOnHand1.Width = 0.8019998!
        '
        'decSalesQty1
        '
        Me.decSalesQty1.CanGrow = False
        Me.decSalesQty1.DataField = "decSales_Qty"
        Me.decSalesQty1.Height = 0.1354167!
        Me.decSalesQty1.Left = 4.407!
        Me.decSalesQty1.Name = "decSalesQty1"
        Me.decSalesQty1.OutputFormat = resources.GetString("decSalesQty1.OutputFormat")
        Me.decSalesQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decSalesQty1.Text = "decSales_Qty"
        Me.decSalesQty1.Top = 0!
        Me.decSalesQty1.Width = 0.802!
        '
        'strCustDesc1
        '
        Me.strCustDesc1.CanGrow = False
        Me.strCustDesc1.DataField = "strCustDesc"
        Me.strCustDesc1.Height = 0.1354167!
        Me.strCustDesc1.Left = 5.24!
        Me.strCustDesc1.Name = "strCustDesc1"
        Me.strCustDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCustDesc1.Text = "strCustDesc"
        Me.strCustDesc1.Top = 0!
        Me.strCustDesc1.Width = 2.375!
        '
        'dteJournalDate1
        '
        Me.dteJournalDate1.CanGrow = False
        Me.dteJournalDate1.DataField = "dteJournalDate"
        Me.dteJournalDate1.Height = 0.1354167!
        Me.dteJournalDate1.Left = 1.115!
        Me.dteJournalDate1.Name = "dteJournalDate1"
        Me.dteJournalDate1.OutputFormat = resources.GetString("dteJournalDate1.OutputFormat")
        Me.dteJournalDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteJournalDate1.Text = "dteJournalDate"
        Me.dteJournalDate1.Top = 0!
        Me.dteJournalDate1.Width = 0.8620002!
        '
        'strSource1
        '
        Me.strSource1.CanGrow = False
        Me.strSource1.DataField = "strSource"
        Me.strSource1.Height = 0.1354167!
        Me.strSource1.Left = 0.083!
        Me.strSource1.Name = "strSource1"
        Me.strSource1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strSource1.Text = "strSource"
        Me.strSource1.Top = 0!
        Me.strSource1.Width = 0.9999999!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text12, Me.CoName1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
        Me.Section2.Height = 0.8958333!
        Me.Section2.Name = "Section2"
        '
        'Text12
        '
        Me.Text12.DataField = "=""Inventory Segmented Report: ""+param:Location+""  to "" + param:StartDate + ""  to "" + param:FinishDate "
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.08333334!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Inventory Segmented Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text12.Top = 0.3333333!
        Me.Text12.Width = 7.531667!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.531667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.531969!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.08300006!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Source"
        Me.Label1.Top = 0.615!
        Me.Label1.Width = 1.0!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.115!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Date"
        Me.Label2.Top = 0.615!
        Me.Label2.Width = 0.8620001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.042!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right"
        Me.Label3.Text = "Qty In"
        Me.Label3.Top = 0.615!
        Me.Label3.Width = 0.7080002!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.812!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Qty Out"
        Me.Label4.Top = 0.615!
        Me.Label4.Width = 0.708!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.573!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "On Hand"
        Me.Label5.Top = 0.615!
        Me.Label5.Width = 0.8019999!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.407!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Sales QTY"
        Me.Label6.Top = 0.615!
        Me.Label6.Width = 0.8020003!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.24!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt"
        Me.Label7.Text = "Customer Name"
        Me.Label7.Top = 0.615!
        Me.Label7.Width = 2.375!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.2809168!
        Me.Section5.Name = "Section5"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.532001!
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 7.532!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrPartNumber1})
        Me.GroupHeaderSection1.DataField = "strPartNumber"
        Me.GroupHeaderSection1.Height = 0.2159722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrPartNumber1
        '
        Me.GroupNamestrPartNumber1.CanGrow = False
        Me.GroupNamestrPartNumber1.DataField = "strPartNumber"
        Me.GroupNamestrPartNumber1.Height = 0.1534722!
        Me.GroupNamestrPartNumber1.Left = 0.08333334!
        Me.GroupNamestrPartNumber1.Name = "GroupNamestrPartNumber1"
        Me.GroupNamestrPartNumber1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-align: left"
        Me.GroupNamestrPartNumber1.Text = "GroupName strPartNumber"
        Me.GroupNamestrPartNumber1.Top = 0.04166667!
        Me.GroupNamestrPartNumber1.Width = 7.531667!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1041667!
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
        'DsInvSegMovement1
        '
        Me.DsInvSegMovement1.DataSetName = "dsInvSegMovement"
        Me.DsInvSegMovement1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arInvSegMovement
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvSegMovement"
        Me.DataSource = Me.DsInvSegMovement1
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
        Me.PrintWidth = 7.741668!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.decGRNQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decAdjusted1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decOnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decSalesQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCustDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvSegMovement1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
