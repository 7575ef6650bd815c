Imports System.ComponentModel
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
    ''' <summary>
    ''' Summary description for AssetSummary.
    ''' </summary>
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Public Class arAssetSummary
        Inherits GrapeCity.ActiveReports.SectionReport

        Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
        Private WithEvents strAssetCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents strAssetDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents strAssetTypeCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents decQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents decPurchasePrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
        Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
        Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
        Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
        Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
        Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Friend WithEvents DsAssets1 As NorreLio.PalladiumEnterprise.dsAssets
        Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
        Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
        Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
        Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
        Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
        Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
        Friend WithEvents txtdtePurchaseDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox

        Public Sub New()
            InitializeComponent()
        End Sub

        Protected Overloads Overrides Sub Dispose(disposing As Boolean)
            MyBase.Dispose(disposing)
        End Sub

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetSummary))
            Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
            Me.strAssetCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Me.strAssetDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Me.strAssetTypeCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Me.decQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Me.decPurchasePrice1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
            Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
            Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
            Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
            Me.DsAssets1 = New NorreLio.PalladiumEnterprise.dsAssets()
            Me.txtdtePurchaseDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.strAssetTypeCode1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.decQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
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
            CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.txtdtePurchaseDate1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
            '
            'Section3
            '
            Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strAssetCode1, Me.strAssetDesc1, Me.strAssetTypeCode1, Me.decQuantity1, Me.decPurchasePrice1, Me.txtdtePurchaseDate1})
            Me.Section3.Height = 0.15!
            Me.Section3.KeepTogether = True
            Me.Section3.Name = "Section3"
            '
            'strAssetCode1
            '
            Me.strAssetCode1.CanGrow = False
            Me.strAssetCode1.DataField = "strAssetCode"
            Me.strAssetCode1.Height = 0.15!
            Me.strAssetCode1.Left = 0!
            Me.strAssetCode1.Name = "strAssetCode1"
            Me.strAssetCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
            Me.strAssetCode1.Text = "strAssetCode"
            Me.strAssetCode1.Top = 0!
            Me.strAssetCode1.Width = 1.385417!
            '
            'strAssetDesc1
            '
            Me.strAssetDesc1.CanGrow = False
            Me.strAssetDesc1.DataField = "strAssetDesc"
            Me.strAssetDesc1.Height = 0.15!
            Me.strAssetDesc1.Left = 1.417!
            Me.strAssetDesc1.Name = "strAssetDesc1"
            Me.strAssetDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
            Me.strAssetDesc1.Text = "strAssetDesc"
            Me.strAssetDesc1.Top = 0!
            Me.strAssetDesc1.Width = 2.406!
            '
            'strAssetTypeCode1
            '
            Me.strAssetTypeCode1.CanGrow = False
            Me.strAssetTypeCode1.DataField = "strAssetTypeCode"
            Me.strAssetTypeCode1.Height = 0.15!
            Me.strAssetTypeCode1.Left = 3.911!
            Me.strAssetTypeCode1.Name = "strAssetTypeCode1"
            Me.strAssetTypeCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
            Me.strAssetTypeCode1.Text = "strAssetTypeCode"
            Me.strAssetTypeCode1.Top = 0!
            Me.strAssetTypeCode1.Width = 1.052083!
            '
            'decQuantity1
            '
            Me.decQuantity1.CanGrow = False
            Me.decQuantity1.DataField = "decQuantity"
            Me.decQuantity1.Height = 0.15!
            Me.decQuantity1.Left = 5.098111!
            Me.decQuantity1.Name = "decQuantity1"
            Me.decQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
            Me.decQuantity1.Text = "decQuantity"
            Me.decQuantity1.Top = 0!
            Me.decQuantity1.Width = 0.5388889!
            '
            'decPurchasePrice1
            '
            Me.decPurchasePrice1.CanGrow = False
            Me.decPurchasePrice1.DataField = "decPurchasePrice"
            Me.decPurchasePrice1.Height = 0.15!
            Me.decPurchasePrice1.Left = 6.899999!
            Me.decPurchasePrice1.Name = "decPurchasePrice1"
            Me.decPurchasePrice1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
            Me.decPurchasePrice1.Text = "decPurchasePrice"
            Me.decPurchasePrice1.Top = 0!
            Me.decPurchasePrice1.Width = 0.8880014!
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
            Me.Section2.Height = 0.9065835!
            Me.Section2.Name = "Section2"
            '
            'CoName1
            '
            Me.CoName1.CanGrow = False
            Me.CoName1.DataField = "=param:CoName"
            Me.CoName1.Height = 0.21875!
            Me.CoName1.Left = 0!
            Me.CoName1.Name = "CoName1"
            Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
                "align: left"
            Me.CoName1.Text = "'= rpt.mpCoName"
            Me.CoName1.Top = 0!
            Me.CoName1.Width = 6.03125!
            '
            'Text6
            '
            Me.Text6.Height = 0.1534722!
            Me.Text6.HyperLink = Nothing
            Me.Text6.Left = 0.1666667!
            Me.Text6.Name = "Text6"
            Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
            Me.Text6.Text = "Fixed Assets: Summary"
            Me.Text6.Top = 0.25!
            Me.Text6.Width = 3.302083!
            '
            'ReportInfo1
            '
            Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
            Me.ReportInfo1.Height = 0.2!
            Me.ReportInfo1.Left = 6.319!
            Me.ReportInfo1.Name = "ReportInfo1"
            Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
            Me.ReportInfo1.Top = 0.05!
            Me.ReportInfo1.Width = 1.625!
            '
            'Label1
            '
            Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Label1.Height = 0.15!
            Me.Label1.HyperLink = Nothing
            Me.Label1.Left = 0!
            Me.Label1.Name = "Label1"
            Me.Label1.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Label1.Text = "Code"
            Me.Label1.Top = 0.719!
            Me.Label1.Width = 1.385!
            '
            'Label2
            '
            Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Label2.Height = 0.15!
            Me.Label2.HyperLink = Nothing
            Me.Label2.Left = 1.417!
            Me.Label2.Name = "Label2"
            Me.Label2.Style = "font-size: 8pt; white-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Label2.Text = "Description"
            Me.Label2.Top = 0.719!
            Me.Label2.Width = 2.406!
            '
            'Label3
            '
            Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Label3.Height = 0.15!
            Me.Label3.HyperLink = Nothing
            Me.Label3.Left = 3.911!
            Me.Label3.Name = "Label3"
            Me.Label3.Style = "font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Label3.Text = "Type Code"
            Me.Label3.Top = 0.719!
            Me.Label3.Width = 1.114!
            '
            'Label4
            '
            Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Label4.Height = 0.15!
            Me.Label4.HyperLink = Nothing
            Me.Label4.Left = 5.098!
            Me.Label4.Name = "Label4"
            Me.Label4.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Label4.Text = "Quantity"
            Me.Label4.Top = 0.719!
            Me.Label4.Width = 0.5389998!
            '
            'Label5
            '
            Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Label5.Height = 0.15!
            Me.Label5.HyperLink = Nothing
            Me.Label5.Left = 5.695!
            Me.Label5.Name = "Label5"
            Me.Label5.Style = "font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Label5.Text = "Purchase Date"
            Me.Label5.Top = 0.719!
            Me.Label5.Width = 1.156!
            '
            'Label6
            '
            Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Label6.Height = 0.15!
            Me.Label6.HyperLink = Nothing
            Me.Label6.Left = 6.899999!
            Me.Label6.Name = "Label6"
            Me.Label6.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Label6.Text = "Purchase Price"
            Me.Label6.Top = 0.719!
            Me.Label6.Width = 0.8880014!
            '
            'Section5
            '
            Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
            Me.Section5.Height = 0.2!
            Me.Section5.Name = "Section5"
            '
            'Text14
            '
            Me.Text14.DataField = "=param:ReportFooter"
            Me.Text14.Height = 0.1534722!
            Me.Text14.HyperLink = Nothing
            Me.Text14.Left = 3.934!
            Me.Text14.Name = "Text14"
            Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
                "-align: right"
            Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
            Me.Text14.Top = 0!
            Me.Text14.Width = 3.854167!
            '
            'ReportInfo2
            '
            Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
            Me.ReportInfo2.Height = 0.2!
            Me.ReportInfo2.Left = 0!
            Me.ReportInfo2.Name = "ReportInfo2"
            Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
            Me.ReportInfo2.Top = 0!
            Me.ReportInfo2.Width = 2.864!
            '
            'CoName
            '
            Me.CoName.DefaultValue = ""
            Me.CoName.Key = "CoName"
            Me.CoName.Prompt = Nothing
            Me.CoName.PromptUser = False
            Me.CoName.QueryCreated = False
            Me.CoName.Tag = Nothing
            Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
            '
            'ReportFooter
            '
            Me.ReportFooter.DefaultValue = ""
            Me.ReportFooter.Key = "ReportFooter"
            Me.ReportFooter.Prompt = Nothing
            Me.ReportFooter.PromptUser = False
            Me.ReportFooter.QueryCreated = False
            Me.ReportFooter.Tag = Nothing
            Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
            '
            'DsAssets1
            '
            Me.DsAssets1.DataSetName = "dsAssets"
            Me.DsAssets1.EnforceConstraints = False
            Me.DsAssets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
            '
            'txtdtePurchaseDate1
            '
            Me.txtdtePurchaseDate1.CanGrow = False
            Me.txtdtePurchaseDate1.DataField = "dtePurchaseDate"
            Me.txtdtePurchaseDate1.Height = 0.15!
            Me.txtdtePurchaseDate1.Left = 5.695!
            Me.txtdtePurchaseDate1.Name = "txtdtePurchaseDate1"
            Me.txtdtePurchaseDate1.OutputFormat = resources.GetString("txtdtePurchaseDate1.OutputFormat")
            Me.txtdtePurchaseDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
            Me.txtdtePurchaseDate1.Text = "dtePurchaseDate"
            Me.txtdtePurchaseDate1.Top = 0!
            Me.txtdtePurchaseDate1.Width = 1.156!
            '
            'arAssetSummary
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
            Me.PrintWidth = 7.933584!
            Me.Sections.Add(Me.Section1)
            Me.Sections.Add(Me.Section2)
            Me.Sections.Add(Me.Section3)
            Me.Sections.Add(Me.Section5)
            Me.Sections.Add(Me.Section4)
            Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-s" & _
                        "ize: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
            Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
            Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
            Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
            CType(Me.strAssetCode1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.strAssetDesc1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.strAssetTypeCode1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.decQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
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
            CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.DsAssets1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.txtdtePurchaseDate1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

        End Sub

        Private Sub arAssetSummary_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
            If mSystemVariables.PL_CurrencyDecimal = 2 Then
                Me.decPurchasePrice1.OutputFormat = "#,##0.00"
            Else
                Me.decPurchasePrice1.OutputFormat = "#,##0"
            End If

        End Sub

        Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
            If Math.Round(Me.Fields("decQuantity").Value, 0) = Me.Fields("decQuantity").Value Then
                Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 0)
            ElseIf Math.Round(Me.Fields("decQuantity").Value, 1) = Me.Fields("decQuantity").Value Then
                Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 1)
            ElseIf Math.Round(Me.Fields("decQuantity").Value, 2) = Me.Fields("decQuantity").Value Then
                Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 2)
            Else
                Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 3)
            End If
        End Sub
    End Class
End Namespace
