' Recalculates a bank manager grid row and sets up its exchange-rate controls.
' RefreshGeneralLedger rebuilds a receipt's or payment's sub total, tax and total from its tax
' code when the Amount column is being edited. RefreshBankExchange forces the amount's sign by
' document type and marks whether the row's account currency is foreign. Both then use the shared
' connection cn inside one transaction to read the bank account's currency from tblAccounts. They
' either load a rate through LoadExchangeRate or pin the bank exchange at 1, then commit, rolling
' back on error and closing cn in Finally.
Imports System.Runtime.CompilerServices
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.DataAccess.Repository

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region "Procedures"

#End Region

    ''' <summary>
    ''' Recomputes a row's tax figures, then refreshes the bank exchange controls from the currency
    ''' of the account in txtAcct1.
    ''' </summary>
    Public Sub RefreshGeneralLedger(ByVal bmRow As BMSetup)

        ' Resets the allocations grid filter to rows with an empty ParentAccountName and DTID '0'
        ' before anything else runs.
        gcAllocations.FilterString = "[ParentAccountName] = '' AND [DTID] = '0'"

        Dim trn As SqlClient.SqlTransaction

        Try

            ' Tax is only recalculated when the grid's current column is Amount; edits in other
            ' columns go straight to the currency step.
            If gcBankManager.CurrentColumn.FieldName = "Amount" Then
                ' valid amount entered
                If bmRow.DocumentType = "Receipt" Then
                    ' With no receipt tax codes set up, the row's Amount, Tax and Total are left
                    ' as they are.
                    If Not oTaxCodesReceipts.TaxNotSetup Then
                        ' initialise tax object
                        Dim oTaxLine As New clTaxLine(oTaxCodesReceipts, oGLExemptions, Nothing)
                        ' set the tax and calculate the result
                        If IsNothing(bmRow.TaxCode) Then bmRow.TaxCode = strDefCBReceipts
                        ' A missing or empty tax code falls back to the default receipt code, so
                        ' InputTaxCode always gets a value.
                        If bmRow.TaxCode = "" Then bmRow.TaxCode = strDefCBReceipts
                        oTaxLine.InputTaxCode = bmRow.TaxCode

                        ' Tax-included codes take the gross total as the line amount, and the tax
                        ' object works the sub total out of it.
                        If oTaxLine.ReturnTaxIncluded = True Then
                            ' tax included
                            oTaxLine.InputLineAmount = Math.Abs(bmRow.Total)
                        Else
                            If bmRow.isBankStatement Then
                                ' tax excluded, for statements we need the total amount
                                Dim dec As Decimal = 0
                                ' Statement rows carry the gross bank figure, so the tax is backed
                                ' out first: a Total of 115 at a total rate of 15 gives 115 / 1.15
                                ' = 100 as the line amount.
                                dec = bmRow.Total / (1 + (oTaxLine.ReturnTotalRate * 0.01D))
                                oTaxLine.InputLineAmount = Math.Abs(dec)
                            Else
                                ' tax excluded, where other source documents we store the sub total ex tax
                                oTaxLine.InputLineAmount = Math.Abs(bmRow.Amount)
                            End If
                        End If

                        ' put the object over so we can check it is valid, if not show grid with error
                        bmRow.TaxObject = oTaxLine
                        ' The tax object is read back from the row, and Amount, Tax and Total are
                        ' overwritten only when the line is valid.
                        Dim objTL As clTaxLine = bmRow.TaxObject
                        If objTL.LineNotValid = False Then
                            ' set the sub total, tax and total in the grid display
                            bmRow.Amount = objTL.ReturnSubTotal
                            bmRow.Tax = objTL.ReturnTotalTax
                            bmRow.Total = objTL.ReturnTotal
                        End If
                    End If
                ElseIf bmRow.DocumentType = "Payment" Then
                    ' The payment branch mirrors the receipt branch but uses the payment tax codes
                    ' and the default payment code.
                    If Not oTaxCodesPayments.TaxNotSetup Then
                        ' initialise tax object
                        Dim oTaxLine As New clTaxLine(oTaxCodesPayments, oGLExemptions, Nothing)
                        ' set the tax and calculate the result
                        If IsNothing(bmRow.TaxCode) Then bmRow.TaxCode = strDefCBPayments
                        ' A missing or empty payment tax code falls back to strDefCBPayments.
                        If bmRow.TaxCode = "" Then bmRow.TaxCode = strDefCBPayments
                        oTaxLine.InputTaxCode = bmRow.TaxCode

                        If oTaxLine.ReturnTaxIncluded = True Then
                            ' tax included
                            oTaxLine.InputLineAmount = Math.Abs(bmRow.Total)
                        Else
                            If bmRow.isBankStatement Then
                                Dim dec As Decimal = 0
                                ' Same back-calculation as for receipts: a Total of 230 at 15
                                ' gives 200 ex tax.
                                dec = bmRow.Total / (1 + (oTaxLine.ReturnTotalRate * 0.01D))
                                oTaxLine.InputLineAmount = Math.Abs(dec)
                            Else
                                ' tax excluded, where other source documents we store the sub total ex tax
                                oTaxLine.InputLineAmount = Math.Abs(bmRow.Amount)
                            End If
                        End If

                        ' put the object over so we can check it is valid, if not show grid with error
                        bmRow.TaxObject = oTaxLine
                        Dim objTL As clTaxLine = bmRow.TaxObject
                        If objTL.LineNotValid = False Then
                            ' set the sub total, tax and total in the grid display
                            bmRow.Amount = objTL.ReturnSubTotal
                            bmRow.Tax = objTL.ReturnTotalTax
                            bmRow.Total = objTL.ReturnTotal
                        End If
                    End If
                End If
            End If

            ' Errors in the currency step are shown and rolled back, and then the method exits;
            ' the outer Finally still closes cn.
            Try

                ' cn is shared with the rest of the control, so it is opened only when it is not
                ' already open.
                If cn.State <> ConnectionState.Open Then cn.Open()
                trn = cn.BeginTransaction

                Dim cmdAccountCurrency As New SqlClient.SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn, trn)
                ' The bank account number is derived from the text of txtAcct1 through
                ' GetAccountNumber.
                cmdAccountCurrency.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))
                strBankCurrencyCode = CStr(cmdAccountCurrency.ExecuteScalar)

                ' The comparison ignores case, so "usd" matches "USD"; a different currency counts
                ' as foreign only when multicurrency is enabled.
                If StrComp(strBankCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then

                    ' load the exchange rate if it hasn't been loaded already
                    LoadExchangeRate(strBankCurrencyCode, bmRow.Date, nudBankExchange, trn, bmRow)


                    ' For a foreign bank account, the label shows the currency code and the
                    ' exchange button is enabled.
                    lblBankExchange.Visibility = Windows.Visibility.Visible
                    lblBankExchange.Label = String.Format("{0} Exchange:", strBankCurrencyCode)
                    nudBankExchange.Visibility = Windows.Visibility.Visible
                    cmdBankExchange.Visibility = Windows.Visibility.Visible
                    cmdBankExchange.IsEnabled = True

                Else

                    ' For a home-currency bank account, the controls stay visible, but the button
                    ' is disabled and the rate is fixed at 1 through MinValue and MaxValue.
                    lblBankExchange.Label = "Exchange:"
                    lblBankExchange.Visibility = Windows.Visibility.Visible
                    nudBankExchange.Visibility = Windows.Visibility.Visible
                    cmdBankExchange.Visibility = Windows.Visibility.Visible
                    cmdBankExchange.IsEnabled = False
                    nudBankExchange.MinValue = 1
                    nudBankExchange.MaxValue = 1

                    ' blnUpdatingExchangeRate is True only while this assignment runs, so code
                    ' that reads the flag can tell the change came from here.
                    blnUpdatingExchangeRate = True
                    nudBankExchange.Value = 1
                    blnUpdatingExchangeRate = False

                End If

                ' The commit closes out the transaction that LoadExchangeRate was given.
                trn.Commit()

            Catch ex As Exception
                ' If the rollback itself throws, that second exception is ignored so the first
                ' error is all the user sees.
                Call ErrorDialog.Show(ex, frmBankManager, False)
                Try
                    ' roll back the database transactions
                    trn.Rollback()
                Catch ex2 As Exception

                End Try


                Exit Sub
            End Try

        Catch ex As Exception
            ' Process Error
            Call ErrorDialog.Show(ex, frmBankManager, False)
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Normalises the row's amount sign and foreign-currency state, then refreshes both the
    ''' customer and the bank exchange controls in one transaction.
    ''' </summary>
    Public Sub RefreshBankExchange(ByVal bmRow As BMSetup)

        gcAllocations.FilterString = "[ParentAccountName] = '' AND [DTID] = '0'"

        Dim trn As SqlClient.SqlTransaction

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trn = cn.BeginTransaction

            ' calculate the total for the header
            If bmRow.DocumentType = "Receipt" Then
                ' Receipts always end up non-negative: an Amount of -50 becomes 50, with Total 50;
                ' zero stays zero.
                If bmRow.Amount > 0 Then
                    bmRow.Total = bmRow.Amount
                Else
                    ' we may have a credit note coming through
                    bmRow.Amount *= -1
                    bmRow.Total = bmRow.Amount
                End If
            ElseIf bmRow.DocumentType = "Payment" Then
                ' Payments always end up non-positive: an Amount of 50 becomes -50, with Total
                ' -50.
                If bmRow.Amount > 0 Then
                    bmRow.Amount *= -1
                    bmRow.Total = bmRow.Amount
                Else
                    bmRow.Total = bmRow.Amount
                End If
            End If

            Dim cmdAccountCurrency As New SqlClient.SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn, trn)
            cmdAccountCurrency.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(bmRow.AccountName))
            ' If the account has no tblAccounts row, bmRow.Currency keeps whatever value it
            ' already held.
            Using rsAcctCurr = cmdAccountCurrency.ExecuteReader
                If rsAcctCurr.HasRows Then
                    rsAcctCurr.Read()
                    bmRow.Currency = CStr(rsAcctCurr(0))
                End If
                rsAcctCurr.Close()
            End Using

            ' isForeign is set on the row in both branches, so every call leaves it matching the
            ' current account currency.
            If StrComp(bmRow.Currency, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then

                ' document entry currency is not the same as the home currency
                bmRow.isForeign = True

                ' load the customer exchange rate that will hold the transactions currency
                LoadExchangeRate(bmRow.Currency, bmRow.Date, nudCustExchange, trn, bmRow)

                ' The total label names the row's currency, for example "Total (EUR):".
                lblTotalAmt.Label = "Total " & "(" & bmRow.Currency & "):"
                lblCustExchange.Visibility = Windows.Visibility.Visible
                lblCustExchange.Label = String.Format("{0} Exchange:", bmRow.Currency)
                nudCustExchange.Visibility = Windows.Visibility.Visible
                cmdCustExchange.Visibility = Windows.Visibility.Visible

            Else

                ' transaction currency and homecurrency is the same disregard currencies
                bmRow.isForeign = False

                ' no need for an exchange rate hide it all
                lblCustExchange.Label = "Exchange:"
                ' Unlike the bank exchange controls, the customer exchange controls are hidden
                ' when no conversion applies.
                lblCustExchange.Visibility = Windows.Visibility.Hidden

                nudCustExchange.Visibility = Windows.Visibility.Hidden
                cmdCustExchange.Visibility = Windows.Visibility.Hidden
                nudCustExchange.MinValue = 1
                nudCustExchange.MaxValue = 1
                ' The customer rate is pinned to 1 through MinValue, MaxValue and Value, without
                ' raising blnUpdatingExchangeRate.
                nudCustExchange.Value = 1

                lblTotalAmt.Label = "Total:"


            End If

            ' cn normally stays open from the earlier Open, so this only reopens it if it was
            ' closed in between.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Repeats RefreshGeneralLedger's bank-currency lookup so the bank exchange controls
            ' match the account in txtAcct1.
            Dim cmdAccountCurrency2 As New SqlClient.SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn, trn)
            cmdAccountCurrency2.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))
            strBankCurrencyCode = CStr(cmdAccountCurrency2.ExecuteScalar)

            If StrComp(strBankCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then

                ' load the exchange rate if it hasn't been loaded already
                LoadExchangeRate(strBankCurrencyCode, bmRow.Date, nudBankExchange, trn, bmRow)

                lblBankExchange.Visibility = Windows.Visibility.Visible
                lblBankExchange.Label = String.Format("{0} Exchange:", strBankCurrencyCode)
                nudBankExchange.Visibility = Windows.Visibility.Visible
                cmdBankExchange.Visibility = Windows.Visibility.Visible
                cmdBankExchange.IsEnabled = True

            Else

                lblBankExchange.Label = "Exchange:"
                lblBankExchange.Visibility = Windows.Visibility.Visible
                nudBankExchange.Visibility = Windows.Visibility.Visible
                cmdBankExchange.Visibility = Windows.Visibility.Visible
                cmdBankExchange.IsEnabled = False
                nudBankExchange.MinValue = 1
                nudBankExchange.MaxValue = 1

                blnUpdatingExchangeRate = True
                nudBankExchange.Value = 1
                blnUpdatingExchangeRate = False

            End If

            ' Both LoadExchangeRate calls share this transaction, so they are committed together.
            trn.Commit()

        Catch ex As Exception
            ' The rollback is skipped when the error occurred before the transaction began.
            Call ErrorDialog.Show(ex, frmBankManager, False)
            ' roll back the database transactions
            If trn IsNot Nothing Then trn.Rollback()
        Finally
            Try
                ' cn is closed whether the method succeeded or failed, and any exception from
                ' Close is swallowed.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try


    End Sub

End Class
End Namespace
