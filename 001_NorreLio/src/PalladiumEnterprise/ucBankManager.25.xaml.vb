' Prepares a bank manager row once a vendor account is chosen, and loads matching open vendor
' transactions into the allocations grid. RefreshVendors runs every lookup inside one transaction
' on the shared connection cn, which it also exposes as TransG. It reads the vendor's currency and
' withholding tax setup, then the bank account's currency, and uses them to set the exchange-rate
' editors. During an import it adds one allocation row per unsettled vendor transaction. The
' focused-row handlers use the flags blnFireEvents, blnLoading and isFocusedRowChangeFire to
' decide when a row change refreshes editing state. ResetAllocationTextBoxes clears the totals
' when no usable row is focused.
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region "Form"
#End Region

#Region "Routines"


#Region "Public Routines"


    ''' <summary>
    ''' Reads vendor data for bmRow and updates both the row and the form controls. Every database
    ''' step runs in one transaction, which is committed only after the last step succeeds. On any
    ''' failure an error dialog is shown and the transaction is rolled back. The connection is
    ''' closed in every case, even if the caller had opened it.
    ''' </summary>
    Public Sub RefreshVendors(ByVal bmRow As Global.Palladium.DAL.BMSetup)
        ' True when the grid already holds allocations that block reloading them from the database
        ' during an import.
        Dim blnAllocations As Boolean = False
        Dim lstAllocations As BindingList(Of Global.Palladium.DAL.BMAllocations) = CType(gcAllocations.ItemsSource, BindingList(Of Global.Palladium.DAL.BMAllocations))
        ' Take(1) means only the first allocation with this parent account is checked. A Receipt
        ' row with any such allocation blocks the reload, and any other row blocks it only if that
        ' allocation's ID is above 0.
        For Each Row As Global.Palladium.DAL.BMAllocations In
           lstAllocations.Where(Function(r) r.ParentAccountName = bmRow.AccountName).Take(1)
            If bmRow.DocumentType = "Receipt" Then
                blnAllocations = True
            Else
                If Row.ID > 0 Then
                    blnAllocations = True
                End If
            End If
        Next
        bmRow.isForeign = False
        blnFromRecord = False
        ' Len gives 0 for an empty or Nothing name, which converts to False, so a row with no
        ' account skips every lookup.
        If Len(bmRow.AccountName) Then
            Dim trans As SqlClient.SqlTransaction
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                trans = cn.BeginTransaction

                TransG = trans
                gcBankManager.Columns("TaxCode").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                gcBankManager.Columns("Tax").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                ' Vendor rows carry no tax code or tax, so Total is reset to the plain Amount
                ' before the withholding figures are worked out.
                bmRow.TaxCode = ""
                bmRow.Tax = 0
                bmRow.Total = bmRow.Amount

                Dim cmd As New SqlClient.SqlCommand("SELECT strCurrency, bitWithholdTax, strWithholdTaxCode FROM tblVendors WHERE strVendName = @SQVendName", cn, trans)
                cmd.Parameters.AddWithValue("@SQVendName", bmRow.AccountName)
                Using dtrAcct As SqlClient.SqlDataReader = cmd.ExecuteReader
                    If dtrAcct.HasRows Then
                        dtrAcct.Read()
                        bmRow.Currency = dtrAcct(0)
                        ' Only a row not yet flagged for withholding takes the vendor's flag and
                        ' code, so a row already flagged keeps its own code. A NULL code column
                        ' leaves the row's code as it was.
                        If bmRow.isWithholdTax = False Then
                            bmRow.isWithholdTax = dtrAcct(1)
                            If Not dtrAcct.IsDBNull(2) Then
                                bmRow.WithholdingTaxCode = dtrAcct(2)
                            End If
                        End If
                    End If
                    dtrAcct.Close()
                End Using

                ' The rate is read only for unrecorded rows whose withholding rate is still 0, so
                ' a rate already on the row is never replaced.
                If bmRow.isWithholdTax = True AndAlso (Not blnRecorded And bmRow.WithholdTax = 0) Then
                    Dim cmdWHT As New SqlClient.SqlCommand("SELECT decRate FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode", cn, trans)
                    cmdWHT.Parameters.AddWithValue("@SQstrTaxCode", bmRow.WithholdingTaxCode)
                    Using dtrAcct As SqlClient.SqlDataReader = cmdWHT.ExecuteReader
                        If dtrAcct.HasRows Then
                            dtrAcct.Read()
                            bmRow.WithholdTax = dtrAcct(0)
                        End If
                        dtrAcct.Close()
                    End Using
                End If

                If blnRecorded = False Then
                    ' The withholding code combo and change button are enabled only when the
                    ' feature is on and the row withholds tax; recorded rows always lock both.
                    cboWTTaxCode.IsEnabled = blnWithHoldTaxEnabled And bmRow.isWithholdTax
                    cmdChangeWT.IsEnabled = blnWithHoldTaxEnabled And bmRow.isWithholdTax
                Else
                    cboWTTaxCode.IsEnabled = False
                    cmdChangeWT.IsEnabled = False
                End If
                colAWithholdingTax.Visible = blnWithHoldTaxEnabled And bmRow.isWithholdTax

                If bmRow.isWithholdTax Then
                    If bmRow.WithholdingTaxCode.Length > 0 Then
                        cboWTTaxCode.SelectedItem = bmRow.WithholdingTaxCode
                    Else
                        cboWTTaxCode.SelectedItem = ""
                    End If
                Else
                    cboWTTaxCode.SelectedItem = ""
                End If

                ' Grosses the negated total up by the withholding rate. For example, Total 1000
                ' with WithholdTax 10 gives -1000 / 0.9 = -1111.11.
                bmRow.ReceiptAmtWHT = (bmRow.Total * -1) / (1 - (bmRow.WithholdTax / 100))

                ' StrComp with CompareMethod.Text ignores case. A currency other than the home
                ' code counts as foreign only when multicurrency is enabled.
                If StrComp(bmRow.Currency, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then
                    bmRow.isForeign = True
                    LoadExchangeRate(bmRow.Currency, bmRow.Date, nudCustExchange, trans, bmRow)
                    Me.lblTotalAmt.Label = "Total (" & bmRow.Currency & "):"
                    Me.lblCustExchange.Visibility = Windows.Visibility.Visible
                    Me.lblCustExchange.Label = String.Format("{0} Exchange:", bmRow.Currency)
                    Me.nudCustExchange.Visibility = Windows.Visibility.Visible
                    Me.cmdCustExchange.Visibility = Windows.Visibility.Visible
                Else
                    bmRow.isForeign = False
                    Me.lblCustExchange.Visibility = Windows.Visibility.Hidden
                    Me.nudCustExchange.Visibility = Windows.Visibility.Hidden
                    Me.cmdCustExchange.Visibility = Windows.Visibility.Hidden
                    Me.lblTotalAmt.Label = "Total:"
                    ' Min and max are pinned to 1 so the vendor rate editor holds only 1 for a
                    ' home-currency vendor. The flag stays True just while the value is being
                    ' forced.
                    Me.blnUpdatingExchangeRate = True
                    Me.nudCustExchange.MinValue = 1
                    Me.nudCustExchange.MaxValue = 1
                    Me.nudCustExchange.Value = 1
                    Me.blnUpdatingExchangeRate = False
                End If


                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdBank As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", cn, trans)
                ' The bank currency comes from the GL account whose number GetAccountNumber takes
                ' from txtAcct1's text.
                cmdBank.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))
                strBankCurrencyCode = cmdBank.ExecuteScalar
                If StrComp(strBankCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then
                    LoadExchangeRate(strBankCurrencyCode, bmRow.Date, Me.nudBankExchange, trans, bmRow)
                    Me.lblBankExchange.Visibility = Windows.Visibility.Visible
                    Me.lblBankExchange.Label = String.Format("{0} Exchange:", strBankCurrencyCode)
                    Me.nudBankExchange.Visibility = Windows.Visibility.Visible
                    Me.cmdBankExchange.Visibility = Windows.Visibility.Visible
                    Me.cmdBankExchange.IsEnabled = True
                Else
                    ' For a home-currency bank the exchange controls stay visible, but the button
                    ' is disabled and the rate is pinned to 1.
                    Me.lblBankExchange.Label = "Exchange:"
                    Me.lblBankExchange.Visibility = Windows.Visibility.Visible
                    Me.nudBankExchange.Visibility = Windows.Visibility.Visible
                    Me.cmdBankExchange.Visibility = Windows.Visibility.Visible
                    Me.cmdBankExchange.IsEnabled = False
                    Me.nudBankExchange.MinValue = 1
                    Me.nudBankExchange.MaxValue = 1
                    Me.blnUpdatingExchangeRate = True
                    Me.nudBankExchange.Value = 1
                    Me.blnUpdatingExchangeRate = False
                End If
                ' String.Compare here is case-sensitive, unlike the StrComp calls above. When
                ' vendor and bank currency match, the vendor rate editor is disabled, and nothing
                ' in this method enables it again.
                If String.Compare(bmRow.Currency, strBankCurrencyCode) = 0 Then
                    nudCustExchange.IsEnabled = False
                End If

                If blnImport = True Then
                    If blnAllocations = False Then
                        ' Selects each unsettled vendor transaction, summing its non-reversed
                        ' detail amounts as the outstanding balance in home (column 6) and foreign
                        ' (column 7) currency. BuySettle transactions show their journal document
                        ' ID, others their invoice document ID. The left join gives a VAT of 0
                        ' when there is no invoice document. Rows are sorted by transaction type,
                        ' then invoice number.
                        Dim cmdAllocations As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT tblVendTrans.strInvDepNumber, CASE WHEN tblVendTrans.intTransType = @SQintTransType THEN ISNULL(tblVendTrans.strJEDocID, '') ELSE ISNULL(tblVendTrans.strInvPDocID, '') END, tblVendTrans.dteJournalDate, tblVendTrans.strPoNumber, tblVendTrans.decInvAmount, tblVendTrans.decInvAmountF, SUM(tblVendTransDT.decAmount), SUM(tblVendTransDT.decAmountF), tblVendTrans.intTransType, tblVendTrans.decDiscAvail, tblVendTrans.decDiscAvailF, tblVendTrans.dteDiscExpires, tblVendTrans.lngVendTrID,  ISNULL(tblInvoiceDocP.decVAT,0), ISNULL(tblInvoiceDocP.decVATF,0), 'VEND' As VENDCUSTTYPE FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID LEFT JOIN tblInvoiceDocP ON tblVendTrans.strInvPDocID = tblInvoiceDocP.strInvPDocID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0 AND tblVendTrans.bitSettled = 0 GROUP BY tblVendTrans.lngVendTrID, tblVendTrans.strInvDepNumber, tblVendTrans.dteJournalDate, CASE WHEN tblVendTrans.intTransType = @SQintTransType THEN ISNULL(tblVendTrans.strJEDocID, '') ELSE ISNULL(tblVendTrans.strInvPDocID, '') END, tblVendTrans.strPoNumber, tblVendTrans.decInvAmount, tblVendTrans.decInvAmountF, tblVendTrans.intTransType, tblVendTrans.decDiscAvail, tblVendTrans.decDiscAvailF, tblVendTrans.dteDiscExpires, tblInvoiceDocP.decVAT, tblInvoiceDocP.decVATF ORDER BY tblVendTrans.intTransType,tblVendTrans.strInvDepNumber", cn, trans)
                        cmdAllocations.Parameters.AddWithValue("@SQVendor", bmRow.AccountName)
                        cmdAllocations.Parameters.AddWithValue("@SQintTransType", PL_VendTransType.BuySettle)

                        Dim intCount As Integer = 0
                        ' Add the rows.
                        Dim newAllocationsRow As Global.Palladium.DAL.BMAllocations
                        Dim dtAllocations As New DataTable
                        Dim dap As New SqlClient.SqlDataAdapter
                        dap.SelectCommand = cmdAllocations
                        ' Fill the datatable from adapter
                        Try
                            dap.Fill(dtAllocations)
                        Catch ex As Exception
                            Throw ex
                        End Try
                        Using dtrAllocations As DataTableReader = dtAllocations.CreateDataReader
                            While dtrAllocations.Read
                                'Insert Row into grid
                                newAllocationsRow = New Global.Palladium.DAL.BMAllocations
                                ' Allocation IDs are numbered 1, 2, 3… for this load, and DTID
                                ' links each one back to the parent row's ID.
                                intCount += 1
                                intCurrentID = bmRow.ID
                                newAllocationsRow.ID = intCount
                                newAllocationsRow.DTID = bmRow.ID
                                newAllocationsRow.AccountName = bmRow.AccountName
                                newAllocationsRow.ParentAccountName = bmRow.AccountName

                                ' The row is added to the grid's list before its remaining fields
                                ' are filled in.
                                lstAllocations.Add(newAllocationsRow)

                                newAllocationsRow.Reference = dtrAllocations.Item(0)
                                If Not dtrAllocations.IsDBNull(1) Then
                                    newAllocationsRow.DocumentNumber = dtrAllocations.Item(1)
                                Else
                                    newAllocationsRow.DocumentNumber = ""
                                End If

                                newAllocationsRow.Date = dtrAllocations.Item(2)
                                newAllocationsRow.OrderNumber = dtrAllocations.Item(3)
                                ' Home-currency vendors use the home amount columns and leave
                                ' every Home field at 0. Foreign vendors use the foreign columns
                                ' and copy the home amounts into the Home fields.
                                If bmRow.isForeign = False Then
                                    newAllocationsRow.OriginalAmountExcl = CDec(dtrAllocations.Item(4)) - CDec(dtrAllocations.Item(13))
                                    newAllocationsRow.OriginalAmountIncl = CDec(dtrAllocations.Item(4))
                                    newAllocationsRow.OriginalAmountHomeIncl = 0
                                    If CDec(dtrAllocations.Item(4)) <> 0 Then
                                        ' The VAT-exclusive amount is scaled by the share still
                                        ' due. For example, invoice 1150, VAT 150 and due 575 give
                                        ' 1000 × 0.5 = 500, and a 10% withholding rate then gives
                                        ' 50. A zero invoice amount takes the other branch, which
                                        ' avoids dividing by it.
                                        newAllocationsRow.DueAmountExcl = (CDec(dtrAllocations.Item(4)) - CDec(dtrAllocations.Item(13))) * (CDec(dtrAllocations.Item(6)) / CDec(dtrAllocations.Item(4)))
                                        newAllocationsRow.WithholdingTax = ((bmRow.WithholdTax / 100) * ((CDec(dtrAllocations.Item(4)) - CDec(dtrAllocations.Item(13))) * (CDec(dtrAllocations.Item(6)) / CDec(dtrAllocations.Item(4)))))
                                    Else
                                        newAllocationsRow.DueAmountExcl = 0
                                        newAllocationsRow.WithholdingTax = 0
                                    End If

                                    newAllocationsRow.DueAmountIncl = CDec(dtrAllocations.Item(6))
                                    newAllocationsRow.DueAmountHomesIncl = 0
                                Else
                                    newAllocationsRow.OriginalAmountExcl = CDec(dtrAllocations.Item(5)) - CDec(dtrAllocations.Item(14))
                                    newAllocationsRow.OriginalAmountIncl = CDec(dtrAllocations.Item(5))
                                    newAllocationsRow.OriginalAmountHomeIncl = CDec(dtrAllocations.Item(4))
                                    If CDec(dtrAllocations.Item(5)) <> 0 Then
                                        newAllocationsRow.DueAmountExcl = (CDec(dtrAllocations.Item(5)) - CDec(dtrAllocations.Item(14))) * (CDec(dtrAllocations.Item(7)) / CDec(dtrAllocations.Item(5)))
                                        newAllocationsRow.WithholdingTax = ((bmRow.WithholdTax / 100) * ((CDec(dtrAllocations.Item(5)) - CDec(dtrAllocations.Item(14))) * (CDec(dtrAllocations.Item(7)) / CDec(dtrAllocations.Item(5)))))
                                    Else
                                        newAllocationsRow.DueAmountExcl = 0
                                        newAllocationsRow.WithholdingTax = 0
                                    End If

                                    newAllocationsRow.DueAmountIncl = CDec(dtrAllocations.Item(7))
                                    newAllocationsRow.DueAmountHomesIncl = CDec(dtrAllocations.Item(6))
                                End If

                                newAllocationsRow.CustTransTransType = dtrAllocations.Item(8)
                                If bmRow.isForeign = False Then
                                    ' A settlement discount counts only while its expiry date is
                                    ' on or after the document date; otherwise both discount
                                    ' fields are 0.
                                    If CDate(dtrAllocations.Item(11)) >= dtpDocDate.DateTime Then
                                        newAllocationsRow.DiscountAvailable = CDec(dtrAllocations.Item(9))
                                        newAllocationsRow.DiscountAvailableHome = 0
                                    Else
                                        newAllocationsRow.DiscountAvailable = 0
                                        newAllocationsRow.DiscountAvailableHome = 0
                                    End If
                                Else
                                    If CDate(dtrAllocations.Item(11)) >= dtpDocDate.DateTime Then
                                        newAllocationsRow.DiscountAvailable = CDec(dtrAllocations.Item(10))
                                        newAllocationsRow.DiscountAvailableHome = CDec(dtrAllocations.Item(9))
                                    Else
                                        newAllocationsRow.DiscountAvailable = 0
                                        newAllocationsRow.DiscountAvailableHome = 0
                                    End If
                                End If
                                ' CustTransID holds the vendor transaction's lngVendTrID (column
                                ' 12).
                                newAllocationsRow.CustTransID = CLng(dtrAllocations.Item(12))

                                newAllocationsRow.AcutalAPAmountHome = 0
                                newAllocationsRow.ActualPrepayAmountHome = 0
                                newAllocationsRow.VarianceHome = 0

                                ' Column 15 is the literal 'VEND' from the query.
                                newAllocationsRow.VendCustType = dtrAllocations.Item(15)

                            End While
                            dtrAllocations.Close()
                        End Using
                    End If
                End If
                ' For cheque payments the reference is the cheque name followed by the number
                ' stored on the bank account. That number is read inside the same transaction.
                If CType(cboPaidBy, DevExpress.Xpf.Editors.ComboBoxEdit).Text = PL_NameCheque Then
                    bmRow.Reference = PL_NameCheque & " " & GetNextChequeNumber(trans)
                End If
                trans.Commit()

            Catch ex As Exception
                Dim dlg As frmErrorDialog = mSystemVariables.ErrorDialog
                dlg.Show(ex, frmBankManager, False)
                If trans IsNot Nothing Then trans.Rollback()
            Finally
                Try
                    ' Comparing with Nothing compares against the enum's zero value,
                    ' ConnectionState.Closed, so the connection is closed whenever it is not
                    ' already closed.
                    If (cn.State <> Nothing) Then cn.Close()
                Catch
                    'if it fails we don't care
                End Try

            End Try
        End If
    End Sub
#End Region


#Region "Private Routines"
#Region "Reset all accounts functions for save"
    ''' <summary>
    ''' Returns intCheqNumber as stored on the bank GL account in txtAcct1. It closes the connection
    ''' only if it opened it, so a caller's open connection and transaction are left alone.
    ''' </summary>
    Private Function GetNextChequeNumber(Optional ByVal ACTIVETRANS As SqlClient.SqlTransaction = Nothing) As Integer
        Dim blnOpened As Boolean = False
        Try
            Dim cmd As SqlClient.SqlCommand
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnOpened = True
            End If
            cmd = New SqlClient.SqlCommand("SELECT intCheqNumber FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
            ' A command on a connection with a pending transaction must be given that transaction,
            ' so the caller's transaction is attached when one is passed.
            If ACTIVETRANS IsNot Nothing Then cmd.Transaction = ACTIVETRANS
            cmd.Parameters.AddWithValue("@SQGLNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))
            ' If no account matches, Nothing converts to 0.
            Return cmd.ExecuteScalar
        Catch ex As Exception
            ' Any failure, including a NULL intCheqNumber that cannot convert to Integer, gives 1.
            Return 1
        Finally
            If blnOpened Then
                Try
                    If (cn.State <> Nothing) Then cn.Close()
                Catch
                    'if it fails we don't care
                End Try

            End If
        End Try
    End Function
#End Region

    Private Sub mnuExit_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Errors while closing the parent form are ignored.
            parentForm.Close()
        Catch ex As Exception
            ' do nothing
        End Try

    End Sub
    Private Sub mnuEditMappings_Click(sender As Object, e As RoutedEventArgs)
        ' Opens the mappings dialog modally.
        frmBankManagerMappings.ShowDialog()
    End Sub

    Private Sub gcAllocations_FilterChanged(sender As Object, e As RoutedEventArgs)

    End Sub
    ''' <summary>
    ''' Only General Ledger rows may edit the tax code and tax columns. The first selected row
    ''' decides, and if none is selected the exception is swallowed and editing is left as it was.
    ''' </summary>
    Private Sub TableView_FocusedRowHandleChanged(sender As Object, e As FocusedRowHandleChangedEventArgs) Handles TableView.FocusedRowHandleChanged
        ' Does nothing while loading.
        If blnLoading = True Then Exit Sub

        If blnFireEvents = True Then
            Try
                If gcBankManager.GetCellValue(gcBankManager.GetSelectedRowHandles(0), "AccountType") <> "General Ledger" Then
                    gcBankManager.Columns("TaxCode").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                    gcBankManager.Columns("Tax").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                Else
                    gcBankManager.Columns("TaxCode").AllowEditing = DevExpress.Utils.DefaultBoolean.True
                    gcBankManager.Columns("Tax").AllowEditing = DevExpress.Utils.DefaultBoolean.True
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the editors when the focused bank manager row changes. isFocusedRowChangeFire
    ''' blocks re-entry while a refresh is running, for example when a refresh moves focus again.
    ''' </summary>
    Private Sub TableView_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles TableView.FocusedRowChanged
        If blnFireEvents = True Then
            If Not isFocusedRowChangeFire Then
                isFocusedRowChangeFire = True
                Try
                    Dim BMRow As Global.Palladium.DAL.BMSetup

                    ' blnRowChanged is set on every handled change, including changes to an empty
                    ' or incomplete row.
                    blnRowChanged = True
                    BMRow = e.NewRow

                    ' With no row, or a row missing its account type or name, the totals are reset
                    ' and BMViewEditing still receives the row, which may be Nothing.
                    If IsNothing(BMRow) Then
                        ResetAllocationTextBoxes()
                        e.Handled = True
                        BMViewEditing(BMRow)
                        Return
                    End If

                    If IsNothing(BMRow.AccountType) Or IsNothing(BMRow.AccountName) Then
                        ResetAllocationTextBoxes()
                        e.Handled = True
                        BMViewEditing(BMRow)
                        Return
                    End If

                    ' Finds this account's allocations ordered by ReceiptAmount. The first one, or
                    ' Nothing if there are none, is handed to AllocationViewEditing.
                    Dim AllocationsRows = From t As Global.Palladium.DAL.BMAllocations In CType(Me.gcAllocations.ItemsSource, BindingList(Of Global.Palladium.DAL.BMAllocations)).Where(Function(r) r.ParentAccountName = BMRow.AccountName) Order By t.ReceiptAmount
                    Dim firstRow As Object = AllocationsRows.FirstOrDefault
                    ' The row refresh, the view editing and the recalculation run only when not
                    ' loading. AllocationViewEditing runs either way.
                    If blnLoading = False Then
                        RefreshBM(BMRow)
                        BMViewEditing(BMRow)
                        CalcIT(True, Nothing, 0)
                    End If
                    AllocationViewEditing(firstRow, "", True, 0)

                Catch ex As Exception
                    'do nothing
                Finally
                    ' Cleared in Finally so one failed refresh cannot block every later focus
                    ' change.
                    isFocusedRowChangeFire = False
                End Try
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Zeroes the allocation and total editors and returns the vendor exchange controls to their
    ''' home-currency state: hidden, with the rate pinned to 1. Unlike RefreshVendors, it sets the
    ''' rate without raising blnUpdatingExchangeRate.
    ''' </summary>
    Public Sub ResetAllocationTextBoxes()
        nudDiscMatched.Value = 0
        nudReceipt.Value = 0
        nudDeposit.Value = 0
        nudReceiptAmt.Value = 0
        nudTotal.Value = 0
        nudReceiptUnmatched.Value = 0
        nudWithholdTaxAmt.Value = 0


        lblCustExchange.Label = "Exchange:"
        Me.lblCustExchange.Visibility = Windows.Visibility.Hidden
        Me.nudCustExchange.Visibility = Windows.Visibility.Hidden
        Me.cmdCustExchange.Visibility = Windows.Visibility.Hidden
        Me.nudCustExchange.MinValue = 1
        Me.nudCustExchange.MaxValue = 1
        Me.nudCustExchange.Value = 1
        lblTotalAmt.Label = "Total:"
    End Sub


#End Region
#End Region
End Class
End Namespace
