' Imports a bank statement into the bank manager and reloads the resulting batch into the grid. If
' the account in txtAcct1 has an active row in tblYodleeBankConfig, the user picks feed
' transactions and YodleeBankManagerImport returns the batch number. Otherwise the user chooses a
' bank and a file, a new batch number is reserved in tblLastIDs, the file is parsed into the
' shared dtImportedStatement table, and a preview dialog is shown. In both cases, confirming the
' preview calls ImportedStatement, which loads the batch, refreshes every row through RefreshAll,
' recalculates amounts and tax, binds gcBankManager and clears tblBankManagerImports for that
' number. The members share state through class fields such as cn, mySplForm, dtImportedStatement
' and several flags.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Markup
Imports System.Windows.Threading
Imports DevExpress.Xpf.Core
Imports Palladium.DAL
Imports Palladium.Entities.Yodlee
Imports Palladium.ViewModels.Business.BankManager
Imports Palladium.Views.Business
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.PalladiumBusiness


Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl


#Region "Properties"

#End Region

    ''' <summary>
    ''' Handler for the import command. It chooses between the feed path and the file path only by
    ''' whether the configuration query below returned a row.
    ''' </summary>
    Private Sub ImportStatement_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        Dim count As Integer = 0
        Dim dtBankConfig As New DataTable
        ' cn is a shared connection, so it is opened only when it is not already open;
        ' ImportedStatement closes it again at the end.
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        Try
            ' The account number typed in txtAcct1 is matched against PalladiumBankAccount, and
            ' rows flagged inactive in either column are skipped. The join supplies strDesc, which
            ' is passed on as the account description, and only the first matching row is ever
            ' used.
            Dim sql As New SqlCommand("Select TOP 1 tblYodleeBankConfig.*,tblAccounts.strDesc from tblYodleeBankConfig INNER JOIN tblAccounts ON tblAccounts.intGLNumber=tblYodleeBankConfig.PalladiumBankAccount WHERE tblYodleeBankConfig.PalladiumBankAccount=@PalladiumBankAccount AND tblYodleeBankConfig.InactiveAccount<>1 AND tblYodleeBankConfig.IsInactive<>1", cn)
            sql.Parameters.AddWithValue("@PalladiumBankAccount", txtAcct1.Text)
            Dim da As New SqlDataAdapter(sql)
            da.Fill(dtBankConfig)

            If dtBankConfig IsNot Nothing Then
                count = dtBankConfig.Rows.Count
            End If
        Catch ex As Exception
            ' When the query fails, the error is shown and count stays 0, so the handler falls
            ' through to the file import path.
            ErrorDialog.Show(ex, frmBankManager, False)
        End Try


        Try
            If count > 0 Then

                ' The view model receives the configured account number, the linked GL account and
                ' its description, in that order.
                Dim transactions As YodleeStatementImportViewModel = New YodleeStatementImportViewModel(Convert.ToString(dtBankConfig.Rows(0).Item("AccountNumber")), Convert.ToString(dtBankConfig.Rows(0).Item("PalladiumBankAccount")), Convert.ToString(dtBankConfig.Rows(0).Item("strDesc")))
                Dim Add As YodleeStatementImport = New YodleeStatementImport(transactions)
                Add.ShowDialog()
                ' When the dialog leaves IsOk false, the handler returns without importing
                ' anything.
                If Not transactions.IsOk Then Return
                Dim id As Long

                ' Only pending transactions the user ticked are passed in. The returned id is used
                ' as the batch number, and 0 skips the preview entirely.
                id = YodleeBankManagerImport(transactions.TransactionListPending.Where(Function(x) x.IsChecked).ToList())
                If (id <> 0) Then

                    ' LoadGrid gets the shared dtImportedStatement field, which this branch does
                    ' not rebuild, with custom layout off. The preview's item sources are then
                    ' keyed on id.
                    Call My.Forms.frmBankManagerStatementPreview.UcBankManagerStatementPreview1.LoadGrid(dtImportedStatement, False)
                    Call My.Forms.frmBankManagerStatementPreview.UcBankManagerStatementPreview1.SetItemSourcesFromID(id)

                    ' The preview form is a shared default instance, so Cancel is disabled here
                    ' for the feed path and re-enabled below for the file path.
                    My.Forms.frmBankManagerStatementPreview.UcBankManagerStatementPreview1.btnCancel.IsEnabled = False
                    If My.Forms.frmBankManagerStatementPreview.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ImportedStatement(id)
                        My.Forms.frmBankManagerStatementPreview.Close()
                    Else
                        My.Forms.frmBankManagerStatementPreview.Close()

                    End If
                End If

            Else

                My.Forms.frmBankManagerStatementPreview.UcBankManagerStatementPreview1.btnCancel.IsEnabled = True
                If Not StartNewTransaction() Then Exit Sub
                Dim lngBMINumber As Long
                lngBMINumber = 0

                If CheckUserStatement() Or Not blnNewImport Then Exit Sub 'if user tries to import a statement while another one is open, prompt user and close previous one.

                If (My.Forms.frmBankManagerChooseBank.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    ' Pressing OK with no bank selected throws InvalidUserOperationException,
                    ' which the outer Catch reports through ErrorDialog.
                    If My.Forms.frmBankManagerChooseBank.strSelectedBank = "" Then

                        Throw New InvalidUserOperationException("Please select a Bank Account")
                    End If

                    ' The combo text is kept in strImportedBankStatement, and GetImportFileType
                    ' uses it to decide which file types a custom layout accepts.
                    strImportedBankStatement = My.Forms.frmBankManagerChooseBank.UcBankManagerChooseBank1.cboBank.Text
                    blnIsCustomLayout = My.Forms.frmBankManagerChooseBank.blnIsCustomLayout
                    My.Forms.frmBankManagerChooseBank.Close()
                    Dim ofd As New OpenFileDialog
                    If blnIsCustomLayout Then
                        ' Custom layouts restrict the picker to either Excel or text files; any
                        ' other type returned leaves DefaultExt and Filter at their defaults.
                        Select Case GetImportFileType(strImportedBankStatement)
                            Case clSystemVariables.ImportFilesTypes.Excel
                                ofd.DefaultExt = "*.xlsx;"
                                ' Filter entries come in description|pattern pairs, and the first
                                ' pair, labelled "*", lists every extension of the group.
                                ofd.Filter = "*|*.xls;*.xlsx|Excel 2003|*.xls|Excel 2007|*.xlsx"
                            Case clSystemVariables.ImportFilesTypes.Text
                                ofd.DefaultExt = "*.csv;"
                                ofd.Filter = "*|*.csv;*.txt|Comma-separated values|*.csv|Comma-separated Text|*.txt"

                        End Select
                    Else
                        ofd.DefaultExt = ".ofc"
                        ofd.Filter = "*|*.ofc;*.ofx;*.csv;*.qif;*.txt;*.xls;*.xlsx;*.zip|Open Financial Connectivity|*.ofc|Open Financial Exchange|*.ofx|Comma-separated values|*.csv|Quicken Interchange Format|*qif|Text|*.txt|Excel 2003|*.xls|Excel 2007|*.xlsx" 'set file types as filter
                    End If
                    If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        mySplForm = New frmProgressDialog
                        mySplForm.Show()
                        mySplForm.lblStatus.Text = "Importing Statement..."
                        DoSomething()

                        Dim strFile As String
                        strFile = ofd.FileName

                        ' A fresh 24-column table is built for each import. Column order matters
                        ' because the summary row added after parsing is filled by position, with
                        ' index 0 as Type, 1 as Date and so on up to 7 as ID.
                        dtImportedStatement = New DataTable()
                        dtImportedStatement.Columns.Add("Type", GetType(String))
                        dtImportedStatement.Columns.Add("Date", GetType(Date))
                        dtImportedStatement.Columns.Add("Amount", GetType(Decimal))
                        dtImportedStatement.Columns.Add("TID", GetType(String))
                        dtImportedStatement.Columns.Add("Name", GetType(String))
                        dtImportedStatement.Columns.Add("Comment", GetType(String))
                        dtImportedStatement.Columns.Add("DocType", GetType(String))
                        dtImportedStatement.Columns.Add("ID", GetType(Integer))
                        dtImportedStatement.Columns.Add("AccType", GetType(String))
                        dtImportedStatement.Columns.Add("AccName", GetType(String))
                        dtImportedStatement.Columns.Add("AccDesc", GetType(String))
                        dtImportedStatement.Columns.Add("TaxCode", GetType(String))
                        dtImportedStatement.Columns.Add("TaxType", GetType(String))
                        dtImportedStatement.Columns.Add("MappingName", GetType(String))
                        dtImportedStatement.Columns.Add("BlankString", GetType(String))
                        dtImportedStatement.Columns.Add("Zero", GetType(Integer))
                        dtImportedStatement.Columns.Add("User", GetType(String))
                        dtImportedStatement.Columns.Add("lngBMINumber", GetType(Long))
                        dtImportedStatement.Columns.Add("NULL", GetType(String))
                        dtImportedStatement.Columns.Add("YodleeReference", GetType(String))
                        dtImportedStatement.Columns.Add("Reference", GetType(String))
                        dtImportedStatement.Columns.Add("Customer", GetType(String))

                        dtImportedStatement.Columns.Add("Vendor", GetType(String))
                        dtImportedStatement.Columns.Add("GLNumber", GetType(String))

                        ' These defaults fill any row added without those values: empty strings,
                        ' zero and the current user's name.
                        dtImportedStatement.Columns("BlankString").DefaultValue = "" : dtImportedStatement.Columns("YodleeReference").DefaultValue = "" : dtImportedStatement.Columns("Zero").DefaultValue = 0 : dtImportedStatement.Columns("User").DefaultValue = PL_oCurrentUser.UserName

                        Dim t As SqlClient.SqlTransaction


                        t = Nothing
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' The new number is read and written back in one transaction before the
                        ' file is read. If the update fails, it is rolled back and the import stops.
                        t = cn.BeginTransaction()
                        Try
                            ' UPDLOCK with HOLDLOCK keeps the lock until Commit, so two imports
                            ' running together cannot read the same value. If the stored maximum
                            ' is 41, this returns 42, writes 42 back and stamps 42 on every row;
                            ' an empty or NULL maximum gives 1.
                            Dim cmd As New SqlCommand("SELECT ISNULL(MAX(lngBMINumber), 0) + 1 FROM tblLastIDs WITH (UPDLOCK, HOLDLOCK)", cn, t)
                            Using drBM As SqlDataReader = cmd.ExecuteReader                   ' read current last entry
                                drBM.Read()
                                lngBMINumber = drBM(0)
                                drBM.Close()
                            End Using
                            ' Setting the default value means every row that importStatement adds
                            ' carries this batch number automatically.
                            dtImportedStatement.Columns("lngBMINumber").DefaultValue = lngBMINumber

                            Dim cmd4 As New SqlCommand("UPDATE tblLastIDs SET lngBMINumber = @SQNum", cn, t)            'update the last used number in the lastIDs table
                            cmd4.Parameters.AddWithValue("@SQNum", lngBMINumber)
                            cmd4.ExecuteNonQuery()
                            t.Commit()
                        Catch ex As Exception
                            ' On failure the reservation is rolled back and the progress dialog
                            ' closed, and the handler exits before the file is read.
                            ErrorDialog.Show(ex, frmBankManager, False)
                            t.Rollback()
                            mySplForm.Close()
                            mySplForm = Nothing
                            Exit Sub
                        End Try

                        ' importStatement fills the table from the chosen file and sets
                        ' blnInvalidFile when it rejects it. The flag is cleared here so the next
                        ' import starts clean.
                        importStatement(strFile, dtImportedStatement, Nothing)
                        If blnInvalidFile Then
                            blnInvalidFile = False
                            mySplForm.Close()
                            mySplForm = Nothing
                            Exit Sub
                        End If

                        ' Adds a summary row by position: type CREDIT, today's date, zero amount,
                        ' empty TID, the file name as Name, DocType Receipt and ID 0. Comment
                        ' (index 5) stays empty, and the remaining columns take their defaults.
                        Dim datarowtotal(7) As String
                        ReDim datarowtotal(7)
                        datarowtotal(0) = "CREDIT"
                        datarowtotal(1) = Date.Now.Date
                        datarowtotal(2) = 0
                        datarowtotal(3) = ""
                        datarowtotal(4) = ofd.SafeFileName
                        datarowtotal(6) = "Receipt"
                        datarowtotal(7) = 0
                        dtImportedStatement.Rows.Add(datarowtotal)

                        Try
                            ' Closing is wrapped in an empty Try so a failure to close the
                            ' progress dialog does not abort the import.
                            mySplForm.Close()
                            mySplForm = Nothing
                        Catch

                        End Try

                        DoSomething()
                    Else
                        Exit Sub
                    End If

                    ' blnFNBIntrim and blnFNBIntrimVerified are set outside this method. When the
                    ' first is set, the preview appears only if the second is also set; otherwise
                    ' the user sees "Invalid Column Heading" and nothing is loaded.
                    If blnFNBIntrim Then
                        If blnFNBIntrimVerified Then
                            Call My.Forms.frmBankManagerStatementPreview.UcBankManagerStatementPreview1.LoadGrid(dtImportedStatement, blnIsCustomLayout)
                            Call My.Forms.frmBankManagerStatementPreview.UcBankManagerStatementPreview1.SetItemSourcesFromID(lngBMINumber)
                            ' Only OK loads the batch into the grid; the preview form is closed on
                            ' both outcomes.
                            If My.Forms.frmBankManagerStatementPreview.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                ImportedStatement(lngBMINumber)
                                My.Forms.frmBankManagerStatementPreview.Close()
                            Else
                                My.Forms.frmBankManagerStatementPreview.Close()

                            End If
                        Else
                            System.Windows.MessageBox.Show("Invalid Column Heading", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                            My.Forms.frmBankManagerStatementPreview.Close()
                            Exit Sub
                        End If
                    Else
                        ' Non-flagged imports go straight to the preview with the reserved batch
                        ' number and the layout choice from the bank dialog.
                        Call My.Forms.frmBankManagerStatementPreview.UcBankManagerStatementPreview1.LoadGrid(dtImportedStatement, blnIsCustomLayout)
                        Call My.Forms.frmBankManagerStatementPreview.UcBankManagerStatementPreview1.SetItemSourcesFromID(lngBMINumber)
                        If My.Forms.frmBankManagerStatementPreview.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ImportedStatement(lngBMINumber)
                            My.Forms.frmBankManagerStatementPreview.Close()
                        Else
                            My.Forms.frmBankManagerStatementPreview.Close()

                        End If
                    End If
                Else
                    ' A cancelled bank choice just closes the dialog without reserving a number.
                    My.Forms.frmBankManagerChooseBank.Close()
                End If
            End If

        Catch ex As Exception
            ' mySplForm may already be Nothing here, so the close is wrapped in its own Try and
            ' any error from it is ignored before the real error is shown.
            Try
                mySplForm.Close()
                mySplForm = Nothing
            Catch

            End Try
            ErrorDialog.Show(ex, frmBankManager, False)
        End Try
    End Sub

    ''' <summary>
    ''' Callers pass a Long batch number, which is received here as an Integer. blnImport stays
    ''' False while rows are rebuilt and is set to True only at the very end, so an exception
    ''' rethrown from the loop leaves it False.
    ''' </summary>
    Public Sub ImportedStatement(ByVal lngBMINumber As Integer)
        blnIsUpdatedDocNumber = False
        blnImport = False

        Call NewProcessing(True, True, Nothing, True)

        ' A new DAL is created on the current connection string. prBMPreview_Select returns the
        ' rows stored under this batch number, with the customer and vendor name settings passed
        ' through.
        dal = New DAL(mSysVariables.PL_CurrentConnectionString)

        Dim ListBMSetup As New BindingList(Of BMSetup)
        ListBMSetup = dal.BMSetup_Select(lngBMINumber, "prBMPreview_Select", PL_NameCustomer, PL_NameVendors)

        ' RefreshAll runs RefreshBM on every row before the amount and tax fixes below are
        ' applied.
        Call RefreshAll(ListBMSetup)

        Try
            For Each bmsSetup As BMSetup In ListBMSetup
                ' strDefCBPayments is overwritten with each row's own TaxCode, so the tax line
                ' created further down uses that same code.
                strDefCBPayments = bmsSetup.TaxCode

                If Not bmsSetup Is Nothing Then

                    Dim dblAmount As Decimal
                    dblAmount = 0
                    ' Only General Ledger rows that have a tax code are recalculated; every other
                    ' row is bound unchanged.
                    If bmsSetup.AccountType = "General Ledger" And bmsSetup.TaxCode IsNot Nothing Then

                        If Not bmsSetup.DocumentType = "Payment" Then         ' if type is anything than payment it should be Receipt
                            ' A tax line is created only when the row has none and receipt tax
                            ' codes are set up.
                            If IsNothing(bmsSetup.TaxObject) Then
                                If Not oTaxCodesReceipts.TaxNotSetup Then
                                    bmsSetup.TaxCode = strDefCBPayments
                                    bmsSetup.TaxObject = New clTaxLine(oTaxCodesReceipts, oVendorExemptions, Nothing) With {.InputTaxCode = strDefCBPayments}
                                End If
                            End If

                            ' The original amount is kept because the tax split below can replace
                            ' Amount with an unsigned value, and the sign is restored from this
                            ' copy afterwards.
                            dblAmount = bmsSetup.Amount
                            ' Total becomes the absolute sum when it matches that sum, and
                            ' otherwise the absolute amount. For Amount -100, Tax 15 and Total
                            ' -115 it becomes 115; with Total -90 it becomes 100. Either way Total
                            ' is non-negative after this step.
                            If Not Math.Abs(bmsSetup.Total) = Math.Abs(bmsSetup.Amount) + Math.Abs(bmsSetup.Tax) Then
                                bmsSetup.Total = Math.Abs(bmsSetup.Amount)
                            Else
                                bmsSetup.Total = Math.Abs(bmsSetup.Amount) + Math.Abs(bmsSetup.Tax)
                            End If

                            ' Comparing a String to Nothing with <> is false for an empty string
                            ' in VB, so rows with a blank tax code are skipped as well.
                            If oTaxCodesReceipts.TaxNotSetup = False And bmsSetup.TaxCode <> Nothing Then
                                Try
                                    Dim oLine As clTaxLine = bmsSetup.TaxObject
                                    ' The unsigned total is fed to the tax line. Only a valid,
                                    ' tax-inclusive line replaces Amount, Tax and Total with its
                                    ' subtotal, tax and total split.
                                    oLine.InputLineAmount = bmsSetup.Total
                                    oLine.InputTaxCode = bmsSetup.TaxCode
                                    If oLine.LineNotValid = False Then
                                        If oLine.ReturnTaxIncluded Then
                                            bmsSetup.Amount = oLine.ReturnSubTotal
                                            bmsSetup.Tax = oLine.ReturnTotalTax
                                            bmsSetup.Total = oLine.ReturnTotal
                                        End If
                                    End If
                                Catch ex As Exception
                                    Throw ex
                                End Try


                            End If
                        Else      ''its payment
                            ' Payments follow the same steps as receipts but use the payment tax
                            ' code set.
                            If IsNothing(bmsSetup.TaxObject) Then
                                If Not oTaxCodesPayments.TaxNotSetup Then
                                    bmsSetup.TaxCode = strDefCBPayments
                                    bmsSetup.TaxObject = New clTaxLine(oTaxCodesPayments, oVendorExemptions, Nothing) With {.InputTaxCode = strDefCBPayments}
                                End If
                            End If

                            dblAmount = bmsSetup.Amount
                            If Not Math.Abs(bmsSetup.Total) = Math.Abs(bmsSetup.Amount) + Math.Abs(bmsSetup.Tax) Then
                                bmsSetup.Total = Math.Abs(bmsSetup.Amount)
                            Else
                                bmsSetup.Total = Math.Abs(bmsSetup.Amount) + Math.Abs(bmsSetup.Tax)
                            End If

                            If oTaxCodesPayments.TaxNotSetup = False And bmsSetup.TaxCode <> Nothing Then
                                Try
                                    Dim oLine As clTaxLine = bmsSetup.TaxObject
                                    oLine.InputLineAmount = bmsSetup.Total
                                    oLine.InputTaxCode = bmsSetup.TaxCode
                                    If oLine.LineNotValid = False Then
                                        If oLine.ReturnTaxIncluded Then
                                            bmsSetup.Amount = oLine.ReturnSubTotal
                                            bmsSetup.Tax = oLine.ReturnTotalTax
                                            bmsSetup.Total = oLine.ReturnTotal
                                        End If
                                    End If
                                Catch ex As Exception
                                    Throw ex
                                End Try

                            End If
                        End If

                        ' The sign is detected from the text of the original amount. With Amount
                        ' -100, Tax 15 and Total 115 after the step above, Amount stays -100, Tax
                        ' becomes -15 and Total becomes -115; values that are already negative are
                        ' left as they are.
                        If dblAmount.ToString.Contains("-") Then
                            bmsSetup.Amount = IIf(bmsSetup.Amount.ToString.Contains("-"), bmsSetup.Amount, bmsSetup.Amount * -1)
                            bmsSetup.Tax = IIf(bmsSetup.Tax.ToString.Contains("-"), bmsSetup.Tax, bmsSetup.Tax * -1)
                            bmsSetup.Total = IIf(bmsSetup.Total.ToString.Contains("-"), bmsSetup.Total, bmsSetup.Total * -1)
                        Else
                            bmsSetup.Amount = bmsSetup.Amount
                            bmsSetup.Tax = bmsSetup.Tax
                            bmsSetup.Total = bmsSetup.Total
                        End If
                    End If
                End If
            Next
            ' BMViewEditing is given whichever row the grid reports as current once the list is
            ' bound.
            gcBankManager.ItemsSource = ListBMSetup
            BMViewEditing(gcBankManager.CurrentItem)
        Catch ex As Exception
            Throw ex

        End Try

        gcBankManager.ItemsSource = ListBMSetup

        Dim t As SqlClient.SqlTransaction
        t = Nothing
        ' The delete runs in its own transaction after the grid is loaded. A failure is shown and
        ' rolled back but does not stop the method, and the Finally block closes cn either way.
        If cn.State <> ConnectionState.Open Then cn.Open()
        t = cn.BeginTransaction()
        Try
            Dim cmd2 As New SqlCommand("DELETE FROM tblBankManagerImports WHERE lngImportedID = @SQNum", cn, t)                 'if it exists, delete from BM_Imports
            cmd2.Parameters.AddWithValue("@SQNum", lngBMINumber)
            cmd2.ExecuteNonQuery()
            t.Commit()
        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
            t.Rollback()
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try


        blnImport = True
    End Sub

    ''' <summary>
    ''' Opens statements from one month ago through today, both truncated to midnight; run on 15
    ''' March, the range is 15 February to 15 March.
    ''' </summary>
    Private Sub OpenStatement_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        Dim startDate As Date = Date.Now
        startDate = startDate.AddMonths(-1)
        Dim startDate2 As Date = startDate.Date
        startDate = Date.Now
        OpenStatement(startDate2, startDate.Date, False)
    End Sub

    ''' <summary>
    ''' Shows a wait cursor and a progress dialog, calls RefreshBM for each row in list order, then
    ''' restores the cursor. An empty list just shows and closes the dialog. An exception from
    ''' RefreshBM is not caught here and leaves the loop.
    ''' </summary>
    Public Sub RefreshAll(ByVal listBMSetup As BindingList(Of BMSetup))

        frmBankManager.Cursor = Cursors.WaitCursor
        mySplForm = New frmProgressDialog
        mySplForm.Show()
        Dim intTotalRows As Integer = listBMSetup.Count
        Dim intCurrentRow As Integer = 0
        For Each bmItem As BMSetup In listBMSetup
            ' Errors while updating the progress display are ignored so that the refresh itself
            ' continues.
            Try
                intCurrentRow += 1
                mySplForm.lblStatus.Text = "Refreshing Batch Details " & intCurrentRow & " of " & intTotalRows
                ' Maximum is set before Value on every pass, so for three rows the bar steps 1 of
                ' 3, 2 of 3, 3 of 3 without exceeding the range.
                mySplForm.proStatusBar.Maximum = intTotalRows
                mySplForm.proStatusBar.Value = intCurrentRow
            Catch ex As Exception

            End Try
            DoSomething()
            RefreshBM(bmItem)
        Next

        Try
            ' The dialog is closed inside a Try so a failure here still lets the cursor be
            ' restored.
            mySplForm.Close()
            mySplForm = Nothing
        Catch ex As Exception

        End Try
        frmBankManager.Cursor = Cursors.Arrow

    End Sub

End Class
End Namespace
