' Builds a per-project matrix report that totals, for each part number or ledger code, quantities
' and amounts taken from order, invoice, purchase, journal, inventory and job-close tables up to a
' chosen date. Loading the form clicks btnRedo, which shows the options dialog. On OK the dialog
' is kept in OptionsForm, and RefreshForm runs one query per selected project, folds the results
' into rows of a typed dataset, derives totals and hands a new report to Viewer1. Errors in
' RefreshForm reopen the dialog, and cancelling it with nothing shown closes the form. The menu
' handlers pass Viewer1's current document to shared export routines.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjCombMatrix

    ''' <summary>
    ''' Last options dialog accepted with OK. It stays Nothing until then, and RefreshForm treats
    ''' Nothing as a reason to ask again. Reusing it keeps the previous project selection, date and
    ''' checkbox choice when the dialog is reopened.
    ''' </summary>
    Private OptionsForm As frmRptPrjMatrixSet
    ''' <summary>
    ''' Replaced with a fresh report on every refresh that gets past the data stage, then loaded
    ''' into Viewer1; it carries nothing from one refresh to the next.
    ''' </summary>
    Private aReport As arProjCombMatrix

    ''' <summary>
    ''' Disposes the viewer and forces a collection when the form closes; any exception is swallowed
    ''' so cleanup never interrupts the close.
    ''' </summary>
    Private Sub frmRptPrjSalesMatrix_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            'do nothing
        End Try
    End Sub
    ''' <summary>
    ''' Restores MainForm if it is minimized and brings it forward, leaving this form open behind
    ''' it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Reuses the stored dialog when there is one so its earlier settings are shown, otherwise
        ' starts a blank one; a new instance only becomes OptionsForm after OK.
        Dim x As frmRptPrjMatrixSet = If(OptionsForm Is Nothing, New frmRptPrjMatrixSet, OptionsForm)

        If x.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes when no options were ever accepted or the viewer has no
            ' pages, so the report form is not left open and empty; otherwise the current report
            ' stays as it was.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                ' Collects leftovers from the previous report before building a new one; failures
                ' here are ignored because the refresh does not depend on them.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch ex As Exception
            End Try

            ' Stored before RefreshForm runs, because RefreshForm reads every setting from
            ' OptionsForm.
            OptionsForm = x
            RefreshForm()
        End If
    End Sub
    Private Sub frmRptPrjCombMatrix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opening the form goes straight to the options dialog; the report is built only after OK
        ' there.
        btnRedo.PerformClick()
    End Sub
    ''' <summary>
    ''' Rebuilds the report from OptionsForm. Without options it defers to btnRedo, which calls back
    ''' here on OK. Any exception, including the blank-report one, shows an error and reopens the
    ''' dialog, so RefreshForm and btnRedo_Click can call each other repeatedly until the user
    ''' accepts options that produce data or cancels.
    ''' </summary>
    Public Sub RefreshForm()

        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' Opened only when needed; the Finally block closes it again whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arProjCombMatrix
            ' Collects rows from all selected projects; the report receives them in a single merge
            ' after the loop.
            Dim ds As New dsProjCombMatrix

            ' One query per selected project, using the item text as the project number and
            ' SubItems(1) as its title. Rows for every project accumulate in the same table, one
            ' row per project and code.
            For Each lviItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                ' Each UNION ALL branch tags its rows with SeqNo so the loop below can route them:
                ' 1 order and Q-order lines (merged by the outer Z grouping), 2 invoice lines, 3
                ' P-order stock quantities, 4 P-invoice stock quantities, 5 and 6 CB journal lines
                ' of payment and receipt type, 7 and 8 journal debits and credits, 9 adjustments
                ' and 10 issue requisitions with positive quantity, 11 invoice COGS, 12
                ' non-original repack lines, 13 job closes. Every branch filters on journal date
                ' up to @SQAsAt and on @SQProjNum. Ordering by code keeps all sources of one code
                ' adjacent.
                Dim sSQL As String = "SELECT Z.SeqNo, Z.strPartNumber, Z.strPartDesc, ISNULL(SUM(Z.decQty),0), ISNULL(SUM(Z.decLineTotExc),0) " & _
                                    "FROM (SELECT 1 AS SeqNo,tblOrderDocDT.strPartNumber, tblOrderDocDT.strPartDesc, ISNULL(SUM(tblOrderDocDT.decQty),0) AS decQty, ISNULL(SUM(tblOrderDocDT.decLineTotExc),0) AS decLineTotExc " & _
                                        "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                                            "INNER JOIN tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo " & _
                                        "WHERE (tblOrderDoc.dteJournalDate <= @SQAsAt) AND (tblOrderDocDTPrj.strProjNumber = @SQProjNum) AND (tblOrderDoc.intDocType = 2) " & _
                                        "GROUP BY strPartNumber,strPartDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 1 AS SeqNo,tblOrderDocQDT.strPartNumber, tblOrderDocQDT.strPartDesc, ISNULL(SUM(tblOrderDocQDT.decQty),0) AS decQty, ISNULL(SUM(tblOrderDocQDT.decLineTotExc),0) AS decLineTotExc " & _
                                        "FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID " & _
                                            "INNER JOIN tblOrderDocQDTPrj ON tblOrderDocQDT.strOrdDocID = tblOrderDocQDTPrj.strOrdDocID AND tblOrderDocQDT.intLineNo = tblOrderDocQDTPrj.intLineNo " & _
                                        "WHERE (tblOrderDocQ.dteJournalDate <= @SQAsAt) AND (tblOrderDocQDTPrj.strProjNumber = @SQProjNum) " & _
                                        "GROUP BY strPartNumber,strPartDesc) Z " & _
                                    "GROUP BY Z.SeqNo, Z.strPartNumber, Z.strPartDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 2 AS SeqNo,tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, ISNULL(SUM(tblInvoiceDocDT.decQty),0) AS decQty, ISNULL(SUM(tblInvoiceDocDT.decLineTotExc),0) AS decLineTotExc " & _
                                        "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                                            "INNER JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo " & _
                                        "WHERE (tblInvoiceDoc.dteJournalDate <= @SQAsAt) AND (tblInvoiceDocDTPrj.strProjNumber = @SQProjNum) " & _
                                        "GROUP BY strPartNumber,strPartDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 3 AS SeqNo,tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strPartDesc, ISNULL(SUM(tblOrderDocPDT.decStockQty),0) AS decQty, ISNULL(SUM(tblOrderDocPDT.decLineTotExc),0) AS decLineTotExc " & _
                                        "FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                                            "INNER JOIN tblOrderDocPDTPrj ON tblOrderDocPDT.strOrdPDocID = tblOrderDocPDTPrj.strOrdPDocID AND tblOrderDocPDT.intLineNo = tblOrderDocPDTPrj.intLineNo " & _
                                        "WHERE (tblOrderDocP.dteJournalDate <= @SQAsAt) AND (tblOrderDocPDTPrj.strProjNumber = @SQProjNum) AND (tblOrderDocP.intDocType = 2) " & _
                                        "GROUP BY strPartNumber,strPartDesc " & _
                                         "UNION ALL " & _
                                    "SELECT 4 AS SeqNo,tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.strPartDesc, ISNULL(SUM(tblInvoiceDocPDT.decStockQty),0) AS decQty, ISNULL(SUM(tblInvoiceDocPDT.decLineTotExc),0) AS decLineTotExc " & _
                                        "FROM tblInvoiceDocP INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID " & _
                                            "INNER JOIN tblInvoiceDocPDTPrj ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocPDTPrj.strInvPDocID AND tblInvoiceDocPDT.intLineNo = tblInvoiceDocPDTPrj.intLineNo " & _
                                        "WHERE (tblInvoiceDocP.dteJournalDate <= @SQAsAt) AND (tblInvoiceDocPDTPrj.strProjNumber = @SQProjNum) " & _
                                        "GROUP BY strPartNumber,strPartDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 5 AS SeqNo, tblJournalEntryDocCBDT.intGLNumber AS strPartNumber, tblJournalEntryDocCBDT.strDesc, ISNULL(COUNT(tblJournalEntryDocCBDT.intGLNumber),0) AS decQty, ISNULL(SUM(tblJournalEntryDocCBDT.decLineTotExc),0) AS decLineTotExc " & _
                                        "FROM tblJournalEntryDocCB INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " & _
                                            "INNER JOIN tblJournalEntryDocCBDTPrj ON tblJournalEntryDocCBDT.strJEDocID = tblJournalEntryDocCBDTPrj.strJEDocID AND tblJournalEntryDocCBDT.intType = tblJournalEntryDocCBDTPrj.intType AND tblJournalEntryDocCBDT.intGLNumber = tblJournalEntryDocCBDTPrj.intGLNumber AND tblJournalEntryDocCBDT.intLineNo = tblJournalEntryDocCBDTPrj.intLineNo " & _
                                        "WHERE (tblJournalEntryDocCB.dteJournalDate <= @SQAsAt) AND (tblJournalEntryDocCBDTPrj.strProjNumber = @SQProjNum) AND (tblJournalEntryDocCBDT.intType = @SQPayType) " & _
                                        "GROUP BY tblJournalEntryDocCBDT.intGLNumber,tblJournalEntryDocCBDT.strDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 6 AS SeqNo, tblJournalEntryDocCBDT.intGLNumber AS strPartNumber, tblJournalEntryDocCBDT.strDesc, ISNULL(COUNT(tblJournalEntryDocCBDT.intGLNumber),0) AS decQty, (ISNULL(SUM(tblJournalEntryDocCBDT.decLineTotExc),0) * -1) AS decLineTotExc " & _
                                        "FROM tblJournalEntryDocCB INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " & _
                                            "INNER JOIN tblJournalEntryDocCBDTPrj ON tblJournalEntryDocCBDT.strJEDocID = tblJournalEntryDocCBDTPrj.strJEDocID AND tblJournalEntryDocCBDT.intType = tblJournalEntryDocCBDTPrj.intType AND tblJournalEntryDocCBDT.intGLNumber = tblJournalEntryDocCBDTPrj.intGLNumber AND tblJournalEntryDocCBDT.intLineNo = tblJournalEntryDocCBDTPrj.intLineNo " & _
                                        "WHERE (tblJournalEntryDocCB.dteJournalDate <= @SQAsAt) AND (tblJournalEntryDocCBDTPrj.strProjNumber = @SQProjNum) AND (tblJournalEntryDocCBDT.intType = @SQRecType) " & _
                                        "GROUP BY tblJournalEntryDocCBDT.intGLNumber,tblJournalEntryDocCBDT.strDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 7 AS SeqNo, CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.intGLNumber,'') ELSE tblJournalEntryDocDT.strCuVeGeID END AS strPartNumber, CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.strDesc,'') ELSE tblJournalEntryDocDT.strCuVeGeDesc END AS strCuVeGeDesc, ISNULL(COUNT(tblJournalEntryDocDT.strCuVeGeID),0) AS decQty, ISNULL(SUM(tblJournalEntryDocDT.decDebits),0) AS decLineTotExc " & _
                                        "FROM tblJournalEntryDoc INNER JOIN tblJournalEntryDocDT ON tblJournalEntryDoc.strJEDocID = tblJournalEntryDocDT.strJEDocID " & _
                                            "INNER JOIN tblJournalEntryDocDTPrj ON tblJournalEntryDocDT.strJEDocID = tblJournalEntryDocDTPrj.strJEDocID AND CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN tblJournalEntryDocDT.intGLNumber ELSE tblJournalEntryDocDT.strCuVeGeID END = tblJournalEntryDocDTPrj.intGLNumber AND tblJournalEntryDocDT.intLineNo = tblJournalEntryDocDTPrj.intLineNo " & _
                                        "WHERE (tblJournalEntryDoc.dteJournalDate <= @SQAsAt) AND (tblJournalEntryDocDTPrj.strProjNumber = @SQProjNum) AND tblJournalEntryDocDT.decDebits > 0 " & _
                                        "GROUP BY tblJournalEntryDocDT.intModule, tblJournalEntryDocDT.strCuVeGeID, tblJournalEntryDocDT.strCuVeGeDesc, tblJournalEntryDocDT.intGLNumber, tblJournalEntryDocDT.strDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 8 AS SeqNo, CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.intGLNumber,'') ELSE tblJournalEntryDocDT.strCuVeGeID END AS strPartNumber, CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.strDesc,'') ELSE tblJournalEntryDocDT.strCuVeGeDesc END AS strCuVeGeDesc, ISNULL(COUNT(tblJournalEntryDocDT.strCuVeGeID),0) AS decQty, (ISNULL(SUM(tblJournalEntryDocDT.decCredits),0) * -1) AS decLineTotExc " & _
                                        "FROM tblJournalEntryDoc INNER JOIN tblJournalEntryDocDT ON tblJournalEntryDoc.strJEDocID = tblJournalEntryDocDT.strJEDocID " & _
                                            "INNER JOIN tblJournalEntryDocDTPrj ON tblJournalEntryDocDT.strJEDocID = tblJournalEntryDocDTPrj.strJEDocID AND CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN tblJournalEntryDocDT.intGLNumber ELSE tblJournalEntryDocDT.strCuVeGeID END = tblJournalEntryDocDTPrj.intGLNumber AND tblJournalEntryDocDT.intLineNo = tblJournalEntryDocDTPrj.intLineNo " & _
                                        "WHERE (tblJournalEntryDoc.dteJournalDate <= @SQAsAt) AND (tblJournalEntryDocDTPrj.strProjNumber = @SQProjNum) AND tblJournalEntryDocDT.decCredits > 0 " & _
                                        "GROUP BY tblJournalEntryDocDT.intModule, tblJournalEntryDocDT.strCuVeGeID, tblJournalEntryDocDT.strCuVeGeDesc, tblJournalEntryDocDT.intGLNumber, tblJournalEntryDocDT.strDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 9, tblInvAdjDocDT.strPartNumber AS strPartNumber, tblInv.strDesc as strDesc, SUM(tblInvAdjDocDT.decQty),(ISNULL(SUM(tblInvAdjDocDT.decAmount),0)) FROM tblInvAdjDoc INNER JOIN tblInvAdjDocDT ON tblInvAdjDoc.strAdjDocID = tblInvAdjDocDT.strAdjDocID INNER JOIN tblInv ON tblInvAdjDocDT.strPartNumber = tblInv.strPartNumber INNER JOIN tblInvAdjDocDTPrj ON tblInvAdjDocDT.strAdjDocID = tblInvAdjDocDTPrj.strAdjDocID AND tblInvAdjDocDT.intLineNo = tblInvAdjDocDTPrj.intLineNo WHERE (tblInvAdjDoc.dteJournalDate <= @SQAsAt) AND (tblInvAdjDocDTPrj.strProjNumber = @SQProjNum) AND tblInvAdjDocDT.decQty>0 GROUP BY tblInvAdjDocDT.strPartNumber, tblInv.strDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 10, tblInvIssReqDocDT.strPartNumber AS strPartNumber, tblInv.strDesc as strDesc,SUM(tblInvIssReqDocDT.decQty),(ISNULL(SUM(tblInvIssReqDocDT.decAmount),0)) FROM tblInvIssReqDoc INNER JOIN tblInvIssReqDocDT ON tblInvIssReqDoc.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID INNER JOIN tblInv ON tblInvIssReqDocDT.strPartNumber = tblInv.strPartNumber INNER JOIN tblInvIssReqDocDTPrj ON tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDocDTPrj.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTPrj.intLineNo WHERE (tblInvIssReqDoc.dteJournalDate <= @SQAsAt) AND (tblInvIssReqDocDTPrj.strProjNumber = @SQProjNum) AND tblInvIssReqDocDT.decQty>0 GROUP BY tblInvIssReqDocDT.strPartNumber, tblInv.strDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 11 AS SeqNo,tblInvoiceDocDT.strPartNumber,tblInvoiceDocDT.strPartDesc,ISNULL(SUM(tblInvoiceDocDT.decQty),0) AS decQty,ISNULL(SUM(tblInvoiceDocDT.decCOGS),0) AS decCOGS FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID INNER JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo WHERE (tblInvoiceDoc.dteJournalDate <= @SQAsAt) AND (tblInvoiceDocDTPrj.strProjNumber = @SQProjNum) GROUP BY strPartNumber,strPartDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 12, tblInvRepackDocDT.strPartNumber AS strPartNumber, tblInv.strDesc as strDesc, SUM(tblInvRepackDocDT.decQty),(ISNULL(SUM(tblInvRepackDocDT.decAmount),0)) " & _
                                        "FROM tblInvRepackDoc INNER JOIN tblInvRepackDocDT ON tblInvRepackDoc.strRepackDocID = tblInvRepackDocDT.strRepackDocID " & _
                                            "INNER JOIN tblInv ON tblInvRepackDocDT.strPartNumber = tblInv.strPartNumber " & _
                                            "INNER JOIN tblInvRepackDocDTPrj ON tblInvRepackDocDT.strRepackDocID = tblInvRepackDocDTPrj.strRepackDocID AND tblInvRepackDocDT.intLineNo = tblInvRepackDocDTPrj.intLineNo " & _
                                        "WHERE (tblInvRepackDoc.dteJournalDate <= @SQAsAt) AND (tblInvRepackDocDTPrj.strProjNumber = @SQProjNum) AND tblInvRepackDocDT.bitOriginalItem = 0 " & _
                                        "GROUP BY tblInvRepackDocDT.strPartNumber, tblInv.strDesc " & _
                                    "UNION ALL " & _
                                    "SELECT 13,tblManJobClose.strPartNumber,tblInv.strDesc as strDesc,SUM(tblManJobClose.decManQtyClosed),(ISNULL(SUM(tblManJobClose.decManAmount),0)) FROM tblManJobClose INNER JOIN tblInv ON tblManJobClose.strPartNumber = tblInv.strPartNumber INNER JOIN tblManJobClosePrj ON tblManJobClose.strJBDocID = tblManJobClosePrj.strJBDocID AND tblManJobClose.lngID = tblManJobClosePrj.lngJBID WHERE (tblManJobClose.dteJournalDate <= @SQAsAt) AND (tblManJobClosePrj.strProjNumber = @SQProjNum) GROUP BY tblManJobClose.strPartNumber, tblInv.strDesc " & _
                                    "ORDER BY strPartNumber"

                ' For SeqNo 5 to 8 the quantity column is a count of matching lines, not a
                ' quantity. SeqNo 6 and 8 amounts are negated, so they net against 5 and 7 when
                ' all four are summed into the same column pair below. In branches 7 and 8 the
                ' code is the GL number when intModule is not 0, otherwise strCuVeGeID.
                Dim cm As New SqlClient.SqlCommand(sSQL, cn) With {.CommandTimeout = PL_ReportTimeout}

                With cm
                    ' AddWithValue infers the SQL types from the .NET values: text for the
                    ' project, the picker's DateTime for the as-at date, and the enum values for
                    ' the two CB line types that branches 5 and 6 compare with intType.
                    .Parameters.AddWithValue("@SQProjNum", lviItem.Text)
                    .Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    .Parameters.AddWithValue("@SQPayType", mEnums.PL_ReceiptPaymentType.Payment)
                    .Parameters.AddWithValue("@SQRecType", mEnums.PL_ReceiptPaymentType.Receipt)
                    .Parameters.AddWithValue("@SQintModule", mEntEnums.PL_JournalEntryModules.General_Ledger)
                End With

                ' Reset per project, so the first record of each project always starts a new row,
                ' even when its code equals the previous project's last code.
                Dim SegmentCode As String = ""
                Dim rowRpt As DataRow = Nothing
                Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                    While dr.Read
                        ' Starts a new row when the code in column 1 changes, compared
                        ' case-insensitively. Example: records A100 (SeqNo 1), A100 (SeqNo 2),
                        ' B200 (SeqNo 3) give two rows, the first holding both A100 sources. Codes
                        ' that differ only in case share a row, and the title comes from the first
                        ' record of each code.
                        If rowRpt Is Nothing OrElse StrComp(SegmentCode, dr(1), vbTextCompare) <> 0 Then
                            SegmentCode = dr(1)
                            rowRpt = ds.tblMatrix.Rows.Add
                            rowRpt(0) = lviItem.Text         '1 - Project Code
                            rowRpt(1) = lviItem.SubItems(1).Text '2 - Project Title
                            ' Removes ASCII control characters (0 to 31 and 127) from the code and
                            ' title before they reach the report.
                            rowRpt(2) = System.Text.RegularExpressions.Regex.Replace(dr(1), "[\x00-\x1F\x7F]", "")         '3 - Segment Code
                            rowRpt(3) = System.Text.RegularExpressions.Regex.Replace(dr(2), "[\x00-\x1F\x7F]", "")         '4 - Segment Title
                            ' All sixteen numeric columns start at zero so that each += below and
                            ' the derived totals later always work on a number.
                            rowRpt(4) = 0D
                            rowRpt(5) = 0D
                            rowRpt(6) = 0D
                            rowRpt(7) = 0D
                            rowRpt(8) = 0D
                            rowRpt(9) = 0D
                            rowRpt(10) = 0D
                            rowRpt(11) = 0D
                            rowRpt(12) = 0D
                            rowRpt(13) = 0D
                            rowRpt(14) = 0D
                            rowRpt(15) = 0D
                            rowRpt(16) = 0D
                            rowRpt(17) = 0D
                            rowRpt(18) = 0D
                            rowRpt(19) = 0D

                        End If
                        ' Routes each record's quantity (dr(3)) and amount (dr(4)) into the column
                        ' pair for its source: 1 to 4/5, 3 to 6/7, 2 to 8/9, 4 through 8 together
                        ' into 10/11, 9, 12 and 13 into 14/15, 10 into 16/17, 11 into 18/19.
                        ' Columns 12 and 13 are filled after the loop, and an unlisted SeqNo is
                        ' ignored.
                        Select Case CInt(dr(0))
                            Case 1
                                rowRpt(4) += CDec(dr(3))
                                rowRpt(5) += CDec(dr(4))
                            Case 3
                                rowRpt(6) += CDec(dr(3))
                                rowRpt(7) += CDec(dr(4))
                            Case 2
                                rowRpt(8) += CDec(dr(3))
                                rowRpt(9) += CDec(dr(4))
                            Case 4, 5, 6, 7, 8
                                rowRpt(10) += CDec(dr(3))
                                rowRpt(11) += CDec(dr(4))
                            Case 9, 12, 13
                                rowRpt(14) += CDec(dr(3))
                                rowRpt(15) += CDec(dr(4))
                            Case 10
                                rowRpt(16) += CDec(dr(3))
                                rowRpt(17) += CDec(dr(4))
                            Case 11
                                rowRpt(18) += CDec(dr(3))
                                rowRpt(19) += CDec(dr(4))
                        End Select

                    End While
                    dr.Close()
                End Using
            Next

            ' Derives the per-row totals once all projects have been read.
            For Each row As DataRow In ds.tblMatrix.Rows
                Dim dTotExclReturns As Decimal = row(10)
                row(10) = dTotExclReturns
                Dim dTotPurchRet As Decimal = row(11)
                row(11) = dTotPurchRet
                ' Column 12 is the SeqNo 1 amount minus the SeqNo 3 amount; for example 1000 and
                ' 400 give 600.
                row(12) = CDec(row(5)) - CDec(row(7))
                Dim dCOG_Build As Decimal = 0
                Dim dCOG_Disp As Decimal = 0
                ' Folds the 16/17 pair, and the 18/19 pair unless chkExcludeCOG is ticked, into
                ' 14/15. The report's 14/15 values therefore vary with the checkbox, while 16 to
                ' 19 keep their separate values.
                If Not OptionsForm.chkExcludeCOG.Checked Then
                    dCOG_Build = CDec(row(14)) + CDec(row(16)) + CDec(row(18))
                    row(14) = dCOG_Build
                    dCOG_Disp = CDec(row(15)) + CDec(row(17)) + CDec(row(19))
                    row(15) = dCOG_Disp
                Else
                    dCOG_Build = CDec(row(14)) + CDec(row(16))
                    row(14) = dCOG_Build
                    dCOG_Disp = CDec(row(15)) + CDec(row(17))
                    row(15) = dCOG_Disp
                End If
                ' Column 13 takes the SeqNo 2 amount, subtracts the combined 4-to-8 amount and
                ' then the folded column 15. Example: 1500 in column 9, 200 in column 11, and 100,
                ' 50, 300 in columns 15, 17, 19 give 1500 - 200 - 450 = 850, or 1150 with
                ' chkExcludeCOG ticked.
                Dim dGP As Decimal = CDec(row(9)) - CDec(row(11))
                row(13) = dGP - dCOG_Disp
            Next

            ' An empty result is raised as an exception so the Catch below shows it and reopens
            ' the options dialog instead of loading a blank report.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Set Report DataSource
            aReport.DsProjCombMatrix1.Merge(ds)

            'pass parameters to report
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' The report also receives the footer, the checkbox state and the as-at date as text;
            ' CStr formats the date with the current culture.
            aReport.ReportFooter.Value = PL_ReportFooter
            aReport.chkExcludeCOG.Value = OptionsForm.chkExcludeCOG.Checked
            aReport.asat.Value = CStr(OptionsForm.dtpAsAt.Value)

            ' The viewer is loaded only after the data and every parameter have been set.
            Me.Viewer1.LoadDocument(aReport)


        Catch ex As Exception
            ' After the message the options dialog is reopened so the user can change settings;
            ' cancelling it closes this form when the viewer has no pages.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes cn whatever the outcome, including after the error path; a failure to
                ' close is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Email handlers pass True as the third argument and the matching export handlers pass False;
    ''' otherwise each pair is identical. The title joins the company name and the form caption, and
    ''' the document is whatever Viewer1 holds now, so output follows the last refresh.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' The Excel call takes one more Boolean and one more empty string than the PDF and Word calls.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Word counterpart of the email PDF call, with the same title and document.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Same as the email PDF call but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Same as the email Excel call but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Same as the email Word call but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
