' Lets a user change last year's opening balance for one ledger account. It reads the account's
' row from tblAccountsLY and rejects accounts that are missing, linked to either earnings account,
' or not category 1 or 2. It then fills a dialog with the home-currency balance and, where
' multicurrency applies, the foreign-currency balance. On OK it writes the values through
' clGLOpenBal in one transaction on the shared connection cn, which is opened and closed around
' each step, and then refreshes the forms.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccounts
    Inherits System.Windows.Forms.Form

    Private Sub EditOpenLYBalance(ByVal Account As String)
        Dim frmOP As New frmAccountLYOB
        Dim AccCat As Integer
        Dim AccClass As Integer
        Dim OpenBalance As Decimal
        Dim CurrCode As String
        Dim OpenBalanceF As Decimal
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdSQL As New SqlClient.SqlCommand("SELECT intGroupCode,intAccClass,decOpenBalance,bitLinkREarnings,bitLinkCEarnings,strCurrency,decOpenBalanceF FROM tblAccountsLY WHERE intGLNumber = @SQGLNumber", cn)
            cmdSQL.Parameters.AddWithValue("@SQGLNumber", Account)
            Using sdrSQL As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
                ' An unknown account throws here, so the dialog is never shown for it.
                If Not sdrSQL.HasRows Then
                    Throw New AccountNotFoundException(Account)
                End If
                sdrSQL.Read()
                AccCat = sdrSQL.Item(0)
                AccClass = CInt(sdrSQL.Item(1))
                OpenBalance = sdrSQL.Item(2)
                ' If either earnings link flag is set, editing is blocked.
                If CBool(sdrSQL.Item(3)) Or CBool(sdrSQL.Item(4)) Then
                    Throw New InvalidUserOperationException("Current Earnings And Retained Earnings are system accounts. No user options are allowed.")
                End If

                CurrCode = sdrSQL.Item(5)
                OpenBalanceF = CDec(sdrSQL.Item(6))
                sdrSQL.Close()
            End Using
            ' This check runs after the reader is closed, and its exception still reaches the
            ' catch that disposes the dialog.
            If AccCat <> 1 And AccCat <> 2 Then
                Throw New InvalidUserOperationException("Previous year adjustments to Group / Total accounts Is Not allowed.")
            End If
            If PL_MulticurrencyEnabled = True Then
                ' The text comparison ignores case, so "usd" matches "USD". A home-currency
                ' account keeps its stored foreign value, but the field is disabled.
                If StrComp(PL_HomeCurrencyCode, CurrCode, CompareMethod.Text) <> 0 Then
                    frmOP.nudOpenBalanceF.Enabled = True
                    frmOP.nudOpenBalanceF.Value = OpenBalanceF
                    frmOP.lblOpenBalanceF.Text = "Opening Balance in (" & CurrCode & "):"
                Else
                    frmOP.nudOpenBalanceF.Enabled = False
                    frmOP.nudOpenBalanceF.Value = OpenBalanceF
                    frmOP.lblOpenBalanceF.Text = ""
                End If
            Else
                frmOP.nudOpenBalanceF.Enabled = False
                frmOP.lblOpenBalanceF.Text = ""
            End If
        Catch ex As Exception
            ' After any read failure the user sees the error and the dialog is disposed. The
            ' Finally block still closes cn.
            ErrorDialog.Show(ex, Me)
            frmOP.Dispose()
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try


        ' This is reached only when the read succeeded, because the catch exits first.
        frmOP.nudOpenBalance.Value = OpenBalance
        frmOP.lblOpenBalance.Text = "Opening Balance in (" & PL_HomeCurrencyCode & "):"

        If frmOP.ShowDialog(Me) = DialogResult.OK Then
            Dim tr As SqlClient.SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                tr = cn.BeginTransaction
                Dim o As New clGLOpenBal(tr)
                ' Without multicurrency, the home code is passed with a zero foreign amount.
                ' Otherwise the account's own currency and the dialog's foreign value are passed.
                If PL_MulticurrencyEnabled = False Then
                    o.DoOpenBalance(Account, frmOP.nudOpenBalance.Value, False, PL_HomeCurrencyCode, 0)
                Else
                    o.DoOpenBalance(Account, frmOP.nudOpenBalance.Value, False, CurrCode, frmOP.nudOpenBalanceF.Value)
                End If
                tr.Commit()
            Catch ex As Exception
                Try
                    ' tr is still Nothing if opening the connection or starting the transaction
                    ' failed. Rollback errors are swallowed so the original error is the one
                    ' shown.
                    If tr IsNot Nothing Then
                        tr.Rollback()
                    End If
                Catch
                End Try

                ErrorDialog.Show(ex, Me)
                frmOP.Dispose()
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
            ' The refreshes run only after a commit, because a failure exits above.
            MainForm.RefreshAllForms()

            If mSysVariables.PL_VPNModeOn Then RefreshForm()

            DoSearch("")

        End If
        ' Disposes the dialog when it is cancelled or after a successful save.
        frmOP.Dispose()

    End Sub

End Class
End Namespace
