Namespace Palladium.Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class arAssetDepreciationOnDateSR
    Inherits GrapeCity.ActiveReports.SectionReport

    'ActiveReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub 'Dispose

  Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
  Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
  Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
  'NOTE: The following procedure is required by the ActiveReports Designer
  'It can be modified using the ActiveReports Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetDepreciationOnDateSR))
    Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
    Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
    Me.txtdecOtherValue11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtdecOtherValue21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtdecOtherValue31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtdecOtherValue41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtdecOtherValue51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtAssetCode = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtAssetDescription = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
    Me.DsAssets1 = New Palladium.Reports.dsAssets()
    Me.lblDepreciationMethod2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblDepreciationMethod3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblDepreciationMethod4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.lblDepreciationMethod5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
    Me.lblDepreciationMethod1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
    Me.txtTotal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtDecOtherVal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtDecOtherVal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtDecOtherVal3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtDecOtherVal4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.txtDecOtherVal5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    CType(Me.txtdecOtherValue11, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtdecOtherValue21, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtdecOtherValue31, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtdecOtherValue41, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtdecOtherValue51, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtAssetCode, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtAssetDescription, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblDepreciationMethod2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblDepreciationMethod3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblDepreciationMethod4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblDepreciationMethod5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblDepreciationMethod1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDecOtherVal1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDecOtherVal2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDecOtherVal3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDecOtherVal4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDecOtherVal5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'PageHeader1
    '
    Me.PageHeader1.Height = 0.01041663!
    Me.PageHeader1.Name = "PageHeader1"
    '
    'Detail1
    '
    Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtdecOtherValue11, Me.txtdecOtherValue21, Me.txtdecOtherValue31, Me.txtdecOtherValue41, Me.txtdecOtherValue51, Me.txtAssetCode, Me.txtAssetDescription})
    Me.Detail1.Height = 0.162!
    Me.Detail1.Name = "Detail1"
    '
    'txtdecOtherValue11
    '
    Me.txtdecOtherValue11.DataField = "decOtherValue1"
    Me.txtdecOtherValue11.Height = 0.15!
    Me.txtdecOtherValue11.Left = 2.02!
    Me.txtdecOtherValue11.Name = "txtdecOtherValue11"
    Me.txtdecOtherValue11.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtdecOtherValue11.Text = "txtdecOtherValue11"
    Me.txtdecOtherValue11.Top = 0!
    Me.txtdecOtherValue11.Width = 1.1!
    '
    'txtdecOtherValue21
    '
    Me.txtdecOtherValue21.DataField = "decOtherValue2"
    Me.txtdecOtherValue21.Height = 0.15!
    Me.txtdecOtherValue21.Left = 3.2!
    Me.txtdecOtherValue21.Name = "txtdecOtherValue21"
    Me.txtdecOtherValue21.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtdecOtherValue21.Text = "txtdecOtherValue21"
    Me.txtdecOtherValue21.Top = 0!
    Me.txtdecOtherValue21.Width = 1.1!
    '
    'txtdecOtherValue31
    '
    Me.txtdecOtherValue31.DataField = "decOtherValue3"
    Me.txtdecOtherValue31.Height = 0.15!
    Me.txtdecOtherValue31.Left = 4.375!
    Me.txtdecOtherValue31.Name = "txtdecOtherValue31"
    Me.txtdecOtherValue31.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtdecOtherValue31.Text = "txtdecOtherValue31"
    Me.txtdecOtherValue31.Top = 0!
    Me.txtdecOtherValue31.Width = 1.1!
    '
    'txtdecOtherValue41
    '
    Me.txtdecOtherValue41.DataField = "decOtherValue4"
    Me.txtdecOtherValue41.Height = 0.15!
    Me.txtdecOtherValue41.Left = 5.562!
    Me.txtdecOtherValue41.Name = "txtdecOtherValue41"
    Me.txtdecOtherValue41.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtdecOtherValue41.Text = "txtdecOtherValue41"
    Me.txtdecOtherValue41.Top = 0!
    Me.txtdecOtherValue41.Width = 1.1!
    '
    'txtdecOtherValue51
    '
    Me.txtdecOtherValue51.DataField = "decOtherValue5"
    Me.txtdecOtherValue51.Height = 0.15!
    Me.txtdecOtherValue51.Left = 6.75!
    Me.txtdecOtherValue51.Name = "txtdecOtherValue51"
    Me.txtdecOtherValue51.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtdecOtherValue51.Text = "txtdecOtherValue51"
    Me.txtdecOtherValue51.Top = 0!
    Me.txtdecOtherValue51.Width = 1.1!
    '
    'txtAssetCode
    '
    Me.txtAssetCode.DataField = "strAssetCode"
    Me.txtAssetCode.Height = 0.15!
    Me.txtAssetCode.Left = 0!
    Me.txtAssetCode.Name = "txtAssetCode"
    Me.txtAssetCode.Style = "font-size: 8pt; text-align: left; ddo-char-set: 1"
    Me.txtAssetCode.Text = "txtAssetCode"
    Me.txtAssetCode.Top = 0!
    Me.txtAssetCode.Width = 0.8649999!
    '
    'txtAssetDescription
    '
    Me.txtAssetDescription.DataField = "strAsetDesc"
    Me.txtAssetDescription.Height = 0.15!
    Me.txtAssetDescription.Left = 0.929!
    Me.txtAssetDescription.Name = "txtAssetDescription"
    Me.txtAssetDescription.Style = "font-size: 8pt; text-align: left; ddo-char-set: 1"
    Me.txtAssetDescription.Text = "txtAssetDescription"
    Me.txtAssetDescription.Top = 0!
    Me.txtAssetDescription.Width = 1.029!
    '
    'PageFooter1
    '
    Me.PageFooter1.Height = 0.335!
    Me.PageFooter1.Name = "PageFooter1"
    '
    'DsAssets1
    '
    Me.DsAssets1.DataSetName = "dsAssets"
    Me.DsAssets1.EnforceConstraints = False
    Me.DsAssets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
    '
    'lblDepreciationMethod2
    '
    Me.lblDepreciationMethod2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.lblDepreciationMethod2.Height = 0.27!
    Me.lblDepreciationMethod2.HyperLink = Nothing
    Me.lblDepreciationMethod2.Left = 3.2!
    Me.lblDepreciationMethod2.Name = "lblDepreciationMethod2"
    Me.lblDepreciationMethod2.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.lblDepreciationMethod2.Text = "Depreciation Method 2"
    Me.lblDepreciationMethod2.Top = 0.02!
    Me.lblDepreciationMethod2.Width = 1.1!
    '
    'lblDepreciationMethod3
    '
    Me.lblDepreciationMethod3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.lblDepreciationMethod3.Height = 0.27!
    Me.lblDepreciationMethod3.HyperLink = Nothing
    Me.lblDepreciationMethod3.Left = 4.375!
    Me.lblDepreciationMethod3.Name = "lblDepreciationMethod3"
    Me.lblDepreciationMethod3.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.lblDepreciationMethod3.Text = "Depreciation Method 3"
    Me.lblDepreciationMethod3.Top = 0.02!
    Me.lblDepreciationMethod3.Width = 1.1!
    '
    'lblDepreciationMethod4
    '
    Me.lblDepreciationMethod4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.lblDepreciationMethod4.Height = 0.27!
    Me.lblDepreciationMethod4.HyperLink = Nothing
    Me.lblDepreciationMethod4.Left = 5.562!
    Me.lblDepreciationMethod4.Name = "lblDepreciationMethod4"
    Me.lblDepreciationMethod4.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.lblDepreciationMethod4.Text = "Depreciation Method 4"
    Me.lblDepreciationMethod4.Top = 0.02!
    Me.lblDepreciationMethod4.Width = 1.1!
    '
    'lblDepreciationMethod5
    '
    Me.lblDepreciationMethod5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.lblDepreciationMethod5.Height = 0.27!
    Me.lblDepreciationMethod5.HyperLink = Nothing
    Me.lblDepreciationMethod5.Left = 6.75!
    Me.lblDepreciationMethod5.Name = "lblDepreciationMethod5"
    Me.lblDepreciationMethod5.Style = "font-size: 8pt; text-align: right; vertical-align: top; white-space: inherit; dd" &
    "o-char-set: 1; ddo-wrap-mode: inherit"
    Me.lblDepreciationMethod5.Text = "Depreciation Method 5"
    Me.lblDepreciationMethod5.Top = 0.02!
    Me.lblDepreciationMethod5.Width = 1.1!
    '
    'ReportHeader1
    '
    Me.ReportHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblDepreciationMethod4, Me.lblDepreciationMethod3, Me.lblDepreciationMethod2, Me.lblDepreciationMethod1, Me.lblDepreciationMethod5, Me.Label1, Me.Label2})
    Me.ReportHeader1.Height = 0.295!
    Me.ReportHeader1.Name = "ReportHeader1"
    '
    'lblDepreciationMethod1
    '
    Me.lblDepreciationMethod1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.lblDepreciationMethod1.Height = 0.27!
    Me.lblDepreciationMethod1.HyperLink = Nothing
    Me.lblDepreciationMethod1.Left = 2.02!
    Me.lblDepreciationMethod1.Name = "lblDepreciationMethod1"
    Me.lblDepreciationMethod1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.lblDepreciationMethod1.Text = "Depreciation Method 1"
    Me.lblDepreciationMethod1.Top = 0.02!
    Me.lblDepreciationMethod1.Width = 1.1!
    '
    'Label1
    '
    Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label1.Height = 0.27!
    Me.Label1.HyperLink = Nothing
    Me.Label1.Left = 0!
    Me.Label1.Name = "Label1"
    Me.Label1.Style = "font-size: 8pt; text-align: left; text-justify: auto; ddo-char-set: 1"
    Me.Label1.Text = "Asset Code"
    Me.Label1.Top = 0.02!
    Me.Label1.Width = 0.8650001!
    '
    'Label2
    '
    Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label2.Height = 0.27!
    Me.Label2.HyperLink = Nothing
    Me.Label2.Left = 0.929!
    Me.Label2.Name = "Label2"
    Me.Label2.Style = "font-size: 8pt; text-align: left; text-justify: auto; ddo-char-set: 1"
    Me.Label2.Text = "Asset Description"
    Me.Label2.Top = 0.02!
    Me.Label2.Width = 1.029!
    '
    'ReportFooter1
    '
    Me.ReportFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtTotal, Me.txtDecOtherVal1, Me.txtDecOtherVal2, Me.txtDecOtherVal3, Me.txtDecOtherVal4, Me.txtDecOtherVal5})
    Me.ReportFooter1.Name = "ReportFooter1"
    '
    'txtTotal
    '
    Me.txtTotal.Height = 0.15!
    Me.txtTotal.Left = 0.929!
    Me.txtTotal.Name = "txtTotal"
    Me.txtTotal.Style = "font-size: 8pt; text-align: left; ddo-char-set: 1"
    Me.txtTotal.Text = "Total"
    Me.txtTotal.Top = 0.05!
    Me.txtTotal.Visible = False
    Me.txtTotal.Width = 1.029!
    '
    'txtDecOtherVal1
    '
    Me.txtDecOtherVal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.txtDecOtherVal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.txtDecOtherVal1.DataField = "decOtherValue1"
    Me.txtDecOtherVal1.Height = 0.15!
    Me.txtDecOtherVal1.Left = 2.02!
    Me.txtDecOtherVal1.Name = "txtDecOtherVal1"
    Me.txtDecOtherVal1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtDecOtherVal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.txtDecOtherVal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtDecOtherVal1.Text = "txtDecOtherVal1"
    Me.txtDecOtherVal1.Top = 0.05!
    Me.txtDecOtherVal1.Width = 1.1!
    '
    'txtDecOtherVal2
    '
    Me.txtDecOtherVal2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.txtDecOtherVal2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.txtDecOtherVal2.DataField = "decOtherValue2"
    Me.txtDecOtherVal2.Height = 0.15!
    Me.txtDecOtherVal2.Left = 3.2!
    Me.txtDecOtherVal2.Name = "txtDecOtherVal2"
    Me.txtDecOtherVal2.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtDecOtherVal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.txtDecOtherVal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtDecOtherVal2.Text = "txtDecOtherVal2"
    Me.txtDecOtherVal2.Top = 0.05!
    Me.txtDecOtherVal2.Width = 1.1!
    '
    'txtDecOtherVal3
    '
    Me.txtDecOtherVal3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.txtDecOtherVal3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.txtDecOtherVal3.DataField = "decOtherValue3"
    Me.txtDecOtherVal3.Height = 0.15!
    Me.txtDecOtherVal3.Left = 4.375!
    Me.txtDecOtherVal3.Name = "txtDecOtherVal3"
    Me.txtDecOtherVal3.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtDecOtherVal3.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.txtDecOtherVal3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtDecOtherVal3.Text = "txtDecOtherVal3"
    Me.txtDecOtherVal3.Top = 0.05!
    Me.txtDecOtherVal3.Width = 1.1!
    '
    'txtDecOtherVal4
    '
    Me.txtDecOtherVal4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.txtDecOtherVal4.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.txtDecOtherVal4.DataField = "decOtherValue4"
    Me.txtDecOtherVal4.Height = 0.15!
    Me.txtDecOtherVal4.Left = 5.562!
    Me.txtDecOtherVal4.Name = "txtDecOtherVal4"
    Me.txtDecOtherVal4.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtDecOtherVal4.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.txtDecOtherVal4.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtDecOtherVal4.Text = "txtDecOtherVal4"
    Me.txtDecOtherVal4.Top = 0.05!
    Me.txtDecOtherVal4.Width = 1.1!
    '
    'txtDecOtherVal5
    '
    Me.txtDecOtherVal5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.txtDecOtherVal5.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.txtDecOtherVal5.DataField = "decOtherValue5"
    Me.txtDecOtherVal5.Height = 0.15!
    Me.txtDecOtherVal5.Left = 6.75!
    Me.txtDecOtherVal5.Name = "txtDecOtherVal5"
    Me.txtDecOtherVal5.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
    Me.txtDecOtherVal5.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.txtDecOtherVal5.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtDecOtherVal5.Text = "txtDecOtherVal5"
    Me.txtDecOtherVal5.Top = 0.05!
    Me.txtDecOtherVal5.Width = 1.1!
    '
    'arAssetDepreciationOnDateSR
    '
    Me.MasterReport = False
    Me.DataMember = "tblDepreciationHistory"
    Me.DataSource = Me.DsAssets1
    Me.PageSettings.PaperHeight = 11.0!
    Me.PageSettings.PaperWidth = 8.5!
    Me.PrintWidth = 7.969245!
    Me.Sections.Add(Me.ReportHeader1)
    Me.Sections.Add(Me.PageHeader1)
    Me.Sections.Add(Me.Detail1)
    Me.Sections.Add(Me.PageFooter1)
    Me.Sections.Add(Me.ReportFooter1)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-s" &
            "ize: 10pt; color: Black; ddo-char-set: 204", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
    CType(Me.txtdecOtherValue11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtdecOtherValue21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtdecOtherValue31, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtdecOtherValue41, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtdecOtherValue51, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAssetCode, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAssetDescription, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblDepreciationMethod2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblDepreciationMethod3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblDepreciationMethod4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblDepreciationMethod5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblDepreciationMethod1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtTotal, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDecOtherVal1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDecOtherVal2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDecOtherVal3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDecOtherVal4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDecOtherVal5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub 'InitializeComponent

  Public WithEvents DsAssets1 As Palladium.Reports.dsAssets
  Friend WithEvents txtdecOtherValue11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtdecOtherValue21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtdecOtherValue31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtdecOtherValue41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents txtdecOtherValue51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents lblDepreciationMethod2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents lblDepreciationMethod3 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents lblDepreciationMethod4 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents lblDepreciationMethod5 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents ReportHeader1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
  Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
  Private WithEvents lblDepreciationMethod1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents txtAssetCode As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtAssetDescription As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtTotal As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtDecOtherVal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtDecOtherVal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtDecOtherVal3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtDecOtherVal4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents txtDecOtherVal5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
