' Builds a cash book report for the accounts picked in a setup dialog, and opens the matching
' entry form when a report hyperlink is clicked. RefreshForm reads the account list, year,
' currency and date choices from the setup form. For each account it works out the balance at the
' start date, then adds every journal line and cash book document line in the date range to a
' typed dataset. The rows are sorted, merged into a new report and loaded into the viewer. The
' setup dialog opens on load whenever no options are held yet, and again after any error while
' building.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Report viewer form. The setup dialog, the report and the shared connection are tied together
''' through RefreshForm and btnRedo_Click, which call each other until options exist.
''' </summary>
Public Class frmRptCashBook

    ''' <summary>
    ''' Setup dialog, kept only after the user first presses OK. RefreshForm reads every report
    ''' option from its controls, so its selections carry over between runs.
    ''' </summary>
    Private Optionsform As frmRptCashBookSetup
    ''' <summary>
    ''' Replaced by a new instance on every RefreshForm call, so data from an earlier run is never
    ''' merged into the next one.
    ''' </summary>
    Private aReport As arCashBook

    ''' <summary>
    ''' Returns the user to the main window, restoring it first if it is minimized.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog and, on OK, rebuilds the report. This is also how RefreshForm gets
    ''' its first set of options.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim myfrm As frmRptCashBookSetup
        ' Reusing the stored dialog keeps the earlier account selection, dates and year choice. A
        ' new one is created only before the first OK.
        If Optionsform Is Nothing Then
            myfrm = New frmRptCashBookSetup
        Else
            myfrm = Optionsform
        End If
        ' The dialog is stored only on OK. A cancelled first dialog is dropped, and the next click
        ' starts from a new one.
        If myfrm.ShowDialog(Me) = DialogResult.OK Then
            Optionsform = myfrm

            RefreshForm()
        Else
            ' On cancel the form closes when no options were ever accepted or the viewer holds no
            ' pages. This covers the first run from Load, where there is no report to fall back
            ' to.
            If Optionsform Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' On first load Optionsform is Nothing, so RefreshForm clicks btnRedo and the setup dialog
    ''' opens before any report is built.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Every export handler passes a title of the form "&lt;company name&gt; - &lt;form
    ''' caption&gt;" and the current viewer document. The Email handlers pass True as the third
    ''' argument and the Export handlers pass False; apart from that, each pair is the same.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel export takes a different argument list from PDF and Word, with an extra boolean before
    ''' the second empty string.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Same call as tsmEmail_PDF_Click except that the third argument is False.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' Extracting data from page preview.
        Dim pList() As String = e.HyperLink.Split(";"c)
        ' Setting the variable for the sales order or quote or invoice order.
        Dim lngLink As Integer = CInt(pList(0))
        ' The document reference is passed unchanged to each form's loader. For links 5 and 6 it
        ' is matched against strSource in the payment tables.
        Dim strDoc As String = pList(1)

        ' The number chooses the form: 0 journal entry, 1 sales, 2 purchase invoice, 3 inventory
        ' adjustment, 5 receipt, 6 payment, 8 cash book batch. Any other number does nothing.
        If lngLink = 0 Then
            Dim myfrm As New frmJournalEntry()
            myfrm.Show()
            myfrm.LoadDocument(strDoc)
        ElseIf lngLink = 1 Then
            ' Sales links split on the first two characters: a "CN" prefix opens the sales form as
            ' a credit note through LoadDocument, and anything else opens it as an invoice through
            ' LoadInv.
            If strDoc.Substring(0, 2) = "CN" Then
                Dim myfrm As New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
                myfrm.Show()
                myfrm.LoadDocument(strDoc)
            Else
                Dim myfrm As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                myfrm.Show()
                myfrm.LoadInv(strDoc)
            End If
        ElseIf lngLink = 2 Then
            ' Purchase links always open as a purchase invoice. LoadPI is called after Show, as
            ' for the other forms.
            Dim myfrm As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
            myfrm.Show()
            myfrm.LoadPI(strDoc)
        ElseIf lngLink = 3 Then
            Dim myfrm As New frmInvAdjustments
            ' The adjustment type is set before the form is shown and loaded.
            myfrm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.InventoryAdjustment)
            myfrm.Show()
            myfrm.LoadDocument(strDoc)
        ElseIf lngLink = 5 Then
            ' Receipt forms load by numeric id, not by document number, so the id is looked up
            ' from tblCustPay by its strSource first.
            Dim ReceiptID As Long
            Try
                ' Uses the shared connection and opens it only if needed. This handler does not
                ' close it again.
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The count decides between opening the receipt and showing the "reversed"
                ' message. With zero matching rows, no form is opened.
                Dim cmReceiptID As New SqlCommand("SELECT Count(lngCustPayID) FROM tblCustPay WHERE strSource = @SQstrDocNumber", cn)
                cmReceiptID.Parameters.AddWithValue("@SQstrDocNumber", strDoc)
                If CLng(cmReceiptID.ExecuteScalar) > 0 Then
                    Dim cmReceiptID2 As New SqlCommand("SELECT lngCustPayID FROM tblCustPay WHERE strSource = @SQstrDocNumber", cn)
                    cmReceiptID2.Parameters.AddWithValue("@SQstrDocNumber", strDoc)
                    ' Only the first row is read. If several tblCustPay rows share the same
                    ' strSource, whichever the server returns first is opened.
                    Using myReader As SqlDataReader = cmReceiptID2.ExecuteReader
                        myReader.Read()
                        ReceiptID = CLng(myReader(0))
                    End Using
                    Dim myfrm As New frmReceipts()
                    myfrm.Show()
                    ' The empty string and False are passed unchanged to LoadRC.
                    myfrm.LoadRC(ReceiptID, "", False)
                Else
                    ' Exit Sub returns early; nothing further happens in this branch either way.
                    MessageBox.Show("No Drill-Down is Available on this Document as the Receipt has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception
                ' Any database or conversion error is shown in the error dialog instead of
                ' escaping the event handler.
                ErrorDialog.Show(ex, Me, False)
            End Try
        ElseIf lngLink = 6 Then
            ' Mirrors the receipt branch, using tblVendPay and lngVendPayID, and opens the
            ' payments form.
            Dim PaymentID As Long
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmReceiptID As New SqlCommand("SELECT Count(lngVendPayID) FROM tblVendPay WHERE strSource = @SQstrSource", cn)
                cmReceiptID.Parameters.AddWithValue("@SQstrSource", strDoc)
                ' A zero count means no payment row carries this source, so the "reversed" message
                ' is shown instead.
                If CLng(cmReceiptID.ExecuteScalar) > 0 Then
                    Dim cmPaymentID2 As New SqlCommand("SELECT lngVendPayID FROM tblVendPay WHERE strSource = @SQstrDocNumber", cn)
                    cmPaymentID2.Parameters.AddWithValue("@SQstrDocNumber", strDoc)
                    ' As with receipts, only the first matching lngVendPayID is used.
                    Using myReader As SqlDataReader = cmPaymentID2.ExecuteReader
                        myReader.Read()
                        PaymentID = CLng(myReader(0))
                    End Using
                    Dim myfrm As New frmPayments()
                    myfrm.Show()
                    myfrm.LoadPY(PaymentID, "")
                Else
                    MessageBox.Show("No Drill-Down is Available on this Document as the Payment has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        ElseIf lngLink = 8 Then
            ' Link 8 opens the cash book batch form by its document reference.
            Dim myfrm As New frmCashBookBatch()
            myfrm.Show()
            myfrm.LoadDocument(strDoc)
        End If
    End Sub

    ''' <summary>
    ''' Designer set-up plus centring. The report is not built here; that waits for the Load event.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' Builds the report from the setup dialog's choices and loads it into the viewer. Each
    ''' selected account yields one balance-forward row followed by its detail rows. Any failure
    ''' shows the error and reopens the setup dialog.
    ''' </summary>
    Public Sub RefreshForm()
        ' With no options yet, clicking btnRedo shows the setup dialog. On OK that handler calls
        ' RefreshForm again with Optionsform set; on cancel it closes the form. Exit Sub stops
        ' this first call from going on.
        If Optionsform Is Nothing Then btnRedo.PerformClick() : Exit Sub
        Try
            ' All commands below share this connection. The Finally block closes it whether or not
            ' the report is built.
            If cn.State <> ConnectionState.Open Then cn.Open()
            aReport = New arCashBook
            Dim ds As New dsCashBook
            Dim i As Integer
            Dim myItem As ListViewItem
            ' Each selected list item is one account. Its Text is used as the GL number parameter,
            ' and SubItems(1) supplies the name shown in the account heading.
            For Each myItem In Optionsform.lvwAccounts.SelectedItems
                i += 1
                Dim BalanceForward As Decimal = 0D
                Dim sAcct As String = myItem.Text
                Dim cmBalanceTotal As New SqlCommand
                cmBalanceTotal.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmBalanceTotal.Connection = cn
                Dim sAcctCurr As String = ""
                ' In bank-currency mode the opening balance is the foreign amount unless that is
                ' zero, in which case the base amount is used. The account currency is also
                ' returned in parentheses for the heading. Base mode returns an empty string for
                ' the currency.
                If Optionsform.optBankCurrency.Checked Then
                    If Optionsform.optCurrentYear.Checked Then
                        ' The year option picks the table set: tblAccounts for the current year,
                        ' tblAccountsLY for the previous year, or tblAccountsHist filtered by the
                        ' chosen year id.
                        cmBalanceTotal.CommandText = "SELECT ISNULL((CASE WHEN decOpenBalanceF = 0 THEN decOpenBalance ELSE decOpenBalanceF END), 0), '(' + strCurrency + ')' FROM tblAccounts WHERE intGLNumber = @SQAcct"
                    ElseIf Optionsform.optPreviousYear.Checked Then
                        cmBalanceTotal.CommandText = "SELECT ISNULL((CASE WHEN decOpenBalanceF = 0 THEN decOpenBalance ELSE decOpenBalanceF END), 0), '(' + strCurrency + ')' FROM tblAccountsLY WHERE intGLNumber = @SQAcct"
                    ElseIf Optionsform.optHistoryYear.Checked Then
                        cmBalanceTotal.CommandText = "SELECT ISNULL((CASE WHEN decOpenBalanceF = 0 THEN decOpenBalance ELSE decOpenBalanceF END), 0), '(' + strCurrency + ')' FROM tblAccountsHist WHERE intGLNumber = @SQAcct AND uidYearID = @SQuidYearID"
                        ' Only the history queries use @SQuidYearID, so the parameter is added
                        ' only in this branch.
                        cmBalanceTotal.Parameters.AddWithValue("@SQuidYearID", Optionsform.uidYearID)
                    End If
                Else
                    ' Base-currency opening balance, with a NULL treated as zero.
                    If Optionsform.optCurrentYear.Checked Then
                        cmBalanceTotal.CommandText = "SELECT ISNULL(decOpenBalance, 0), '' FROM tblAccounts WHERE intGLNumber = @SQAcct"
                    ElseIf Optionsform.optPreviousYear.Checked Then
                        cmBalanceTotal.CommandText = "SELECT ISNULL(decOpenBalance, 0), '' FROM tblAccountsLY WHERE intGLNumber = @SQAcct"
                    ElseIf Optionsform.optHistoryYear.Checked Then
                        cmBalanceTotal.CommandText = "SELECT ISNULL(decOpenBalance, 0), '' FROM tblAccountsHist WHERE intGLNumber = @SQAcct AND uidYearID = @SQuidYearID"
                        cmBalanceTotal.Parameters.AddWithValue("@SQuidYearID", Optionsform.uidYearID)
                    End If
                End If
                ' Added after the CommandText is chosen, because every variant uses @SQAcct.
                cmBalanceTotal.Parameters.AddWithValue("@SQAcct", sAcct)
                Using myreader As SqlDataReader = cmBalanceTotal.ExecuteReader
                    ' When the account has no row in the chosen table, the balance stays 0 and the
                    ' currency suffix stays blank.
                    If myreader.Read Then
                        BalanceForward = CDec(myreader(0))
                        sAcctCurr = CStr(myreader(1))
                    End If
                    myreader.Close()
                End Using
                ' Sums the account's journal amounts dated before the start date in the same year
                ' tables. Added to the opening balance, this gives the balance on the start date.
                Dim cmBalanceTotalDataToIgnore As New SqlCommand
                cmBalanceTotalDataToIgnore.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmBalanceTotalDataToIgnore.Connection = cn
                If Optionsform.optCurrentYear.Checked Then
                    If Optionsform.optBankCurrency.Checked Then
                        ' In bank-currency mode each line's foreign amount is summed unless it is
                        ' zero, matching how the opening balance was chosen above.
                        cmBalanceTotalDataToIgnore.CommandText = "SELECT ISNULL(SUM(CASE WHEN tblJournalEnt.decAmountF = 0 THEN tblJournalEnt.decAmount ELSE tblJournalEnt.decAmountF END),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate < @SQStart) AND (tblJournalEnt.intGLNumber = @SQAcct)"
                    Else
                        cmBalanceTotalDataToIgnore.CommandText = "SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate < @SQStart) AND (tblJournalEnt.intGLNumber = @SQAcct)"
                    End If
                ElseIf Optionsform.optPreviousYear.Checked Then
                    If Optionsform.optBankCurrency.Checked Then
                        cmBalanceTotalDataToIgnore.CommandText = "SELECT ISNULL(SUM(CASE WHEN tblJournalEntLY.decAmountF = 0 THEN tblJournalEntLY.decAmount ELSE tblJournalEntLY.decAmountF END),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate < @SQStart) AND (tblJournalEntLY.intGLNumber = @SQAcct)"
                    Else
                        cmBalanceTotalDataToIgnore.CommandText = "SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate < @SQStart) AND (tblJournalEntLY.intGLNumber = @SQAcct)"
                    End If
                ElseIf Optionsform.optHistoryYear.Checked Then
                    If Optionsform.optBankCurrency.Checked Then
                        ' The history query joins on both journal id and year id, so journals from
                        ' other years with the same id are not counted.
                        cmBalanceTotalDataToIgnore.CommandText = "SELECT ISNULL(SUM(CASE WHEN tblJournalEntHist.decAmountF = 0 THEN tblJournalEntHist.decAmount ELSE tblJournalEntHist.decAmountF END),0) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate < @SQStart) AND (tblJournalEntHist.intGLNumber = @SQAcct) AND (tblJournalEntHist.uidYearID = @SQuidYearID)"
                    Else
                        cmBalanceTotalDataToIgnore.CommandText = "SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate < @SQStart) AND (tblJournalEntHist.intGLNumber = @SQAcct) AND (tblJournalEntHist.uidYearID = @SQuidYearID)"
                    End If
                    cmBalanceTotalDataToIgnore.Parameters.AddWithValue("@SQuidYearID", Optionsform.uidYearID)
                End If
                ' Strictly before the start date, so lines dated on the start date are left for
                ' the detail query instead of being counted twice.
                cmBalanceTotalDataToIgnore.Parameters.AddWithValue("@SQStart", Optionsform.dtpStart.Value)
                cmBalanceTotalDataToIgnore.Parameters.AddWithValue("@SQAcct", sAcct)
                Dim BalanceTotalDataToIgnore As Decimal
                ' ISNULL in every variant makes the scalar 0 rather than DBNull when no earlier
                ' lines exist, so CDec never sees a null.
                BalanceTotalDataToIgnore = CDec(cmBalanceTotalDataToIgnore.ExecuteScalar())

                Dim OpenBalForward As Decimal
                ' For example, an opening balance of 1000.00 and earlier entries summing to
                ' -250.00 give a balance forward of 750.00.
                OpenBalForward = Decimal.Add(BalanceForward, BalanceTotalDataToIgnore)
                ' Column order used for every row: 0 account heading, 1 date, 2 comment, 3 source,
                ' 4 journal id, 5 amount, 6 Receipts/Payments/BalanceForward, 7 VAT, 8 entry type.
                Dim NewRow As DataRow = ds.tblCashBook.Rows.Add
                ' The heading reads "<GL number> - <account name> <(currency)>". Detail rows build
                ' the same string so all of an account's rows group under one heading.
                NewRow(0) = sAcct.ToString & " - " & myItem.SubItems(1).Text & " " & sAcctCurr
                ' A fixed early date puts the balance row ahead of any real transaction date.
                NewRow(1) = Date.Parse("1999/01/01")
                NewRow(2) = "Balance Forward"
                NewRow(3) = ""
                NewRow(4) = 0
                NewRow(5) = OpenBalForward
                NewRow(6) = "BalanceForward"
                NewRow(7) = 0
                ' 99 marks the balance row, outside the entry types that the detail rows classify.
                NewRow(8) = 99
                'Current Year Query
                Dim sSQLCurr As String = ""
                Dim sSQLLy As String = ""
                Dim sSQLHist As String = ""
                ' Three queries are built for each account, but only the one for the chosen year
                ' is run. Each query is a UNION ALL of journal lines and cash book document lines,
                ' ordered by date then journal id.
                If Optionsform.optBankCurrency.Checked Then

                    ' The first part takes journal lines for the account in the range, leaving out
                    ' entry type 8. The second part supplies type-8 rows from the cash book
                    ' document tables, where line type 0 becomes a debit with a positive amount
                    ' and type 1 a credit with a negated amount. Journal amounts prefer the
                    ' foreign column unless it is zero. VAT comes from the tblTax row whose total
                    ' equals the line's absolute amount.
                    sSQLCurr = "SELECT tblJournal.dteJournalDate, tblJournal.strComment, tblJournal.strSource, tblJournal.lngJourID, " _
                            & "CASE WHEN tblJournalEnt.decDebitsF = 0 THEN tblJournalEnt.decDebits ELSE tblJournalEnt.decDebitsF END AS decDebits, " _
                            & "CASE WHEN tblJournalEnt.decCreditsF = 0 THEN tblJournalEnt.decCredits ELSE tblJournalEnt.decCreditsF END AS decCredits, " _
                            & "CASE WHEN tblJournalEnt.decAmountF = 0 THEN tblJournalEnt.decAmount ELSE tblJournalEnt.decAmountF END AS decAmount, " _
                            & "CASE WHEN tblTax.decVATF = 0 THEN tblTax.decVAT ELSE tblTax.decVATF END AS decVAT, tblJournal.intEntryType " _
                            & "FROM tblJournal " _
                            & "INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " _
                            & "LEFT JOIN tblTax ON tblTax.lngJournalID = tblJournal.lngJourID AND tblJournal.strSource = tblTax.strDocNumber AND tblTax.decTotal = (CASE WHEN tblJournalEnt.decAmount < 0 THEN tblJournalEnt.decAmount * -1 ELSE tblJournalEnt.decAmount END) " _
                            & "WHERE tblJournalEnt.intGLNumber = @SQAcct AND (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND tblJournal.intEntryType <> 8 " _
                            & "UNION ALL " _
                            & "SELECT tblJournalEntryDocCB.dteJournalDate, tblJournalEntryDocCB.strComment, tblJournalEntryDocCB.strJEDocID AS strSource, tblJournalEntryDocCB.lngJourID, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc ELSE 0 END AS decDebits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 1 THEN tblJournalEntryDocCBDT.decLineTotInc ELSE 0 END AS decCredits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc ELSE tblJournalEntryDocCBDT.decLineTotInc * -1 END AS decAmount, tblJournalEntryDocCBDT.decLineTaxAmt AS decVAT, 8 AS intEntryType " _
                            & "FROM tblJournalEntryDocCB " _
                            & "INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " _
                            & "WHERE tblJournalEntryDocCB.intGLNumber = @SQAcct AND tblJournalEntryDocCB.dteJournalDate >= @SQStart AND tblJournalEntryDocCB.dteJournalDate <= @SQEnd " _
                            & "ORDER BY dteJournalDate, lngJourID"

                    ' Same shape as the current-year query, but the journal lines come from the LY
                    ' tables. The cash book document part is unchanged.
                    sSQLLy = "SELECT tblJournalLY.dteJournalDate, tblJournalLY.strComment, tblJournalLY.strSource, tblJournalLY.lngJourID, " _
                            & "CASE WHEN tblJournalEntLY.decDebitsF = 0 THEN tblJournalEntLY.decDebits ELSE tblJournalEntLY.decDebitsF END AS decDebits, " _
                            & "CASE WHEN tblJournalEntLY.decCreditsF = 0 THEN tblJournalEntLY.decCredits ELSE tblJournalEntLY.decCreditsF END AS decCredits, " _
                            & "CASE WHEN tblJournalEntLY.decAmountF = 0 THEN tblJournalEntLY.decAmount ELSE tblJournalEntLY.decAmountF END AS decAmount, " _
                            & "CASE WHEN tblTax.decVATF = 0 THEN tblTax.decVAT ELSE tblTax.decVATF END AS decVAT, tblJournalLY.intEntryType " _
                            & "FROM tblJournalLY " _
                            & "INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " _
                            & "LEFT JOIN tblTax ON tblTax.lngJournalID = tblJournalLY.lngJourID AND tblJournalLY.strSource = tblTax.strDocNumber AND tblTax.decTotal = (CASE WHEN tblJournalEntLY.decAmount < 0 THEN tblJournalEntLY.decAmount * -1 ELSE tblJournalEntLY.decAmount END) " _
                            & "WHERE tblJournalEntLY.intGLNumber = @SQAcct AND (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND tblJournalLY.intEntryType <> 8 " _
                            & "UNION ALL " _
                            & "SELECT tblJournalEntryDocCB.dteJournalDate, tblJournalEntryDocCB.strComment, tblJournalEntryDocCB.strJEDocID AS strSource, tblJournalEntryDocCB.lngJourID, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc ELSE 0 END AS decDebits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 1 THEN tblJournalEntryDocCBDT.decLineTotInc ELSE 0 END AS decCredits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc ELSE tblJournalEntryDocCBDT.decLineTotInc * -1 END AS decAmount, tblJournalEntryDocCBDT.decLineTaxAmt AS decVAT, 8 AS intEntryType " _
                            & "FROM tblJournalEntryDocCB " _
                            & "INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " _
                            & "WHERE tblJournalEntryDocCB.intGLNumber = @SQAcct AND tblJournalEntryDocCB.dteJournalDate >= @SQStart AND tblJournalEntryDocCB.dteJournalDate <= @SQEnd " _
                            & "ORDER BY dteJournalDate, lngJourID"

                    ' History version: journal and entry rows must share the year id and match
                    ' @SQuidYearID, and the rest follows the current-year query.
                    sSQLHist = "SELECT tblJournalHist.dteJournalDate, tblJournalHist.strComment, tblJournalHist.strSource, tblJournalHist.lngJourID, " _
                            & "CASE WHEN tblJournalEntHist.decDebitsF = 0 THEN tblJournalEntHist.decDebits ELSE tblJournalEntHist.decDebitsF END AS decDebits, " _
                            & "CASE WHEN tblJournalEntHist.decCreditsF = 0 THEN tblJournalEntHist.decCredits ELSE tblJournalEntHist.decCreditsF END AS decCredits, " _
                            & "CASE WHEN tblJournalEntHist.decAmountF = 0 THEN tblJournalEntHist.decAmount ELSE tblJournalEntHist.decAmountF END AS decAmount, " _
                            & "CASE WHEN tblTax.decVATF = 0 THEN tblTax.decVAT ELSE tblTax.decVATF END AS decVAT, tblJournalHist.intEntryType " _
                            & "FROM tblJournalHist " _
                            & "INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID AND tblJournalEntHist.uidYearID = @SQuidYearID " _
                            & "LEFT JOIN tblTax ON tblTax.lngJournalID = tblJournalHist.lngJourID AND tblJournalHist.strSource = tblTax.strDocNumber AND tblTax.decTotal = (CASE WHEN tblJournalEntHist.decAmount < 0 THEN tblJournalEntHist.decAmount * -1 ELSE tblJournalEntHist.decAmount END) " _
                            & "WHERE tblJournalEntHist.intGLNumber = @SQAcct AND (tblJournalHist.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND tblJournalHist.intEntryType <> 8 " _
                            & "UNION ALL " _
                            & "SELECT tblJournalEntryDocCB.dteJournalDate, tblJournalEntryDocCB.strComment, tblJournalEntryDocCB.strJEDocID AS strSource, tblJournalEntryDocCB.lngJourID, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc ELSE 0 END AS decDebits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 1 THEN tblJournalEntryDocCBDT.decLineTotInc ELSE 0 END AS decCredits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc ELSE tblJournalEntryDocCBDT.decLineTotInc * -1 END AS decAmount, tblJournalEntryDocCBDT.decLineTaxAmt AS decVAT, 8 AS intEntryType " _
                            & "FROM tblJournalEntryDocCB " _
                            & "INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " _
                            & "WHERE tblJournalEntryDocCB.intGLNumber = @SQAcct AND tblJournalEntryDocCB.dteJournalDate >= @SQStart AND tblJournalEntryDocCB.dteJournalDate <= @SQEnd " _
                            & "ORDER BY dteJournalDate, lngJourID"

                Else
                    ' Base-currency versions take the journal columns as stored. Document line
                    ' totals and tax are multiplied by the document's exchange rate, so a line of
                    ' 100.00 at rate 1.5 shows as 150.00.
                    sSQLCurr = "SELECT tblJournal.dteJournalDate, tblJournal.strComment, tblJournal.strSource, tblJournal.lngJourID, " _
                            & "tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournalEnt.decAmount, tblTax.decVAT, tblJournal.intEntryType " _
                            & "FROM tblJournal " _
                            & "INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " _
                            & "LEFT JOIN tblTax ON tblTax.lngJournalID = tblJournal.lngJourID AND tblJournal.strSource = tblTax.strDocNumber AND tblTax.decTotal = (CASE WHEN tblJournalEnt.decAmount < 0 THEN tblJournalEnt.decAmount * -1 ELSE tblJournalEnt.decAmount END) " _
                            & "WHERE tblJournalEnt.intGLNumber = @SQAcct AND (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND tblJournal.intEntryType <> 8 " _
                            & "UNION ALL " _
                            & "SELECT tblJournalEntryDocCB.dteJournalDate, tblJournalEntryDocCB.strComment, tblJournalEntryDocCB.strJEDocID AS strSource, tblJournalEntryDocCB.lngJourID, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc * tblJournalEntryDocCB.decExchange ELSE 0 END AS decDebits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 1 THEN tblJournalEntryDocCBDT.decLineTotInc * tblJournalEntryDocCB.decExchange ELSE 0 END AS decCredits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc " _
                            & "* tblJournalEntryDocCB.decExchange ELSE (tblJournalEntryDocCBDT.decLineTotInc * tblJournalEntryDocCB.decExchange) * -1 END AS decAmount, tblJournalEntryDocCBDT.decLineTaxAmt * tblJournalEntryDocCB.decExchange AS decVAT, 8 AS intEntryType " _
                            & "FROM tblJournalEntryDocCB " _
                            & "INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " _
                            & "WHERE tblJournalEntryDocCB.intGLNumber = @SQAcct AND tblJournalEntryDocCB.dteJournalDate >= @SQStart AND tblJournalEntryDocCB.dteJournalDate <= @SQEnd " _
                            & "ORDER BY dteJournalDate, lngJourID"

                    sSQLLy = "SELECT tblJournalLY.dteJournalDate, tblJournalLY.strComment, tblJournalLY.strSource, tblJournalLY.lngJourID, " _
                            & "tblJournalEntLY.decDebits, tblJournalEntLY.decCredits, tblJournalEntLY.decAmount, tblTax.decVAT, tblJournalLY.intEntryType " _
                            & "FROM tblJournalLY " _
                            & "INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " _
                            & "LEFT JOIN tblTax ON tblTax.lngJournalID = tblJournalLY.lngJourID AND tblJournalLY.strSource = tblTax.strDocNumber AND tblTax.decTotal = (CASE WHEN tblJournalEntLY.decAmount < 0 THEN tblJournalEntLY.decAmount * -1 ELSE tblJournalEntLY.decAmount END) " _
                            & "WHERE tblJournalEntLY.intGLNumber = @SQAcct AND (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND tblJournalLY.intEntryType <> 8 " _
                            & "UNION ALL " _
                            & "SELECT tblJournalEntryDocCB.dteJournalDate, tblJournalEntryDocCB.strComment, tblJournalEntryDocCB.strJEDocID AS strSource, tblJournalEntryDocCB.lngJourID, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc * tblJournalEntryDocCB.decExchange ELSE 0 END AS decDebits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 1 THEN tblJournalEntryDocCBDT.decLineTotInc * tblJournalEntryDocCB.decExchange ELSE 0 END AS decCredits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc " _
                            & "* tblJournalEntryDocCB.decExchange ELSE (tblJournalEntryDocCBDT.decLineTotInc * tblJournalEntryDocCB.decExchange) * -1 END AS decAmount, tblJournalEntryDocCBDT.decLineTaxAmt * tblJournalEntryDocCB.decExchange AS decVAT, 8 AS intEntryType " _
                            & "FROM tblJournalEntryDocCB " _
                            & "INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " _
                            & "WHERE tblJournalEntryDocCB.intGLNumber = @SQAcct AND tblJournalEntryDocCB.dteJournalDate >= @SQStart AND tblJournalEntryDocCB.dteJournalDate <= @SQEnd " _
                            & "ORDER BY dteJournalDate, lngJourID"

                    sSQLHist = "SELECT tblJournalHist.dteJournalDate, tblJournalHist.strComment, tblJournalHist.strSource, tblJournalHist.lngJourID, " _
                            & "tblJournalEntHist.decDebits, tblJournalEntHist.decCredits, tblJournalEntHist.decAmount, tblTax.decVAT, tblJournalHist.intEntryType " _
                            & "FROM tblJournalHist " _
                            & "INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID AND tblJournalEntHist.uidYearID = @SQuidYearID " _
                            & "LEFT JOIN tblTax ON tblTax.lngJournalID = tblJournalHist.lngJourID AND tblJournalHist.strSource = tblTax.strDocNumber AND tblTax.decTotal = (CASE WHEN tblJournalEntHist.decAmount < 0 THEN tblJournalEntHist.decAmount * -1 ELSE tblJournalEntHist.decAmount END) " _
                            & "WHERE tblJournalEntHist.intGLNumber = @SQAcct AND (tblJournalHist.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND tblJournalHist.intEntryType <> 8 " _
                            & "UNION ALL " _
                            & "SELECT tblJournalEntryDocCB.dteJournalDate, tblJournalEntryDocCB.strComment, tblJournalEntryDocCB.strJEDocID AS strSource, tblJournalEntryDocCB.lngJourID, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc * tblJournalEntryDocCB.decExchange ELSE 0 END AS decDebits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 1 THEN tblJournalEntryDocCBDT.decLineTotInc * tblJournalEntryDocCB.decExchange ELSE 0 END AS decCredits, " _
                            & "CASE WHEN tblJournalEntryDocCBDT.intType = 0 THEN tblJournalEntryDocCBDT.decLineTotInc " _
                            & "* tblJournalEntryDocCB.decExchange ELSE (tblJournalEntryDocCBDT.decLineTotInc * tblJournalEntryDocCB.decExchange) * -1 END AS decAmount, tblJournalEntryDocCBDT.decLineTaxAmt * tblJournalEntryDocCB.decExchange AS decVAT, 8 AS intEntryType " _
                            & "FROM tblJournalEntryDocCB " _
                            & "INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " _
                            & "WHERE tblJournalEntryDocCB.intGLNumber = @SQAcct AND tblJournalEntryDocCB.dteJournalDate >= @SQStart AND tblJournalEntryDocCB.dteJournalDate <= @SQEnd " _
                            & "ORDER BY dteJournalDate, lngJourID"

                End If

                ' Runs the detail query for the chosen year with the same start and finish dates
                ' and account.
                Dim SQCmdtblJournal As New SqlCommand

                SQCmdtblJournal.CommandTimeout = mSystemVariables.PL_ReportTimeout

                SQCmdtblJournal.Connection = cn
                ' If none of the three year options is checked, CommandText stays empty and
                ' ExecuteReader throws, which leads to the Catch block.
                If Optionsform.optCurrentYear.Checked Then
                    SQCmdtblJournal.CommandText = sSQLCurr
                ElseIf Optionsform.optPreviousYear.Checked Then
                    SQCmdtblJournal.CommandText = sSQLLy
                ElseIf Optionsform.optHistoryYear.Checked Then
                    SQCmdtblJournal.CommandText = sSQLHist
                    SQCmdtblJournal.Parameters.AddWithValue("@SQuidYearID", Optionsform.uidYearID)
                End If

                ' BETWEEN and the >=/<= pair both include the finish date, so lines dated on
                ' either boundary appear.
                SQCmdtblJournal.Parameters.AddWithValue("@SQStart", Me.Optionsform.dtpStart.Value)
                SQCmdtblJournal.Parameters.AddWithValue("@SQEnd", Me.Optionsform.dtpFinish.Value)
                SQCmdtblJournal.Parameters.AddWithValue("@SQAcct", sAcct)

                ' Reader columns follow the SELECT list: 0 date, 1 comment, 2 source, 3 journal
                ' id, 4 debits, 5 credits, 6 amount, 7 VAT, 8 entry type.
                Using myreader As SqlDataReader = SQCmdtblJournal.ExecuteReader
                    Do While myreader.Read
                        Dim DetailRow As DataRow = ds.tblCashBook.Rows.Add
                        DetailRow(0) = sAcct.ToString & " - " & myItem.SubItems(1).Text & " " & sAcctCurr
                        DetailRow(1) = CDate(myreader(0))
                        DetailRow(2) = CStr(myreader(1))
                        DetailRow(3) = CStr(myreader(2))
                        DetailRow(4) = CLng(myreader(3))
                        ' The signed amount (column 6) is stored; the separate debit and credit
                        ' columns are only used for classification below.
                        DetailRow(5) = CDec(myreader(6))
                        ' Entry types 1 and 5 are always Receipts, and 2 and 6 are always
                        ' Payments. Types 0, 3, 4 and 8 depend on the sign of the debit column.
                        ' Any other type leaves column 6 unset.
                        If CInt(myreader(8)) = 1 Or CInt(myreader(8)) = 5 Then
                            DetailRow(6) = "Receipts"
                        ElseIf CInt(myreader(8)) = 2 Or CInt(myreader(8)) = 6 Then
                            DetailRow(6) = "Payments"
                        ElseIf CInt(myreader(8)) = 0 Or CInt(myreader(8)) = 3 Or CInt(myreader(8)) = 4 Or CInt(myreader(8)) = 8 Then
                            ' A positive debit counts as a receipt; zero or negative counts as a
                            ' payment. For example, a document line of type 1 has debit 0 and
                            ' lands under Payments.
                            If CDec(myreader(4)) > 0D Then
                                DetailRow(6) = "Receipts"
                            Else
                                DetailRow(6) = "Payments"
                            End If
                        End If
                        ' VAT is NULL when the LEFT JOIN finds no matching tax row, and is stored
                        ' as 0 then.
                        If Not myreader.IsDBNull(7) Then
                            DetailRow(7) = CDec(myreader(7))
                        Else
                            DetailRow(7) = 0D
                        End If
                        DetailRow(8) = CInt(myreader(8))
                    Loop
                    myreader.Close()
                End Using
            Next
            ' Each selected account adds a balance-forward row, so the table can be empty only
            ' when no accounts were selected. The exception goes to the Catch block like any other
            ' error.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Reorders rows by the dataset's Account and DebitCredit columns before the merge.
            ' Rows that tie on both keys are not ordered by date by this call.
            SortTable(ds.Tables(0), "Account, DebitCredit")
            ' Rows are merged into the report's own dataset instance. The parameters below are set
            ' before LoadDocument so the report sees them.
            Me.aReport.DsCashBook1.Merge(ds)
            Me.aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            Me.aReport.StartDate.Value = Me.Optionsform.dtpStart.Value
            Me.aReport.FinishDate.Value = Me.Optionsform.dtpFinish.Value
            ' Decimal places and footer come from the imported settings.
            Me.aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            Me.aReport.ReportFooter.Value = PL_ReportFooter
            Me.Viewer1.LoadDocument(Me.aReport)
        Catch ex As Exception
            ' The error is shown first; then the setup dialog reopens with the previous choices so
            ' the user can change them or cancel.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are swallowed so they cannot hide the outcome of the Try
                ' block.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Sorts a DataTable in place: it copies the rows out, empties the table, then re-imports them
    ''' in the order given by column, an ORDER BY-style list such as "Account, DebitCredit". The
    ''' table keeps its schema and object identity, so references held by callers stay valid.
    ''' </summary>
    Public Function SortTable(ByRef mytable As DataTable, ByVal column As String)
        Dim tempTable As New DataTable

        ' The copy holds the data while the original is cleared; Clear removes rows but keeps the
        ' columns.
        tempTable = mytable.Copy()
        mytable.Clear()

        ' An empty filter selects every row. Only the first column in the list gets "asc", and the
        ' others sort ascending by default.
        Dim Rows() As DataRow = tempTable.Select("", column + " asc")

        For Each dr As DataRow In Rows
            ' ImportRow keeps each row's values and row state as it adds them back in sorted
            ' order.
            mytable.ImportRow(dr)
        Next
        ' The temporary copy is only emptied, since nothing further reads it.
        tempTable.Clear()
    End Function
End Class
End Namespace
