' Lays out a printable letter-size contract reconciliation listing by binding one table of a typed
' data set to ActiveReports sections. Rows are grouped by strContBillType. The group header shows
' the contract type and repeats the column headings. The detail prints one row per record with two
' balance columns, and the group footer prints their subtotals. The page header and footer carry
' the company name, page numbers and run time, and each parameter key must match its "param:" name
' in the DataField expressions.
Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Summary description for Ent_ContractReconcilationReport.
'''</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class Ent_ContractReconcilationReport
    Inherits GrapeCity.ActiveReports.SectionReport
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    ''' <summary>
    ''' Emits one row per data row. The description fields are 0.366 high against 0.2 for the rest,
    ''' so they get room for a second line.
    ''' </summary>
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    ''' <summary>
    ''' InitializeComponent builds the parameters and binds the data set. Callers must set parameter
    ''' values and fill the data set only after construction.
    ''' </summary>
    Public Sub New()
        ' InitializeComponent adds to Sections, Parameters and StyleSheet, so the base report must
        ' be constructed first.
        MyBase.New()
        'Required for Windows Form Designer support
        Me.InitializeComponent()
    End Sub
    'ActiveReport overrides dispose to clean up the component list. 

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ent_ContractReconcilationReport))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox30 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtBalance21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrContDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrCustName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrCustDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrPartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Currency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.txtstrContBillType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupTypeDescTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line19 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.DsContractReconcilation1 = New NorreLio.PalladiumEnterprise.dsContractReconcilation()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine4 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine5 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine6 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine7 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine8 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine9 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBalance21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrContDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrCustName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrCustDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrPartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrContBillType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTypeDescTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsContractReconcilation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo1, Me.CoName1})
        Me.PageHeader1.Height = 0.5794445!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2500001!
        Me.ReportInfo1.Left = 5.844!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.171!
        Me.ReportInfo1.Width = 1.889!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "param:CoName"
        Me.CoName1.Height = 0.2496668!
        Me.CoName1.Left = 0.07300001!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "CompanyName"
        Me.CoName1.Top = 0.171!
        Me.CoName1.Width = 3.031!
        '
        'Text3
        '
        Me.Text3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text3.DataField = "=param:StartDate + "" to "" + param:FinishDate"
        Me.Text3.Height = 0.5110001!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 5.512!
        Me.Text3.Name = "Text3"
        Me.Text3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text3.ShrinkToFit = True
        Me.Text3.Style = resources.GetString("Text3.Style")
        Me.Text3.Text = "StartDate to FinishDate"
        Me.Text3.Top = 0.259!
        Me.Text3.Width = 1.097!
        '
        'Text4
        '
        Me.Text4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text4.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text4.DataField = "=param:StartDate2 + "" to "" + param:FinishDate2"
        Me.Text4.Height = 0.5110001!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 6.609!
        Me.Text4.Name = "Text4"
        Me.Text4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text4.ShrinkToFit = True
        Me.Text4.Style = resources.GetString("Text4.Style")
        Me.Text4.Text = "StartDate2 to FinishDate2"
        Me.Text4.Top = 0.259!
        Me.Text4.Width = 1.113!
        '
        'TextBox30
        '
        Me.TextBox30.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox30.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox30.Height = 0.5110001!
        Me.TextBox30.Left = 0.07299985!
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Style = "background-color: White; font-size: 9pt; font-weight: bold; text-align: center; v" &
    "ertical-align: middle"
        Me.TextBox30.Text = "Contract Number"
        Me.TextBox30.Top = 0.259!
        Me.TextBox30.Width = 1.156!
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Height = 0.5110001!
        Me.TextBox1.Left = 1.229!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; font-size: 9pt; font-weight: bold; text-align: center; v" &
    "ertical-align: middle"
        Me.TextBox1.Text = "Customer Number"
        Me.TextBox1.Top = 0.259!
        Me.TextBox1.Width = 1.031!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.5110001!
        Me.TextBox2.Left = 2.26!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "background-color: White; font-size: 9pt; font-weight: bold; text-align: center; v" &
    "ertical-align: middle"
        Me.TextBox2.Text = "Customer Name"
        Me.TextBox2.Top = 0.259!
        Me.TextBox2.Width = 1.166!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.5110001!
        Me.TextBox3.Left = 3.426!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "background-color: White; font-size: 9pt; font-weight: bold; text-align: center; v" &
    "ertical-align: middle"
        Me.TextBox3.Text = "Item Code"
        Me.TextBox3.Top = 0.259!
        Me.TextBox3.Width = 0.9230002!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.5110001!
        Me.TextBox4.Left = 4.349!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "background-color: White; font-size: 9pt; font-weight: bold; text-align: center; v" &
    "ertical-align: middle"
        Me.TextBox4.Text = "Item Description"
        Me.TextBox4.Top = 0.259!
        Me.TextBox4.Width = 1.163!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtBalance1, Me.txtBalance21, Me.txtstrContDocID1, Me.txtstrCustName1, Me.txtstrCustDesc1, Me.txtstrPartNumber1, Me.txtstrPartDesc1})
        Me.Detail1.Height = 0.3984167!
        Me.Detail1.Name = "Detail1"
        '
        'txtBalance1
        '
        Me.txtBalance1.DataField = "Balance"
        Me.txtBalance1.Height = 0.2!
        Me.txtBalance1.Left = 5.578!
        Me.txtBalance1.Name = "txtBalance1"
        Me.txtBalance1.Style = "text-align: right"
        Me.txtBalance1.Text = "txtBalance1"
        Me.txtBalance1.Top = 0.113!
        Me.txtBalance1.Width = 0.98!
        '
        'txtBalance21
        '
        Me.txtBalance21.DataField = "Balance2"
        Me.txtBalance21.Height = 0.2!
        Me.txtBalance21.Left = 6.683!
        Me.txtBalance21.Name = "txtBalance21"
        Me.txtBalance21.Style = "text-align: right"
        Me.txtBalance21.Text = "txtBalance21"
        Me.txtBalance21.Top = 0.113!
        Me.txtBalance21.Width = 0.948!
        '
        'txtstrContDocID1
        '
        Me.txtstrContDocID1.DataField = "strContDocID"
        Me.txtstrContDocID1.Height = 0.2!
        Me.txtstrContDocID1.Left = 0.187!
        Me.txtstrContDocID1.Name = "txtstrContDocID1"
        Me.txtstrContDocID1.Text = "txtstrContDocID1"
        Me.txtstrContDocID1.Top = 0.113!
        Me.txtstrContDocID1.Width = 1.0!
        '
        'txtstrCustName1
        '
        Me.txtstrCustName1.DataField = "strCustName"
        Me.txtstrCustName1.Height = 0.2!
        Me.txtstrCustName1.Left = 1.312!
        Me.txtstrCustName1.Name = "txtstrCustName1"
        Me.txtstrCustName1.Text = "txtstrCustName1"
        Me.txtstrCustName1.Top = 0.113!
        Me.txtstrCustName1.Width = 0.8760002!
        '
        'txtstrCustDesc1
        '
        Me.txtstrCustDesc1.DataField = "strCustDesc"
        Me.txtstrCustDesc1.Height = 0.366!
        Me.txtstrCustDesc1.Left = 2.271!
        Me.txtstrCustDesc1.Name = "txtstrCustDesc1"
        Me.txtstrCustDesc1.Text = "txtstrCustDesc1"
        Me.txtstrCustDesc1.Top = 0.031!
        Me.txtstrCustDesc1.Width = 1.166!
        '
        'txtstrPartNumber1
        '
        Me.txtstrPartNumber1.DataField = "strPartNumber"
        Me.txtstrPartNumber1.Height = 0.366!
        Me.txtstrPartNumber1.Left = 3.437!
        Me.txtstrPartNumber1.Name = "txtstrPartNumber1"
        Me.txtstrPartNumber1.Text = "txtstrPartNumber1"
        Me.txtstrPartNumber1.Top = 0.031!
        Me.txtstrPartNumber1.Width = 0.8259997!
        '
        'txtstrPartDesc1
        '
        Me.txtstrPartDesc1.DataField = "strPartDesc"
        Me.txtstrPartDesc1.Height = 0.366!
        Me.txtstrPartDesc1.Left = 4.263!
        Me.txtstrPartDesc1.Name = "txtstrPartDesc1"
        Me.txtstrPartDesc1.Text = "txtstrPartDesc1"
        Me.txtstrPartDesc1.Top = 0.031!
        Me.txtstrPartDesc1.Width = 1.198!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.PageFooter1.Height = 0.5520833!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.08400001!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.07300001!
        Me.ReportInfo2.Width = 2.364!
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.816!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" &
    "ap"
        Me.Text14.Text = "Powered by Northwind Software (Pty) Ltd® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.07300001!
        Me.Text14.Width = 3.916667!
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = True
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = True
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = True
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'StartDate2
        '
        Me.StartDate2.DefaultValue = ""
        Me.StartDate2.Key = "StartDate2"
        Me.StartDate2.Prompt = Nothing
        Me.StartDate2.PromptUser = True
        Me.StartDate2.QueryCreated = False
        Me.StartDate2.Tag = Nothing
        Me.StartDate2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'FinishDate2
        '
        Me.FinishDate2.DefaultValue = ""
        Me.FinishDate2.Key = "FinishDate2"
        Me.FinishDate2.Prompt = Nothing
        Me.FinishDate2.PromptUser = True
        Me.FinishDate2.QueryCreated = False
        Me.FinishDate2.Tag = Nothing
        Me.FinishDate2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = ""
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = True
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Currency
        '
        Me.Currency.DefaultValue = ""
        Me.Currency.Key = "Currency"
        Me.Currency.Prompt = Nothing
        Me.Currency.PromptUser = True
        Me.Currency.QueryCreated = False
        Me.Currency.Tag = Nothing
        Me.Currency.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtstrContBillType1, Me.TextBox5, Me.TextBox2, Me.TextBox1, Me.TextBox30, Me.TextBox3, Me.TextBox4, Me.Text3, Me.Text4, Me.CrossSectionLine2, Me.CrossSectionLine1, Me.CrossSectionLine3, Me.CrossSectionLine4, Me.CrossSectionLine5, Me.CrossSectionLine6, Me.CrossSectionLine7, Me.CrossSectionLine8, Me.CrossSectionLine9})
        Me.GroupHeader1.DataField = "strContBillType"
        Me.GroupHeader1.Height = 0.8964167!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'txtstrContBillType1
        '
        Me.txtstrContBillType1.DataField = "strContBillType"
        Me.txtstrContBillType1.Height = 0.2!
        Me.txtstrContBillType1.Left = 1.229!
        Me.txtstrContBillType1.Name = "txtstrContBillType1"
        Me.txtstrContBillType1.Style = "font-weight: bold; ddo-char-set: 1"
        Me.txtstrContBillType1.Text = "txtstrContBillType1"
        Me.txtstrContBillType1.Top = 0.0!
        Me.txtstrContBillType1.Width = 1.104!
        '
        'TextBox5
        '
        Me.TextBox5.Height = 0.2!
        Me.TextBox5.Left = 0.08400001!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-weight: bold; ddo-char-set: 1"
        Me.TextBox5.Text = "Contract Type : "
        Me.TextBox5.Top = 0.0!
        Me.TextBox5.Width = 1.125!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeDescTotal1, Me.Line2, Me.GroupTotal1, Me.GroupTotal2, Me.Line19})
        Me.GroupFooter1.Height = 0.3518611!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'GroupTypeDescTotal1
        '
        Me.GroupTypeDescTotal1.CanGrow = False
        Me.GroupTypeDescTotal1.Height = 0.1745407!
        Me.GroupTypeDescTotal1.Left = 4.793!
        Me.GroupTypeDescTotal1.Name = "GroupTypeDescTotal1"
        Me.GroupTypeDescTotal1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: right"
        Me.GroupTypeDescTotal1.Text = "Total : "
        Me.GroupTypeDescTotal1.Top = 0.07700001!
        Me.GroupTypeDescTotal1.Width = 0.667923!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.062!
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 7.671!
        Me.Line2.X1 = 0.062!
        Me.Line2.X2 = 7.733!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'GroupTotal1
        '
        Me.GroupTotal1.DataField = "Balance"
        Me.GroupTotal1.Height = 0.2!
        Me.GroupTotal1.Left = 5.578!
        Me.GroupTotal1.Name = "GroupTotal1"
        Me.GroupTotal1.OutputFormat = resources.GetString("GroupTotal1.OutputFormat")
        Me.GroupTotal1.Style = "text-align: right"
        Me.GroupTotal1.SummaryGroup = "GroupHeader1"
        Me.GroupTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.GroupTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.GroupTotal1.Text = "{#Grouptotal}"
        Me.GroupTotal1.Top = 0.052!
        Me.GroupTotal1.Width = 0.98!
        '
        'GroupTotal2
        '
        Me.GroupTotal2.CanGrow = False
        Me.GroupTotal2.DataField = "Balance2"
        Me.GroupTotal2.Height = 0.2!
        Me.GroupTotal2.Left = 6.683!
        Me.GroupTotal2.Name = "GroupTotal2"
        Me.GroupTotal2.OutputFormat = resources.GetString("GroupTotal2.OutputFormat")
        Me.GroupTotal2.Style = "text-align: right"
        Me.GroupTotal2.SummaryGroup = "GroupHeader1"
        Me.GroupTotal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.GroupTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.GroupTotal2.Text = "{#GroupTotal2}"
        Me.GroupTotal2.Top = 0.052!
        Me.GroupTotal2.Width = 0.9480004!
        '
        'Line19
        '
        Me.Line19.Height = 0.0!
        Me.Line19.Left = 0.062!
        Me.Line19.LineWeight = 2.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 0.334!
        Me.Line19.Width = 7.66!
        Me.Line19.X1 = 0.062!
        Me.Line19.X2 = 7.722!
        Me.Line19.Y1 = 0.334!
        Me.Line19.Y2 = 0.334!
        '
        'DsContractReconcilation1
        '
        Me.DsContractReconcilation1.DataSetName = "dsContractReconcilation"
        Me.DsContractReconcilation1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.334!
        Me.CrossSectionLine2.Left = 0.07300001!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.259!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.334!
        Me.CrossSectionLine1.Left = 7.722001!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 0.259!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.334!
        Me.CrossSectionLine3.Left = 1.229!
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 0.259!
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0.334!
        Me.CrossSectionLine4.Left = 2.271!
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        Me.CrossSectionLine4.Top = 0.259!
        '
        'CrossSectionLine5
        '
        Me.CrossSectionLine5.Bottom = 0.334!
        Me.CrossSectionLine5.Left = 1.229!
        Me.CrossSectionLine5.LineWeight = 1.0!
        Me.CrossSectionLine5.Name = "CrossSectionLine5"
        Me.CrossSectionLine5.Top = 0.259!
        '
        'CrossSectionLine6
        '
        Me.CrossSectionLine6.Bottom = 0.334!
        Me.CrossSectionLine6.Left = 3.437!
        Me.CrossSectionLine6.LineWeight = 1.0!
        Me.CrossSectionLine6.Name = "CrossSectionLine6"
        Me.CrossSectionLine6.Top = 0.259!
        '
        'CrossSectionLine7
        '
        Me.CrossSectionLine7.Bottom = 0.334!
        Me.CrossSectionLine7.Left = 4.263!
        Me.CrossSectionLine7.LineWeight = 1.0!
        Me.CrossSectionLine7.Name = "CrossSectionLine7"
        Me.CrossSectionLine7.Top = 0.259!
        '
        'CrossSectionLine8
        '
        Me.CrossSectionLine8.Bottom = 0.334!
        Me.CrossSectionLine8.Left = 5.512!
        Me.CrossSectionLine8.LineWeight = 1.0!
        Me.CrossSectionLine8.Name = "CrossSectionLine8"
        Me.CrossSectionLine8.Top = 0.259!
        '
        'CrossSectionLine9
        '
        Me.CrossSectionLine9.Bottom = 0.334!
        Me.CrossSectionLine9.Left = 6.609!
        Me.CrossSectionLine9.LineWeight = 1.0!
        Me.CrossSectionLine9.Name = "CrossSectionLine9"
        Me.CrossSectionLine9.Top = 0.259!
        '
        'Ent_ContractReconcilationReport
        '
        Me.MasterReport = False
        Me.DataMember = "tblContractReconcilation1"
        Me.DataSource = Me.DsContractReconcilation1
        Me.PageSettings.Margins.Bottom = 0.17!
        Me.PageSettings.Margins.Left = 0.24!
        Me.PageSettings.Margins.Right = 0.24!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.StartDate2, Me.FinishDate2, Me.DecimalPlaces, Me.Currency})
        Me.PrintWidth = 7.78425!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" &
            "-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBalance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBalance21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrContDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrCustName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrCustDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrPartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrContBillType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeDescTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsContractReconcilation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Feeds CoName1 through the "param:CoName" DataField, so the Key must stay "CoName".
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Date parameters are strings. The header joins them with " to " and prints them as passed, so
    ''' any date format must be applied before the values are set.
    ''' </summary>
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Currency As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Ends at 5.844 + 1.889 = 7.733, the same right edge as Line2.
    ''' </summary>
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Spans 5.512 to 6.609, which covers txtBalance1 (5.578 to 6.558). ShrinkToFit keeps a long
    ''' range inside the 1.097 width.
    ''' </summary>
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text4 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' These headings sit in GroupHeader1, not PageHeader1, so they reprint for every contract
    ''' type.
    ''' </summary>
    Private WithEvents TextBox30 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Both subtotals find this group by the name "GroupHeader1", so renaming it breaks them. The
    ''' group breaks whenever strContBillType changes, so rows must arrive sorted by that field or a
    ''' contract type will print more than once.
    ''' </summary>
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' It is added right after Detail1 in Sections, which pairs it with GroupHeader1.
    ''' </summary>
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Static caption ending at 4.793 + 0.668 = 5.461, just left of GroupTotal1 at 5.578.
    ''' </summary>
    Private WithEvents GroupTypeDescTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' These totals add up Balance and Balance2 within one contract type and reset at each new
    ''' type. They are not totals for the whole report.
    ''' </summary>
    Private WithEvents GroupTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' The report reads table "tblContractReconcilation1" of this data set. Its columns must keep
    ''' the DataField names used here, or the fields print blank.
    ''' </summary>
    Friend WithEvents DsContractReconcilation1 As NorreLio.PalladiumEnterprise.dsContractReconcilation
    ''' <summary>
    ''' Same Left and Width as GroupTotal1 (5.578, 0.98) so row values line up with their subtotal.
    ''' Unlike the totals, it sets no OutputFormat.
    ''' </summary>
    Friend WithEvents txtBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtBalance21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrContDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' By position this column sits under the "Customer Number" heading at 1.229, and
    ''' txtstrCustDesc1 sits under "Customer Name".
    ''' </summary>
    Friend WithEvents txtstrCustName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrCustDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrPartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Bound to the same field as GroupHeader1.DataField, so it shows the value of the current
    ''' group.
    ''' </summary>
    Friend WithEvents txtstrContBillType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Drawn at 0.334 in the footer, where the cross-section lines end.
    ''' </summary>
    Private WithEvents Line19 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' These vertical rules start at Top 0.259 in GroupHeader1 and end at Bottom 0.334 in the
    ''' paired GroupFooter1. This draws column borders from the headings down to Line19. Their Left
    ''' values follow the heading edges, for example 5.512 and 6.609 for the two date columns.
    ''' </summary>
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine3 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine4 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine5 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine6 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine7 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine8 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine9 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
End Class
End Namespace
