Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvRepackaging
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvRepackaging))
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.txtstrPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtdecQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtdecWeight1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtdecTotalWeight1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtstrLocName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtstrDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtstrSerialNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DsInvRepack1 = New NorreLio.PalladiumEnterprise.dsInvRepack()
		Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtdteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.txtCoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.GroupHeader2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.txtbitOriginalItem1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtdecQty1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtdecWeight1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtdecTotalWeight1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtstrLocName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtstrDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtstrSerialNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsInvRepack1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtdteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtbitOriginalItem1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Section1
		'
		Me.Section1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtstrPartNumber1, Me.txtdecQty1, Me.txtdecWeight1, Me.txtdecTotalWeight1, Me.txtstrLocName1, Me.txtstrDesc1, Me.txtstrSerialNumber1})
		Me.Section1.Height = 0.4975833!
		Me.Section1.KeepTogether = True
		Me.Section1.Name = "Section1"
		'
		'txtstrPartNumber1
		'
		Me.txtstrPartNumber1.CanShrink = True
		Me.txtstrPartNumber1.DataField = "strPartNumber"
		Me.txtstrPartNumber1.Height = 0.2!
		Me.txtstrPartNumber1.Left = 0.583!
		Me.txtstrPartNumber1.Name = "txtstrPartNumber1"
		Me.txtstrPartNumber1.Style = "font-size: 8pt"
		Me.txtstrPartNumber1.Text = "txtstrPartNumber1"
		Me.txtstrPartNumber1.Top = 0!
		Me.txtstrPartNumber1.Width = 1.46!
		'
		'txtdecQty1
		'
		Me.txtdecQty1.CanShrink = True
		Me.txtdecQty1.DataField = "decQty"
		Me.txtdecQty1.Height = 0.2!
		Me.txtdecQty1.Left = 5.354!
		Me.txtdecQty1.Name = "txtdecQty1"
		Me.txtdecQty1.Style = "font-size: 8pt; text-align: right"
		Me.txtdecQty1.Text = "txtdecQty1"
		Me.txtdecQty1.Top = 0!
		Me.txtdecQty1.Width = 1.347!
		'
		'txtdecWeight1
		'
		Me.txtdecWeight1.CanShrink = True
		Me.txtdecWeight1.DataField = "decWeight"
		Me.txtdecWeight1.Height = 0.2!
		Me.txtdecWeight1.Left = 6.743001!
		Me.txtdecWeight1.Name = "txtdecWeight1"
		Me.txtdecWeight1.Style = "font-size: 8pt; text-align: right"
		Me.txtdecWeight1.Text = "txtdecWeight1"
		Me.txtdecWeight1.Top = 0!
		Me.txtdecWeight1.Width = 1.222!
		'
		'txtdecTotalWeight1
		'
		Me.txtdecTotalWeight1.CanShrink = True
		Me.txtdecTotalWeight1.DataField = "decTotalWeight"
		Me.txtdecTotalWeight1.Height = 0.2!
		Me.txtdecTotalWeight1.Left = 7.997!
		Me.txtdecTotalWeight1.Name = "txtdecTotalWeight1"
		Me.txtdecTotalWeight1.Style = "font-size: 8pt; text-align: right"
		Me.txtdecTotalWeight1.Text = "txtdecTotalWeight1"
		Me.txtdecTotalWeight1.Top = 0!
		Me.txtdecTotalWeight1.Width = 1.312!
		'
		'txtstrLocName1
		'
		Me.txtstrLocName1.DataField = "strLocName"
		Me.txtstrLocName1.Height = 0.2!
		Me.txtstrLocName1.Left = 2.083!
		Me.txtstrLocName1.Name = "txtstrLocName1"
		Me.txtstrLocName1.Style = "font-size: 8pt"
		Me.txtstrLocName1.Text = "txtstrLocName1"
		Me.txtstrLocName1.Top = 0!
		Me.txtstrLocName1.Width = 1.322!
		'
		'txtstrDesc1
		'
		Me.txtstrDesc1.DataField = "strDesc"
		Me.txtstrDesc1.Height = 0.2!
		Me.txtstrDesc1.Left = 3.467!
		Me.txtstrDesc1.Name = "txtstrDesc1"
		Me.txtstrDesc1.Style = "font-size: 8pt"
		Me.txtstrDesc1.Text = "txtstrDesc1"
		Me.txtstrDesc1.Top = 0!
		Me.txtstrDesc1.Width = 1.832!
		'
		'txtstrSerialNumber1
		'
		Me.txtstrSerialNumber1.DataField = "strSerialNumber"
		Me.txtstrSerialNumber1.Height = 0.2!
		Me.txtstrSerialNumber1.Left = 1.239!
		Me.txtstrSerialNumber1.Name = "txtstrSerialNumber1"
		Me.txtstrSerialNumber1.Style = "font-size: 8pt"
		Me.txtstrSerialNumber1.Text = "txtstrSerialNumber1"
		Me.txtstrSerialNumber1.Top = 0.258!
		Me.txtstrSerialNumber1.Width = 2.166!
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
		'DsInvRepack1
		'
		Me.DsInvRepack1.DataSetName = "dsInvRepack"
		Me.DsInvRepack1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		'
		'GroupHeader1
		'
		Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.TextBox9, Me.TextBox10, Me.TextBox11, Me.txtdteJournalDate1})
		Me.GroupHeader1.DataField = "strRepackDocID"
		Me.GroupHeader1.Height = 0.9695!
		Me.GroupHeader1.Name = "GroupHeader1"
		'
		'TextBox2
		'
		Me.TextBox2.DataField = "strComment"
		Me.TextBox2.Height = 0.1770833!
		Me.TextBox2.Left = 1.239!
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.Style = "font-size: 10pt; font-weight: bold"
		Me.TextBox2.Text = "Comment"
		Me.TextBox2.Top = 0.207!
		Me.TextBox2.Width = 4.059999!
		'
		'TextBox3
		'
		Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.TextBox3.Height = 0.2!
		Me.TextBox3.Left = 0.5950001!
		Me.TextBox3.Name = "TextBox3"
		Me.TextBox3.Style = "font-size: 8pt; font-style: normal; text-decoration: none"
		Me.TextBox3.Text = "Number"
		Me.TextBox3.Top = 0.707!
		Me.TextBox3.Width = 1.448!
		'
		'TextBox4
		'
		Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.TextBox4.Height = 0.2!
		Me.TextBox4.Left = 2.083!
		Me.TextBox4.Name = "TextBox4"
		Me.TextBox4.Style = "font-size: 8pt; font-style: normal; text-decoration: none"
		Me.TextBox4.Text = "Location"
		Me.TextBox4.Top = 0.707!
		Me.TextBox4.Width = 1.322!
		'
		'TextBox5
		'
		Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.TextBox5.Height = 0.2!
		Me.TextBox5.Left = 3.467!
		Me.TextBox5.Name = "TextBox5"
		Me.TextBox5.Style = "font-size: 8pt; font-style: normal; text-decoration: none"
		Me.TextBox5.Text = "Description"
		Me.TextBox5.Top = 0.707!
		Me.TextBox5.Width = 1.844!
		'
		'TextBox6
		'
		Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.TextBox6.Height = 0.2!
		Me.TextBox6.Left = 5.354!
		Me.TextBox6.Name = "TextBox6"
		Me.TextBox6.Style = "font-size: 8pt; font-style: normal; text-align: right; text-decoration: none"
		Me.TextBox6.Text = "Quantity"
		Me.TextBox6.Top = 0.707!
		Me.TextBox6.Width = 1.347!
		'
		'TextBox7
		'
		Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.TextBox7.Height = 0.2!
		Me.TextBox7.Left = 6.743!
		Me.TextBox7.Name = "TextBox7"
		Me.TextBox7.Style = "font-size: 8pt; font-style: normal; text-align: right; text-decoration: none"
		Me.TextBox7.Text = "Unit Weight"
		Me.TextBox7.Top = 0.707!
		Me.TextBox7.Width = 1.222!
		'
		'TextBox8
		'
		Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.TextBox8.Height = 0.2!
		Me.TextBox8.Left = 7.997!
		Me.TextBox8.Name = "TextBox8"
		Me.TextBox8.Style = "font-size: 8pt; font-style: normal; text-align: right; text-decoration: none"
		Me.TextBox8.Text = "Total Weight"
		Me.TextBox8.Top = 0.707!
		Me.TextBox8.Width = 1.312!
		'
		'TextBox9
		'
		Me.TextBox9.Height = 0.1875!
		Me.TextBox9.Left = 0.39625!
		Me.TextBox9.Name = "TextBox9"
		Me.TextBox9.Style = "font-size: 10pt; font-weight: bold"
		Me.TextBox9.Text = "Inventory Repackaging:"
		Me.TextBox9.Top = 0.0003333315!
		Me.TextBox9.Width = 1.64675!
		'
		'TextBox10
		'
		Me.TextBox10.Height = 0.1770833!
		Me.TextBox10.Left = 0.3959999!
		Me.TextBox10.Name = "TextBox10"
		Me.TextBox10.Style = "font-size: 10pt; font-weight: bold"
		Me.TextBox10.Text = "Comment:"
		Me.TextBox10.Top = 0.207!
		Me.TextBox10.Width = 0.8430002!
		'
		'TextBox11
		'
		Me.TextBox11.Height = 0.1875!
		Me.TextBox11.Left = 3.467!
		Me.TextBox11.Name = "TextBox11"
		Me.TextBox11.Style = "font-size: 10pt; font-weight: bold"
		Me.TextBox11.Text = "Date:"
		Me.TextBox11.Top = 0.007!
		Me.TextBox11.Width = 0.4579999!
		'
		'txtdteJournalDate1
		'
		Me.txtdteJournalDate1.DataField = "dteJournalDate"
		Me.txtdteJournalDate1.Height = 0.2!
		Me.txtdteJournalDate1.Left = 3.965!
		Me.txtdteJournalDate1.Name = "txtdteJournalDate1"
		Me.txtdteJournalDate1.OutputFormat = resources.GetString("txtdteJournalDate1.OutputFormat")
		Me.txtdteJournalDate1.Style = "font-weight: bold"
		Me.txtdteJournalDate1.Text = "txtdteJournalDate1"
		Me.txtdteJournalDate1.Top = 0!
		Me.txtdteJournalDate1.Width = 1.334!
		'
		'GroupFooter1
		'
		Me.GroupFooter1.Height = 0!
		Me.GroupFooter1.Name = "GroupFooter1"
		Me.GroupFooter1.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.After
		'
		'PageHeader1
		'
		Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtCoName1, Me.ReportInfo1})
		Me.PageHeader1.Height = 0.34375!
		Me.PageHeader1.Name = "PageHeader1"
		'
		'txtCoName1
		'
		Me.txtCoName1.DataField = "param:CoName"
		Me.txtCoName1.Height = 0.2!
		Me.txtCoName1.Left = 0.396!
		Me.txtCoName1.Name = "txtCoName1"
		Me.txtCoName1.Style = "font-size: 14pt; font-weight: bold"
		Me.txtCoName1.Text = "txtCoName1"
		Me.txtCoName1.Top = 0.05!
		Me.txtCoName1.Width = 8.925!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 0.3959999!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "font-size: 8pt; text-align: right"
		Me.ReportInfo1.Top = 0.05!
		Me.ReportInfo1.Width = 8.913!
		'
		'PageFooter1
		'
		Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
		Me.PageFooter1.Name = "PageFooter1"
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
		Me.ReportInfo2.Height = 0.2!
		Me.ReportInfo2.Left = 0.396!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
		Me.ReportInfo2.Top = 0!
		Me.ReportInfo2.Width = 8.925!
		'
		'Text14
		'
		Me.Text14.DataField = "param:ReportFooter"
		Me.Text14.Height = 0.1534722!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 0.3959999!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
			"t-align: right"
		Me.Text14.Text = "Powered by Contoso Solutions® - ©2017 (www.contoso.example)"
		Me.Text14.Top = 0!
		Me.Text14.Width = 8.913!
		'
		'GroupHeader2
		'
		Me.GroupHeader2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtbitOriginalItem1})
		Me.GroupHeader2.DataField = "bitOriginalItem"
		Me.GroupHeader2.GroupKeepTogether = GrapeCity.ActiveReports.SectionReportModel.GroupKeepTogether.All
		Me.GroupHeader2.KeepTogether = True
		Me.GroupHeader2.Name = "GroupHeader2"
		'
		'txtbitOriginalItem1
		'
		Me.txtbitOriginalItem1.DataField = "bitOriginalItem"
		Me.txtbitOriginalItem1.Height = 0.2!
		Me.txtbitOriginalItem1.Left = 0.396!
		Me.txtbitOriginalItem1.Name = "txtbitOriginalItem1"
		Me.txtbitOriginalItem1.Style = "font-weight: bold"
		Me.txtbitOriginalItem1.SummaryGroup = "GroupHeader2"
		Me.txtbitOriginalItem1.Text = "txtbitOriginalItem1"
		Me.txtbitOriginalItem1.Top = 0.05!
		Me.txtbitOriginalItem1.Width = 1.647!
		'
		'GroupFooter2
		'
		Me.GroupFooter2.Height = 0!
		Me.GroupFooter2.Name = "GroupFooter2"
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
		'TextBox1
		'
		Me.TextBox1.DataField = "strRepackDocID"
		Me.TextBox1.Height = 0.2!
		Me.TextBox1.Left = 2.083!
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.Style = "font-size: 10pt; font-weight: bold"
		Me.TextBox1.Text = "Document ID"
		Me.TextBox1.Top = 0.007!
		Me.TextBox1.Width = 1.322!
		'
		'arInvRepackaging
		'
		Me.MasterReport = False
		Me.DataMember = "InvRepackaging"
		Me.DataSource = Me.DsInvRepack1
		Me.PageSettings.DefaultPaperSize = False
		Me.PageSettings.Margins.Bottom = 0.2180556!
		Me.PageSettings.Margins.Left = 0.1625!
		Me.PageSettings.Margins.Right = 0.1569444!
		Me.PageSettings.Margins.Top = 0.1569444!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
		Me.PageSettings.PaperHeight = 11.0!
		Me.PageSettings.PaperWidth = 8.5!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
		Me.PrintWidth = 9.476001!
		Me.Sections.Add(Me.PageHeader1)
		Me.Sections.Add(Me.GroupHeader1)
		Me.Sections.Add(Me.GroupHeader2)
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.GroupFooter2)
		Me.Sections.Add(Me.GroupFooter1)
		Me.Sections.Add(Me.PageFooter1)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
					"l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-cha" &
					"r-set: 1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Headin" &
					"g1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Headi" &
					"ng2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Headin" &
					"g3", "Normal"))
		CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtdecQty1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtdecWeight1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtdecTotalWeight1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtstrLocName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtstrDesc1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtstrSerialNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsInvRepack1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtdteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCoName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtbitOriginalItem1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvRepack1 As NorreLio.PalladiumEnterprise.dsInvRepack
    Friend WithEvents txtstrPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecWeight1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecTotalWeight1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents GroupHeader2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents txtbitOriginalItem1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooter2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents txtCoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrLocName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrSerialNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents txtdteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
