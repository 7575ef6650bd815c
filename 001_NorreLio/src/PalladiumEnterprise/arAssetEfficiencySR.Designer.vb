Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arAssetEfficiencySR
    Inherits GrapeCity.ActiveReports.SectionReport

    'Clean up any resources being used.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail

    'Required by the ActiveReports Designer
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetEfficiencySR))
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtintYear1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtintMonth1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtUsageUOM = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCostPerUnit = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrCostType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.unit = New GrapeCity.ActiveReports.Data.Field()
        Me.CostVSUsage = New GrapeCity.ActiveReports.Data.Field()
        Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.AssetCode = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Field1 = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.txtintYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtintMonth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsageUOM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCostPerUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrCostType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtintYear1, Me.txtintMonth1, Me.txtdecCost1, Me.txtdecTotal1, Me.txtUsageUOM, Me.txtCostPerUnit, Me.txtstrCostType1})
        Me.Detail1.Height = 0.164!
        Me.Detail1.Name = "Detail1"
        '
        'txtintYear1
        '
        Me.txtintYear1.DataField = "strAssetCode"
        Me.txtintYear1.Height = 0.15!
        Me.txtintYear1.Left = 0.03200018!
        Me.txtintYear1.Name = "txtintYear1"
        Me.txtintYear1.Style = "font-size: 8pt; white-space: nowrap; ddo-char-set: 1; ddo-wrap-mode: nowrap"
        Me.txtintYear1.Text = "txtAssetNumber"
        Me.txtintYear1.Top = 0.014!
        Me.txtintYear1.Width = 0.72!
        '
        'txtintMonth1
        '
        Me.txtintMonth1.DataField = "strAssetDesc"
        Me.txtintMonth1.Height = 0.15!
        Me.txtintMonth1.Left = 0.937!
        Me.txtintMonth1.Name = "txtintMonth1"
        Me.txtintMonth1.Style = "font-size: 8pt; white-space: nowrap; ddo-char-set: 1; ddo-wrap-mode: nowrap"
        Me.txtintMonth1.Text = "txtAssetName"
        Me.txtintMonth1.Top = 0.014!
        Me.txtintMonth1.Width = 0.9!
        '
        'txtdecCost1
        '
        Me.txtdecCost1.DataField = "decTotal"
        Me.txtdecCost1.Height = 0.15!
        Me.txtdecCost1.Left = 3.0!
        Me.txtdecCost1.Name = "txtdecCost1"
        Me.txtdecCost1.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wra" & _
    "p-mode: nowrap"
        Me.txtdecCost1.Text = "txtdecCost1"
        Me.txtdecCost1.Top = 0.014!
        Me.txtdecCost1.Width = 0.813!
        '
        'txtdecTotal1
        '
        Me.txtdecTotal1.DataField = "decUsageUOM"
        Me.txtdecTotal1.Height = 0.15!
        Me.txtdecTotal1.Left = 4.0!
        Me.txtdecTotal1.Name = "txtdecTotal1"
        Me.txtdecTotal1.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wra" & _
    "p-mode: nowrap"
        Me.txtdecTotal1.Text = "txtUsage"
        Me.txtdecTotal1.Top = 0.014!
        Me.txtdecTotal1.Width = 0.8129997!
        '
        'txtUsageUOM
        '
        Me.txtUsageUOM.DataField = "strUnit"
        Me.txtUsageUOM.Height = 0.15!
        Me.txtUsageUOM.Left = 5.0!
        Me.txtUsageUOM.Name = "txtUsageUOM"
        Me.txtUsageUOM.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wra" & _
    "p-mode: nowrap"
        Me.txtUsageUOM.Text = "txtUsageUOM"
        Me.txtUsageUOM.Top = 0.014!
        Me.txtUsageUOM.Width = 0.9369993!
        '
        'txtCostPerUnit
        '
        Me.txtCostPerUnit.DataField = "decCostPerUnit"
        Me.txtCostPerUnit.Height = 0.15!
        Me.txtCostPerUnit.Left = 6.125!
        Me.txtCostPerUnit.Name = "txtCostPerUnit"
        Me.txtCostPerUnit.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wra" & _
    "p-mode: nowrap"
        Me.txtCostPerUnit.Text = "txtCostPerUnit"
        Me.txtCostPerUnit.Top = 0.014!
        Me.txtCostPerUnit.Width = 0.875!
        '
        'txtstrCostType1
        '
        Me.txtstrCostType1.DataField = "strCostType"
        Me.txtstrCostType1.Height = 0.15!
        Me.txtstrCostType1.Left = 2.0!
        Me.txtstrCostType1.Name = "txtstrCostType1"
        Me.txtstrCostType1.Style = "font-size: 8pt; text-align: left; white-space: nowrap; ddo-char-set: 1; ddo-wrap" & _
    "-mode: nowrap"
        Me.txtstrCostType1.Text = "txtstrCostType"
        Me.txtstrCostType1.Top = 0.014!
        Me.txtstrCostType1.Width = 0.8!
        '
        'unit
        '
        Me.unit.DefaultValue = Nothing
        Me.unit.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.unit.Formula = Nothing
        Me.unit.Name = "unit"
        Me.unit.Tag = Nothing
        '
        'CostVSUsage
        '
        Me.CostVSUsage.DefaultValue = Nothing
        Me.CostVSUsage.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.CostVSUsage.Formula = "=(decCost>0)?decTotal/decCost:0"
        Me.CostVSUsage.Name = "CostVSUsage"
        Me.CostVSUsage.Tag = Nothing
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label6, Me.Label7, Me.Label5})
        Me.ReportHeader1.Height = 0.2104167!
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.03200018!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; white-space: nowrap; ddo-char-set: 1; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Asset Number"
        Me.Label1.Top = 0.05!
        Me.Label1.Width = 0.72!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.937!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; white-space: nowrap; ddo-char-set: 1; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Asset Name"
        Me.Label2.Top = 0.05!
        Me.Label2.Width = 0.9!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.0!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wrap" & _
    "-mode: nowrap"
        Me.Label3.Text = "Cost"
        Me.Label3.Top = 0.05!
        Me.Label3.Width = 0.813!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.0!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wrap" & _
    "-mode: nowrap"
        Me.Label4.Text = "Usage"
        Me.Label4.Top = 0.05!
        Me.Label4.Width = 0.8129997!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.0!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wrap" & _
    "-mode: nowrap"
        Me.Label6.Text = "Usage UOM"
        Me.Label6.Top = 0.05!
        Me.Label6.Width = 0.9369993!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.125!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 1; ddo-wrap" & _
    "-mode: nowrap"
        Me.Label7.Text = "Cost per Unit"
        Me.Label7.Top = 0.05!
        Me.Label7.Width = 0.875!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 2.0!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; white-space: nowrap; ddo-char-set: 1; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Cost Type"
        Me.Label5.Top = 0.05!
        Me.Label5.Width = 0.8!
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Height = 0.08333337!
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'AssetCode
        '
        Me.AssetCode.DefaultValue = ""
        Me.AssetCode.Key = "AssetCode"
        Me.AssetCode.Prompt = Nothing
        Me.AssetCode.PromptUser = False
        Me.AssetCode.QueryCreated = False
        Me.AssetCode.Tag = Nothing
        Me.AssetCode.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Field1
        '
        Me.Field1.DefaultValue = Nothing
        Me.Field1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.Field1.Formula = "=(decTotal>0)?decCost/decTotal:0"
        Me.Field1.Name = "Field1"
        Me.Field1.Tag = Nothing
        '
        'arAssetEfficiencySR
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.unit)
        Me.CalculatedFields.Add(Me.CostVSUsage)
        Me.CalculatedFields.Add(Me.Field1)
        Me.DataMember = "tblAssetEfficiency"
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.AssetCode})
        Me.PrintWidth = 7.375!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtintYear1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtintMonth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsageUOM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCostPerUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrCostType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents DsAssetEfficiency1 As NorreLio.PalladiumEnterprise.dsAssetEfficiency
    Friend WithEvents txtintYear1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtintMonth1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtUsageUOM As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCostPerUnit As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents unit As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents CostVSUsage As GrapeCity.ActiveReports.Data.Field
    Private WithEvents ReportHeader1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Friend WithEvents AssetCode As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Efficiency As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtstrCostType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
