' Handles deleting, printing and statement opening for the bank manager batch control. All of
' these share the connection cn, which each method opens when it is not open and closes
' afterwards. Deleting removes the selected grid lines from tblBankManagerBatchDT in one
' transaction and drops them from the grid's bound BindingList. Printing first records the batch,
' or saves it when previewing before recording. It then fills a typed dataset from header, detail
' and allocation queries keyed by the document ID and gives it to an ActiveReports report to print
' or preview. Opening a statement runs two modal dialogs in turn: a list of imports, then a
' preview of the chosen import, and only then applies it.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Palladium.DAL
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl


    ''' <summary>
    ''' Deletes every selected grid line of the document whose ID is in txtSourceDoc, using each
    ''' row's ID as the line number. blnFireEvents stays False while the bound list is edited. It is
    ''' set back to True, and CheckAddNewRow runs, whether the delete succeeded or failed.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        blnFireEvents = False
        ' The focused row is captured before the loop and removed again after the commit, in its
        ' own Try, so a failure there is ignored and never reaches the outer Catch.
        Dim row = CType(gcBankManager.CurrentItem, BMSetup)


        Dim current = CType(gcBankManager.ItemsSource, BindingList(Of BMSetup))
        Dim tran As SqlClient.SqlTransaction = Nothing
        ' The connection is opened only when it is not already open. The Finally below closes it
        ' again in every case.
        If Not cn.State = ConnectionState.Open Then cn.Open()
        Try

            tran = cn.BeginTransaction()
            ' Selected handles are read once and walked last to first. Each row leaves the bound
            ' list inside the loop, so handling higher handles first leaves the lower ones, when
            ' they are in grid order, still pointing at the rows that were selected.
            For Each intI As Integer In gcBankManager.GetSelectedRowHandles.Reverse
                'delete detail
                Dim sqlDeleteDT As String = "DELETE FROM [tblBankManagerBatchDT] WHERE [strBMDocID] = @SQstrBMDocID" & intI & "  AND [intLineNo] =  @SQintLineNo" & intI & ""
                Dim cmdD As New SqlClient.SqlCommand(sqlDeleteDT, cn, tran)
                Dim rowToDelete = CType(gcBankManager.GetRow(intI), BMSetup)
                cmdD.Parameters.Clear()
                cmdD.Parameters.AddWithValue("@SQstrBMDocID" & intI & "", txtSourceDoc.Text)
                ' The document key comes from the text box, not from the row; only the line number
                ' is taken from the row.
                cmdD.Parameters.AddWithValue("@SQintLineNo" & intI & "", rowToDelete.ID)
                cmdD.ExecuteNonQuery()

                ' Removing the item from the BindingList is what updates the grid bound to it.
                current.Remove(rowToDelete)
            Next
            ' All line deletes commit together. Any failure before this point jumps to the Catch,
            ' which rolls back every database delete made in the loop.
            tran.Commit()

            Try
                current.Remove(row)
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' Rollback has its own Try because tran is Nothing if BeginTransaction itself failed.
            ' The error shown to the user is then the original exception, not the rollback
            ' failure.
            Try
                tran.Rollback()
            Catch
            End Try

            ErrorDialog.Show(ex, My.Forms.frmBankManager, False)
        Finally
            Try
                ' Errors on close are swallowed so the Finally cannot replace the outcome already
                ' reached.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try

        End Try

        blnFireEvents = True
        CheckAddNewRow()
    End Sub

    ''' <summary>
    ''' Pumps pending Windows Forms messages, such as repaints, before returning.
    ''' </summary>
    Sub DoSomething()
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Opens the statement workflow for the last month, filtered per user. The range runs from the
    ''' same day one month ago to today, both with the time removed. AddMonths clamps the day when
    ''' the previous month is shorter. The result is whatever OpenStatement returns.
    ''' </summary>
    Public Function CheckUserStatement() As Boolean


        Dim strFirstDate As Date = Date.Now.AddMonths(-1)


        Dim strDateFrom As Date = strFirstDate.Date


        Dim strDateTo As Date = Date.Now.Date

        Return OpenStatement(strDateFrom, strDateTo, True)

    End Function


    ''' <summary>
    ''' Only an OK in the import list yields an import ID, and that ID loads the second preview
    ''' dialog. True is returned whenever the list dialog returned OK, even if the preview was then
    ''' cancelled and nothing was imported. On any other result, blnNewImport stores whether the
    ''' list's new-import button was used, and False is returned.
    ''' </summary>
    Public Function OpenStatement(StartDate As Date, EndDate As Date, PerUser As Boolean) As Boolean


        frmBankManagerStatementPreviews.UcBankManagerStatementPreviews1.LoadImports(StartDate, EndDate, PerUser)


        If frmBankManagerStatementPreviews.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim lngImportedID As Integer = frmBankManagerStatementPreviews.UcBankManagerStatementPreviews1.lngImportedID

            frmBankManagerStatementPreview.UcBankManagerStatementPreview1.SetItemSourcesFromID(lngImportedID)
            If frmBankManagerStatementPreview.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The statement is applied only after OK in the preview; the preview form is
                ' closed on both branches.
                ImportedStatement(lngImportedID)
                frmBankManagerStatementPreview.Close()
            Else
                frmBankManagerStatementPreview.Close()
            End If
            Return True
        Else
            blnNewImport = frmBankManagerStatementPreviews.UcBankManagerStatementPreviews1.IsNewImportClick
            Return False
        End If
    End Function

    Private Sub Print_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        PrintBatch(txtSourceDoc.Text)

    End Sub
    Private Sub PrintPreview_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        PrintBatch(txtSourceDoc.Text, True)
    End Sub
    Private Sub PrintPreviewBeforeRecord_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        PrintBatch(txtSourceDoc.Text, True, True)
    End Sub
    ''' <summary>
    ''' Works in three modes: print (both flags False), preview after recording (Preview only), and
    ''' preview before recording (both True). Without PreviewBeforeRecord, an unrecorded batch must
    ''' be recorded first, after the user confirms. With it, recording is skipped and only a save is
    ''' offered.
    ''' </summary>
    Public Sub PrintBatch(strDocID As String, Optional Preview As Boolean = False, Optional PreviewBeforeRecord As Boolean = False)
        If Not PreviewBeforeRecord Then
            ' CheckRecorded is asked twice. The first call decides whether to record. The second
            ' runs after RecordBankManager, whose errors the empty Catch swallows, and stops the
            ' report when the batch still is not recorded.
            If Not CheckRecorded() Then
                Try
                    Dim result As Windows.MessageBoxResult
                    result = Windows.MessageBox.Show("This action will record the transaction. Do you wish to continue?", Windows.Forms.Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Question)
                    If Not result = Windows.MessageBoxResult.Yes Then
                        Exit Sub
                    End If

                    ' Answering No exits inside the Try, so the Finally still runs and resets the
                    ' cursor in that case too.
                    My.Forms.frmBankManager.Cursor = Windows.Forms.Cursors.WaitCursor


                    RecordBankManager()

                Catch
                Finally
                    My.Forms.frmBankManager.Cursor = Windows.Forms.Cursors.Default
                End Try
                If Not CheckRecorded() Then Exit Sub
            End If
        Else
            ' A save is offered only while btnSaveandClose is enabled. Declining cancels the
            ' preview entirely.
            If btnSaveandClose.IsEnabled Then
                Dim result As Windows.MessageBoxResult
                result = Windows.MessageBox.Show("This action will save the document. Do you wish to continue?", Windows.Forms.Application.ProductName, Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Question)
                If Not result = Windows.MessageBoxResult.Yes Then
                    Exit Sub
                End If
                SaveBankManager()
            End If
        End If

        ' The progress dialog is held in the field mySplForm. The Finally closes it and clears the
        ' field whether the report succeeds or fails.
        mySplForm = New frmProgressDialog()

        Try
            mySplForm.Show()
            mySplForm.lblStatus.Text = "Please wait while generating report..."

            If Not cn.State = ConnectionState.Open Then cn.Open()


            ' Report data is gathered into the local dataset ds by three queries, then merged into
            ' the report's own dataset.
            aReport = New arBankManagerBatch()
            Dim ds As New dsBankManagerBatch
            Dim sqlC As New SqlClient.SqlCommand
            sqlC.CommandTimeout = PL_ReportTimeout
            sqlC.Connection = cn
            ' Credit and debit totals are not read from the database. The on-screen text of
            ' tbCredits and tbDebits is passed in and cast to Money by SQL Server, so text it
            ' cannot convert fails the query and lands in the Catch. The INNER JOIN gives no
            ' header row when the batch's GL number has no account.
            Dim sqlSelect As String = "SELECT tblBankManagerBatch.strBMDocID, tblBankManagerBatch.intGLNumber, tblBankManagerBatch.dteDate, tblBankManagerBatch.strComment, " _
                                      & "tblBankManagerBatch.strCurrency, tblBankManagerBatch.decExchange, " _
                                       & " tblAccounts.strDesc,Cast(@SQCredits as Money) As decCredit,Cast(@SQDebits as Money) As decDebit " _
                                      & "FROM            tblBankManagerBatch " _
                                      & "INNER JOIN tblAccounts ON " _
                                      & "tblBankManagerBatch.intGLNumber = tblAccounts.intGLNumber " _
                                      & "WHERE strBMDocID = @SQDocIDH"
            sqlC.CommandText = sqlSelect
            sqlC.Parameters.AddWithValue("@SQCredits", tbCredits.Text)
            sqlC.Parameters.AddWithValue("@SQDebits", tbDebits.Text)
            sqlC.Parameters.AddWithValue("@SQDocIDH", strDocID)


            Dim da As New SqlClient.SqlDataAdapter(sqlC)
            da.Fill(ds.tblBankManagerBatch)

            Dim sqlCDT As New SqlClient.SqlCommand
            sqlCDT.CommandTimeout = PL_ReportTimeout
            sqlCDT.Connection = cn
            ' Four branches are united, each filling strAccountDescription from a different source
            ' chosen by strAccountType. Customer names give the customer description, vendor names
            ' the vendor description, and 'General Ledger' or 'Bank Transfer' the account
            ' description by GL number. A null or empty type gives an empty text, and lines of any
            ' other type are left out. Outer joins keep unmatched lines with a null description.
            ' Lines numbered zero or below are dropped everywhere except in the ledger branch,
            ' which has no line filter. Results are sorted by intLineNo.
            Dim sqlSelectDT As String = "SELECT     strBMDocID,   intLineNo, dteJournalDate, strDocumentType, " _
                                        & "strAccountType, strCuVeGeInID, strAccountDescription, intDept, strLineComment, " _
                                        & "strLineReference, lngGroupId, strSource, decDebits, decCredits, decLineTotExc, " _
                                        & "decLineTaxAmt, decLineTotInc, strTaxCode, strCurrency, decExchange, bitIsForeign, " _
                                        & "decDebitsF, decCreditsF, decLineTotExcF, decLineTaxAmtF, " _
                                        & "decLineTotIncF, bitPosted " _
                                        & "FROM            (SELECT  tblBankManagerBatchDT.strBMDocID,      tblBankManagerBatchDT.intLineNo, tblBankManagerBatchDT.dteJournalDate, tblBankManagerBatchDT.strDocumentType, " _
                                        & "tblBankManagerBatchDT.strAccountType, tblBankManagerBatchDT.strCuVeGeInID, tblCustomers.strCustDesc AS strAccountDescription, " _
                                        & "tblBankManagerBatchDT.intDept, tblBankManagerBatchDT.strLineComment, tblBankManagerBatchDT.strLineReference, " _
                                        & "tblBankManagerBatchDT.lngGroupId, tblBankManagerBatchDT.strSource, tblBankManagerBatchDT.decDebits, tblBankManagerBatchDT.decCredits, " _
                                        & "tblBankManagerBatchDT.decLineTotExc, tblBankManagerBatchDT.decLineTaxAmt, tblBankManagerBatchDT.decLineTotInc, tblBankManagerBatchDT.strTaxCode, " _
                                        & "tblBankManagerBatchDT.imgTaxObj, tblBankManagerBatchDT.strCurrency, tblBankManagerBatchDT.decExchange, tblBankManagerBatchDT.bitIsForeign, tblBankManagerBatchDT.decDebitsF, tblBankManagerBatchDT.decCreditsF, tblBankManagerBatchDT.decLineTotExcF, " _
                                         & "tblBankManagerBatchDT.decLineTaxAmtF, tblBankManagerBatchDT.decLineTotIncF, tblBankManagerBatchDT.bitPosted " _
                                         & "FROM            tblBankManagerBatchDT LEFT OUTER JOIN tblCustomers ON tblBankManagerBatchDT.strCuVeGeInID = tblCustomers.strCustName " _
                                         & "WHERE        (tblBankManagerBatchDT.strBMDocID = @SQDocID) AND (tblBankManagerBatchDT.strAccountType = @SQNameCustomer) AND (tblBankManagerBatchDT.intLineNo > 0) " _
                                        & "UNION ALL " _
                                        & "SELECT     tblBankManagerBatchDT_3.strBMDocID,    tblBankManagerBatchDT_3.intLineNo, tblBankManagerBatchDT_3.dteJournalDate, tblBankManagerBatchDT_3.strDocumentType, " _
                                         & "tblBankManagerBatchDT_3.strAccountType, tblBankManagerBatchDT_3.strCuVeGeInID, tblVendors.strVendDesc AS strAccountDescription, " _
                                        & "tblBankManagerBatchDT_3.intDept, tblBankManagerBatchDT_3.strLineComment, tblBankManagerBatchDT_3.strLineReference, " _
                                        & "tblBankManagerBatchDT_3.lngGroupId, tblBankManagerBatchDT_3.strSource, tblBankManagerBatchDT_3.decDebits, tblBankManagerBatchDT_3.decCredits, " _
                                        & "tblBankManagerBatchDT_3.decLineTotExc, tblBankManagerBatchDT_3.decLineTaxAmt, tblBankManagerBatchDT_3.decLineTotInc, tblBankManagerBatchDT_3.strTaxCode, " _
                                        & "tblBankManagerBatchDT_3.imgTaxObj, tblBankManagerBatchDT_3.strCurrency, tblBankManagerBatchDT_3.decExchange, tblBankManagerBatchDT_3.bitIsForeign, tblBankManagerBatchDT_3.decDebitsF, tblBankManagerBatchDT_3.decCreditsF, tblBankManagerBatchDT_3.decLineTotExcF, " _
                                        & "tblBankManagerBatchDT_3.decLineTaxAmtF, tblBankManagerBatchDT_3.decLineTotIncF, tblBankManagerBatchDT_3.bitPosted " _
                                        & "FROM            tblBankManagerBatchDT AS tblBankManagerBatchDT_3 LEFT OUTER JOIN tblVendors ON " _
                                        & "tblBankManagerBatchDT_3.strCuVeGeInID = tblVendors.strVendName " _
                                        & "WHERE        (tblBankManagerBatchDT_3.strBMDocID = @SQDocID) AND (tblBankManagerBatchDT_3.strAccountType = @SQNameVendors) AND (tblBankManagerBatchDT_3.intLineNo > 0) " _
                                        & "UNION ALL " _
                                        & "SELECT    tblBankManagerBatchDT_2.strBMDocID,    tblBankManagerBatchDT_2.intLineNo, tblBankManagerBatchDT_2.dteJournalDate, tblBankManagerBatchDT_2.strDocumentType, " _
                                        & "tblBankManagerBatchDT_2.strAccountType, tblBankManagerBatchDT_2.strCuVeGeInID, tblAccounts.strDesc AS strAccountDescription, " _
                                        & "tblBankManagerBatchDT_2.intDept, tblBankManagerBatchDT_2.strLineComment, tblBankManagerBatchDT_2.strLineReference, " _
                                        & "tblBankManagerBatchDT_2.lngGroupId, tblBankManagerBatchDT_2.strSource, tblBankManagerBatchDT_2.decDebits, tblBankManagerBatchDT_2.decCredits, " _
                                        & "tblBankManagerBatchDT_2.decLineTotExc, tblBankManagerBatchDT_2.decLineTaxAmt, tblBankManagerBatchDT_2.decLineTotInc, tblBankManagerBatchDT_2.strTaxCode, " _
                                         & "tblBankManagerBatchDT_2.imgTaxObj, tblBankManagerBatchDT_2.strCurrency, tblBankManagerBatchDT_2.decExchange, tblBankManagerBatchDT_2.bitIsForeign, tblBankManagerBatchDT_2.decDebitsF, tblBankManagerBatchDT_2.decCreditsF, tblBankManagerBatchDT_2.decLineTotExcF, " _
                                        & "tblBankManagerBatchDT_2.decLineTaxAmtF, tblBankManagerBatchDT_2.decLineTotIncF, tblBankManagerBatchDT_2.bitPosted " _
                                        & "FROM            tblBankManagerBatchDT AS tblBankManagerBatchDT_2 LEFT OUTER JOIN tblAccounts ON " _
                                        & "tblBankManagerBatchDT_2.strCuVeGeInID = tblAccounts.intGLNumber " _
                                        & "WHERE        (tblBankManagerBatchDT_2.strBMDocID = @SQDocID) AND (tblBankManagerBatchDT_2.strAccountType IN ('General Ledger', 'Bank Transfer')) " _
                                        & "UNION ALL " _
                                        & "SELECT    tblBankManagerBatchDT_1.strBMDocID,        intLineNo, dteJournalDate, strDocumentType, " _
                                        & "strAccountType, strCuVeGeInID, '' AS strAccountDescription, intDept, strLineComment, strLineReference, lngGroupId, strSource, decDebits, decCredits, " _
                                        & "decLineTotExc, decLineTaxAmt, decLineTotInc, strTaxCode, imgTaxObj, strCurrency, decExchange, bitIsForeign, decDebitsF, decCreditsF, decLineTotExcF, " _
                                        & "decLineTaxAmtF, decLineTotIncF, bitPosted " _
                                        & "FROM            tblBankManagerBatchDT AS tblBankManagerBatchDT_1 " _
                                        & "WHERE        (strBMDocID = @SQDocID) AND (strAccountType IS NULL OR strAccountType = '') AND (intLineNo > 0)) AS z " _
                                        & "ORDER BY intLineNo  "


            sqlCDT.CommandText = sqlSelectDT
            sqlCDT.Parameters.AddWithValue("@SQDocID", strDocID)
            ' These two values must equal the texts stored in strAccountType for the customer and
            ' vendor branches to match any lines.
            sqlCDT.Parameters.AddWithValue("@SQNameCustomer", PL_NameCustomer)
            sqlCDT.Parameters.AddWithValue("@SQNameVendors", PL_NameVendors)


            Dim daDT As New SqlClient.SqlDataAdapter(sqlCDT)
            daDT.Fill(ds.tblBankManagerBatchDT)

            Dim sqlCA As New SqlClient.SqlCommand
            sqlCA.CommandTimeout = PL_ReportTimeout
            sqlCA.Connection = cn
            ' Loads every allocation of the document, ordered by detail line and then by
            ' allocation ID.
            Dim sqlSelectA As String = "SELECT        strBMDocID, lngAllocationID, lngBatchDTLineNo, strCuVe, decReceiptAmount, dteDate, " _
                        & "decVarianceHome, decActualPrepayAmountHome, decAcutalAPAmountHome, intCustTransID, " _
                         & "decDiscountAvailable, decDiscountAvailableHome, decDiscountTaken, decDiscountTakenHome, intCustTransType, " _
                          & "decDueAmountExcl, decDueAmountIncl, decDueAmountHomeIncl, decOriginalAmountIncl, " _
                          & "decOriginalAmountHomeIncl, decOriginalAmount, decOriginalAmountExcl, decTax, " _
                           & "strOrderNumber, strDocumentNumber, strJournalNumber, strReference, " _
                            & "decReceiptsAmount, decWithholdingTax, decPaymentAmtExcl, strParentCuVe " _
                    & "FROM            tblBankManagerAllocations WHERE        (strBMDocID = @SQDocIDA) ORDER BY strBMDocID, lngBatchDTLineNo, lngAllocationID "


            sqlCA.CommandText = sqlSelectA
            sqlCA.Parameters.AddWithValue("@SQDocIDA", strDocID)


            Dim daA As New SqlClient.SqlDataAdapter(sqlCA)
            daA.Fill(ds.tblBankManagerAllocations)


            ' All data now sits in ds, so the connection is closed before the report runs. Errors
            ' on close are ignored.
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try


            ' Merge copies the fetched rows into the report's own dataset instance, which the
            ' report reads when it runs.
            aReport.dsBankManagerBatch1.Merge(ds)


            ' The company name and footer go to the report through its parameter fields, not
            ' through the dataset.
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            ' Run renders the report, and both the print and the viewer branches use the
            ' aReport.Document it produces.
            aReport.Run()

            Dim PreviewTitle As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, "Bank Manager")

            If Preview = False Then

                ' Printing passes the rendered document to the ActiveReports print extension. The
                ' preview branch instead opens a non-modal viewer form that holds the same
                ' document.
                GrapeCity.ActiveReports.PrintExtension.Print(aReport.Document, True, True)
            Else
                Dim report As New frmRptBankManagerBatch()
                report.Viewer1.Document = aReport.Document
                report.Show()

            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, My.Forms.frmBankManager, False)
        Finally
            Try

                mySplForm.Close()
                mySplForm = Nothing
            Catch ex As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Confirmation is asked only when the bound list holds more than one row and the batch is not
    ''' recorded. Only a No answer, which is the default button, returns False. With one row or
    ''' none, or a recorded batch, the method returns True without asking.
    ''' </summary>
    Private Function StartNewTransaction() As Boolean

        If CType(gcBankManager.ItemsSource, BindingList(Of BMSetup)).Count > 1 Then
            If Not CheckRecorded() Then
                If Windows.Forms.MessageBox.Show("Are you sure you want to start a new transaction?", Windows.Forms.Application.ProductName, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Keeps the record menu item's enabled state equal to the record button's, so other code only
    ''' needs to toggle the button.
    ''' </summary>
    Private Sub btnRecord_IsEnabledChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles btnRecord.IsEnabledChanged
        mnuFileRecord.IsEnabled = btnRecord.IsEnabled
    End Sub

End Class
End Namespace
