' Builds a project actual-versus-budget report: an options dialog picks projects and an as-at
' date, one SQL query per selected project pulls actual and budget figures, and the results are
' folded into a dataset that feeds the report shown in Viewer1. btnRedo_Click owns the dialog and
' calls RefreshForm after OK. RefreshForm calls back into btnRedo_Click when it has no options or
' when loading fails, so the two methods loop until the user gets a report or cancels. The menu
' handlers at the end send whatever document the viewer holds to PDF, Excel or Word.
Imports System.Text.RegularExpressions
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjActualVSBudget

    ''' <summary>
    ''' Options dialog kept between runs so that each reopening shows the previous project
    ''' selection, date and checkbox. It stays Nothing until the user first confirms the dialog with
    ''' OK.
    ''' </summary>
    Private OptionsForm As frmRptPrjMatrixSet
    ''' <summary>
    ''' Report that receives the merged dataset. A new instance is created on each refresh, so
    ''' earlier data is not carried over.
    ''' </summary>
    Private aReport As arProjActVSBudget
    Private sREport As arProjActVSBudgetProfit

    ''' <summary>
    ''' Disposes the viewer and forces a collection pass so the report document is released when the
    ''' form closes. Any exception is swallowed so closing can't fail.
    ''' </summary>
    Private Sub frmRptPrjActualVSBudget_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimised and brings it to the front, leaving this report
    ''' form open.
    ''' </summary>
    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then _
        mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Shows the options dialog and, on OK, stores it and rebuilds the report through RefreshForm.
    ''' On any other result the current report stays as it is.
    ''' </summary>
    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click

        Dim NewOptionsForm As frmRptPrjMatrixSet
        ' A fresh dialog is created only before the first confirmed run. After that the stored
        ' dialog is shown again with its earlier choices.
        If OptionsForm Is Nothing Then
            NewOptionsForm = New frmRptPrjMatrixSet
        Else : NewOptionsForm = OptionsForm
        End If

        If NewOptionsForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            ' Cancelling before any report exists, or while the viewer holds no pages, closes the
            ' whole form. Cancelling while a report is on screen just keeps that report.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
            Exit Sub
        End If

        'resets the reports connection to the database
        Try
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try

        ' The dialog is stored only after OK, so a cancelled first dialog never becomes
        ' OptionsForm.
        OptionsForm = NewOptionsForm
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Opens the options dialog as soon as the form loads, so the first report is built only after
    ''' the user confirms the options.
    ''' </summary>
    Private Sub frmRptPrjActualVSBudget_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        btnRedo.PerformClick()

    End Sub
    ''' <summary>
    ''' Runs the query for every selected project, merges rows into one line per part number and
    ''' stage, totals the actual columns, and loads the result into the viewer. It needs OptionsForm
    ''' to be set.
    ''' </summary>
    Sub RefreshForm()

        ' Without options there is nothing to query, so the dialog is shown instead. On OK the
        ' dialog calls back into this method.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub

        Try
            ' Uses the shared connection cn, opening it only if needed. The Finally block below
            ' closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arProjActVSBudget
            sREport = New arProjActVSBudgetProfit

            ' Fresh typed dataset on each refresh, so rows from an earlier run never mix with this
            ' one.
            Dim ds As New dsProjActualVSBudget

            ' One query per selected project. Each item's Text is the project number, and
            ' SubItems(1) is copied into column 1 of every row for that project.
            For Each lvw1 As System.Windows.Forms.ListViewItem In OptionsForm.lvwNames.SelectedItems

                ' Twelve UNION ALL sections, each tagged with a number in column 0, all returning
                ' the same shape: part or GL number, description, quantity or count, amount,
                ' budget revenue (used only by section 3), and stage. All sections except 3
                ' (budgets) are limited to journal dates on or before @SQAsAt. Sections 5 and 7
                ' flip the sign of their amounts, and sections 8 and 9 take only lines with
                ' positive quantity. The final ORDER BY on part number then stage is what lets the
                ' reader loop below merge consecutive records.
                Dim mySQLCmd As New SqlClient.SqlCommand("SELECT 1, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, " & _
                    "ISNULL(SUM(tblInvoiceDocDT.decQty), 0), ISNULL(SUM(tblInvoiceDocDT.decLineTotExc), 0), 0, tblInvoiceDocDTPrj.strStage " & _
                    "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                    "INNER JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo " & _
                    "WHERE (tblInvoiceDoc.dteJournalDate <= @SQAsAt) AND (tblInvoiceDocDTPrj.strProjNumber = @SQProjNum) " & _
                    "GROUP BY tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, tblInvoiceDocDTPrj.strStage " & _
                    "UNION ALL SELECT 2, tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.strPartDesc, " & _
                    "ISNULL(SUM(tblInvoiceDocPDT.decStockQty), 0), ISNULL(SUM(tblInvoiceDocPDT.decLineTotExc), 0), 0, tblInvoiceDocPDTPrj.strStage " & _
                    "FROM tblInvoiceDocP INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID " & _
                    "INNER JOIN tblInvoiceDocPDTPrj ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocPDTPrj.strInvPDocID AND tblInvoiceDocPDT.intLineNo = tblInvoiceDocPDTPrj.intLineNo " & _
                    "WHERE (tblInvoiceDocP.dteJournalDate <= @SQAsAt) AND (tblInvoiceDocPDTPrj.strProjNumber = @SQProjNum) " & _
                    "GROUP BY tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.strPartDesc, tblInvoiceDocPDTPrj.strStage " & _
                    "UNION ALL SELECT 3, tblProjectsBudgets.strPartNumber, tblInv.strDesc, " & _
                    "ISNULL(SUM(tblProjectsBudgets.decQty), 0), ISNULL(SUM(tblProjectsBudgets.decCost), 0), ISNULL(SUM(tblProjectsBudgets.decRevenue), 0), tblProjectsBudgets.strStage " & _
                    "FROM tblProjectsBudgets " & _
                    "INNER JOIN tblInv ON tblProjectsBudgets.strPartNumber = tblInv.strPartNumber " & _
                    "WHERE (tblProjectsBudgets.strProjNumber = @SQProjNum) " & _
                    "GROUP BY tblProjectsBudgets.strPartNumber, tblInv.strDesc, tblProjectsBudgets.strStage " & _
                    "UNION ALL SELECT 4, tblJournalEntryDocCBDT.intGLNumber AS strPartNumber, tblJournalEntryDocCBDT.strDesc, " & _
                    "ISNULL(COUNT(tblJournalEntryDocCBDT.intGLNumber), 0), ISNULL(SUM(tblJournalEntryDocCBDT.decLineTotExc), 0), 0, tblJournalEntryDocCBDTPrj.strStage " & _
                    "FROM tblJournalEntryDocCB INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " & _
                    "INNER JOIN tblJournalEntryDocCBDTPrj ON tblJournalEntryDocCBDT.strJEDocID = tblJournalEntryDocCBDTPrj.strJEDocID AND tblJournalEntryDocCBDT.intType = tblJournalEntryDocCBDTPrj.intType AND tblJournalEntryDocCBDT.intGLNumber = tblJournalEntryDocCBDTPrj.intGLNumber AND tblJournalEntryDocCBDT.intLineNo = tblJournalEntryDocCBDTPrj.intLineNo " & _
                    "WHERE (tblJournalEntryDocCB.dteJournalDate <= @SQAsAt) AND (tblJournalEntryDocCBDTPrj.strProjNumber = @SQProjNum) AND (tblJournalEntryDocCBDT.intType = @SQPayType) " & _
                    "GROUP BY tblJournalEntryDocCBDT.intGLNumber, tblJournalEntryDocCBDT.strDesc, tblJournalEntryDocCBDTPrj.strStage " & _
                    "UNION ALL SELECT 5, tblJournalEntryDocCBDT.intGLNumber AS strPartNumber, tblJournalEntryDocCBDT.strDesc, " & _
                    "ISNULL(COUNT(tblJournalEntryDocCBDT.intGLNumber), 0), (ISNULL(SUM(tblJournalEntryDocCBDT.decLineTotExc), 0) * -1), 0, tblJournalEntryDocCBDTPrj.strStage " & _
                    "FROM tblJournalEntryDocCB INNER JOIN tblJournalEntryDocCBDT ON tblJournalEntryDocCB.strJEDocID = tblJournalEntryDocCBDT.strJEDocID " & _
                    "INNER JOIN tblJournalEntryDocCBDTPrj ON tblJournalEntryDocCBDT.strJEDocID = tblJournalEntryDocCBDTPrj.strJEDocID AND tblJournalEntryDocCBDT.intType = tblJournalEntryDocCBDTPrj.intType AND tblJournalEntryDocCBDT.intGLNumber = tblJournalEntryDocCBDTPrj.intGLNumber AND tblJournalEntryDocCBDT.intLineNo = tblJournalEntryDocCBDTPrj.intLineNo " & _
                    "WHERE (tblJournalEntryDocCB.dteJournalDate <= @SQAsAt) AND (tblJournalEntryDocCBDTPrj.strProjNumber = @SQProjNum) AND (tblJournalEntryDocCBDT.intType = @SQRecType) " & _
                    "GROUP BY tblJournalEntryDocCBDT.intGLNumber, tblJournalEntryDocCBDT.strDesc, tblJournalEntryDocCBDTPrj.strStage " & _
                    "UNION ALL SELECT 6, " & _
                    "CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.intGLNumber,'') ELSE tblJournalEntryDocDT.strCuVeGeID END AS strPartNumber, " & _
                    "CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.strDesc,'') ELSE tblJournalEntryDocDT.strCuVeGeDesc END AS strDesc, " & _
                    "ISNULL(COUNT(tblJournalEntryDocDT.strCuVeGeID), 0), ISNULL(SUM(tblJournalEntryDocDT.decDebits), 0), 0, tblJournalEntryDocDTPrj.strStage " & _
                    "FROM tblJournalEntryDoc INNER JOIN tblJournalEntryDocDT ON tblJournalEntryDoc.strJEDocID = tblJournalEntryDocDT.strJEDocID " & _
                    "INNER JOIN tblJournalEntryDocDTPrj ON tblJournalEntryDocDT.strJEDocID = tblJournalEntryDocDTPrj.strJEDocID AND CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN tblJournalEntryDocDT.intGLNumber ELSE tblJournalEntryDocDT.strCuVeGeID END = tblJournalEntryDocDTPrj.intGLNumber AND tblJournalEntryDocDT.intLineNo = tblJournalEntryDocDTPrj.intLineNo " & _
                    "WHERE (tblJournalEntryDoc.dteJournalDate <= @SQAsAt) AND (tblJournalEntryDocDTPrj.strProjNumber = @SQProjNum) AND tblJournalEntryDocDT.decDebits > 0 " & _
                    "GROUP BY tblJournalEntryDocDT.intModule, tblJournalEntryDocDT.strCuVeGeID, tblJournalEntryDocDT.strCuVeGeDesc, tblJournalEntryDocDT.intGLNumber, tblJournalEntryDocDT.strDesc, tblJournalEntryDocDTPrj.strStage " & _
                    "UNION ALL SELECT 7, " & _
                    "CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.intGLNumber,'') ELSE tblJournalEntryDocDT.strCuVeGeID END AS strPartNumber, " & _
                    "CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN ISNULL(tblJournalEntryDocDT.strDesc,'') ELSE tblJournalEntryDocDT.strCuVeGeDesc END AS strDesc, " & _
                    "ISNULL(COUNT(tblJournalEntryDocDT.strCuVeGeID), 0), (ISNULL(SUM(tblJournalEntryDocDT.decCredits), 0) * -1), 0, tblJournalEntryDocDTPrj.strStage " & _
                    "FROM tblJournalEntryDoc INNER JOIN tblJournalEntryDocDT ON tblJournalEntryDoc.strJEDocID = tblJournalEntryDocDT.strJEDocID " & _
                    "INNER JOIN tblJournalEntryDocDTPrj ON tblJournalEntryDocDT.strJEDocID = tblJournalEntryDocDTPrj.strJEDocID AND CASE WHEN tblJournalEntryDocDT.intModule <> 0 THEN tblJournalEntryDocDT.intGLNumber ELSE tblJournalEntryDocDT.strCuVeGeID END = tblJournalEntryDocDTPrj.intGLNumber AND tblJournalEntryDocDT.intLineNo = tblJournalEntryDocDTPrj.intLineNo " & _
                    "WHERE (tblJournalEntryDoc.dteJournalDate <= @SQAsAt) AND (tblJournalEntryDocDTPrj.strProjNumber = @SQProjNum) AND tblJournalEntryDocDT.decCredits > 0 " & _
                    "GROUP BY tblJournalEntryDocDT.intModule, tblJournalEntryDocDT.strCuVeGeID, tblJournalEntryDocDT.strCuVeGeDesc, tblJournalEntryDocDT.intGLNumber, tblJournalEntryDocDT.strDesc, tblJournalEntryDocDTPrj.strStage " & _
                    "UNION ALL SELECT 8, tblInvAdjDocDT.strPartNumber, tblInv.strDesc AS strDesc, SUM(tblInvAdjDocDT.decQty), (ISNULL(SUM(tblInvAdjDocDT.decAmount), 0)), 0, tblInvAdjDocDTPrj.strStage " & _
                    "FROM tblInvAdjDoc INNER JOIN tblInvAdjDocDT ON tblInvAdjDoc.strAdjDocID = tblInvAdjDocDT.strAdjDocID " & _
                    "INNER JOIN tblInv ON tblInvAdjDocDT.strPartNumber = tblInv.strPartNumber " & _
                    "INNER JOIN tblInvAdjDocDTPrj ON tblInvAdjDocDT.strAdjDocID = tblInvAdjDocDTPrj.strAdjDocID AND tblInvAdjDocDT.intLineNo = tblInvAdjDocDTPrj.intLineNo WHERE (tblInvAdjDoc.dteJournalDate <= @SQAsAt) " & _
                    "AND (tblInvAdjDocDTPrj.strProjNumber = @SQProjNum) AND tblInvAdjDocDT.decQty > 0 " & _
                    "GROUP BY tblInvAdjDocDT.strPartNumber, tblInv.strDesc, tblInvAdjDocDTPrj.strStage " & _
                    "UNION ALL " & _
                    "SELECT 9, tblInvIssReqDocDT.strPartNumber, tblInv.strDesc AS strDesc, SUM(tblInvIssReqDocDT.decQty), (ISNULL(SUM(tblInvIssReqDocDT.decAmount), 0)), 0, tblInvIssReqDocDTPrj.strStage " & _
                    "FROM tblInvIssReqDoc INNER JOIN tblInvIssReqDocDT ON tblInvIssReqDoc.strInvIssReqDocID  = tblInvIssReqDocDT.strInvIssReqDocID " & _
                    "INNER JOIN tblInv ON tblInvIssReqDocDT.strPartNumber = tblInv.strPartNumber " & _
                    "INNER JOIN tblInvIssReqDocDTPrj ON tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDocDTPrj.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTPrj.intLineNo WHERE (tblInvIssReqDoc.dteJournalDate <= @SQAsAt) " & _
                    "AND (tblInvIssReqDocDTPrj.strProjNumber = @SQProjNum) AND tblInvIssReqDocDT.decQty>0 " & _
                    "GROUP BY tblInvIssReqDocDT.strPartNumber, tblInv.strDesc, tblInvIssReqDocDTPrj.strStage " & _
                    "UNION ALL SELECT 10, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, " & _
                    "ISNULL(SUM(tblInvoiceDocDT.decQty), 0), ISNULL(SUM(tblInvoiceDocDT.decCOGS), 0), 0, tblInvoiceDocDTPrj.strStage " & _
                    "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                    "INNER JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo " & _
                    "WHERE (tblInvoiceDoc.dteJournalDate <= @SQAsAt) AND (tblInvoiceDocDTPrj.strProjNumber = @SQProjNum) " & _
                    "GROUP BY strPartNumber, strPartDesc, tblInvoiceDocDTPrj.strStage " & _
                    "UNION ALL SELECT 11, tblInvRepackDocDT.strPartNumber, tblInv.strDesc AS strDesc, SUM(tblInvRepackDocDT.decQty), (ISNULL(SUM(tblInvRepackDocDT.decAmount), 0)), 0, tblInvRepackDocDTPrj.strStage " & _
                    "FROM tblInvRepackDoc INNER JOIN tblInvRepackDocDT ON tblInvRepackDoc.strRepackDocID  = tblInvRepackDocDT.strRepackDocID " & _
                    "INNER JOIN tblInv ON tblInvRepackDocDT.strPartNumber = tblInv.strPartNumber " & _
                    "INNER JOIN tblInvRepackDocDTPrj ON tblInvRepackDocDT.strRepackDocID  = tblInvRepackDocDTPrj.strRepackDocID AND tblInvRepackDocDT.intLineNo = tblInvRepackDocDTPrj.intLineNo WHERE (tblInvRepackDoc.dteJournalDate <= @SQAsAt) " & _
                    "AND (tblInvRepackDocDTPrj.strProjNumber = @SQProjNum) AND tblInvRepackDocDT.bitOriginalItem = 0 " & _
                    "GROUP BY tblInvRepackDocDT.strPartNumber, tblInv.strDesc, tblInvRepackDocDTPrj.strStage " & _
                    "UNION ALL SELECT 12, tblManJobClose.strPartNumber, tblInv.strDesc as strDesc, SUM(tblManJobClose.decManQtyClosed), (ISNULL(SUM(tblManJobClose.decManAmount),0)), 0, tblManJobClosePrj.strStage " & _
                    "FROM tblManJobClose " & _
                    "INNER JOIN tblInv ON tblManJobClose.strPartNumber = tblInv.strPartNumber " & _
                    "INNER JOIN tblManJobClosePrj ON tblManJobClose.strJBDocID = tblManJobClosePrj.strJBDocID AND tblManJobClose.lngID = tblManJobClosePrj.lngJBID WHERE (tblManJobClose.dteJournalDate <= @SQAsAt) " & _
                    "AND (tblManJobClosePrj.strProjNumber = @SQProjNum) " & _
                    "GROUP BY tblManJobClose.strPartNumber, tblInv.strDesc, tblManJobClosePrj.strStage ORDER BY strPartNumber, strStage", cn)
                ' PL_ReportTimeout overrides the default command timeout, since this union can run
                ' long over large ledgers.
                mySQLCmd.CommandTimeout = PL_ReportTimeout

                ' AddWithValue infers each SQL parameter type from the .NET value: a string for
                ' the project, a DateTime for the as-at date, and the enum values for the payment
                ' and receipt filters used by sections 4 and 5.
                mySQLCmd.Parameters.AddWithValue("@SQProjNum", lvw1.Text)
                mySQLCmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                mySQLCmd.Parameters.AddWithValue("@SQPayType", mEnums.PL_ReceiptPaymentType.Payment)
                mySQLCmd.Parameters.AddWithValue("@SQRecType", mEnums.PL_ReceiptPaymentType.Receipt)
                mySQLCmd.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_JournalEntryModules.GeneralLedger)


                ' Keys of the row being filled. A new dataset row is started whenever the part
                ' number or the stage differs from the previous record.
                Dim lastIDDB As String = ""
                Dim lastIDDBpart As String = ""
                Dim myRowBuilder As DataRow = Nothing
                Dim myNumber As Integer

                ' Using disposes the reader even when a conversion inside the loop throws. The
                ' Catch below then reports the error.
                Using myReader As SqlClient.SqlDataReader = mySQLCmd.ExecuteReader
                With myReader

                    Do Until .Read = False
                        ' StrComp with CompareMethod.Text compares without regard to case, so
                        ' "ab100" and "AB100" at the same stage go into one row. The merge works
                        ' only because the query orders by part number then stage: for example,
                        ' records (1, A100, S1), (3, A100, S1), (2, A200, S1) give two rows, with
                        ' A100's sales and budget figures together in the first.
                        If StrComp(lastIDDB, .Item(1), CompareMethod.Text) <> 0 Or StrComp(lastIDDBpart, .Item(6), CompareMethod.Text) <> 0 Then
                            lastIDDB = .Item(1)
                            lastIDDBpart = .Item(6)

                            ' Rows.Add() with no arguments appends an empty row and returns it,
                            ' and the columns are filled in place below.
                            myRowBuilder = ds.tblActualVSBudget.Rows.Add()
                            myRowBuilder(0) = lvw1.Text
                            myRowBuilder(1) = lvw1.SubItems(1).Text
                            ' Removes ASCII control characters (0x00 to 0x1F and 0x7F) from the
                            ' part number and description before they reach the report.
                            myRowBuilder(2) = Regex.Replace(.Item(1), "[\x00-\x1F\x7F]", "")
                            myRowBuilder(3) = Regex.Replace(.Item(2), "[\x00-\x1F\x7F]", "")

                            ' Every accumulator starts at zero so that the += lines below always
                            ' add to a Decimal and never to DBNull.
                            myRowBuilder(4) = 0D 'stock
                            myRowBuilder(5) = 0D
                            myRowBuilder(6) = 0D 'sales
                            myRowBuilder(7) = 0D
                            myRowBuilder(8) = 0D 'GL
                            myRowBuilder(9) = 0D
                            myRowBuilder(10) = 0D
                            myRowBuilder(11) = 0D 'assements
                            myRowBuilder(12) = 0D
                            myRowBuilder(13) = 0D
                            myRowBuilder(14) = 0D
                            myRowBuilder(15) = 0D 'repack
                            myRowBuilder(16) = 0D
                            myRowBuilder(17) = CStr(.Item(6))
                        End If
                        ' Column 0 of the query is the section tag. It decides which pair of row
                        ' columns receives this record's column 3 (quantity or count) and column 4
                        ' (amount).
                        myNumber = .Item(0)
                        Select Case myNumber
                            Case 1 'sales
                                myRowBuilder(6) += CDec(.Item(3))
                                myRowBuilder(7) += CDec(.Item(4))
                            ' Sections 2, 4, 5, 6 and 7 all add into columns 4 and 5. Because 5
                            ' and 7 arrive negated, receipts and credits reduce those totals.
                            Case 2, 4, 5, 6, 7 'stock, GL Payment or receipt
                                myRowBuilder(4) += CDec(.Item(3))
                                myRowBuilder(5) += CDec(.Item(4))
                            ' Only the budget section fills the third column, 10, from the revenue
                            ' field. All other sections return 0 there.
                            Case 3 'Budget
                                myRowBuilder(8) += CDec(.Item(3))
                                myRowBuilder(9) += CDec(.Item(4))
                                myRowBuilder(10) += CDec(.Item(5))
                            ' Sections 8, 11 and 12 share columns 11 and 12. Column 13 onwards
                            ' keeps the issue-requisition and invoice COGS figures apart so the
                            ' checkbox below can leave COGS out.
                            Case 8, 11, 12 ' Asset Gains & Losses, asset purchases
                                myRowBuilder(11) += CDec(.Item(3))
                                myRowBuilder(12) += CDec(.Item(4))
                            Case 9   'Material Usage /Scrap report
                                myRowBuilder(13) += CDec(.Item(3))
                                myRowBuilder(14) += CDec(.Item(4))
                            Case 10 'Sales (COG)
                                myRowBuilder(15) += CDec(.Item(3))
                                myRowBuilder(16) += CDec(.Item(4))
                        End Select
                    Loop
                    .Close()
                End With
                End Using
            Next

            ' Folds the separate actual columns into columns 4 and 5. Column 4 adds up the
            ' quantity columns 4, 11 and 13, and column 5 adds up the amount columns 5, 12 and 14.
            For Each objR As DataRow In ds.tblActualVSBudget.Rows
                Dim decAcCost As Decimal = 0
                Dim decAcRev As Decimal = 0
                ' Unless chkExcludeCOG is ticked, section 10 (columns 15 and 16) is added too. For
                ' example, quantities 2, 1, 3 and 4 in columns 4, 11, 13 and 15 give 10 when COGS
                ' is included and 6 when it is excluded.
                If OptionsForm.chkExcludeCOG.Checked = False Then
                    decAcCost = CDec(objR(4)) + CDec(objR(11)) + CDec(objR(13)) + CDec(objR(15))
                    decAcRev = CDec(objR(5)) + CDec(objR(12)) + CDec(objR(14)) + CDec(objR(16))
                Else
                    decAcCost = CDec(objR(4)) + CDec(objR(11)) + CDec(objR(13))
                    decAcRev = CDec(objR(5)) + CDec(objR(12)) + CDec(objR(14))
                End If

                ' Overwrites columns 4 and 5 in place. Running this loop twice on the same rows
                ' would count the other columns again.
                objR(4) = decAcCost
                objR(5) = decAcRev

                Dim decVSSR As Decimal = CDec(objR(6))
                Dim decVSS_R As Decimal = CDec(objR(7))

                objR(6) = decVSSR
                objR(7) = decVSS_R
            Next
            ' An empty result is raised as NoDataFoundException. The Catch below shows that
            ' message and then reopens the options dialog.
            If ds.Tables(0).Rows.Count = 0 Then _
            Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            ' Merge copies the built rows into the report's own dataset instance. Company name,
            ' footer and as-at date are then passed as report values.
            aReport.DsProjActualVSBudget1.Merge(ds)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            aReport.asat.Value = OptionsForm.dtpAsAt.Value
            ' Loading the new report replaces whatever the viewer showed before. Export handlers
            ' work from this document.
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' Shows the error, then reopens the options dialog. Cancelling there closes the form
            ' if no pages are loaded. Confirming runs this method again. Exit Sub still runs the
            ' Finally block.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            ' Closing errors are ignored so they cannot hide an exception already being handled.
            Try
                ' ConnectionState.Closed is zero, so any other state is treated as True and the
                ' connection is closed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Passes True as the third argument, which is the only difference from the matching
    ''' tsmExport_PDF_Click handler. The file title is the company name plus this form's caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click


        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                              Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
    ''' <summary>
    ''' Sends the current viewer document to Excel with True as the third argument, like the other
    ''' tsmEmail handlers.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click


        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                               Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)


    End Sub
    ''' <summary>
    ''' Sends the current viewer document to Word, with the same title and True flag as the other
    ''' tsmEmail handlers.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click


        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                              Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)


    End Sub
    ''' <summary>
    ''' Same PDF export as tsmEmail_PDF_Click but with False as the third argument. No password type
    ''' is set.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click


        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                              Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)


    End Sub
    ''' <summary>
    ''' Excel export with False as the third argument. The remaining arguments match
    ''' tsmEmail_Excel_Click.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click


        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                               Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)


    End Sub
    ''' <summary>
    ''' Word export with False as the third argument. The remaining arguments match
    ''' tsmEmail_Word_Click.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click


        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                              Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)


    End Sub
End Class
End Namespace
