Imports System.ComponentModel
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arStockCountSheetsQty
	Inherits GrapeCity.ActiveReports.SectionReport

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub
	
	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer.
	'Do not modify it using the code editor.
	<DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arStockCountSheetsQty))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strBinLoc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strSellStockUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.NoOfLots1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubReport1 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Line7 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Box2Bottom = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CrossSectionBox1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine4 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine5 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line8 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Box3 = New GrapeCity.ActiveReports.SectionReportModel.Shape()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line5Section5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line6Section5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line1Section5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line2Section5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3Section5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line9 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGroup1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Location = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ShowQty = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsStockCount1 = New NorreLio.PalladiumEnterprise.dsStockCount()
        Me.ShowSerialLot = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strBinLoc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strSellStockUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NoOfLots1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Description1, Me.PartNumber1, Me.strBinLoc1, Me.OnHand1, Me.strSellStockUnit1, Me.NoOfLots1, Me.SubReport1, Me.Line7})
        Me.Section3.Height = 0.397!
        Me.Section3.Name = "Section3"
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1534722!
        Me.Description1.Left = 2.281!
        Me.Description1.Name = "Description1"
        Me.Description1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Description1.Style = "background-color: White; color: Black; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.01319444!
        Me.Description1.Width = 4.17!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.1534722!
        Me.PartNumber1.Left = 0.083!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.PartNumber1.Style = "background-color: White; color: Black; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.01319444!
        Me.PartNumber1.Width = 2.198!
        '
        'strBinLoc1
        '
        Me.strBinLoc1.CanGrow = False
        Me.strBinLoc1.DataField = "BinLocation"
        Me.strBinLoc1.Height = 0.1534722!
        Me.strBinLoc1.Left = 7.670001!
        Me.strBinLoc1.Name = "strBinLoc1"
        Me.strBinLoc1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.strBinLoc1.Style = "background-color: White; color: Black; text-align: left"
        Me.strBinLoc1.Text = "BinLocation"
        Me.strBinLoc1.Top = 0.01319444!
        Me.strBinLoc1.Width = 1.138999!
        '
        'OnHand1
        '
        Me.OnHand1.CanGrow = False
        Me.OnHand1.DataField = "OnHand"
        Me.OnHand1.Height = 0.1534722!
        Me.OnHand1.Left = 8.809!
        Me.OnHand1.Name = "OnHand1"
        Me.OnHand1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.OnHand1.Style = "background-color: White; color: Black; text-align: right"
        Me.OnHand1.Text = Nothing
        Me.OnHand1.Top = 0.01319444!
        Me.OnHand1.Width = 1.203!
        '
        'strSellStockUnit1
        '
        Me.strSellStockUnit1.CanGrow = False
        Me.strSellStockUnit1.DataField = "StockUnit"
        Me.strSellStockUnit1.Height = 0.1534722!
        Me.strSellStockUnit1.Left = 6.451!
        Me.strSellStockUnit1.Name = "strSellStockUnit1"
        Me.strSellStockUnit1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.strSellStockUnit1.Style = "background-color: White; color: Black; text-align: left"
        Me.strSellStockUnit1.Text = "StockUnit"
        Me.strSellStockUnit1.Top = 0.01319444!
        Me.strSellStockUnit1.Width = 1.216!
        '
        'NoOfLots1
        '
        Me.NoOfLots1.Height = 0.1534722!
        Me.NoOfLots1.Left = 4.885!
        Me.NoOfLots1.Name = "NoOfLots1"
        Me.NoOfLots1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.NoOfLots1.Style = "background-color: White; color: Black; font-size: 8.25pt; font-weight: bold; te" &
    "xt-align: right; ddo-char-set: 0"
        Me.NoOfLots1.Text = "No of Lots: NoOfLots"
        Me.NoOfLots1.Top = 0.013!
        Me.NoOfLots1.Width = 1.566!
        '
        'SubReport1
        '
        Me.SubReport1.CloseBorder = False
        Me.SubReport1.Height = 0.187!
        Me.SubReport1.Left = 2.292!
        Me.SubReport1.Name = "SubReport1"
        Me.SubReport1.Report = Nothing
        Me.SubReport1.ReportName = "arStockCountSheetsSR.vb"
        Me.SubReport1.Top = 0.21!
        Me.SubReport1.Width = 7.72!
        '
        'Line7
        '
        Me.Line7.Height = 0!
        Me.Line7.Left = 0.083!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 0.167!
        Me.Line7.Width = 11.219!
        Me.Line7.X1 = 0.083!
        Me.Line7.X2 = 11.302!
        Me.Line7.Y1 = 0.167!
        Me.Line7.Y2 = 0.167!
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
        Me.Box2Bottom.Height = 0!
        Me.Box2Bottom.Left = 0.08333334!
        Me.Box2Bottom.LineWeight = 0!
        Me.Box2Bottom.Name = "Box2Bottom"
        Me.Box2Bottom.Top = 0.3944443!
        Me.Box2Bottom.Width = 11.21875!
        Me.Box2Bottom.X1 = 0.08333334!
        Me.Box2Bottom.X2 = 11.30208!
        Me.Box2Bottom.Y1 = 0.3944443!
        Me.Box2Bottom.Y2 = 0.3944443!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text5, Me.Text3, Me.ReportInfo1, Me.Label4, Me.Label3, Me.Label2, Me.Label1, Me.Label5, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3, Me.CrossSectionLine4, Me.CrossSectionLine5, Me.Line1, Me.Label6, Me.txtLocation1, Me.Line6, Me.Line3, Me.Line4, Me.Line5, Me.Line8})
        Me.Section2.Height = 0.761!
        Me.Section2.Name = "Section2"
        '
        'Text5
        '
        Me.Text5.Height = 0.25!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 0.083!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: Black; font-size: 16pt; font-weight: bold; text-" &
    "align: left"
        Me.Text5.Text = "Stock Count Sheets"
        Me.Text5.Top = 0.039!
        Me.Text5.Width = 11.219!
        '
        'Text3
        '
        Me.Text3.Height = 0.198!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 10.012!
        Me.Text3.Name = "Text3"
        Me.Text3.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Text3.Style = "background-color: White; color: Black; font-weight: bold; text-align: right"
        Me.Text3.Text = "Count"
        Me.Text3.Top = 0.5!
        Me.Text3.Width = 1.29!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08699989!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.215!
        '
        'Label4
        '
        Me.Label4.Height = 0.1979167!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 7.670001!
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Label4.Style = "font-weight: bold"
        Me.Label4.Text = "Bin Location"
        Me.Label4.Top = 0.5!
        Me.Label4.Width = 1.138999!
        '
        'Label3
        '
        Me.Label3.Height = 0.1979167!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 6.451!
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Label3.Style = "font-weight: bold"
        Me.Label3.Text = "Unit of Measure"
        Me.Label3.Top = 0.5!
        Me.Label3.Width = 1.219!
        '
        'Label2
        '
        Me.Label2.Height = 0.1979167!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.292!
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Label2.Style = "font-weight: bold"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.5!
        Me.Label2.Width = 4.159!
        '
        'Label1
        '
        Me.Label1.Height = 0.1979167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.087!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Label1.Style = "font-weight: bold"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.5!
        Me.Label1.Width = 2.194!
        '
        'Label5
        '
        Me.Label5.Height = 0.1979167!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 8.809!
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Label5.Style = "font-weight: bold; text-align: right"
        Me.Label5.Text = "Actual Quantity"
        Me.Label5.Top = 0.5!
        Me.Label5.Width = 1.174001!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.016!
        Me.CrossSectionBox1.Left = 0.083!
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 11.302!
        Me.CrossSectionBox1.Top = 0.462!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0!
        Me.CrossSectionLine1.Left = 10.012!
        Me.CrossSectionLine1.LineColor = System.Drawing.Color.WhiteSmoke
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 0.752!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.01900002!
        Me.CrossSectionLine2.Left = 8.809!
        Me.CrossSectionLine2.LineColor = System.Drawing.Color.WhiteSmoke
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.752!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0!
        Me.CrossSectionLine3.Left = 7.667!
        Me.CrossSectionLine3.LineColor = System.Drawing.Color.WhiteSmoke
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 0.752!
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0!
        Me.CrossSectionLine4.Left = 2.281!
        Me.CrossSectionLine4.LineColor = System.Drawing.Color.WhiteSmoke
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        Me.CrossSectionLine4.Top = 0.752!
        '
        'CrossSectionLine5
        '
        Me.CrossSectionLine5.Bottom = 0.009000003!
        Me.CrossSectionLine5.Left = 6.451!
        Me.CrossSectionLine5.LineColor = System.Drawing.Color.WhiteSmoke
        Me.CrossSectionLine5.LineWeight = 1.0!
        Me.CrossSectionLine5.Name = "CrossSectionLine5"
        Me.CrossSectionLine5.Top = 0.752!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 0.087!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.752!
        Me.Line1.Width = 11.204!
        Me.Line1.X1 = 0.087!
        Me.Line1.X2 = 11.291!
        Me.Line1.Y1 = 0.752!
        Me.Line1.Y2 = 0.752!
        '
        'Label6
        '
        Me.Label6.Height = 0.1979167!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.0!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.Label6.Text = "Location:"
        Me.Label6.Top = 0.083!
        Me.Label6.Width = 0.6310003!
        '
        'txtLocation1
        '
        Me.txtLocation1.DataField = "param:Location"
        Me.txtLocation1.Height = 0.198!
        Me.txtLocation1.Left = 3.631001!
        Me.txtLocation1.Name = "txtLocation1"
        Me.txtLocation1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtLocation1.Text = "Location"
        Me.txtLocation1.Top = 0.08300003!
        Me.txtLocation1.Width = 5.177999!
        '
        'Line6
        '
        Me.Line6.Height = 0.2870001!
        Me.Line6.Left = 2.281!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.462!
        Me.Line6.Width = 0!
        Me.Line6.X1 = 2.281!
        Me.Line6.X2 = 2.281!
        Me.Line6.Y1 = 0.462!
        Me.Line6.Y2 = 0.7490001!
        '
        'Line3
        '
        Me.Line3.Height = 0.2870001!
        Me.Line3.Left = 6.451!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.462!
        Me.Line3.Width = 0!
        Me.Line3.X1 = 6.451!
        Me.Line3.X2 = 6.451!
        Me.Line3.Y1 = 0.462!
        Me.Line3.Y2 = 0.7490001!
        '
        'Line4
        '
        Me.Line4.Height = 0.2870001!
        Me.Line4.Left = 7.667!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.462!
        Me.Line4.Width = 0!
        Me.Line4.X1 = 7.667!
        Me.Line4.X2 = 7.667!
        Me.Line4.Y1 = 0.462!
        Me.Line4.Y2 = 0.7490001!
        '
        'Line5
        '
        Me.Line5.Height = 0.2870001!
        Me.Line5.Left = 8.809!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.462!
        Me.Line5.Width = 0!
        Me.Line5.X1 = 8.809!
        Me.Line5.X2 = 8.809!
        Me.Line5.Y1 = 0.462!
        Me.Line5.Y2 = 0.7490001!
        '
        'Line8
        '
        Me.Line8.Height = 0.2870001!
        Me.Line8.Left = 10.012!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 0.462!
        Me.Line8.Width = 0!
        Me.Line8.X1 = 10.012!
        Me.Line8.X2 = 10.012!
        Me.Line8.Y1 = 0.462!
        Me.Line8.Y2 = 0.7490001!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Box3, Me.Text7, Me.ReportInfo2, Me.Text6, Me.Text14, Me.Line5Section5, Me.Line6Section5, Me.Line1Section5, Me.Line2Section5, Me.Line3Section5, Me.Line9})
        Me.Section5.Height = 1.280917!
        Me.Section5.Name = "Section5"
        '
        'Box3
        '
        Me.Box3.BackColor = System.Drawing.Color.White
        Me.Box3.Height = 0.96875!
        Me.Box3.Left = 0.08333334!
        Me.Box3.Name = "Box3"
        Me.Box3.RoundingRadius = 9.999999!
        Me.Box3.Top = 0.08333334!
        Me.Box3.Width = 7.586667!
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
        Me.Text7.Width = 5.336668!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.087!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 1.083!
        Me.ReportInfo2.Width = 11.215!
        '
        'Text6
        '
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.087!
        Me.Text6.Name = "Text6"
        Me.Text6.Padding = New GrapeCity.ActiveReports.PaddingEx(1, 0, 1, 0)
        Me.Text6.Style = "background-color: White; color: Black; font-style: italic; text-align: left"
        Me.Text6.Text = "Counted By:"
        Me.Text6.Top = 0.1666667!
        Me.Text6.Width = 2.194!
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08699989!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text14.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.vendor.example)"
        Me.Text14.Top = 1.083!
        Me.Text14.Width = 11.215!
        '
        'Line5Section5
        '
        Me.Line5Section5.Height = 0.009027744!
        Me.Line5Section5.Left = 6.451389!
        Me.Line5Section5.LineWeight = 2.0!
        Me.Line5Section5.Name = "Line5Section5"
        Me.Line5Section5.Top = 0!
        Me.Line5Section5.Width = 0!
        Me.Line5Section5.X1 = 6.451389!
        Me.Line5Section5.X2 = 6.451389!
        Me.Line5Section5.Y1 = 0!
        Me.Line5Section5.Y2 = 0.009027744!
        '
        'Line6Section5
        '
        Me.Line6Section5.Height = 0.009027744!
        Me.Line6Section5.Left = 2.291667!
        Me.Line6Section5.LineWeight = 2.0!
        Me.Line6Section5.Name = "Line6Section5"
        Me.Line6Section5.Top = 0!
        Me.Line6Section5.Width = 0!
        Me.Line6Section5.X1 = 2.291667!
        Me.Line6Section5.X2 = 2.291667!
        Me.Line6Section5.Y1 = 0!
        Me.Line6Section5.Y2 = 0.009027744!
        '
        'Line1Section5
        '
        Me.Line1Section5.Height = 0.009027744!
        Me.Line1Section5.Left = 10.04167!
        Me.Line1Section5.LineWeight = 2.0!
        Me.Line1Section5.Name = "Line1Section5"
        Me.Line1Section5.Top = 0!
        Me.Line1Section5.Width = 0!
        Me.Line1Section5.X1 = 10.04167!
        Me.Line1Section5.X2 = 10.04167!
        Me.Line1Section5.Y1 = 0!
        Me.Line1Section5.Y2 = 0.009027744!
        '
        'Line2Section5
        '
        Me.Line2Section5.Height = 0.01597216!
        Me.Line2Section5.Left = 7.631945!
        Me.Line2Section5.LineWeight = 2.0!
        Me.Line2Section5.Name = "Line2Section5"
        Me.Line2Section5.Top = 0!
        Me.Line2Section5.Width = 0!
        Me.Line2Section5.X1 = 7.631945!
        Me.Line2Section5.X2 = 7.631945!
        Me.Line2Section5.Y1 = 0!
        Me.Line2Section5.Y2 = 0.01597216!
        '
        'Line3Section5
        '
        Me.Line3Section5.Height = 0.01944449!
        Me.Line3Section5.Left = 8.809028!
        Me.Line3Section5.LineWeight = 2.0!
        Me.Line3Section5.Name = "Line3Section5"
        Me.Line3Section5.Top = 0!
        Me.Line3Section5.Width = 0!
        Me.Line3Section5.X1 = 8.809028!
        Me.Line3Section5.X2 = 8.809028!
        Me.Line3Section5.Y1 = 0!
        Me.Line3Section5.Y2 = 0.01944449!
        '
        'Line9
        '
        Me.Line9.Height = 0.954861!
        Me.Line9.Left = 2.281!
        Me.Line9.LineWeight = 2.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 0.093!
        Me.Line9.Width = 0!
        Me.Line9.X1 = 2.281!
        Me.Line9.X2 = 2.281!
        Me.Line9.Y1 = 0.093!
        Me.Line9.Y2 = 1.047861!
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
        Me.GroupNameGroup1.Left = 0.083!
        Me.GroupNameGroup1.Name = "GroupNameGroup1"
        Me.GroupNameGroup1.Padding = New GrapeCity.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.GroupNameGroup1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNameGroup1.Text = "GroupName Group"
        Me.GroupNameGroup1.Top = 0.02777778!
        Me.GroupNameGroup1.Width = 11.219!
        '
        'Line2
        '
        Me.Line2.Height = 0.001000002!
        Me.Line2.Left = 0.083!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.186!
        Me.Line2.Width = 11.205!
        Me.Line2.X1 = 0.083!
        Me.Line2.X2 = 11.288!
        Me.Line2.Y1 = 0.186!
        Me.Line2.Y2 = 0.187!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1534722!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        Me.GroupFooterSection1.Visible = False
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
        'DsStockCount1
        '
        Me.DsStockCount1.DataSetName = "dsStockCount"
        Me.DsStockCount1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arStockCountSheetsQty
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
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.Location, Me.ShowQty, Me.ShowSerialLot})
        Me.PrintWidth = 11.35833!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size" &
            ": 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strBinLoc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strSellStockUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NoOfLots1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsStockCount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
	Private WithEvents Section3 As Detail
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strBinLoc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strSellStockUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As ReportHeader
    Private WithEvents Section4 As ReportFooter
    Private WithEvents Box2Bottom As Line
    Private WithEvents Section2 As PageHeader
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As PageFooter
    Private WithEvents Box3 As Shape
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line5Section5 As Line
    Private WithEvents Line6Section5 As Line
    Private WithEvents Line1Section5 As Line
    Private WithEvents Line2Section5 As Line
    Private WithEvents Line3Section5 As Line
    Private WithEvents Line9 As Line
    Private WithEvents GroupHeaderSection1 As GroupHeader
    Private WithEvents GroupNameGroup1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GroupFooter
    Private WithEvents ReportInfo1 As ReportInfo
    Private WithEvents ReportInfo2 As ReportInfo
    Friend WithEvents Location As Parameter
    Friend WithEvents ShowQty As Parameter
    Friend WithEvents DsStockCount1 As dsStockCount
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CrossSectionBox1 As CrossSectionBox
    Private WithEvents CrossSectionLine1 As CrossSectionLine
    Private WithEvents CrossSectionLine2 As CrossSectionLine
    Private WithEvents CrossSectionLine3 As CrossSectionLine
    Private WithEvents CrossSectionLine4 As CrossSectionLine
    Private WithEvents CrossSectionLine5 As CrossSectionLine
    Private WithEvents NoOfLots1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubReport1 As SubReport
    Friend WithEvents ShowSerialLot As Parameter
    Private WithEvents Line7 As Line
    Private WithEvents Line2 As Line
    Private WithEvents Line1 As Line
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line6 As Line
    Private WithEvents Line3 As Line
    Private WithEvents Line4 As Line
    Private WithEvents Line5 As Line
    Private WithEvents Line8 As Line
End Class
End Namespace
