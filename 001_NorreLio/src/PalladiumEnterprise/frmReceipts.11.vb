' Drives part of the receipts screen: grid sorting restyles deposit rows, a timer debounces
' document searches, a CRM button opens the dashboard and refreshes its activity count, a helper
' reads a customer's department, and the bank exchange rate recalculates the receipt amount. The
' blnDelay and blnLoading form flags gate the timer and the exchange-rate handler, and the sort
' column and order are kept in form fields.
Imports Palladium.ViewModels
Imports Palladium.Views

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds one invoice's payment-plan figures as plain fields, with no logic of its own.
    ''' </summary>
    Private Class clPaymentPlan
        Friend strInvoiceNr As String
        Friend decTotal As Decimal
        Friend decInsurance As Decimal
        Friend decDeposit As Decimal
        Friend decInterestRate As Decimal
        Friend intInstalmentPeriod As Integer
        Friend decInstalmentAmount As Decimal
        Friend firstInstallmentDate As DateTime
        Friend decLastInstalmentAmount As Decimal
        Friend decFcPrtn As Decimal
        Friend decFcLastPrtn As Decimal
        Friend decOverdueInterest As Decimal
    End Class

    Private Sub flxReceipts_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles flxReceipts.AfterSort


        ' Keeps the sort column and order in form fields so they can be reused after the grid is
        ' refilled.
        intSortCol = e.Col
        intSortOrder = e.Order
        Dim cs1 As C1.Win.C1FlexGrid.CellStyle
        ' Rows whose column 14 holds 2 get a red, regular font; every other row is reset to the
        ' default style.
        cs1 = flxReceipts.Styles.Add("Deposits")
        cs1.Font = New Font(Me.Font, FontStyle.Regular)
        cs1.ForeColor = Color.Red
        Dim row As C1.Win.C1FlexGrid.Row
        For Each row In flxReceipts.Rows
            ' Row 0 is the header row and is left unstyled.
            If row.Index > 0 Then
                ' A DBNull is read as 0, so it never matches 2.
                If CInt(IIf(IsDBNull(row(14)), 0, row(14))) = 2 Then
                    row.Style = cs1
                Else
                    row.Style = Nothing
                End If
            End If
        Next

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' While blnDelay is set, a tick only clears the flag, so the search runs one tick later.
        If Not blnDelay Then
            Timer1.Stop()
            ' One or two characters skip the search, while empty text still searches. For example,
            ' "ab" exits, but "" and "abc" search. The timer is already stopped, so nothing
            ' retries until it is restarted.
            If (txtDocumentSearch.Text.Length <> 0) And (txtDocumentSearch.Text.Length < 3) = True Then
                Exit Sub
            Else
                Try
                    DocumentSearch(txtDocumentSearch.Text)
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                End Try
            End If
        Else
            blnDelay = False
        End If

    End Sub


    Private Sub txtDocumentSearch_Leave(sender As Object, e As EventArgs) Handles txtDocumentSearch.Leave
        ' Unlike the timer, leaving the box searches any non-empty text, even one character.
        If Not (txtDocumentSearch.Text.Length = 0) Then

            DocumentSearch(txtDocumentSearch.Text)

        End If
    End Sub
    Private Sub btnCRM_Click(sender As Object, e As EventArgs) Handles btnCRM.Click
        Try

            ' The dashboard is modal, so the count below is refreshed only after it closes.
            Dim window = New Global.Palladium.Views.CRM.CRMDashboard(crmWinDBCallViewModel.GetCRMActivtiyViewModelForDashboard(txtCustNumber.Text, 0))
            window.ShowDialog()
            GetCRMActivityDetails(txtCustNumber.Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me.ParentForm, False)
        End Try
    End Sub
    Private Sub GetCRMActivityDetails(custNumber As String)
        Try
            btnCRM.Text = "CRM"

            _cRMCount = 0
            ' .Result blocks the UI thread until the count task finishes.
            _cRMCount = crmWinDBCallViewModel.GetCustomerCRMdetails(custNumber).Result
            If _cRMCount > 0 Then

                btnCRM.Text = "CRM" & " " & "(" & _cRMCount.ToString & ")"
                ' The button is enabled only when the count is positive; otherwise its enabled
                ' state is left unchanged.
                btnCRM.Enabled = True
            Else
                btnCRM.Text = "CRM"
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    Private Function GetCustomerDepartment(ByVal strUser As String, ByVal Trans As SqlClient.SqlTransaction) As Integer

        Dim blnConnClosed As Boolean = False
        Try
            ' The connection is closed afterwards only if this method opened it, so a caller's
            ' open connection and transaction stay usable.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnConnClosed = True
            End If
            Dim cmdToExecute As SqlClient.SqlCommand
            cmdToExecute = New SqlClient.SqlCommand("SELECT ISNULL(intDept,0) FROM tblCustomers WHERE strCustName=@SqlUser", cn, Trans)
            cmdToExecute.Parameters.AddWithValue("@SqlUser", strUser)
            ' A null intDept gives 0. When no customer matches, ExecuteScalar returns Nothing and
            ' CInt turns it into 0.
            Return CInt(cmdToExecute.ExecuteScalar)

        Catch ex As Exception
            Throw ex
        Finally
            If blnConnClosed Then
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            End If
        End Try

    End Function

    Private Sub nudBankExchange_ValueChanged(sender As Object, e As EventArgs) Handles nudBankExchange.ValueChanged
        If Not blnLoading Then

            ' When the currencies match, ignoring case, the customer rate follows the bank rate.
            If StrComp(strCustCurrencyCode, strBankCurrencyCode, CompareMethod.Text) = 0 Then
                nudCustExchange.Value = nudBankExchange.Value
            End If
            ' Bank amount times bank rate divided by customer rate; for example, 100 × 15 ÷ 1.5 =
            ' 1000. A customer rate of zero raises DivideByZeroException.
            nudReceiptAmt.Value = (nudBankAmount.Value * nudBankExchange.Value) / nudCustExchange.Value
        End If


    End Sub
End Class
End Namespace
