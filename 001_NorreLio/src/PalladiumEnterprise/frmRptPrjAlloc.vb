' Builds and shows a project allocation report: one SQL query gathers the document lines allocated
' to projects within a date range, from sales, purchase, workshop, journal, stock and
' manufacturing tables, with optional project, stage and buyer filters. Loading the form clicks
' the redo button, which shows the options dialog, and only an accepted dialog is kept in the
' OptionsForm field that drives RefreshForm. RefreshForm joins one UNION ALL branch per document
' kind, adds a project filter to each branch, and wraps the union in a derived table for the stage
' and buyer filters and the sort. It then copies the rows into a typed dataset and loads a new
' report into the viewer. Any failure, including an empty result, shows the error dialog and
' reopens the options dialog, and the toolbar items export or email whatever the viewer currently
' holds.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mEntEnums

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Control flow loops through the options dialog: Load, a failed refresh and the redo button all go
''' through btnRedo_Click, and only that handler replaces the stored options.
''' </summary>
Public Class frmRptPrjAlloc

    ''' <summary>
    ''' Holds the options dialog whose OK was last accepted, and stays Nothing until the first OK.
    ''' RefreshForm reads the dates, the project, stage and buyer selections and the COGS checkbox
    ''' from this dialog's controls. The same instance is shown again on the next redo, so earlier
    ''' selections are still set.
    ''' </summary>
    Private OptionsForm As frmRptPrjAllocSet
    ''' <summary>
    ''' A new report object is created on every RefreshForm and handed to Viewer1. The export
    ''' handlers read Viewer1.Document, not this field.
    ''' </summary>
    Private aReport As arProjAlloc

    ''' <summary>
    ''' Releases the viewer as the form closes and then forces a collection after pending finalizers
    ''' have run.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose, wait and collect share one Try, so a failure in any of them is ignored and
        ' closing still proceeds.
        Try : Viewer1.Dispose() : GC.WaitForPendingFinalizers() : GC.Collect() : Catch : End Try
    End Sub

    ''' <summary>
    ''' Returns to the main window, restoring it first when it is minimized, because BringToFront
    ''' alone does not restore a minimized window.
    ''' </summary>
    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' This is the single place where options are chosen and accepted; it is reached from the
    ''' button itself, from Load and from the Catch in RefreshForm.
    ''' </summary>
    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click
        ' The local variable shadows the field. The first time, a new dialog is created; after
        ' that, the stored dialog is reused so its previous dates and list selections reappear.
        Dim OptionsForm As frmRptPrjAllocSet : If Me.OptionsForm Is Nothing Then OptionsForm = New frmRptPrjAllocSet Else OptionsForm = Me.OptionsForm
        ' On any result other than OK, the earlier report and options are left untouched. On OK,
        ' the dialog becomes the stored options and the report is rebuilt.
        If OptionsForm.ShowDialog(Me) <> DialogResult.OK Then
            ' The form closes when no options were ever accepted or the viewer holds no pages, so
            ' the form does not stay open without a report. Or does not short-circuit, so
            ' Viewer1.Document.Pages is read even on the first cancel. After a failed refresh the
            ' field is already set, so only the page count decides here.
            If Me.OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close() : Exit Sub
        Else
            ' Collects leftovers of the previous report before the next one is built; any error
            ' from this is ignored.
            Try : GC.WaitForPendingFinalizers() : GC.Collect() : Catch : End Try
            ' The dialog is stored only after OK, which is why a cancelled first dialog leaves the
            ' field Nothing and makes the form close.
            Me.OptionsForm = OptionsForm
            Me.RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Opening the form goes straight to the options dialog; no query runs until the user presses
    ''' OK.
    ''' </summary>
    Private Sub frmRptPrjAlloc_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        btnRedo.PerformClick()
    End Sub

    ''' <summary>
    ''' Builds the SQL text and its parameters from the stored options, runs it once, copies the
    ''' rows into a new dsProjAlloc and loads a fresh arProjAlloc into Viewer1. Every branch of the
    ''' union must return the same thirteen columns in the same order. The first branch supplies the
    ''' result's column names, so a later branch's own names, such as strInvDocID, are ignored, and
    ''' the ORDER BY and outer filters use the first branch's names.
    ''' </summary>
    Public Sub RefreshForm()
        ' Without stored options there is nothing to filter on, so the options dialog is shown
        ' instead; its handler calls back here after OK.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub
        ' Every error, including the empty-result exception thrown after reading, goes to the
        ' Catch, which reports it and reopens the options dialog. The Finally closes the
        ' connection in every case.
        Try
            ' The connection is opened only when it is not already open; the Finally closes it
            ' again after the single reader is done.
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Initialise report object... 
            aReport = New arProjAlloc
            ' A fresh dataset is created on each refresh, so rows from an earlier run cannot mix
            ' with this run's rows before the merge into the report.
            Dim dsReport As New dsProjAlloc
            Dim cmd As SqlCommand = New SqlCommand
            ' The query timeout comes from the shared report setting instead of the SqlCommand
            ' default of 30 seconds.
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmd.Connection = mSystemVariables.cn
            ' The outer SELECT * FROM ( ... ) Z holds every document kind as a branch, so the
            ' stage and buyer filters and the sort added at the end apply once to the combined
            ' rows. This first branch covers sales orders and quotations. Its CASE maps intDocType
            ' 1 to '02' and 2 to '01', so quotations sort ahead of orders, and any other type
            ' becomes 'Unknown'. Zero-padded prefixes keep a text sort of DOCTYPE in numeric
            ' order: '05' before '13' before '21'. ProjName is a correlated lookup in tblProjects,
            ' not a join.
            cmd.CommandText = "SELECT * FROM (" & _
                                "SELECT tblOrderDocDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblOrderDocDTPrj.strProjNumber) " & _
                                "AS ProjName,CASE tblOrderDoc.intDocType WHEN 1 THEN '02 - Sales Orders' WHEN 2 THEN '01 - Quotations (Tenders / Change Orders)' " & _
                                "ELSE 'Unknown' END AS DOCTYPE, tblOrderDoc.strOrdDocID, tblOrderDoc.dteJournalDate, tblOrderDoc.bitCleared, tblOrderDocDT.strPartNumber," & _
                                "tblOrderDocDT.strPartDesc, tblOrderDocDT.decQty, tblOrderDocDT.decPriceEaExc, tblOrderDocDT.decLineTotExc, tblOrderDocDTPrj.strStage, " & _
                                "'--None--' AS Buyer FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID INNER JOIN " & _
                                "tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = " & _
                                "tblOrderDocDTPrj.intLineNo WHERE (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' When specific projects are chosen, each branch gets its own OR list of parameters.
            ' Each branch uses a different prefix (SQ, SQ1, SQ2, SQ13, SQ25, SQ3 and so on), so no
            ' parameter name repeats in the command. item.Index, the item's position in lvwNames,
            ' keeps names unique within a branch: item 2 becomes @SQPrjNumber2 here and
            ' @SQ1PrjNumber2 in the invoice branch. @SQ1PrjNumber3 cannot collide with
            ' @SQ13PrjNumber0, because the digits come before PrjNumber.
            If Not OptionsForm.optAll.Checked Then
                ' The bracket keeps the OR list together under AND precedence, giving 'date
                ' BETWEEN ... AND (p = a OR p = b)' rather than letting an OR escape the date
                ' condition.
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' Each term ends in ' OR ', so the built list always has one extra connector,
                    ' which the trim below removes.
                    cmd.CommandText &= "tblOrderDocDTPrj.strProjNumber = @SQPrjNumber" & item.Index & " OR "
                    ' Project numbers go in as parameter values, never into the SQL text.
                    ' AddWithValue infers the parameter type from item.Text, which is a String.
                    cmd.Parameters.AddWithValue("@SQPrjNumber" & item.Index, item.Text)
                Next
                ' Mid is 1-based, and keeping Len - 4 characters drops the trailing ' OR ' before
                ' the bracket is closed. With items 0 and 3 selected, the clause ends '... =
                ' @SQPrjNumber0 OR tblOrderDocDTPrj.strProjNumber = @SQPrjNumber3)'. The trim
                ' assumes the loop added at least one term.
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD INVOICES ####################################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblInvoiceDocDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = " & _
                                "tblInvoiceDocDTPrj.strProjNumber) AS ProjName, '03 - Sales Invoices (Claims)' AS DOCTYPE, tblInvoiceDoc.strInvDocID, " & _
                                "tblInvoiceDoc.dteJournalDate, 0, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, tblInvoiceDocDT.decQty, " & _
                                "tblInvoiceDocDT.decPriceEaExc, tblInvoiceDocDT.decLineTotExc, tblInvoiceDocDTPrj.strStage, '--None--' AS Buyer " & _
                                "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID INNER JOIN " & _
                                "tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = " & _
                                "tblInvoiceDocDTPrj.intLineNo WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Sales invoices have no cleared flag in the query, so the branch supplies 0, and
            ' strInvDocID lands in the strOrdDocID column of the result. Its project filter uses
            ' the SQ1 prefix.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblInvoiceDocDTPrj.strProjNumber = @SQ1PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ1PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD COGS ########################################################################################
            '####################################################################################################################################################################
            If Not OptionsForm.chkExcludeCOG.Checked Then
                ' Cost of goods sold rows reuse the sales invoice lines. When they are included,
                ' each allocated invoice line appears twice: once at selling price under '03' and
                ' once at cost under '04'. The unit cost is decCOGS / decQty, for example 150 / 3
                ' = 50. A line with a zero quantity shows a unit cost of 0. The requisition label
                ' also starts with '04', and sorting
                ' on the full text puts 'Cost of Goods Sold' first.
                cmd.CommandText &= " UNION ALL SELECT tblInvoiceDocDTPrj.strProjNumber,(SELECT strProjName FROM tblProjects WHERE strProjNumber = " & _
                                    "tblInvoiceDocDTPrj.strProjNumber) AS ProjName,'04 - Cost of Goods Sold' AS DOCTYPE,tblInvoiceDoc.strInvDocID,tblInvoiceDoc.dteJournalDate,0,tblInvoiceDocDT.strPartNumber," & _
                                    "tblInvoiceDocDT.strPartDesc,tblInvoiceDocDT.decQty,CASE WHEN tblInvoiceDocDT.decQty = 0 THEN 0 ELSE tblInvoiceDocDT.decCOGS/tblInvoiceDocDT.decQty END,tblInvoiceDocDT.decCOGS, tblInvoiceDocDTPrj.strStage, '--None--' AS Buyer " & _
                                    "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID INNER JOIN " & _
                                    "tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = " & _
                                    "tblInvoiceDocDTPrj.intLineNo WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
                ' This filter sits inside the COGS option, so when chkExcludeCOG is ticked neither
                ' the branch nor any SQ2 parameter is added.
                If Not OptionsForm.optAll.Checked Then
                    cmd.CommandText &= " AND ("
                    For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        cmd.CommandText &= "tblInvoiceDocDTPrj.strProjNumber = @SQ2PrjNumber" & item.Index & " OR "
                        cmd.Parameters.AddWithValue("@SQ2PrjNumber" & item.Index, item.Text)
                    Next
                    ' The same trim applies as in every project list: the last ' OR ' is removed
                    ' and the bracket is closed.
                    cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
                End If
            End If
            '####################################################################################################################################################################
            '################################################################## ADD PURCHASE ORDERS #############################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblOrderDocPDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = " & _
                                "tblOrderDocPDTPrj.strProjNumber) AS ProjName, CASE tblOrderDocP.intDocType WHEN 1 THEN '05 - Purchase Orders' WHEN 2 THEN '04 " & _
                                "- Requisitions (Tender Budgeted Costs)' ELSE 'Unknown' END AS DOCTYPE, tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, " & _
                                "tblOrderDocP.bitCleared, tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strPartDesc, tblOrderDocPDT.decStockQty, tblOrderDocPDT.decPriceEaExc, " & _
                                "tblOrderDocPDT.decLineTotExc, tblOrderDocPDTPrj.strStage, strBuyerName AS Buyer FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID " & _
                                "= tblOrderDocPDT.strOrdPDocID INNER JOIN tblOrderDocPDTPrj ON tblOrderDocPDT.strOrdPDocID = tblOrderDocPDTPrj.strOrdPDocID AND tblOrderDocPDT.intLineNo = " & _
                                "tblOrderDocPDTPrj.intLineNo WHERE (tblOrderDocP.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Purchase orders and requisitions share tblOrderDocP: intDocType 1 is labelled '05 -
            ' Purchase Orders' and 2 '04 - Requisitions'. Quantity comes from decStockQty. This
            ' branch and the purchase invoice branch are the only ones that fill Buyer from
            ' strBuyerName. Filter prefix SQ13.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblOrderDocPDTPrj.strProjNumber = @SQ13PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ13PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD WORKSHOP DOCUMENTS ##########################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblWSOrderDocDTPrj.strProjNumber, " & _
                                "( SELECT strProjName FROM tblProjects WHERE strProjNumber = tblWSOrderDocDTPrj.strProjNumber ) AS ProjName, " & _
                                "CASE tblWSProcessDoc.DocType " & _
                                "WHEN 1 THEN ' 01 - Quotations(Tenders / Change Orders) ' " & _
                                "WHEN 2 THEN ' 02 - Sales Orders ' ELSE ' UNKNOWN ' END AS DOCTYPE, tblWSProcessDoc.ProcessDocID, " & _
                                "tblWSProcessDoc.DocumentDate, " & _
                                "tblWSProcessDoc.Cleared, tblWSProcessDocDT.PartNumber, tblWSProcessDocDT.PartDesc, " & _
                                "CASE tblWSProcessDoc.DocType " & _
                                "WHEN 1 THEN tblWSProcessDocDT.QuotedQty " & _
                                "WHEN 2 THEN tblWSProcessDocDT.JobQty " & _
                                "END AS decQty, " & _
                                "tblWSProcessDocDT.PriceEaExc, tblWSProcessDocDT.LineTotExc, " & _
                                "tblWSOrderDocDTPrj.strStage, " & _
                                "' --None-- ' AS Buyer FROM tblWSProcessDoc " & _
                                "INNER JOIN tblWSProcessDocDT ON tblWSProcessDoc.ProcessDocID = tblWSProcessDocDT.ProcessDocID " & _
                                "INNER JOIN tblWSOrderDocDTPrj ON tblWSProcessDocDT.ProcessDocID = tblWSOrderDocDTPrj.strOrdDocID AND tblWSProcessDocDT.[LineNo] = tblWSOrderDocDTPrj.intLineNo " & _
                                "WHERE ( tblWSProcessDoc.DocumentDate BETWEEN @SQStart AND @SQFinish )"
            ' Workshop process documents are joined to allocation rows in tblWSOrderDocDTPrj by
            ' matching ProcessDocID to strOrdDocID and LineNo to intLineNo. LineNo is bracketed
            ' because LINENO is a reserved word in T-SQL. The date tested is DocumentDate, and
            ' quantity follows the document type: QuotedQty for type 1 and JobQty for type 2.
            ' Filter prefix SQ25.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblWSOrderDocDTPrj.strProjNumber = @SQ25PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ25PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD GOODS RECEIVED VOUCHERS #####################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblOrderDocPGDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblOrderDocPGDTPrj.strProjNumber) " & _
                                "AS ProjName, '06 - Goods Received Vouchers (GRV)' AS DOCTYPE, tblOrderDocPG.strOrdPGDocID, tblOrderDocPG.dteJournalDate, " & _
                                "tblOrderDocPG.bitCleared, tblOrderDocPGDT.strPartNumber, tblOrderDocPGDT.strPartDesc, tblOrderDocPGDT.decStockQty, " & _
                                "tblOrderDocPGDT.decPriceEaExc, tblOrderDocPGDT.decLineTotExc, tblOrderDocPGDTPrj.strStage, '--None--' AS Buyer " & _
                                "FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID " & _
                                "INNER JOIN tblOrderDocPGDTPrj ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTPrj.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTPrj.intLineNo " & _
                                "WHERE (tblOrderDocPG.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Goods received vouchers use decStockQty, like the purchase orders, and keep their
            ' own bitCleared. Filter prefix SQ3.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblOrderDocPGDTPrj.strProjNumber = @SQ3PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ3PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD PURCHASE INVOICES ###########################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblInvoiceDocPDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = " & _
                                "tblInvoiceDocPDTPrj.strProjNumber) AS ProjName, '07 - Purchase Invoices (Expenses)' AS DOCTYPE, tblInvoiceDocP.strInvPDocID, " & _
                                "tblInvoiceDocP.dteJournalDate, 0, tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.strPartDesc, tblInvoiceDocPDT.decStockQty, " & _
                                "tblInvoiceDocPDT.decPriceEaExc, tblInvoiceDocPDT.decLineTotExc, tblInvoiceDocPDTPrj.strStage, strBuyerName AS Buyer " & _
                                "FROM tblInvoiceDocP INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID INNER JOIN " & _
                                "tblInvoiceDocPDTPrj ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocPDTPrj.strInvPDocID AND tblInvoiceDocPDT.intLineNo = " & _
                                "tblInvoiceDocPDTPrj.intLineNo WHERE (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Purchase invoices supply 0 for the cleared flag and take Buyer from strBuyerName, so
            ' a buyer filter can match them by name. Filter prefix SQ4.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblInvoiceDocPDTPrj.strProjNumber = @SQ4PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ4PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD QUICK QUOTES ################################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblOrderDocQDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblOrderDocQDTPrj.strProjNumber) " & _
                                "AS ProjName, '08 - Freehand Quotes (Tenders / Change Orders)' AS DOCTYPE, tblOrderDocQ.strOrdDocID, tblOrderDocQ.dteJournalDate, " & _
                                "tblOrderDocQ.bitCleared, tblOrderDocQDT.strPartNumber,tblOrderDocQDT.strPartDesc, tblOrderDocQDT.decQty, tblOrderDocQDT.decPriceEaExc, " & _
                                "tblOrderDocQDT.decLineTotExc, tblOrderDocQDTPrj.strStage , '--None--' AS Buyer FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = " & _
                                "tblOrderDocQDT.strOrdDocID INNER JOIN tblOrderDocQDTPrj ON tblOrderDocQDT.strOrdDocID = tblOrderDocQDTPrj.strOrdDocID AND tblOrderDocQDT.intLineNo = " & _
                                "tblOrderDocQDTPrj.intLineNo WHERE (tblOrderDocQ.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Freehand quotes come from tblOrderDocQ and form the '08' group, with stored
            ' quantity, price and total. Filter prefix SQ5.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblOrderDocQDTPrj.strProjNumber = @SQ5PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ5PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD PAYMENTS ####################################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT dbo.tblJournalEntryDocCBDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = dbo.tblJournalEntryDocCBDTPrj.strProjNumber) " & _
                                "AS ProjName, '09 - Payment Journal' AS DOCTYPE, tblJournalEntryDocCB.strJEDocID AS strOrdDocID, tblJournalEntryDocCB.dteJournalDate, " & _
                                "0 AS bitCleared, tblJournalEntryDocCBDT.intGLNumber AS strPartNumber,tblJournalEntryDocCBDT.strDesc AS strPartDesc, 1 AS decQty, " & _
                                "tblJournalEntryDocCBDT.decLineTotExc AS decPriceEaExc, tblJournalEntryDocCBDT.decLineTotExc, tblJournalEntryDocCBDTPrj.strStage, '--None--' AS Buyer " & _
                                "FROM tblJournalEntryDocCB INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " & _
                                "INNER JOIN tblJournalEntryDocCBDTPrj ON tblJournalEntryDocCBDT.strJEDocID = tblJournalEntryDocCBDTPrj.strJEDocID AND tblJournalEntryDocCBDT.intType = " & _
                                "tblJournalEntryDocCBDTPrj.intType AND tblJournalEntryDocCBDT.intGLNumber = tblJournalEntryDocCBDTPrj.intGLNumber AND tblJournalEntryDocCBDT.intLineNo = " & _
                                "tblJournalEntryDocCBDTPrj.intLineNo WHERE (tblJournalEntryDocCB.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (tblJournalEntryDocCBDT.intType = @SQPayType)"
            ' Payment lines come from the cash book journal tables, restricted to intType =
            ' @SQPayType. The allocation join matches document, type, GL number and line. The GL
            ' number fills the part-number column and the line description fills the
            ' part-description column. Quantity is 1 and the unit price equals the line total, so
            ' a payment of 500 shows 1, 500 and 500. Filter prefix SQ6.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "dbo.tblJournalEntryDocCBDTPrj.strProjNumber = @SQ6PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ6PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD RECEIPTS ####################################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT dbo.tblJournalEntryDocCBDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = dbo.tblJournalEntryDocCBDTPrj.strProjNumber) " & _
                                "AS ProjName, '10 - Receipt Journal' AS DOCTYPE, tblJournalEntryDocCB.strJEDocID AS strOrdDocID, tblJournalEntryDocCB.dteJournalDate, " & _
                                "0 AS bitCleared, tblJournalEntryDocCBDT.intGLNumber AS strPartNumber,tblJournalEntryDocCBDT.strDesc AS strPartDesc, -1 AS decQty, " & _
                                "tblJournalEntryDocCBDT.decLineTotExc AS decPriceEaExc, (tblJournalEntryDocCBDT.decLineTotExc * -1) AS decLineTotExc, tblJournalEntryDocCBDTPrj.strStage, '--None--' AS Buyer " & _
                                "FROM tblJournalEntryDocCB INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " & _
                                "INNER JOIN tblJournalEntryDocCBDTPrj ON tblJournalEntryDocCBDT.strJEDocID = tblJournalEntryDocCBDTPrj.strJEDocID AND tblJournalEntryDocCBDT.intType = " & _
                                "tblJournalEntryDocCBDTPrj.intType AND tblJournalEntryDocCBDT.intGLNumber = tblJournalEntryDocCBDTPrj.intGLNumber AND tblJournalEntryDocCBDT.intLineNo = " & _
                                "tblJournalEntryDocCBDTPrj.intLineNo WHERE (tblJournalEntryDocCB.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (tblJournalEntryDocCBDT.intType = @SQRecType)"
            ' Receipts read the same tables with intType = @SQRecType and are turned negative.
            ' Quantity is -1, the unit price is the stored total, and the line total is the stored
            ' total times -1, so a receipt of 500 shows -1, 500 and -500. Filter prefix SQ7.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "dbo.tblJournalEntryDocCBDTPrj.strProjNumber = @SQ7PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ7PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD JOURNAL ENTRIES #############################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT dbo.tblJournalEntryDocDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = dbo.tblJournalEntryDocDTPrj.strProjNumber) " & _
                                "AS ProjName, '13 - Journal Entry' AS DOCTYPE, tblJournalEntryDoc.strJEDocID AS strOrdDocID, tblJournalEntryDoc.dteJournalDate, " & _
                                "0 AS bitCleared, CASE WHEN tblJournalEntryDocDT.intModule <> @SQintModule THEN ISNULL(tblJournalEntryDocDT.intGLNumber,'') ELSE tblJournalEntryDocDT.strCuVeGeID END " & _
                                "AS strPartNumber, CASE WHEN tblJournalEntryDocDT.intModule <> @SQintModule THEN ISNULL(tblJournalEntryDocDT.strDesc,'') ELSE tblJournalEntryDocDT.strCuVeGeDesc END, " & _
                                "CASE WHEN tblJournalEntryDocDT.decDebits > 0 THEN 1 ELSE -1 END AS decQty, CASE WHEN tblJournalEntryDocDT.decDebits > 0 THEN tblJournalEntryDocDT.decDebits " & _
                                "ELSE (tblJournalEntryDocDT.decCredits * -1) END AS decPriceEaExc, CASE WHEN tblJournalEntryDocDT.decDebits > 0 THEN tblJournalEntryDocDT.decDebits " & _
                                "ELSE (tblJournalEntryDocDT.decCredits * -1) END AS decLineTotExc, tblJournalEntryDocDTPrj.strStage , '--None--' AS Buyer FROM tblJournalEntryDoc INNER JOIN " & _
                                "tblJournalEntryDocDT ON tblJournalEntryDoc.strJEDocID = tblJournalEntryDocDT.strJEDocID INNER JOIN tblJournalEntryDocDTPrj ON tblJournalEntryDocDT.strJEDocID = " & _
                                "tblJournalEntryDocDTPrj.strJEDocID AND CASE WHEN tblJournalEntryDocDT.intModule <> @SQintModule THEN tblJournalEntryDocDT.intGLNumber ELSE tblJournalEntryDocDT.strCuVeGeID END " & _
                                "= tblJournalEntryDocDTPrj.intGLNumber AND tblJournalEntryDocDT.intLineNo = tblJournalEntryDocDTPrj.intLineNo WHERE (tblJournalEntryDoc.dteJournalDate BETWEEN " & _
                                "@SQStart AND @SQFinish)"
            ' General journal lines choose their identifying columns by module. When intModule
            ' differs from @SQintModule, the GL number and description are used; otherwise
            ' strCuVeGeID and strCuVeGeDesc are used, and the same CASE picks the value matched
            ' against the allocation row's intGLNumber. A debit above zero gives quantity 1 and
            ' the debit amount. Any other line gives quantity -1 with the credit negated for both
            ' price and total, so a 200 credit becomes -1, -200, -200. Filter prefix SQ8.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "dbo.tblJournalEntryDocDTPrj.strProjNumber = @SQ8PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ8PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD DELIVERY ADVICES ############################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblOrderDocDADTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblOrderDocDADTPrj.strProjNumber) AS ProjName, " & _
                                "'14 - Delivery Advice' AS DOCTYPE, tblOrderDocDA.strOrdDADocID, tblOrderDocDA.dteJournalDate, tblOrderDocDA.bitCleared, tblOrderDocDADT.strPartNumber,tblOrderDocDADT.strPartDesc, " & _
                                "tblOrderDocDADT.decQty, tblOrderDocDADT.decPriceEaExc, tblOrderDocDADT.decLineTotExc, tblOrderDocDADTPrj.strStage, '--None--' AS Buyer " & _
                                "FROM tblOrderDocDA INNER JOIN tblOrderDocDADT ON tblOrderDocDA.strOrdDADocID = tblOrderDocDADT.strOrdDADocID INNER JOIN tblOrderDocDADTPrj ON " & _
                                "tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTPrj.strOrdDADocID AND tblOrderDocDADT.intLineNo = tblOrderDocDADTPrj.intLineNo " & _
                                "WHERE (tblOrderDocDA.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Delivery advices copy quantity, price and total as stored and keep their bitCleared
            ' flag. Filter prefix SQ14.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblOrderDocDADTPrj.strProjNumber = @SQ14PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ14PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD STOCK ADJUSTMENT ############################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblInvAdjDocDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblInvAdjDocDTPrj.strProjNumber) AS ProjName, " & _
                                "'15 - Stock Adjustment' AS DOCTYPE, tblInvAdjDoc.strAdjDocID, tblInvAdjDoc.dteJournalDate, 0, tblInvAdjDocDT.strPartNumber, strDesc As strPartDesc, tblInvAdjDocDT.decQty, " & _
                                "tblInvAdjDocDT.decUnitCost, tblInvAdjDocDT.decQty * tblInvAdjDocDT.decUnitCost, tblInvAdjDocDTPrj.strStage, '--None--' AS Buyer " & _
                                "FROM tblInvAdjDoc INNER JOIN tblInvAdjDocDT ON tblInvAdjDoc.strAdjDocID = tblInvAdjDocDT.strAdjDocID INNER JOIN tblInvAdjDocDTPrj ON " & _
                                "tblInvAdjDocDT.strAdjDocID = tblInvAdjDocDTPrj.strAdjDocID AND " & _
                                "tblInvAdjDocDT.intLineNo = tblInvAdjDocDTPrj.intLineNo LEFT JOIN tblInv ON tblInvAdjDocDT.strPartNumber = tblInv.strPartNumber " & _
                                "WHERE (tblInvAdjDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Stock adjustments store a unit cost, so the price is decUnitCost and the total is
            ' computed as quantity times unit cost, for example 4 x 12.50 = 50. The description
            ' comes from tblInv through a LEFT JOIN, so a part missing from tblInv still yields
            ' its row, with a NULL description. Filter prefix SQ9.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblInvAdjDocDTPrj.strProjNumber = @SQ9PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ9PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD STOCK ISSUES ################################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblInvIssReqDocDTPrj.strProjNumber," & _
                                "(SELECT strProjName FROM tblProjects WHERE strProjNumber = tblInvIssReqDocDTPrj.strProjNumber) " & _
                                "AS ProjName, '16 - Stock Issue' AS DOCTYPE, tblInvIssReqDoc.strInvIssReqDocID, tblInvIssReqDoc.dteJournalDate, 0, tblInvIssReqDocDT.strPartNumber," & _
                                "strDesc As strPartDesc, tblInvIssReqDocDT.decQty, tblInvIssReqDocDT.decUnitCost, (tblInvIssReqDocDT.decQty * tblInvIssReqDocDT.decUnitCost), tblInvIssReqDocDTPrj.strStage, " & _
                                "'--None--' AS Buyer " & _
                                "FROM tblInvIssReqDoc INNER JOIN tblInvIssReqDocDT ON tblInvIssReqDoc.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID INNER JOIN " & _
                                "tblInvIssReqDocDTPrj ON tblInvIssReqDocDT.strInvIssReqDocID  = tblInvIssReqDocDTPrj.strInvIssReqDocID AND " & _
                                "tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTPrj.intLineNo LEFT JOIN tblInv ON " & _
                                "tblInvIssReqDocDT.strPartNumber = tblInv.strPartNumber WHERE (tblInvIssReqDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Stock issues follow the stock adjustment pattern: the total is computed as quantity
            ' times unit cost, and the description comes from tblInv by LEFT JOIN. Filter prefix
            ' SQ10.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblInvIssReqDocDTPrj.strProjNumber = @SQ10PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ10PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD STOCK REPACK ################################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblInvRepackDocDTPrj.strProjNumber," & _
                                "(SELECT strProjName FROM tblProjects WHERE strProjNumber = tblInvRepackDocDTPrj.strProjNumber) " & _
                                "AS ProjName, '17 - Stock Repack' AS DOCTYPE, tblInvRepackDoc.strRepackDocID, tblInvRepackDoc.dteJournalDate, 0, tblInvRepackDocDT.strPartNumber," & _
                                "strDesc As strPartDesc, tblInvRepackDocDT.decQty, tblInvRepackDocDT.decUnitCost, (tblInvRepackDocDT.decQty * tblInvRepackDocDT.decUnitCost), tblInvRepackDocDTPrj.strStage, " & _
                                "'--None--' AS Buyer " & _
                                "FROM tblInvRepackDoc INNER JOIN tblInvRepackDocDT ON tblInvRepackDoc.strRepackDocID = tblInvRepackDocDT.strRepackDocID INNER JOIN " & _
                                "tblInvRepackDocDTPrj ON tblInvRepackDocDT.strRepackDocID  = tblInvRepackDocDTPrj.strRepackDocID AND " & _
                                "tblInvRepackDocDT.intLineNo = tblInvRepackDocDTPrj.intLineNo LEFT JOIN tblInv ON " & _
                                "tblInvRepackDocDT.strPartNumber = tblInv.strPartNumber WHERE (tblInvRepackDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Repack documents follow the same computed-total and LEFT JOIN pattern, under label
            ' '17'. Filter prefix SQ11.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblInvRepackDocDTPrj.strProjNumber = @SQ11PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ11PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD STOCK REQUISITION ###########################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblInvIntReqDocDTPrj.strProjNumber," & _
                                "(SELECT strProjName FROM tblProjects WHERE strProjNumber = tblInvIntReqDocDTPrj.strProjNumber) " & _
                                "AS ProjName, '18 - Stock Requisition' AS DOCTYPE, tblInvIntReqDoc.strInvIntReqDocID, tblInvIntReqDoc.dteJournalDate, 0, tblInvIntReqDocDT.strPartNumber," & _
                                "strDesc As strPartDesc, tblInvIntReqDocDT.decQty, tblInvIntReqDocDT.decUnitCost, (tblInvIntReqDocDT.decQty * tblInvIntReqDocDT.decUnitCost), tblInvIntReqDocDTPrj.strStage, " & _
                                "'--None--' AS Buyer " & _
                                "FROM tblInvIntReqDoc INNER JOIN tblInvIntReqDocDT ON tblInvIntReqDoc.strInvIntReqDocID = tblInvIntReqDocDT.strInvIntReqDocID INNER JOIN " & _
                                "tblInvIntReqDocDTPrj ON tblInvIntReqDocDT.strInvIntReqDocID  = tblInvIntReqDocDTPrj.strInvIntReqDocID AND " & _
                                "tblInvIntReqDocDT.intLineNo = tblInvIntReqDocDTPrj.intLineNo LEFT JOIN tblInv ON " & _
                                "tblInvIntReqDocDT.strPartNumber = tblInv.strPartNumber WHERE (tblInvIntReqDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Internal requisitions follow the same pattern, under label '18'. Filter prefix SQ12.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblInvIntReqDocDTPrj.strProjNumber = @SQ12PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ12PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD PROCESS JOB #################################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManJobPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManJobPrj.strProjNumber) AS ProjName, " & _
                                "'19 - Process Job' AS DOCTYPE, tblManJobByProd.strJBDocID, tblManJob.dteJournalDate, 0, tblManJobByProd.strPartNumber, tblManJobByProd.strDesc As strPartDesc, " & _
                                "tblManJobByProd.decManQty AS decQty, ROUND((MA.decManAmount / tblManJobByProd.decManQty) / MC.intProdCount, 4), ROUND(MA.decManAmount / MC.intProdCount, 2), tblManJobPrj.strStage, " & _
                                "'--None--' AS Buyer FROM tblManJob INNER JOIN tblManJobByProd ON tblManJob.strJBDocID = tblManJobByProd.strJBDocID INNER JOIN tblManJobPrj ON " & _
                                "tblManJobByProd.strJBDocID = tblManJobPrj.strJBDocID AND tblManJobByProd.strPartNumber = tblManJobPrj.strPartNumber AND tblManJobPrj.intType = @TypeBOM " & _
                                "INNER JOIN (SELECT T1.strJBDocID, SUM(T1.decManAmount) AS decManAmount FROM (SELECT tblManJob.strJBDocID, tblManJobCompInv.decManAmount FROM tblManJob " & _
                                "INNER JOIN tblManJobCompInv ON tblManJob.strJBDocID = tblManJobCompInv.strJBDocID WHERE " & _
                                "(tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish) UNION ALL SELECT tblManJob.strJBDocID, tblManJobCompLab.decManAmount FROM tblManJob " & _
                                "INNER JOIN tblManJobCompLab ON tblManJob.strJBDocID = tblManJobCompLab.strJBDocID WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish) UNION ALL " & _
                                "SELECT tblManJob.strJBDocID, tblManJobCompMach.decManAmount FROM tblManJob INNER JOIN tblManJobCompMach ON tblManJob.strJBDocID = tblManJobCompMach.strJBDocID " & _
                                "WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish) UNION ALL SELECT tblManJob.strJBDocID, tblManJobCompOverhead.decManAmount FROM tblManJob " & _
                                "INNER JOIN tblManJobCompOverhead ON tblManJob.strJBDocID = tblManJobCompOverhead.strJBDocID WHERE " & _
                                "(tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)) T1 GROUP BY T1.strJBDocID) MA ON tblManJob.strJBDocID = MA.strJBDocID INNER JOIN " & _
                                "(SELECT tblManJob.strJBDocID, COUNT(tblManJobByProd.strPartNumber) AS intProdCount FROM tblManJob INNER JOIN tblManJobByProd ON tblManJob.strJBDocID = tblManJobByProd.strJBDocID " & _
                                "WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish) GROUP BY tblManJob.strJBDocID) MC ON tblManJob.strJBDocID = MC.strJBDocID " & _
                                "WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Each by-product of a process job receives an equal share of the job's cost. MA sums
            ' decManAmount per job from the inventory, labour, machine and overhead component
            ' tables, and MC counts the job's by-product rows. Each by-product's total is MA / MC
            ' rounded to 2 places, and its unit price is (MA / its decManQty) / MC rounded to 4. A
            ' job costing 1200 with 3 by-products gives each a total of 400, and a by-product with
            ' quantity 10 gets a unit price of 40. The inner joins drop jobs with no component
            ' rows. Filter prefix SQ15.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManJobPrj.strProjNumber = @SQ15PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ15PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD PROCESS JOB COST ############################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManJobPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManJobPrj.strProjNumber) AS ProjName, " & _
                                "'19 - Process Job' AS DOCTYPE, tblManJobCompInv.strJBDocID, tblManJob.dteJournalDate, 0, tblManJobCompInv.strPartNumber, tblManJobCompInv.strDesc As strPartDesc, " & _
                                "tblManJobCompInv.decManQty AS decQty, tblManJobCompInv.decPPUnit, tblManJobCompInv.decManAmount, tblManJobPrj.strStage, '--None--' AS Buyer FROM tblManJob INNER JOIN " & _
                                "tblManJobCompInv ON tblManJob.strJBDocID = tblManJobCompInv.strJBDocID INNER JOIN tblManJobPrj ON tblManJobCompInv.strJBDocID = tblManJobPrj.strJBDocID AND " & _
                                "tblManJobCompInv.strWCCode = tblManJobPrj.strWCCode AND tblManJobCompInv.intLineNo = tblManJobPrj.intLineNo AND tblManJobPrj.intType = @TypeINV " & _
                                "WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Inventory consumed by a process job is matched to allocation rows of type @TypeINV
            ' by job, work centre and line, and shown at the stored per-unit price and amount. It
            ' shares the '19 - Process Job' label with the by-product rows, so both sort together
            ' and then by document ID. Filter prefix SQ16.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManJobPrj.strProjNumber = @SQ16PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ16PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD PROCESS JOB LABOR ###########################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManJobPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManJobPrj.strProjNumber) AS ProjName, " & _
                                "'19 - Process Job' AS DOCTYPE, tblManJobCompLab.strJBDocID, tblManJob.dteJournalDate, 0, tblManJobPrj.strPartNumber, tblManLabour.strDesc As strPartDesc, " & _
                                "(tblManJobCompLab.decManVariableHours + tblManJobCompLab.decSetupHours + tblManJobCompLab.decBreakdownHours) AS decQty, 0 AS decPPUnit, tblManJobCompLab.decManAmount, tblManJobPrj.strStage, " & _
                                "'--None--' AS Buyer FROM tblManJob INNER JOIN tblManJobCompLab ON tblManJob.strJBDocID = tblManJobCompLab.strJBDocID INNER JOIN tblManLabour ON " & _
                                "tblManJobCompLab.strLabCode = tblManLabour.strLabCode INNER JOIN tblManJobPrj ON tblManJobCompLab.strJBDocID = tblManJobPrj.strJBDocID AND " & _
                                "tblManJobCompLab.strWCCode = tblManJobPrj.strWCCode AND tblManJobCompLab.intLineNo = tblManJobPrj.intLineNo AND tblManJobPrj.intType = @TypeLAB " & _
                                "WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Labour rows report hours as the quantity, adding variable, setup and breakdown
            ' hours, for example 5 + 1 + 0.5 = 6.5. The unit price is fixed at 0, so only the
            ' amount carries cost. The part number comes from the allocation row and the
            ' description from tblManLabour. Filter prefix SQ17.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManJobPrj.strProjNumber = @SQ17PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ17PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD PROCESS JOB MACHINE #########################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManJobPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManJobPrj.strProjNumber) AS ProjName, " & _
                                "'19 - Process Job' AS DOCTYPE, tblManJobCompMach.strJBDocID, tblManJob.dteJournalDate, 0, tblManJobPrj.strPartNumber, tblManMachinery.strDesc As strPartDesc, " & _
                                "(tblManJobCompMach.decManVariableHours + tblManJobCompMach.decSetupHours + tblManJobCompMach.decBreakdownHours) AS decQty, 0 AS decPPUnit, tblManJobCompMach.decManAmount, tblManJobPrj.strStage, " & _
                                "'--None--' AS Buyer FROM tblManJob INNER JOIN tblManJobCompMach ON tblManJob.strJBDocID = tblManJobCompMach.strJBDocID INNER JOIN tblManMachinery ON tblManJobCompMach.strMachCode = tblManMachinery.strMachCode INNER JOIN tblManJobPrj ON " & _
                                "tblManJobCompMach.strJBDocID = tblManJobPrj.strJBDocID AND tblManJobCompMach.strWCCode = tblManJobPrj.strWCCode AND tblManJobCompMach.intLineNo = tblManJobPrj.intLineNo " & _
                                "AND tblManJobPrj.intType = @TypeMACH WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Machine rows mirror the labour rows, with descriptions from tblManMachinery and
            ' allocation type @TypeMACH. Filter prefix SQ18.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManJobPrj.strProjNumber = @SQ18PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ18PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD PROCESS JOB RECHARGE ########################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManJobPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManJobPrj.strProjNumber) AS ProjName, " & _
                                "'19 - Process Job' AS DOCTYPE, tblManJobCompOverhead.strJBDocID, tblManJob.dteJournalDate, 0, tblManJobPrj.strPartNumber, tblAccounts.strDesc As strPartDesc, " & _
                                "1 AS decQty, 0 AS decPPUnit, tblManJobCompOverhead.decManAmount, tblManJobPrj.strStage, '--None--' AS Buyer FROM tblManJob INNER JOIN tblManJobCompOverhead ON " & _
                                "tblManJob.strJBDocID = tblManJobCompOverhead.strJBDocID INNER JOIN tblAccounts ON tblManJobCompOverhead.intGLNumber = tblAccounts.intGLNumber INNER JOIN tblManJobPrj ON " & _
                                "tblManJobCompOverhead.strJBDocID = tblManJobPrj.strJBDocID AND tblManJobCompOverhead.strWCCode = tblManJobPrj.strWCCode AND " & _
                                "tblManJobCompOverhead.intLineNo = tblManJobPrj.intLineNo AND tblManJobPrj.intType = @TypeRC WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Overhead recharge rows show quantity 1, price 0 and the recharge amount, described
            ' by the account's strDesc from tblAccounts. Filter prefix SQ19.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManJobPrj.strProjNumber = @SQ19PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ19PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD ISSUE WORK IN PROGRESS ######################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManWIPPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManWIPPrj.strProjNumber) AS ProjName, " & _
                                "'20 - Issue Work In Progress' AS DOCTYPE, tblManWIPCompInv.strWIPDocID, tblManWIP.dteJournalDate, 0, tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strDesc As strPartDesc, " & _
                                "CASE WHEN tblManWIPCompInv.decPostAmount < 0 THEN tblManWIPCompInv.decReturnQty * -1 ELSE tblManWIPCompInv.decPostQty END AS decQty, " & _
                                "tblManWIPCompInv.decPostAmount / CASE WHEN tblManWIPCompInv.decPostAmount < 0 THEN tblManWIPCompInv.decReturnQty * -1 ELSE tblManWIPCompInv.decPostQty END, " & _
                                "tblManWIPCompInv.decPostAmount, tblManWIPPrj.strStage, '--None--' AS Buyer " & _
                                "FROM tblManWIP INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = " & _
                                "tblManWIPCompInv.strWIPDocID INNER JOIN tblManWIPPrj ON tblManWIPCompInv.strWIPDocID = tblManWIPPrj.strWIPDocID AND tblManWIPPrj.intType = @TypeINV WHERE (tblManWIP.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' A work-in-progress issue can be a return. A negative decPostAmount switches the
            ' quantity to the negated return quantity; otherwise the posted quantity is used. The
            ' unit price divides the amount by that same quantity: a return worth -60 for 3 units
            ' gives quantity -3 and price 20, and an issue of 5 units worth 100 gives 5 and 20.
            ' Allocation rows are matched by WIP document and type @TypeINV. Filter prefix SQ20.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManWIPPrj.strProjNumber = @SQ20PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ20PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD ISSUE WORK IN PROGRESS LABOR ################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManWIPPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManWIPPrj.strProjNumber) AS ProjName, " & _
                                "'20 - Issue Work In Progress' AS DOCTYPE, tblManWIPCompLab.strWIPDocID, tblManWIP.dteJournalDate, 0, tblManWIPPrj.strPartNumber, tblManLabour.strDesc As strPartDesc, " & _
                                "CASE WHEN tblManWIPCompLab.decPostAmount < 0 THEN (tblManWIPCompLab.decReturnVariableHours + tblManWIPCompLab.decReturnSetupHours + tblManWIPCompLab.decReturnBreakdownHours) * -1 ELSE " & _
                                "(tblManWIPCompLab.decPostVariableHours + tblManWIPCompLab.decPostSetupHours + tblManWIPCompLab.decPostBreakdownHours) END AS decQty, 0 AS decPPUnit, tblManWIPCompLab.decPostAmount, tblManWIPPrj.strStage, '--None--' AS Buyer FROM " & _
                                "tblManWIP INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID INNER JOIN tblManLabour ON " & _
                                "tblManWIPCompLab.strLabCode = tblManLabour.strLabCode INNER JOIN tblManWIPPrj ON tblManWIPCompLab.strWIPDocID = tblManWIPPrj.strWIPDocID AND tblManWIPPrj.intType = @TypeLAB WHERE (tblManWIP.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Labour on a WIP issue uses the same sign rule with hours. A negative amount gives
            ' minus the sum of the three return-hour fields; otherwise the quantity is the sum of
            ' the three posted-hour fields. The unit price is 0. Filter prefix SQ21.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManWIPPrj.strProjNumber = @SQ21PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ21PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD ISSUE WORK IN PROGRESS MACHINE ##############################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManWIPPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManWIPPrj.strProjNumber) AS ProjName, " & _
                                "'20 - Issue Work In Progress' AS DOCTYPE, tblManWIPCompMach.strWIPDocID, tblManWIP.dteJournalDate, 0, tblManWIPPrj.strPartNumber, tblManMachinery.strDesc As strPartDesc, " & _
                                "CASE WHEN tblManWIPCompMach.decPostAmount < 0 THEN (tblManWIPCompMach.decReturnVariableHours + tblManWIPCompMach.decReturnSetupHours + tblManWIPCompMach.decReturnBreakdownHours) * -1 ELSE " & _
                                "(tblManWIPCompMach.decPostVariableHours + tblManWIPCompMach.decPostSetupHours + tblManWIPCompMach.decPostBreakdownHours) END AS decQty, 0 AS decPPUnit, tblManWIPCompMach.decPostAmount, tblManWIPPrj.strStage, '--None--' AS Buyer FROM " & _
                                "tblManWIP INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID INNER JOIN tblManMachinery ON " & _
                                "tblManWIPCompMach.strMachCode = tblManMachinery.strMachCode INNER JOIN tblManWIPPrj ON tblManWIPCompMach.strWIPDocID = tblManWIPPrj.strWIPDocID AND tblManWIPPrj.intType = @TypeMACH WHERE (tblManWIP.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Machine rows on a WIP issue repeat the labour rule with machine hours and
            ' descriptions from tblManMachinery. Filter prefix SQ22.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManWIPPrj.strProjNumber = @SQ22PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ22PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD ISSUE WORK IN PROGRESS RECHARGE #############################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManWIPPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManWIPPrj.strProjNumber) AS ProjName, " & _
                                "'20 - Issue Work In Progress' AS DOCTYPE, tblManWIPCompOverhead.strWIPDocID, tblManWIP.dteJournalDate, 0, tblManWIPPrj.strPartNumber, tblAccounts.strDesc As strPartDesc, " & _
                                "1 AS decQty, 0 AS decPPUnit, tblManWIPCompOverhead.decPostAmount, tblManWIPPrj.strStage, '--None--' AS Buyer FROM tblManWIP INNER JOIN " & _
                                "tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID INNER JOIN tblAccounts ON tblManWIPCompOverhead.intGLNumber = " & _
                                "tblAccounts.intGLNumber INNER JOIN tblManWIPPrj ON tblManWIPCompOverhead.strWIPDocID = tblManWIPPrj.strWIPDocID AND tblManWIPPrj.intType = @TypeRC WHERE (tblManWIP.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' WIP overhead rows show quantity 1, price 0, the posted amount and the account
            ' description from tblAccounts. Filter prefix SQ23.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManWIPPrj.strProjNumber = @SQ23PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ23PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            '####################################################################################################################################################################
            '################################################################## ADD CLOSE JOB ###################################################################################
            '####################################################################################################################################################################
            cmd.CommandText &= " UNION ALL SELECT tblManJobClosePrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblManJobClosePrj.strProjNumber) AS ProjName, " & _
                                "'21 - Close Job' AS DOCTYPE, tblManJobClose.strJBDocID, tblManJobClose.dteJournalDate, 0, tblManJobClose.strPartNumber, tblInv.strDesc As strPartDesc, " & _
                                "tblManJobClose.decManQtyClosed AS decQty, tblManJobClose.decManUnitCost, tblManJobClose.decManAmount, tblManJobClosePrj.strStage, '--None--' AS Buyer " & _
                                "FROM tblManJob INNER JOIN tblManJobClose ON tblManJob.strJBDocID = tblManJobClose.strJBDocID INNER JOIN tblManJobClosePrj ON " & _
                                "tblManJobClose.strJBDocID = tblManJobClosePrj.strJBDocID AND tblManJobClose.lngID = tblManJobClosePrj.lngJBID " & _
                                "LEFT JOIN tblInv ON tblManJobClose.strPartNumber = tblInv.strPartNumber " & _
                                "WHERE (tblManJobClose.dteJournalDate BETWEEN @SQStart AND @SQFinish)"
            ' Job closures test the closure's own dteJournalDate, not the job's, and match
            ' allocation rows by job ID and the closure's lngID. Quantity, unit cost and amount
            ' are the stored closed values, and the description comes from tblInv by LEFT JOIN.
            ' Filter prefix SQ24. This is the last branch before derived table Z is closed.
            If Not OptionsForm.optAll.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmd.CommandText &= "tblManJobClosePrj.strProjNumber = @SQ24PrjNumber" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQ24PrjNumber" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ")"
            End If
            ' WHERE 1 = 1 is always true, which lets each optional filter below begin with AND
            ' whether or not the other filter was added.
            cmd.CommandText &= " ) Z WHERE 1 = 1 "
            ' The stage filter runs on the combined rows, so one set of @SQStage parameters serves
            ' every branch. The same trailing ' OR ' trim applies.
            If Not OptionsForm.optAllStages.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwStages.SelectedItems
                    cmd.CommandText &= "strStage = @SQStage" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQStage" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ") "
            End If
            ' Buyer matching is on exact text. Branches other than purchase orders, purchase
            ' invoices and workshop documents carry the literal '--None--', so with a buyer filter
            ' on, those rows stay only if an item with that text is selected.
            If Not OptionsForm.optAllBuyers.Checked Then
                cmd.CommandText &= " AND ("
                For Each item As ListViewItem In OptionsForm.lvwBuyers.SelectedItems
                    cmd.CommandText &= "Buyer = @SQBuyer" & item.Index & " OR "
                    cmd.Parameters.AddWithValue("@SQBuyer" & item.Index, item.Text)
                Next
                cmd.CommandText = Mid(cmd.CommandText, 1, Len(cmd.CommandText) - 4) & ") "
            End If
            ' Rows arrive grouped by project, then by document kind in the order of their
            ' two-digit prefixes, then by document and part. Rows are added to the dataset in this
            ' read order.
            cmd.CommandText &= " ORDER BY strProjNumber,DOCTYPE,strOrdDocID,strPartNumber"
            ' Named parameters can be added after the text is complete, because SqlClient binds
            ' them by name when the command runs. One @SQStart and @SQFinish pair serves every
            ' BETWEEN, including those in the process job subqueries. BETWEEN includes both ends,
            ' and the picker values are passed as full date-times.
            cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
            ' Receipts and payments read the same tables and differ only by these two type values.
            cmd.Parameters.AddWithValue("@SQPayType", mEnums.PL_ReceiptPaymentType.Payment)
            cmd.Parameters.AddWithValue("@SQRecType", mEnums.PL_ReceiptPaymentType.Receipt)
            ' @SQintModule is compared with intModule in the journal branch to choose between the
            ' GL columns and the strCuVeGeID columns, both for display and for the allocation
            ' join.
            cmd.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_JournalEntryModules.General)
            ' @TypeBOM, @TypeINV, @TypeLAB, @TypeMACH and @TypeRC select which tblManJobPrj and
            ' tblManWIPPrj rows belong to by-products, inventory, labour, machine and recharge
            ' components. Each component branch matches only its own type.
            cmd.Parameters.AddWithValue("@TypeBOM", mEnums.PL_ManufacturingType.BOM)
            cmd.Parameters.AddWithValue("@TypeINV", mEnums.PL_ManufacturingType.Inv)
            cmd.Parameters.AddWithValue("@TypeLAB", mEnums.PL_ManufacturingType.Lab)
            cmd.Parameters.AddWithValue("@TypeMACH", mEnums.PL_ManufacturingType.Mach)
            cmd.Parameters.AddWithValue("@TypeRC", mEnums.PL_ManufacturingType.RC)
            ' Using disposes the reader even when a conversion below throws, before control
            ' reaches the Catch.
            Using reader As SqlDataReader = cmd.ExecuteReader
                'Get Data...
                While reader.Read
                    ' Columns are copied by position, so item n of dsReport.tblProjects must match
                    ' column n of the SELECT list. Column 12, Buyer, is never read here; it is
                    ' selected only so the outer WHERE can filter on it. CStr, CDate, CBool and
                    ' CDec throw on DBNull, so a NULL in any of columns 0 to 11 other than 7 stops the whole
                    ' report and ends in the error dialog. The query can produce such a NULL in
                    ' two ways: ProjName, when a project number has no row in tblProjects, and the
                    ' workshop quantity, when DocType is neither 1 nor 2.
                    With dsReport.tblProjects.Rows.Add
                        ' Column order follows the first branch: 0 project number, 1 project name,
                        ' 2 kind label, 3 document ID, 4 date, 5 cleared flag, 6 part number, 7
                        ' description, 8 to 10 the amounts, 11 stage.
                        .Item(0) = CStr(reader(0))
                        .Item(1) = CStr(reader(1))
                        .Item(2) = CStr(reader(2))
                        .Item(3) = CStr(reader(3))
                        .Item(4) = CDate(reader(4))
                        ' Several branches supply a literal 0 rather than a bit column; CBool
                        ' turns zero into False and any nonzero value into True.
                        .Item(5) = CBool(reader(5))
                        ' The pattern removes control characters 0 to 31 and 127, so 'Bolt'
                        ' followed by a line break and 'M10' becomes 'BoltM10'. Other text passes
                        ' through unchanged.
                        .Item(6) = System.Text.RegularExpressions.Regex.Replace(CStr(reader(6)), "[\x00-\x1F\x7F]", "")
                        ' ToString is used instead of CStr, so a NULL description, such as the
                        ' LEFT JOINs to tblInv can produce, becomes an empty string here.
                        .Item(7) = System.Text.RegularExpressions.Regex.Replace(reader(7).ToString(), "[\x00-\x1F\x7F]", "")
                        ' The columns are quantity, unit price and line total, in that order. The
                        ' branches produce these with different numeric types, and CDec brings
                        ' each value to Decimal.
                        .Item(8) = CDec(reader(8))
                        .Item(9) = CDec(reader(9))
                        .Item(10) = CDec(reader(10))
                        .Item(11) = CStr(reader(11))
                    End With
                End While
                reader.Close()
            End Using
            'CHECK FOR NO RECORDS AND EXIT...
            If dsReport.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            'SET REPORT DATA...
            aReport.DsProjAlloc1.Merge(dsReport)
            'FILL IN COMPANY INFO...
            aReport.CoName.Value = PL_CurrentCompanyName
            ' The report shows the configured footer and both option dates; CStr formats each date
            ' using the current culture.
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            'LOAD REPORT...
            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            ' The exception is shown first, then the options dialog reopens so the filters can be
            ' changed. The field is already set at this point, so cancelling closes the form only
            ' when the viewer has no pages. A blank result arrives here as NoDataFoundException.
            mSystemVariables.ErrorDialog.Show(ex, Me, False) : btnRedo.PerformClick()
        Finally
            ' ConnectionState converts to Boolean by value: Closed is 0 and becomes False, and any
            ' other state is nonzero and True. The connection is therefore closed whenever it is
            ' not already closed, and an error while closing is ignored.
            Try : If mSystemVariables.cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' The email and export items call the same clExportReports methods with the viewer's current
    ''' document and a title made from the company name and the form caption. The third argument is
    ''' True for the email items and False for the export items, and the password type is None.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel variant of the email item; its argument list differs from the PDF and Word calls.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Word variant of the email item.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Export counterpart of the PDF email item; the only difference is that it passes False.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Export counterpart of the Excel email item, passing False.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Export counterpart of the Word email item, passing False.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


End Class
End Namespace
