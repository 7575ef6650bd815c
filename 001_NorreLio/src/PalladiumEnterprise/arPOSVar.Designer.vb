Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arPOSVar
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPOSVar))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Session1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Drawer1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Terminal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Cash1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Drops1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Cheque1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GiftCoupon1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalVariance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofCash2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofDrops2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCheque2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofGiftCoupon2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTotalVariance2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Cashier1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofCash1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofDrops1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCheque1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofGiftCoupon1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTotalVariance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsPOSVar1 = New NorreLio.PalladiumEnterprise.dsPOSVar()
        CType(Me.Session1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Drawer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Terminal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cash1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Drops1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cheque1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GiftCoupon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalVariance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCash2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofDrops2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCheque2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGiftCoupon2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalVariance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cashier1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCash1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofDrops1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofCheque1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGiftCoupon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalVariance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPOSVar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Session1, Me.Drawer1, Me.Terminal1, Me.Cash1, Me.Drops1, Me.Cheque1, Me.GiftCoupon1, Me.TotalVariance1})
        Me.Section3.Height = 0.1284722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Session1
        '
        Me.Session1.CanGrow = False
        Me.Session1.DataField = "Session"
        Me.Session1.Height = 0.1284722!
        Me.Session1.Left = 0.08333334!
        Me.Session1.Name = "Session1"
        Me.Session1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Session1.Text = "Session"
        Me.Session1.Top = 0!
        Me.Session1.Width = 0.9270833!
        '
        'Drawer1
        '
        Me.Drawer1.DataField = "Drawer"
        Me.Drawer1.Height = 0.1284722!
        Me.Drawer1.Left = 1.052083!
        Me.Drawer1.Name = "Drawer1"
        Me.Drawer1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Drawer1.Text = "Drawer"
        Me.Drawer1.Top = 0!
        Me.Drawer1.Width = 0.9166667!
        '
        'Terminal1
        '
        Me.Terminal1.DataField = "Terminal"
        Me.Terminal1.Height = 0.1284722!
        Me.Terminal1.Left = 2.020833!
        Me.Terminal1.Name = "Terminal1"
        Me.Terminal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Terminal1.Text = "Terminal"
        Me.Terminal1.Top = 0!
        Me.Terminal1.Width = 1.239583!
        '
        'Cash1
        '
        Me.Cash1.CanGrow = False
        Me.Cash1.DataField = "Cash"
        Me.Cash1.Height = 0.1284722!
        Me.Cash1.Left = 3.34375!
        Me.Cash1.Name = "Cash1"
        Me.Cash1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Cash1.Text = "Cash"
        Me.Cash1.Top = 0!
        Me.Cash1.Width = 0.7395833!
        '
        'Drops1
        '
        Me.Drops1.CanGrow = False
        Me.Drops1.DataField = "Drops"
        Me.Drops1.Height = 0.1284722!
        Me.Drops1.Left = 4.1875!
        Me.Drops1.Name = "Drops1"
        Me.Drops1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Drops1.Text = "Drops"
        Me.Drops1.Top = 0!
        Me.Drops1.Width = 0.7395833!
        '
        'Cheque1
        '
        Me.Cheque1.CanGrow = False
        Me.Cheque1.DataField = "Cheque"
        Me.Cheque1.Height = 0.1284722!
        Me.Cheque1.Left = 5.072917!
        Me.Cheque1.Name = "Cheque1"
        Me.Cheque1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Cheque1.Text = "Cheque"
        Me.Cheque1.Top = 0!
        Me.Cheque1.Width = 0.7395833!
        '
        'GiftCoupon1
        '
        Me.GiftCoupon1.CanGrow = False
        Me.GiftCoupon1.DataField = "GiftCoupon"
        Me.GiftCoupon1.Height = 0.1284722!
        Me.GiftCoupon1.Left = 5.885417!
        Me.GiftCoupon1.Name = "GiftCoupon1"
        Me.GiftCoupon1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.GiftCoupon1.Text = "GiftCoupon"
        Me.GiftCoupon1.Top = 0!
        Me.GiftCoupon1.Width = 0.7395833!
        '
        'TotalVariance1
        '
        Me.TotalVariance1.CanGrow = False
        Me.TotalVariance1.DataField = "TotalVariance"
        Me.TotalVariance1.Height = 0.1284722!
        Me.TotalVariance1.Left = 6.708333!
        Me.TotalVariance1.Name = "TotalVariance1"
        Me.TotalVariance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.TotalVariance1.Text = "TotalVariance"
        Me.TotalVariance1.Top = 0!
        Me.TotalVariance1.Width = 0.9909722!
        '
        'Section1
        '
        Me.Section1.Height = 0.1319444!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofCash2, Me.SumofDrops2, Me.SumofCheque2, Me.SumofGiftCoupon2, Me.SumofTotalVariance2})
        Me.Section4.Height = 0.3666667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofCash2
        '
        Me.SumofCash2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCash2.CanGrow = False
        Me.SumofCash2.DataField = "Cash"
        Me.SumofCash2.Height = 0.15!
        Me.SumofCash2.Left = 3.34375!
        Me.SumofCash2.Name = "SumofCash2"
        Me.SumofCash2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofCash2.SummaryGroup = "Section1"
        Me.SumofCash2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCash2.Text = "Sum ({tblPOSVar.Cash})"
        Me.SumofCash2.Top = 0.05555556!
        Me.SumofCash2.Width = 0.7395833!
        '
        'SumofDrops2
        '
        Me.SumofDrops2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofDrops2.CanGrow = False
        Me.SumofDrops2.DataField = "Drops"
        Me.SumofDrops2.Height = 0.15!
        Me.SumofDrops2.Left = 4.1875!
        Me.SumofDrops2.Name = "SumofDrops2"
        Me.SumofDrops2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofDrops2.SummaryGroup = "Section1"
        Me.SumofDrops2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofDrops2.Text = "Sum ({tblPOSVar.Drops})"
        Me.SumofDrops2.Top = 0.05555556!
        Me.SumofDrops2.Width = 0.7395833!
        '
        'SumofCheque2
        '
        Me.SumofCheque2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofCheque2.CanGrow = False
        Me.SumofCheque2.DataField = "Cheque"
        Me.SumofCheque2.Height = 0.15!
        Me.SumofCheque2.Left = 5.072917!
        Me.SumofCheque2.Name = "SumofCheque2"
        Me.SumofCheque2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofCheque2.SummaryGroup = "Section1"
        Me.SumofCheque2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCheque2.Text = "Sum ({tblPOSVar.Cheque})"
        Me.SumofCheque2.Top = 0.05555556!
        Me.SumofCheque2.Width = 0.7395833!
        '
        'SumofGiftCoupon2
        '
        Me.SumofGiftCoupon2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofGiftCoupon2.CanGrow = False
        Me.SumofGiftCoupon2.DataField = "GiftCoupon"
        Me.SumofGiftCoupon2.Height = 0.15!
        Me.SumofGiftCoupon2.Left = 5.885417!
        Me.SumofGiftCoupon2.Name = "SumofGiftCoupon2"
        Me.SumofGiftCoupon2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofGiftCoupon2.SummaryGroup = "Section1"
        Me.SumofGiftCoupon2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofGiftCoupon2.Text = "Sum ({tblPOSVar.GiftCoupon})"
        Me.SumofGiftCoupon2.Top = 0.05555556!
        Me.SumofGiftCoupon2.Width = 0.7395833!
        '
        'SumofTotalVariance2
        '
        Me.SumofTotalVariance2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofTotalVariance2.CanGrow = False
        Me.SumofTotalVariance2.DataField = "TotalVariance"
        Me.SumofTotalVariance2.Height = 0.15!
        Me.SumofTotalVariance2.Left = 6.708333!
        Me.SumofTotalVariance2.Name = "SumofTotalVariance2"
        Me.SumofTotalVariance2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotalVariance2.SummaryGroup = "Section1"
        Me.SumofTotalVariance2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofTotalVariance2.Text = "Sum ({tblPOSVar.TotalVariance})"
        Me.SumofTotalVariance2.Top = 0.05555556!
        Me.SumofTotalVariance2.Width = 0.9909722!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text12, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.765!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2395833!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.322917!
        '
        'Text12
        '
        Me.Text12.DataField = "=""Cashier Variance  "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text12.Height = 0.1666667!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.08333334!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Cashier Variance " & vbLf & "{?StartDate}" & vbLf & " to " & vbLf & "{?FinishDate}"
        Me.Text12.Top = 0.3333333!
        Me.Text12.Width = 4.5!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 5.668!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.177!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.08300006!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Session Date"
        Me.Label1.Top = 0.565!
        Me.Label1.Width = 0.854!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.01!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Drawer"
        Me.Label2.Top = 0.565!
        Me.Label2.Width = 0.9590001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.021!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt"
        Me.Label3.Text = "Terminal"
        Me.Label3.Top = 0.565!
        Me.Label3.Width = 1.239!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.344!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Cash"
        Me.Label4.Top = 0.565!
        Me.Label4.Width = 0.7390001!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.187!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Drops"
        Me.Label5.Top = 0.565!
        Me.Label5.Width = 0.7399998!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.073!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Cheque"
        Me.Label6.Top = 0.565!
        Me.Label6.Width = 0.7399999!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.885!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Gift / Coupon"
        Me.Label7.Top = 0.565!
        Me.Label7.Width = 0.74!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.708!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Total Variance"
        Me.Label8.Top = 0.565!
        Me.Label8.Width = 0.9910004!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.833333!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.037!
        Me.Text14.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.08299994!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 2.864!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Cashier1})
        Me.GroupHeaderSection1.DataField = "Cashier"
        Me.GroupHeaderSection1.Height = 0.2472222!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Cashier1
        '
        Me.Cashier1.CanGrow = False
        Me.Cashier1.DataField = "Cashier"
        Me.Cashier1.Height = 0.1534722!
        Me.Cashier1.Left = 0.08333334!
        Me.Cashier1.Name = "Cashier1"
        Me.Cashier1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.Cashier1.Text = "Cashier"
        Me.Cashier1.Top = 0.08333334!
        Me.Cashier1.Width = 1.128472!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofCash1, Me.SumofDrops1, Me.SumofCheque1, Me.SumofGiftCoupon1, Me.SumofTotalVariance1})
        Me.GroupFooterSection1.Height = 0.3743055!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofCash1
        '
        Me.SumofCash1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCash1.CanGrow = False
        Me.SumofCash1.DataField = "Cash"
        Me.SumofCash1.Height = 0.15!
        Me.SumofCash1.Left = 3.34375!
        Me.SumofCash1.Name = "SumofCash1"
        Me.SumofCash1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofCash1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCash1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCash1.Text = "Sum ({tblPOSVar.Cash}, {tblPOSVar.Cashier})"
        Me.SumofCash1.Top = 0.1111111!
        Me.SumofCash1.Width = 0.7395833!
        '
        'SumofDrops1
        '
        Me.SumofDrops1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofDrops1.CanGrow = False
        Me.SumofDrops1.DataField = "Drops"
        Me.SumofDrops1.Height = 0.15!
        Me.SumofDrops1.Left = 4.1875!
        Me.SumofDrops1.Name = "SumofDrops1"
        Me.SumofDrops1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofDrops1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofDrops1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofDrops1.Text = "Sum ({tblPOSVar.Drops}, {tblPOSVar.Cashier})"
        Me.SumofDrops1.Top = 0.1111111!
        Me.SumofDrops1.Width = 0.7395833!
        '
        'SumofCheque1
        '
        Me.SumofCheque1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCheque1.CanGrow = False
        Me.SumofCheque1.DataField = "Cheque"
        Me.SumofCheque1.Height = 0.15!
        Me.SumofCheque1.Left = 5.072917!
        Me.SumofCheque1.Name = "SumofCheque1"
        Me.SumofCheque1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofCheque1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCheque1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCheque1.Text = "Sum ({tblPOSVar.Cheque}, {tblPOSVar.Cashier})"
        Me.SumofCheque1.Top = 0.1111111!
        Me.SumofCheque1.Width = 0.7395833!
        '
        'SumofGiftCoupon1
        '
        Me.SumofGiftCoupon1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofGiftCoupon1.CanGrow = False
        Me.SumofGiftCoupon1.DataField = "GiftCoupon"
        Me.SumofGiftCoupon1.Height = 0.15!
        Me.SumofGiftCoupon1.Left = 5.885417!
        Me.SumofGiftCoupon1.Name = "SumofGiftCoupon1"
        Me.SumofGiftCoupon1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofGiftCoupon1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofGiftCoupon1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofGiftCoupon1.Text = "Sum ({tblPOSVar.GiftCoupon}, {tblPOSVar.Cashier})"
        Me.SumofGiftCoupon1.Top = 0.1111111!
        Me.SumofGiftCoupon1.Width = 0.7395833!
        '
        'SumofTotalVariance1
        '
        Me.SumofTotalVariance1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotalVariance1.CanGrow = False
        Me.SumofTotalVariance1.DataField = "TotalVariance"
        Me.SumofTotalVariance1.Height = 0.15!
        Me.SumofTotalVariance1.Left = 6.708333!
        Me.SumofTotalVariance1.Name = "SumofTotalVariance1"
        Me.SumofTotalVariance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotalVariance1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotalVariance1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotalVariance1.Text = "Sum ({tblPOSVar.TotalVariance}, {tblPOSVar.Cashier})"
        Me.SumofTotalVariance1.Top = 0.1111111!
        Me.SumofTotalVariance1.Width = 0.9909722!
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsPOSVar1
        '
        Me.DsPOSVar1.DataSetName = "dsPOSVar"
        Me.DsPOSVar1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arPOSVar
        '
        Me.MasterReport = False
        Me.DataMember = "tblPOSVar"
        Me.DataSource = Me.DsPOSVar1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 7.933333!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Session1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Drawer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Terminal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cash1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Drops1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cheque1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GiftCoupon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalVariance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCash2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofDrops2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCheque2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGiftCoupon2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalVariance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cashier1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCash1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofDrops1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofCheque1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGiftCoupon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalVariance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPOSVar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Session1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Drawer1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Terminal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Cash1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Drops1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Cheque1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GiftCoupon1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalVariance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofCash2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofDrops2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCheque2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofGiftCoupon2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTotalVariance2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Cashier1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofCash1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofDrops1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCheque1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofGiftCoupon1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTotalVariance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsPOSVar1 As NorreLio.PalladiumEnterprise.dsPOSVar
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
