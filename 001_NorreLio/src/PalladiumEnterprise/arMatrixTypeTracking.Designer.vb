Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Summary description for arMatrixTypeTracking.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arMatrixTypeTracking
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents dteStartDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteFinishDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteUpdatedDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strUserName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decDiscValueFrom1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decDiscValueTo1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decValueFrom1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decValueTo1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strSource1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsMatrixTypeTracking1 As NorreLio.PalladiumEnterprise.dsMatrixTypeTracking
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary> 
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' Required method for ActiveReport support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arMatrixTypeTracking))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.dteStartDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteFinishDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteUpdatedDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strUserName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decDiscValueFrom1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decDiscValueTo1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decValueFrom1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decValueTo1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strSource1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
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
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsMatrixTypeTracking1 = New NorreLio.PalladiumEnterprise.dsMatrixTypeTracking()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.dteStartDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFinishDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteUpdatedDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decDiscValueFrom1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decDiscValueTo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decValueFrom1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decValueTo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strSource1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsMatrixTypeTracking1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.dteStartDate1, Me.dteFinishDate1, Me.dteUpdatedDate1, Me.strUserName1, Me.decDiscValueFrom1, Me.decDiscValueTo1, Me.decValueFrom1, Me.decValueTo1, Me.strSource1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'dteStartDate1
        '
        Me.dteStartDate1.CanGrow = False
        Me.dteStartDate1.DataField = "dteStartDate"
        Me.dteStartDate1.Height = 0.15!
        Me.dteStartDate1.Left = 0.08333334!
        Me.dteStartDate1.Name = "dteStartDate1"
        Me.dteStartDate1.OutputFormat = resources.GetString("dteStartDate1.OutputFormat")
        Me.dteStartDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.dteStartDate1.Text = "dteStartDate"
        Me.dteStartDate1.Top = 0.0!
        Me.dteStartDate1.Width = 0.6666667!
        '
        'dteFinishDate1
        '
        Me.dteFinishDate1.CanGrow = False
        Me.dteFinishDate1.DataField = "dteFinishDate"
        Me.dteFinishDate1.Height = 0.15!
        Me.dteFinishDate1.Left = 0.8125001!
        Me.dteFinishDate1.Name = "dteFinishDate1"
        Me.dteFinishDate1.OutputFormat = resources.GetString("dteFinishDate1.OutputFormat")
        Me.dteFinishDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.dteFinishDate1.Text = "dteFinishDate"
        Me.dteFinishDate1.Top = 0.0!
        Me.dteFinishDate1.Width = 0.6666667!
        '
        'dteUpdatedDate1
        '
        Me.dteUpdatedDate1.CanGrow = False
        Me.dteUpdatedDate1.DataField = "dteUpdatedDate"
        Me.dteUpdatedDate1.Height = 0.15!
        Me.dteUpdatedDate1.Left = 1.541667!
        Me.dteUpdatedDate1.Name = "dteUpdatedDate1"
        Me.dteUpdatedDate1.OutputFormat = resources.GetString("dteUpdatedDate1.OutputFormat")
        Me.dteUpdatedDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.dteUpdatedDate1.Text = "dteUpdatedDate"
        Me.dteUpdatedDate1.Top = 0.0!
        Me.dteUpdatedDate1.Width = 1.083!
        '
        'strUserName1
        '
        Me.strUserName1.CanGrow = False
        Me.strUserName1.DataField = "strUserName"
        Me.strUserName1.Height = 0.15!
        Me.strUserName1.Left = 2.683!
        Me.strUserName1.Name = "strUserName1"
        Me.strUserName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strUserName1.Text = "strUserName"
        Me.strUserName1.Top = 0.0!
        Me.strUserName1.Width = 1.114!
        '
        'decDiscValueFrom1
        '
        Me.decDiscValueFrom1.CanGrow = False
        Me.decDiscValueFrom1.DataField = "decDiscValueFrom"
        Me.decDiscValueFrom1.Height = 0.15!
        Me.decDiscValueFrom1.Left = 4.566!
        Me.decDiscValueFrom1.Name = "decDiscValueFrom1"
        Me.decDiscValueFrom1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decDiscValueFrom1.Text = "decDiscValueFrom"
        Me.decDiscValueFrom1.Top = 0.0!
        Me.decDiscValueFrom1.Width = 0.6670003!
        '
        'decDiscValueTo1
        '
        Me.decDiscValueTo1.CanGrow = False
        Me.decDiscValueTo1.DataField = "decDiscValueTo"
        Me.decDiscValueTo1.Height = 0.15!
        Me.decDiscValueTo1.Left = 5.294!
        Me.decDiscValueTo1.Name = "decDiscValueTo1"
        Me.decDiscValueTo1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decDiscValueTo1.Text = "decDiscValueTo"
        Me.decDiscValueTo1.Top = 0.0!
        Me.decDiscValueTo1.Width = 0.6670003!
        '
        'decValueFrom1
        '
        Me.decValueFrom1.CanGrow = False
        Me.decValueFrom1.DataField = "decValueFrom"
        Me.decValueFrom1.Height = 0.15!
        Me.decValueFrom1.Left = 6.022!
        Me.decValueFrom1.Name = "decValueFrom1"
        Me.decValueFrom1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decValueFrom1.Text = "decValueFrom"
        Me.decValueFrom1.Top = 0.0!
        Me.decValueFrom1.Width = 0.9170003!
        '
        'decValueTo1
        '
        Me.decValueTo1.CanGrow = False
        Me.decValueTo1.DataField = "decValueTo"
        Me.decValueTo1.Height = 0.15!
        Me.decValueTo1.Left = 7.0!
        Me.decValueTo1.Name = "decValueTo1"
        Me.decValueTo1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.decValueTo1.Text = "decValueTo"
        Me.decValueTo1.Top = 0.0!
        Me.decValueTo1.Width = 0.9166665!
        '
        'strSource1
        '
        Me.strSource1.CanGrow = False
        Me.strSource1.DataField = "strSource"
        Me.strSource1.Height = 0.15!
        Me.strSource1.Left = 3.859!
        Me.strSource1.Name = "strSource1"
        Me.strSource1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strSource1.Text = "strSource"
        Me.strSource1.Top = 0.0!
        Me.strSource1.Width = 0.6459999!
        '
        'Section1
        '
        Me.Section1.Height = 0.1666667!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1666667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text12, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9})
        Me.Section2.Height = 0.942!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.834!
        '
        'Text12
        '
        Me.Text12.DataField = "=""Matrix Type Change Log Report "" + param:StartDate + "" to "" + param:FinishD" & _
            "ate"
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.083!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Matrix Type Change Log Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?Sta" & _
            "rtDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?Fini" & _
            "shDate}"
        Me.Text12.Top = 0.333!
        Me.Text12.Width = 7.834!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.229!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.834!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: right"
        Me.Label1.Text = "Start Date"
        Me.Label1.Top = 0.742!
        Me.Label1.Width = 0.6670001!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.811125!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "text-align: right"
        Me.Label2.Text = "Finish Date"
        Me.Label2.Top = 0.742!
        Me.Label2.Width = 0.6678751!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.53925!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right"
        Me.Label3.Text = "Updated Date"
        Me.Label3.Top = 0.742!
        Me.Label3.Width = 1.083!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.565625!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right"
        Me.Label4.Text = "Disc % From"
        Me.Label4.Top = 0.742!
        Me.Label4.Width = 0.6670001!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.29375!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right"
        Me.Label5.Text = "Disc % To"
        Me.Label5.Top = 0.742!
        Me.Label5.Width = 0.6670001!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.021875!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right"
        Me.Label6.Text = "Value From"
        Me.Label6.Top = 0.742!
        Me.Label6.Width = 0.9171255!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 7.0!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right"
        Me.Label7.Text = "Value To"
        Me.Label7.Top = 0.742!
        Me.Label7.Width = 0.9169996!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 2.683375!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: left"
        Me.Label8.Text = "User Name"
        Me.Label8.Top = 0.742!
        Me.Label8.Width = 1.114!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 3.8585!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: left"
        Me.Label9.Text = "Source"
        Me.Label9.Top = 0.742!
        Me.Label9.Width = 0.6459999!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3020833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" & _
            "align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.094!
        Me.Text14.Width = 7.833667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.047!
        Me.ReportInfo2.Width = 7.834001!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text10})
        Me.GroupHeaderSection1.DataField = "strMatrixType"
        Me.GroupHeaderSection1.Height = 0.2993056!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text10
        '
        Me.Text10.DataField = "=strMatrixType + "" - "" + strDesc"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.083!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-ali" & _
            "gn: left"
        Me.Text10.Text = "GroupName ({tblTradeDiscTracking.strMatrixType})" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblTradeDiscTracking.strDes" & _
            "c}"
        Me.Text10.Top = 0.083!
        Me.Text10.Width = 7.834!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1527778!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'DsMatrixTypeTracking1
        '
        Me.DsMatrixTypeTracking1.DataSetName = "dsMatrixTypeTracking"
        Me.DsMatrixTypeTracking1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = ""
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'arMatrixTypeTracking
        '
        Me.MasterReport = False
        Me.DataMember = "tblTradeDiscTracking"
        Me.DataSource = Me.DsMatrixTypeTracking1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.933333!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color:" & _
            " Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt" & _
            "", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading" & _
            "1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "H" & _
            "eading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", _
            "Normal"))
        CType(Me.dteStartDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFinishDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteUpdatedDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decDiscValueFrom1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decDiscValueTo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decValueFrom1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decValueTo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strSource1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsMatrixTypeTracking1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
End Namespace
