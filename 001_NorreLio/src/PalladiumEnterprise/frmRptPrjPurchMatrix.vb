' Builds a per-project matrix report of purchase-side activity. The user picks projects and an
' as-at date in a frmRptPrjMatrixSet dialog. For each selected project, RefreshForm runs one
' twelve-branch UNION ALL query and folds the tagged result rows into one dsProjSalesMatrix row
' per part or account code. It then derives difference and cost columns and loads an
' arProjPurchMatrix report into Viewer1. Control cycles between Load, RefreshForm and
' btnRedo_Click: with no stored options RefreshForm clicks Redo, which shows the dialog and calls
' RefreshForm again on OK. The menu handlers export or email whatever document Viewer1 currently
' holds.
Imports System.Data
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjPurchMatrix
    ''' <summary>
    ''' Assigned only after the options dialog returns OK, so Nothing means no report has been
    ''' requested yet. Once set, the same dialog instance is reshown by Redo and read by
    ''' RefreshForm, so its project selection, date and checkbox persist between runs.
    ''' </summary>
    Private OptionsForm As frmRptPrjMatrixSet
    ''' <summary>
    ''' Replaced by a new instance on every RefreshForm call; the viewer only receives it once the
    ''' query and calculations have succeeded.
    ''' </summary>
    Private aReport As arProjPurchMatrix

    ''' <summary>
    ''' Releases the viewer's document before the form goes away and forces a collection. Any
    ''' exception during disposal is swallowed, so closing cannot be blocked by it.
    ''' </summary>
    Private Sub frmRptPrjSalesMatrix_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            Viewer1.Dispose()
            ' Waiting for finalizers first lets objects freed by the Dispose above finish
            ' finalizing before the collection runs.
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch

        End Try

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' BringToFront alone does not restore a minimized window, so the main form is set back to
        ' Normal first.
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the options dialog, reusing the stored instance so earlier selections reappear. Only
    ''' an OK result commits that instance to OptionsForm and rebuilds the report.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim Options As frmRptPrjMatrixSet

        ' On the first run a fresh dialog is created; it is kept only if the user confirms it.
        If OptionsForm Is Nothing Then
            Options = New frmRptPrjMatrixSet
        Else
            Options = OptionsForm
        End If
        ' On cancel the form closes when there is nothing to show. That is either the first run
        ' (OptionsForm still Nothing, as when opened from Load) or a viewer with no pages, as
        ' after a failed or blank report; otherwise the previous report stays in view.
        If Options.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
            Exit Sub
        End If

        ' Forces a collection before the next report is built, ignoring any failure.
        Try
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try
        ' Stored only after OK, so a cancelled first dialog leaves OptionsForm Nothing and the
        ' RefreshForm guard keeps routing back to the dialog.
        OptionsForm = Options

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Delegates to RefreshForm, which opens the options dialog when no options exist yet, so the
    ''' user is prompted as soon as the form loads.
    ''' </summary>
    Private Sub frmRptPrjPurchMatrix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Rebuilds the report from the current OptionsForm settings and never queries without an
    ''' options form, because it routes through btnRedo and is called back after OK. Any exception,
    ''' including the blank-report one thrown below, is shown and then reopens the options dialog.
    ''' The connection cn is closed in Finally whatever its state was on entry.
    ''' </summary>
    Public Sub RefreshForm()

        If OptionsForm Is Nothing Then
            ' By the time PerformClick returns, Redo has either rebuilt the report through a
            ' nested RefreshForm call or closed the form, so this call must not continue.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' Opened only if not already open; the Finally block closes it afterward.
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arProjPurchMatrix
            ' Collects rows for every selected project before anything reaches the report. It is
            ' merged into the report only after the blank check.
            Dim ds As New dsProjSalesMatrix
            Dim lvItem As ListViewItem
            Dim cm As SqlCommand

            ' Each selected list item is one project. Its Text is the project number that filters
            ' every branch and fills column 0, and its second subitem is copied into column 1 of
            ' each row.
            For Each lvItem In OptionsForm.lvwNames.SelectedItems

                ' Each branch returns (tag, code, description, quantity, amount) for the project,
                ' dated on or before @SQAsAt. Tags 1 and 2 are tblOrderDocPDT lines of intDocType
                ' 2 and 1, and 3 is tblInvoiceDocPDT lines. Tags 4 and 5 are cash-book lines of
                ' the payment and receipt types, with a line count as quantity and receipts
                ' negated. Tags 6 and 7 are journal debits and negated credits on accounts with
                ' intAccType 4 or higher, keyed by GL number when intModule is nonzero and by
                ' strCuVeGeID otherwise. Tags 8 to 12 are issue requisitions, invoice COGS,
                ' adjustments, non-original repack lines and job closes.
                cm = New SqlCommand("SELECT " & _
                                            "1,tblOrderDocPDT.strPartNumber," & _
                                            "tblOrderDocPDT.strPartDesc," & _
                                            "ISNULL(SUM(tblOrderDocPDT.decStockQty),0)," & _
                                            "ISNULL(SUM(tblOrderDocPDT.decLineTotExc),0) " & _
                                        "FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                                            "INNER JOIN tblOrderDocPDTPrj ON tblOrderDocPDT.strOrdPDocID = tblOrderDocPDTPrj.strOrdPDocID AND tblOrderDocPDT.intLineNo = tblOrderDocPDTPrj.intLineNo " & _
                                        "WHERE " & _
                                            "(tblOrderDocP.dteJournalDate <= @SQAsAt) AND " & _
                                            "(tblOrderDocPDTPrj.strProjNumber = @SQProjNum) AND " & _
                                            "(tblOrderDocP.intDocType = 2) " & _
                                        "GROUP BY tblOrderDocPDT.strPartNumber,strPartDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "2,tblOrderDocPDT.strPartNumber, " & _
                                            "tblOrderDocPDT.strPartDesc, " & _
                                            "ISNULL(SUM(tblOrderDocPDT.decStockQty),0), " & _
                                            "ISNULL(SUM(tblOrderDocPDT.decLineTotExc),0) " & _
                                        "FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                                            "INNER JOIN tblOrderDocPDTPrj ON tblOrderDocPDT.strOrdPDocID = tblOrderDocPDTPrj.strOrdPDocID AND tblOrderDocPDT.intLineNo = tblOrderDocPDTPrj.intLineNo " & _
                                        "WHERE " & _
                                            "(tblOrderDocP.dteJournalDate <= @SQAsAt) AND " & _
                                            "(tblOrderDocPDTPrj.strProjNumber = @SQProjNum) AND " & _
                                            "(tblOrderDocP.intDocType = 1) " & _
                                        "GROUP BY strPartNumber,strPartDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "3,tblInvoiceDocPDT.strPartNumber, " & _
                                            "tblInvoiceDocPDT.strPartDesc, " & _
                                            "ISNULL(SUM(tblInvoiceDocPDT.decStockQty),0), " & _
                                            "ISNULL(SUM(tblInvoiceDocPDT.decLineTotExc),0) " & _
                                        "FROM tblInvoiceDocP INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID " & _
                                            "INNER JOIN tblInvoiceDocPDTPrj ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocPDTPrj.strInvPDocID AND tblInvoiceDocPDT.intLineNo = tblInvoiceDocPDTPrj.intLineNo " & _
                                        "WHERE " & _
                                            "(tblInvoiceDocP.dteJournalDate <= @SQAsAt) AND " & _
                                            "(tblInvoiceDocPDTPrj.strProjNumber = @SQProjNum) " & _
                                        "GROUP BY strPartNumber,strPartDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "4,tblJournalEntryDocCBDT.intGLNumber AS strPartNumber, " & _
                                            "tblJournalEntryDocCBDT.strDesc, " & _
                                            "ISNULL(COUNT(tblJournalEntryDocCBDT.intGLNumber),0), " & _
                                            "ISNULL(SUM(tblJournalEntryDocCBDT.decLineTotExc),0) " & _
                                        "FROM tblJournalEntryDocCB INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " & _
                                            "INNER JOIN tblJournalEntryDocCBDTPrj ON tblJournalEntryDocCBDT.strJEDocID = tblJournalEntryDocCBDTPrj.strJEDocID AND tblJournalEntryDocCBDT.intType = tblJournalEntryDocCBDTPrj.intType AND tblJournalEntryDocCBDT.intGLNumber = tblJournalEntryDocCBDTPrj.intGLNumber AND tblJournalEntryDocCBDT.intLineNo = tblJournalEntryDocCBDTPrj.intLineNo " & _
                                        "WHERE " & _
                                            "(tblJournalEntryDocCB.dteJournalDate <= @SQAsAt) AND " & _
                                            "(tblJournalEntryDocCBDTPrj.strProjNumber = @SQProjNum) AND " & _
                                            "(tblJournalEntryDocCBDT.intType = @SQPayType) " & _
                                        "GROUP BY tblJournalEntryDocCBDT.intGLNumber,tblJournalEntryDocCBDT.strDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "5,tblJournalEntryDocCBDT.intGLNumber AS strPartNumber, " & _
                                            "tblJournalEntryDocCBDT.strDesc, " & _
                                            "ISNULL(COUNT(tblJournalEntryDocCBDT.intGLNumber),0), " & _
                                            "(ISNULL(SUM(tblJournalEntryDocCBDT.decLineTotExc),0) * -1) " & _
                                        "FROM tblJournalEntryDocCB INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " & _
                                            "INNER JOIN tblJournalEntryDocCBDTPrj ON tblJournalEntryDocCBDT.strJEDocID = tblJournalEntryDocCBDTPrj.strJEDocID AND tblJournalEntryDocCBDT.intType = tblJournalEntryDocCBDTPrj.intType AND tblJournalEntryDocCBDT.intGLNumber = tblJournalEntryDocCBDTPrj.intGLNumber AND tblJournalEntryDocCBDT.intLineNo = tblJournalEntryDocCBDTPrj.intLineNo " & _
                                        "WHERE " & _
                                            "(tblJournalEntryDocCB.dteJournalDate <= @SQAsAt) AND " & _
                                            "(tblJournalEntryDocCBDTPrj.strProjNumber = @SQProjNum) AND " & _
                                            "(tblJournalEntryDocCBDT.intType = @SQRecType) " & _
                                        "GROUP BY tblJournalEntryDocCBDT.intGLNumber,tblJournalEntryDocCBDT.strDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "6,CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.intGLNumber,'') ELSE tblJournalEntryDocDT.strCuVeGeID END AS strPartNumber, " & _
                                            "CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.strDesc,'') ELSE tblJournalEntryDocDT.strCuVeGeDesc END AS strDesc, " & _
                                            "ISNULL(COUNT(tblJournalEntryDocDT.strCuVeGeID),0), " & _
                                            "ISNULL(SUM(tblJournalEntryDocDT.decDebits),0) " & _
                                        "FROM tblJournalEntryDoc INNER JOIN tblJournalEntryDocDT ON tblJournalEntryDoc.strJEDocID = tblJournalEntryDocDT.strJEDocID " & _
                                            "INNER JOIN tblJournalEntryDocDTPrj ON tblJournalEntryDocDT.strJEDocID = tblJournalEntryDocDTPrj.strJEDocID AND CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN tblJournalEntryDocDT.intGLNumber ELSE tblJournalEntryDocDT.strCuVeGeID END = tblJournalEntryDocDTPrj.intGLNumber AND tblJournalEntryDocDT.intLineNo = tblJournalEntryDocDTPrj.intLineNo " & _
                                            "INNER JOIN tblAccounts ON CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.intGLNumber,'') ELSE tblJournalEntryDocDT.strCuVeGeID END = tblAccounts.intGLNumber " & _
                                        "WHERE " & _
                                            "(tblJournalEntryDoc.dteJournalDate <= @SQAsAt) AND " & _
                                            "(tblJournalEntryDocDTPrj.strProjNumber = @SQProjNum) AND " & _
                                            "(tblJournalEntryDocDT.decDebits > 0) AND " & _
                                            "(tblAccounts.intAccType >= 4) " & _
                                        "GROUP BY tblJournalEntryDocDT.intModule, tblJournalEntryDocDT.strCuVeGeID, tblJournalEntryDocDT.strCuVeGeDesc, tblJournalEntryDocDT.intGLNumber, tblJournalEntryDocDT.strDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "7,CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.intGLNumber,'') ELSE tblJournalEntryDocDT.strCuVeGeID END AS strPartNumber, " & _
                                            "CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.strDesc,'') ELSE tblJournalEntryDocDT.strCuVeGeDesc END AS strDesc, " & _
                                            "ISNULL(COUNT(tblJournalEntryDocDT.strCuVeGeID),0), " & _
                                            "(ISNULL(SUM(tblJournalEntryDocDT.decCredits),0) * -1) " & _
                                        "FROM tblJournalEntryDoc INNER JOIN tblJournalEntryDocDT ON tblJournalEntryDoc.strJEDocID = tblJournalEntryDocDT.strJEDocID " & _
                                            "INNER JOIN tblJournalEntryDocDTPrj ON tblJournalEntryDocDT.strJEDocID = tblJournalEntryDocDTPrj.strJEDocID AND CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN tblJournalEntryDocDT.intGLNumber ELSE tblJournalEntryDocDT.strCuVeGeID END = tblJournalEntryDocDTPrj.intGLNumber AND tblJournalEntryDocDT.intLineNo = tblJournalEntryDocDTPrj.intLineNo " & _
                                            "INNER JOIN tblAccounts ON CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.intGLNumber,'') ELSE tblJournalEntryDocDT.strCuVeGeID END = tblAccounts.intGLNumber " & _
                                        "WHERE " & _
                                            "(tblJournalEntryDoc.dteJournalDate <= @SQAsAt) AND " & _
                                            "(tblJournalEntryDocDTPrj.strProjNumber = @SQProjNum) AND " & _
                                            "(tblJournalEntryDocDT.decCredits > 0) AND " & _
                                            "(tblAccounts.intAccType >= 4) " & _
                                        "GROUP BY tblJournalEntryDocDT.intModule, tblJournalEntryDocDT.strCuVeGeID, tblJournalEntryDocDT.strCuVeGeDesc, tblJournalEntryDocDT.intGLNumber, tblJournalEntryDocDT.strDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "8,tblInvIssReqDocDT.strPartNumber,tblInv.strDesc as strDesc,SUM(tblInvIssReqDocDT.decQty),(ISNULL(SUM(tblInvIssReqDocDT.decAmount),0)) " & _
                                        "FROM tblInvIssReqDoc INNER JOIN tblInvIssReqDocDT ON tblInvIssReqDoc.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID " & _
                                            "INNER JOIN tblInv ON tblInvIssReqDocDT.strPartNumber = tblInv.strPartNumber " & _
                                            "INNER JOIN tblInvIssReqDocDTPrj ON tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDocDTPrj.strInvIssReqDocID AND tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDocDTPrj.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTPrj.intLineNo " & _
                                         "WHERE " & _
                                              "(tblInvIssReqDoc.dteJournalDate <= @SQAsAt) AND " & _
                                              "(tblInvIssReqDocDTPrj.strProjNumber = @SQProjNum) AND " & _
                                             "tblInvIssReqDocDT.decQty>0 " & _
                                        "GROUP BY tblInvIssReqDocDT.strPartNumber, tblInv.strDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "9,tblInvoiceDocDT.strPartNumber,tblInvoiceDocDT.strPartDesc as strDesc,SUM(tblInvoiceDocDT.decQty),(ISNULL(SUM(tblInvoiceDocDT.decCOGS),0)) " & _
                                        "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID  = tblInvoiceDocDT.strInvDocID " & _
                                            "INNER JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo " & _
                                         "WHERE " & _
                                              "(tblInvoiceDoc.dteJournalDate <= @SQAsAt) AND " & _
                                              "(tblInvoiceDocDTPrj.strProjNumber = @SQProjNum) AND " & _
                                              "tblInvoiceDocDT.decQty>0 " & _
                                         "GROUP BY tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc " & _
                                         "UNION ALL " & _
                                         "SELECT " & _
                                              "10,tblInvAdjDocDT.strPartNumber,tblInv.strDesc as strDesc,SUM(tblInvAdjDocDT.decQty),(ISNULL(SUM(tblInvAdjDocDT.decAmount),0)) " & _
                                        "FROM tblInvAdjDoc INNER JOIN tblInvAdjDocDT ON tblInvAdjDoc.strAdjDocID = tblInvAdjDocDT.strAdjDocID " & _
                                            "INNER JOIN tblInv ON tblInvAdjDocDT.strPartNumber = tblInv.strPartNumber " & _
                                             "INNER JOIN tblInvAdjDocDTPrj ON tblInvAdjDocDT.strAdjDocID = tblInvAdjDocDTPrj.strAdjDocID AND tblInvAdjDocDT.intLineNo = tblInvAdjDocDTPrj.intLineNo " & _
                                        "WHERE " & _
                                              "(tblInvAdjDoc.dteJournalDate <= @SQAsAt) AND " & _
                                             "(tblInvAdjDocDTPrj.strProjNumber = @SQProjNum) AND " & _
                                             "tblInvAdjDocDT.decQty > 0 " & _
                                        "GROUP BY tblInvAdjDocDT.strPartNumber, tblInv.strDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "11,tblInvRepackDocDT.strPartNumber,tblInv.strDesc as strDesc,SUM(tblInvRepackDocDT.decQty),(ISNULL(SUM(tblInvRepackDocDT.decAmount),0)) " & _
                                        "FROM tblInvRepackDoc INNER JOIN tblInvRepackDocDT ON tblInvRepackDoc.strRepackDocID = tblInvRepackDocDT.strRepackDocID " & _
                                            "INNER JOIN tblInv ON tblInvRepackDocDT.strPartNumber = tblInv.strPartNumber " & _
                                            "INNER JOIN tblInvRepackDocDTPrj ON tblInvRepackDocDT.strRepackDocID = tblInvRepackDocDTPrj.strRepackDocID AND tblInvRepackDocDT.intLineNo = tblInvRepackDocDTPrj.intLineNo " & _
                                        "WHERE " & _
                                            "(tblInvRepackDoc.dteJournalDate <= @SQAsAt) AND " & _
                                            "(tblInvRepackDocDTPrj.strProjNumber = @SQProjNum) AND " & _
                                            "tblInvRepackDocDT.bitOriginalItem = 0 " & _
                                        "GROUP BY tblInvRepackDocDT.strPartNumber, tblInv.strDesc " & _
                                        "UNION ALL " & _
                                        "SELECT " & _
                                            "12,tblManJobClose.strPartNumber,tblInv.strDesc as strDesc,SUM(tblManJobClose.decManQtyClosed),(ISNULL(SUM(tblManJobClose.decManAmount),0)) " & _
                                        "FROM tblManJobClose INNER JOIN tblInv ON tblManJobClose.strPartNumber = tblInv.strPartNumber " & _
                                            "INNER JOIN tblManJobClosePrj ON tblManJobClose.strJBDocID = tblManJobClosePrj.strJBDocID AND tblManJobClose.lngID = tblManJobClosePrj.lngJBID " & _
                                        "WHERE " & _
                                            "(tblManJobClose.dteJournalDate <= @SQAsAt) AND " & _
                                            "(tblManJobClosePrj.strProjNumber = @SQProjNum) " & _
                                        "GROUP BY tblManJobClose.strPartNumber, tblInv.strDesc " & _
                                        "ORDER BY strPartNumber", cn) With {.CommandTimeout = PL_ReportTimeout}

                ' The project number and as-at date are shared by all twelve branches.
                cm.Parameters.AddWithValue("@SQProjNum", lvItem.Text)
                cm.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                ' The two cash-book line types are what separate branch 4 from branch 5; both read
                ' the same tables.
                cm.Parameters.AddWithValue("@SQPayType", Settings.mEnums.PL_ReceiptPaymentType.Payment)
                cm.Parameters.AddWithValue("@SQRecType", Settings.mEnums.PL_ReceiptPaymentType.Receipt)
                cm.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_JournalEntryModules.None)

                ' Declared inside the project loop, so dr and PrevParentCode restart for each
                ' project. The same code under two projects therefore yields two separate rows.
                Dim PrevParentCode As String = "", dr As DataRow = Nothing, intType As Integer

                ' The query orders by code only, so rows from different branches for one code
                ' arrive next to each other, which the grouping below relies on.
                Using rd As SqlDataReader = cm.ExecuteReader
                    While rd.Read
                        ' A new matrix row starts whenever the code differs, case-insensitively,
                        ' from the previous reader row, so every branch's figures for one code
                        ' land in the same row. The Nothing test forces a row for the first record
                        ' whatever its code. When one code carries different descriptions, the
                        ' first description read is kept.
                        If dr Is Nothing OrElse StrComp(PrevParentCode, rd(1), vbTextCompare) <> 0 Then
                            PrevParentCode = rd(1)
                            dr = ds.tblMatrix.Rows.Add
                            ' Columns 0 and 1 identify the project, and columns 2 and 3 hold the
                            ' code and description.
                            dr(0) = lvItem.Text
                            dr(1) = lvItem.SubItems(1).Text
                            ' Strips control characters (0x00 to 0x1F and 0x7F) from the code and
                            ' description. Both reader values are converted to strings here,
                            ' including numeric GL numbers.
                            dr(2) = System.Text.RegularExpressions.Regex.Replace(rd(1), "[\x00-\x1F\x7F]", "")
                            dr(3) = System.Text.RegularExpressions.Regex.Replace(rd(2), "[\x00-\x1F\x7F]", "")
                            ' Columns 4 to 19 start at zero and form quantity/amount pairs, so
                            ' each branch can add with += whether or not other branches returned
                            ' rows. Columns 10 to 13 are not accumulated but are filled in the
                            ' second pass.
                            dr(4) = 0D
                            dr(5) = 0D
                            dr(6) = 0D
                            dr(7) = 0D
                            dr(8) = 0D
                            dr(9) = 0D
                            dr(10) = 0D
                            dr(11) = 0D
                            dr(12) = 0D
                            dr(13) = 0D
                            dr(14) = 0D
                            dr(15) = 0D
                            dr(16) = 0D
                            dr(17) = 0D
                            dr(18) = 0D
                            dr(19) = 0D
                        End If


                        ' rd(0) is the branch tag produced by the query.
                        intType = rd(0)

                        ' Each tag adds its quantity rd(3) to the even column and its amount rd(4)
                        ' to the odd column of a pair. Branches 3 to 7 share columns 8 and 9, so
                        ' invoice, cash-book and journal figures merge into one total, with
                        ' receipts and credits already negative from the query. Branches 8 and 9
                        ' have their own pairs, while 10, 11 and 12 share 18 and 19.
                        Select Case intType
                            Case 1
                                dr(4) += CDec(rd(3))
                                dr(5) += CDec(rd(4))
                            Case 2
                                dr(6) += CDec(rd(3))
                                dr(7) += CDec(rd(4))
                            Case 3, 4, 5, 6, 7
                                dr(8) += CDec(rd(3))
                                dr(9) += CDec(rd(4))
                            Case 8
                                dr(14) += CDec(rd(3))
                                dr(15) += CDec(rd(4))
                            Case 9
                                dr(16) += CDec(rd(3))
                                dr(17) += CDec(rd(4))
                            Case 10, 11, 12
                                dr(18) += CDec(rd(3)) 'Qty
                                dr(19) += CDec(rd(4)) 'Amt
                        End Select

                    End While

                    rd.Close()

                End Using

            Next

            ' Second pass over every row of all projects; it derives columns 10 to 15 from the
            ' accumulated pairs.
            For Each dr As DataRow In ds.tblMatrix.Rows

                ' Column 10 becomes column 4 minus column 8, and column 11 becomes column 5 minus
                ' column 9, each floored at zero. For example, 10 minus 4 gives 6, while 500 minus
                ' 650 gives 0 rather than -150.
                Dim StockProfit As Decimal = CDec(dr(4)) - CDec(dr(8))
                Dim SeriviceProfit As Decimal = CDec(dr(5)) - CDec(dr(9))
                ' Columns 8 and 9 are read and written back unchanged, so they keep the merged
                ' totals of branches 3 to 7.
                Dim ExpenseAmt As Decimal = dr(8)
                Dim ExpenseQty As Decimal = dr(9)

                If StockProfit < 0 Then StockProfit = 0
                If SeriviceProfit < 0 Then SeriviceProfit = 0

                dr(8) = ExpenseAmt
                dr(9) = ExpenseQty

                dr(10) = StockProfit
                dr(11) = SeriviceProfit

                ' COGAmt sums the rd(3) columns 14, 16 and 18, and COGQty sums the rd(4) columns
                ' 15, 17 and 19. Ticking chkExcludeCOG leaves the branch 9 pair (columns 16 and
                ' 17) out of both sums.
                Dim COGAmt As Decimal = 0

                Dim COGQty As Decimal = 0

                If OptionsForm.chkExcludeCOG.Checked = False Then
                    COGAmt = CDec(dr(14)) + CDec(dr(16)) + CDec(dr(18))
                    COGQty = CDec(dr(15)) + CDec(dr(17)) + CDec(dr(19))
                Else
                    COGAmt = CDec(dr(14)) + CDec(dr(18))
                    COGQty = CDec(dr(15)) + CDec(dr(19))
                End If

                ' Column 12 is column 8 plus COGAmt minus column 4, and column 13 is built the
                ' same way from column 9, COGQty and column 5, each floored at zero. For example,
                ' 4 + (6 - 3) gives 7, while 4 + (6 - 12) gives -2 and is stored as 0.
                Dim COGCalcAmt As Decimal = CDec(dr(8)) + (COGAmt - CDec(dr(4)))
                Dim COGCalcQty As Decimal = CDec(dr(9)) + (COGQty - CDec(dr(5)))

                If COGCalcAmt < 0 Then COGCalcAmt = 0
                If COGCalcQty < 0 Then COGCalcQty = 0

                dr(12) = COGCalcAmt
                dr(13) = COGCalcQty

                ' Columns 14 and 15 are overwritten with the combined totals, so the report sees
                ' the sum instead of the branch 8 figures; columns 16 to 19 keep their separate
                ' values.
                dr(14) = COGAmt
                dr(15) = COGQty

            Next

            ' Checks the dataset's first table. A blank result, including one caused by selecting
            ' no projects, throws here; the Catch below reports it and reopens the options dialog.
            ' Because nothing is merged, the viewer keeps its previous document.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' Rows reach the report by merging into the report's own dataset. The following
            ' assignments set its company name, as-at date, COG flag and footer before the viewer
            ' loads it.
            aReport.DsProjSalesMatrix1.Merge(ds)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.asat.Value = OptionsForm.dtpAsAt.Value
            aReport.chkExcludeCOG.Value = OptionsForm.chkExcludeCOG.Checked
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' After the error is shown, the options dialog reopens so the user can adjust the
            ' selection. Cancelling it then closes the form only if the viewer holds no pages.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' The ConnectionState value is tested as a Boolean, so any state other than Closed
                ' (zero) triggers Close. This closes cn even if it was already open on entry, and
                ' errors from closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The title passed on is the company name and this form's caption joined by " - ". Each email
    ''' handler and its matching export handler make the same call on Viewer1.Document and differ
    ''' only in the third argument: True for email, False for export.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' The Excel call takes an extra Boolean between the string arguments, unlike the PDF and Word
    ''' calls.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Same call as the PDF email handler, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Same call as the Excel email handler, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Same call as the Word email handler, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

End Class
End Namespace
