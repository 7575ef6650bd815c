Option Explicit On
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.DataAccess
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports Palladium.Views.ControlPanel

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns used: 7 is the invoice total, 10 the payment, 11 the discount, 20 the percent
    ''' discount. Payment and discount are kept to the sign of column 7 and within its size.
    ''' </summary>
    Private Sub flxPayments_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPayments.AfterEdit
        '****************************************************************************
        '* PROCEDURE:   flxPayments_AfterEdit
        '* PURPOSE:     Edit the transactions based on value and discount amount
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    05/12/09 - Change code to be sign sensitive to support credit balances and negative invoices
        '****************************************************************************
        If e.Col = 10 Then
            'Allow credit balances and negative invoices. This is done by adding
            'a validity check for the sign of the original invoice value.
            'Check the sign of the payment against the invoice total
            If CDec(flxPayments(e.Row, 10)) > 0 _
            And CDec(flxPayments(e.Row, 7)) < 0 Then
                ' invert sign of the payment (was positive, changed to negative)
                flxPayments(e.Row, 10) = CDec(flxPayments(e.Row, 10)) * -1
            ElseIf CDec(flxPayments(e.Row, 10)) < 0 _
            And CDec(flxPayments(e.Row, 7)) > 0 Then
                ' invert sign of the payment (was negative, changed to positive)
                flxPayments(e.Row, 10) = CDec(flxPayments(e.Row, 10)) * -1
            End If

            'Check if payment is greater than total
            If CDec(flxPayments(e.Row, 10)) > CDec(flxPayments(e.Row, 7)) _
            And CDec(flxPayments(e.Row, 7)) > 0 Then
                ' The sign already matches column 7, so only the size is capped here: a payment of
                ' 120 on a total of 100 becomes 100.
                flxPayments(e.Row, 10) = CDec(flxPayments(e.Row, 7))
                'Fixes bug 50024
            ElseIf CDec(flxPayments(e.Row, 10)) < CDec(flxPayments(e.Row, 7)) _
            And CDec(flxPayments(e.Row, 7)) < 0 Then
                ' Negative totals are capped from below: -120 against -100 becomes -100.
                flxPayments(e.Row, 10) = CDec(flxPayments(e.Row, 7))
            End If

            'Check amount in column 11 (Discount amount)
            If CDec(flxPayments(e.Row, 10)) + CDec(flxPayments(e.Row, 11)) > CDec(flxPayments(e.Row, 7)) _
            And CDec(flxPayments(e.Row, 7)) > 0 Then
                ' Keeps payment plus discount within the invoice: with a total of 100, a payment
                ' of 90 and a discount of 20, the discount is cut to 10.
                flxPayments(e.Row, 11) = CDec(flxPayments(e.Row, 7)) - CDec(flxPayments(e.Row, 10))
            ElseIf CDec(flxPayments(e.Row, 10)) + CDec(flxPayments(e.Row, 11)) _
             < CDec(flxPayments(e.Row, 7)) _
            And CDec(flxPayments(e.Row, 7)) < 0 Then
                ' Same rule for negative invoices, where payment plus discount must not fall below
                ' the total.
                flxPayments(e.Row, 11) = CDec(flxPayments(e.Row, 7)) - CDec(flxPayments(e.Row, 10))
            Else
                If CDec(flxPayments(e.Row, 10)) <> 0 Then
                    ' Any nonzero payment within the total makes the rest of the invoice the
                    ' discount: a total of 100 and a payment of 60 give a discount of 40.
                    flxPayments(e.Row, 11) = CDec(flxPayments(e.Row, 7)) - CDec(flxPayments(e.Row, 10))
                End If
            End If
        End If

        If e.Col = 11 Then
            'Check amount in column 11 for credit balances and negative invoices
            If CDec(flxPayments(e.Row, 11)) > 0 _
            And CDec(flxPayments(e.Row, 7)) < 0 Then
                ' invert sign of the discount amount (was positive, changed to negative)
                flxPayments(e.Row, 11) = CDec(flxPayments(e.Row, 11)) * -1
            ElseIf CDec(flxPayments(e.Row, 11)) < 0 _
            And CDec(flxPayments(e.Row, 7)) > 0 Then
                ' invert sign of the discount amount (was negative, changed to positive)
                flxPayments(e.Row, 11) = CDec(flxPayments(e.Row, 11)) * -1
            End If

            'Check if discount amount is greater than the invoice amount in
            'the total coulmn (7)
            If CDec(flxPayments(e.Row, 11)) > CDec(flxPayments(e.Row, 7)) _
            And CDec(flxPayments(e.Row, 7)) > 0 Then
                ' if the invoices is positive and the sign if not changed
                ' set the discount amount to the invoice amount
                ' positive
                flxPayments(e.Row, 11) = CDec(flxPayments(e.Row, 7))
            ElseIf CDec(flxPayments(e.Row, 11)) < CDec(flxPayments(e.Row, 7)) _
            And CDec(flxPayments(e.Row, 7)) < 0 Then
                ' if the invoices is nagative and the sign if not changed
                ' set the discount amount to the invoice amount
                ' negative
                flxPayments(e.Row, 11) = CDec(flxPayments(e.Row, 7))
            End If
            'Check amount in column 10 and amount in column 11 for positve
            'amounts that are greater than total
            If CDec(flxPayments(e.Row, 10)) + CDec(flxPayments(e.Row, 11)) > CDec(flxPayments(e.Row, 7)) _
            And CDec(flxPayments(e.Row, 7)) > 0 Then
                ' On a discount edit the payment gives way instead: with a total of 100 and a
                ' discount of 30, a payment of 80 becomes 70.
                flxPayments(e.Row, 10) = CDec(flxPayments(e.Row, 7)) - CDec(flxPayments(e.Row, 11))
                'Check amount in column 10 and amount in column 11 for negative
                'amounts that are less than total
            ElseIf CDec(flxPayments(e.Row, 10)) + CDec(flxPayments(e.Row, 11)) _
             < CDec(flxPayments(e.Row, 7)) _
            And CDec(flxPayments(e.Row, 7)) < 0 Then
                flxPayments(e.Row, 10) = CDec(flxPayments(e.Row, 7)) - CDec(flxPayments(e.Row, 11))
            End If
            'Check if amount entered in payment amount
            If nudPayAmt.Value <> 0 Then
                Dim decOtherDisc As Decimal = 0
                Dim decOtherPay As Decimal = 0
                'Put all payments and discounts in one line and put result in one line
                For Each Row As C1.Win.C1FlexGrid.Row In flxPayments.Rows
                    ' Row 0 is the header row and is never summed.
                    If Row.Index > 0 Then
                        If Row.Index = e.Row Then
                            decOtherDisc = decOtherDisc + CDec(flxPayments(e.Row, 11))
                        Else
                            decOtherDisc = decOtherDisc + CDec(flxPayments(Row.Index, 11))
                            decOtherPay = decOtherPay + CDec(flxPayments(Row.Index, 11))
                        End If
                    End If
                Next
                ' The sign of the payment amount picks which direction the cap on discounts plus
                ' prepayment applies.
                If nudPayAmt.Value > 0 Then
                    If decOtherDisc + nudPrePayment.Value > decReceiptAmtWHT Then
                        ' Caps this row's discount so the discounts plus the prepayment do not
                        ' exceed decReceiptAmtWHT.
                        flxPayments(e.Row, 11) = decReceiptAmtWHT - (decOtherPay + nudPrePayment.Value)
                    End If
                Else
                    If decOtherDisc + nudPrePayment.Value < decReceiptAmtWHT Then
                        flxPayments(e.Row, 11) = decReceiptAmtWHT - (decOtherPay + nudPrePayment.Value)
                    End If
                End If
            End If
        End If

        'Calculate percent discount
        If flxPayments(e.Row, 4) = CDec(0) Then
            ' A zero in column 4 sets column 20 to zero without dividing.
            flxPayments(e.Row, 20) = CDec(0)
        Else
            Try
                ' Reduces to discount × column 6 / column 7. With column 6 at 100, column 7 at 110
                ' and a discount of 11, the result is 11 / (1 + 10/100) = 10. The Catch sets 0
                ' when the division fails, as when column 6 is zero.
                flxPayments(e.Row, 20) = flxPayments(e.Row, 11) _
                / (1 + ((flxPayments(e.Row, 7) - flxPayments(e.Row, 6)) _
                / flxPayments(e.Row, 6)))
            Catch
                flxPayments(e.Row, 20) = 0
            End Try
        End If
        ' Calculate Totals
        CalcIT()
    End Sub
    Private Sub flxPayments_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPayments.BeforeEdit

        '****************************************************************************
        '* PROCEDURE:   flxPayments_BeforeEdit
        '* PURPOSE:     Prepayment is not allowed to enter
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    
        '****************************************************************************

        If e.Row = 0 Then Exit Sub
        If e.Col = 7 Then
            ' Rows whose column 13 type is PrePayment cannot have their column 7 total edited.
            If flxPayments(e.Row, 13) = Palladium.Common.Settings.mEnums.PL_VendTransType.PrePayment Then     'Prepayment amount is not allowed
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub flxPayments_EnterCell(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxPayments.EnterCell
        '****************************************************************************
        '* PROCEDURE:   flxPayments_EnterCell
        '* PURPOSE:     Fill in an empty payment or discount cell and fire AfterEdit
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     
        '* MODIFIED:    
        '****************************************************************************

        If flxPayments.Rows.Count = 1 Then Exit Sub
        ' Posted documents are never filled in.
        If blnPosted = True Then Exit Sub
        ' Only empty cells are filled. A cell that already holds a value is left alone.
        If flxPayments.Selection.c1 = 11 Then
            If flxPayments(flxPayments.Selection.r1, 11) = Nothing Then
                ' An empty discount cell is filled with the unpaid remainder, total minus payment.
                flxPayments(flxPayments.Selection.r1, 11) = _
                CDec(flxPayments(flxPayments.Selection.r1, 7)) - CDec(flxPayments(flxPayments.Selection.r1, 10))
                ' AfterEdit is called directly so the filled value passes the same sign and limit
                ' rules as a typed one.
                Dim e2 As New C1.Win.C1FlexGrid.RowColEventArgs(flxPayments.Selection.r1, 11)
                flxPayments_AfterEdit(Nothing, e2)
            End If

        ElseIf flxPayments.Selection.c1 = 10 Then
            'This is to handle the case of "selecting the payment amount by hitting <spacebar>
            If flxPayments(flxPayments.Selection.r1, 10) = Nothing Then
                ' An empty payment cell takes the value in column 9.
                flxPayments(flxPayments.Selection.r1, 10) = flxPayments(flxPayments.Selection.r1, 9)
                Dim e3 As New C1.Win.C1FlexGrid.RowColEventArgs(flxPayments.Selection.r1, 10)
                flxPayments_AfterEdit(Nothing, e3)
            End If
        End If
    End Sub
    Private Sub flxPayments_GridChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GridChangedEventArgs) Handles flxPayments.GridChanged
        '****************************************************************************
        '* PROCEDURE:   flxPayments_GridChanged
        '* PURPOSE:     OnPayment or OnAccount (cells) changed, the form totals 
        '*              will need to be re-calculated
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    
        '****************************************************************************
        'Check if any changes have been made to the spreadsheet
        If blnLoading = True Then Exit Sub
        ' No recalculation runs here while the auto-match flag is set.
        If blnAutoMatchClick Then
            Return
        End If
        ' Calculate Totals
        CalcIT()
    End Sub
    Private Sub flxPayments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxPayments.DoubleClick
        '****************************************************************************
        '* PROCEDURE:   flxPayments_DoubleClick
        '* PURPOSE:     Handles showing a document based on double click on row in grid
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    Monday, April 07, 2008 / Add global error dialog call
        '*              06/10/08 - show JE when double click
        '*              06/20/08 - Change double click to occur on column 1 only
        '*              Wed, Jun 03, 2009 - Change the system security right to PL_oCurrentUser.GLJourEnt & mSystemVariables.PL_oCurrentUser.IsAdmin
        '****************************************************************************
        'Only double click should occur if column is one or doubleclick is on a
        'doucment link in column 1 amd rows >1.
        If flxPayments.Rows.Count = 1 Then Exit Sub
        ' Only a double click with the selection in column 1 opens a document.
        If flxPayments.ColSel = 1 Then
            Dim strDocNo As String
            Dim Ex As System.Exception

            strDocNo = CStr(flxPayments(flxPayments.RowSel, 1))

            If Len(strDocNo) > 0 Then
                ' Any document number containing "JE-" opens a journal entry. Every other nonempty
                ' number is opened as a purchase invoice.
                If strDocNo.Contains("JE-") Then
                    ' Either the module right or administrator status is enough.
                    If Not PL_oCurrentUser.GLJourEnt And Not PL_oCurrentUser.IsAdmin Then
                        Try
                            ' The exception is thrown and caught at once so the message goes
                            ' through ErrorDialog like other errors.
                            Throw New Settings.UserPrivilegeException("Your current security rights do not include the journal entry module.")
                        Catch Ex
                            ErrorDialog.Show(Ex, Me, False)
                            Exit Sub
                        End Try
                    End If

                    Dim frm2 As New frmJournalEntry()
                    frm2.Show()
                    frm2.LoadDocument(strDocNo)
                Else
                    If Not PL_oCurrentUser.APPurchaseInvoices And Not PL_oCurrentUser.IsAdmin Then
                        Try
                            Throw New Settings.UserPrivilegeException("Your current security rights do not include the purchase invoice module.")
                        Catch Ex
                            ErrorDialog.Show(Ex, Me, False)
                            Exit Sub
                        End Try
                    End If

                    Dim frm2 As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                    frm2.Show()
                    frm2.LoadPI(strDocNo)
                End If
            End If
        End If
    End Sub
    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        '****************************************************************************
        '* PROCEDURE:   mnuFileClose_Click
        '* PURPOSE:     Close the form.
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    
        '****************************************************************************
        Me.Close()
    End Sub
    Private Sub mnuFileFormsSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileFormsSetup.Click
        '****************************************************************************
        '* PROCEDURE:   mnuFileFormsSetup_Click
        '* PURPOSE:     Edit forms setup.
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     
        '* MODIFIED:    
        '****************************************************************************
        Dim objFormsSetup As New FormsSetup
        If objFormsSetup.IsWindowClosed = False Then
            objFormsSetup.ShowDialog()
        End If
    End Sub
    Private Sub btnUserEntered_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        '****************************************************************************
        '* PROCEDURE:   btnUserEntered_Click
        '* PURPOSE:     Shows the user information of the document
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    Thu, Jun 04, 2009 - Throw custom exceptions and handle exceptions in global error handler
        '****************************************************************************
        Dim frmUserEntered As frmUserEntered
        Dim Ex As System.Exception
        ' User information exists only for recorded documents.
        If blnPosted = False Then
            Try
                Throw New Settings.InvalidUserOperationException("Document must be recorded to read user information.")
            Catch Ex
                ErrorDialog.Show(Ex, Me, False)
                Exit Sub
            End Try
        End If

        Try
            ' The shared connection is reused if already open, but the Finally closes it either
            ' way.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn
            cm.CommandText = "SELECT dteSystemDate,strUserName FROM tblVendPay WHERE lngVendPayID = @SQDocID"
            cm.Parameters.AddWithValue("@SQDocID", lngPayIDLoaded)
            Using rd As SqlClient.SqlDataReader = cm.ExecuteReader
                ' A missing row raises NoDataFoundException, which the Catch below shows before
                ' leaving.
                If rd.HasRows = False Then
                    ' did not find the payment in the database
                    Throw New Settings.NoDataFoundException("User / Document not found.")
                End If
                rd.Read()

                ' Column order follows the SELECT: rd(1) is the user name and rd(0) the system
                ' date.
                frmUserEntered = New frmUserEntered(CStr(rd(1)), CDate(rd(0)))

                rd.Close()
            End Using
        Catch Ex
            ErrorDialog.Show(Ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Reached only when the read succeeded, and after the Finally has closed the connection.
        frmUserEntered.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Opens the journal report for the recorded payment. An unrecorded document is refused.
    ''' </summary>
    Private Sub btnJournal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        Dim Ex As Exception

        ' An enabled record button is taken to mean the document is not yet recorded.
        If btnRecord.Enabled Then
            Try
                Throw New Settings.InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch Ex
                ErrorDialog.Show(Ex, Me, False)
                Exit Sub
            End Try
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn
            cm.CommandText = "SELECT ISNULL(lngJourID,0) FROM tblVendPay WHERE lngVendPayID = @SQDocID"
            cm.Parameters.AddWithValue("@SQDocID", lngPayIDLoaded)

            ' ISNULL turns a missing journal into 0, and CLng of the Nothing returned for a
            ' missing row also gives 0.
            Dim lngJourID As Long = CLng(cm.ExecuteScalar)
            Dim frmReport As New clFormJEReport(lngJourID, dtpDocDate.Value, Me, "Payments", False, False)

        Catch Ex
            ErrorDialog.Show(Ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
    Private Sub nudPayAmt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPayAmt.Enter
        '****************************************************************************
        '* PROCEDURE:   nudPayAmt_Enter
        '* PURPOSE:     Select the whole value on entry.
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    
        '****************************************************************************
        nudPayAmt.Select(0, 1000)
    End Sub
    Private Sub nudPayAmt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPayAmt.ValueChanged
        '****************************************************************************
        '* PROCEDURE:   nudPayAmt_ValueChanged
        '* PURPOSE:     Recalculate the withholding base, bank amount and exchange.
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    
        '****************************************************************************
        If blnFromRecord = False And blnAdjusting = False Then
            Try
                ' Grosses the payment up for withholding: paying 95 at a 5% rate gives 95 / (1 -
                ' 0.05) = 100. A rate of 100 divides by zero, and the Catch sets 0.
                decReceiptAmtWHT = nudPayAmt.Value / (1 - (nudWithholdTax.Value / 100))
            Catch
                decReceiptAmtWHT = 0
            End Try
        End If


        If String.Compare(strVendCurrencyCode, strBankCurrencyCode) = 0 Then
            ' The same currency on both sides means no conversion: the bank amount equals the
            ' payment.
            nudBankAmount.Value = nudPayAmt.Value
        Else
            If nudBankAmount.Value <> CDec(0) Then
                Try
                    If nudWithholdTaxAmt.Value <> 0 Then
                        nudBankAmount.Value = nudTotal.Value * nudExchange.Value
                    End If
                    ' The exchange is rederived from the two amounts: a bank amount of 1350
                    ' against a payment of 1000 gives 1.35. A zero payment or a value outside a
                    ' control's range throws, and the Catch leaves the values as they stand.
                    nudExchange.Value = nudBankAmount.Value / nudPayAmt.Value

                Catch

                End Try
            Else
                If nudWithholdTaxAmt.Value <> 0 Then
                    ' With withholding present, the bank amount follows nudTotal rather than the
                    ' payment amount.
                    nudBankAmount.Value = nudTotal.Value * nudExchange.Value
                Else
                    ' Converts through both rates: a payment of 1000 at exchange 1.2 over a bank
                    ' exchange of 1.5 gives 800.
                    nudBankAmount.Value = nudPayAmt.Value _
                    * nudExchange.Value / nudBankExchange.Value
                End If
            End If
        End If

        ' Cleared after one use, so the next change recalculates decReceiptAmtWHT.
        blnFromRecord = False
        blnCalcVendExchange = True
        CalcVendExchange()
        CalcIT()

    End Sub
    Private Sub nudPrePayment_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPrePayment.Enter
        '****************************************************************************
        '* PROCEDURE:   nudPrePayment_Enter
        '* PURPOSE:     Select the whole value on entry.
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    
        '****************************************************************************
        nudPrePayment.Select(0, 1000)
    End Sub
    Private Sub nudPrePayment_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPrePayment.ValueChanged
        '****************************************************************************
        '* PROCEDURE:   nudPrePayment_ValueChanged
        '* PURPOSE:     Mark the prepayment as changed and recalculate totals.
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    
        '****************************************************************************
        blnPrePaymentChanged = True
        CalcIT()
    End Sub
    Private Sub nudExchange_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudExchange.Enter
        '****************************************************************************
        '* PROCEDURE:   nudExchange_Enter
        '* PURPOSE:     Select the whole value on entry.
        '* PARAMETERS:  ByVal sender, ByVal e     
        '* RETURNS:     None
        '* CREATED:     N/A
        '* MODIFIED:    
        '****************************************************************************
        nudExchange.Select(0, 1000)
    End Sub
End Class
End Namespace
