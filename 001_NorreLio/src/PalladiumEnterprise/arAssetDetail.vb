' Prints the fixed asset detail report: one detail row for each asset in DsAssets1.tblAssets, each
' followed by two sub-reports, repairs and depreciation history. ReportStart sets the price format
' once. The detail Format handler then queries the shared connection cn for each row, fills a new
' dsAssets and hands copies of it to new sub-report instances. The page header shows the CoName
' parameter and the column labels, and the page footer shows the ReportFooter parameter; the
' report header and footer are hidden.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class arAssetDetail
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Holds the SQL that fills tblAssets for the sub-reports.
    ''' </summary>
    Public strAssetsQuery As String
    ''' <summary>
    '''Empty declaration, will be used in
    '''Section3_DetailSection1_DetailSection2_DetailSection3_Format
    ''' 
    '''</summary>
    ''' <remarks></remarks>
    Private sr_arassetRep As arAssetRep
    ''' <summary>
    ''' Like sr_arassetRep, this field is replaced on each detail row and holds the sub-report built
    ''' last.
    ''' </summary>
    Private sr_arassetDepre As arAssetDepreciationSR

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This runs once before any section is formatted, so one format applies to every row.
    ''' </summary>
    Private Sub arAssetDetail_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Prices show two decimals only when the setting is exactly 2. Any other value prints
        ' whole numbers, so 1234.5 prints as 1,235.
        If PL_CurrencyDecimal = 2 Then
            decPurchasePrice1.OutputFormat = "#,##0.00"
        Else
            decPurchasePrice1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_DetailSection1_DetailSection2_DetailSection3_Format(sender As Object, e As EventArgs) Handles Section3_DetailSection1_DetailSection2_DetailSection3.Format
        ' New sub-report instances are created for each detail row, so each row's sub-reports hold
        ' only that asset's repairs and depreciation.
        sr_arassetRep = New arAssetRep
        sr_arassetDepre = New arAssetDepreciationSR
        ' A new dataset for each row keeps earlier rows' repairs and depreciation out of this
        ' row's sub-reports.
        Dim ds As New dsAssets
        Dim lcStr As String
        Dim lcQuery As String
        Dim cmd As SqlCommand
        Dim dad As SqlDataAdapter
        lcStr = Me.Fields("strAssetCode").Value
        ' The shared connection is opened only when needed and is left open for the next row.
        If cn.State <> ConnectionState.Open Then cn.Open()
        cmd = New SqlCommand
        ' strAssetsQuery must be set by the caller before the report runs. It is run again for
        ' every detail row.
        cmd.CommandText = strAssetsQuery

        cmd.Connection = cn
        dad = New SqlDataAdapter(cmd)
        ' strAssetsQuery runs with no parameters, so this tblAssets holds every asset the query
        ' returns, not only the current one.
        dad.Fill(ds.tblAssets)

        Dim cmdRepairs As New SqlCommand
        Dim dadRepairs As SqlDataAdapter


        ' Both sub-report queries use the report timeout; the assets command above keeps the
        ' default timeout.
        cmdRepairs.CommandTimeout = PL_ReportTimeout
        cmdRepairs.Connection = cn

        lcQuery = "SELECT * FROM tblAssetRepairs where strAssetCode = @SQstrAssetCode  ORDER BY dteRepairDate"
        ' The asset code of the current row limits the repairs to this asset. Repairs are listed
        ' oldest first.
        cmdRepairs.Parameters.AddWithValue("@SQstrAssetCode", Me.Fields("strAssetCode").Value)
        cmdRepairs.CommandText = lcQuery

        dadRepairs = New SqlDataAdapter(cmdRepairs)

        dadRepairs.Fill(ds.tblAssetRepairs)

        Dim cmdDepreciationHistory As New SqlCommand
        Dim dadDepreciationHistory As SqlDataAdapter


        cmdDepreciationHistory.CommandTimeout = PL_ReportTimeout
        cmdDepreciationHistory.Connection = cn

        ' Every row here has the same asset code, so this ORDER BY leaves the order of
        ' depreciation rows to the server.
        lcQuery = "SELECT * FROM tblDepreciationHistory WHERE strAssetCode=@SQstrAssetCode ORDER BY tblDepreciationHistory.strAssetCode"
        cmdDepreciationHistory.CommandText = lcQuery
        cmdDepreciationHistory.Parameters.AddWithValue("@SQstrAssetCode", Me.Fields("strAssetCode").Value)

        dadDepreciationHistory = New SqlDataAdapter(cmdDepreciationHistory)

        dadDepreciationHistory.Fill(ds.tblDepreciationHistory)

        ' Both sub-reports get the same merged copy, holding the asset, repair and depreciation
        ' tables filled above.
        sr_arassetRep.DsAssets1.Merge(ds)
        sr_arassetDepre.DsAssets1.Merge(ds)

        ' These must be assigned inside Format so the sub-reports print this row's data, not the
        ' previous row's.
        SR_assetRep.Report = sr_arassetRep
        SR_AssetDeprecia.Report = sr_arassetDepre


        ' Shows the quantity with the fewest decimals, from none up to three, that keep its value.
        ' For example, 3.000 prints 3, 2.50 prints 2.5, 0.125 prints 0.125, and 1.23456 is rounded
        ' to 1.235.
        If Math.Round(Me.Fields("decQuantity").Value, 0) = Me.Fields("decQuantity").Value Then
            Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 0)
        ElseIf Math.Round(Me.Fields("decQuantity").Value, 1) = Me.Fields("decQuantity").Value Then
            Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 1)
        ElseIf Math.Round(Me.Fields("decQuantity").Value, 2) = Me.Fields("decQuantity").Value Then
            Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 2)
        Else
            ' If the field holds a Decimal, Math.Round rounds a midpoint to the even digit by
            ' default, so 1.2345 prints as 1.234.
            Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 3)
        End If

    End Sub

#Region "ActiveReports Report Designer generated code"

    ''' <summary>
    ''' This passes straight to the base class; the sub-report instances made in Format are not
    ''' released here.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetDetail))
        Me.Section3_DetailSection1_DetailSection2_DetailSection3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strAssetCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strAssetDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strAssetTypeCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteDepreciateFrom1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decPurchasePrice1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SR_assetRep = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.SR_AssetDeprecia = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsAssets1 = New dsAssets()
        CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAssetTypeCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDepreciateFrom1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decPurchasePrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3_DetailSection1_DetailSection2_DetailSection3
        '
        Me.Section3_DetailSection1_DetailSection2_DetailSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strAssetCode1, Me.strAssetDesc1, Me.strAssetTypeCode1, Me.decQuantity1, Me.dteDepreciateFrom1, Me.decPurchasePrice1, Me.SR_assetRep, Me.SR_AssetDeprecia})
        Me.Section3_DetailSection1_DetailSection2_DetailSection3.Height = 0.7743056!
        Me.Section3_DetailSection1_DetailSection2_DetailSection3.KeepTogether = True
        Me.Section3_DetailSection1_DetailSection2_DetailSection3.Name = "Section3_DetailSection1_DetailSection2_DetailSection3"
        '
        'strAssetCode1
        '
        Me.strAssetCode1.DataField = "strAssetCode"
        Me.strAssetCode1.Height = 0.15!
        Me.strAssetCode1.Left = 0.0!
        Me.strAssetCode1.Name = "strAssetCode1"
        Me.strAssetCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAssetCode1.Text = "strAssetCode"
        Me.strAssetCode1.Top = 0.0!
        Me.strAssetCode1.Width = 1.385417!
        '
        'strAssetDesc1
        '
        Me.strAssetDesc1.CanGrow = False
        Me.strAssetDesc1.DataField = "strAssetDesc"
        Me.strAssetDesc1.Height = 0.15!
        Me.strAssetDesc1.Left = 1.416667!
        Me.strAssetDesc1.Name = "strAssetDesc1"
        Me.strAssetDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAssetDesc1.Text = "strAssetDesc"
        Me.strAssetDesc1.Top = 0.0!
        Me.strAssetDesc1.Width = 2.344333!
        '
        'strAssetTypeCode1
        '
        Me.strAssetTypeCode1.CanGrow = False
        Me.strAssetTypeCode1.DataField = "strAssetTypeCode"
        Me.strAssetTypeCode1.Height = 0.15!
        Me.strAssetTypeCode1.Left = 3.873!
        Me.strAssetTypeCode1.Name = "strAssetTypeCode1"
        Me.strAssetTypeCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAssetTypeCode1.Text = "strAssetTypeCode"
        Me.strAssetTypeCode1.Top = 0.0!
        Me.strAssetTypeCode1.Width = 1.052083!
        '
        'decQuantity1
        '
        Me.decQuantity1.CanGrow = False
        Me.decQuantity1.DataField = "decQuantity"
        Me.decQuantity1.Height = 0.15!
        Me.decQuantity1.Left = 5.007997!
        Me.decQuantity1.Name = "decQuantity1"
        Me.decQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decQuantity1.Text = "decQuantity"
        Me.decQuantity1.Top = 0.0!
        Me.decQuantity1.Width = 0.5388889!
        '
        'dteDepreciateFrom1
        '
        Me.dteDepreciateFrom1.CanGrow = False
        Me.dteDepreciateFrom1.DataField = "dteDepreciateFrom"
        Me.dteDepreciateFrom1.Height = 0.15!
        Me.dteDepreciateFrom1.Left = 6.185!
        Me.dteDepreciateFrom1.Name = "dteDepreciateFrom1"
        Me.dteDepreciateFrom1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.dteDepreciateFrom1.Text = "dteDepreciateFrom"
        Me.dteDepreciateFrom1.Top = 0.0!
        Me.dteDepreciateFrom1.Width = 0.625!
        '
        'decPurchasePrice1
        '
        Me.decPurchasePrice1.CanGrow = False
        Me.decPurchasePrice1.DataField = "decPurchasePrice"
        Me.decPurchasePrice1.Height = 0.15!
        Me.decPurchasePrice1.Left = 6.905921!
        Me.decPurchasePrice1.Name = "decPurchasePrice1"
        Me.decPurchasePrice1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decPurchasePrice1.Text = "decPurchasePrice"
        Me.decPurchasePrice1.Top = 0.0!
        Me.decPurchasePrice1.Width = 0.9270797!
        '
        'SR_assetRep
        '
        Me.SR_assetRep.CloseBorder = False
        Me.SR_assetRep.Height = 0.1944444!
        Me.SR_assetRep.Left = 0.0!
        Me.SR_assetRep.Name = "SR_assetRep"
        Me.SR_assetRep.Report = Nothing
        Me.SR_assetRep.ReportName = "crAssetRep.rpx"
        Me.SR_assetRep.Top = 0.243!
        Me.SR_assetRep.Width = 8.104167!
        '
        'SR_AssetDeprecia
        '
        Me.SR_AssetDeprecia.CloseBorder = False
        Me.SR_AssetDeprecia.Height = 0.1944444!
        Me.SR_AssetDeprecia.Left = 0.0!
        Me.SR_AssetDeprecia.Name = "SR_AssetDeprecia"
        Me.SR_AssetDeprecia.Report = Nothing
        Me.SR_AssetDeprecia.ReportName = "crAssetDeprecia.rpx"
        Me.SR_AssetDeprecia.Top = 0.49!
        Me.SR_AssetDeprecia.Width = 8.09375!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
        Me.Section2.Height = 0.7090278!
        Me.Section2.Name = "Section2"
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
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.1666667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Fixed Assets: Detail"
        Me.Text6.Top = 0.25!
        Me.Text6.Width = 3.302083!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 6.208!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.019!
        Me.ReportInfo1.Width = 1.625!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.03200018!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Code"
        Me.Label1.Top = 0.54!
        Me.Label1.Width = 1.385!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.449!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.54!
        Me.Label2.Width = 2.312!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.873!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: left"
        Me.Label3.Text = "Type Code"
        Me.Label3.Top = 0.54!
        Me.Label3.Width = 1.031!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.007997!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Quantity"
        Me.Label4.Top = 0.54!
        Me.Label4.Width = 0.5389998!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.653996!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Depreciate From"
        Me.Label5.Top = 0.54!
        Me.Label5.Width = 1.156001!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.861997!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Purchase Price"
        Me.Label6.Top = 0.54!
        Me.Label6.Width = 0.9710031!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.Text2})
        Me.Section5.Height = 0.1534722!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.873!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text14.Text = "Powered by Contoso Systems - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.0!
        Me.Text14.Width = 3.854167!
        '
        'Text2
        '
        Me.Text2.Height = 0.1534722!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 0.0!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text2.Text = "Printed On: " & Global.Microsoft.VisualBasic.ChrW(10) & "PrintDate" & Global.Microsoft.VisualBasic.ChrW(10) & " " & Global.Microsoft.VisualBasic.ChrW(10) & "PrintTime"
        Me.Text2.Top = 0.0!
        Me.Text2.Width = 3.458333!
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
        'DsAssets1
        '
        Me.DsAssets1.DataSetName = "dsAssets"
        Me.DsAssets1.EnforceConstraints = False
        Me.DsAssets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arAssetDetail
        '
        Me.MasterReport = False
        Me.DataMember = "tblAssets"
        Me.DataSource = Me.DsAssets1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter})
        Me.PrintWidth = 7.822917!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3_DetailSection1_DetailSection2_DetailSection3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size" &
            ": 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strAssetTypeCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDepreciateFrom1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decPurchasePrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Its Format event runs the per-row queries. KeepTogether is set on it, so an asset's text
    ''' boxes and sub-reports stay on one page where they fit.
    ''' </summary>
    Private WithEvents Section3_DetailSection1_DetailSection2_DetailSection3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strAssetCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strAssetDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strAssetTypeCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The field is bound to decQuantity, but Format overwrites its Value with the trimmed quantity
    ''' on every row.
    ''' </summary>
    Private WithEvents decQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteDepreciateFrom1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Its OutputFormat is chosen at ReportStart from PL_CurrencyDecimal.
    ''' </summary>
    Private WithEvents decPurchasePrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The designer names a layout file in ReportName, but Format replaces Report on every row, as
    ''' it does for SR_assetRep.
    ''' </summary>
    Private WithEvents SR_AssetDeprecia As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' CoName and ReportFooter are Friend, so the calling code can give the header's company name
    ''' and the footer text; neither prompts the user.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' This is the report's DataSource with DataMember tblAssets, so the detail section repeats
    ''' once per row the caller puts here. Format fills separate datasets, not this one.
    ''' </summary>
    Friend WithEvents DsAssets1 As NorreLio.PalladiumEnterprise.dsAssets
    Private WithEvents SR_assetRep As GrapeCity.ActiveReports.SectionReportModel.SubReport
End Class
End Namespace
