#Region "Imports"
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Grid
Imports DevExpress.XtraGrid
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccessRepository
Imports Palladium.DAL
Imports NorreLio.Palladium.Controls
Imports System.Windows
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Editors
Imports NorreLio.Palladium.ViewModels
#End Region

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class ucBankManager
        Inherits System.Windows.Controls.UserControl

#Region "Class Variables"

#End Region

#Region "Controls"

#End Region

#Region "UI Function"

        ''' <summary>
        ''' Returns whether or not the transaction has been posted and disables controls if true
        ''' </summary>
        ''' <returns>The record status on the row</returns>
        ''' <remarks>
        ''' Controls Disabled: dtpDocDate, txtBankDesc, txtAcct1, btnFind, cboPaidBy, mnuDelete, and btnSaveandClose
        ''' </remarks>
        Public Function CheckRecorded() As Boolean

            ' The result is True only when at least one named line is posted and no unposted line
            ' has a non-blank account name. Any failure leaves it False, so the screen stays
            ' editable.
            blnRecorded = False
            ' Check if there are any entries that are not posted (entered by user which does not have an account name
            Try
                Dim bindSource As BindingList(Of BMSetup) = gcBankManager.ItemsSource
                ' These queries are deferred. They run inside the inner Try below, where errors
                ' are swallowed and the value set so far is kept.
                Dim bindSource1 = From t As BMSetup In bindSource Where t.Posted = False And IsNothing(t.AccountName) = False
                Dim bindSource2 = From t As BMSetup In bindSource Where t.Posted = True And IsNothing(t.AccountName) = False

                '' Next check if the row has been posted
                Try
                    For Each rowBank As BMSetup In bindSource2
                        blnRecorded = True
                        Exit For
                    Next

                    '' Finally check for empty lines
                    For Each rowBank As BMSetup In bindSource1
                        ' Unposted lines with a blank name are treated as empty grid rows and do
                        ' not reopen editing.
                        If rowBank.AccountName.Trim = "" Then
                        Else
                            blnRecorded = False
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
            Catch ex As Exception
                blnRecorded = False
            End Try

            ''Disable/ Enable controls according to what is found
            Try
                dtpDocDate.IsEnabled = Not blnRecorded
                ' The description stays disabled whether or not the batch is posted.
                txtBankDesc.IsEnabled = False
                txtAcct1.IsEnabled = Not blnRecorded
                btnFind.IsEnabled = Not blnRecorded
                cboPaidBy.IsEnabled = Not blnRecorded
                mnuDelete.IsEnabled = Not blnRecorded
                btnSaveandClose.IsEnabled = Not blnRecorded
                If blnRecorded = True Then
                    ' The same menu item reverses a posted batch or deletes an unposted one.
                    btnReverse.Header = "Reverse"
                Else
                    btnReverse.Header = "Delete"
                End If
            Catch ex As Exception

            End Try

            Return blnRecorded
        End Function

        ''' <summary>
        ''' Pre: None
        ''' Task: If the transaction has been posted disable the command otherwise enable it
        ''' Post: None
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Record_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            ' This reads the value cached by the last CheckRecorded call, so that call must run
            ' before the command state can be trusted.
            e.CanExecute = Not blnRecorded
        End Sub

        ''' <summary>
        ''' Pre: None
        ''' Task: If the transaction has been posted disable the command otherwise enable it
        ''' Post: None
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SaveClose_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = Not blnRecorded
        End Sub

        ''' <summary>
        ''' Pre: None
        ''' Task: Always enable the command
        ''' Post: None
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Print_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        ''' <summary>
        ''' Pre: None
        ''' Task: Always enable the command
        ''' Post: None
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub PrintPreview_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Private Sub PrintPreviewBeforeRecord_CanExecute(sender As Object, e As System.Windows.Input.CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        ''' <summary>
        ''' True when every other named line's account name contains strDeptVerify. Lines with no
        ''' name are ignored.
        ''' </summary>
        Private Function AllAcctsDeptLinked(ByVal bmRow As BMSetup) As Boolean
            Dim bolLinked As Boolean
            bolLinked = True

            Dim bindSource As BindingList(Of BMSetup) = gcBankManager.ItemsSource

            ' The row itself is excluded by ID, so any other row sharing its ID is skipped too.
            For Each bmItem As BMSetup In (From t As BMSetup In bindSource Where t.ID < bmRow.ID)
                If Not bmItem.AccountName Is Nothing Then
                    If bmItem.AccountName.IndexOf(strDeptVerify) < 0 Then
                        bolLinked = False
                    End If
                End If
            Next

            For Each bmItem As BMSetup In (From t As BMSetup In bindSource Where t.ID > bmRow.ID)
                If Not bmItem.AccountName Is Nothing Then
                    If bmItem.AccountName.IndexOf(strDeptVerify) < 0 Then
                        bolLinked = False
                    End If
                End If
            Next

            Return bolLinked
        End Function

#End Region

#Region "Transaction Recording"

        ''' <summary>
        ''' Pre: None
        ''' Task: Record the transaction in accounting but do not commit the transaction
        ''' and do not insert an entry into BrokerReconAdjust as that is handled in Bank Reconcilliation
        ''' Post: The journal number is stored on the row
        ''' </summary>
        ''' <param name="bmRow">The row of the list which is being recorded</param>
        ''' <param name="Trans">The SQL transaction in which the transaction is being recorded</param>
        ''' <returns>Return true if succssful</returns>
        ''' <remarks></remarks>
        Public Function RecordBankTransfer(ByVal bmRow As BMSetup, ByVal Trans As SqlClient.SqlTransaction) As Boolean
            Dim strFromAcct As String = ""
            Dim strToAcct As String = ""
            Dim curFrom As Decimal = 0
            Dim strFromCurr As String = ""
            Dim strToCurr As String = ""
            Dim dblFromExchange As Decimal = 0
            Dim dblToExchange As Decimal = 0

            If bmRow.DocumentType = "Receipt" Then
                strFromAcct = bmRow.AccountName
                strToAcct = txtAcct1.Text
                curFrom = bmRow.Total
                strFromCurr = bmRow.Currency
                strToCurr = cboCurrency.Text
                dblFromExchange = bmRow.CustExchange
                dblToExchange = nudBankExchange.Value
            ElseIf bmRow.DocumentType = "Payment" Then
                strFromAcct = txtAcct1.Text
                strToAcct = bmRow.AccountName
                ' Payments carry a negative Total, so negating it yields the positive amount to
                ' move. A Total of -250 becomes 250.
                curFrom = bmRow.Total * -1
                strFromCurr = cboCurrency.Text
                strToCurr = bmRow.Currency
                dblFromExchange = nudBankExchange.Value
                dblToExchange = bmRow.CustExchange
            Else
                ' An unknown document type posts nothing and returns False without an error.
                Return False
            End If

            Try
                ''perform initial validations
                If curFrom = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please Enter an Amount to Transfer on line " & bmRow.ID & ".")
                End If
            Catch ex As Exception
                intErrorLineNo = bmRow.ID
                Throw
            End Try

            ''begin recording actual transaction
            Try
                ''ensure connection
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' The header is raised in home currency at rate 1. Foreign amounts are carried per
                ' line.
                Dim GL As New clGLEntry(Trans, bmRow.Date, PL_HomeCurrencyCode, 1, False) 'Constructor forms the header entry
                GL.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                GL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                GL.BankReconType = clGLEntry.BankReconTransModuleTypes.General
                GL.CustVendGenInvID = "0"
                GL.EntryType = clGLEntry.JournalEntryType.aecjet_General
                GL.PayType = clGLEntry.JournalEntryPayType.Unclassifed
                GL.Comment = txtComment1.Text
                GL.Source = "Bank Transfer"

                ' ''Check for the AccountNumber of the Bank
                Dim curJournalTotal As Decimal = 0
                If bmRow.DocumentType = "Receipt" Then
                    ' ''Receipt: credit accountname amount > debit bank amount
                    ''Debit Bank
                    If String.Compare(strToCurr, PL_HomeCurrencyCode) = 0 Then
                        GL.AddEntry(mSysFunctions.GetAccountNumber(strToAcct), curFrom, False, bmRow.Comment, _
                                    mSysFunctions.GetDepartmentNumber(strToAcct), 0, "", False, "", 0, False, False, "", False)
                        curJournalTotal = curFrom
                    Else
                        ' Total is taken in the bank's currency for both types. The bank line
                        ' carries it as the foreign amount, and the home amount is Total times the
                        ' bank rate: 100 at 1.35 gives 135.
                        GL.AddEntry(mSysFunctions.GetAccountNumber(strToAcct), curFrom * dblToExchange, _
                                    False, bmRow.Comment, _
                                    mSysFunctions.GetDepartmentNumber(strToAcct), curFrom, _
                                    "", True, strToCurr, dblToExchange, False, False, "", False)
                        curJournalTotal = curFrom * dblToExchange
                    End If

                    ''Credit Account
                    If String.Compare(strFromCurr, PL_HomeCurrencyCode) = 0 Then
                        GL.AddEntry(mSysFunctions.GetAccountNumber(strFromAcct), curJournalTotal, True, _
                                    bmRow.Comment, mSysFunctions.GetDepartmentNumber(strFromAcct), 0, "", False, "", 0, False, False, "", False)
                    Else
                        ' The account side reuses the home total so the journal balances. Its
                        ' foreign amount is derived back through the row's rate: 135 / 1.25 gives
                        ' 108. A zero rate throws DivideByZeroException.
                        GL.AddEntry(mSysFunctions.GetAccountNumber(strFromAcct), curJournalTotal, True, _
                                    bmRow.Comment, mSysFunctions.GetDepartmentNumber(strFromAcct), _
                                    curJournalTotal / dblFromExchange, "", True, _
                                    strFromCurr, dblFromExchange, False, False, "", False)
                    End If

                ElseIf bmRow.DocumentType = "Payment" Then
                    If String.Compare(strFromCurr, PL_HomeCurrencyCode) = 0 Then
                        ''Credit Bank
                        GL.AddEntry(mSysFunctions.GetAccountNumber(strFromAcct), curFrom, True, bmRow.Comment, _
                                    mSysFunctions.GetDepartmentNumber(strFromAcct), 0, "", False, "", 0, False, False, "", False)
                        curJournalTotal = curFrom
                    Else
                        ' Same conversion as receipts, with the bank credited: 250 at 1.35 gives a
                        ' home amount of 337.50, which the account debit then repeats.
                        GL.AddEntry(mSysFunctions.GetAccountNumber(strFromAcct), curFrom * dblFromExchange, _
                                    True, bmRow.Comment, _
                                    mSysFunctions.GetDepartmentNumber(strFromAcct), curFrom, "", True, strFromCurr, dblFromExchange, False, False, "", False)
                        curJournalTotal = curFrom * dblFromExchange
                    End If

                    ''debit the account (Ex Toronto Dominion)
                    If String.Compare(strToCurr, PL_HomeCurrencyCode) = 0 Then
                        GL.AddEntry(mSysFunctions.GetAccountNumber(strToAcct), curJournalTotal, False, _
                                    bmRow.Comment, mSysFunctions.GetDepartmentNumber(strToAcct), 0, "", False, "", 0, False, False, "", False)
                    Else
                        GL.AddEntry(mSysFunctions.GetAccountNumber(strToAcct), curJournalTotal, False, _
                                    bmRow.Comment, mSysFunctions.GetDepartmentNumber(strToAcct), _
                                    curJournalTotal / dblToExchange, "", True, _
                                    strToCurr, dblToExchange, False, False, "", False)
                    End If
                Else
                    Return False
                End If
                GL.uCommit(True, False, False, 0) ''ucommit
                ' The journal number exists only after uCommit, and the clearing update below
                ' matches on it. Keep this order.
                bmRow.JournalID = GL.RETURNTransJournalNumber

                Try
                    ' This runs inside the caller's transaction so it can see the reconciliation
                    ' rows just posted by GL. It matches them by the "Bank Transfer" source and
                    ' this line's journal number. The single chkRecon value applies to every line
                    ' in the batch.
                    Dim clrCMD As New SqlClient.SqlCommand("UPDATE tblBankRecTrans SET bitcleared = @SQBitCleared WHERE strSource = @SQStrSource AND lngJourID = @SQlngJourID ", cn, Trans)
                    clrCMD.Parameters.AddWithValue("@SQBitCleared", chkRecon.IsChecked)
                    clrCMD.Parameters.AddWithValue("@SQStrSource", GL.Source)
                    clrCMD.Parameters.AddWithValue("@SQlngJourID", bmRow.JournalID)
                    clrCMD.ExecuteNonQuery()
                Catch e1 As SqlException When e1.Number = 2627
                    Return False
                Catch ex As Exception
                    ' An unset Integer is 0, so only the first failing line is kept.
                    If intErrorLineNo = Nothing Then
                        Try
                            intErrorLineNo = bmRow.ID
                        Catch ex2 As Exception

                        End Try
                    End If
                    Throw ex
                End Try
            Catch ex As Exception
                ' The exception is rethrown as its own type with the line ID prefixed. A type
                ' without a public constructor taking (String, Exception) is wrapped in a plain
                ' Exception instead. The zero-amount check above sits outside this Try, so its
                ' message is not wrapped twice.
                If ex.GetType().GetConstructor(New System.Type() {GetType(String), GetType(Exception)}) Is Nothing Then
                    Throw New Exception("Error On Line ID: " & bmRow.ID & vbCrLf & ex.Message, ex)
                End If
                Throw CType(Activator.CreateInstance(ex.GetType(), "Error On Line ID: " & bmRow.ID & vbCrLf & ex.Message, ex), Exception)
            End Try
            Return True


        End Function

        ''' <summary>
        ''' Pre: None
        ''' Task: Validate the transaction to be recorded in accounting is in a valid fashion before it is recorded
        ''' and display any error to the user.
        ''' Post: None
        ''' </summary>
        ''' <returns>Return true if successful</returns>
        ''' <remarks></remarks>
        Public Function ValidateBankTransfer(ByVal bmRow As BMSetup) As Boolean
            ' This mirrors the zero-amount rule in RecordBankTransfer. Here the error is shown and
            ' False returned instead of thrown.
            Try
                Dim curFrom As Decimal = 0
                If bmRow.DocumentType = "Receipt" Then
                    curFrom = bmRow.Total
                ElseIf bmRow.DocumentType = "Payment" Then
                    curFrom = bmRow.Total * -1
                Else
                    ' An unknown type fails silently, with no dialog.
                    Return False
                End If
                ''perform initial validations
                If curFrom = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please Enter an Amount to Transfer on line " & bmRow.ID & ".")
                End If
                Return True
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, frmBankManager, False)

                Return False
            End Try
        End Function


#End Region

    End Class
End Namespace
