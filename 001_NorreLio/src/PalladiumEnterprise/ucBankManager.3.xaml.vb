' Loads a saved bank manager batch and runs profit-center allocation for its General Ledger lines.
' Open_Executed reads the document picked in a dialog in three passes over the shared connection
' cn. The header fills the top controls, the detail lines become a new BindingList(Of BMSetup)
' bound to gcBankManager, and the allocations refill gcAllocations' existing list. It then
' refreshes and recalculates the control while toggling the blnLoading, blnImport and
' blnOpenTransaction flags in a set order. CenterAllocation checks that the selected line is a
' General Ledger line on account type 4 or 5 with a linked journal entry, then hands its journal
' ID to clCentersAlloc.
Imports System.Data.SqlClient
Imports PalComLibTx.tx
Imports PalComLibDB.db
Imports System.Windows
Imports System.Windows.Automation.Peers
Imports System.Windows.Controls
Imports System.Windows.Input
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.DataAccess.Repository.csBankManagerDataAccess
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Common.Settings
Imports System.ComponentModel
Imports NorreLio.Palladium.Common.Tax.modTxFunctions
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region " Declarations"

#End Region

    ''' <summary>
    ''' Sets blnLoading for the whole run; the flag is cleared only in the last statement, so
    ''' handlers that check it stay quiet while controls are filled. Nothing is read unless the
    ''' picker dialog returns OK, but the refresh block after the outer Try runs either way.
    ''' </summary>
    Private Sub Open_Executed(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        blnLoading = True
        Dim drVendorCustomer As SqlDataReader
        Dim drHeader As SqlDataReader
        Dim drAllocations As SqlDataReader
        Dim blnCount As Boolean = False
        Try
            ' The chosen document number comes from the picker's inner control after the dialog
            ' closes; cancelling skips all three database reads.
            If frmBankManagers.ShowDialog = Forms.DialogResult.OK Then
                Dim SourceDoc As String = frmBankManagers.UcBankManagers1.strDocumentNumber

                ' cn is a connection shared across the class, so it is opened only if it is not
                ' already open, and closed again after the load.
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The INNER JOIN to tblAccounts means a batch whose bank GL number has no account
                ' row returns nothing, and the header controls keep whatever they held before.
                Dim SQL1 As String = "SELECT tblBankManagerBatch.strBMDocID, tblBankManagerBatch.intGLNumber, tblBankManagerBatch.dteDate, " & _
                    "tblBankManagerBatch.strComment, tblBankManagerBatch.strCurrency, tblBankManagerBatch.decExchange, " & _
                    " tblAccounts.strDesc FROM            tblBankManagerBatch INNER JOIN tblAccounts ON tblBankManagerBatch.intGLNumber = tblAccounts.intGLNumber WHERE strBMDocID = @SQDocIDH"
                Dim cmdHeader As New SqlCommand(SQL1, cn)
                cmdHeader.Parameters.AddWithValue("@SQDocIDH", SourceDoc)
                drHeader = cmdHeader.ExecuteReader()
                ' blnIsUpdatedDocNumber is set only when the header exists. If several rows
                ' matched, each Read overwrites the controls, so the last row wins.
                If drHeader.HasRows Then
                    Me.blnIsUpdatedDocNumber = True
                    While drHeader.Read()
                        txtSourceDoc.Text = drHeader.GetString(0)
                        txtAcct1.Text = drHeader.GetString(1)
                        ' Round-tripping through ToShortDateString and CDate drops the time of
                        ' day, so the picker shows only the date part.
                        dtpDocDate.DateTime = CDate(drHeader.GetDateTime(2).ToShortDateString)
                        txtComment1.Text = drHeader.GetString(3)
                        cboCurrency.SelectedItem = drHeader.GetString(4)
                        nudBankExchange.Value = drHeader.GetDecimal(5)
                        txtBankDesc.Text = drHeader.GetString(6)
                    End While
                End If
                ' The header reader must be closed before the next ExecuteReader on cn, because
                ' ADO.NET allows only one open reader per connection unless multiple active result
                ' sets are enabled.
                If drHeader.IsClosed = False Then drHeader.Close()
                ' Runs after the header loop so that it sees the bank account number just loaded
                ' into txtAcct1.
                GetAccountCurrency(txtAcct1.Text)

                If cn.State <> ConnectionState.Open Then cn.Open()
                ' A four-branch UNION ALL that finds each line's description by account type.
                ' Customer lines join tblCustomers on name, vendor lines join tblVendors on name,
                ' General Ledger and Bank Transfer lines join tblAccounts on GL number, and
                ' untyped lines get an empty description. Lines with any other account type are
                ' not returned. Only the General Ledger branch omits the intLineNo > 0 filter. The
                ' outer ORDER BY merges all branches by line number. The reader below uses column
                ' positions, so adding or moving a column shifts every index after it.
                Dim SQLRowsNo As String = "SELECT *" &
                                              " FROM" &
                                                  " (SELECT tblBankManagerBatchDT.intLineNo" &
                                                      " ,tblBankManagerBatchDT.dteJournalDate" &
                                                      " ,tblBankManagerBatchDT.strDocumentType" &
                                                      " ,tblBankManagerBatchDT.strAccountType" &
                                                      " ,tblBankManagerBatchDT.strCuVeGeInID" &
                                                      " ,tblCustomers.strCustDesc AS strAccountDescription" &
                                                      " ,tblBankManagerBatchDT.intDept" &
                                                      " ,tblBankManagerBatchDT.strLineComment" &
                                                      " ,tblBankManagerBatchDT.strLineReference" &
                                                      " ,tblBankManagerBatchDT.lngGroupId" &
                                                      " ,tblBankManagerBatchDT.strSource" &
                                                      " ,tblBankManagerBatchDT.decDebits" &
                                                      " ,tblBankManagerBatchDT.decCredits" &
                                                      " ,tblBankManagerBatchDT.decLineTotExc" &
                                                      " ,tblBankManagerBatchDT.decLineTaxAmt" &
                                                      " ,tblBankManagerBatchDT.decLineTotInc" &
                                                      " ,tblBankManagerBatchDT.strTaxCode" &
                                                      " ,tblBankManagerBatchDT.imgTaxObj" &
                                                      " ,tblBankManagerBatchDT.strCurrency" &
                                                      " ,tblBankManagerBatchDT.decExchange" &
                                                      " ,tblBankManagerBatchDT.bitIsForeign" &
                                                      " ,tblBankManagerBatchDT.decDebitsF" &
                                                      " ,tblBankManagerBatchDT.decCreditsF" &
                                                      " ,tblBankManagerBatchDT.decLineTotExcF" &
                                                      " ,tblBankManagerBatchDT.decLineTaxAmtF" &
                                                      " ,tblBankManagerBatchDT.decLineTotIncF" &
                                                      " ,tblBankManagerBatchDT.bitPosted" &
                                                      " ,tblBankManagerBatchDT.lngJourID, tblBankManagerBatchDT.bitIsWHT, tblBankManagerBatchDT.decLineWHTTaxCode, tblBankManagerBatchDT.decLineWHTPerc, tblBankManagerBatchDT.decLineWHTAmt, tblBankManagerBatchDT.decLineWHTAmtF, tblBankManagerBatchDT.bitIsWHTManualAmt" &
                                                  " FROM tblBankManagerBatchDT" &
                                                  " LEFT OUTER JOIN tblCustomers ON tblBankManagerBatchDT.strCuVeGeInID = tblCustomers.strCustName" &
                                                  " WHERE (tblBankManagerBatchDT.strBMDocID = @SQDocID) AND (tblBankManagerBatchDT.strAccountType = @SQCustType) AND intLineNo > 0" &
                                                  " UNION ALL" &
                                                  " SELECT tblBankManagerBatchDT.intLineNo" &
                                                      " ,tblBankManagerBatchDT.dteJournalDate" &
                                                      " ,tblBankManagerBatchDT.strDocumentType" &
                                                      " ,tblBankManagerBatchDT.strAccountType" &
                                                      " ,tblBankManagerBatchDT.strCuVeGeInID" &
                                                      " ,tblVendors.strVendDesc AS strAccountDescription" &
                                                      " ,tblBankManagerBatchDT.intDept" &
                                                      " ,tblBankManagerBatchDT.strLineComment" &
                                                      " ,tblBankManagerBatchDT.strLineReference" &
                                                      " ,tblBankManagerBatchDT.lngGroupId" &
                                                      " ,tblBankManagerBatchDT.strSource" &
                                                      " ,tblBankManagerBatchDT.decDebits" &
                                                      " ,tblBankManagerBatchDT.decCredits" &
                                                      " ,tblBankManagerBatchDT.decLineTotExc" &
                                                      " ,tblBankManagerBatchDT.decLineTaxAmt" &
                                                      " ,tblBankManagerBatchDT.decLineTotInc" &
                                                      " ,tblBankManagerBatchDT.strTaxCode" &
                                                      " ,tblBankManagerBatchDT.imgTaxObj" &
                                                      " ,tblBankManagerBatchDT.strCurrency" &
                                                      " ,tblBankManagerBatchDT.decExchange" &
                                                      " ,tblBankManagerBatchDT.bitIsForeign" &
                                                      " ,tblBankManagerBatchDT.decDebitsF" &
                                                      " ,tblBankManagerBatchDT.decCreditsF" &
                                                      " ,tblBankManagerBatchDT.decLineTotExcF" &
                                                      " ,tblBankManagerBatchDT.decLineTaxAmtF" &
                                                      " ,tblBankManagerBatchDT.decLineTotIncF" &
                                                      " ,tblBankManagerBatchDT.bitPosted" &
                                                      " ,tblBankManagerBatchDT.lngJourID, tblBankManagerBatchDT.bitIsWHT, tblBankManagerBatchDT.decLineWHTTaxCode, tblBankManagerBatchDT.decLineWHTPerc, tblBankManagerBatchDT.decLineWHTAmt, tblBankManagerBatchDT.decLineWHTAmtF, tblBankManagerBatchDT.bitIsWHTManualAmt" &
                                                  " FROM tblBankManagerBatchDT" &
                                                  " LEFT OUTER JOIN tblVendors ON tblBankManagerBatchDT.strCuVeGeInID = tblVendors.strVendName" &
                                                  " WHERE (strBMDocID = @SQDocID) AND strAccountType = @SQVendType AND intLineNo > 0" &
                                                  " UNION ALL" &
                                                  " SELECT tblBankManagerBatchDT.intLineNo" &
                                                      " ,tblBankManagerBatchDT.dteJournalDate" &
                                                      " ,tblBankManagerBatchDT.strDocumentType" &
                                                      " ,tblBankManagerBatchDT.strAccountType" &
                                                      " ,tblBankManagerBatchDT.strCuVeGeInID" &
                                                      " ,tblAccounts.strDesc AS strAccountDescription" &
                                                      " ,tblBankManagerBatchDT.intDept" &
                                                      " ,tblBankManagerBatchDT.strLineComment" &
                                                      " ,tblBankManagerBatchDT.strLineReference" &
                                                      " ,tblBankManagerBatchDT.lngGroupId" &
                                                      " ,tblBankManagerBatchDT.strSource" &
                                                      " ,tblBankManagerBatchDT.decDebits" &
                                                      " ,tblBankManagerBatchDT.decCredits" &
                                                      " ,tblBankManagerBatchDT.decLineTotExc" &
                                                      " ,tblBankManagerBatchDT.decLineTaxAmt" &
                                                      " ,tblBankManagerBatchDT.decLineTotInc" &
                                                      " ,tblBankManagerBatchDT.strTaxCode" &
                                                      " ,tblBankManagerBatchDT.imgTaxObj" &
                                                      " ,tblBankManagerBatchDT.strCurrency" &
                                                      " ,tblBankManagerBatchDT.decExchange" &
                                                      " ,tblBankManagerBatchDT.bitIsForeign" &
                                                      " ,tblBankManagerBatchDT.decDebitsF" &
                                                      " ,tblBankManagerBatchDT.decCreditsF" &
                                                      " ,tblBankManagerBatchDT.decLineTotExcF" &
                                                      " ,tblBankManagerBatchDT.decLineTaxAmtF" &
                                                      " ,tblBankManagerBatchDT.decLineTotIncF" &
                                                      " ,tblBankManagerBatchDT.bitPosted" &
                                                      " ,tblBankManagerBatchDT.lngJourID, tblBankManagerBatchDT.bitIsWHT, tblBankManagerBatchDT.decLineWHTTaxCode, tblBankManagerBatchDT.decLineWHTPerc, tblBankManagerBatchDT.decLineWHTAmt, tblBankManagerBatchDT.decLineWHTAmtF, tblBankManagerBatchDT.bitIsWHTManualAmt" &
                                                  " FROM tblBankManagerBatchDT" &
                                                  " LEFT OUTER JOIN tblAccounts ON tblBankManagerBatchDT.strCuVeGeInID = tblAccounts.intGLNumber" &
                                                  " WHERE (strBMDocID = @SQDocID) AND strAccountType IN ( 'General Ledger' ,'Bank Transfer')" &
                                                  " UNION ALL" &
                                                  " SELECT intLineNo" &
                                                      " ,dteJournalDate" &
                                                      " ,strDocumentType" &
                                                      " ,strAccountType" &
                                                      " ,strCuVeGeInID" &
                                                      " ,'' AS strAccountDescription" &
                                                      " ,intDept" &
                                                      " ,strLineComment" &
                                                      " ,strLineReference" &
                                                      " ,lngGroupId" &
                                                      " ,strSource" &
                                                      " ,decDebits" &
                                                      " ,decCredits" &
                                                      " ,decLineTotExc" &
                                                      " ,decLineTaxAmt" &
                                                      " ,decLineTotInc" &
                                                      " ,strTaxCode" &
                                                      " ,imgTaxObj" &
                                                      " ,strCurrency" &
                                                      " ,decExchange" &
                                                      " ,bitIsForeign" &
                                                      " ,decDebitsF" &
                                                      " ,decCreditsF" &
                                                      " ,decLineTotExcF" &
                                                      " ,decLineTaxAmtF" &
                                                      " ,decLineTotIncF" &
                                                      " ,bitPosted" &
                                                      " , lngJourID, bitIsWHT, decLineWHTTaxCode, decLineWHTPerc, decLineWHTAmt, decLineWHTAmtF, bitIsWHTManualAmt" &
                                                  " FROM tblBankManagerBatchDT" &
                                                  " WHERE (strBMDocID = @SQDocID) AND (strAccountType IS NULL OR strAccountType = '') AND intLineNo > 0) z" &
                                              " ORDER BY intLineNo"
                ' The customer and vendor type names are passed as parameters rather than
                ' literals, so the filter matches whatever PL_NameCustomer and PL_NameVendors
                ' hold. General Ledger and Bank Transfer are literals inside the SQL.
                Dim cmd As New SqlCommand(SQLRowsNo, cn)
                cmd.Parameters.AddWithValue("@SQDocID", SourceDoc)
                cmd.Parameters.AddWithValue("@SQCustType", PL_NameCustomer)
                cmd.Parameters.AddWithValue("@SQVendType", PL_NameVendors)
                ' A fresh list is built on every open and replaces the grid's source at the end,
                ' so lines from a previous document do not carry over.
                Dim dataREPO As New BindingList(Of BMSetup)

                drVendorCustomer = cmd.ExecuteReader()
                If drVendorCustomer.HasRows Then
                    While drVendorCustomer.Read()
                        Dim dataAdd As New BMSetup
                        ' Each row gets its own lists of the four account types and two document
                        ' types that the grid offers for that line.
                        dataAdd.strAccountTypes.Add(PL_NameCustomer)
                        dataAdd.strAccountTypes.Add(PL_NameVendors)
                        dataAdd.strAccountTypes.Add("Bank Transfer")
                        dataAdd.strAccountTypes.Add("General Ledger")
                        dataAdd.strDocumentTypes.Add("Receipt")
                        dataAdd.strDocumentTypes.Add("Payment")
                        ' ID holds the batch line number; allocation rows point back to a line
                        ' through this value in their DTID.
                        dataAdd.ID = drVendorCustomer.GetInt64(0)
                        dataAdd.Date = drVendorCustomer.GetDateTime(1)
                        If drVendorCustomer.IsDBNull(2) Then
                            dataAdd.DocumentType = ""
                        Else
                            dataAdd.DocumentType = drVendorCustomer.GetString(2)
                        End If
                        If drVendorCustomer.IsDBNull(3) Then
                            dataAdd.AccountType = ""
                        Else
                            dataAdd.AccountType = drVendorCustomer.GetString(3)
                        End If
                        If drVendorCustomer.IsDBNull(4) Then
                            dataAdd.AccountName = ""
                        Else
                            dataAdd.AccountName = drVendorCustomer.GetString(4)
                        End If
                        If drVendorCustomer.IsDBNull(5) Then
                            dataAdd.AccountDescription = ""
                        Else
                            dataAdd.AccountDescription = drVendorCustomer.GetString(5)
                        End If
                        ' A General Ledger line with a department above zero shows its account as
                        ' number slash department. For example, account 4000 with intDept 3
                        ' becomes 4000/3. CenterAllocation later passes this combined name to
                        ' GetAccountNumber.
                        If dataAdd.AccountType = "General Ledger" AndAlso drVendorCustomer.GetInt32(6) > 0 Then dataAdd.AccountName = drVendorCustomer.GetString(4) & "/" & CStr(drVendorCustomer.GetInt32(6))
                        If drVendorCustomer.IsDBNull(7) Then
                            dataAdd.Comment = String.Empty
                        Else
                            dataAdd.Comment = drVendorCustomer.GetString(7)
                        End If
                        ' A line saved without a reference takes the document number now in
                        ' txtSourceDoc, which the header loop filled.
                        If drVendorCustomer.IsDBNull(8) Then
                            dataAdd.Reference = txtSourceDoc.Text
                        Else
                            dataAdd.Reference = drVendorCustomer.GetString(8)
                        End If
                        dataAdd.GroupId = drVendorCustomer.GetInt64(9)
                        dataAdd.Source = drVendorCustomer.GetString(10)
                        ' Columns 11 and 12 (debits and credits) are skipped; Amount, Tax and
                        ' Total come from the exclusive, tax and inclusive totals in home
                        ' currency.
                        dataAdd.Amount = drVendorCustomer.GetDecimal(13) 'Amount
                        dataAdd.Tax = drVendorCustomer.GetDecimal(14) 'Tax
                        dataAdd.Total = drVendorCustomer.GetDecimal(15)
                        If drVendorCustomer.IsDBNull(16) Then
                            dataAdd.TaxCode = ""
                        Else
                            dataAdd.TaxCode = drVendorCustomer.GetString(16)
                        End If
                        ' The tax object is stored as a byte blob. If it is null or fails to
                        ' deserialize, the error is swallowed and TaxObject keeps its default, so
                        ' one bad blob does not stop the load.
                        Try
                            If Not IsDBNull(drVendorCustomer.Item(17)) Then
                                dataAdd.TaxObject = TaxObjectDeserialize(DirectCast(drVendorCustomer.Item(17), Byte()))
                            End If

                        Catch ex As Exception
                        End Try
                        ' Columns 21 to 25, the foreign-currency amounts, are not read here. Only
                        ' the line currency, rate and foreign flag are kept.
                        dataAdd.Currency = drVendorCustomer.GetString(18)
                        dataAdd.ExchangeRate = drVendorCustomer.GetDecimal(19)
                        dataAdd.isForeign = drVendorCustomer.GetBoolean(20)
                        dataAdd.Posted = drVendorCustomer.GetBoolean(26)
                        dataAdd.JournalID = drVendorCustomer.GetInt64(27)
                        dataAdd.isWithholdTax = drVendorCustomer.GetBoolean(28)
                        If Not drVendorCustomer.IsDBNull(29) Then dataAdd.WithholdingTaxCode = drVendorCustomer.GetString(29)
                        ' WithholdTax is filled from decLineWHTPerc (column 30), the stored
                        ' withholding percentage, not from an amount column.
                        dataAdd.WithholdTax = drVendorCustomer.GetDecimal(30)
                        ' The foreign flag picks which stored withholding amount is shown. Foreign
                        ' lines use decLineWHTAmtF (column 32) and home lines use decLineWHTAmt
                        ' (column 31).
                        If drVendorCustomer.GetBoolean(20) Then
                            dataAdd.WHTAmt = drVendorCustomer.GetDecimal(32)
                        Else
                            dataAdd.WHTAmt = drVendorCustomer.GetDecimal(31)
                        End If
                        dataAdd.isWHTManualAmt = drVendorCustomer.GetBoolean(33)

                        dataREPO.Add(dataAdd)
                    End While
                End If
                ' Binding happens even when no rows came back, so an empty document still clears
                ' the grid.
                gcBankManager.ItemsSource = dataREPO
                ' The result decides at the end whether the Record button is enabled. It is
                ' computed after the new lines are bound.
                blnCount = CheckRecorded()
                If drVendorCustomer.IsClosed = False Then drVendorCustomer.Close()


                ' Ordering by line and then allocation ID keeps each line's allocations together
                ' and in the order they were saved.
                Dim SQLRowAllocations As String =
                        "SELECT strBMDocID ,lngAllocationID , lngBatchDTLineNo,strCuVe ,decReceiptAmount ,dteDate" &
                        " ,decVarianceHome ,decActualPrepayAmountHome ,decAcutalAPAmountHome ,intCustTransID" &
                        " ,decDiscountAvailable ,decDiscountAvailableHome ,decDiscountTaken ,decDiscountTakenHome" &
                        " ,intCustTransType ,decDueAmountExcl ,decDueAmountIncl ,decDueAmountHomeIncl ,decOriginalAmountIncl" &
                        " ,decOriginalAmountHomeIncl ,decOriginalAmount ,decOriginalAmountExcl ,decTax ,strOrderNumber" &
                        " ,strDocumentNumber ,strJournalNumber ,strReference ,decReceiptsAmount ,decWithholdingTax ,decPaymentAmtExcl, strParentCuVe, strVendCustType FROM tblBankManagerAllocations" &
                        " WHERE (strBMDocID = @SQDocIDA)" &
                        " ORDER BY strBMDocID, lngBatchDTLineNo, lngAllocationID"

                Dim cmd4 As New SqlCommand(SQLRowAllocations, cn)
                cmd4.Parameters.AddWithValue("@SQDocIDA", SourceDoc)

                ' Clearing the grid's existing BindingList in place keeps the same list bound to
                ' gcAllocations. It walks from the end so that each RemoveAt leaves the remaining
                ' indexes valid. If ItemsSource is not already such a list, the cast or loop
                ' throws and the outer Catch reports it.
                Dim mySourceTran As BindingList(Of BMAllocations) = CType(Me.gcAllocations.ItemsSource, BindingList(Of BMAllocations))
                For i As Integer = mySourceTran.Count - 1 To 0 Step -1
                    mySourceTran.RemoveAt(i)
                Next

                drAllocations = cmd4.ExecuteReader()
                If drAllocations.HasRows Then
                    While drAllocations.Read()
                        Dim dataAdd5 As New BMAllocations

                        ' Column 0, the document ID, is not stored; ID is the allocation ID and
                        ' DTID is the batch line it belongs to.
                        dataAdd5.ID = drAllocations.GetInt64(1)
                        dataAdd5.DTID = drAllocations.GetInt64(2)
                        dataAdd5.AccountName = drAllocations.GetString(3)
                        dataAdd5.ReceiptAmount = drAllocations.GetDecimal(4)
                        dataAdd5.Date = drAllocations.GetDateTime(5) 'dteDate 
                        dataAdd5.VarianceHome = drAllocations.GetDecimal(6) 'Receipt Variance
                        dataAdd5.ActualPrepayAmountHome = drAllocations.GetDecimal(7) 'Receipt ActualPrepayHome
                        dataAdd5.AcutalAPAmountHome = drAllocations.GetDecimal(8)
                        dataAdd5.CustTransID = drAllocations.GetInt32(9)
                        dataAdd5.DiscountAvailable = drAllocations.GetDecimal(10) 'Allocation Disc avail. (EXCL)
                        dataAdd5.DiscountAvailableHome = drAllocations.GetDecimal(11) 'Allocation Disc Available
                        dataAdd5.DiscountTaken = drAllocations.GetDecimal(12) 'Allocation Disc Taken (EXCL)
                        dataAdd5.DiscountTakenHome = drAllocations.GetDecimal(13) 'Allocation Disc Taken
                        dataAdd5.CustTransTransType = drAllocations.GetInt32(14) 'Transaction Type
                        dataAdd5.DueAmountExcl = drAllocations.GetDecimal(15) 'Amount Due
                        dataAdd5.DueAmountIncl = drAllocations.GetDecimal(16) 'Inclusive Amount Due - IN Foreign
                        dataAdd5.DueAmountHomesIncl = drAllocations.GetDecimal(17) 'Inclusive Amount Due - Home
                        dataAdd5.OriginalAmountIncl = drAllocations.GetDecimal(18) ' Original Inclusive Amount
                        dataAdd5.OriginalAmountHomeIncl = drAllocations.GetDecimal(19) ' OriginalHomeInclusive Amount
                        dataAdd5.OriginalAmount = drAllocations.GetDecimal(20) 'Original Amount
                        dataAdd5.OriginalAmountExcl = drAllocations.GetDecimal(21) 'Original Exclusive Amount
                        dataAdd5.Tax = drAllocations.GetDecimal(22) ' Tax
                        dataAdd5.OrderNumber = drAllocations.GetString(23) 'Order Number
                        dataAdd5.DocumentNumber = drAllocations.GetString(24) 'Document Number
                        ' A failed read of the journal number is ignored and JournalNumber keeps
                        ' its default. The other string columns are read without a null check.
                        Try
                            If Not drAllocations.IsDBNull(25) Then dataAdd5.JournalNumber = drAllocations.GetString(25) 'Journal Number

                        Catch ex As Exception

                        End Try

                        dataAdd5.Reference = drAllocations.GetString(26)
                        dataAdd5.ReceiptsAmount = drAllocations.GetDecimal(27)
                        dataAdd5.WithholdingTax = drAllocations.GetDecimal(28) ' withholdingtax
                        dataAdd5.PaymentAmtExcl = drAllocations.GetDecimal(29)
                        dataAdd5.ParentAccountName = drAllocations.GetString(30)
                        dataAdd5.VendCustType = drAllocations.GetString(31) ' VendCustType
                        mySourceTran.Add(dataAdd5)
                    End While
                End If
                If drAllocations.IsClosed = False Then drAllocations.Close()

                ' Sets the editing state for whichever line the grid now has current. A failure,
                ' such as no current line, is ignored so the load can finish.
                Try
                    BMViewEditing(DirectCast(gcBankManager.CurrentItem, BMSetup))
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' Any error during the three reads is shown without closing the control. The cleanup
            ' and refresh steps below still run.
            ErrorDialog.Show(ex, frmBankManager, False)
        End Try
        If cn.State <> ConnectionState.Closed Then cn.Close()
        ' If the dialog was cancelled or the load failed before the line query, drVendorCustomer
        ' was never assigned; the empty Catch absorbs the resulting exception.
        Try
            If drVendorCustomer.IsClosed = False Then drVendorCustomer.Close()
        Catch ex As Exception

        End Try

        ' Runs whether or not a document was opened.
        CheckAddNewRow()
        Try
            ' blnImport is False and blnOpenTransaction is True while the lines are refreshed,
            ' then blnImport is set back before the editing state and totals are recomputed.
            ' CalcIT and CalcPosted therefore run with blnLoading off. blnLoading is raised again
            ' before the withholding-tax controls are locked and stays set until the end of the
            ' method.
            Dim myTempDataimports As BindingList(Of BMSetup) = CType(Me.gcBankManager.ItemsSource, BindingList(Of BMSetup))
            Me.blnImport = False
            Me.blnOpenTransaction = True
            Me.gcBankManager.UnselectAll()
            Me.RefreshAll(myTempDataimports)
            RefreshBM(DirectCast(Me.gcBankManager.CurrentItem, BMSetup))
            Me.blnImport = True
            Me.blnLoading = False
            BMViewEditing(DirectCast(gcBankManager.CurrentItem, BMSetup))
            Me.CalcIT(True, Nothing, 0D)
            CalcPosted()
            blnLoading = True
            ' After an open, the withholding-tax amount, code and change button are left disabled.
            Me.nudWithholdTaxAmt.IsReadOnly = False
            cmdChangeWT.IsEnabled = False
            cboWTTaxCode.IsEnabled = False
            nudWithholdTaxAmt.IsEnabled = False
        Catch ex As Exception
        Finally
            blnImport = True
            blnOpenTransaction = False
        End Try
        ' Record is disabled when CheckRecorded reported True. If the dialog was cancelled,
        ' blnCount stays False and the button is enabled.
        btnRecord.IsEnabled = Not blnCount
        blnLoading = False
    End Sub
#Region "Checks"

    ''' <summary>
    ''' The command path always passes True, so the selection may first be moved to a General Ledger
    ''' line.
    ''' </summary>
    Private Sub Centers_Executed(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        CenterAllocation(True)
    End Sub
    ''' <summary>
    ''' With isFromRecord True and the selected line not a General Ledger line, the first General
    ''' Ledger line in list order is selected instead. The same test then runs on the selection. If
    ''' it still fails, the error dialog is shown and nothing is allocated.
    ''' </summary>
    Private Sub CenterAllocation(Optional isFromRecord As Boolean = False)
        If isFromRecord Then
            ' Account types are compared in upper case, so "General Ledger" and "GENERAL LEDGER"
            ' are treated alike. A line with no account type counts as not General Ledger.
            If gcBankManager.SelectedItem Is Nothing OrElse ((CType(gcBankManager.SelectedItem, BMSetup)).AccountType Is Nothing OrElse (CType(gcBankManager.SelectedItem, BMSetup)).AccountType.ToUpper <> "GENERAL LEDGER") Then
                Dim fff As BindingList(Of BMSetup) = CType(gcBankManager.ItemsSource, BindingList(Of BMSetup))
                ' With no General Ledger line anywhere, the selection is left as it is and the
                ' check below fails.
                If fff.Any(Function(x) x.AccountType IsNot Nothing AndAlso x.AccountType.ToUpper = "GENERAL LEDGER") Then
                    Dim glLine As BMSetup = fff.FirstOrDefault(Function(x) x.AccountType IsNot Nothing AndAlso x.AccountType.ToUpper = "GENERAL LEDGER")
                    If glLine IsNot Nothing Then
                        gcBankManager.SelectedItem = glLine
                    End If
                End If

            End If
        End If
        If gcBankManager.SelectedItem Is Nothing OrElse ((CType(gcBankManager.SelectedItem, BMSetup)).AccountType Is Nothing OrElse (CType(gcBankManager.SelectedItem, BMSetup)).AccountType.ToUpper <> "GENERAL LEDGER") Then
            Try
                ' Throwing and catching at once sends the message through the shared ErrorDialog
                ' like the other failures, then leaves the method.
                Throw New CentersAllocationException("No amounts that are able to be allocated to a center were generated from this transaction and therefore it cannot be allocated to a profit center.")
            Catch ex As Exception
                ErrorDialog.Show(ex, frmBankManager, False)
                Exit Sub
            End Try
        End If
        Try
            ' AccountName may carry a department suffix such as 4000/3; GetAccountNumber is given
            ' the whole value.
            Dim accNo As String = mSysFunctions.GetAccountNumber((CType(gcBankManager.SelectedItem, BMSetup)).AccountName)
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The count is above zero only when the GL number exists with intAccType 4 or 5, the
            ' types the message below calls revenue or expense. Any other account type, or an
            ' unknown number, raises the exception and ends the method.
            Dim valCntr As New SqlCommand("Select Count(*) from tblAccounts where intAccType in (4,5) AND intGLNumber = @SQAccountNo", cn)
            valCntr.Parameters.AddWithValue("@SQAccountNo", accNo)
            If CInt(valCntr.ExecuteScalar) <= 0 Then Throw New CentersAllocationException("Centers can only be Allocated to General Ledger Transaction which contain a Revenue or Expense Account.")
        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
            Exit Sub
        End Try

        ' CInt narrows the line's 64-bit ID to the integer line number used as a query parameter.
        Dim LineNo As Integer = CInt(DirectCast(gcBankManager.SelectedItem, BMSetup).ID)
        Dim rnforType As String = ""
        Dim jnoID As Integer = 0
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' When the line's own lngJourID is 0, the query takes the nonzero lngJourID from
            ' another line with the same strJEDocID, or 0 if there is none. If more than one such
            ' line exists, only one of their values is taken.
            ' Lines with an empty strJEDocID return no row.
            Dim sqlGetGLJournals As New SqlCommand("SELECT strJEDocID, CASE WHEN lngJourID = 0 THEN ISNULL((SELECT TOP 1 DTL.lngJourID FROM tblBankManagerBatchDT DTL WHERE DTL.strJEDocID = tblBankManagerBatchDT.strJEDocID AND ISNULL(DTL.lngJourID,0) <> 0),0) ELSE lngJourID END FROM tblBankManagerBatchDT WHERE (strBMDocID = @SQBMDocID) AND (intLineNo = @SQLineNo) AND (ISNULL(strJEDocID,'') <> '')", cn)
            ' The lookup keys on the document number in txtSourceDoc and reads saved lines from
            ' the database, so edits not yet saved in the grid are not considered.
            sqlGetGLJournals.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)

            sqlGetGLJournals.Parameters.AddWithValue("@SQLineNo", LineNo)
            Using dr As SqlDataReader = sqlGetGLJournals.ExecuteReader()
                ' No row means the line has no linked journal entry, or is not saved, so the same
                ' message as the General Ledger check is shown.
                If Not dr.HasRows Then Throw New CentersAllocationException("No amounts that are able to be allocated to a center were generated from this transaction and therefore it cannot be allocated to a profit center.")
                dr.Read()
                ' rnforType gets the journal entry document ID, which AllowProfitCenterAlloc
                ' checks below. jnoID gets the journal ID resolved by the CASE expression, and may
                ' be 0.
                rnforType = CStr(dr.Item(0))
                jnoID = CInt(dr.Item(1))
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
            Exit Sub
        End Try


        ' Allocation goes ahead only if AllowProfitCenterAlloc approves the journal entry document
        ' ID; otherwise the method ends without a message.
        If AllowProfitCenterAlloc(rnforType) Then
            Try
                ' The journal ID, document date, owning form and the two center flags are passed
                ' to the constructor, and the instance is not kept. Its errors are shown in the
                ' same error dialog.
                Dim clCentersAlloca = New clCentersAlloc(jnoID, dtpDocDate.DateTime, frmBankManager, blnCenterCalledByAuto, blnCenterAllocPerc)
            Catch ex As Exception
                ErrorDialog.Show(ex, frmBankManager, False)
            End Try
        End If

    End Sub

#End Region

End Class
End Namespace
