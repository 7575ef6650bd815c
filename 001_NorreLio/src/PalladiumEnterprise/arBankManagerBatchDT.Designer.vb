Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arBankManagerBatchDT
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBankManagerBatchDT))
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTax = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label22 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.txtSumTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsBankManagerBatch1 = New NorreLio.PalladiumEnterprise.dsBankManagerBatch()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBankManagerBatch1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section1
        '
        Me.Section1.CanShrink = True
        Me.Section1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label18, Me.txtTotal, Me.txtTax, Me.txtValue, Me.Label11})
        Me.Section1.Height = 0.153!
        Me.Section1.KeepTogether = True
        Me.Section1.Name = "Section1"
        '
        'Label1
        '
        Me.Label1.DataField = "intLineNo"
        Me.Label1.Height = 0.153!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "color: Black; font-size: 8.25pt; text-align: left; white-space: nowrap; ddo-char" & _
    "-set: 0; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "ID"
        Me.Label1.Top = 0.0!
        Me.Label1.Width = 0.55!
        '
        'Label2
        '
        Me.Label2.DataField = "strDocumentType"
        Me.Label2.Height = 0.153!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.25!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mod" & _
    "e: nowrap"
        Me.Label2.Text = "Transaction Type"
        Me.Label2.Top = 0.0!
        Me.Label2.Width = 0.6!
        '
        'Label3
        '
        Me.Label3.DataField = "strCuVeGeInID"
        Me.Label3.Height = 0.153!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.9!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mod" & _
    "e: nowrap"
        Me.Label3.Text = "AccountName"
        Me.Label3.Top = 0.0!
        Me.Label3.Width = 1.18!
        '
        'Label4
        '
        Me.Label4.DataField = "strAccountDescription"
        Me.Label4.Height = 0.153!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.13!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mod" & _
    "e: nowrap"
        Me.Label4.Text = "Account Description"
        Me.Label4.Top = 0.0!
        Me.Label4.Width = 1.877!
        '
        'Label5
        '
        Me.Label5.DataField = "strLineComment"
        Me.Label5.Height = 0.153!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.065!
        Me.Label5.Name = "Label5"
        Me.Label5.ShrinkToFit = True
        Me.Label5.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-shrink-" & _
    "to-fit: true; ddo-wrap-mode: inherit"
        Me.Label5.Text = "Line Comment"
        Me.Label5.Top = 0.0!
        Me.Label5.Width = 2.615!
        '
        'Label18
        '
        Me.Label18.DataField = "strTaxCode"
        Me.Label18.Height = 0.153!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 8.740001!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-wrap-mo" & _
    "de: inherit"
        Me.Label18.Text = "Tax Code"
        Me.Label18.Top = 0.0!
        Me.Label18.Width = 0.5600004!
        '
        'txtTotal
        '
        Me.txtTotal.DataField = "decLineTotInc"
        Me.txtTotal.Height = 0.153!
        Me.txtTotal.Left = 10.25!
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Style = "color: Black; font-size: 8pt; font-weight: normal; text-align: right; text-decora" & _
    "tion: none; white-space: inherit; ddo-wrap-mode: inherit"
        Me.txtTotal.SummaryGroup = "GroupHeader1"
        Me.txtTotal.Text = "Total"
        Me.txtTotal.Top = 0.0!
        Me.txtTotal.Width = 0.96!
        '
        'txtTax
        '
        Me.txtTax.DataField = "decLineTaxAmt"
        Me.txtTax.Height = 0.153!
        Me.txtTax.Left = 9.35!
        Me.txtTax.Name = "txtTax"
        Me.txtTax.Style = "color: Black; font-size: 8pt; font-weight: normal; text-align: right; text-decora" & _
    "tion: none; white-space: inherit; ddo-wrap-mode: inherit"
        Me.txtTax.SummaryGroup = "GroupHeader1"
        Me.txtTax.Text = "Tax"
        Me.txtTax.Top = 0.0!
        Me.txtTax.Width = 0.8500004!
        '
        'txtValue
        '
        Me.txtValue.DataField = "decLineTotExc"
        Me.txtValue.Height = 0.153!
        Me.txtValue.Left = 7.73!
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Style = "color: Black; font-size: 8pt; font-weight: normal; text-align: right; text-decora" & _
    "tion: none; white-space: inherit; ddo-wrap-mode: inherit"
        Me.txtValue.SummaryGroup = "GroupHeader1"
        Me.txtValue.Text = "Value"
        Me.txtValue.Top = 0.0!
        Me.txtValue.Width = 0.96!
        '
        'Label11
        '
        Me.Label11.DataField = "dteJournalDate"
        Me.Label11.Height = 0.153!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 0.6!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mod" & _
    "e: nowrap"
        Me.Label11.Text = "Journal Date"
        Me.Label11.Top = 0.0!
        Me.Label11.Width = 0.6!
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
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label10, Me.Label8, Me.Label9, Me.Label7, Me.Label6, Me.Label21, Me.Label20, Me.Label22, Me.Label19, Me.Label12})
        Me.GroupHeader1.DataField = "strBMDocID"
        Me.GroupHeader1.Height = 0.1674167!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.RepeatStyle = GrapeCity.ActiveReports.SectionReportModel.RepeatStyle.All
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.0!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: left; text-deco" & _
    "ration: none; white-space: nowrap; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.Label10.Text = "Number"
        Me.Label10.Top = 0.0!
        Me.Label10.Width = 0.55!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 3.138!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: left; text-deco" & _
    "ration: none; white-space: nowrap; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Account Description"
        Me.Label8.Top = 0.0!
        Me.Label8.Width = 1.877!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 5.065!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: left; text-deco" & _
    "ration: none; white-space: nowrap; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.Label9.Text = "Line Comment"
        Me.Label9.Top = 0.0!
        Me.Label9.Width = 2.615!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 1.25!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: left; text-deco" & _
    "ration: none; white-space: nowrap; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Type"
        Me.Label7.Top = 0.0!
        Me.Label7.Width = 0.6!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 1.9!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: left; text-deco" & _
    "ration: none; white-space: nowrap; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Account Name"
        Me.Label6.Top = 0.0!
        Me.Label6.Width = 1.18!
        '
        'Label21
        '
        Me.Label21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label21.Height = 0.15!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 9.35!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: right; text-deco" & _
    "ration: none; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.Label21.Text = "Tax"
        Me.Label21.Top = 0.0!
        Me.Label21.Width = 0.85!
        '
        'Label20
        '
        Me.Label20.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label20.Height = 0.15!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 10.25!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: right; text-deco" & _
    "ration: none; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.Label20.Text = "Total"
        Me.Label20.Top = 0.0!
        Me.Label20.Width = 0.96!
        '
        'Label22
        '
        Me.Label22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label22.Height = 0.15!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 8.74!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: left; text-deco" & _
    "ration: none; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.Label22.Text = "Tax Code"
        Me.Label22.Top = 0.0!
        Me.Label22.Width = 0.56!
        '
        'Label19
        '
        Me.Label19.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label19.Height = 0.15!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 7.73!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: right; text-deco" & _
    "ration: none; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.Label19.Text = "Value"
        Me.Label19.Top = 0.0!
        Me.Label19.Width = 0.96!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 0.6!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "color: Black; font-size: 8.25pt; font-weight: normal; text-align: left; text-deco" & _
    "ration: none; white-space: nowrap; ddo-char-set: 0; ddo-wrap-mode: nowrap"
        Me.Label12.Text = "Date"
        Me.Label12.Top = 0.0!
        Me.Label12.Width = 0.6!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtSumTotal})
        Me.GroupFooter1.Height = 0.215!
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.After
        '
        'txtSumTotal
        '
        Me.txtSumTotal.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSumTotal.DataField = "decLineTotInc"
        Me.txtSumTotal.Height = 0.15!
        Me.txtSumTotal.Left = 10.25!
        Me.txtSumTotal.Name = "txtSumTotal"
        Me.txtSumTotal.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: right; text-deco" & _
    "ration: none; white-space: inherit; ddo-char-set: 0; ddo-wrap-mode: inherit"
        Me.txtSumTotal.SummaryGroup = "GroupHeader1"
        Me.txtSumTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.None
        Me.txtSumTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSumTotal.Text = "Sum Total"
        Me.txtSumTotal.Top = 0.028!
        Me.txtSumTotal.Width = 0.9599991!
        '
        'DsBankManagerBatch1
        '
        Me.DsBankManagerBatch1.DataSetName = "dsBankManagerBatch"
        Me.DsBankManagerBatch1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arBankManagerBatchDT
        '
        Me.MasterReport = False
        Me.DataMember = "tblBankManagerBatchDT"
        Me.DataSource = Me.DsBankManagerBatch1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2180556!
        Me.PageSettings.Margins.Left = 0.1625!
        Me.PageSettings.Margins.Right = 0.1569444!
        Me.PageSettings.Margins.Top = 0.22!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
        Me.PrintWidth = 11.332!
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" & _
            "-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: " & _
            "1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBankManagerBatch1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsBankManagerBatch1 As NorreLio.PalladiumEnterprise.dsBankManagerBatch
    Private WithEvents Label18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtSumTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTax As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtValue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
