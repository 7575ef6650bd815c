Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCreditNoteReasons
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
  <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCreditNoteReasons))
    Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
    Me.strInvDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.dteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.strUserName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.strReference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.decTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.decSubTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.decVAT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.strSalesName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
    Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
    Me.SumofdecTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.SumofdecVAT2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.SumofdecSubTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
    Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
    Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
    Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
    Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
    Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
    Me.SumofdecTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.SumofdecVAT1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.SumofdecSubTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
    Me.GroupNamestrCustName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
    Me.DsCreditNoteReasons1 = New NorreLio.PalladiumEnterprise.dsCreditNoteReasons()
    Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    CType(Me.strInvDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.strReference1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.decTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.decSubTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.decVAT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.strSalesName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofdecTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofdecVAT2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofdecSubTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofdecTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofdecVAT1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SumofdecSubTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GroupNamestrCustName1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DsCreditNoteReasons1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Section3
    '
    Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strInvDocID1, Me.dteJournalDate1, Me.strUserName1, Me.strReference1, Me.decTotal1, Me.decSubTotal1, Me.decVAT1, Me.strSalesName1})
    Me.Section3.Height = 0.15!
    Me.Section3.KeepTogether = True
    Me.Section3.Name = "Section3"
    '
    'strInvDocID1
    '
    Me.strInvDocID1.CanGrow = False
    Me.strInvDocID1.DataField = "strInvDocID"
    Me.strInvDocID1.Height = 0.15!
    Me.strInvDocID1.Left = 0.417!
    Me.strInvDocID1.Name = "strInvDocID1"
    Me.strInvDocID1.Style = "color: Black; font-size: 8pt; text-align: left"
    Me.strInvDocID1.Text = "strInvDocID"
    Me.strInvDocID1.Top = 0!
    Me.strInvDocID1.Width = 1.031!
    '
    'dteJournalDate1
    '
    Me.dteJournalDate1.CanGrow = False
    Me.dteJournalDate1.DataField = "dteJournalDate"
    Me.dteJournalDate1.Height = 0.15!
    Me.dteJournalDate1.Left = 1.5!
    Me.dteJournalDate1.Name = "dteJournalDate1"
    Me.dteJournalDate1.OutputFormat = resources.GetString("dteJournalDate1.OutputFormat")
    Me.dteJournalDate1.Style = "color: Black; font-size: 8pt; text-align: left"
    Me.dteJournalDate1.Text = "dteJournalDate"
    Me.dteJournalDate1.Top = 0!
    Me.dteJournalDate1.Width = 0.9480001!
    '
    'strUserName1
    '
    Me.strUserName1.CanGrow = False
    Me.strUserName1.DataField = "strUserName"
    Me.strUserName1.Height = 0.15!
    Me.strUserName1.Left = 2.5!
    Me.strUserName1.Name = "strUserName1"
    Me.strUserName1.Style = "color: Black; font-size: 8pt; text-align: left"
    Me.strUserName1.Text = "strUserName"
    Me.strUserName1.Top = 0!
    Me.strUserName1.Width = 1.542!
    '
    'strReference1
    '
    Me.strReference1.CanGrow = False
    Me.strReference1.DataField = "strReference"
    Me.strReference1.Height = 0.15!
    Me.strReference1.Left = 4.083333!
    Me.strReference1.Name = "strReference1"
    Me.strReference1.Style = "color: Black; font-size: 8pt; text-align: left"
    Me.strReference1.Text = "strReference"
    Me.strReference1.Top = 0!
    Me.strReference1.Width = 1.790667!
    '
    'decTotal1
    '
    Me.decTotal1.CanGrow = False
    Me.decTotal1.DataField = "decTotal"
    Me.decTotal1.Height = 0.15!
    Me.decTotal1.Left = 9.5!
    Me.decTotal1.Name = "decTotal1"
    Me.decTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
    Me.decTotal1.Text = "decTotal"
    Me.decTotal1.Top = 0!
    Me.decTotal1.Width = 1.0!
    '
    'decSubTotal1
    '
    Me.decSubTotal1.CanGrow = False
    Me.decSubTotal1.DataField = "decSubTotal"
    Me.decSubTotal1.Height = 0.15!
    Me.decSubTotal1.Left = 7.5!
    Me.decSubTotal1.Name = "decSubTotal1"
    Me.decSubTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
    Me.decSubTotal1.Text = "decSubTotal"
    Me.decSubTotal1.Top = 0!
    Me.decSubTotal1.Width = 1.042001!
    '
    'decVAT1
    '
    Me.decVAT1.CanGrow = False
    Me.decVAT1.DataField = "decVAT"
    Me.decVAT1.Height = 0.15!
    Me.decVAT1.Left = 8.583333!
    Me.decVAT1.Name = "decVAT1"
    Me.decVAT1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
    Me.decVAT1.Text = "decVAT"
    Me.decVAT1.Top = 0!
    Me.decVAT1.Width = 0.8646682!
    '
    'strSalesName1
    '
    Me.strSalesName1.CanGrow = False
    Me.strSalesName1.DataField = "strSalesName"
    Me.strSalesName1.Height = 0.15!
    Me.strSalesName1.Left = 5.916667!
    Me.strSalesName1.Name = "strSalesName1"
    Me.strSalesName1.Style = "color: Black; font-size: 8pt; text-align: left"
    Me.strSalesName1.Text = "strSalesName"
    Me.strSalesName1.Top = 0!
    Me.strSalesName1.Width = 1.542334!
    '
    'Section1
    '
    Me.Section1.Height = 0.1770833!
    Me.Section1.Name = "Section1"
    Me.Section1.Visible = False
    '
    'Section4
    '
    Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofdecTotal2, Me.Text11, Me.SumofdecVAT2, Me.SumofdecSubTotal2})
    Me.Section4.Height = 0.2673611!
    Me.Section4.KeepTogether = True
    Me.Section4.Name = "Section4"
    '
    'SumofdecTotal2
    '
    Me.SumofdecTotal2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.SumofdecTotal2.CanGrow = False
    Me.SumofdecTotal2.DataField = "decTotal"
    Me.SumofdecTotal2.Height = 0.15!
    Me.SumofdecTotal2.Left = 9.5!
    Me.SumofdecTotal2.Name = "SumofdecTotal2"
    Me.SumofdecTotal2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
    Me.SumofdecTotal2.SummaryGroup = "Section1"
    Me.SumofdecTotal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.SumofdecTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.SumofdecTotal2.Text = "Sum ({tblInvoiceDoc.decTotal})"
    Me.SumofdecTotal2.Top = 0.083!
    Me.SumofdecTotal2.Width = 1.0!
    '
    'Text11
    '
    Me.Text11.Height = 0.15!
    Me.Text11.HyperLink = Nothing
    Me.Text11.Left = 0.4169998!
    Me.Text11.Name = "Text11"
    Me.Text11.Style = "color: Black; font-size: 8pt; text-align: right"
    Me.Text11.Text = "Grand Total:"
    Me.Text11.Top = 0.08333334!
    Me.Text11.Width = 7.042001!
    '
    'SumofdecVAT2
    '
    Me.SumofdecVAT2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.SumofdecVAT2.CanGrow = False
    Me.SumofdecVAT2.DataField = "decVAT"
    Me.SumofdecVAT2.Height = 0.15!
    Me.SumofdecVAT2.Left = 8.583!
    Me.SumofdecVAT2.Name = "SumofdecVAT2"
    Me.SumofdecVAT2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
    Me.SumofdecVAT2.SummaryGroup = "Section1"
    Me.SumofdecVAT2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.SumofdecVAT2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.SumofdecVAT2.Text = "Sum ({tblInvoiceDoc.decVAT})"
    Me.SumofdecVAT2.Top = 0.083!
    Me.SumofdecVAT2.Width = 0.865001!
    '
    'SumofdecSubTotal2
    '
    Me.SumofdecSubTotal2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.SumofdecSubTotal2.CanGrow = False
    Me.SumofdecSubTotal2.DataField = "decSubTotal"
    Me.SumofdecSubTotal2.Height = 0.15!
    Me.SumofdecSubTotal2.Left = 7.5!
    Me.SumofdecSubTotal2.Name = "SumofdecSubTotal2"
    Me.SumofdecSubTotal2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
    Me.SumofdecSubTotal2.SummaryGroup = "Section1"
    Me.SumofdecSubTotal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.SumofdecSubTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.SumofdecSubTotal2.Text = "Sum ({tblInvoiceDoc.decSubTotal})"
    Me.SumofdecSubTotal2.Top = 0.083!
    Me.SumofdecSubTotal2.Width = 1.042001!
    '
    'Section2
    '
    Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
    Me.Section2.Height = 0.7743056!
    Me.Section2.Name = "Section2"
    '
    'CoName1
    '
    Me.CoName1.CanGrow = False
    Me.CoName1.DataField = "=param:CoName"
    Me.CoName1.Height = 0.25!
    Me.CoName1.Left = 0.083!
    Me.CoName1.Name = "CoName1"
    Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
    Me.CoName1.Text = "Company Name"
    Me.CoName1.Top = 0.083!
    Me.CoName1.Width = 10.417!
    '
    'Text15
    '
    Me.Text15.DataField = "=""Credits by Reason Code Report "" + param:StartDate + "" to "" + param:FinishDate" &
    ""
    Me.Text15.Height = 0.1534722!
    Me.Text15.HyperLink = Nothing
    Me.Text15.Left = 0.083!
    Me.Text15.Name = "Text15"
    Me.Text15.Style = "color: Black; font-size: 8pt; text-align: left"
    Me.Text15.Text = "Credits by Reason Code Report [StartDate] to [FinishDate]"
    Me.Text15.Top = 0.333!
    Me.Text15.Width = 10.417!
    '
    'ReportInfo1
    '
    Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
    Me.ReportInfo1.Height = 0.2!
    Me.ReportInfo1.Left = 0.08300018!
    Me.ReportInfo1.Name = "ReportInfo1"
    Me.ReportInfo1.Style = "text-align: right"
    Me.ReportInfo1.Top = 0.083!
    Me.ReportInfo1.Width = 10.417!
    '
    'Label1
    '
    Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label1.Height = 0.15!
    Me.Label1.HyperLink = Nothing
    Me.Label1.Left = 0.4170001!
    Me.Label1.Name = "Label1"
    Me.Label1.Style = ""
    Me.Label1.Text = "Document Number"
    Me.Label1.Top = 0.574!
    Me.Label1.Width = 1.031!
    '
    'Label2
    '
    Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label2.Height = 0.15!
    Me.Label2.HyperLink = Nothing
    Me.Label2.Left = 1.5!
    Me.Label2.Name = "Label2"
    Me.Label2.Style = ""
    Me.Label2.Text = "Date"
    Me.Label2.Top = 0.574!
    Me.Label2.Width = 0.9480003!
    '
    'Label3
    '
    Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label3.Height = 0.15!
    Me.Label3.HyperLink = Nothing
    Me.Label3.Left = 2.5!
    Me.Label3.Name = "Label3"
    Me.Label3.Style = ""
    Me.Label3.Text = "User Name"
    Me.Label3.Top = 0.574!
    Me.Label3.Width = 1.542!
    '
    'Label4
    '
    Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label4.Height = 0.15!
    Me.Label4.HyperLink = Nothing
    Me.Label4.Left = 4.083!
    Me.Label4.Name = "Label4"
    Me.Label4.Style = ""
    Me.Label4.Text = "Reference"
    Me.Label4.Top = 0.574!
    Me.Label4.Width = 1.791!
    '
    'Label5
    '
    Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label5.Height = 0.15!
    Me.Label5.HyperLink = Nothing
    Me.Label5.Left = 5.917001!
    Me.Label5.Name = "Label5"
    Me.Label5.Style = ""
    Me.Label5.Text = "Sales Person"
    Me.Label5.Top = 0.574!
    Me.Label5.Width = 1.542!
    '
    'Label6
    '
    Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label6.Height = 0.15!
    Me.Label6.HyperLink = Nothing
    Me.Label6.Left = 7.5!
    Me.Label6.Name = "Label6"
    Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
    Me.Label6.Text = "Amount Excl"
    Me.Label6.Top = 0.574!
    Me.Label6.Width = 1.042001!
    '
    'Label7
    '
    Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label7.Height = 0.15!
    Me.Label7.HyperLink = Nothing
    Me.Label7.Left = 8.583!
    Me.Label7.Name = "Label7"
    Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
    Me.Label7.Text = "VAT"
    Me.Label7.Top = 0.574!
    Me.Label7.Width = 0.865001!
    '
    'Label8
    '
    Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label8.Height = 0.15!
    Me.Label8.HyperLink = Nothing
    Me.Label8.Left = 9.499999!
    Me.Label8.Name = "Label8"
    Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
    Me.Label8.Text = "Amount Incl"
    Me.Label8.Top = 0.574!
    Me.Label8.Width = 1.000002!
    '
    'Section5
    '
    Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text10, Me.ReportInfo2})
    Me.Section5.Height = 0.283!
    Me.Section5.Name = "Section5"
    '
    'Text10
    '
    Me.Text10.DataField = "=param:ReportFooter"
    Me.Text10.Height = 0.1534722!
    Me.Text10.HyperLink = Nothing
    Me.Text10.Left = 0.08300018!
    Me.Text10.Name = "Text10"
    Me.Text10.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
    Me.Text10.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
    Me.Text10.Top = 0.083!
    Me.Text10.Width = 10.41733!
    '
    'ReportInfo2
    '
    Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
    Me.ReportInfo2.Height = 0.2!
    Me.ReportInfo2.Left = 0.083!
    Me.ReportInfo2.Name = "ReportInfo2"
    Me.ReportInfo2.Style = ""
    Me.ReportInfo2.Top = 0.083!
    Me.ReportInfo2.Width = 10.417!
    '
    'GroupHeaderSection1
    '
    Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text12})
    Me.GroupHeaderSection1.DataField = "strCNReasonCode"
    Me.GroupHeaderSection1.Height = 0.2!
    Me.GroupHeaderSection1.KeepTogether = True
    Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
    '
    'Text12
    '
    Me.Text12.DataField = "=""Reason: "" + strCNReasonCode"
    Me.Text12.Height = 0.15!
    Me.Text12.HyperLink = Nothing
    Me.Text12.Left = 0.083!
    Me.Text12.Name = "Text12"
    Me.Text12.Style = "color: Black; font-size: 8pt; text-align: left"
    Me.Text12.Text = "Reason: [strCNReasonCode]"
    Me.Text12.Top = 0.05!
    Me.Text12.Width = 10.417!
    '
    'GroupFooterSection1
    '
    Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofdecTotal1, Me.SumofdecVAT1, Me.SumofdecSubTotal1, Me.Text13})
    Me.GroupFooterSection1.Height = 0.3194444!
    Me.GroupFooterSection1.KeepTogether = True
    Me.GroupFooterSection1.Name = "GroupFooterSection1"
    '
    'SumofdecTotal1
    '
    Me.SumofdecTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SumofdecTotal1.CanGrow = False
    Me.SumofdecTotal1.DataField = "decTotal"
    Me.SumofdecTotal1.Height = 0.15!
    Me.SumofdecTotal1.Left = 9.5!
    Me.SumofdecTotal1.Name = "SumofdecTotal1"
    Me.SumofdecTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
    Me.SumofdecTotal1.SummaryGroup = "GroupHeaderSection1"
    Me.SumofdecTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
    Me.SumofdecTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SumofdecTotal1.Text = "Sum ({tblInvoiceDoc.decTotal}, {tblInvoiceDoc.strCNReasonCode})"
    Me.SumofdecTotal1.Top = 0.083!
    Me.SumofdecTotal1.Width = 1.0!
    '
    'SumofdecVAT1
    '
    Me.SumofdecVAT1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SumofdecVAT1.CanGrow = False
    Me.SumofdecVAT1.DataField = "decVAT"
    Me.SumofdecVAT1.Height = 0.15!
    Me.SumofdecVAT1.Left = 8.583!
    Me.SumofdecVAT1.Name = "SumofdecVAT1"
    Me.SumofdecVAT1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
    Me.SumofdecVAT1.SummaryGroup = "GroupHeaderSection1"
    Me.SumofdecVAT1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
    Me.SumofdecVAT1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SumofdecVAT1.Text = "Sum ({tblInvoiceDoc.decVAT}, {tblInvoiceDoc.strCNReasonCode})"
    Me.SumofdecVAT1.Top = 0.083!
    Me.SumofdecVAT1.Width = 0.865001!
    '
    'SumofdecSubTotal1
    '
    Me.SumofdecSubTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SumofdecSubTotal1.CanGrow = False
    Me.SumofdecSubTotal1.DataField = "decSubTotal"
    Me.SumofdecSubTotal1.Height = 0.15!
    Me.SumofdecSubTotal1.Left = 7.5!
    Me.SumofdecSubTotal1.Name = "SumofdecSubTotal1"
    Me.SumofdecSubTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
    Me.SumofdecSubTotal1.SummaryGroup = "GroupHeaderSection1"
    Me.SumofdecSubTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
    Me.SumofdecSubTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SumofdecSubTotal1.Text = "Sum ({tblInvoiceDoc.decSubTotal}, {tblInvoiceDoc.strCNReasonCode})"
    Me.SumofdecSubTotal1.Top = 0.08333334!
    Me.SumofdecSubTotal1.Width = 1.042!
    '
    'Text13
    '
    Me.Text13.DataField = "=""Total: "" + strCNReasonCode"
    Me.Text13.Height = 0.15!
    Me.Text13.HyperLink = Nothing
    Me.Text13.Left = 0.417!
    Me.Text13.Name = "Text13"
    Me.Text13.Style = "color: Black; font-size: 8pt; text-align: right"
    Me.Text13.Text = "Total: [strCNReasonCode]"
    Me.Text13.Top = 0.08333334!
    Me.Text13.Width = 7.042001!
    '
    'GroupHeaderSection2
    '
    Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrCustName1})
    Me.GroupHeaderSection2.DataField = "strCustName"
    Me.GroupHeaderSection2.Height = 0.2!
    Me.GroupHeaderSection2.KeepTogether = True
    Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
    '
    'GroupNamestrCustName1
    '
    Me.GroupNamestrCustName1.CanGrow = False
    Me.GroupNamestrCustName1.DataField = "strCustName"
    Me.GroupNamestrCustName1.Height = 0.15!
    Me.GroupNamestrCustName1.Left = 0.417!
    Me.GroupNamestrCustName1.Name = "GroupNamestrCustName1"
    Me.GroupNamestrCustName1.Style = "color: Black; font-size: 8pt; text-align: left"
    Me.GroupNamestrCustName1.Text = "GroupName strCustName"
    Me.GroupNamestrCustName1.Top = 0.05!
    Me.GroupNamestrCustName1.Width = 10.083!
    '
    'GroupFooterSection2
    '
    Me.GroupFooterSection2.Height = 0.1527778!
    Me.GroupFooterSection2.KeepTogether = True
    Me.GroupFooterSection2.Name = "GroupFooterSection2"
    Me.GroupFooterSection2.Visible = False
    '
    'DsCreditNoteReasons1
    '
    Me.DsCreditNoteReasons1.DataSetName = "dsCreditNoteReasons"
    Me.DsCreditNoteReasons1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
    'arCreditNoteReasons
    '
    Me.MasterReport = False
    Me.DataMember = "tblInvoiceDoc"
    Me.DataSource = Me.DsCreditNoteReasons1
    Me.PageSettings.DefaultPaperSize = False
    Me.PageSettings.Margins.Bottom = 0.1701389!
    Me.PageSettings.Margins.Left = 0.2034722!
    Me.PageSettings.Margins.Right = 0.2!
    Me.PageSettings.Margins.Top = 0.1666667!
    Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
    Me.PageSettings.PaperHeight = 11.0!
    Me.PageSettings.PaperWidth = 8.5!
    Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
    Me.PrintWidth = 10.59653!
    Me.Sections.Add(Me.Section1)
    Me.Sections.Add(Me.Section2)
    Me.Sections.Add(Me.GroupHeaderSection1)
    Me.Sections.Add(Me.GroupHeaderSection2)
    Me.Sections.Add(Me.Section3)
    Me.Sections.Add(Me.GroupFooterSection2)
    Me.Sections.Add(Me.GroupFooterSection1)
    Me.Sections.Add(Me.Section5)
    Me.Sections.Add(Me.Section4)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bl" &
            "ack; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Norm" &
            "al"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Headin" &
            "g2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Norm" &
            "al"))
    CType(Me.strInvDocID1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.strReference1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.decTotal1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.decSubTotal1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.decVAT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.strSalesName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofdecTotal2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofdecVAT2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofdecSubTotal2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofdecTotal1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofdecVAT1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SumofdecSubTotal1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GroupNamestrCustName1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DsCreditNoteReasons1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
  Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
  Private WithEvents strInvDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents dteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents strUserName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents strReference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents decTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents decSubTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents decVAT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents strSalesName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
  Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
  Private WithEvents SumofdecTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents SumofdecVAT2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents SumofdecSubTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
  Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
  Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
  Private WithEvents SumofdecTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents SumofdecVAT1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents SumofdecSubTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Private WithEvents GroupNamestrCustName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsCreditNoteReasons1 As dsCreditNoteReasons
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
