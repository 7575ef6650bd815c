Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arAssetRep
  Inherits GrapeCity.ActiveReports.SectionReport

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

	  'NOTE: The following procedure is required by the ActiveReports Designer
	  'It can be modified using the ActiveReports Designer.
	  'Do not modify it using the code editor.
	  Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	  Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
	  Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
  <Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
  Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetRep))
  Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
  Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail
  Me.txtdteRepairDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
  Me.txtstrCostCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
  Me.txtstrVendNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
  Me.txtstrInvPDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
  Me.txtdecCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
  Me.txtstrAddInfo1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
  Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
  Me.DsAssets1 = New Global.NorreLio.PalladiumEnterprise.dsAssets
  Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
  Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
  Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
  Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
  Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
  Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
  Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
  Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
  CType(Me.txtdteRepairDate1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.txtstrCostCode1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.txtstrVendNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.txtstrInvPDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.txtdecCost1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.txtstrAddInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
  CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
  '
  'PageHeader1
  '
  Me.PageHeader1.Height = 0.1145834!
  Me.PageHeader1.Name = "PageHeader1"
  '
  'Detail1
  '
  Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtdteRepairDate1, Me.txtstrCostCode1, Me.txtstrVendNumber1, Me.txtstrInvPDocID1, Me.txtdecCost1, Me.txtstrAddInfo1})
  Me.Detail1.Height = 0.15!
  Me.Detail1.Name = "Detail1"
  '
  'txtdteRepairDate1
  '
  Me.txtdteRepairDate1.DataField = "dteRepairDate"
  Me.txtdteRepairDate1.Height = 0.15!
  Me.txtdteRepairDate1.Left = 0.209!
  Me.txtdteRepairDate1.Name = "txtdteRepairDate1"
  Me.txtdteRepairDate1.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.txtdteRepairDate1.Text = "txtdteRepairDate1"
  Me.txtdteRepairDate1.Top = 0.023!
  Me.txtdteRepairDate1.Width = 1.0!
  '
  'txtstrCostCode1
  '
  Me.txtstrCostCode1.DataField = "strCostCode"
  Me.txtstrCostCode1.Height = 0.15!
  Me.txtstrCostCode1.Left = 1.336291!
  Me.txtstrCostCode1.Name = "txtstrCostCode1"
  Me.txtstrCostCode1.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.txtstrCostCode1.Text = "txtstrCostCode1"
  Me.txtstrCostCode1.Top = 0.023!
  Me.txtstrCostCode1.Width = 1.0!
  '
  'txtstrVendNumber1
  '
  Me.txtstrVendNumber1.DataField = "strVendNumber"
  Me.txtstrVendNumber1.Height = 0.15!
  Me.txtstrVendNumber1.Left = 2.471292!
  Me.txtstrVendNumber1.Name = "txtstrVendNumber1"
  Me.txtstrVendNumber1.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.txtstrVendNumber1.Text = "txtstrVendNumber1"
  Me.txtstrVendNumber1.Top = 0.023!
  Me.txtstrVendNumber1.Width = 1.0!
  '
  'txtstrInvPDocID1
  '
  Me.txtstrInvPDocID1.DataField = "strInvPDocID"
  Me.txtstrInvPDocID1.Height = 0.15!
  Me.txtstrInvPDocID1.Left = 3.622291!
  Me.txtstrInvPDocID1.Name = "txtstrInvPDocID1"
  Me.txtstrInvPDocID1.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.txtstrInvPDocID1.Text = "txtstrInvPDocID1"
  Me.txtstrInvPDocID1.Top = 0.023!
  Me.txtstrInvPDocID1.Width = 1.0!
  '
  'txtdecCost1
  '
  Me.txtdecCost1.DataField = "decCost"
  Me.txtdecCost1.Height = 0.15!
  Me.txtdecCost1.Left = 4.778291!
  Me.txtdecCost1.Name = "txtdecCost1"
  Me.txtdecCost1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
  Me.txtdecCost1.Text = "txtdecCost1"
  Me.txtdecCost1.Top = 0.023!
  Me.txtdecCost1.Width = 1.0!
  '
  'txtstrAddInfo1
  '
  Me.txtstrAddInfo1.DataField = "strAddInfo"
  Me.txtstrAddInfo1.Height = 0.15!
  Me.txtstrAddInfo1.Left = 5.945292!
  Me.txtstrAddInfo1.Name = "txtstrAddInfo1"
  Me.txtstrAddInfo1.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.txtstrAddInfo1.Text = "txtstrAddInfo1"
  Me.txtstrAddInfo1.Top = 0.023!
  Me.txtstrAddInfo1.Width = 1.459!
  '
  'PageFooter1
  '
  Me.PageFooter1.Height = 0.1041667!
  Me.PageFooter1.Name = "PageFooter1"
  '
  'DsAssets1
  '
  Me.DsAssets1.DataSetName = "dsAssets"
  Me.DsAssets1.EnforceConstraints = False
  Me.DsAssets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
  '
  'ReportHeader1
  '
  Me.ReportHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
  Me.ReportHeader1.Height = 0.3854167!
  Me.ReportHeader1.Name = "ReportHeader1"
  '
  'Label1
  '
  Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
  Me.Label1.Height = 0.15!
  Me.Label1.HyperLink = Nothing
  Me.Label1.Left = 0.209!
  Me.Label1.Name = "Label1"
  Me.Label1.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.Label1.Text = "Repair Date"
  Me.Label1.Top = 0.175!
  Me.Label1.Width = 1.0!
  '
  'Label2
  '
  Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
  Me.Label2.Height = 0.15!
  Me.Label2.HyperLink = Nothing
  Me.Label2.Left = 1.336291!
  Me.Label2.Name = "Label2"
  Me.Label2.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.Label2.Text = "Cost Code"
  Me.Label2.Top = 0.175!
  Me.Label2.Width = 1.0!
  '
  'Label3
  '
  Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
  Me.Label3.Height = 0.15!
  Me.Label3.HyperLink = Nothing
  Me.Label3.Left = 2.471292!
  Me.Label3.Name = "Label3"
  Me.Label3.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.Label3.Text = "Vendor Number"
  Me.Label3.Top = 0.175!
  Me.Label3.Width = 1.0!
  '
  'Label4
  '
  Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
  Me.Label4.Height = 0.15!
  Me.Label4.HyperLink = Nothing
  Me.Label4.Left = 3.622291!
  Me.Label4.Name = "Label4"
  Me.Label4.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.Label4.Text = "Document Number"
  Me.Label4.Top = 0.175!
  Me.Label4.Width = 1.0!
  '
  'Label5
  '
  Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
  Me.Label5.Height = 0.15!
  Me.Label5.HyperLink = Nothing
  Me.Label5.Left = 4.778291!
  Me.Label5.Name = "Label5"
  Me.Label5.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
  Me.Label5.Text = "Cost"
  Me.Label5.Top = 0.175!
  Me.Label5.Width = 1.0!
  '
  'Label6
  '
  Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
  Me.Label6.Height = 0.15!
  Me.Label6.HyperLink = Nothing
  Me.Label6.Left = 5.945292!
  Me.Label6.Name = "Label6"
  Me.Label6.Style = "font-size: 8pt; ddo-char-set: 1"
  Me.Label6.Text = "Additional Info"
  Me.Label6.Top = 0.175!
  Me.Label6.Width = 1.459!
  '
  'ReportFooter1
  '
  Me.ReportFooter1.Name = "ReportFooter1"
  '
  'arAssetRep
  '
  Me.MasterReport = False
  Me.DataMember = "tblAssetRepairs"
  Me.DataSource = Me.DsAssets1
  Me.PageSettings.PaperHeight = 11.0!
  Me.PageSettings.PaperWidth = 8.5!
  Me.PrintWidth = 7.614583!
  Me.Sections.Add(Me.ReportHeader1)
  Me.Sections.Add(Me.PageHeader1)
  Me.Sections.Add(Me.Detail1)
  Me.Sections.Add(Me.PageFooter1)
  Me.Sections.Add(Me.ReportFooter1)
  Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
              "al; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
  Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
  Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
              "lic", "Heading2", "Normal"))
  Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
  CType(Me.txtdteRepairDate1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.txtstrCostCode1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.txtstrVendNumber1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.txtstrInvPDocID1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.txtdecCost1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.txtstrAddInfo1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
  CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
  Friend WithEvents DsAssets1 As NorreLio.PalladiumEnterprise.dsAssets
  Friend WithEvents txtdteRepairDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtstrCostCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtstrVendNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtstrInvPDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtdecCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtstrAddInfo1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents ReportHeader1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
  Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
End Class
End Namespace
