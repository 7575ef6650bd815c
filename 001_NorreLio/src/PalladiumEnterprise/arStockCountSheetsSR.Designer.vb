Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Summary description for arStockCountSheetsSR.
'''</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arStockCountSheetsSR
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arStockCountSheetsSR))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Dimension1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.DsStockCount1 = New NorreLio.PalladiumEnterprise.dsStockCount()
        Me.PartNumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ShowQty = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dimension1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Name = "PageHeader1"
        Me.PageHeader1.Visible = False
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Description1, Me.Qty1, Me.Dimension1})
        Me.Detail1.Height = 0.1666667!
        Me.Detail1.Name = "Detail1"
        '
        'Description1
        '
        Me.Description1.DataField = "strSerialNumber"
        Me.Description1.Height = 0.1534722!
        Me.Description1.Left = 0.05400002!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8.25pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 4.132!
        '
        'Qty1
        '
        Me.Qty1.DataField = "decQty"
        Me.Qty1.Height = 0.1534722!
        Me.Qty1.Left = 6.513!
        Me.Qty1.Name = "Qty1"
        Me.Qty1.Style = "background-color: White; color: Black; font-size: 8.25pt; text-align: right"
        Me.Qty1.Text = "Qty"
        Me.Qty1.Top = 0.013!
        Me.Qty1.Width = 1.112!
        '
        'Dimension1
        '
        Me.Dimension1.DataField = "strDimension"
        Me.Dimension1.Height = 0.1534722!
        Me.Dimension1.Left = 4.241!
        Me.Dimension1.Name = "Dimension1"
        Me.Dimension1.Style = "background-color: White; color: Black; font-size: 8.25pt; text-align: left"
        Me.Dimension1.Text = "Dimension"
        Me.Dimension1.Top = 0!
        Me.Dimension1.Width = 2.216!
        '
        'PageFooter1
        '
        Me.PageFooter1.Name = "PageFooter1"
        Me.PageFooter1.Visible = False
        '
        'DsStockCount1
        '
        Me.DsStockCount1.DataSetName = "dsStockCount"
        Me.DsStockCount1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PartNumber
        '
        Me.PartNumber.DefaultValue = ""
        Me.PartNumber.Key = "PartNumber"
        Me.PartNumber.Prompt = Nothing
        Me.PartNumber.PromptUser = False
        Me.PartNumber.QueryCreated = False
        Me.PartNumber.Tag = Nothing
        Me.PartNumber.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'ShowQty
        '
        Me.ShowQty.DefaultValue = ""
        Me.ShowQty.Key = "ShowQty"
        Me.ShowQty.Prompt = Nothing
        Me.ShowQty.PromptUser = False
        Me.ShowQty.QueryCreated = False
        Me.ShowQty.Tag = Nothing
        Me.ShowQty.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arStockCountSheetsSR
        '
        Me.MasterReport = False
        Me.DataMember = "tblStockCountSerial"
        Me.DataSource = Me.DsStockCount1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.17!
        Me.PageSettings.Margins.Left = 0.17!
        Me.PageSettings.Margins.Right = 0.17!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.PartNumber, Me.ShowQty})
        Me.PrintWidth = 7.77125!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: nor" &
                    "mal; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dimension1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents DsStockCount1 As NorreLio.PalladiumEnterprise.dsStockCount
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents PartNumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents ShowQty As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Dimension1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
