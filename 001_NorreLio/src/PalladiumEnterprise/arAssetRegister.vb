' Prints a landscape asset register from the tblAssetRegister table of a dsAssetRegister dataset,
' with four string parameters feeding the header and footer text. The engine raises ReportStart
' once, before any section, and that handler fixes the number format of every amount box from the
' system currency-decimal setting. After that, each detail row raises Section3_Format, which
' derives the two closing amounts and adds them into the private accumulators. Each AssetType
' group ends with GroupFooterSection1_Format, which prints and clears the subtotal pair, and each
' page footer raises Section5_Format, which prints the grand pair. The accumulators are the only
' state shared between these handlers.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Section report for the fixed-asset register. It shows one detail row per asset and one group per
''' AssetType with subtotals, and puts the grand totals in the page footer. Most amount columns are
''' totalled through ActiveReports summary settings. Closing cost and closing depreciation are
''' summed by the Format handlers at the end of the class instead.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arAssetRegister
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Running totals for the columns computed in code. The subtotals are reset at each group
    ''' footer, and the grand totals only grow during a run.
    ''' </summary>
    Dim _closingCostSubTotal As Decimal = 0.0
    ''' <summary>
    ''' Grand accumulators start at zero only when the instance is built, and nothing in the class
    ''' sets them back, so their value depends on every detail row formatted by this instance.
    ''' </summary>
    Dim _closingCostGrandTotal As Decimal = 0.0
    Dim _closingDepreciationSubTotal As Decimal = 0.0
    Dim _closingDepreciaionGrandTotal As Decimal = 0.0
    Dim _openingNBVSubTotal As Decimal = 0.0
    Dim _openingNBVGrandTotal As Decimal = 0.0
    Dim _closingNBVSubTotal As Decimal = 0.0
    Dim _closingNBVGrandTotal As Decimal = 0.0

    ''' <summary>
    ''' InitializeComponent creates every section, control, parameter and the dataset, so it must
    ''' run before ReportStart or any Format handler touches those controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only forwards to the base report. The class adds no clean-up of its own for the controls or
    ''' the dataset.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#Region "ActiveReports Designer generated code"
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetRegister))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Asset = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtOpeningCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAdditions = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDisposals = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtOpeningAccumulatedDepreciation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDepreciation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDepreciationOnDisposals = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtField21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtField31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtClosingNBV = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtField11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Shape1 = New GrapeCity.ActiveReports.SectionReportModel.Shape()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalClosingCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalClosingDepreciation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalOpeningNBV = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalClosingNBV = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalOpeningCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalAdditions = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalDisposals = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalOpenAccDepre = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalDepreciation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtGrandTotalDepreOnDisposals = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrAssetType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.txtSubTotalOpeningCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalAdditions = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalDisposals = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalClosingCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalOpenAccuDepre = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalDepreciation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalDepreciationDisposals = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalClosingDepreciation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalOpeningNBV = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalClosingNBV = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsAssetRegister1 = New dsAssetRegister()
        Me.Field1 = New GrapeCity.ActiveReports.Data.Field()
        Me.Field2 = New GrapeCity.ActiveReports.Data.Field()
        Me.Field3 = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.Asset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOpeningCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdditions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisposals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOpeningAccumulatedDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDepreciationOnDisposals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtClosingNBV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalClosingCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalClosingDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalOpeningNBV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalClosingNBV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalOpeningCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalAdditions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalDisposals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalOpenAccDepre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrandTotalDepreOnDisposals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrAssetType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalOpeningCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalAdditions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalDisposals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalClosingCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalOpenAccuDepre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalDepreciationDisposals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalClosingDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalOpeningNBV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalClosingNBV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsAssetRegister1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Asset, Me.txtOpeningCost, Me.txtAdditions, Me.txtDisposals, Me.txtOpeningAccumulatedDepreciation, Me.txtDepreciation, Me.txtDepreciationOnDisposals, Me.txtField21, Me.txtField31, Me.txtClosingNBV, Me.txtField11})
        Me.Section3.Height = 0.226!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Asset
        '
        Me.Asset.DataField = "Asset"
        Me.Asset.Height = 0.2!
        Me.Asset.Left = 0.06!
        Me.Asset.Name = "Asset"
        Me.Asset.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Asset.Text = "Asset"
        Me.Asset.Top = 0.0!
        Me.Asset.Width = 0.7400001!
        '
        'txtOpeningCost
        '
        Me.txtOpeningCost.DataField = "OpeningCost"
        Me.txtOpeningCost.Height = 0.2!
        Me.txtOpeningCost.Left = 0.8340001!
        Me.txtOpeningCost.Name = "txtOpeningCost"
        Me.txtOpeningCost.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtOpeningCost.Text = "OpeningCost"
        Me.txtOpeningCost.Top = 0.0!
        Me.txtOpeningCost.Width = 1.07!
        '
        'txtAdditions
        '
        Me.txtAdditions.DataField = "Additions"
        Me.txtAdditions.Height = 0.2!
        Me.txtAdditions.Left = 1.959!
        Me.txtAdditions.Name = "txtAdditions"
        Me.txtAdditions.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtAdditions.Text = "Addititons"
        Me.txtAdditions.Top = 0.0!
        Me.txtAdditions.Width = 0.9169999!
        '
        'txtDisposals
        '
        Me.txtDisposals.DataField = "Disposals"
        Me.txtDisposals.Height = 0.2!
        Me.txtDisposals.Left = 2.942!
        Me.txtDisposals.Name = "txtDisposals"
        Me.txtDisposals.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtDisposals.Text = "Disposals"
        Me.txtDisposals.Top = 0.0!
        Me.txtDisposals.Width = 0.9230002!
        '
        'txtOpeningAccumulatedDepreciation
        '
        Me.txtOpeningAccumulatedDepreciation.DataField = "OpeningAccumulatedDepreciation"
        Me.txtOpeningAccumulatedDepreciation.Height = 0.2!
        Me.txtOpeningAccumulatedDepreciation.Left = 5.008!
        Me.txtOpeningAccumulatedDepreciation.Name = "txtOpeningAccumulatedDepreciation"
        Me.txtOpeningAccumulatedDepreciation.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtOpeningAccumulatedDepreciation.Text = "OpeningAccumulatedDepreciation"
        Me.txtOpeningAccumulatedDepreciation.Top = 0.0!
        Me.txtOpeningAccumulatedDepreciation.Width = 1.109!
        '
        'txtDepreciation
        '
        Me.txtDepreciation.DataField = "Depreciation"
        Me.txtDepreciation.Height = 0.2!
        Me.txtDepreciation.Left = 6.183!
        Me.txtDepreciation.Name = "txtDepreciation"
        Me.txtDepreciation.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtDepreciation.Text = "Depreciation"
        Me.txtDepreciation.Top = 0.0!
        Me.txtDepreciation.Width = 0.8599997!
        '
        'txtDepreciationOnDisposals
        '
        Me.txtDepreciationOnDisposals.DataField = "DepreciationOnDisposals"
        Me.txtDepreciationOnDisposals.Height = 0.2!
        Me.txtDepreciationOnDisposals.Left = 7.109!
        Me.txtDepreciationOnDisposals.Name = "txtDepreciationOnDisposals"
        Me.txtDepreciationOnDisposals.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtDepreciationOnDisposals.Text = "DepreciationOnDisposals"
        Me.txtDepreciationOnDisposals.Top = 0.0!
        Me.txtDepreciationOnDisposals.Width = 0.8979998!
        '
        'txtField21
        '
        Me.txtField21.DataField = "ClosingDepreciation"
        Me.txtField21.Height = 0.2!
        Me.txtField21.Left = 8.061001!
        Me.txtField21.Name = "txtField21"
        Me.txtField21.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtField21.Text = "Closing Depreciation"
        Me.txtField21.Top = 0.0!
        Me.txtField21.Width = 0.9160023!
        '
        'txtField31
        '
        Me.txtField31.DataField = "OpeningNBV"
        Me.txtField31.Height = 0.2!
        Me.txtField31.Left = 9.043!
        Me.txtField31.Name = "txtField31"
        Me.txtField31.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtField31.Text = "Opening NBV"
        Me.txtField31.Top = 0.0!
        Me.txtField31.Width = 0.78!
        '
        'txtClosingNBV
        '
        Me.txtClosingNBV.DataField = "ClosingNBV"
        Me.txtClosingNBV.Height = 0.2!
        Me.txtClosingNBV.Left = 9.866!
        Me.txtClosingNBV.Name = "txtClosingNBV"
        Me.txtClosingNBV.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtClosingNBV.Text = "Closing NBV"
        Me.txtClosingNBV.Top = 0.0!
        Me.txtClosingNBV.Width = 0.7800007!
        '
        'txtField11
        '
        Me.txtField11.Height = 0.2!
        Me.txtField11.Left = 3.92!
        Me.txtField11.Name = "txtField11"
        Me.txtField11.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtField11.Text = "Closing Cost"
        Me.txtField11.Top = 0.0!
        Me.txtField11.Width = 1.009!
        '
        'Section1
        '
        Me.Section1.Height = 0.21875!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1875!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Shape1, Me.CoName1, Me.Text6, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label9, Me.Label10, Me.Label11, Me.Label8, Me.Label12, Me.Label13, Me.Line1, Me.Line2, Me.Line3, Me.Label14})
        Me.Section2.Height = 1.417667!
        Me.Section2.Name = "Section2"
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.White
        Me.Shape1.Height = 0.4280001!
        Me.Shape1.Left = 0.021!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 0.425!
        Me.Shape1.Width = 10.625!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.0!
        Me.CoName1.Width = 6.03125!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Asset Register: Between  "" + param:StartDate + ""  to "" + param:FinishDate "
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.1666667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Asset Register: Between " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " and " & Global.Microsoft.VisualBasic.ChrW(10) & "{?EndDate}"
        Me.Text6.Top = 0.25!
        Me.Text6.Width = 4.166667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 8.975!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 1.671!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1809999!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.06!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 9pt; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Asset"
        Me.Label1.Top = 1.196!
        Me.Label1.Width = 0.7400001!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1809999!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.8340001!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 9pt; text-align: right; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Label2.Text = "Opening Cost"
        Me.Label2.Top = 1.196!
        Me.Label2.Width = 1.07!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1809999!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.942!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 9pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Disposals"
        Me.Label3.Top = 1.196!
        Me.Label3.Width = 0.9230002!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.483!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.008!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 9pt; text-align: right; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Label4.Text = "Opening Accumulated Depreciation"
        Me.Label4.Top = 0.8940001!
        Me.Label4.Width = 1.109!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1809999!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 6.183!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 9pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Depreciation"
        Me.Label5.Top = 1.196!
        Me.Label5.Width = 0.8599997!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.3469999!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 7.109!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 9pt; text-align: right; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Label6.Text = "Depreciation on Disposals"
        Me.Label6.Top = 1.03!
        Me.Label6.Width = 0.8979998!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.3469999!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 8.061001!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 9pt; text-align: right; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Label7.Text = "Closing Depreciation"
        Me.Label7.Top = 1.03!
        Me.Label7.Width = 0.9160023!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.1809999!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 1.959!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 9pt; text-align: right; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Label9.Text = "Additions"
        Me.Label9.Top = 1.196!
        Me.Label9.Width = 0.9169999!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.1809999!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 3.92!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 9pt; text-align: right; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Label10.Text = "Closing Cost"
        Me.Label10.Top = 1.196!
        Me.Label10.Width = 1.009!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.3469999!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 9.043!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 9.75pt; font-weight: normal; text-align: right; white-space: inherit;" &
    " ddo-wrap-mode: inherit"
        Me.Label11.Text = "Opening NBV"
        Me.Label11.Top = 1.03!
        Me.Label11.Width = 0.78!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.3469999!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 9.866!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 9.75pt; font-weight: normal; text-align: right; white-space: inherit;" &
    " ddo-wrap-mode: inherit"
        Me.Label8.Text = "Closing NBV"
        Me.Label8.Top = 1.03!
        Me.Label8.Width = 0.7800007!
        '
        'Label12
        '
        Me.Label12.Height = 0.201!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 2.573!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 12pt; font-weight: bold; text-decoration: none; white-space: inherit;" &
    " ddo-wrap-mode: inherit"
        Me.Label12.Text = "COST"
        Me.Label12.Top = 0.495!
        Me.Label12.Width = 0.5549999!
        '
        'Label13
        '
        Me.Label13.Height = 0.2010001!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 5.873!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 12pt; font-weight: bold; text-decoration: none; white-space: inherit;" &
    " ddo-wrap-mode: inherit"
        Me.Label13.Text = "Accumulated Depreciation"
        Me.Label13.Top = 0.495!
        Me.Label13.Width = 2.336!
        '
        'Line1
        '
        Me.Line1.Height = 0.423!
        Me.Line1.Left = 9.009001!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.429!
        Me.Line1.Width = 0.0!
        Me.Line1.X1 = 9.009001!
        Me.Line1.X2 = 9.009001!
        Me.Line1.Y1 = 0.429!
        Me.Line1.Y2 = 0.852!
        '
        'Line2
        '
        Me.Line2.Height = 0.423!
        Me.Line2.Left = 4.976!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.429!
        Me.Line2.Width = 0.0!
        Me.Line2.X1 = 4.976!
        Me.Line2.X2 = 4.976!
        Me.Line2.Y1 = 0.429!
        Me.Line2.Y2 = 0.852!
        '
        'Line3
        '
        Me.Line3.Height = 0.423!
        Me.Line3.Left = 0.8150001!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.435!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 0.8150001!
        Me.Line3.X2 = 0.8150001!
        Me.Line3.Y1 = 0.435!
        Me.Line3.Y2 = 0.858!
        '
        'Label14
        '
        Me.Label14.Height = 0.201!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 9.364!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 12pt; font-weight: bold; text-decoration: none; white-space: inherit;" &
    " ddo-wrap-mode: inherit"
        Me.Label14.Text = "Book Value"
        Me.Label14.Top = 0.495!
        Me.Label14.Width = 0.993!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2, Me.TextBox1, Me.txtGrandTotalClosingCost, Me.txtGrandTotalClosingDepreciation, Me.txtGrandTotalOpeningNBV, Me.txtGrandTotalClosingNBV, Me.txtGrandTotalOpeningCost, Me.txtGrandTotalAdditions, Me.txtGrandTotalDisposals, Me.txtGrandTotalOpenAccDepre, Me.txtGrandTotalDepreciation, Me.txtGrandTotalDepreOnDisposals})
        Me.Section5.Height = 0.6250001!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 6.73!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.36!
        Me.Text14.Width = 3.916!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.06200052!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.36!
        Me.ReportInfo2.Width = 2.551969!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.2!
        Me.TextBox1.Left = 0.06299976!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox1.Text = "Grand Total"
        Me.TextBox1.Top = 0.05599999!
        Me.TextBox1.Width = 0.74!
        '
        'txtGrandTotalClosingCost
        '
        Me.txtGrandTotalClosingCost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalClosingCost.Height = 0.2!
        Me.txtGrandTotalClosingCost.Left = 3.92!
        Me.txtGrandTotalClosingCost.Name = "txtGrandTotalClosingCost"
        Me.txtGrandTotalClosingCost.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalClosingCost.Text = "GrandTotal ClosingCost"
        Me.txtGrandTotalClosingCost.Top = 0.05599999!
        Me.txtGrandTotalClosingCost.Width = 1.009!
        '
        'txtGrandTotalClosingDepreciation
        '
        Me.txtGrandTotalClosingDepreciation.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalClosingDepreciation.Height = 0.2!
        Me.txtGrandTotalClosingDepreciation.Left = 8.061001!
        Me.txtGrandTotalClosingDepreciation.Name = "txtGrandTotalClosingDepreciation"
        Me.txtGrandTotalClosingDepreciation.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalClosingDepreciation.Text = "GrandTotal ClosingCost"
        Me.txtGrandTotalClosingDepreciation.Top = 0.05599999!
        Me.txtGrandTotalClosingDepreciation.Width = 0.9160023!
        '
        'txtGrandTotalOpeningNBV
        '
        Me.txtGrandTotalOpeningNBV.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalOpeningNBV.DataField = "OpeningNBV"
        Me.txtGrandTotalOpeningNBV.Height = 0.2!
        Me.txtGrandTotalOpeningNBV.Left = 9.043!
        Me.txtGrandTotalOpeningNBV.Name = "txtGrandTotalOpeningNBV"
        Me.txtGrandTotalOpeningNBV.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalOpeningNBV.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalOpeningNBV.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalOpeningNBV.Text = "GrandTotal ClosingCost"
        Me.txtGrandTotalOpeningNBV.Top = 0.05599999!
        Me.txtGrandTotalOpeningNBV.Width = 0.78!
        '
        'txtGrandTotalClosingNBV
        '
        Me.txtGrandTotalClosingNBV.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalClosingNBV.DataField = "ClosingNBV"
        Me.txtGrandTotalClosingNBV.Height = 0.2!
        Me.txtGrandTotalClosingNBV.Left = 9.866!
        Me.txtGrandTotalClosingNBV.Name = "txtGrandTotalClosingNBV"
        Me.txtGrandTotalClosingNBV.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalClosingNBV.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalClosingNBV.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalClosingNBV.Text = "GrandTotal ClosingCost"
        Me.txtGrandTotalClosingNBV.Top = 0.056!
        Me.txtGrandTotalClosingNBV.Width = 0.78!
        '
        'txtGrandTotalOpeningCost
        '
        Me.txtGrandTotalOpeningCost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalOpeningCost.DataField = "OpeningCost"
        Me.txtGrandTotalOpeningCost.Height = 0.2!
        Me.txtGrandTotalOpeningCost.Left = 0.8340001!
        Me.txtGrandTotalOpeningCost.Name = "txtGrandTotalOpeningCost"
        Me.txtGrandTotalOpeningCost.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalOpeningCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalOpeningCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalOpeningCost.Text = "GrandTotal(OpeningCost)"
        Me.txtGrandTotalOpeningCost.Top = 0.05599999!
        Me.txtGrandTotalOpeningCost.Width = 1.07!
        '
        'txtGrandTotalAdditions
        '
        Me.txtGrandTotalAdditions.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalAdditions.DataField = "Additions"
        Me.txtGrandTotalAdditions.Height = 0.2!
        Me.txtGrandTotalAdditions.Left = 1.959!
        Me.txtGrandTotalAdditions.Name = "txtGrandTotalAdditions"
        Me.txtGrandTotalAdditions.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalAdditions.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalAdditions.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalAdditions.Text = "GrandTotal(Additions)"
        Me.txtGrandTotalAdditions.Top = 0.05599999!
        Me.txtGrandTotalAdditions.Width = 0.9169999!
        '
        'txtGrandTotalDisposals
        '
        Me.txtGrandTotalDisposals.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalDisposals.DataField = "Disposals"
        Me.txtGrandTotalDisposals.Height = 0.2!
        Me.txtGrandTotalDisposals.Left = 2.942!
        Me.txtGrandTotalDisposals.Name = "txtGrandTotalDisposals"
        Me.txtGrandTotalDisposals.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalDisposals.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalDisposals.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalDisposals.Text = "GrandTotal(Disposals)"
        Me.txtGrandTotalDisposals.Top = 0.05599999!
        Me.txtGrandTotalDisposals.Width = 0.9230002!
        '
        'txtGrandTotalOpenAccDepre
        '
        Me.txtGrandTotalOpenAccDepre.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalOpenAccDepre.DataField = "OpeningAccumulatedDepreciation"
        Me.txtGrandTotalOpenAccDepre.Height = 0.2!
        Me.txtGrandTotalOpenAccDepre.Left = 5.008!
        Me.txtGrandTotalOpenAccDepre.Name = "txtGrandTotalOpenAccDepre"
        Me.txtGrandTotalOpenAccDepre.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalOpenAccDepre.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalOpenAccDepre.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalOpenAccDepre.Text = "GrandTotal(Disposals)"
        Me.txtGrandTotalOpenAccDepre.Top = 0.05599999!
        Me.txtGrandTotalOpenAccDepre.Width = 1.109!
        '
        'txtGrandTotalDepreciation
        '
        Me.txtGrandTotalDepreciation.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalDepreciation.DataField = "Depreciation"
        Me.txtGrandTotalDepreciation.Height = 0.2!
        Me.txtGrandTotalDepreciation.Left = 6.183!
        Me.txtGrandTotalDepreciation.Name = "txtGrandTotalDepreciation"
        Me.txtGrandTotalDepreciation.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalDepreciation.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalDepreciation.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalDepreciation.Text = "GrandTotal(Disposals)"
        Me.txtGrandTotalDepreciation.Top = 0.05599999!
        Me.txtGrandTotalDepreciation.Width = 0.8599997!
        '
        'txtGrandTotalDepreOnDisposals
        '
        Me.txtGrandTotalDepreOnDisposals.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtGrandTotalDepreOnDisposals.DataField = "DepreciationOnDisposals"
        Me.txtGrandTotalDepreOnDisposals.Height = 0.2!
        Me.txtGrandTotalDepreOnDisposals.Left = 7.109!
        Me.txtGrandTotalDepreOnDisposals.Name = "txtGrandTotalDepreOnDisposals"
        Me.txtGrandTotalDepreOnDisposals.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtGrandTotalDepreOnDisposals.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtGrandTotalDepreOnDisposals.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtGrandTotalDepreOnDisposals.Text = "GrandTotal(Disposals)"
        Me.txtGrandTotalDepreOnDisposals.Top = 0.05599999!
        Me.txtGrandTotalDepreOnDisposals.Width = 0.8979998!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrAssetType1})
        Me.GroupHeaderSection1.DataField = "AssetType"
        Me.GroupHeaderSection1.Height = 0.2263889!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrAssetType1
        '
        Me.GroupNamestrAssetType1.CanGrow = False
        Me.GroupNamestrAssetType1.DataField = "AssetType"
        Me.GroupNamestrAssetType1.Height = 0.206!
        Me.GroupNamestrAssetType1.Left = 0.02!
        Me.GroupNamestrAssetType1.Name = "GroupNamestrAssetType1"
        Me.GroupNamestrAssetType1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNamestrAssetType1.Text = "GroupName AssetType"
        Me.GroupNamestrAssetType1.Top = 0.0!
        Me.GroupNamestrAssetType1.Width = 1.773611!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtSubTotalOpeningCost, Me.TextBox2, Me.txtSubTotalAdditions, Me.txtSubTotalDisposals, Me.txtSubTotalClosingCost, Me.txtSubTotalOpenAccuDepre, Me.txtSubTotalDepreciation, Me.txtSubTotalDepreciationDisposals, Me.txtSubTotalClosingDepreciation, Me.txtSubTotalOpeningNBV, Me.txtSubTotalClosingNBV})
        Me.GroupFooterSection1.Height = 0.2986112!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'txtSubTotalOpeningCost
        '
        Me.txtSubTotalOpeningCost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalOpeningCost.DataField = "OpeningCost"
        Me.txtSubTotalOpeningCost.Height = 0.2!
        Me.txtSubTotalOpeningCost.Left = 0.8340001!
        Me.txtSubTotalOpeningCost.Name = "txtSubTotalOpeningCost"
        Me.txtSubTotalOpeningCost.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalOpeningCost.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalOpeningCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalOpeningCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalOpeningCost.Text = "Sum(OpeningCost)"
        Me.txtSubTotalOpeningCost.Top = 0.06!
        Me.txtSubTotalOpeningCost.Width = 1.07!
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.2!
        Me.TextBox2.Left = 0.06!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox2.Text = "Sub Total"
        Me.TextBox2.Top = 0.06!
        Me.TextBox2.Width = 0.74!
        '
        'txtSubTotalAdditions
        '
        Me.txtSubTotalAdditions.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalAdditions.DataField = "Additions"
        Me.txtSubTotalAdditions.Height = 0.2!
        Me.txtSubTotalAdditions.Left = 1.959!
        Me.txtSubTotalAdditions.Name = "txtSubTotalAdditions"
        Me.txtSubTotalAdditions.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalAdditions.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalAdditions.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalAdditions.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalAdditions.Text = "Sum(Additions)"
        Me.txtSubTotalAdditions.Top = 0.06!
        Me.txtSubTotalAdditions.Width = 0.9169999!
        '
        'txtSubTotalDisposals
        '
        Me.txtSubTotalDisposals.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalDisposals.DataField = "Disposals"
        Me.txtSubTotalDisposals.Height = 0.2!
        Me.txtSubTotalDisposals.Left = 2.942!
        Me.txtSubTotalDisposals.Name = "txtSubTotalDisposals"
        Me.txtSubTotalDisposals.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalDisposals.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalDisposals.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalDisposals.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalDisposals.Text = "Sum(Disposals)"
        Me.txtSubTotalDisposals.Top = 0.06!
        Me.txtSubTotalDisposals.Width = 0.9230002!
        '
        'txtSubTotalClosingCost
        '
        Me.txtSubTotalClosingCost.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalClosingCost.Height = 0.2!
        Me.txtSubTotalClosingCost.Left = 3.92!
        Me.txtSubTotalClosingCost.Name = "txtSubTotalClosingCost"
        Me.txtSubTotalClosingCost.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalClosingCost.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalClosingCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalClosingCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalClosingCost.Text = "Sum(ClosingCost)"
        Me.txtSubTotalClosingCost.Top = 0.06!
        Me.txtSubTotalClosingCost.Width = 1.009!
        '
        'txtSubTotalOpenAccuDepre
        '
        Me.txtSubTotalOpenAccuDepre.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalOpenAccuDepre.DataField = "OpeningAccumulatedDepreciation"
        Me.txtSubTotalOpenAccuDepre.Height = 0.2!
        Me.txtSubTotalOpenAccuDepre.Left = 5.008!
        Me.txtSubTotalOpenAccuDepre.Name = "txtSubTotalOpenAccuDepre"
        Me.txtSubTotalOpenAccuDepre.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalOpenAccuDepre.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalOpenAccuDepre.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalOpenAccuDepre.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalOpenAccuDepre.Text = "Sum(OpeningAccumulatedDepreciation)"
        Me.txtSubTotalOpenAccuDepre.Top = 0.06!
        Me.txtSubTotalOpenAccuDepre.Width = 1.109!
        '
        'txtSubTotalDepreciation
        '
        Me.txtSubTotalDepreciation.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalDepreciation.DataField = "Depreciation"
        Me.txtSubTotalDepreciation.Height = 0.2!
        Me.txtSubTotalDepreciation.Left = 6.183!
        Me.txtSubTotalDepreciation.Name = "txtSubTotalDepreciation"
        Me.txtSubTotalDepreciation.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalDepreciation.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalDepreciation.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalDepreciation.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalDepreciation.Text = "Sum(Depreciation)"
        Me.txtSubTotalDepreciation.Top = 0.06!
        Me.txtSubTotalDepreciation.Width = 0.8599997!
        '
        'txtSubTotalDepreciationDisposals
        '
        Me.txtSubTotalDepreciationDisposals.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalDepreciationDisposals.DataField = "DepreciationOnDisposals"
        Me.txtSubTotalDepreciationDisposals.Height = 0.2!
        Me.txtSubTotalDepreciationDisposals.Left = 7.109!
        Me.txtSubTotalDepreciationDisposals.Name = "txtSubTotalDepreciationDisposals"
        Me.txtSubTotalDepreciationDisposals.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalDepreciationDisposals.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalDepreciationDisposals.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalDepreciationDisposals.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalDepreciationDisposals.Text = "Sum(DepreciationOnDisposals)"
        Me.txtSubTotalDepreciationDisposals.Top = 0.06!
        Me.txtSubTotalDepreciationDisposals.Width = 0.8979998!
        '
        'txtSubTotalClosingDepreciation
        '
        Me.txtSubTotalClosingDepreciation.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalClosingDepreciation.Height = 0.2!
        Me.txtSubTotalClosingDepreciation.Left = 8.061001!
        Me.txtSubTotalClosingDepreciation.Name = "txtSubTotalClosingDepreciation"
        Me.txtSubTotalClosingDepreciation.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalClosingDepreciation.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalClosingDepreciation.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalClosingDepreciation.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalClosingDepreciation.Text = "Sum(ClosingDepreciation)"
        Me.txtSubTotalClosingDepreciation.Top = 0.06!
        Me.txtSubTotalClosingDepreciation.Width = 0.9160023!
        '
        'txtSubTotalOpeningNBV
        '
        Me.txtSubTotalOpeningNBV.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalOpeningNBV.DataField = "OpeningNBV"
        Me.txtSubTotalOpeningNBV.Height = 0.2!
        Me.txtSubTotalOpeningNBV.Left = 9.043!
        Me.txtSubTotalOpeningNBV.Name = "txtSubTotalOpeningNBV"
        Me.txtSubTotalOpeningNBV.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalOpeningNBV.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalOpeningNBV.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalOpeningNBV.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalOpeningNBV.Text = "Sum(OpeningNBV)"
        Me.txtSubTotalOpeningNBV.Top = 0.06!
        Me.txtSubTotalOpeningNBV.Width = 0.78!
        '
        'txtSubTotalClosingNBV
        '
        Me.txtSubTotalClosingNBV.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSubTotalClosingNBV.DataField = "ClosingNBV"
        Me.txtSubTotalClosingNBV.Height = 0.2!
        Me.txtSubTotalClosingNBV.Left = 9.866!
        Me.txtSubTotalClosingNBV.Name = "txtSubTotalClosingNBV"
        Me.txtSubTotalClosingNBV.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtSubTotalClosingNBV.SummaryGroup = "GroupHeaderSection1"
        Me.txtSubTotalClosingNBV.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubTotalClosingNBV.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalClosingNBV.Text = "Sum(ClosingNBV)"
        Me.txtSubTotalClosingNBV.Top = 0.06!
        Me.txtSubTotalClosingNBV.Width = 0.7800007!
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
        'DsAssetRegister1
        '
        Me.DsAssetRegister1.DataSetName = "dsAssetRegister"
        Me.DsAssetRegister1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Field1
        '
        Me.Field1.DefaultValue = Nothing
        Me.Field1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.RunningFormula
        Me.Field1.Formula = "OpeningCost+Disposals"
        Me.Field1.Name = "Field1"
        Me.Field1.Tag = Nothing
        '
        'Field2
        '
        Me.Field2.DefaultValue = Nothing
        Me.Field2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.UnboundFormula
        Me.Field2.Formula = "OpeningAccumulatedDepreciation+Depreciation-DepreciationOnDisposals"
        Me.Field2.Name = "Field2"
        Me.Field2.Tag = Nothing
        '
        'Field3
        '
        Me.Field3.DefaultValue = Nothing
        Me.Field3.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.UnboundFormula
        Me.Field3.Formula = "OpeningCost-Additions"
        Me.Field3.Name = "Field3"
        Me.Field3.Tag = Nothing
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Field1)
        Me.CalculatedFields.Add(Me.Field2)
        Me.CalculatedFields.Add(Me.Field3)
        Me.DataMember = "tblAssetRegister"
        Me.DataSource = Me.DsAssetRegister1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.22!
        Me.PageSettings.Margins.Left = 0.16!
        Me.PageSettings.Margins.Right = 0.16!
        Me.PageSettings.Margins.Top = 0.16!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 10.681!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-siz" &
            "e: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Asset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOpeningCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdditions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisposals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOpeningAccumulatedDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDepreciationOnDisposals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtClosingNBV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalClosingCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalClosingDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalOpeningNBV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalClosingNBV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalOpeningCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalAdditions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalDisposals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalOpenAccDepre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrandTotalDepreOnDisposals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrAssetType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalOpeningCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalAdditions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalDisposals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalClosingCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalOpenAccuDepre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalDepreciationDisposals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalClosingDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalOpeningNBV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalClosingNBV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsAssetRegister1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    '''Detail section.
    '''</summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    ''' <summary>
    '''Report Header
    '''</summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    ''' <summary>
    '''Report Footer
    '''</summary>
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    ''' <summary>
    '''Page Header
    '''</summary>
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    ''' <summary>
    ''' Bound to the CoName parameter. With CanGrow off, a name too long for the 6.03-inch width is
    ''' clipped to one 0.21875-inch line rather than pushing the heading down.
    ''' </summary>
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' What prints comes from the DataField expression, which joins fixed text with StartDate and
    ''' FinishDate. The Text value with its placeholders is only the design-time caption.
    ''' </summary>
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    '''Page Footer
    '''</summary>
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' A group breaks whenever AssetType changes between consecutive rows. The data must arrive
    ''' sorted by AssetType, or one type splits into several groups with separate subtotals.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' Shows the AssetType of the current group, bold and fixed to one line because CanGrow is off.
    ''' </summary>
    Private WithEvents GroupNamestrAssetType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' KeepTogether keeps the subtotal row in one piece on a page. Its Format handler is where the
    ''' two code-computed subtotals are written and cleared.
    ''' </summary>
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' CoName fills the company name in the page header, and ReportFooter fills the italic text in
    ''' the page footer.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Despite its name, this is a Parameter read by Text14 in the page footer. The report-footer
    ''' section itself is Section4, which is hidden.
    ''' </summary>
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' The start and finish dates are string parameters joined into the header title as given, so
    ''' the caller must supply them already formatted.
    ''' </summary>
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Prints "Page n of m" at the top right of each page header.
    ''' </summary>
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Prints the run date and time at the bottom left of each page footer.
    ''' </summary>
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Set as the report DataSource with DataMember tblAssetRegister. Its column names must match
    ''' the DataField values and the names read through Me.Fields in Section3_Format.
    ''' </summary>
    Friend WithEvents DsAssetRegister1 As dsAssetRegister
    Private WithEvents Asset As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtOpeningCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtAdditions As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDisposals As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents ClosingCost As GrapeCity.ActiveReports.Data.Field
    Private WithEvents txtOpeningAccumulatedDepreciation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDepreciation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDepreciationOnDisposals As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents ClosingDepreciation As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents txtField21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Field2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents OpeningNBV As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents txtField31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtClosingNBV As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Field3 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents txtField11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Rounded box behind the COST, Accumulated Depreciation and Book Value headings. Line1 to
    ''' Line3 are the vertical dividers inside it, at 9.009, 4.976 and 0.815 inches.
    ''' </summary>
    Private WithEvents Shape1 As GrapeCity.ActiveReports.SectionReportModel.Shape
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtSubTotalOpeningCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalAdditions As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalDisposals As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Carries subtotal summary settings but no DataField. The figure printed is whatever
    ''' GroupFooterSection1_Format assigns.
    ''' </summary>
    Private WithEvents txtSubTotalClosingCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalOpenAccuDepre As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalDepreciation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalDepreciationDisposals As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Like the closing-cost subtotal, its value comes from the code accumulator, not from a bound
    ''' column.
    ''' </summary>
    Private WithEvents txtSubTotalClosingDepreciation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalOpeningNBV As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSubTotalClosingNBV As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Has no DataField or summary settings. Section5_Format is the only place it gets a value.
    ''' </summary>
    Private WithEvents txtGrandTotalClosingCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalClosingDepreciation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Totalled by the engine from OpeningNBV with a grand-total summary running over all rows. The
    ''' same applies to the closing NBV box below it.
    ''' </summary>
    Private WithEvents txtGrandTotalOpeningNBV As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalClosingNBV As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalOpeningCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalAdditions As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalDisposals As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalOpenAccDepre As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalDepreciation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtGrandTotalDepreOnDisposals As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
#End Region

    ''' <summary>
    ''' This runs before any section is formatted, so all thirty amount controls get their format up
    ''' front. A currency setting of 2 shows two decimals, so 1234.56 prints as "1,234.56". Any
    ''' other value, 0 or 3 included, prints whole units, so the same amount prints as "1,235". A
    ''' new amount column needs a line in both branches.
    ''' </summary>
    Private Sub arAssetRegister_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart

        ' The setting is read once per run, so changing it mid-run has no effect until the next
        ' run.
        If NorreLio.PalladiumEnterprise.mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.txtOpeningCost.OutputFormat = "#,##0.00"
            Me.txtAdditions.OutputFormat = "#,##0.00"
            Me.txtDisposals.OutputFormat = "#,##0.00"
            ' txtField11 is the closing-cost column, placed under the "Closing Cost" heading at
            ' 3.92 inches.
            Me.txtField11.OutputFormat = "#,##0.00"
            Me.txtOpeningAccumulatedDepreciation.OutputFormat = "#,##0.00"
            Me.txtDepreciation.OutputFormat = "#,##0.00"
            Me.txtDepreciationOnDisposals.OutputFormat = "#,##0.00"
            ' txtField21 is the closing-depreciation column, and txtField31 on the next line is
            ' the opening NBV column.
            Me.txtField21.OutputFormat = "#,##0.00"
            Me.txtField31.OutputFormat = "#,##0.00"
            Me.txtClosingNBV.OutputFormat = "#,##0.00"

            ' Formats set here also apply to the engine-summed subtotals, since OutputFormat works
            ' on whatever value the box ends up holding.
            Me.txtSubTotalOpeningCost.OutputFormat = "#,##0.00"
            Me.txtSubTotalAdditions.OutputFormat = "#,##0.00"
            Me.txtSubTotalDisposals.OutputFormat = "#,##0.00"
            Me.txtSubTotalClosingCost.OutputFormat = "#,##0.00"
            Me.txtSubTotalOpenAccuDepre.OutputFormat = "#,##0.00"
            Me.txtSubTotalDepreciation.OutputFormat = "#,##0.00"
            Me.txtSubTotalDepreciationDisposals.OutputFormat = "#,##0.00"
            Me.txtSubTotalClosingDepreciation.OutputFormat = "#,##0.00"
            Me.txtSubTotalOpeningNBV.OutputFormat = "#,##0.00"
            Me.txtSubTotalClosingNBV.OutputFormat = "#,##0.00"

            Me.txtGrandTotalOpeningCost.OutputFormat = "#,##0.00"
            Me.txtGrandTotalAdditions.OutputFormat = "#,##0.00"
            Me.txtGrandTotalDisposals.OutputFormat = "#,##0.00"
            ' This and the closing-depreciation grand total receive decimals assigned in code. The
            ' same format applies to them, so code and summary totals match in style.
            Me.txtGrandTotalClosingCost.OutputFormat = "#,##0.00"
            Me.txtGrandTotalOpenAccDepre.OutputFormat = "#,##0.00"
            Me.txtGrandTotalDepreciation.OutputFormat = "#,##0.00"
            Me.txtGrandTotalDepreOnDisposals.OutputFormat = "#,##0.00"
            Me.txtGrandTotalClosingDepreciation.OutputFormat = "#,##0.00"
            Me.txtGrandTotalOpeningNBV.OutputFormat = "#,##0.00"
            Me.txtGrandTotalClosingNBV.OutputFormat = "#,##0.00"
        Else
            ' Rounding here affects display only. The accumulators keep full decimals, so two rows
            ' of 0.40 each print "0", while their subtotal of 0.80 prints "1".
            Me.txtOpeningCost.OutputFormat = "#,##0"
            Me.txtAdditions.OutputFormat = "#,##0"
            Me.txtDisposals.OutputFormat = "#,##0"
            Me.txtField11.OutputFormat = "#,##0"
            Me.txtOpeningAccumulatedDepreciation.OutputFormat = "#,##0"
            Me.txtDepreciation.OutputFormat = "#,##0"
            Me.txtDepreciationOnDisposals.OutputFormat = "#,##0"
            Me.txtField21.OutputFormat = "#,##0"
            Me.txtField31.OutputFormat = "#,##0"
            Me.txtClosingNBV.OutputFormat = "#,##0"

            ' Subtotals use the same whole-unit pattern as the rows, so a column of rounded rows
            ' may not add up on paper to its rounded subtotal.
            Me.txtSubTotalOpeningCost.OutputFormat = "#,##0"
            Me.txtSubTotalAdditions.OutputFormat = "#,##0"
            Me.txtSubTotalDisposals.OutputFormat = "#,##0"
            Me.txtSubTotalClosingCost.OutputFormat = "#,##0"
            Me.txtSubTotalOpenAccuDepre.OutputFormat = "#,##0"
            Me.txtSubTotalDepreciation.OutputFormat = "#,##0"
            Me.txtSubTotalDepreciationDisposals.OutputFormat = "#,##0"
            Me.txtSubTotalClosingDepreciation.OutputFormat = "#,##0"
            Me.txtSubTotalOpeningNBV.OutputFormat = "#,##0"
            Me.txtSubTotalClosingNBV.OutputFormat = "#,##0"

            Me.txtGrandTotalOpeningCost.OutputFormat = "#,##0"
            Me.txtGrandTotalAdditions.OutputFormat = "#,##0"
            Me.txtGrandTotalDisposals.OutputFormat = "#,##0"
            Me.txtGrandTotalClosingCost.OutputFormat = "#,##0"
            Me.txtGrandTotalOpenAccDepre.OutputFormat = "#,##0"
            Me.txtGrandTotalDepreciation.OutputFormat = "#,##0"
            Me.txtGrandTotalDepreOnDisposals.OutputFormat = "#,##0"
            Me.txtGrandTotalClosingDepreciation.OutputFormat = "#,##0"
            Me.txtGrandTotalOpeningNBV.OutputFormat = "#,##0"
            Me.txtGrandTotalClosingNBV.OutputFormat = "#,##0"
        End If

    End Sub

    ''' <summary>
    ''' Closing cost and closing accumulated depreciation are worked out here for each row.
    ''' txtField11 has no data field, and the value computed for txtField21 replaces its bound one.
    ''' Example: opening cost 10,000 + additions 2,500 - disposals 1,000 = 11,500; opening
    ''' depreciation 4,000 + charge 1,200 - depreciation on disposals 300 = 4,900.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' CDec throws on DBNull, so every row needs non-null OpeningCost, Additions and Disposals.
        txtField11.Value = CDec(Me.Fields("OpeningCost").Value) + CDec(Me.Fields("Additions").Value) - CDec(Me.Fields("Disposals").Value)
        ' Each value is added only after it is set. The subtotal and grand-total closing-cost
        ' controls have no data field to sum, so these accumulators are their only source.
        _closingCostSubTotal += Me.txtField11.Value
        ' Both accumulators are plain Decimal sums. With rows of 11,500 and 8,000 in one group,
        ' the subtotal reaches 19,500, and the grand total keeps growing across groups.
        _closingCostGrandTotal += Me.txtField11.Value

        ' As above, OpeningAccumulatedDepreciation, Depreciation and DepreciationOnDisposals must
        ' not be null.
        txtField21.Value = CDec(Me.Fields("OpeningAccumulatedDepreciation").Value) + CDec(Me.Fields("Depreciation").Value) - CDec(Me.Fields("DepreciationOnDisposals").Value)
        ' Adds the same row value into the depreciation pair. For the 4,900 example, both the
        ' subtotal and the grand total rise by 4,900.
        _closingDepreciationSubTotal += Me.txtField21.Value
        _closingDepreciaionGrandTotal += Me.txtField21.Value

    End Sub

    ''' <summary>
    ''' The group sum is read first and then zeroed. The reset has to follow the read, so that the
    ''' next asset type starts from zero.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Runs after the last detail row of the group, so the accumulator holds exactly that
        ' group's rows. For rows of 11,500 and 8,000 it prints 19,500.
        txtSubTotalClosingCost.Value = _closingCostSubTotal
        _closingCostSubTotal = 0.0

        ' Same read-then-clear pattern for depreciation. Group rows of 4,900 and 3,100 print
        ' 8,000, and the next group starts at zero.
        txtSubTotalClosingDepreciation.Value = _closingDepreciationSubTotal
        _closingDepreciationSubTotal = 0.0
    End Sub

    ''' <summary>
    ''' Section5 is the page footer, and the grand accumulators are never reset. Each page therefore
    ''' shows the total of every row formatted so far.
    ''' </summary>
    Private Sub Section5_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section5.Format
        ' Nothing clears these values between pages. If page one formats rows totalling 19,500 and
        ' page two adds 6,000, page two's footer shows 25,500.
        txtGrandTotalClosingCost.Value = _closingCostGrandTotal
        ' Uses the field name as it stands. The value is the sum of every closing-depreciation
        ' figure formatted so far.
        txtGrandTotalClosingDepreciation.Value = _closingDepreciaionGrandTotal
    End Sub
End Class
End Namespace
