Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvSynSumSR
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvSynSumSR))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Dimension1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Value1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ExpiryDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.DsInvSynSum1 = New dsInvSynSum()
        Me.PartNumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ShowSerialLot = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.LocName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dimension1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExpiryDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvSynSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Name = "PageHeader1"
        Me.PageHeader1.Visible = False
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Description1, Me.Dimension1, Me.Qty1, Me.Value1, Me.ExpiryDate1})
        Me.Detail1.Height = 0.1674722!
        Me.Detail1.Name = "Detail1"
        '
        'Description1
        '
        Me.Description1.CanGrow = False
        Me.Description1.DataField = "SerialNumber"
        Me.Description1.Height = 0.1534722!
        Me.Description1.Left = 0.054!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 2.635!
        '
        'Dimension1
        '
        Me.Dimension1.CanGrow = False
        Me.Dimension1.DataField = "Dimension"
        Me.Dimension1.Height = 0.1534722!
        Me.Dimension1.Left = 4.9!
        Me.Dimension1.Name = "Dimension1"
        Me.Dimension1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left"
        Me.Dimension1.Text = "Dimension"
        Me.Dimension1.Top = 0!
        Me.Dimension1.Width = 1.4!
        '
        'Qty1
        '
        Me.Qty1.CanGrow = False
        Me.Qty1.DataField = "decQty"
        Me.Qty1.Height = 0.1534722!
        Me.Qty1.Left = 3.88!
        Me.Qty1.Name = "Qty1"
        Me.Qty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right"
        Me.Qty1.Text = "Qty"
        Me.Qty1.Top = 0!
        Me.Qty1.Width = 0.9!
        '
        'Value1
        '
        Me.Value1.CanGrow = False
        Me.Value1.DataField = "Value"
        Me.Value1.DistinctField = ""
        Me.Value1.Height = 0.1534722!
        Me.Value1.Left = 6.413!
        Me.Value1.Name = "Value1"
        Me.Value1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right"
        Me.Value1.SummaryGroup = ""
        Me.Value1.Text = "Value"
        Me.Value1.Top = 0!
        Me.Value1.Width = 0.9!
        '
        'ExpiryDate1
        '
        Me.ExpiryDate1.CanGrow = False
        Me.ExpiryDate1.DataField = "ExpiryDate"
        Me.ExpiryDate1.DistinctField = ""
        Me.ExpiryDate1.Height = 0.1534722!
        Me.ExpiryDate1.Left = 2.83!
        Me.ExpiryDate1.Name = "ExpiryDate1"
        Me.ExpiryDate1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left"
        Me.ExpiryDate1.SummaryGroup = ""
        Me.ExpiryDate1.Text = "ExpiryDate"
        Me.ExpiryDate1.Top = 0!
        Me.ExpiryDate1.Width = 0.916!
        '
        'PageFooter1
        '
        Me.PageFooter1.Name = "PageFooter1"
        Me.PageFooter1.Visible = False
        '
        'DsInvSynSum1
        '
        Me.DsInvSynSum1.DataSetName = "dsInvSynSum"
        Me.DsInvSynSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PartNumber
        '
        Me.PartNumber.DefaultValue = ""
        Me.PartNumber.Key = "PartNumber"
        Me.PartNumber.Prompt = Nothing
        Me.PartNumber.PromptUser = False
        Me.PartNumber.QueryCreated = False
        Me.PartNumber.Tag = Nothing
        Me.PartNumber.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ShowSerialLot
        '
        Me.ShowSerialLot.DefaultValue = ""
        Me.ShowSerialLot.Key = "ShowSerialLot"
        Me.ShowSerialLot.Prompt = Nothing
        Me.ShowSerialLot.PromptUser = False
        Me.ShowSerialLot.QueryCreated = False
        Me.ShowSerialLot.Tag = Nothing
        Me.ShowSerialLot.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'LocName
        '
        Me.LocName.DefaultValue = ""
        Me.LocName.Key = "LocName"
        Me.LocName.Prompt = Nothing
        Me.LocName.PromptUser = False
        Me.LocName.QueryCreated = False
        Me.LocName.Tag = Nothing
        Me.LocName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arInvSynSumSR
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvSynSerialNumbers"
        Me.DataSource = Me.DsInvSynSum1
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.PartNumber, Me.ShowSerialLot, Me.LocName})
        Me.PrintWidth = 7.313!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dimension1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExpiryDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvSynSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents DsInvSynSum1 As dsInvSynSum
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Dimension1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents PartNumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ShowSerialLot As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents LocName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Value1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ExpiryDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
