Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class arInvLotNumMovement
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvLotNumMovement))
		Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.txtdteUpdatedDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtstrPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtstrDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtdecUnitWeight1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtstrLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtdecQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtdecWeight1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtstrDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.DsInvLotMovement1 = New NorreLio.PalladiumEnterprise.dsInvLotMovement()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.LotNumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.SumofQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofWeight1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		CType(Me.Label1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.CoName1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Text15,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label3,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label4,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label5,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label6,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label7,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label8,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label9,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label11,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtdteUpdatedDate1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtstrPartNumber1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtstrDesc1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtdecUnitWeight1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtstrLocation1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtdecQty1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtdecWeight1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtstrDocID1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.ReportInfo2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Text14,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.DsInvLotMovement1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.Label10,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.SumofQuantity1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.SumofWeight1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
		'
		'PageHeader1
		'
		Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.CoName1, Me.ReportInfo1, Me.Text15, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label11})
		Me.PageHeader1.Height = 1.010417!
		Me.PageHeader1.Name = "PageHeader1"
		'
		'Label1
		'
		Me.Label1.DataField = "=""Lot Number: "" + param:LotNumber"
		Me.Label1.Height = 0.1534722!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
		Me.Label1.Text = "Lot Number: [LotNumber]"
		Me.Label1.Top = 0.573!
		Me.Label1.Width = 7.688!
		'
		'CoName1
		'
		Me.CoName1.CanGrow = false
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.25!
		Me.CoName1.Left = 0!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _ 
    "align: left"
		Me.CoName1.Text = "'= rpt.mpCoName"
		Me.CoName1.Top = 0.083!
		Me.CoName1.Width = 7.688!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.1979167!
		Me.ReportInfo1.Left = 0!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
		Me.ReportInfo1.Top = 0.083!
		Me.ReportInfo1.Width = 7.687969!
		'
		'Text15
		'
		Me.Text15.DataField = "=""Lot Number Movement Report "" + param:StartDate + "" to "" + param:FinishDate"
		Me.Text15.Height = 0.1534722!
		Me.Text15.HyperLink = Nothing
		Me.Text15.Left = 0!
		Me.Text15.Name = "Text15"
		Me.Text15.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Text15.Text = "Lot Number Movement Report [StartDate] to [FinishDate]"
		Me.Text15.Top = 0.333!
		Me.Text15.Width = 7.688!
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label2.Height = 0.15!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 0.037!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = ""
		Me.Label2.Text = "Date"
		Me.Label2.Top = 0.809!
		Me.Label2.Width = 0.7500001!
		'
		'Label3
		'
		Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label3.Height = 0.15!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 0.837!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = ""
		Me.Label3.Text = "Document"
		Me.Label3.Top = 0.809!
		Me.Label3.Width = 1.059!
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label4.Height = 0.15!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 1.946!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = ""
		Me.Label4.Text = "Item Code"
		Me.Label4.Top = 0.809!
		Me.Label4.Width = 1.003!
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label5.Height = 0.15!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 2.969!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = ""
		Me.Label5.Text = "Item Description"
		Me.Label5.Top = 0.809!
		Me.Label5.Width = 1.352!
		'
		'Label6
		'
		Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label6.Height = 0.15!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 4.351!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "text-align: right"
		Me.Label6.Text = "Unit Weight"
		Me.Label6.Top = 0.809!
		Me.Label6.Width = 0.698!
		'
		'Label7
		'
		Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label7.Height = 0.15!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 5.099!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = ""
		Me.Label7.Text = "Location"
		Me.Label7.Top = 0.809!
		Me.Label7.Width = 0.9589996!
		'
		'Label8
		'
		Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label8.Height = 0.15!
		Me.Label8.HyperLink = Nothing
		Me.Label8.Left = 6.108!
		Me.Label8.Name = "Label8"
		Me.Label8.Style = "text-align: right"
		Me.Label8.Text = "Quantity"
		Me.Label8.Top = 0.809!
		Me.Label8.Width = 0.7360007!
		'
		'Label9
		'
		Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label9.Height = 0.15!
		Me.Label9.HyperLink = Nothing
		Me.Label9.Left = 6.886!
		Me.Label9.Name = "Label9"
		Me.Label9.Style = "text-align: right"
		Me.Label9.Text = "Weight"
		Me.Label9.Top = 0.809!
		Me.Label9.Width = 0.8019996!
		'
		'Label11
		'
		Me.Label11.DataField = "= param:dteExpiryDate"
		Me.Label11.Height = 0.1534722!
		Me.Label11.HyperLink = Nothing
		Me.Label11.Left = 1.572!
		Me.Label11.Name = "Label11"
		Me.Label11.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left"
		Me.Label11.Text = "[Expiry Date]"
		Me.Label11.Top = 0.573!
		Me.Label11.Width = 6.116!
		'
		'Detail1
		'
		Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtdteUpdatedDate1, Me.txtstrPartNumber1, Me.txtstrDesc1, Me.txtdecUnitWeight1, Me.txtstrLocation1, Me.txtdecQty1, Me.txtdecWeight1, Me.txtstrDocID1})
		Me.Detail1.Height = 0.16!
		Me.Detail1.Name = "Detail1"
		'
		'txtdteUpdatedDate1
		'
		Me.txtdteUpdatedDate1.CanGrow = false
		Me.txtdteUpdatedDate1.DataField = "dteUpdatedDate"
		Me.txtdteUpdatedDate1.Height = 0.15!
		Me.txtdteUpdatedDate1.Left = 0.037!
		Me.txtdteUpdatedDate1.Name = "txtdteUpdatedDate1"
		Me.txtdteUpdatedDate1.OutputFormat = resources.GetString("txtdteUpdatedDate1.OutputFormat")
		Me.txtdteUpdatedDate1.Text = "txtdteUpdatedDate1"
		Me.txtdteUpdatedDate1.Top = 0!
		Me.txtdteUpdatedDate1.Width = 0.75!
		'
		'txtstrPartNumber1
		'
		Me.txtstrPartNumber1.DataField = "strPartNumber"
		Me.txtstrPartNumber1.Height = 0.15!
		Me.txtstrPartNumber1.Left = 1.946!
		Me.txtstrPartNumber1.Name = "txtstrPartNumber1"
		Me.txtstrPartNumber1.Text = "txtstrPartNumber1"
		Me.txtstrPartNumber1.Top = 0!
		Me.txtstrPartNumber1.Width = 1.003!
		'
		'txtstrDesc1
		'
		Me.txtstrDesc1.DataField = "strDesc"
		Me.txtstrDesc1.Height = 0.15!
		Me.txtstrDesc1.Left = 2.969!
		Me.txtstrDesc1.Name = "txtstrDesc1"
		Me.txtstrDesc1.Text = "txtstrDesc1"
		Me.txtstrDesc1.Top = 0!
		Me.txtstrDesc1.Width = 1.352!
		'
		'txtdecUnitWeight1
		'
		Me.txtdecUnitWeight1.CanGrow = false
		Me.txtdecUnitWeight1.DataField = "decUnitWeight"
		Me.txtdecUnitWeight1.Height = 0.15!
		Me.txtdecUnitWeight1.Left = 4.351!
		Me.txtdecUnitWeight1.Name = "txtdecUnitWeight1"
		Me.txtdecUnitWeight1.Style = "text-align: right"
		Me.txtdecUnitWeight1.Text = "txtdecUnitWeight1"
		Me.txtdecUnitWeight1.Top = 0!
		Me.txtdecUnitWeight1.Width = 0.6980004!
		'
		'txtstrLocation1
		'
		Me.txtstrLocation1.CanGrow = false
		Me.txtstrLocation1.DataField = "strLocation"
		Me.txtstrLocation1.Height = 0.15!
		Me.txtstrLocation1.Left = 5.099!
		Me.txtstrLocation1.Name = "txtstrLocation1"
		Me.txtstrLocation1.Text = "txtstrLocation1"
		Me.txtstrLocation1.Top = 0!
		Me.txtstrLocation1.Width = 0.9590001!
		'
		'txtdecQty1
		'
		Me.txtdecQty1.CanGrow = false
		Me.txtdecQty1.DataField = "decQty"
		Me.txtdecQty1.Height = 0.15!
		Me.txtdecQty1.Left = 6.108!
		Me.txtdecQty1.Name = "txtdecQty1"
		Me.txtdecQty1.Style = "text-align: right"
		Me.txtdecQty1.Text = "txtdecQty1"
		Me.txtdecQty1.Top = 0!
		Me.txtdecQty1.Width = 0.7360007!
		'
		'txtdecWeight1
		'
		Me.txtdecWeight1.CanGrow = false
		Me.txtdecWeight1.DataField = "decWeight"
		Me.txtdecWeight1.Height = 0.15!
		Me.txtdecWeight1.Left = 6.886!
		Me.txtdecWeight1.Name = "txtdecWeight1"
		Me.txtdecWeight1.Style = "text-align: right"
		Me.txtdecWeight1.Text = "txtdecWeight1"
		Me.txtdecWeight1.Top = 0!
		Me.txtdecWeight1.Width = 0.8019996!
		'
		'txtstrDocID1
		'
		Me.txtstrDocID1.DataField = "strDocID"
		Me.txtstrDocID1.Height = 0.15!
		Me.txtstrDocID1.Left = 0.837!
		Me.txtstrDocID1.Name = "txtstrDocID1"
		Me.txtstrDocID1.Text = "txtstrDocID1"
		Me.txtstrDocID1.Top = 0!
		Me.txtstrDocID1.Width = 1.059!
		'
		'PageFooter1
		'
		Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
		Me.PageFooter1.Name = "PageFooter1"
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
		Me.ReportInfo2.Height = 0.153!
		Me.ReportInfo2.Left = 0!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = "font-size: 8.25pt"
		Me.ReportInfo2.Top = 0.05!
		Me.ReportInfo2.Width = 7.688!
		'
		'Text14
		'
		Me.Text14.DataField = "=param:ReportFooter"
		Me.Text14.Height = 0.1534722!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 0!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
		Me.Text14.Text = "Powered by Northwind Labs Inc® - ©2017 (www.northwindlabs.example)" & Global.Microsoft.VisualBasic.ChrW(10)
		Me.Text14.Top = 0.05000001!
		Me.Text14.Width = 7.687667!
		'
		'DsInvLotMovement1
		'
		Me.DsInvLotMovement1.DataSetName = "dsInvLotMovement"
		Me.DsInvLotMovement1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
		'ReportFooter
		'
		Me.ReportFooter.DefaultValue = ""
		Me.ReportFooter.Key = "ReportFooter"
		Me.ReportFooter.Prompt = Nothing
		Me.ReportFooter.PromptUser = false
		Me.ReportFooter.QueryCreated = false
		Me.ReportFooter.Tag = Nothing
		Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'StartDate
		'
		Me.StartDate.DefaultValue = ""
		Me.StartDate.Key = "StartDate"
		Me.StartDate.Prompt = Nothing
		Me.StartDate.PromptUser = false
		Me.StartDate.QueryCreated = false
		Me.StartDate.Tag = Nothing
		Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'FinishDate
		'
		Me.FinishDate.DefaultValue = ""
		Me.FinishDate.Key = "FinishDate"
		Me.FinishDate.Prompt = Nothing
		Me.FinishDate.PromptUser = false
		Me.FinishDate.QueryCreated = false
		Me.FinishDate.Tag = Nothing
		Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'LotNumber
		'
		Me.LotNumber.DefaultValue = ""
		Me.LotNumber.Key = "LotNumber"
		Me.LotNumber.Prompt = Nothing
		Me.LotNumber.PromptUser = false
		Me.LotNumber.QueryCreated = false
		Me.LotNumber.Tag = Nothing
		Me.LotNumber.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
		'
		'GroupHeader1
		'
		Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label10})
		Me.GroupHeader1.DataField = "intGroupBy"
		Me.GroupHeader1.Height = 0.1666667!
		Me.GroupHeader1.Name = "GroupHeader1"
		'
		'Label10
		'
		Me.Label10.Height = 0.16!
		Me.Label10.HyperLink = Nothing
		Me.Label10.Left = 0!
		Me.Label10.Name = "Label10"
		Me.Label10.Style = "font-size: 8.25pt; font-weight: bold"
		Me.Label10.Text = "Label10"
		Me.Label10.Top = 0!
		Me.Label10.Width = 7.688001!
		'
		'GroupFooter1
		'
		Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuantity1, Me.SumofWeight1})
		Me.GroupFooter1.Height = 0.2604167!
		Me.GroupFooter1.Name = "GroupFooter1"
		'
		'SumofQuantity1
		'
		Me.SumofQuantity1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofQuantity1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofQuantity1.CanGrow = false
		Me.SumofQuantity1.DataField = "decQty"
		Me.SumofQuantity1.Height = 0.15!
		Me.SumofQuantity1.Left = 6.108!
		Me.SumofQuantity1.Name = "SumofQuantity1"
		Me.SumofQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _ 
    "lign: right"
		Me.SumofQuantity1.SummaryGroup = "GroupHeader1"
		Me.SumofQuantity1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofQuantity1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofQuantity1.Text = "SumofQuantity1"
		Me.SumofQuantity1.Top = 0.05500001!
		Me.SumofQuantity1.Width = 0.7360001!
		'
		'SumofWeight1
		'
		Me.SumofWeight1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofWeight1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofWeight1.CanGrow = false
		Me.SumofWeight1.DataField = "decWeight"
		Me.SumofWeight1.Height = 0.15!
		Me.SumofWeight1.Left = 6.886!
		Me.SumofWeight1.Name = "SumofWeight1"
		Me.SumofWeight1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _ 
    "lign: right"
		Me.SumofWeight1.SummaryGroup = "GroupHeader1"
		Me.SumofWeight1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofWeight1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.SumofWeight1.Text = "SumofWeight1"
		Me.SumofWeight1.Top = 0.05500001!
		Me.SumofWeight1.Width = 0.802!
		'
		'arInvLotNumMovement
		'
		Me.MasterReport = false
		Me.DataMember = "tblLotNumberTracking"
		Me.DataSource = Me.DsInvLotMovement1
		Me.PageSettings.DefaultPaperSize = false
		Me.PageSettings.Margins.Bottom = 0.19!
		Me.PageSettings.Margins.Left = 0.24!
		Me.PageSettings.Margins.Right = 0.24!
		Me.PageSettings.Margins.Top = 0.17!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate, Me.LotNumber})
		Me.PrintWidth = 7.747918!
		Me.Sections.Add(Me.PageHeader1)
		Me.Sections.Add(Me.GroupHeader1)
		Me.Sections.Add(Me.Detail1)
		Me.Sections.Add(Me.GroupFooter1)
		Me.Sections.Add(Me.PageFooter1)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _ 
    "l; color: Black; ddo-char-set: 204; font-size: 8pt", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _ 
    "lic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.Label1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.CoName1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text15,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label3,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label4,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label5,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label6,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label7,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label8,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label9,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label11,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtdteUpdatedDate1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtstrPartNumber1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtstrDesc1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtdecUnitWeight1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtstrLocation1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtdecQty1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtdecWeight1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtstrDocID1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.ReportInfo2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Text14,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.DsInvLotMovement1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.Label10,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.SumofQuantity1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.SumofWeight1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me,System.ComponentModel.ISupportInitialize).EndInit

End Sub
    Friend WithEvents DsInvLotMovement1 As NorreLio.PalladiumEnterprise.dsInvLotMovement
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents LotNumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents txtdteUpdatedDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecUnitWeight1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecWeight1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofWeight1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
