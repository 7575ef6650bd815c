' Runs a window that merges one general ledger account into another. The user first picks Expense
' or Revenue, then picks a From and a To account through frmAccountPicker, and Save turns on once
' both are filled. Save checks the input and asks the user to confirm. It then runs the merge
' inside a transaction on the shared mSystemVariables.cn connection and commits only when the
' merge reports affected rows. ClearForm resets the window after a save and whenever the account
' type changes.
Imports System.Windows
Imports System.Windows.Controls
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports Palladium

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class winAccountMerge


        Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
            Try

                ' Expense is the starting account type, and Save stays off until both accounts
                ' have been picked.
                chkExpense.IsChecked = True
                btnSave.IsEnabled = False
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form)
            End Try
        End Sub

        Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
            Me.Close()
        End Sub

        Private Sub btnSave_Click(sender As Object, e As RoutedEventArgs) Handles btnSave.Click
            Dim trn As SqlClient.SqlTransaction = Nothing
            Try

                Dim objPLDAL As New DAL.DAL(mSysVariables.PL_CurrentConnectionString)

                ' Input errors are shown here and the method exits before any transaction is
                ' opened, so the outer rollback never handles them.
                Try
                    If String.IsNullOrWhiteSpace(txtFromAccountNum.Text) Then Throw New InvalidUserOperationException("Select From Account.")
                    If String.IsNullOrWhiteSpace(txtToAccountNum.Text) Then Throw New InvalidUserOperationException("Select To Account.")
                    ' The check ignores case, so "ab" and "AB" count as the same account.
                    If txtFromAccountNum.Text.ToLower = txtToAccountNum.Text.ToLower Then Throw New InvalidUserOperationException("From Account cannot be the same as To Account")

                    ' The check uses its own DAL instance, not the shared connection, and a False
                    ' result blocks the merge.
                    If objPLDAL.GLAccountMerge_Validate(txtFromAccountNum.Text, txtToAccountNum.Text) = False Then Throw New InvalidUserOperationException("Account Number " & txtToAccountNum.Text & " is not enabled for some Department(s).")
                Catch ex As Exception
                    ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                    ErrorDialog.Show(ex, New Form)
                    Exit Sub
                End Try

                ' Answering No leaves both selections in place and writes nothing.
                If MessageBox.Show("Are you sure you want to merge " & txtFromAccountNum.Text & " To " & txtToAccountNum.Text & "?", Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then Exit Sub

                ' The connection is opened only when needed and is not closed here, so it stays
                ' open for later use.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                trn = mSystemVariables.cn.BeginTransaction()
                ' A count of zero or less rolls back without any message, and the form is still
                ' cleared afterwards.
                If objPLDAL.GLAccountsMerge(txtFromAccountNum.Text, txtToAccountNum.Text, txtToAccountDesc.Text, mSystemVariables.cn, trn) > 0 Then
                    trn.Commit()
                    MessageBox.Show("Account " & txtFromAccountNum.Text & " Merged To Account " & txtToAccountNum.Text & " Successfully.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk)

                Else
                    trn.Rollback()
                End If

                ClearForm()

            Catch ex As Exception

                ' trn is still Nothing if the failure came before BeginTransaction, for example
                ' while opening the connection, so the rollback is skipped.
                If trn IsNot Nothing Then trn.Rollback()
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form)

            End Try
        End Sub


        Private Sub cmdFromAccount_Click(sender As Object, e As RoutedEventArgs) Handles cmdFromAccount.Click
            ' The picker's account type follows chkExpense: Expense when checked, Revenue
            ' otherwise.
            Dim mItem As New frmAccountPicker(CInt(IIf(chkExpense.IsChecked.Value, frmAccountPicker.AcctToFind.Expense, frmAccountPicker.AcctToFind.Revenue)))
            If mItem.ShowDialog = Forms.DialogResult.OK Then
                txtFromAccountNum.Text = mItem.strPickedAcctDeptString
                txtFromAccountDesc.Text = mItem.strPickedAccountDesc

                ' Save is only ever switched on here; only ClearForm switches it back off.
                If Not String.IsNullOrWhiteSpace(txtFromAccountNum.Text) And Not String.IsNullOrWhiteSpace(txtToAccountNum.Text) Then
                    btnSave.IsEnabled = True
                End If

            End If
        End Sub

        Private Sub cmdToAccount_Click(sender As Object, e As RoutedEventArgs) Handles cmdToAccount.Click
            Dim mItem As New frmAccountPicker(CInt(IIf(chkExpense.IsChecked.Value, frmAccountPicker.AcctToFind.Expense, frmAccountPicker.AcctToFind.Revenue)))
            If mItem.ShowDialog = Forms.DialogResult.OK Then
                txtToAccountNum.Text = mItem.strPickedAcctDeptString
                txtToAccountDesc.Text = mItem.strPickedAccountDesc

                If Not String.IsNullOrWhiteSpace(txtFromAccountNum.Text) And Not String.IsNullOrWhiteSpace(txtToAccountNum.Text) Then
                    btnSave.IsEnabled = True
                End If

            End If
        End Sub

        ''' <summary>
        ''' Changing the account type drops both selections, so accounts picked under one type are
        ''' not carried over to the other.
        ''' </summary>
        Private Sub chkExpense_Checked(sender As Object, e As RoutedEventArgs) Handles chkExpense.Checked
            ClearForm()
        End Sub

        Private Sub chkRevenue_Checked(sender As Object, e As RoutedEventArgs) Handles chkRevenue.Checked
            ClearForm()
        End Sub

        ''' <summary>
        ''' Returns the window to its state after loading: all four fields empty and Save off.
        ''' </summary>
        Private Sub ClearForm()
            txtFromAccountNum.Text = ""
            txtFromAccountDesc.Text = ""
            txtToAccountNum.Text = ""
            txtToAccountDesc.Text = ""
            btnSave.IsEnabled = False
        End Sub
    End Class

End Namespace
