Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCustStatOrders
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustStatOrders))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtstrPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtstrPartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnHand = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Qty = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OpenQty = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OpenValue = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Name = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalSum = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.txtCoName = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.VRequired = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecSubTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OrderDoc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsPendingSO1 = New NorreLio.PalladiumEnterprise.dsPendingSO()
        CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrPartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnHand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Qty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OpenQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OpenValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Name, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCoName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VRequired, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecSubTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrderDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPendingSO1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtstrPartNumber1, Me.txtstrPartDesc1, Me.OnHand, Me.Qty, Me.OpenQty, Me.OpenValue})
        Me.Section3.Height = 0.2083333!
        Me.Section3.Name = "Section3"
        '
        'txtstrPartNumber1
        '
        Me.txtstrPartNumber1.DataField = "PartNumber"
        Me.txtstrPartNumber1.Height = 0.2!
        Me.txtstrPartNumber1.Left = 0.323!
        Me.txtstrPartNumber1.Name = "txtstrPartNumber1"
        Me.txtstrPartNumber1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtstrPartNumber1.Text = "txtstrPartNumber1"
        Me.txtstrPartNumber1.Top = 0.002!
        Me.txtstrPartNumber1.Width = 1.282!
        '
        'txtstrPartDesc1
        '
        Me.txtstrPartDesc1.DataField = "PartDesc"
        Me.txtstrPartDesc1.Height = 0.2!
        Me.txtstrPartDesc1.Left = 1.656!
        Me.txtstrPartDesc1.Name = "txtstrPartDesc1"
        Me.txtstrPartDesc1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtstrPartDesc1.Text = "txtstrPartDesc1"
        Me.txtstrPartDesc1.Top = 0.003!
        Me.txtstrPartDesc1.Width = 1.604!
        '
        'OnHand
        '
        Me.OnHand.DataField = "QtyOnHand"
        Me.OnHand.Height = 0.21!
        Me.OnHand.Left = 4.156!
        Me.OnHand.Name = "OnHand"
        Me.OnHand.OutputFormat = resources.GetString("OnHand.OutputFormat")
        Me.OnHand.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.OnHand.Text = "OnHand"
        Me.OnHand.Top = 0.001!
        Me.OnHand.Width = 0.802!
        '
        'Qty
        '
        Me.Qty.DataField = "Qty"
        Me.Qty.Height = 0.211!
        Me.Qty.Left = 5.02!
        Me.Qty.Name = "Qty"
        Me.Qty.OutputFormat = resources.GetString("Qty.OutputFormat")
        Me.Qty.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Qty.Text = "Qty"
        Me.Qty.Top = 0.002!
        Me.Qty.Width = 0.698!
        '
        'OpenQty
        '
        Me.OpenQty.DataField = "QtyRemaining"
        Me.OpenQty.Height = 0.21!
        Me.OpenQty.Left = 5.77!
        Me.OpenQty.Name = "OpenQty"
        Me.OpenQty.OutputFormat = resources.GetString("OpenQty.OutputFormat")
        Me.OpenQty.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.OpenQty.Text = "OpenQty"
        Me.OpenQty.Top = 0.003!
        Me.OpenQty.Width = 0.7919998!
        '
        'OpenValue
        '
        Me.OpenValue.DataField = "Remain"
        Me.OpenValue.Height = 0.21!
        Me.OpenValue.Left = 6.604!
        Me.OpenValue.Name = "OpenValue"
        Me.OpenValue.OutputFormat = resources.GetString("OpenValue.OutputFormat")
        Me.OpenValue.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.OpenValue.Text = "OpenValue"
        Me.OpenValue.Top = 0.002!
        Me.OpenValue.Width = 1.052!
        '
        'Section1
        '
        Me.Section1.Name = "Section1"
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Height = 0.2504722!
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'Text14
        '
        Me.Text14.DataField = "param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.1570001!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; te" & _
    "xt-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.067!
        Me.Text14.Width = 7.499!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Name})
        Me.GroupHeaderSection1.DataField = "Name"
        Me.GroupHeaderSection1.Height = 0.2083333!
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Name
        '
        Me.Name.DataField = "Name"
        Me.Name.Height = 0.2!
        Me.Name.Left = 0.157!
        Me.Name.Name = "Name"
        Me.Name.Style = "font-size: 8pt; font-style: normal; ddo-char-set: 1"
        Me.Name.Text = "Name"
        Me.Name.Top = 0.031!
        Me.Name.Width = 7.499!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox1, Me.TextBox10, Me.TextBox11, Me.TotalSum, Me.TextBox12})
        Me.GroupFooter1.Height = 0.5208334!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.2!
        Me.TextBox1.Left = 0.156!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.TextBox1.Text = "Total Sales Orders Outstanding :"
        Me.TextBox1.Top = 0.302!
        Me.TextBox1.Width = 2.229!
        '
        'TextBox10
        '
        Me.TextBox10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.TextBox10.DataField = "Total"
        Me.TextBox10.Height = 0.2!
        Me.TextBox10.Left = 3.313!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.OutputFormat = resources.GetString("TextBox10.OutputFormat")
        Me.TextBox10.ShrinkToFit = True
        Me.TextBox10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TextBox10.SummaryGroup = "Section1"
        Me.TextBox10.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TextBox10.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox10.Text = "#Total"
        Me.TextBox10.Top = 0.296!
        Me.TextBox10.Width = 0.7919998!
        '
        'TextBox11
        '
        Me.TextBox11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.ExtraThickSolid
        Me.TextBox11.DataField = "Remain"
        Me.TextBox11.Height = 0.2!
        Me.TextBox11.Left = 6.604!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.OutputFormat = resources.GetString("TextBox11.OutputFormat")
        Me.TextBox11.ShrinkToFit = True
        Me.TextBox11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
    "-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TextBox11.SummaryGroup = "Section1"
        Me.TextBox11.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TextBox11.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox11.Text = "#TotalOpenValue"
        Me.TextBox11.Top = 0.295!
        Me.TextBox11.Width = 1.052!
        '
        'TotalSum
        '
        Me.TotalSum.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalSum.DataField = "Total"
        Me.TotalSum.Height = 0.2!
        Me.TotalSum.Left = 3.313!
        Me.TotalSum.Name = "TotalSum"
        Me.TotalSum.OutputFormat = resources.GetString("TotalSum.OutputFormat")
        Me.TotalSum.ShrinkToFit = True
        Me.TotalSum.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TotalSum.SummaryGroup = "GroupHeaderSection2"
        Me.TotalSum.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TotalSum.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TotalSum.Text = "#Total"
        Me.TotalSum.Top = 0.031!
        Me.TotalSum.Width = 0.7919998!
        '
        'TextBox12
        '
        Me.TextBox12.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox12.DataField = "Remain"
        Me.TextBox12.Height = 0.2!
        Me.TextBox12.Left = 6.604!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.OutputFormat = resources.GetString("TextBox12.OutputFormat")
        Me.TextBox12.ShrinkToFit = True
        Me.TextBox12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TextBox12.SummaryGroup = "Section3"
        Me.TextBox12.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TextBox12.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox12.Text = "#TotalOpenValue"
        Me.TextBox12.Top = 0.031!
        Me.TextBox12.Width = 1.052!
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
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtCoName, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.TextBox9, Me.ReportInfo1})
        Me.PageHeader1.Height = 0.8749999!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'txtCoName
        '
        Me.txtCoName.DataField = "param:CoName"
        Me.txtCoName.Height = 0.262!
        Me.txtCoName.Left = 0.1559999!
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.Style = "font-size: 14pt; font-weight: bold; ddo-char-set: 1"
        Me.txtCoName.Text = "?CoName"
        Me.txtCoName.Top = 0.042!
        Me.txtCoName.Width = 7.5!
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.2!
        Me.TextBox2.Left = 0.1570001!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.TextBox2.Text = "Open Sales Orders Detail"
        Me.TextBox2.Top = 0.333!
        Me.TextBox2.Width = 7.499001!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.211!
        Me.TextBox3.Left = 1.656!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.TextBox3.Text = "Date"
        Me.TextBox3.Top = 0.625!
        Me.TextBox3.Width = 0.7290001!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.2!
        Me.TextBox4.Left = 2.406!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.TextBox4.Text = "Required"
        Me.TextBox4.Top = 0.6350001!
        Me.TextBox4.Width = 0.8540001!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox5.Height = 0.2!
        Me.TextBox5.Left = 3.313!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.TextBox5.Text = "Total(Excl)"
        Me.TextBox5.Top = 0.6350001!
        Me.TextBox5.Width = 0.7919998!
        '
        'TextBox6
        '
        Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox6.Height = 0.2!
        Me.TextBox6.Left = 4.156!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.TextBox6.Text = "On Hand"
        Me.TextBox6.Top = 0.6350001!
        Me.TextBox6.Width = 0.802!
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox7.Height = 0.2!
        Me.TextBox7.Left = 5.02!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.TextBox7.Text = "Qty"
        Me.TextBox7.Top = 0.6350001!
        Me.TextBox7.Width = 0.6979995!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox8.Height = 0.2!
        Me.TextBox8.Left = 5.77!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.TextBox8.Text = "Open Qty"
        Me.TextBox8.Top = 0.625!
        Me.TextBox8.Width = 0.7919998!
        '
        'TextBox9
        '
        Me.TextBox9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox9.Height = 0.2!
        Me.TextBox9.Left = 6.604!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.TextBox9.Text = "Open Value(Excl)"
        Me.TextBox9.Top = 0.625!
        Me.TextBox9.Width = 1.052!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.1570001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right"
        Me.ReportInfo1.Top = 0.07699999!
        Me.ReportInfo1.Width = 7.499!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.PageFooter1.Name = "PageFooter1"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.157!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt; vertical-align: bottom"
        Me.ReportInfo2.Top = 0.025!
        Me.ReportInfo2.Width = 7.499!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.VRequired, Me.txtdecSubTotal1, Me.VDate, Me.OrderDoc})
        Me.GroupHeaderSection2.DataField = "DocNumber"
        Me.GroupHeaderSection2.Height = 0.1458333!
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'VRequired
        '
        Me.VRequired.DataField = "Required"
        Me.VRequired.Height = 0.18!
        Me.VRequired.Left = 2.406!
        Me.VRequired.Name = "VRequired"
        Me.VRequired.OutputFormat = resources.GetString("VRequired.OutputFormat")
        Me.VRequired.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.VRequired.Text = "VRequired"
        Me.VRequired.Top = 0.02!
        Me.VRequired.Width = 0.865!
        '
        'txtdecSubTotal1
        '
        Me.txtdecSubTotal1.DataField = "Total"
        Me.txtdecSubTotal1.Height = 0.179!
        Me.txtdecSubTotal1.Left = 3.313!
        Me.txtdecSubTotal1.Name = "txtdecSubTotal1"
        Me.txtdecSubTotal1.OutputFormat = resources.GetString("txtdecSubTotal1.OutputFormat")
        Me.txtdecSubTotal1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.txtdecSubTotal1.Text = "txtdecSubTotal1"
        Me.txtdecSubTotal1.Top = 0.022!
        Me.txtdecSubTotal1.Width = 0.7919998!
        '
        'VDate
        '
        Me.VDate.DataField = "Date"
        Me.VDate.Height = 0.179!
        Me.VDate.Left = 1.656!
        Me.VDate.Name = "VDate"
        Me.VDate.OutputFormat = resources.GetString("VDate.OutputFormat")
        Me.VDate.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.VDate.Text = "VDate"
        Me.VDate.Top = 0.021!
        Me.VDate.Width = 0.7290001!
        '
        'OrderDoc
        '
        Me.OrderDoc.DataField = "DocNumber"
        Me.OrderDoc.Height = 0.2!
        Me.OrderDoc.Left = 0.323!
        Me.OrderDoc.Name = "OrderDoc"
        Me.OrderDoc.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.OrderDoc.Text = "OrderDoc"
        Me.OrderDoc.Top = 0!
        Me.OrderDoc.Width = 1.282!
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Height = 0!
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'DsPendingSO1
        '
        Me.DsPendingSO1.DataSetName = "dsPendingSO"
        Me.DsPendingSO1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arCustStatOrders
        '
        Me.MasterReport = False
        Me.DataMember = "tblPendingSO"
        Me.DataSource = Me.DsPendingSO1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.19!
        Me.PageSettings.Margins.Left = 0.24!
        Me.PageSettings.Margins.Right = 0.24!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Footer})
        Me.PrintWidth = 7.792!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
            "al; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrPartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnHand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Qty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OpenQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OpenValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Name, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCoName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VRequired, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecSubTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPendingSO1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents Name As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrPartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents OnHand As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Qty As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents OpenQty As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents OpenValue As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Friend WithEvents txtCoName As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalSum As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents VRequired As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecSubTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents VDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents OrderDoc As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooter2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsPendingSO1 As NorreLio.PalladiumEnterprise.dsPendingSO
End Class
End Namespace
