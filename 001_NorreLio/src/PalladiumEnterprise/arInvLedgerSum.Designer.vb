Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvLedgerSum
    Inherits GrapeCity.ActiveReports.SectionReport

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

	''' <summary>
	'''  Required method for Designer support - do not modify
	'''  the contents of this method with the code editor.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvLedgerSum))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.OpenQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.QtyIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.QtyOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.OpenVal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.ValIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.ValOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.SumofBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
		Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DsInvLedgerSum1 = New dsInvLedgerSum()
		CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.OpenQty1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.QtyOut1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.OpenVal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ValIn1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ValOut1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsInvLedgerSum1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Section3
		'
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.Description1, Me.OpenQty1, Me.QtyIn1, Me.QtyOut1, Me.OnHand1, Me.OpenVal1, Me.ValIn1, Me.ValOut1, Me.Balance1})
		Me.Section3.Height = 0.15!
		Me.Section3.KeepTogether = True
		Me.Section3.Name = "Section3"
		'
		'PartNumber1
		'
		Me.PartNumber1.DataField = "PartNumber"
		Me.PartNumber1.Height = 0.15!
		Me.PartNumber1.Left = 0.15!
		Me.PartNumber1.Name = "PartNumber1"
		Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; dd" & _
	"o-char-set: 0"
		Me.PartNumber1.Text = "PartNumber"
		Me.PartNumber1.Top = 0.0!
		Me.PartNumber1.Width = 1.273!
		'
		'Description1
		'
		Me.Description1.DataField = "Description"
		Me.Description1.Height = 0.15!
		Me.Description1.Left = 1.473!
		Me.Description1.Name = "Description1"
		Me.Description1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; dd" & _
	"o-char-set: 0"
		Me.Description1.Text = "Description"
		Me.Description1.Top = 0.0!
		Me.Description1.Width = 2.797!
		'
		'OpenQty1
		'
		Me.OpenQty1.DataField = "OpenQty"
		Me.OpenQty1.Height = 0.15!
		Me.OpenQty1.Left = 4.32!
		Me.OpenQty1.Name = "OpenQty1"
		Me.OpenQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; dd" & _
	"o-char-set: 0"
		Me.OpenQty1.Text = "OpenQty"
		Me.OpenQty1.Top = 0.0!
		Me.OpenQty1.Width = 0.75!
		'
		'QtyIn1
		'
		Me.QtyIn1.DataField = "QtyIn"
		Me.QtyIn1.Height = 0.15!
		Me.QtyIn1.Left = 5.13!
		Me.QtyIn1.Name = "QtyIn1"
		Me.QtyIn1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; dd" & _
	"o-char-set: 0"
		Me.QtyIn1.Text = "QtyIn"
		Me.QtyIn1.Top = 0.0!
		Me.QtyIn1.Width = 0.75!
		'
		'QtyOut1
		'
		Me.QtyOut1.DataField = "QtyOut"
		Me.QtyOut1.Height = 0.15!
		Me.QtyOut1.Left = 5.93!
		Me.QtyOut1.Name = "QtyOut1"
		Me.QtyOut1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; dd" & _
	"o-char-set: 0"
		Me.QtyOut1.Text = "QtyOut"
		Me.QtyOut1.Top = 0.0!
		Me.QtyOut1.Width = 0.75!
		'
		'OnHand1
		'
		Me.OnHand1.DataField = "OnHand"
		Me.OnHand1.Height = 0.15!
		Me.OnHand1.Left = 6.73!
		Me.OnHand1.Name = "OnHand1"
		Me.OnHand1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; dd" & _
	"o-char-set: 0"
		Me.OnHand1.Text = "OnHand"
		Me.OnHand1.Top = 0.0!
		Me.OnHand1.Width = 0.75!
		'
		'OpenVal1
		'
		Me.OpenVal1.DataField = "OpenVal"
		Me.OpenVal1.Height = 0.15!
		Me.OpenVal1.Left = 7.53!
		Me.OpenVal1.Name = "OpenVal1"
		Me.OpenVal1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; dd" & _
	"o-char-set: 0"
		Me.OpenVal1.Text = "OpenVal"
		Me.OpenVal1.Top = 0.0!
		Me.OpenVal1.Width = 0.9!
		'
		'ValIn1
		'
		Me.ValIn1.DataField = "ValIn"
		Me.ValIn1.Height = 0.15!
		Me.ValIn1.Left = 8.47!
		Me.ValIn1.Name = "ValIn1"
		Me.ValIn1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; dd" & _
	"o-char-set: 0"
		Me.ValIn1.Text = "ValIn"
		Me.ValIn1.Top = 0.0!
		Me.ValIn1.Width = 0.9!
		'
		'ValOut1
		'
		Me.ValOut1.DataField = "ValOut"
		Me.ValOut1.Height = 0.15!
		Me.ValOut1.Left = 9.42!
		Me.ValOut1.Name = "ValOut1"
		Me.ValOut1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; dd" & _
	"o-char-set: 0"
		Me.ValOut1.Text = "ValOut"
		Me.ValOut1.Top = 0.0!
		Me.ValOut1.Width = 0.9!
		'
		'Balance1
		'
		Me.Balance1.DataField = "Balance"
		Me.Balance1.Height = 0.15!
		Me.Balance1.Left = 10.366!
		Me.Balance1.Name = "Balance1"
		Me.Balance1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; dd" & _
	"o-char-set: 0"
		Me.Balance1.Text = "Balance"
		Me.Balance1.Top = 0.0!
		Me.Balance1.Width = 0.9!
		'
		'Section1
		'
		Me.Section1.Height = 0.03819444!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = False
		'
		'Section4
		'
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofBalance1})
		Me.Section4.Height = 0.273!
		Me.Section4.KeepTogether = True
		Me.Section4.Name = "Section4"
		'
		'SumofBalance1
		'
		Me.SumofBalance1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
		Me.SumofBalance1.CanGrow = False
		Me.SumofBalance1.DataField = "Balance"
		Me.SumofBalance1.Height = 0.15!
		Me.SumofBalance1.Left = 10.366!
		Me.SumofBalance1.Name = "SumofBalance1"
		Me.SumofBalance1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; dd" & _
	"o-char-set: 0"
		Me.SumofBalance1.SummaryGroup = "Section1"
		Me.SumofBalance1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofBalance1.Text = "Sum ({tblInvLedger.Balance})"
		Me.SumofBalance1.Top = 0.08!
		Me.SumofBalance1.Width = 0.9!
		'
		'Section2
		'
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text12, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10})
		Me.Section2.Height = 0.7292501!
		Me.Section2.Name = "Section2"
		'
		'CoName1
		'
		Me.CoName1.CanGrow = False
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.2291667!
		Me.CoName1.Left = 0.08333334!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text" & _
	"-align: left"
		Me.CoName1.Text = "'= rpt.mpCoName"
		Me.CoName1.Top = 0.08333334!
		Me.CoName1.Width = 11.18267!
		'
		'Text12
		'
		Me.Text12.DataField = "=""Inventory Ledger Summary Report"" + param:StartDate + "" to "" + param:FinishDate " & _
	""
		Me.Text12.Height = 0.1534722!
		Me.Text12.HyperLink = Nothing
		Me.Text12.Left = 0.08333334!
		Me.Text12.Name = "Text12"
		Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
		Me.Text12.Text = "Inventory Ledger Summary Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
		Me.Text12.Top = 0.3333333!
		Me.Text12.Width = 11.18267!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 0.08300018!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
		Me.ReportInfo1.Top = 0.083!
		Me.ReportInfo1.Width = 11.183!
		'
		'Label1
		'
		Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label1.Height = 0.15!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.15!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "font-size: 6.75pt; ddo-char-set: 0"
		Me.Label1.Text = "Number"
		Me.Label1.Top = 0.55!
		Me.Label1.Width = 1.273!
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label2.Height = 0.15!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 1.473!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "font-size: 6.75pt; ddo-char-set: 0"
		Me.Label2.Text = "Description"
		Me.Label2.Top = 0.55!
		Me.Label2.Width = 2.797!
		'
		'Label3
		'
		Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label3.Height = 0.15!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 4.32!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
		Me.Label3.Text = "Open Qty"
		Me.Label3.Top = 0.55!
		Me.Label3.Width = 0.75!
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label4.Height = 0.15!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 5.13!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
		Me.Label4.Text = "Qty In"
		Me.Label4.Top = 0.55!
		Me.Label4.Width = 0.75!
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label5.Height = 0.15!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 5.93!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
		Me.Label5.Text = "Qty Out"
		Me.Label5.Top = 0.55!
		Me.Label5.Width = 0.75!
		'
		'Label6
		'
		Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label6.Height = 0.15!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 6.73!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
		Me.Label6.Text = "On Hand"
		Me.Label6.Top = 0.55!
		Me.Label6.Width = 0.75!
		'
		'Label7
		'
		Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label7.Height = 0.15!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 7.53!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
		Me.Label7.Text = "Open Value"
		Me.Label7.Top = 0.55!
		Me.Label7.Width = 0.9!
		'
		'Label8
		'
		Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label8.Height = 0.15!
		Me.Label8.HyperLink = Nothing
		Me.Label8.Left = 8.47!
		Me.Label8.Name = "Label8"
		Me.Label8.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
		Me.Label8.Text = "Value In"
		Me.Label8.Top = 0.55!
		Me.Label8.Width = 0.9!
		'
		'Label9
		'
		Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label9.Height = 0.15!
		Me.Label9.HyperLink = Nothing
		Me.Label9.Left = 9.42!
		Me.Label9.Name = "Label9"
		Me.Label9.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
		Me.Label9.Text = "Value Out"
		Me.Label9.Top = 0.55!
		Me.Label9.Width = 0.9!
		'
		'Label10
		'
		Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label10.Height = 0.15!
		Me.Label10.HyperLink = Nothing
		Me.Label10.Left = 10.366!
		Me.Label10.Name = "Label10"
		Me.Label10.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
		Me.Label10.Text = "Balance"
		Me.Label10.Top = 0.55!
		Me.Label10.Width = 0.9!
		'
		'Section5
		'
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
		Me.Section5.Height = 0.2625!
		Me.Section5.Name = "Section5"
		'
		'Text14
		'
		Me.Text14.DataField = "=param:ReportFooter"
		Me.Text14.Height = 0.18!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 0.08300018!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; te" & _
	"xt-align: right"
		Me.Text14.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.northwindsys.example)"
		Me.Text14.Top = 0.05!
		Me.Text14.Width = 11.18333!
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
		Me.ReportInfo2.Height = 0.18!
		Me.ReportInfo2.Left = 0.083!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = "font-size: 8pt; ddo-char-set: 1"
		Me.ReportInfo2.Top = 0.05!
		Me.ReportInfo2.Width = 11.183!
		'
		'GroupHeaderSection1
		'
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
		Me.GroupHeaderSection1.DataField = "Grouping"
		Me.GroupHeaderSection1.Height = 0.18!
		Me.GroupHeaderSection1.KeepTogether = True
		Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
		'
		'GroupNameGrouping1
		'
		Me.GroupNameGrouping1.CanGrow = False
		Me.GroupNameGrouping1.DataField = "Grouping"
		Me.GroupNameGrouping1.Height = 0.153!
		Me.GroupNameGrouping1.Left = 0.083!
		Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
		Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-size: 8.25pt; font-weight: bold; te" & _
	"xt-align: left; ddo-char-set: 0"
		Me.GroupNameGrouping1.Text = "GroupName Grouping"
		Me.GroupNameGrouping1.Top = 0.0!
		Me.GroupNameGrouping1.Width = 11.183!
		'
		'GroupFooterSection1
		'
		Me.GroupFooterSection1.Height = 0.05!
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
		'DsInvLedgerSum1
		'
		Me.DsInvLedgerSum1.DataSetName = "dsInvLedgerSum"
		Me.DsInvLedgerSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		'
		'arInvLedgerSum
		'
		Me.MasterReport = False
		Me.DataMember = "tblInvLedger"
		Me.DataSource = Me.DsInvLedgerSum1
		Me.PageSettings.DefaultPaperSize = False
		Me.PageSettings.Margins.Bottom = 0.1666667!
		Me.PageSettings.Margins.Left = 0.1666667!
		Me.PageSettings.Margins.Right = 0.1680555!
		Me.PageSettings.Margins.Top = 0.1680555!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.268056!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
		Me.PrintWidth = 11.35694!
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.Section2)
		Me.Sections.Add(Me.GroupHeaderSection1)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.GroupFooterSection1)
		Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-" & _
				"size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
		CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.OpenQty1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.QtyOut1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.OpenVal1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ValIn1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ValOut1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofBalance1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsInvLedgerSum1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
	End Sub
	Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents OpenQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents QtyIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents QtyOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents OpenVal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents ValIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents ValOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents SumofBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Friend WithEvents DsInvLedgerSum1 As dsInvLedgerSum
	Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
