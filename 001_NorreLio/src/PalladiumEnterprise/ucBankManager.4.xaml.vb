' Handles a bank manager document's project allocation and profit center allocation checks, and
' saves its two grids. Each method opens cn if it is not open, closes it in a Finally block, and
' ignores any error from closing. AllowProfitCenterAlloc and SaveBankManager run their commands in
' a single SqlTransaction. SaveClose_Executed saves first and resets the form only if the save
' succeeds.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Input
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region "Pending Items"
    ''' <summary>
    ''' Command handler that passes straight through to ProjectAllocation.
    ''' </summary>
    Private Sub Projects_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        Call ProjectAllocation()
    End Sub
    ''' <summary>
    ''' Counts project rows and journal-linked general ledger lines for the document in
    ''' txtSourceDoc, then either reports an existing allocation or opens the allocation dialog.
    ''' </summary>
    Private Sub ProjectAllocation()
        Try
            Dim lngBMPrjCount As Long = 0, lngJEDocCount As Long = 0
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim comPrj As New SqlCommand("SELECT COUNT(lngID) FROM tblBankManagerBatchDTPrj WHERE strBMDocID = @SQBMDocID", cn)
                comPrj.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)
                lngBMPrjCount = CLng(comPrj.ExecuteScalar)
                ' Only counts general ledger lines with a non-empty journal document ID, so lines
                ' without a journal document do not count as allocatable.
                Dim comJEDoc As New SqlCommand("SELECT COUNT(strJEDocID) FROM tblBankManagerBatchDT WHERE (strBMDocID = @SQBMDocID) AND (UPPER(tblBankManagerBatchDT.strAccountType) = 'GENERAL LEDGER') AND (ISNULL(strJEDocID,'') <> '')", cn)
                comJEDoc.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)
                lngJEDocCount = CLng(comJEDoc.ExecuteScalar)
            Catch
                ' Rethrows unchanged so the outer Catch shows the original error through
                ' ErrorDialog after the Finally closes cn.
                Throw
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            ' Existing project rows are checked first. For example, 3 project rows and 0 journal
            ' lines shows the completed message, not the not-found error.
            If lngBMPrjCount > 0 Then
                System.Windows.MessageBox.Show("Project Allocation Completed." + vbNewLine + vbNewLine + _
                                "Open Receipt & Payment Journal Document to Adjust existing Allocations.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Else
                ' With no journal-linked lines there is nothing to allocate, and the outer Catch
                ' shows the exception.
                If lngJEDocCount = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("Document for allocation was not found.")
                Dim frmAlloc As New frmProjectsAllocations(txtSourceDoc.Text, frmProjectsAllocations.ProjAllocationType.BankManager)
                frmAlloc.ShowDialog(frmBankManager)
            End If
        Catch e As Exception
            ErrorDialog.Show(e, frmBankManager, False)
        End Try
    End Sub
#End Region

#Region "Bank Manager Mgt"
    ''' <summary>
    ''' Returns True when allocation may go on and False when the user declines or an error occurs.
    ''' When a Catch ends without a Return, the function returns the default False.
    ''' </summary>
    Private Function AllowProfitCenterAlloc(ByVal DocumentNumber As String) As Boolean
        Dim lngJourID As Long = 0, dteJEDate As Date = Nothing, strErrorMsg As String = "", _
            blnIsCurrentYear As Boolean = False, trnsExists As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trnsExists = cn.BeginTransaction()
            Dim comDoc As New SqlCommand("SELECT lngJourID, dteJournalDate FROM tblJournalEntryDocCB WHERE strJEDocID = @SQDocID", cn, trnsExists)
            comDoc.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            ' If several rows match, the last row read wins. If none match, lngJourID stays 0 and
            ' dteJEDate keeps Date's default value.
            Using dr As SqlDataReader = comDoc.ExecuteReader
                Do While dr.Read
                    lngJourID = CLng(dr(0))
                    dteJEDate = CDate(dr(1))
                Loop
                dr.Close()
            End Using
            ' Picks the current-year or last-year tables by journal date. A date before the
            ' last-year start returns True at once, without checking any accounts.
            If dteJEDate >= mSysVariables.dteCurrentYearBegan Then blnIsCurrentYear = True _
            Else If dteJEDate >= mSysVariables.dteLYStarted Then blnIsCurrentYear = False Else Return True

            Dim com As New SqlCommand()
            com.Connection = cn
            com.Transaction = trnsExists
            ' Lists accounts that have center entries on this journal but now have bitAllowCenters
            ' = 0, excluding intAccType 3. The LY variant runs the same query against the
            ' last-year tables.
            If blnIsCurrentYear Then com.CommandText = "SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEnt as c INNER JOIN tblJournalEnt as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum " + _
                        "INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber " + _
                        "WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 0 AND intAccType <> 3))" Else _
                        com.CommandText = "SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEntLY as c INNER JOIN tblJournalEntLY as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum " + _
                        "INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber " + _
                        "WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 0 AND intAccType <> 3))"
            com.Parameters.AddWithValue("@SQJournal", lngJourID)
            Using dr As SqlDataReader = com.ExecuteReader()
                Do While dr.Read
                    ' Builds one "GLNumber - Description" line per account for the confirmation
                    ' message.
                    strErrorMsg = strErrorMsg + CStr(dr(0)) + " - " + CStr(dr(1)) + vbNewLine
                Loop
                dr.Close()
            End Using

            If strErrorMsg.Length > 0 Then
                If System.Windows.MessageBox.Show("Profit Center Allocations have been Deactivated for the following Accounts. If you proceed, all Profit Center Allocations will be removed from the Transaction, and need to be reassigned." + vbNewLine + vbNewLine + strErrorMsg, System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                    If blnIsCurrentYear Then
                        ' Removes every center entry of the journal, not only the entries of the
                        ' listed accounts.
                        Dim comDelete As New SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, trnsExists)
                        comDelete.Parameters.AddWithValue("@SQJournal", lngJourID)
                        comDelete.ExecuteNonQuery()
                    Else
                        Dim comDelete As New SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn, trnsExists)
                        comDelete.Parameters.AddWithValue("@SQJournal", lngJourID)
                        comDelete.ExecuteNonQuery()
                    End If
                Else
                    ' The user declined, so nothing is deleted and the caller gets False.
                    Return False
                End If
            Else
                Return True
            End If
            ' The deletion becomes permanent only here, after the user has confirmed.
            trnsExists.Commit()
            Return True
        Catch ex As Exception
            Try
                ' Rollback failures are swallowed so the original exception is the one shown.
                If trnsExists IsNot Nothing Then trnsExists.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, frmBankManager, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function
    ''' <summary>
    ''' blnRecordBankManager is True only while RecordBankManager runs.
    ''' </summary>
    Private Sub Record_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        blnRecordBankManager = True
        Call RecordBankManager()
        blnRecordBankManager = False
    End Sub
    ''' <summary>
    ''' Writes every row of both grids in one transaction, so a failure on any row rolls back all
    ''' rows saved before it.
    ''' </summary>
    Private Sub SaveBankManager()
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim trnsExists As SqlTransaction = Nothing
        trnsExists = cn.BeginTransaction()
        Try
            Try
                ' Assumes ItemsSource holds a BindingList of the expected type. Any other type
                ' makes the assignment fail, and that failure goes to the rollback Catch.
                Dim bmBindingList As BindingList(Of BMSetup) = gcBankManager.ItemsSource
                For Each bmRow As BMSetup In bmBindingList
                    SaveBatchDetails(bmRow, trnsExists, True)
                Next

                Dim bmAllBindingList As BindingList(Of BMAllocations) = gcAllocations.ItemsSource
                For Each bmRow As BMAllocations In bmAllBindingList
                    SaveAllocation(bmRow, trnsExists, True)
                Next
            Catch ex As Exception
                ' Rolls back before wrapping, so the caller gets a prefixed message with the
                ' original exception as the inner exception.
                trnsExists.Rollback()
                Throw New Exception("Error occured while processing this transaction." + vbNewLine + ex.Message, ex)
            End Try
            trnsExists.Commit()
        Catch ex As Exception
            Throw ex
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Saves, then returns the form's exchange, totals and posting counters to their defaults
    ''' before NewProcessing. A failed save skips all of the reset.
    ''' </summary>
    Private Sub SaveClose_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        Try
            Call SaveBankManager()

            blnIsUpdatedDocNumber = False

            txtComment1.Text = ""
            lblCustExchange.Label = "Exchange:"

            lblCustExchange.Visibility = Visibility.Hidden
            nudCustExchange.Visibility = Visibility.Hidden
            cmdCustExchange.Visibility = Visibility.Hidden

            ' With MinValue and MaxValue both 1, the hidden exchange rate stays fixed at 1.
            nudCustExchange.MinValue = 1
            nudCustExchange.MaxValue = 1
            nudCustExchange.Value = 1

            lblTotalAmt.Label = "Total:"
            tbPosted.Text = "0"
            tbNotPosted.Text = "0"

            btnRecord.IsEnabled = True

            Call NewProcessing(False, True, Nothing, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing CurrentItem first makes the next assignment a real change, even when bmRow is
    ''' already current. The flag is True only during the clearing, so code that reads it can tell
    ''' the two assignments apart.
    ''' </summary>
    Private Sub ChangeCurrentItem(ByVal bmRow As BMSetup)
        Try
            If Not IsNothing(bmRow) Then
                isFocusedRowChangeFire = True
                gcBankManager.CurrentItem = Nothing
                isFocusedRowChangeFire = False
                gcBankManager.CurrentItem = bmRow
            End If
        Catch ex As Exception
        Finally
            ' Resets the flag even if an assignment throws; such exceptions are otherwise ignored.
            isFocusedRowChangeFire = False
        End Try
    End Sub
#End Region

End Class
End Namespace
