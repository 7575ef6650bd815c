' Fills the journal entry grid from a payroll dialog and moves between saved journal documents,
' using the shared connection cn. The import checks each payroll line's GL account and optional
' department against the database. It then writes the line into a new grid row and runs it through
' flxEntries_AfterEdit, as if the user had typed it, before recalculating totals. The navigation
' handlers look up the neighbouring document ID, confirm clearing the form, then load that
' document. Each handler opens cn only if needed and closes it in Finally.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region " Fields "

    'Vars to keep track of adjustments to previous entries 
    Private blnAdjustClicked As Boolean

    ''' <summary>
    ''' Set to True only while the payroll loop runs; the Finally block resets it even if the import
    ''' fails.
    ''' </summary>
    Private blnPayrollImportRunning As Boolean

    Friend WithEvents flxEntries As C1.Win.C1FlexGrid.C1FlexGrid

#End Region

#Region " Import Payroll Events "

    Private Sub mnuFileImportPayroll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileImportPayroll.Click
        If ClearForm(False, True) = False Then Exit Sub 'show confirm message if form was modified

        Dim ImportForm As New frmJournalPayRoll
        If ImportForm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub 'load the entries to be imported

        Try
            blnPayrollImportRunning = True

            ' Keeps only the first grid row, dropping every existing entry before the imported
            ' lines are added.
            flxEntries.Rows.Count = 1 'remove all rows
            dtpDate.Value = ImportForm.dtpPayDate.Value 'update the form date to the payday
            txtComment.Text = ImportForm.txtComment.Text

            Dim glNumber As String
            Dim Dept As Integer
            Dim Amount As Decimal
            For Each lstView As ListViewItem In ImportForm.lvwPayroll.Items
                ' Checked on each item, so the connection is reopened if anything earlier in the
                ' loop left it closed.
                If (cn.State <> ConnectionState.Open) Then cn.Open()

                'Get the department and gl number for the entry
                glNumber = mSysFunctions.GetAccountNumber(lstView.Text)
                Dept = mSysFunctions.GetDepartmentNumber(lstView.Text)

                ' A non-numeric amount makes CDec throw, which ends up in the Catch below like any
                ' validation failure.
                Amount = CDec(lstView.SubItems(1).Text)

                'Check if transaction is valid
                'check if gl exists
                Dim cmdGL As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccounts WHERE intGLNumber = @SQGlNumber AND (intGroupCode < 3)", cn)
                cmdGL.Parameters.AddWithValue("@SQGlNumber", glNumber)
                If CInt(cmdGL.ExecuteScalar) = 0 Then
                    ' Throwing here abandons the whole import: the Catch resets the form, so rows
                    ' already added for earlier lines are not kept.
                    Throw New ImportArgumentException("GL Account not found: " & glNumber)
                End If
                'check if gl and department combo exists
                If Dept <> 0 Then
                    ' A department number of 0 skips this check, so the line is validated against
                    ' the GL account alone.
                    Dim cmdGLDept As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccountsDept WHERE intGLNumber = @SQGlNumber AND intDept = @SQDept", cn)
                    cmdGLDept.Parameters.AddWithValue("@SQGlNumber", glNumber)
                    cmdGLDept.Parameters.AddWithValue("@SQDept", Dept)
                    If CInt(cmdGLDept.ExecuteScalar) = 0 Then
                        Throw New ImportArgumentException("GL Account and Department not found: " & lstView.Text)
                    End If
                End If

                'Add the entry to the grid
                Dim tmpRow As Row = flxEntries.Rows.Add
                tmpRow.Item(MainTotalColumns.TransType) = "GL"
                tmpRow.Item(MainTotalColumns.GLNumber) = lstView.Text
                Dim argsGL As RowColEventArgs = New RowColEventArgs(tmpRow.Index, MainTotalColumns.GLNumber)
                ' Passing Nothing as the sender reuses the grid's own edit handling to fill in the
                ' account details for the new row.
                flxEntries_AfterEdit(Nothing, argsGL) 'load gl information

                tmpRow.Item(MainTotalColumns.TransNumber) = ""
                tmpRow.Item(MainTotalColumns.Narration) = txtComment.Text
                ' Both sides start at zero so the row never carries a stale amount on the side not
                ' used.
                tmpRow.Item(MainTotalColumns.Debit) = 0D
                tmpRow.Item(MainTotalColumns.Credit) = 0D

                'If an entry is negative we need to put it against credit
                If Amount > 0D Then
                    ' For example, 250.00 goes to Debit, while -250.00 goes to Credit as 250.00;
                    ' an amount of exactly 0 takes the Credit branch and stays 0.
                    tmpRow.Item(MainTotalColumns.Debit) = Amount
                    Dim argsDebit As RowColEventArgs = New RowColEventArgs(tmpRow.Index, MainTotalColumns.Debit)
                    flxEntries_AfterEdit(Nothing, argsDebit) 'validate debit amount
                Else
                    tmpRow.Item(MainTotalColumns.Credit) = Amount * -1D
                    Dim argsCredit As RowColEventArgs = New RowColEventArgs(tmpRow.Index, MainTotalColumns.Credit)
                    flxEntries_AfterEdit(Nothing, argsCredit) 'validate credit amount
                End If

            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.ClearForm(True, True) 'reset the form
        Finally
            blnPayrollImportRunning = False

            ' Runs after both success and failure, so totals and the trailing blank row reflect
            ' whatever the grid holds.
            CalcGLTotals()
            ValidateGridAddNewIfNeeded()

            Try
                ' Errors while closing are swallowed so they cannot hide the import's own outcome.
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region " Form Control Events "

    Private Sub mnuNavPreviousNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click
        Try
            If (cn.State <> ConnectionState.Open) Then cn.Open()
            'Reset the adjusted boolean
            blnAdjustClicked = False
            ' IDs are compared as strings, so the order is textual; for example, "10" sorts before
            ' "9". Documents whose lngJourID is 0 are never reached.
            Dim cmdD As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT MAX(strJEDocID) FROM tblJournalEntryDoc WHERE (strJEDocID < @SQDocNumber) AND (lngJourID <> 0)", cn)
            cmdD.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)

            ' When no earlier document exists, MAX returns NULL and CStr of DBNull throws. The
            ' Catch then reports that no further documents were found.
            Dim previousDoc As String = CStr(cmdD.ExecuteScalar)

            'clear form ask to clear if modified
            If Me.ClearForm(False, True) = False Then Exit Sub

            ' The lookup runs before the clear prompt, so the user is only asked to discard
            ' changes when a target document exists.
            Me.btnDocInfoEdit.Enabled = True ' enable the doc info button

            LoadDocument(previousDoc)


        Catch
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuNavNextNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click
        Try
            If (cn.State <> ConnectionState.Open) Then cn.Open()
            ' Same approach as the previous-document handler, taking the smallest ID that sorts
            ' after the current one.
            Dim cmdD As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT MIN(strJEDocID) FROM tblJournalEntryDoc WHERE (strJEDocID > @SQDocNumber) AND (lngJourID <> 0)", cn)
            cmdD.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)

            ' A NULL result throws here as well, so the last document shows the same message.
            Dim nextDoc As String = CStr(cmdD.ExecuteScalar)

            'clear form ask to clear if modified
            If Me.ClearForm(False, True) = False Then Exit Sub

            Me.btnDocInfoEdit.Enabled = True ' enable the doc info button

            LoadDocument(nextDoc)
        Catch
            ' Any failure in this block, including a failed connection, shows this same message.
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

End Class
End Namespace
