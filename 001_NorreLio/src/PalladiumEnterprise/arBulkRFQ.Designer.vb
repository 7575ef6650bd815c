Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Summary description for arBulkRFQ.
'''</summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arBulkRFQ
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter


    <Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBulkRFQ))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.txtCoName = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtBulkRFQ = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtDoxNumber = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtRequired = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtNumber = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtDescription = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtQty = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtApprovedVendor = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtCurrency = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtUnitPrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtDiscount = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtTotalPrice = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.txtstrOrdRFQDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdteRequired1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtstrPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtstrPartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtstrVendName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtstrCurrency1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecLinePriceEa1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecLineDiscAmt1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtdecLineTotAmt1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.DsBulkRFQ1 = New NorreLio.PalladiumEnterprise.dsBulkRFQ
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.txtOutstandingOrApproved = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Me.Field1 = New GrapeCity.ActiveReports.Data.Field
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        CType(Me.txtCoName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBulkRFQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDoxNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRequired, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtApprovedVendor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnitPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrOrdRFQDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdteRequired1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrPartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrVendName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstrCurrency1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecLinePriceEa1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecLineDiscAmt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecLineTotAmt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBulkRFQ1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOutstandingOrApproved, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtCoName, Me.txtBulkRFQ, Me.txtDoxNumber, Me.txtDate, Me.txtRequired, Me.txtNumber, Me.txtDescription, Me.txtQty, Me.txtApprovedVendor, Me.txtCurrency, Me.txtUnitPrice, Me.txtDiscount, Me.txtTotalPrice, Me.ReportInfo1})
        Me.PageHeader1.Height = 0.7006666!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'txtCoName
        '
        Me.txtCoName.DataField = "param:CoName"
        Me.txtCoName.Height = 0.2!
        Me.txtCoName.Left = 0.09!
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.Style = "font-size: 13pt; font-weight: bold"
        Me.txtCoName.Text = "CoName"
        Me.txtCoName.Top = 0.0!
        Me.txtCoName.Width = 10.453!
        '
        'txtBulkRFQ
        '
        Me.txtBulkRFQ.Height = 0.2!
        Me.txtBulkRFQ.Left = 0.089!
        Me.txtBulkRFQ.Name = "txtBulkRFQ"
        Me.txtBulkRFQ.Style = "font-size: 8.25pt"
        Me.txtBulkRFQ.Text = "Bulk RFQ Report"
        Me.txtBulkRFQ.Top = 0.229!
        Me.txtBulkRFQ.Width = 10.454!
        '
        'txtDoxNumber
        '
        Me.txtDoxNumber.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtDoxNumber.Height = 0.2!
        Me.txtDoxNumber.Left = 0.09!
        Me.txtDoxNumber.Name = "txtDoxNumber"
        Me.txtDoxNumber.Style = "font-size: 8.25pt; text-align: left"
        Me.txtDoxNumber.Text = "Document Number"
        Me.txtDoxNumber.Top = 0.448!
        Me.txtDoxNumber.Width = 1.129!
        '
        'txtDate
        '
        Me.txtDate.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtDate.Height = 0.2!
        Me.txtDate.Left = 1.26!
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Style = "font-size: 8.25pt"
        Me.txtDate.Text = "Date"
        Me.txtDate.Top = 0.448!
        Me.txtDate.Width = 0.8019998!
        '
        'txtRequired
        '
        Me.txtRequired.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtRequired.Height = 0.2!
        Me.txtRequired.Left = 2.107!
        Me.txtRequired.Name = "txtRequired"
        Me.txtRequired.Style = "font-size: 8.25pt"
        Me.txtRequired.Text = "Required"
        Me.txtRequired.Top = 0.448!
        Me.txtRequired.Width = 0.802!
        '
        'txtNumber
        '
        Me.txtNumber.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtNumber.Height = 0.2!
        Me.txtNumber.Left = 2.947!
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Style = "font-size: 8.25pt"
        Me.txtNumber.Text = "Number"
        Me.txtNumber.Top = 0.448!
        Me.txtNumber.Width = 1.115!
        '
        'txtDescription
        '
        Me.txtDescription.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtDescription.Height = 0.2!
        Me.txtDescription.Left = 4.104!
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Style = "font-size: 8.25pt"
        Me.txtDescription.Text = "Description"
        Me.txtDescription.Top = 0.448!
        Me.txtDescription.Width = 1.928!
        '
        'txtQty
        '
        Me.txtQty.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtQty.Height = 0.2!
        Me.txtQty.Left = 6.064!
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Style = "font-size: 8.25pt; text-align: right"
        Me.txtQty.Text = "Qty"
        Me.txtQty.Top = 0.448!
        Me.txtQty.Width = 0.532!
        '
        'txtApprovedVendor
        '
        Me.txtApprovedVendor.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtApprovedVendor.Height = 0.2!
        Me.txtApprovedVendor.Left = 6.659002!
        Me.txtApprovedVendor.Name = "txtApprovedVendor"
        Me.txtApprovedVendor.Style = "font-size: 8.25pt"
        Me.txtApprovedVendor.Text = "Approved Vendor"
        Me.txtApprovedVendor.Top = 0.448!
        Me.txtApprovedVendor.Width = 1.0!
        '
        'txtCurrency
        '
        Me.txtCurrency.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtCurrency.Height = 0.2!
        Me.txtCurrency.Left = 7.71!
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.txtCurrency.Style = "font-size: 8.25pt; text-align: left"
        Me.txtCurrency.Text = "Currency"
        Me.txtCurrency.Top = 0.448!
        Me.txtCurrency.Width = 0.5839996!
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtUnitPrice.Height = 0.2!
        Me.txtUnitPrice.Left = 8.337!
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.txtUnitPrice.Style = "font-size: 8.25pt; text-align: right"
        Me.txtUnitPrice.Text = "Unit Price"
        Me.txtUnitPrice.Top = 0.448!
        Me.txtUnitPrice.Width = 0.677!
        '
        'txtDiscount
        '
        Me.txtDiscount.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtDiscount.Height = 0.2!
        Me.txtDiscount.Left = 9.058!
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.txtDiscount.Style = "font-size: 8.25pt; text-align: right"
        Me.txtDiscount.Text = "Discount"
        Me.txtDiscount.Top = 0.448!
        Me.txtDiscount.Width = 0.7080002!
        '
        'txtTotalPrice
        '
        Me.txtTotalPrice.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtTotalPrice.Height = 0.2!
        Me.txtTotalPrice.Left = 9.793!
        Me.txtTotalPrice.Name = "txtTotalPrice"
        Me.txtTotalPrice.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.txtTotalPrice.Style = "font-size: 8.25pt; text-align: right"
        Me.txtTotalPrice.Text = "Total Price"
        Me.txtTotalPrice.Top = 0.448!
        Me.txtTotalPrice.Width = 0.75!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08900023!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right"
        Me.ReportInfo1.Top = 0.031!
        Me.ReportInfo1.Width = 10.45397!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtstrOrdRFQDocID1, Me.txtdteJournalDate1, Me.txtdteRequired1, Me.txtstrPartNumber1, Me.txtstrPartDesc1, Me.txtdecQty1, Me.txtstrVendName1, Me.txtstrCurrency1, Me.txtdecLinePriceEa1, Me.txtdecLineDiscAmt1, Me.txtdecLineTotAmt1})
        Me.Detail1.Height = 0.1666667!
        Me.Detail1.Name = "Detail1"
        '
        'txtstrOrdRFQDocID1
        '
        Me.txtstrOrdRFQDocID1.DataField = "strOrdRFQDocID"
        Me.txtstrOrdRFQDocID1.Height = 0.2!
        Me.txtstrOrdRFQDocID1.Left = 0.09!
        Me.txtstrOrdRFQDocID1.Name = "txtstrOrdRFQDocID1"
        Me.txtstrOrdRFQDocID1.Style = "font-size: 8.25pt"
        Me.txtstrOrdRFQDocID1.Text = "strOrdRFQDocID1"
        Me.txtstrOrdRFQDocID1.Top = 0.032!
        Me.txtstrOrdRFQDocID1.Width = 1.107!
        '
        'txtdteJournalDate1
        '
        Me.txtdteJournalDate1.DataField = "dteJournalDate"
        Me.txtdteJournalDate1.Height = 0.2!
        Me.txtdteJournalDate1.Left = 1.239!
        Me.txtdteJournalDate1.Name = "txtdteJournalDate1"
        Me.txtdteJournalDate1.OutputFormat = resources.GetString("txtdteJournalDate1.OutputFormat")
        Me.txtdteJournalDate1.Style = "font-size: 8.25pt"
        Me.txtdteJournalDate1.Text = "dteJournalDate1"
        Me.txtdteJournalDate1.Top = 0.032!
        Me.txtdteJournalDate1.Width = 0.8120003!
        '
        'txtdteRequired1
        '
        Me.txtdteRequired1.DataField = "dteRequired"
        Me.txtdteRequired1.Height = 0.2!
        Me.txtdteRequired1.Left = 2.083!
        Me.txtdteRequired1.Name = "txtdteRequired1"
        Me.txtdteRequired1.OutputFormat = resources.GetString("txtdteRequired1.OutputFormat")
        Me.txtdteRequired1.Style = "font-size: 8.25pt"
        Me.txtdteRequired1.Text = "dteRequired1"
        Me.txtdteRequired1.Top = 0.032!
        Me.txtdteRequired1.Width = 0.823!
        '
        'txtstrPartNumber1
        '
        Me.txtstrPartNumber1.DataField = "strPartNumber"
        Me.txtstrPartNumber1.Height = 0.2!
        Me.txtstrPartNumber1.Left = 2.937!
        Me.txtstrPartNumber1.Name = "txtstrPartNumber1"
        Me.txtstrPartNumber1.Style = "font-size: 8.25pt"
        Me.txtstrPartNumber1.Text = "strPartNumber1"
        Me.txtstrPartNumber1.Top = 0.03200001!
        Me.txtstrPartNumber1.Width = 1.125!
        '
        'txtstrPartDesc1
        '
        Me.txtstrPartDesc1.DataField = "strPartDesc"
        Me.txtstrPartDesc1.Height = 0.2!
        Me.txtstrPartDesc1.Left = 4.094!
        Me.txtstrPartDesc1.Name = "txtstrPartDesc1"
        Me.txtstrPartDesc1.Style = "font-size: 8.25pt"
        Me.txtstrPartDesc1.Text = "strPartDesc1"
        Me.txtstrPartDesc1.Top = 0.032!
        Me.txtstrPartDesc1.Width = 1.938!
        '
        'txtdecQty1
        '
        Me.txtdecQty1.DataField = "decQty"
        Me.txtdecQty1.Height = 0.2!
        Me.txtdecQty1.Left = 6.059003!
        Me.txtdecQty1.Name = "txtdecQty1"
        Me.txtdecQty1.OutputFormat = resources.GetString("txtdecQty1.OutputFormat")
        Me.txtdecQty1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtdecQty1.Text = "decQty1"
        Me.txtdecQty1.Top = 0.03200012!
        Me.txtdecQty1.Width = 0.5369973!
        '
        'txtstrVendName1
        '
        Me.txtstrVendName1.DataField = "strVendName"
        Me.txtstrVendName1.Height = 0.2!
        Me.txtstrVendName1.Left = 6.659!
        Me.txtstrVendName1.Name = "txtstrVendName1"
        Me.txtstrVendName1.Style = "font-size: 8.25pt"
        Me.txtstrVendName1.Text = "strVendName1"
        Me.txtstrVendName1.Top = 0.032!
        Me.txtstrVendName1.Width = 1.0!
        '
        'txtstrCurrency1
        '
        Me.txtstrCurrency1.DataField = "strCurrency"
        Me.txtstrCurrency1.Height = 0.2!
        Me.txtstrCurrency1.Left = 7.710001!
        Me.txtstrCurrency1.Name = "txtstrCurrency1"
        Me.txtstrCurrency1.Style = "font-size: 8.25pt"
        Me.txtstrCurrency1.Text = "strCurrency1"
        Me.txtstrCurrency1.Top = 0.032!
        Me.txtstrCurrency1.Width = 0.5959992!
        '
        'txtdecLinePriceEa1
        '
        Me.txtdecLinePriceEa1.DataField = "decLinePriceEa"
        Me.txtdecLinePriceEa1.Height = 0.2!
        Me.txtdecLinePriceEa1.Left = 8.348001!
        Me.txtdecLinePriceEa1.Name = "txtdecLinePriceEa1"
        Me.txtdecLinePriceEa1.OutputFormat = resources.GetString("txtdecLinePriceEa1.OutputFormat")
        Me.txtdecLinePriceEa1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.txtdecLinePriceEa1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtdecLinePriceEa1.Text = "decLinePriceEa1"
        Me.txtdecLinePriceEa1.Top = 0.032!
        Me.txtdecLinePriceEa1.Width = 0.6669998!
        '
        'txtdecLineDiscAmt1
        '
        Me.txtdecLineDiscAmt1.DataField = "decLineDiscAmt"
        Me.txtdecLineDiscAmt1.Height = 0.2!
        Me.txtdecLineDiscAmt1.Left = 9.058001!
        Me.txtdecLineDiscAmt1.Name = "txtdecLineDiscAmt1"
        Me.txtdecLineDiscAmt1.OutputFormat = resources.GetString("txtdecLineDiscAmt1.OutputFormat")
        Me.txtdecLineDiscAmt1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.txtdecLineDiscAmt1.Style = "font-size: 8.25pt; text-align: right"
        Me.txtdecLineDiscAmt1.Text = "decLineDiscAmt1"
        Me.txtdecLineDiscAmt1.Top = 0.032!
        Me.txtdecLineDiscAmt1.Width = 0.724!
        '
        'txtdecLineTotAmt1
        '
        Me.txtdecLineTotAmt1.DataField = "decLineTotAmt"
        Me.txtdecLineTotAmt1.Height = 0.2!
        Me.txtdecLineTotAmt1.Left = 9.826!
        Me.txtdecLineTotAmt1.Name = "txtdecLineTotAmt1"
        Me.txtdecLineTotAmt1.OutputFormat = resources.GetString("txtdecLineTotAmt1.OutputFormat")
        Me.txtdecLineTotAmt1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.txtdecLineTotAmt1.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtdecLineTotAmt1.Text = "decLineTotAmt1"
        Me.txtdecLineTotAmt1.Top = 0.032!
        Me.txtdecLineTotAmt1.Width = 0.717!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.ReportInfo2})
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Text1
        '
        Me.Text1.DataField = "=param:ReportFooter"
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.09000015!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" & _
            "t-align: right"
        Me.Text1.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.northwind.example)"
        Me.Text1.Top = 0.048!
        Me.Text1.Width = 10.45267!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.09!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.026!
        Me.ReportInfo2.Width = 10.453!
        '
        'DsBulkRFQ1
        '
        Me.DsBulkRFQ1.DataSetName = "dsBulkRFQ"
        Me.DsBulkRFQ1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtOutstandingOrApproved})
        Me.GroupHeader1.DataField = "bitApproved"
        Me.GroupHeader1.Height = 0.1979167!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'txtOutstandingOrApproved
        '
        Me.txtOutstandingOrApproved.DataField = "bitApproved"
        Me.txtOutstandingOrApproved.Height = 0.2!
        Me.txtOutstandingOrApproved.Left = 0.089!
        Me.txtOutstandingOrApproved.Name = "txtOutstandingOrApproved"
        Me.txtOutstandingOrApproved.Style = "font-size: 8.25pt; font-weight: bold"
        Me.txtOutstandingOrApproved.Text = "OutstandingOrApproved"
        Me.txtOutstandingOrApproved.Top = 0.032!
        Me.txtOutstandingOrApproved.Width = 10.454!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'Field1
        '
        Me.Field1.DefaultValue = Nothing
        Me.Field1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.Field1.Formula = "=IF CBool({bitApproved}) = True THEN ""Approved"" ELSE ""Outstanding"""
        Me.Field1.Name = "Field1"
        Me.Field1.Tag = Nothing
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
        'arBulkRFQ
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Field1)
        Me.DataMember = "tblOrderDocRFQDT"
        Me.DataSource = Me.DsBulkRFQ1
        Me.PageSettings.Margins.Bottom = 0.17!
        Me.PageSettings.Margins.Left = 0.17!
        Me.PageSettings.Margins.Right = 0.17!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.ReportFooter})
        Me.PrintWidth = 10.64583!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-" & _
                    "size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtCoName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBulkRFQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDoxNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRequired, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtApprovedVendor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnitPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrOrdRFQDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdteRequired1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrPartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrVendName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstrCurrency1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecLinePriceEa1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecLineDiscAmt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecLineTotAmt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBulkRFQ1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOutstandingOrApproved, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents DsBulkRFQ1 As dsBulkRFQ
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents ReportHeader1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents txtCoName As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtBulkRFQ As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDoxNumber As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtRequired As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtNumber As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDescription As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtQty As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtApprovedVendor As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCurrency As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtUnitPrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDiscount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTotalPrice As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents OutstandingOrApproved As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents txtstrOrdRFQDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdteRequired1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrPartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrVendName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtstrCurrency1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecLinePriceEa1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecLineDiscAmt1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecLineTotAmt1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents txtOutstandingOrApproved As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
