Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvSynSumSRBin
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvSynSumSRBin))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.PartNumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.ShowSerialLot = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DsInvSynSumBin1 = New NorreLio.PalladiumEnterprise.dsInvSynSumBin
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.BinCode = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvSynSumBin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Name = "PageHeader1"
        Me.PageHeader1.Visible = False
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Description1, Me.Qty1})
        Me.Detail1.Height = 0.167!
        Me.Detail1.Name = "Detail1"
        '
        'Description1
        '
        Me.Description1.DataField = "SerialNumber"
        Me.Description1.Height = 0.1534722!
        Me.Description1.Left = 0.054!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8.25pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 3.694!
        '
        'Qty1
        '
        Me.Qty1.DataField = "decQty"
        Me.Qty1.Height = 0.1534722!
        Me.Qty1.Left = 4.048!
        Me.Qty1.Name = "Qty1"
        Me.Qty1.Style = "background-color: White; color: Black; font-size: 8.25pt; text-align: right"
        Me.Qty1.Text = "Qty"
        Me.Qty1.Top = 0!
        Me.Qty1.Width = 1.112!
        '
        'PageFooter1
        '
        Me.PageFooter1.Name = "PageFooter1"
        Me.PageFooter1.Visible = False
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
        'DsInvSynSumBin1
        '
        Me.DsInvSynSumBin1.DataSetName = "dsInvSynSumBin"
        Me.DsInvSynSumBin1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeader1
        '
        Me.GroupHeader1.DataField = "PartNumber"
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'BinCode
        '
        Me.BinCode.DefaultValue = ""
        Me.BinCode.Key = "BinCode"
        Me.BinCode.Prompt = Nothing
        Me.BinCode.PromptUser = True
        Me.BinCode.QueryCreated = False
        Me.BinCode.Tag = Nothing
        Me.BinCode.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arInvSynSumSRBin
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvSynSerialNumbers"
        Me.DataSource = Me.DsInvSynSumBin1
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.PartNumber, Me.ShowSerialLot, Me.BinCode})
        Me.PrintWidth = 5.854667!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
                    "nt-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: itali" & _
                    "c", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvSynSumBin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents PartNumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ShowSerialLot As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvSynSumBin1 As NorreLio.PalladiumEnterprise.dsInvSynSumBin
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents BinCode As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
