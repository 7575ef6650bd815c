' Handles the bank manager grid's tax-code selection, bank-account choice and exchange-rate
' loading. Picking a bank account enables both grids, reads the account's currency into the
' currency combo, and passes that currency to LoadExchangeRate with the document date and the bank
' spin editor. The two refresh buttons clear the focused row's stored rate and call
' LoadExchangeRate again for that row. GetAccountCurrency and LoadExchangeRate share the
' form-level connection cn. Each opens it if needed and closes it when done, unless a caller's
' transaction was passed in. blnUpdatingExchangeRate is true only while LoadExchangeRate is
' setting a spin editor.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Input
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.Xpf.Grid
Imports Palladium.ViewModels
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax
Imports DevExpress.Xpf.Editors
Imports Microsoft.Office.Interop

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region " Initialize "

    ''' <summary>
    ''' Fills a picker with the valid tax codes for the focused row's document type. The picker
    ''' opens only when the cell text matches no code or description; passing True means nothing
    ''' counts as a match, so the picker always opens.
    ''' </summary>
    Public Sub TaxCodeButtonClick(Optional blnFromButtonClick As Boolean = False)
        Try
            ' Only General Ledger rows carry a tax code; other rows are cleared. The early exit
            ' also skips the column moves at the end.
            If gcBankManager.GetFocusedRowCellDisplayText("AccountType") <> "General Ledger" Then
                gcBankManager.SetFocusedRowCellValue("TaxCode", "")
                Exit Sub
            End If
            ' The exception is caught below and shown through ErrorDialog, so the row is left
            ' unchanged.
            If gcBankManager.GetFocusedRowCellDisplayText("DocumentType") = "" Then
                Throw New InvalidUserOperationException("Please select a document type to continue!")
            End If
            Dim TaxCode = gcBankManager.GetFocusedRowCellDisplayText("TaxCode")
            Dim blnMatchFound = False
            Dim frmNew As New frmTaxCodePicker

            Select Case gcBankManager.GetFocusedRowCellDisplayText("DocumentType")
                Case "Receipt"
                    For iCount = 0 To oTaxCodesReceipts.Count - 1
                        ' The match may be on either the code or its description, so typing a
                        ' description is accepted without opening the picker. Once set, the flag
                        ' stays true, but the loop still fills the picker list.
                        If (TaxCode = oTaxCodesReceipts.Code(iCount).Code Or TaxCode = oTaxCodesReceipts.Code(iCount).Description) And Not blnFromButtonClick Then
                            blnMatchFound = True
                        End If
                        ' A fresh clTaxLine is built per code; receipts are checked against
                        ' customer exemptions and payments against vendor exemptions. A code is
                        ' listed only if LineNotValid is false.
                        Dim cTaxLine As New clTaxLine(oTaxCodesReceipts, oCustomerExemptions, Nothing)
                        cTaxLine.InputTaxCode = oTaxCodesReceipts.Code(iCount).Code
                        If Not cTaxLine.LineNotValid Then
                            frmNew.lvwTaxCode.Items.Add(oTaxCodesReceipts.Code(iCount).Code).SubItems.Add(oTaxCodesReceipts.Code(iCount).Description)
                        End If
                    Next
                Case "Payment"
                    For iCount = 0 To oTaxCodesPayments.Count - 1
                        If (TaxCode = oTaxCodesPayments.Code(iCount).Code Or TaxCode = oTaxCodesPayments.Code(iCount).Description) And Not blnFromButtonClick Then
                            blnMatchFound = True
                        End If
                        Dim cTaxLine As New clTaxLine(oTaxCodesPayments, oVendorExemptions, Nothing)
                        cTaxLine.InputTaxCode = oTaxCodesPayments.Code(iCount).Code
                        If Not cTaxLine.LineNotValid Then
                            frmNew.lvwTaxCode.Items.Add(oTaxCodesPayments.Code(iCount).Code).SubItems.Add(oTaxCodesPayments.Code(iCount).Description)
                        End If
                    Next
            End Select

            ' A document type other than Receipt or Payment leaves the list empty and the flag
            ' false, so the empty picker is still shown.
            If Not blnMatchFound Then

                If frmNew.ShowDialog(frmBankManagerMappings) = Windows.Forms.DialogResult.OK Then
                    ' Cancelling the picker blanks the tax code. OK stores the code text of the
                    ' first selected list item and recalculates the row.
                    gcBankManager.SetFocusedRowCellValue("TaxCode", frmNew.lvwTaxCode.SelectedItems.Item(0).Text)
                    CalculateTaxCurrentRow()
                Else
                    gcBankManager.SetFocusedRowCellValue("TaxCode", "")
                End If
            Else
                CalculateTaxCurrentRow()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
        End Try
        ' Runs after both success and a caught error, moving the current column to index 11 and
        ' then back to index 9.
        gcBankManager.CurrentColumn = gcBankManager.Columns.Item(11)
        gcBankManager.CurrentColumn = gcBankManager.Columns.Item(9)
    End Sub

    Public Sub CalculateTaxCurrentRow()
    End Sub

    Private Sub btnTaxCode_DefaultButtonClick(sender As Object, e As RoutedEventArgs)
        ' True forces the picker open even when the cell already holds a valid code.
        TaxCodeButtonClick(True)
    End Sub

    Private Sub btnAccountName_DefaultButtonClick(sender As Object, e As RoutedEventArgs)
        AccountNameButtonClick(True)
    End Sub

    ''' <summary>
    ''' The second picker argument is True only when the document date falls before the current
    ''' year's start date. A cancelled picker leaves the form untouched.
    ''' </summary>
    Private Sub btnFind_MouseDown(sender As Object, e As MouseButtonEventArgs) Handles btnFind.MouseDown

        Dim frmAccPicker As frmAccountPicker

        If dtpDocDate.DateTime < mSysVariables.dteCurrentYearBegan Then
            frmAccPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, True, False, "All Currencies", "", mEnums.PL_DepartmentReq.None, DateTime.MinValue, False, "", Nothing, False)
        Else
            frmAccPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, False, "All Currencies", "", mEnums.PL_DepartmentReq.None, DateTime.MinValue, False, "", Nothing, False)
        End If

        If frmAccPicker.ShowDialog(frmBankManager) = Windows.Forms.DialogResult.OK Then

            txtAcct1.Text = frmAccPicker.strPickedAcctDeptString
            txtBankDesc.Text = frmAccPicker.strPickedAccountDesc

            ' An empty account string disables both grids. A non-empty one enables them, then
            ' loads currency and rate before refreshing rows and recalculating.
            If Len(txtAcct1.Text) > 0 Then

                gcBankManager.IsEnabled = True
                gcAllocations.IsEnabled = True

                GetAccountCurrency(txtAcct1.Text)

                ' Assumes the grid is bound to a BindingList of BMSetup rows.
                Dim transactions As BindingList(Of BMSetup) = gcBankManager.ItemsSource

                RefreshAll(transactions)

                Dim BMLine = DirectCast(gcBankManager.CurrentItem, BMSetup)

                RefreshBM(BMLine)

                BMViewEditing(BMLine)
                CalcIT(True, Nothing, 0D)

            Else

                gcBankManager.IsEnabled = False
                gcAllocations.IsEnabled = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Looks up the account's currency by GL number and decides whether the bank is foreign.
    ''' </summary>
    Private Sub GetAccountCurrency(AccountNumber As String)

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SQLAccountCurrency As New SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn)

            SQLAccountCurrency.Parameters.AddWithValue("@SQintGLNumber", AccountNumber)

            Dim CurrencyIndex As Integer = 0
            Using SQLDR As SqlDataReader = SQLAccountCurrency.ExecuteReader

                ' With a matching row, the combo is set to the account's currency and locked. With
                ' none, CurrencyIndex stays 0, so the first combo entry is selected and the
                ' combo's enabled state is not changed.
                If SQLDR.HasRows Then

                    SQLDR.Read()

                    cboCurrency.Text = CStr(SQLDR.Item(0))
                    CurrencyIndex = cboCurrency.SelectedIndex
                    cboCurrency.IsEnabled = False

                End If

                SQLDR.Close()

            End Using

            cboCurrency.SelectedIndex = CurrencyIndex

            ' No row is passed, so this takes the form-level path in LoadExchangeRate, which sets
            ' only the bank spin editor.
            LoadExchangeRate(cboCurrency.Text, dtpDocDate.DateTime, nudBankExchange)

            ' The comparison ignores case, so "usd" against a home code of "USD" counts as home
            ' currency. The bank is foreign only when the codes differ and multicurrency is
            ' enabled.
            If StrComp(cboCurrency.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled = True Then
                blnIsForeignBank = True
            Else
                blnIsForeignBank = False
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
        Finally
            Try
                ' Close errors are swallowed so they cannot mask an error already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch innerEx As Exception

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Uses the bank combo's currency. Clearing the row's rate first means LoadExchangeRate keeps
    ''' the old value only if the cleared value still lies within the table's range.
    ''' </summary>
    Private Sub btnRefreshBankExchange_MouseDown(sender As Object, e As MouseButtonEventArgs)

        Dim BMLine = DirectCast(gcBankManager.GetFocusedRow, BMSetup)

        BMLine.ExchangeRate = Nothing

        LoadExchangeRate(cboCurrency.Text, BMLine.Date, nudBankExchange,, BMLine)

    End Sub

    ''' <summary>
    ''' Same as the bank refresh, but uses the row's own currency and the customer spin editor.
    ''' </summary>
    Private Sub btnRefreshExchange_MouseDown(sender As Object, e As MouseButtonEventArgs)

        Dim BMLine = DirectCast(gcBankManager.GetFocusedRow, BMSetup)

        BMLine.CustExchange = Nothing

        LoadExchangeRate(BMLine.Currency, BMLine.Date, nudCustExchange,, BMLine)

    End Sub

    ''' <summary>
    ''' Sets the spin editor's bounds and value from the latest rate on or before dteTransDate. When
    ''' bmRow is given, it writes the result back to that row's matching rate.
    ''' </summary>
    Private Sub LoadExchangeRate(strCurrency As String, dteTransDate As DateTime, nud As SpinEdit, Optional Trans As SqlTransaction = Nothing, Optional bmRow As BMSetup = Nothing)

        ' A null or empty currency does nothing, because VB treats an empty string as equal to
        ' Nothing.
        If Not IsNothing(strCurrency) AndAlso strCurrency <> Nothing Then

            If IsNothing(dteTransDate) Then
                dteTransDate = DateTime.Now.Date
            End If

            ' The bank currency combo must also have text, even when a row's own currency is being
            ' loaded.
            If cboCurrency.Text <> Nothing Then

                blnUpdatingExchangeRate = True

                Try

                    'Open the database if it has not been already opened
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    'Create and get Exchange rate
                    Dim SQLCurrencyExChange As New SqlCommand("SELECT decRate, decMinRate, decMaxRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)

                    ' Joining the caller's transaction lets the read run inside it. The Finally
                    ' below then leaves the connection open for that caller.
                    If Not IsNothing(Trans) Then SQLCurrencyExChange.Transaction = Trans

                    Dim CurrencyRateDefaultExc As Decimal = 1
                    Dim CurrencyRateMinExc As Decimal = 1
                    Dim CurrencyRateMaxExc As Decimal = 1

                    SQLCurrencyExChange.Parameters.AddWithValue("@SQCurrency", strCurrency)
                    SQLCurrencyExChange.Parameters.AddWithValue("@SQTransDate", dteTransDate)

                    ' The subquery picks the most recent rate date not after the transaction date.
                    ' With rates on day 1 and day 15 and a transaction on day 10, the day 1 rate
                    ' is used.
                    Using SQLDR As SqlDataReader = SQLCurrencyExChange.ExecuteReader

                        If SQLDR.HasRows Then

                            SQLDR.Read()

                            nud.IsEnabled = True
                            CurrencyRateDefaultExc = CDec(SQLDR.Item(0))
                            CurrencyRateMinExc = CDec(SQLDR.Item(1))
                            CurrencyRateMaxExc = CDec(SQLDR.Item(2))

                            nud.MinValue = CurrencyRateMinExc
                            nud.MaxValue = CurrencyRateMaxExc


                            ' Without a row, the editor's current value is kept if it lies within
                            ' the new range. For example, with a range of 0.9 to 1.1, a current
                            ' value of 1.2 is replaced by the default rate.
                            If IsNothing(bmRow) Then
                                If CurrencyRateMaxExc >= nud.Value And CurrencyRateMinExc <= nud.Value Then
                                Else
                                    nud.Value = CurrencyRateDefaultExc
                                End If
                            Else
                                ' With a row, the control's name selects which stored rate is
                                ' checked. That rate is used if it is within range, otherwise the
                                ' default rate is used. Any other control name leaves the value as
                                ' it was.
                                If nud.Name = "nudCustExchange" Then
                                    If CurrencyRateMaxExc >= bmRow.CustExchange And CurrencyRateMinExc <= bmRow.CustExchange Then
                                        nud.Value = bmRow.CustExchange
                                    Else
                                        nud.Value = CurrencyRateDefaultExc
                                    End If
                                ElseIf nud.Name = "nudBankExchange" Then
                                    If CurrencyRateMaxExc >= bmRow.ExchangeRate And CurrencyRateMinExc <= bmRow.ExchangeRate Then
                                        nud.Value = bmRow.ExchangeRate
                                    Else
                                        nud.Value = CurrencyRateDefaultExc
                                    End If
                                End If
                            End If

                        Else

                            'Disable the currency exchange control and set the currency exchange to 1 - no exchange rate ties to the currency.
                            If IsNothing(bmRow) Then
                                ' Form-level, no rate row: the editor is locked at 1 with min and
                                ' max also 1.
                                nud.IsEnabled = False
                                nud.MinValue = CurrencyRateMinExc
                                nud.MaxValue = CurrencyRateMaxExc
                                nud.Value = CurrencyRateDefaultExc
                            Else
                                ' Row-level, no rate row: the editor gets wide bounds so the user
                                ' can enter any positive rate. A zero stored rate becomes 1.
                                nud.MinValue = 0.000001D
                                nud.MaxValue = 100000000000D
                                If nud.Name = "nudCustExchange" Then
                                    If bmRow.CustExchange = 0 Then
                                        nud.Value = 1
                                    Else
                                        nud.Value = bmRow.CustExchange
                                    End If
                                ElseIf nud.Name = "nudBankExchange" Then
                                    If bmRow.ExchangeRate = 0 Then
                                        nud.Value = 1
                                    Else
                                        nud.Value = bmRow.ExchangeRate
                                    End If
                                End If
                            End If

                        End If

                        SQLDR.Close()

                    End Using

                Catch ex As Exception
                    ' On error the flag is reset and the method exits before the row write-back.
                    ' The Finally still runs first.
                    ErrorDialog.Show(ex, frmBankManager, False)
                    blnUpdatingExchangeRate = False
                    Exit Sub
                Finally
                    Try
                        If IsNothing(Trans) Then
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        End If
                    Catch innerEx As Exception
                    End Try
                End Try

                ' Clearing the flag here means it is true only while this method sets the editor
                ' value above.
                blnUpdatingExchangeRate = False

                Try

                    'update Bank Mgr line
                    If IsNothing(bmRow) Then Exit Sub

                    ' Copies the final editor value into the matching row property so the row and
                    ' editor agree. Errors here are ignored.
                    If Not IsNothing(bmRow) Then
                        Try
                            If nud.Name = "nudCustExchange" Then
                                bmRow.CustExchange = nud.Value
                            ElseIf nud.Name = "nudBankExchange" Then
                                bmRow.ExchangeRate = nud.Value
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception
                End Try


            End If

        End If

    End Sub

    Private Function ClearForm(ForceClear As Boolean) As Boolean

        Return True

    End Function

#End Region

End Class
End Namespace
