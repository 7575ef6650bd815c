Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ' The print, delivery note, voucher, preview and e-mail handlers, which the print and e-mail
    ' batches (frmPrintBatchesREC, frmEmailBatchesREC) and the recurring entries (frmSalesREBulk)
    ' click too. They use the form's own data sets (uFillDataInvoice, uFillData) and its form
    ' set. In frmSales
    ' blnRecordInProgress stays set from a record until the form is cleared, so it guards nothing here.

    ''' <summary>An unrecorded document is recorded first, once confirmed; False when it is not recorded.</summary>
    Private Function RecordBeforeOutput() As Boolean
        If blnPosted Then Return True
        If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Return False
        FileRecord(btnRecord, EventArgs.Empty)
        Return blnPosted
    End Function

    ''' <summary>
    ''' The document on its form set's report: an invoice or credit note on the invoice form
    ''' (dsInvoice), an order, quote or credit request on its own form (dsSales), with the company's
    ''' details by position (column 6 unused) and the customer's VAT number. A delivery note is the
    ''' invoice's data set (with its kits' delivery-note lines) on the form set's delivery note form.
    ''' </summary>
    Private Function SalesDocumentReport(ByVal FormSet As clFormsSets, Optional ByVal blnDeliveryNote As Boolean = False) As ReportDocument
        If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbCrLf & vbCrLf & "This Document needs to be Adjusted before Printing can be Actioned.")
        If cn.State <> ConnectionState.Open Then cn.Open()
        Try
            Dim ds As DataSet, strForm As String
            Select Case TransactionType
                Case SalesType.SalesOrder : strForm = FormSet.SO : ds = uFillData(mSysVariables.PL_LogoAROrders)
                Case SalesType.Quote : strForm = FormSet.QS : ds = uFillData(mSysVariables.PL_LogoARQuotes)
                Case SalesType.CreditRequest : strForm = FormSet.CR : ds = uFillData(mSysVariables.PL_LogoAROrders)
                Case Else : strForm = If(blnDeliveryNote, FormSet.DN, FormSet.INV) : ds = uFillDataInvoice(mSysVariables.PL_LogoARInvoices, blnDeliveryNote)
            End Select
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Dim rpt As New ReportDocument
            rpt.Load(strForm, OpenReportMethod.OpenReportByTempCopy)
            rpt.SetDataSource(ds)
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using drComp As SqlDataReader = New SqlCommand("SELECT * FROM tblCompany", cn).ExecuteReader
                If drComp.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                drComp.Read()
                Dim strParams() As String = {"CoName", "CoAddress1", "CoAddress2", "CoCity", "CoProvince", "CoPostal", "CoPhone1", "CoPhone2", "CoFax", "CoEmail", "CoCK", "CoVAT"}
                Dim intCols() As Integer = {0, 1, 2, 3, 4, 5, 7, 8, 9, 10, 11, 12}
                For i As Integer = 0 To strParams.Length - 1
                    Dim cValues As New ParameterValues
                    cValues.AddValue(CStr(drComp(intCols(i))))
                    rpt.ParameterFields(strParams(i)).CurrentValues = cValues
                Next
            End Using
            Dim custvat As New ParameterValues
            custvat.AddValue(strCustVATID)
            rpt.ParameterFields("CustVAT").CurrentValues = custvat
            Return rpt
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    ''' <summary>Sets the document's printed or e-mailed flag (bitPrinted, bitEmailed), which the print and e-mail batches list by.</summary>
    Private Sub SetOutputFlag(ByVal strFlag As String)
        Dim strSQL As String = If(TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote,
            "UPDATE tblInvoiceDoc SET " & strFlag & " = 1 WHERE strInvDocID = @SQDocID", "UPDATE tblOrderDoc SET " & strFlag & " = 1 WHERE strOrdDocID = @SQDocID")
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand(strSQL, cn)
            cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            cmd.ExecuteNonQuery()
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    ''' <summary>Prints the report on the given printer (the report's own when none is set), in intCopies copies (by default those asked for on the form).</summary>
    Private Sub PrintSalesReport(ByVal rpt As ReportDocument, ByVal strPrinter As String, Optional ByVal intCopies As Integer = 0)
        If Len(strPrinter) > 0 Then
            Try
                rpt.PrintOptions.PrinterName = strPrinter
            Catch ex As Exception
                Throw New InvalidPrinterException(strPrinter)
            End Try
        End If
        If intCopies = 0 Then intCopies = If(IsNumeric(txtNoCopies.Text), CInt(txtNoCopies.Text), 1)
        rpt.PrintToPrinter(intCopies, True, 0, 0)
        rpt.Close()
    End Sub

    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, bmnuPrint.Click, bmnuPrintMain.ButtonClick
        If Not RecordBeforeOutput() Then Exit Sub
        Try
            Dim FormSet As New clFormsSets
            Dim rpt As ReportDocument = SalesDocumentReport(FormSet)
            Dim strPrinter As String
            Select Case TransactionType
                Case SalesType.SalesOrder : strPrinter = FormSet.PrinterSO
                Case SalesType.Quote : strPrinter = FormSet.PrinterQS
                Case SalesType.CreditRequest : strPrinter = FormSet.PrinterCR
                Case Else : strPrinter = FormSet.PrinterIN
            End Select
            PrintSalesReport(rpt, strPrinter)
            SetOutputFlag("bitPrinted")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The invoice's delivery note on the form set's delivery note form and printer (the item is enabled for invoices only).</summary>
    Private Sub mnuFileDeliveryNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileDeliveryNote.Click, bmnuDeliveryNote.Click
        If Not RecordBeforeOutput() Then Exit Sub
        Try
            Dim FormSet As New clFormsSets
            PrintSalesReport(SalesDocumentReport(FormSet, True), FormSet.PrinterDN)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Voucher Codes ▸ Print prints the invoice's vouchers not printed yet and marks them printed;
    ''' Reprint prints those already printed (uFillDataInvoiceVouchers matches bitPrinted), on the
    ''' form set's voucher form and printer, one copy.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click, ReprintToolStripMenuItem.Click
        If Not RecordBeforeOutput() Then Exit Sub
        Dim blnReprint As Boolean = sender Is ReprintToolStripMenuItem
        Try
            Dim FormSet As New clFormsSets
            Dim ds As dsInvoiceVouchers = uFillDataInvoiceVouchers(blnReprint)
            If ds.tblInvoiceDocDTVouchers.Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Dim rpt As New ReportDocument
            rpt.Load(FormSet.Voucher, OpenReportMethod.OpenReportByTempCopy)
            rpt.SetDataSource(ds)
            PrintSalesReport(rpt, FormSet.PrinterVoucher, 1)
            If Not blnReprint Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd As New SqlCommand("UPDATE tblInvoiceDocDTVouchers SET bitPrinted = 1 WHERE strInvDocID = @SQDocID", cn)
                cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    ''' <summary>The document on its form set's report in the Crystal viewer, as the stock pick's preview shows its own.</summary>
    Private Sub mnuFilePreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        If Not RecordBeforeOutput() Then Exit Sub
        Try
            Dim rpt As ReportDocument = SalesDocumentReport(New clFormsSets)
            Dim frmR As New frmCrystalViewerCR(rpt, Nothing)
            frmR.Text = Me.Text
            frmR.cvrReportView.ReportSource = rpt
            frmR.ShowDialog(Me)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The document as a PDF e-mailed to the customer (an invoice's e-mail address for invoices), with the form set's receivables e-mail text.</summary>
    Private Sub mnuFileEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileEmail.Click, bmnuEmail.Click
        If Not RecordBeforeOutput() Then Exit Sub
        Try
            Dim FormSet As New clFormsSets
            Dim strPDFPath As String = IO.Path.Combine(IO.Path.GetTempPath(), clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & " " & txtDocNumber.Text & ".pdf")
            Dim rpt As ReportDocument = SalesDocumentReport(FormSet)
            rpt.ExportToDisk(ExportFormatType.PortableDocFormat, strPDFPath)
            rpt.Close()
            Dim blnInvoice As Boolean = TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT ISNULL(" & If(blnInvoice, "strEmailInv", "strEmail") & ", '') FROM tblCustomers WHERE strCustName = @SQCustomer", cn)
            cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
            Dim strEmail As String = CStr(cmd.ExecuteScalar())
            cn.Close()
            Dim strBody As String
            Select Case TransactionType
                Case SalesType.SalesOrder : strBody = FormSet.ReceivablesEmailSO
                Case SalesType.Quote : strBody = FormSet.ReceivablesEmailSQ
                Case SalesType.CreditRequest : strBody = FormSet.ReceivablesEmailCR
                Case SalesType.CreditNote : strBody = FormSet.ReceivablesEmailCN
                Case Else : strBody = FormSet.ReceivablesEmailSI
            End Select
            Call New clEmail().SendMail(strEmail, lblDocType.Text & " " & txtDocNumber.Text & " from " & mSysVariables.PL_CurrentCompanyName, strBody, strPDFPath, Nothing, Nothing, False)
            SetOutputFlag("bitEmailed")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

End Class
End Namespace
