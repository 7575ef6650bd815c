' Code-behind for a contract billing invoice window: it totals the line-item grid into a subtotal
' and tax, turns those and a discount into an invoice total, filters keystrokes in numeric
' editors, and validates the header before a record is saved. CalcSubtotal reads dgDocItems row by
' row, writes the rounded sums into nudSubTotal and nudTax, and then calls CalcTotals(True).
' txtCalc_Click runs CalculateAmount on the focused row before CalcSubtotal. ValidateForm checks
' its fields in a fixed order and stops at the first failure, focusing the control at fault. It
' may then query tblContractBill over the shared connection cn for other documents that use the
' same reference.
Imports System.Windows
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.Controls
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports System.Text.RegularExpressions

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

#Region " STANDARD CODE "

    ''' <summary>
    ''' A row counts only if its bound strNumbers and its displayed strNumbers cell are non-blank
    ''' and the strAmount cell text has a non-zero length, which the If converts to True. Example:
    ''' amounts 10.5 and 4, where only the second row has a tax code and a strTaxs of 0.52, give a
    ''' subtotal of 14.5 and tax of 0.52.
    ''' </summary>
    Private Function CalcSubtotal()
        Dim dSubtotal As Decimal = 0
        Dim dTaxtotal As Decimal = 0

        ' A Nothing source skips the loop, leaving both totals at zero.
        Dim t As System.Collections.ObjectModel.ObservableCollection(Of TestObject) = dgDocItems.ItemsSource
        If t IsNot Nothing AndAlso t.Count > 0 Then
            For Each i As Integer In Enumerable.Range(0, t.Count)
                If Not String.IsNullOrWhiteSpace(t.Item(i).strNumbers) AndAlso Not String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(i, dgDocItems.Columns.Item("strNumbers"))) AndAlso CStr(dgDocItems.GetCellValue(i, dgDocItems.Columns.Item("strAmount"))).Length Then

                    dSubtotal += If(Not String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(i, dgDocItems.Columns.Item("strAmount"))), CDec(dgDocItems.GetCellValue(i, dgDocItems.Columns.Item("strAmount"))), 0D)
                    ''Calculate tax accordingly
                    If Not oTaxCodes.TaxNotSetup Then
                        ' A row with an empty tax code adds no tax, even if its strTaxs cell holds
                        ' a value.
                        If Len(CStr(dgDocItems.GetCellValue(i, dgDocItems.Columns.Item("strTaxCodes")))) = 0 Then
                            dTaxtotal += 0
                        Else
                            dTaxtotal += If(Not String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(i, dgDocItems.Columns.Item("strTaxs"))), CDec(dgDocItems.GetCellValue(i, dgDocItems.Columns.Item("strTaxs"))), 0D)
                        End If
                    Else ''if tax is not setup then tax will not be calculated
                        dTaxtotal += 0
                    End If
                End If
            Next
        End If
        'Show Total
        nudSubTotal.Value = Math.Round(dSubtotal, 4)
        ' Math.Round to 4 places uses banker's rounding by default, so 1.23445 becomes 1.2344.
        nudTax.Value = Math.Round(dTaxtotal, 4)
        CalcTotals(True)
    End Function

    Private Function CalcTotal()
        'Calc Invoice Total

        nudSubTotal.Value = CDec(IIf(nudSubTotal.Value = 0, 0, nudSubTotal.Value))
        nudTax.Value = CDec(IIf(nudTax.Value = 0, 0, nudTax.Value))
        nudDiscount_Copy.Value = CDec(IIf(nudDiscount_Copy.Value = 0, 0, nudDiscount_Copy.Value))
        ' Total is subtotal plus tax minus the discount, for example 14.5 + 0.52 - 2 = 13.02.
        Dim dInvTot As Decimal = Math.Round(nudSubTotal.Value + nudTax.Value - nudDiscount_Copy.Value, 4)

        nudTotal.Value = dInvTot

    End Function
    ''' <summary>
    ''' Setting e.Handled to True cancels the typed text. Only the new text is tested: digits, with
    ''' at most one dot in it, pass. A lone "." is rejected when the editor already holds a dot, so
    ''' typing "." into "3.1" is blocked.
    ''' </summary>
    Private Sub NumericTextBoxInput(sender As Object, e As System.Windows.Input.TextCompositionEventArgs)
        Dim rxNumeric As New Regex("^[0-9]*(?:\.[0-9]*)?$")

        If rxNumeric.IsMatch(e.Text) AndAlso (e.Text <> "." OrElse Not DirectCast(sender, TextEdit).Text.Contains(e.Text)) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Friend Sub txtCalc_Click()
        ''recalcute totals 
        CalculateAmount()
        CalcSubtotal()
    End Sub
    ''' <summary>
    ''' Writes the focused row's quantity back into the same cell unchanged. ID takes the first
    ''' column when the focused row is a DataRow, and is otherwise empty.
    ''' </summary>
    Friend Sub CalculateAmount()
        ''recalcute totals 
        Dim qty As String = dgDocItems.GetCellValue(dgDocItems.View.FocusedRowHandle, "strQty").ToString
        dgDocItems.SetCellValue(dgDocItems.View.FocusedRowHandle, "strQty", qty)
        Dim ID As String = If(TypeOf dgDocItems.GetFocusedRow() Is DataRow, CStr(DirectCast(dgDocItems.GetFocusedRow(), DataRow).Item(0)), String.Empty)
    End Sub
    ''' <summary>
    ''' The result is set to False at the start and never reassigned, so the function returns False
    ''' whatever the grid holds.
    ''' </summary>
    Private Function ZeroCostBOItems()
        ZeroCostBOItems = False
        Dim dblCostAmount As Integer
        Dim t As System.Collections.ObjectModel.ObservableCollection(Of TestObject) = dgDocItems.ItemsSource
        Dim i As Integer
        If t IsNot Nothing AndAlso t.Count > 0 Then
            For i = 0 To t.Count - 1
                If Not String.IsNullOrWhiteSpace(t.Item(i).strNumbers) Then
                    dblCostAmount = dgDocItems.GetCellValue(i, dgDocItems.Columns.Item("strInvType"))
                End If
            Next i
        End If
    End Function
    ''' <summary>
    ''' Each failed check shows a message, focuses the control at fault and exits. Only failures in
    ''' the duplicate-reference check also clear btnRecord.Tag and the pending JSqlCommand
    ''' statements.
    ''' </summary>
    Friend Sub ValidateForm()
        'Check Form for invalid data
        If Len(txtCustomerNumber.Text) = 0 Then
            MessageBox.Show("Please select a " & PL_NameCustomer & " to continue.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            cmdFindCustomers.Focus()
            Exit Sub
        End If

        If cboContratType.SelectedIndex = -1 Then
            MessageBox.Show("Please specify the contract type to continue.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            tbContDetails.Focus()
            Exit Sub
        End If

        If Len(Trim(txtReferrence.Text)) = 0 Then
            ' With Warn the user may accept a blank reference, Enforce always rejects it, and any
            ' other setting lets it through.
            If ReferenceNumberRequired = Settings.mEnums.PL_RefReq.Warn Then
                If MessageBox.Show("Reference Number is Blank. Continue?", Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) <> MessageBoxResult.Yes Then
                    txtReferrence.Focus()
                    Exit Sub
                End If
            ElseIf ReferenceNumberRequired = Settings.mEnums.PL_RefReq.Enforce Then
                MessageBox.Show("Your system administrator has determined that reference numbers cannot be left blank. Please add the appropriate reference number and try again.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                txtReferrence.Focus()
                Exit Sub
            End If
        End If

        '''' Validate towing contracts
        If dtpBillingSheduleDate.Text.Length = 0 Then
            MessageBox.Show("Please specify the bill start date to continue.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            dtpBillingSheduleDate.Focus()
            Exit Sub
        End If

        '''Billing End Date is optional

        If dtpNextBillingDate.Text.Length = 0 Then
            MessageBox.Show("Please specify the next bill date to continue.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            dtpNextBillingDate.Focus()
            Exit Sub
        End If

        ' The end date is optional, so it is compared only when it has text.
        If dtpBillingEndDate.Text.Length <> 0 Then
            If dtpBillingSheduleDate.DateTime > dtpBillingEndDate.DateTime Then 'Bill Start Date cannot be after Billing End date.
                MessageBox.Show("Billing Start Date cannot be after Billing End Date.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                dtpBillingSheduleDate.Focus()
                Exit Sub
            End If
        End If

        'Check Next Billing Date
        If dtpBillingSheduleDate.DateTime > dtpNextBillingDate.DateTime Then 'Next Billing Date cannot be before Bill Start Date.
            ' Equal start and next billing dates pass. Only a start later than the next billing
            ' date fails.
            MessageBox.Show("Next Billing Date cannot be before Billing Start Date.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            dtpNextBillingDate.Focus()
            Exit Sub
        End If

        ' The duplicate check runs only when a reference is entered and the check setting is not
        ' CheckNone.
        If Len(txtReferrence.Text) > 0 AndAlso ReferenceCheckEnforced <> Settings.mEnums.PL_RefCheck.CheckNone Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim strSQL As String = String.Empty
                ' Fetches up to 10 of the most recent documents by journal date with the same
                ' reference and customer. The values are passed as parameters rather than joined
                ' into the SQL text.
                strSQL = "SELECT TOP 10 strContDocID FROM tblContractBill WHERE (strReference = @SQRef)" & Chr(32) &
                        "AND (strCustName = @SQCustName) ORDER BY dteJournalDate DESC"
                Dim SQLComm As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, cn)
                SQLComm.Parameters.AddWithValue("@SQRef", txtReferrence.Text)
                SQLComm.Parameters.AddWithValue("@SQCustName", txtCustomerNumber.Text)

                Dim tstr As String = ""
                Using rsCheck As SqlClient.SqlDataReader = SQLComm.ExecuteReader
                    If rsCheck.HasRows Then
                        Do Until Not rsCheck.Read()
                            ' The current document's own number is skipped, and the other IDs
                            ' build up separated by spaces. If the query returns C100 and C205 and
                            ' the current document is C100, tstr becomes "C205 ".
                            If txtDocNumber.Text <> CStr(rsCheck(0)) Then tstr = tstr & CStr(rsCheck(0)) & Chr(32)
                        Loop
                        rsCheck.Close()
                    Else
                        ' No matching rows means the reference is unused. Exiting here still runs
                        ' the Finally block, which closes the connection.
                        Exit Sub
                    End If
                End Using
                If Len(tstr) > 0 Then
                    If ReferenceCheckEnforced = Settings.mEnums.PL_RefCheck.Warn Then
                        If MessageBox.Show("Reference Number is also in the following documents: " & tstr & ". Continue?", Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) <> MessageBoxResult.Yes Then
                            btnRecord.Tag = ""
                            JSqlCommand.ClearSQLS()
                            Exit Sub
                        End If
                    ElseIf ReferenceCheckEnforced = Settings.mEnums.PL_RefCheck.Enforce Then
                        MessageBox.Show("Your system administrator has determined that reference numbers cannot be used twice. This reference number also appears in: " & tstr & ".", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        btnRecord.Tag = ""
                        JSqlCommand.ClearSQLS()
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                ' Any database error is reported and treated like a rejected reference, clearing
                ' the record tag and the pending statements.
                ErrorDialog.Show(ex, parentForm, False)
                btnRecord.Tag = ""
                JSqlCommand.ClearSQLS()
            Finally
                Try
                    ' The connection is closed whether or not the check succeeded, and any error
                    ' while closing is ignored.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
        End If

    End Sub
#End Region

End Class
End Namespace
