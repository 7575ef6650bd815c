Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arManJobStatusSR
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arManJobStatusSR))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Dimension1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.DsManJobStatus1 = New NorreLio.PalladiumEnterprise.dsManJobStatus()
        Me.PartNumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ShowSerialLot = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.JBDocID = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dimension1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsManJobStatus1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Name = "PageHeader1"
        Me.PageHeader1.Visible = False
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Description1, Me.Dimension1, Me.Qty1})
        Me.Detail1.Height = 0.156!
        Me.Detail1.Name = "Detail1"
        '
        'Description1
        '
        Me.Description1.DataField = "strSerialNumber"
        Me.Description1.Height = 0.15!
        Me.Description1.Left = 0.054!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.0!
        Me.Description1.Width = 3.694!
        '
        'Dimension1
        '
        Me.Dimension1.DataField = "strDimension"
        Me.Dimension1.Height = 0.15!
        Me.Dimension1.Left = 3.803!
        Me.Dimension1.Name = "Dimension1"
        Me.Dimension1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.Dimension1.Text = "Dimension"
        Me.Dimension1.Top = 0.0!
        Me.Dimension1.Width = 2.216!
        '
        'Qty1
        '
        Me.Qty1.DataField = "decQty"
        Me.Qty1.Height = 0.15!
        Me.Qty1.Left = 6.075!
        Me.Qty1.Name = "Qty1"
        Me.Qty1.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.Qty1.Text = "Qty"
        Me.Qty1.Top = 0.0!
        Me.Qty1.Width = 1.112!
        '
        'PageFooter1
        '
        Me.PageFooter1.Name = "PageFooter1"
        Me.PageFooter1.Visible = False
        '
        'DsManJobStatus1
        '
        Me.DsManJobStatus1.DataSetName = "dsManJobStatus"
        Me.DsManJobStatus1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'ShowSerialLot
        '
        Me.ShowSerialLot.DefaultValue = ""
        Me.ShowSerialLot.Key = "ShowSerialLot"
        Me.ShowSerialLot.Prompt = Nothing
        Me.ShowSerialLot.PromptUser = False
        Me.ShowSerialLot.QueryCreated = False
        Me.ShowSerialLot.Tag = Nothing
        Me.ShowSerialLot.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'JBDocID
        '
        Me.JBDocID.DefaultValue = ""
        Me.JBDocID.Key = "JBDocID"
        Me.JBDocID.Prompt = Nothing
        Me.JBDocID.PromptUser = False
        Me.JBDocID.QueryCreated = False
        Me.JBDocID.Tag = Nothing
        Me.JBDocID.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arManJobStatusSR
        '
        Me.MasterReport = False
        Me.DataMember = "tblManJobSerialNumbers"
        Me.DataSource = Me.DsManJobStatus1
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.PartNumber, Me.ShowSerialLot, Me.JBDocID})
        Me.PrintWidth = 7.313!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dimension1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsManJobStatus1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents DsManJobStatus1 As NorreLio.PalladiumEnterprise.dsManJobStatus
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Dimension1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents PartNumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ShowSerialLot As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents JBDocID As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
