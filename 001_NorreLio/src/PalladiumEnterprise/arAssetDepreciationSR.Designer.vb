Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Summary description for arAssetDepreciationSR.
'''</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arAssetDepreciationSR
    Inherits GrapeCity.ActiveReports.SectionReport
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    Public Sub New()
        MyBase.New()

        'This call is required by the ActiveReports Designer
        InitializeComponent()

    End Sub


    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetDepreciationSR))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.txtdteDepreciationDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecOtherValue11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecOtherValue21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecOtherValue31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecOtherValue41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecOtherValue51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.DsAssets1 = New NorreLio.PalladiumEnterprise.dsAssets
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblDepreciationMethod1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblDepreciationMethod2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblDepreciationMethod3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblDepreciationMethod4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lblDepreciationMethod5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        CType(Me.txtdteDepreciationDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOtherValue11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOtherValue21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOtherValue31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOtherValue41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOtherValue51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepreciationMethod1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepreciationMethod2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepreciationMethod3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepreciationMethod4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepreciationMethod5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Height = 0.01041663!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtdteDepreciationDate1, Me.txtdecOtherValue11, Me.txtdecOtherValue21, Me.txtdecOtherValue31, Me.txtdecOtherValue41, Me.txtdecOtherValue51})
        Me.Detail1.Height = 0.15!
        Me.Detail1.Name = "Detail1"
        '
        'txtdteDepreciationDate1
        '
        Me.txtdteDepreciationDate1.DataField = "dteDepreciationDate"
        Me.txtdteDepreciationDate1.Height = 0.15!
        Me.txtdteDepreciationDate1.Left = 0.063!
        Me.txtdteDepreciationDate1.Name = "txtdteDepreciationDate1"
        Me.txtdteDepreciationDate1.OutputFormat = resources.GetString("txtdteDepreciationDate1.OutputFormat")
        Me.txtdteDepreciationDate1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtdteDepreciationDate1.Text = "txtdteDepreciationDate1"
        Me.txtdteDepreciationDate1.Top = 0.012!
        Me.txtdteDepreciationDate1.Width = 0.625!
        '
        'txtdecOtherValue11
        '
        Me.txtdecOtherValue11.DataField = "decOtherValue1"
        Me.txtdecOtherValue11.Height = 0.15!
        Me.txtdecOtherValue11.Left = 1.167!
        Me.txtdecOtherValue11.Name = "txtdecOtherValue11"
        Me.txtdecOtherValue11.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtdecOtherValue11.Text = "txtdecOtherValue11"
        Me.txtdecOtherValue11.Top = 0.012!
        Me.txtdecOtherValue11.Width = 1.166!
        '
        'txtdecOtherValue21
        '
        Me.txtdecOtherValue21.DataField = "decOtherValue2"
        Me.txtdecOtherValue21.Height = 0.15!
        Me.txtdecOtherValue21.Left = 2.427!
        Me.txtdecOtherValue21.Name = "txtdecOtherValue21"
        Me.txtdecOtherValue21.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtdecOtherValue21.Text = "txtdecOtherValue21"
        Me.txtdecOtherValue21.Top = 0.01200005!
        Me.txtdecOtherValue21.Width = 1.166!
        '
        'txtdecOtherValue31
        '
        Me.txtdecOtherValue31.DataField = "decOtherValue3"
        Me.txtdecOtherValue31.Height = 0.15!
        Me.txtdecOtherValue31.Left = 3.677!
        Me.txtdecOtherValue31.Name = "txtdecOtherValue31"
        Me.txtdecOtherValue31.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtdecOtherValue31.Text = "txtdecOtherValue31"
        Me.txtdecOtherValue31.Top = 0.01200005!
        Me.txtdecOtherValue31.Width = 1.166!
        '
        'txtdecOtherValue41
        '
        Me.txtdecOtherValue41.DataField = "decOtherValue4"
        Me.txtdecOtherValue41.Height = 0.15!
        Me.txtdecOtherValue41.Left = 4.907!
        Me.txtdecOtherValue41.Name = "txtdecOtherValue41"
        Me.txtdecOtherValue41.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtdecOtherValue41.Text = "txtdecOtherValue41"
        Me.txtdecOtherValue41.Top = 0.01200005!
        Me.txtdecOtherValue41.Width = 1.166!
        '
        'txtdecOtherValue51
        '
        Me.txtdecOtherValue51.DataField = "decOtherValue5"
        Me.txtdecOtherValue51.Height = 0.15!
        Me.txtdecOtherValue51.Left = 6.193!
        Me.txtdecOtherValue51.Name = "txtdecOtherValue51"
        Me.txtdecOtherValue51.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtdecOtherValue51.Text = "txtdecOtherValue51"
        Me.txtdecOtherValue51.Top = 0.01200005!
        Me.txtdecOtherValue51.Width = 1.166!
        '
        'PageFooter1
        '
        Me.PageFooter1.Name = "PageFooter1"
        '
        'DsAssets1
        '
        Me.DsAssets1.DataSetName = "dsAssets"
        Me.DsAssets1.EnforceConstraints = False
        Me.DsAssets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.063!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label1.Text = "Depreciation Date"
        Me.Label1.Top = 0.02!
        Me.Label1.Width = 1.0!
        '
        'lblDepreciationMethod1
        '
        Me.lblDepreciationMethod1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblDepreciationMethod1.Height = 0.15!
        Me.lblDepreciationMethod1.HyperLink = Nothing
        Me.lblDepreciationMethod1.Left = 1.167!
        Me.lblDepreciationMethod1.Name = "lblDepreciationMethod1"
        Me.lblDepreciationMethod1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblDepreciationMethod1.Text = "Depreciation Method 1"
        Me.lblDepreciationMethod1.Top = 0.02!
        Me.lblDepreciationMethod1.Width = 1.166!
        '
        'lblDepreciationMethod2
        '
        Me.lblDepreciationMethod2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblDepreciationMethod2.Height = 0.15!
        Me.lblDepreciationMethod2.HyperLink = Nothing
        Me.lblDepreciationMethod2.Left = 2.427!
        Me.lblDepreciationMethod2.Name = "lblDepreciationMethod2"
        Me.lblDepreciationMethod2.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblDepreciationMethod2.Text = "Depreciation Method 2"
        Me.lblDepreciationMethod2.Top = 0.02!
        Me.lblDepreciationMethod2.Width = 1.166!
        '
        'lblDepreciationMethod3
        '
        Me.lblDepreciationMethod3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblDepreciationMethod3.Height = 0.15!
        Me.lblDepreciationMethod3.HyperLink = Nothing
        Me.lblDepreciationMethod3.Left = 3.677!
        Me.lblDepreciationMethod3.Name = "lblDepreciationMethod3"
        Me.lblDepreciationMethod3.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblDepreciationMethod3.Text = "Depreciation Method 3"
        Me.lblDepreciationMethod3.Top = 0.02!
        Me.lblDepreciationMethod3.Width = 1.166!
        '
        'lblDepreciationMethod4
        '
        Me.lblDepreciationMethod4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblDepreciationMethod4.Height = 0.15!
        Me.lblDepreciationMethod4.HyperLink = Nothing
        Me.lblDepreciationMethod4.Left = 4.907!
        Me.lblDepreciationMethod4.Name = "lblDepreciationMethod4"
        Me.lblDepreciationMethod4.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblDepreciationMethod4.Text = "Depreciation Method 4"
        Me.lblDepreciationMethod4.Top = 0.02!
        Me.lblDepreciationMethod4.Width = 1.166!
        '
        'lblDepreciationMethod5
        '
        Me.lblDepreciationMethod5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblDepreciationMethod5.Height = 0.15!
        Me.lblDepreciationMethod5.HyperLink = Nothing
        Me.lblDepreciationMethod5.Left = 6.193!
        Me.lblDepreciationMethod5.Name = "lblDepreciationMethod5"
        Me.lblDepreciationMethod5.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblDepreciationMethod5.Text = "Depreciation Method 5"
        Me.lblDepreciationMethod5.Top = 0.02!
        Me.lblDepreciationMethod5.Width = 1.166!
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.lblDepreciationMethod4, Me.lblDepreciationMethod3, Me.lblDepreciationMethod2, Me.lblDepreciationMethod1, Me.lblDepreciationMethod5})
        Me.ReportHeader1.Height = 0.15!
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'arAssetDepreciationSR
        '
        Me.MasterReport = False
        Me.DataMember = "tblDepreciationHistory"
        Me.DataSource = Me.DsAssets1
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.552083!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fon" & _
                    "t-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtdteDepreciationDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOtherValue11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOtherValue21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOtherValue31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOtherValue41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOtherValue51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepreciationMethod1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepreciationMethod2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepreciationMethod3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepreciationMethod4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepreciationMethod5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents DsAssets1 As NorreLio.PalladiumEnterprise.dsAssets
    Friend WithEvents txtdteDepreciationDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecOtherValue11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecOtherValue21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecOtherValue31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecOtherValue41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecOtherValue51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDepreciationMethod1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDepreciationMethod2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDepreciationMethod3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDepreciationMethod4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDepreciationMethod5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportHeader1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
End Class
End Namespace
