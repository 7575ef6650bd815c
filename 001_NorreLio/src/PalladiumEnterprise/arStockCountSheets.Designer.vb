Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arStockCountSheets
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arStockCountSheets))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.NoOfLots1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strBinLoc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strSellStockUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line7 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.SubReport1 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Box2Bottom = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CrossSectionLine4 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CrossSectionBox1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Box3 = New GrapeCity.ActiveReports.SectionReportModel.Shape()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line5Section5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line6Section5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line1Section5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3Section5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line9 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGroup1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsStockCount1 = New NorreLio.PalladiumEnterprise.dsStockCount()
        Me.Location = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ShowQty = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ShowSerialLot = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NoOfLots1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strBinLoc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strSellStockUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Description1, Me.NoOfLots1, Me.OnHand1, Me.PartNumber1, Me.strBinLoc1, Me.strSellStockUnit1, Me.Line7, Me.SubReport1})
        Me.Section3.Height = 0.392!
        Me.Section3.Name = "Section3"
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1534722!
        Me.Description1.Left = 2.924!
        Me.Description1.Name = "Description1"
        Me.Description1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Description1.Style = "background-color: White; color: Black; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.01319444!
        Me.Description1.Width = 4.243001!
        '
        'NoOfLots1
        '
        Me.NoOfLots1.Height = 0.1534722!
        Me.NoOfLots1.Left = 5.611!
        Me.NoOfLots1.Name = "NoOfLots1"
        Me.NoOfLots1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.NoOfLots1.Style = "background-color: White; color: Black; font-size: 8.25pt; font-weight: bold; tex" & _
    "t-align: right; ddo-char-set: 0"
        Me.NoOfLots1.Text = "No of Lots: NoOfLots"
        Me.NoOfLots1.Top = 0.013!
        Me.NoOfLots1.Width = 1.556!
        '
        'OnHand1
        '
        Me.OnHand1.CanGrow = False
        Me.OnHand1.Height = 0.1534722!
        Me.OnHand1.Left = 9.635!
        Me.OnHand1.Name = "OnHand1"
        Me.OnHand1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.OnHand1.Style = "background-color: White; color: Black; text-align: right"
        Me.OnHand1.Text = Nothing
        Me.OnHand1.Top = 0.01319444!
        Me.OnHand1.Width = 1.657001!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.1534722!
        Me.PartNumber1.Left = 0.07!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.PartNumber1.Style = "background-color: White; color: Black; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.01319444!
        Me.PartNumber1.Width = 2.854!
        '
        'strBinLoc1
        '
        Me.strBinLoc1.CanGrow = False
        Me.strBinLoc1.DataField = "BinLocation"
        Me.strBinLoc1.Height = 0.1534722!
        Me.strBinLoc1.Left = 8.437!
        Me.strBinLoc1.Name = "strBinLoc1"
        Me.strBinLoc1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.strBinLoc1.Style = "background-color: White; color: Black; text-align: left"
        Me.strBinLoc1.Text = "BinLocation"
        Me.strBinLoc1.Top = 0!
        Me.strBinLoc1.Width = 1.198!
        '
        'strSellStockUnit1
        '
        Me.strSellStockUnit1.CanGrow = False
        Me.strSellStockUnit1.DataField = "StockUnit"
        Me.strSellStockUnit1.Height = 0.1534722!
        Me.strSellStockUnit1.Left = 7.167!
        Me.strSellStockUnit1.Name = "strSellStockUnit1"
        Me.strSellStockUnit1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.strSellStockUnit1.Style = "background-color: White; color: Black; text-align: left"
        Me.strSellStockUnit1.Text = "StockUnit"
        Me.strSellStockUnit1.Top = 0.01319444!
        Me.strSellStockUnit1.Width = 1.27!
        '
        'Line7
        '
        Me.Line7.Height = 0.0!
        Me.Line7.Left = 0.08333334!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 0.1666667!
        Me.Line7.Width = 11.20834!
        Me.Line7.X1 = 0.08333334!
        Me.Line7.X2 = 11.29167!
        Me.Line7.Y1 = 0.1666667!
        Me.Line7.Y2 = 0.1666667!
        '
        'SubReport1
        '
        Me.SubReport1.CloseBorder = False
        Me.SubReport1.Height = 0.187!
        Me.SubReport1.Left = 2.924!
        Me.SubReport1.Name = "SubReport1"
        Me.SubReport1.Report = Nothing
        Me.SubReport1.ReportName = "arStockCountSheetsSR.vb"
        Me.SubReport1.Top = 0.21!
        Me.SubReport1.Width = 8.368001!
        '
        'Section1
        '
        Me.Section1.Height = 0.2361111!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Box2Bottom})
        Me.Section4.Height = 0.1666667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Box2Bottom
        '
        Me.Box2Bottom.Height = 0.0!
        Me.Box2Bottom.Left = 0.08333334!
        Me.Box2Bottom.LineWeight = 0.0!
        Me.Box2Bottom.Name = "Box2Bottom"
        Me.Box2Bottom.Top = 0.3944443!
        Me.Box2Bottom.Width = 11.20834!
        Me.Box2Bottom.X1 = 0.08333334!
        Me.Box2Bottom.X2 = 11.29167!
        Me.Box2Bottom.Y1 = 0.3944443!
        Me.Box2Bottom.Y2 = 0.3944443!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CrossSectionLine4, Me.CrossSectionLine2, Me.Text5, Me.Text4, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine3, Me.Line1, Me.txtLocation1, Me.Label5, Me.Line3, Me.Line4, Me.Line5, Me.Line6})
        Me.Section2.Height = 0.761!
        Me.Section2.Name = "Section2"
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0.0!
        Me.CrossSectionLine4.Left = 9.635!
        Me.CrossSectionLine4.LineColor = System.Drawing.Color.WhiteSmoke
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        Me.CrossSectionLine4.Top = 0.749!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.0001667738!
        Me.CrossSectionLine2.Left = 8.437!
        Me.CrossSectionLine2.LineColor = System.Drawing.Color.WhiteSmoke
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.749!
        '
        'Text5
        '
        Me.Text5.Height = 0.25!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 0.07!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: Black; font-size: 16pt; font-weight: bold; text-" & _
    "align: left"
        Me.Text5.Text = "Stock Count Sheets"
        Me.Text5.Top = 0.039!
        Me.Text5.Width = 11.21!
        '
        'Text4
        '
        Me.Text4.Height = 0.198!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 9.635!
        Me.Text4.Name = "Text4"
        Me.Text4.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Text4.Style = "background-color: White; color: Black; font-weight: bold; text-align: right"
        Me.Text4.Text = "Count"
        Me.Text4.Top = 0.503!
        Me.Text4.Width = 1.657!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.06999969!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.039!
        Me.ReportInfo1.Width = 11.21!
        '
        'Label1
        '
        Me.Label1.Height = 0.1979167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.093!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Label1.Style = "font-weight: bold"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.503!
        Me.Label1.Width = 2.831!
        '
        'Label2
        '
        Me.Label2.Height = 0.1979167!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.924!
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Label2.Style = "font-weight: bold"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.503!
        Me.Label2.Width = 4.243001!
        '
        'Label3
        '
        Me.Label3.Height = 0.1979167!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 7.167!
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Label3.Style = "font-weight: bold"
        Me.Label3.Text = "Unit of Measure"
        Me.Label3.Top = 0.503!
        Me.Label3.Width = 1.27!
        '
        'Label4
        '
        Me.Label4.Height = 0.1979167!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 8.437!
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Label4.Style = "font-weight: bold"
        Me.Label4.Text = "Bin Location"
        Me.Label4.Top = 0.503!
        Me.Label4.Width = 1.198!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.003583312!
        Me.CrossSectionBox1.Left = 0.08300018!
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 11.292!
        Me.CrossSectionBox1.Top = 0.462!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.009000003!
        Me.CrossSectionLine1.Left = 2.924!
        Me.CrossSectionLine1.LineColor = System.Drawing.Color.WhiteSmoke
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 0.749!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.0!
        Me.CrossSectionLine3.Left = 7.167!
        Me.CrossSectionLine3.LineColor = System.Drawing.Color.WhiteSmoke
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 0.749!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.08800001!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.749!
        Me.Line1.Width = 11.204!
        Me.Line1.X1 = 0.08800001!
        Me.Line1.X2 = 11.292!
        Me.Line1.Y1 = 0.749!
        Me.Line1.Y2 = 0.749!
        '
        'txtLocation1
        '
        Me.txtLocation1.DataField = "param:Location"
        Me.txtLocation1.Height = 0.198!
        Me.txtLocation1.Left = 3.558!
        Me.txtLocation1.Name = "txtLocation1"
        Me.txtLocation1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtLocation1.Text = "Location"
        Me.txtLocation1.Top = 0.039!
        Me.txtLocation1.Width = 4.879!
        '
        'Label5
        '
        Me.Label5.Height = 0.1979167!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 2.924!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.Label5.Text = "Location:"
        Me.Label5.Top = 0.039!
        Me.Label5.Width = 0.6340001!
        '
        'Line3
        '
        Me.Line3.Height = 0.287!
        Me.Line3.Left = 9.63475!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.462!
        Me.Line3.Width = 0.0002498627!
        Me.Line3.X1 = 9.635!
        Me.Line3.X2 = 9.63475!
        Me.Line3.Y1 = 0.462!
        Me.Line3.Y2 = 0.749!
        '
        'Line4
        '
        Me.Line4.Height = 0.287!
        Me.Line4.Left = 8.437!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.462!
        Me.Line4.Width = 0.0!
        Me.Line4.X1 = 8.437!
        Me.Line4.X2 = 8.437!
        Me.Line4.Y1 = 0.462!
        Me.Line4.Y2 = 0.749!
        '
        'Line5
        '
        Me.Line5.Height = 0.287!
        Me.Line5.Left = 7.167!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.462!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 7.167!
        Me.Line5.X2 = 7.167!
        Me.Line5.Y1 = 0.462!
        Me.Line5.Y2 = 0.749!
        '
        'Line6
        '
        Me.Line6.Height = 0.287!
        Me.Line6.Left = 2.924!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.462!
        Me.Line6.Width = 0.0!
        Me.Line6.X1 = 2.924!
        Me.Line6.X2 = 2.924!
        Me.Line6.Y1 = 0.462!
        Me.Line6.Y2 = 0.749!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2, Me.Box3, Me.Text6, Me.Text7, Me.Line5Section5, Me.Line6Section5, Me.Line1Section5, Me.Line3Section5, Me.Line9})
        Me.Section5.Height = 1.373611!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
    "-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 1.133!
        Me.Text14.Width = 11.209!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.07!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 1.133!
        Me.ReportInfo2.Width = 11.222!
        '
        'Box3
        '
        Me.Box3.BackColor = System.Drawing.Color.White
        Me.Box3.Height = 0.96875!
        Me.Box3.Left = 0.07!
        Me.Box3.Name = "Box3"
        Me.Box3.RoundingRadius = 9.999999!
        Me.Box3.Top = 0.104!
        Me.Box3.Width = 7.097!
        '
        'Text6
        '
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.083!
        Me.Text6.Name = "Text6"
        Me.Text6.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Text6.Style = "background-color: White; color: Black; font-style: italic; text-align: left"
        Me.Text6.Text = "Counted By:"
        Me.Text6.Top = 0.1666667!
        Me.Text6.Width = 2.198!
        '
        'Text7
        '
        Me.Text7.Height = 0.1534722!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 2.333333!
        Me.Text7.Name = "Text7"
        Me.Text7.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Text7.Style = "background-color: White; color: Black; font-style: italic; text-align: left"
        Me.Text7.Text = "Notes:"
        Me.Text7.Top = 0.1666667!
        Me.Text7.Width = 4.833667!
        '
        'Line5Section5
        '
        Me.Line5Section5.Height = 0.009027744!
        Me.Line5Section5.Left = 7.215278!
        Me.Line5Section5.LineWeight = 2.0!
        Me.Line5Section5.Name = "Line5Section5"
        Me.Line5Section5.Top = 0.0!
        Me.Line5Section5.Width = 0.0!
        Me.Line5Section5.X1 = 7.215278!
        Me.Line5Section5.X2 = 7.215278!
        Me.Line5Section5.Y1 = 0.0!
        Me.Line5Section5.Y2 = 0.009027744!
        '
        'Line6Section5
        '
        Me.Line6Section5.Height = 0.009027744!
        Me.Line6Section5.Left = 2.923611!
        Me.Line6Section5.LineWeight = 2.0!
        Me.Line6Section5.Name = "Line6Section5"
        Me.Line6Section5.Top = 0.0!
        Me.Line6Section5.Width = 0.0!
        Me.Line6Section5.X1 = 2.923611!
        Me.Line6Section5.X2 = 2.923611!
        Me.Line6Section5.Y1 = 0.0!
        Me.Line6Section5.Y2 = 0.009027744!
        '
        'Line1Section5
        '
        Me.Line1Section5.Height = 0.009027744!
        Me.Line1Section5.Left = 8.4375!
        Me.Line1Section5.LineWeight = 2.0!
        Me.Line1Section5.Name = "Line1Section5"
        Me.Line1Section5.Top = 0.0!
        Me.Line1Section5.Width = 0.0!
        Me.Line1Section5.X1 = 8.4375!
        Me.Line1Section5.X2 = 8.4375!
        Me.Line1Section5.Y1 = 0.0!
        Me.Line1Section5.Y2 = 0.009027744!
        '
        'Line3Section5
        '
        Me.Line3Section5.Height = 0.01944449!
        Me.Line3Section5.Left = 9.663195!
        Me.Line3Section5.LineWeight = 2.0!
        Me.Line3Section5.Name = "Line3Section5"
        Me.Line3Section5.Top = 0.0!
        Me.Line3Section5.Width = 0.0!
        Me.Line3Section5.X1 = 9.663195!
        Me.Line3Section5.X2 = 9.663195!
        Me.Line3Section5.Y1 = 0.0!
        Me.Line3Section5.Y2 = 0.01944449!
        '
        'Line9
        '
        Me.Line9.Height = 0.9548615!
        Me.Line9.Left = 2.28125!
        Me.Line9.LineWeight = 2.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 0.09305555!
        Me.Line9.Width = 0.0!
        Me.Line9.X1 = 2.28125!
        Me.Line9.X2 = 2.28125!
        Me.Line9.Y1 = 0.09305555!
        Me.Line9.Y2 = 1.047917!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGroup1, Me.Line2})
        Me.GroupHeaderSection1.DataField = "Group"
        Me.GroupHeaderSection1.Height = 0.1951389!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        Me.GroupHeaderSection1.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.Before
        '
        'GroupNameGroup1
        '
        Me.GroupNameGroup1.DataField = "Group"
        Me.GroupNameGroup1.Height = 0.1534722!
        Me.GroupNameGroup1.Left = 0.093!
        Me.GroupNameGroup1.Name = "GroupNameGroup1"
        Me.GroupNameGroup1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 0, 0)
        Me.GroupNameGroup1.Style = "background-color: White; font-weight: bold; text-align: left"
        Me.GroupNameGroup1.Text = "GroupName Group"
        Me.GroupNameGroup1.Top = 0.02777778!
        Me.GroupNameGroup1.Width = 11.199!
        '
        'Line2
        '
        Me.Line2.Height = 0.0009999871!
        Me.Line2.Left = 0.08800001!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.187!
        Me.Line2.Width = 11.192!
        Me.Line2.X1 = 0.08800001!
        Me.Line2.X2 = 11.28!
        Me.Line2.Y1 = 0.187!
        Me.Line2.Y2 = 0.188!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1534722!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        Me.GroupFooterSection1.Visible = False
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
        'DsStockCount1
        '
        Me.DsStockCount1.DataSetName = "dsStockCount"
        Me.DsStockCount1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Location
        '
        Me.Location.DefaultValue = ""
        Me.Location.Key = "Location"
        Me.Location.Prompt = Nothing
        Me.Location.PromptUser = False
        Me.Location.QueryCreated = False
        Me.Location.Tag = Nothing
        Me.Location.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ShowQty
        '
        Me.ShowQty.DefaultValue = ""
        Me.ShowQty.Key = "ShowQty"
        Me.ShowQty.Prompt = Nothing
        Me.ShowQty.PromptUser = False
        Me.ShowQty.QueryCreated = False
        Me.ShowQty.Tag = Nothing
        Me.ShowQty.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'arStockCountSheets
        '
        Me.MasterReport = False
        Me.DataMember = "tblStockCount"
        Me.DataSource = Me.DsStockCount1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.ReportFooter, Me.Location, Me.ShowQty, Me.ShowSerialLot})
        Me.PrintWidth = 11.35833!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-si" & _
            "ze: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NoOfLots1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strBinLoc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strSellStockUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strBinLoc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strSellStockUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line7 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Box2Bottom As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Box3 As GrapeCity.ActiveReports.SectionReportModel.Shape
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line5Section5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line6Section5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line1Section5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3Section5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line9 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGroup1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsStockCount1 As NorreLio.PalladiumEnterprise.dsStockCount
    Friend WithEvents Location As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ShowQty As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CrossSectionBox1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine3 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine4 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents NoOfLots1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubReport1 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Friend WithEvents ShowSerialLot As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents txtLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
End Class
End Namespace
