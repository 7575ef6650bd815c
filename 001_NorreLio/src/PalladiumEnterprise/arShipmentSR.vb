' Lays out a shipment summary report that prints one row per record of the tblSummary table in a
' dsShipment dataset: part number, description and shipped quantity. The rows sit under a bold
' "SUMMARY" heading and three column labels in the group header. The report header, page header,
' page footer and report footer are hidden with zero height, so only the group and detail bands
' print, on A4 portrait. ReportStart picks the quantity format once from the DecimalPlaces
' parameter. Each detail Format then trims the quantity's decimals before that format renders it.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arShipmentSR
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Forwards to the base report; the class holds nothing of its own to release.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arShipmentSR))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ShippedQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsShipment1 = New NorreLio.PalladiumEnterprise.dsShipment()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShippedQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsShipment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDesc1, Me.ShippedQty1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "strPartNumber"
        Me.PartNumber1.DistinctField = ""
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.083!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.SummaryGroup = ""
        Me.PartNumber1.Text = "strPartNumber"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 1.65!
        '
        'PartDesc1
        '
        Me.PartDesc1.DataField = "strPartDesc"
        Me.PartDesc1.DistinctField = ""
        Me.PartDesc1.Height = 0.15!
        Me.PartDesc1.Left = 1.833!
        Me.PartDesc1.Name = "PartDesc1"
        Me.PartDesc1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.PartDesc1.SummaryGroup = ""
        Me.PartDesc1.Text = "strPartDesc"
        Me.PartDesc1.Top = 0.0!
        Me.PartDesc1.Width = 3.431!
        '
        'ShippedQty1
        '
        Me.ShippedQty1.CanGrow = False
        Me.ShippedQty1.DataField = "decShpQty"
        Me.ShippedQty1.DistinctField = ""
        Me.ShippedQty1.Height = 0.15!
        Me.ShippedQty1.Left = 5.364!
        Me.ShippedQty1.Name = "ShippedQty1"
        Me.ShippedQty1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.ShippedQty1.SummaryGroup = ""
        Me.ShippedQty1.Text = "decShpQty"
        Me.ShippedQty1.Top = 0.0!
        Me.ShippedQty1.Width = 1.0!
        '
        'ReportHeader
        '
        Me.Section1.Height = 0.0!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'ReportFooter
        '
        Me.Section4.Height = 0.0!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'PageHeader
        '
        Me.Section2.Height = 0.0!
        Me.Section2.Name = "Section2"
        Me.Section2.Visible = False
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.Height = 0.2!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 10.2pt; font-weight: bold; text-align: left; text-decora" &
    "tion: underline"
        Me.CoName1.Text = "SUMMARY"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 1.65!
        '
        'PageFooter
        '
        Me.Section5.Height = 0.0!
        Me.Section5.Name = "Section5"
        Me.Section5.Visible = False
        '
        'GroupHeader1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.CoName1})
        Me.GroupHeaderSection1.Height = 0.507!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupFooter1
        '
        Me.GroupFooterSection1.Height = 0.05!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'DsShipment1
        '
        Me.DsShipment1.DataSetName = "dsShipment"
        Me.DsShipment1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.316!
        Me.Label1.Width = 1.65!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.833!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.316!
        Me.Label2.Width = 3.431!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 5.364!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Shipped Qty"
        Me.Label3.Top = 0.316!
        Me.Label3.Width = 1.0!
        '
        'arShipmentSR
        '
        Me.MasterReport = False
        Me.DataMember = "tblSummary"
        Me.DataSource = Me.DsShipment1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1680555!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: B" &
            "lack; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Norm" &
            "al"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Headin" &
            "g2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Norm" &
            "al"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShippedQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsShipment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Friend parameters can be set by code in the same assembly before the report runs; of the
    ''' five, only DecimalPlaces is read by the handlers here.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Friend so a caller can fill it; InitializeComponent binds it as the DataSource with
    ''' DataMember tblSummary, which supplies the detail rows.
    ''' </summary>
    Friend WithEvents DsShipment1 As NorreLio.PalladiumEnterprise.dsShipment
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ShippedQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Label1 to Label3 share Left and Width with PartNumber1, PartDesc1 and ShippedQty1, so moving
    ''' a column means moving both to keep the headings aligned.
    ''' </summary>
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label

''' <summary>
''' Runs once before any row is formatted. Only a DecimalPlaces value equal to 2 gives two fixed
''' decimals. Any other value, including the default "0", gives whole numbers with thousands
''' separators.
''' </summary>
Private Sub arShipmentSR_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    ' With the default "0", this test fails and the Else format applies.
    If DecimalPlaces.Value = 2 Then
        ' For example, 1234.5 prints as 1,234.50.
        Me.ShippedQty1.OutputFormat = "#,##0.00"
    Else
        Me.ShippedQty1.OutputFormat = "#,##0"
    End If

End Sub

''' <summary>
''' Runs for each detail row, after ReportStart has set the output format.
''' </summary>
Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

    ' Picks the fewest decimals, up to three, that still hold the quantity exactly. For example,
    ' 12 stays 12, 12.50 becomes 12.5 and 12.25 stays 12.25.
    If Math.Round(Me.Fields("decShpQty").Value, 0) = Me.Fields("decShpQty").Value Then
        ' Assigning Value here sets what this row's quantity box prints in place of the raw field.
        Me.ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 0)
    ElseIf Math.Round(Me.Fields("decShpQty").Value, 1) = Me.Fields("decShpQty").Value Then
        Me.ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 1)
    ElseIf Math.Round(Me.Fields("decShpQty").Value, 2) = Me.Fields("decShpQty").Value Then
        ' For example, 3.75 rounds to 3.8 at one decimal, which differs, but matches at two, so
        ' 3.75 is kept.
        Me.ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 2)
    Else
        ' Values with more than three decimals are rounded to three using Math.Round's default
        ' round-half-to-even, so 0.0625 becomes 0.062.
        Me.ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 3)
    End If

End Sub

End Class
End Namespace
