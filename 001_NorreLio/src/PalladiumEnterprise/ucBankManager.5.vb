' Refreshes one bank-manager row after its account changes. It reads the customer's currency,
' withholding settings and terms flags, then sets up the withholding and exchange-rate controls
' for both the customer and the bank account. When importing, it also rebuilds the allocation grid
' from the customer's unsettled transactions, and from child customers on consolidated receipts.
' Every query shares the connection in mSystemVariables and a single SqlTransaction, which is
' stored in TransG. The method commits, closes and rethrows only according to who created that
' transaction, and it finishes by calling CalcIT.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Linq
Imports System.Windows
Imports System.Windows.Media.Animation
Imports DevExpress.Pdf
Imports DevExpress.Xpf.Grid
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports Palladium.Controls
Imports Palladium.DAL
Imports Palladium.Entities


Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
	Inherits System.Windows.Controls.UserControl

#Region "Refresh"

	''' <summary>
	''' When Trans is supplied, every query joins it, it is never committed or rolled back here, the
	''' connection is left open and errors are rethrown. When Trans is Nothing, a transaction is
	''' started here, committed on success, rolled back with a message on failure, and the shared
	''' connection is closed afterwards.
	''' </summary>
	Public Sub RefreshCustomers(ByVal bmRow As BMSetup, Optional ByVal Trans As SqlTransaction = Nothing)
		' bTransCalled records whether the caller owns the transaction and later decides commit,
		' rollback, rethrow and connection closing. bTransError, whatever its name, only decides
		' whether the allocation rows are rebuilt.
		Dim bTransCalled As Boolean = False
		Dim bTransError As Boolean = False
		If IsNothing(Trans) = False Then
			bTransCalled = True
		Else
			bTransCalled = False
		End If

		' The cast assumes the grid is bound to a BindingList(Of BMAllocations). New allocation
		' rows are appended to this same list, so the grid shows them without rebinding.
		Dim x = DirectCast(gcAllocations.ItemsSource, BindingList(Of BMAllocations))
		' Takes at most one allocation for this row whose ParentAccountName is empty. Rows built
		' later in this method carry the row's AccountName as ParentAccountName, so they do not
		' match this test.
		Dim gCAllocationsItemTake = x.Where(Function(Y) Y.DTID = bmRow.ID And Y.ParentAccountName = "").Take(1)

		For Each row In gCAllocationsItemTake
			' A matching row on a Payment document, or one with a positive ID, sets bTransError,
			' and the allocation rebuild further down is then skipped.
			If bmRow.DocumentType = "Payment" Then
				bTransError = True
			Else
				If row.ID > 0 Then
					bTransError = True
				End If
			End If
		Next

		blnFromRecord = False

		' An empty account name resets the row to home currency and hides the customer exchange
		' controls. On this path no query runs, no transaction is opened and CalcIT is not called.
		If Len(bmRow.AccountName) = 0 Then
			bmRow.isForeign = False
			lblCustExchange.Label = "Exchange:"
			lblCustExchange.Visibility = Windows.Visibility.Collapsed
			nudCustExchange.Visibility = Windows.Visibility.Collapsed
			cmdCustExchange.Visibility = Windows.Visibility.Collapsed


			' Setting both MinValue and MaxValue to 1 pins the customer rate so it cannot be
			' edited away from 1.
			nudCustExchange.MinValue = 1
			nudCustExchange.MaxValue = 1
			' The shared flag brackets the assignment, so code that checks it while the value
			' changes can tell the change came from here.
			blnUpdatingExchangeRate = True
			nudCustExchange.Value = 1
			blnUpdatingExchangeRate = False

			lblTotalAmt.Label = "Total:"
		Else

			Try
				' The shared connection may have been closed by an earlier call that owned its
				' transaction. It must be open before BeginTransaction or any command runs.
				If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

				''''''''''''''''''''''''''''''''''''''''''
				' Create Transaction 
				''''''''''''''''''''''''''''''''''''''''''
				If bTransCalled = False Then
					Trans = mSystemVariables.cn.BeginTransaction
				Else
					' Skip this, use transaction that was already present ...
				End If
				' TransG exposes the active transaction to the rest of the class, whether the
				' caller passed it in or it was started here.
				TransG = Trans   'Remember transaction in Global variable

				' Tax entry is locked and the row's tax cleared, so Total equals Amount. isHP
				' starts at 0 and only changes if the customer row is found.
				gcBankManager.Columns("TaxCode").AllowEditing = DevExpress.Utils.DefaultBoolean.False
				gcBankManager.Columns("Tax").AllowEditing = DevExpress.Utils.DefaultBoolean.False

				bmRow.TaxCode = ""
				bmRow.Tax = 0
				bmRow.Total = bmRow.Amount
				bmRow.isHP = 0

				'Get WithHold Tax Details from Customers Table   
				Dim cmdLoadWithHoldTaxDetail As New SqlCommand("SELECT strCurrency, bitWithholdTax, strWithholdTaxCode, intNAPrintMethod, bitIsHP " & _
															   "FROM tblCustomers INNER JOIN tblTerms ON tblCustomers.strTerm = tblTerms.strTerm " & _
															   "WHERE strCustName = @SQCustName", mSystemVariables.cn, Trans)
				' Columns are read by position: 0 currency, 1 withholding flag, 2 withholding
				' code, 3 intNAPrintMethod, 4 the terms flag. The INNER JOIN returns nothing for a
				' customer whose term is missing from tblTerms, and then the row keeps its earlier
				' Currency and withholding values.
				cmdLoadWithHoldTaxDetail.Parameters.AddWithValue("@SQCustName", bmRow.AccountName)
				Using objReader As DataTableReader = JSqlCommand.ExecuteReader(cmdLoadWithHoldTaxDetail)
					If objReader.HasRows Then
						objReader.Read()
						bmRow.Currency = objReader.Item(0)
						' The customer's withholding flag and code are copied only when the row
						' does not already have withholding switched on, so a withholding choice
						' already on the row survives a refresh.
						If bmRow.isWithholdTax = False Then
							bmRow.isWithholdTax = objReader.Item(1)
							If objReader.IsDBNull(2) = False Then
								bmRow.WithholdingTaxCode = objReader.Item(2)
							End If
						End If
						' intNAConsolidated takes the print method value; 1 marks consolidated
						' receipting, which later pulls in child customers.
						bmRow.intNAConsolidated = objReader.Item(3)
						bmRow.isHP = objReader.Item(4)
					End If
					objReader.Close()
				End Using

				' Exit Sub leaves before the commit is reached. The Finally block still runs,
				' closing an owned connection and calling CalcIT.
				If bmRow.isHP = True And bmRow.intNAConsolidated = 1 Then
					MessageBox.Show("HP " + PL_NameCustomer + " (" + bmRow.AccountName + ") can't be selected for Consolidated Receipting.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
					ClearForm(False)
					Exit Sub
				End If

				If bmRow.isWithholdTax = True Then
					' The rate is read only for an unrecorded receipt whose WithholdTax is still
					' 0. If tblTaxCodeExt has no row for the code, WithholdTax stays 0.
					If blnRecorded = False And bmRow.WithholdTax = 0 Then
						Dim cmdLoadWithHoldTaxRate As New SqlCommand("SELECT decRate FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode", mSystemVariables.cn, Trans)
						cmdLoadWithHoldTaxRate.Parameters.AddWithValue("@SQstrTaxCode", bmRow.WithholdingTaxCode)
						Using objReader As SqlDataReader = cmdLoadWithHoldTaxRate.ExecuteReader
							If objReader.HasRows Then
								objReader.Read()
								bmRow.WithholdTax = objReader.Item(0)
							End If
							objReader.Close()
						End Using
					End If
				End If

				If blnRecorded = False Then
					' The withholding code and change button are usable only when the feature flag
					' and the row's flag are both True, and never on a recorded receipt. The
					' column's visibility below ignores blnRecorded.
					cboWTTaxCode.IsEnabled = blnWithHoldTaxEnabled And bmRow.isWithholdTax
					cmdChangeWT.IsEnabled = blnWithHoldTaxEnabled And bmRow.isWithholdTax
				Else
					cboWTTaxCode.IsEnabled = False
					cmdChangeWT.IsEnabled = False
				End If

				colAWithholdingTax.Visible = blnWithHoldTaxEnabled And bmRow.isWithholdTax

				'check if withholdTax is checked if so set to earilier code selected
				'else set to "" 
				If bmRow.isWithholdTax = True Then
					If bmRow.WithholdingTaxCode.Length > 0 Then
						Me.cboWTTaxCode.SelectedItem = bmRow.WithholdingTaxCode
					Else
						Me.cboWTTaxCode.SelectedItem = ""
					End If
				Else
					Me.cboWTTaxCode.SelectedItem = ""
				End If
				' This grosses the receipt up to its value before withholding. Example: a receipt
				' of 950 with WithholdTax 5 gives 950 / (1 - 0.05) = 1000.
				bmRow.ReceiptAmtWHT = nudReceiptAmt.Value / (1 - (bmRow.WithholdTax / 100))


				' A customer counts as foreign only when multicurrency is enabled and its currency
				' differs from the home code. CompareMethod.Text ignores case, so "usd" and "USD"
				' match.
				If StrComp(bmRow.Currency, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled Then

					bmRow.isForeign = True

					' The customer's rate for the row's date is loaded into nudCustExchange inside
					' the same transaction.
					LoadExchangeRate(bmRow.Currency, bmRow.Date, Me.nudCustExchange, Trans, bmRow)
					lblTotalAmt.Label = "Total (" & bmRow.Currency & "):"

					lblCustExchange.Visibility = Windows.Visibility.Visible
					lblCustExchange.Label = String.Format("{0} Exchange:", bmRow.Currency)
					nudCustExchange.Visibility = Windows.Visibility.Visible
					cmdCustExchange.Visibility = Windows.Visibility.Visible
				Else

					' A home-currency customer gets the same reset as the empty-account path:
					' hidden controls and a rate pinned to 1.
					bmRow.isForeign = False
					lblCustExchange.Label = "Exchange:"
					lblCustExchange.Visibility = Windows.Visibility.Collapsed
					nudCustExchange.Visibility = Windows.Visibility.Collapsed
					cmdCustExchange.Visibility = Windows.Visibility.Collapsed

					nudCustExchange.MinValue = 1
					nudCustExchange.MaxValue = 1
					blnUpdatingExchangeRate = True
					nudCustExchange.Value = 1
					blnUpdatingExchangeRate = False

					lblTotalAmt.Label = "Total:"
				End If


				'load bank currency code of this bm receipt 
				If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
				' The bank's currency comes from the GL account that GetAccountNumber extracts
				' from txtAcct1's text.
				Dim cmdLoadBankratedetail As New SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", mSystemVariables.cn, Trans)
				cmdLoadBankratedetail.Parameters.AddWithValue("@SQintGLNumber", NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(Me.txtAcct1.Text))
				strBankCurrencyCode = cmdLoadBankratedetail.ExecuteScalar


				'read exchange rate for BANK if currency is foreign
				If StrComp(strBankCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled Then
					' The bank rate is loaded with the same date and transaction as the customer
					' rate.
					LoadExchangeRate(strBankCurrencyCode, bmRow.Date, Me.nudBankExchange, Trans, bmRow)

					lblBankExchange.Visibility = Windows.Visibility.Visible
					lblBankExchange.Label = String.Format("{0} Exchange:", strBankCurrencyCode)
					nudBankExchange.Visibility = Windows.Visibility.Visible
					cmdBankExchange.Visibility = Windows.Visibility.Visible
					cmdBankExchange.IsEnabled = True


				Else
					' Unlike the customer controls, the bank exchange controls stay visible for a
					' home-currency bank. Only the button is disabled, and the rate is pinned to
					' 1.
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


				'load allocation grid table 
				If bTransError = False And blnRecordingBM = False Then
					' Allocations are rebuilt only when no blocking allocation was found above and
					' no receipt is being recorded. The list always starts with the row's own
					' customer.
					Dim allocCustomers As New List(Of String)

					allocCustomers.Add(bmRow.AccountName) 'add it to init list just for New receipt later we added imported customers

					' On a consolidated receipt, every customer whose strParentCust is this
					' account is added after it, so allocations cover the parent and its children
					' in that order.
					If bmRow.intNAConsolidated = 1 Then 'for new receipts
						Dim cmd As New SqlCommand("SELECT strCustName FROM tblCustomers WHERE strParentCust = @SQCustName", mSystemVariables.cn, Trans)
						cmd.Parameters.AddWithValue("@SQCustName", bmRow.AccountName)
						Using reader As DataTableReader = JSqlCommand.ExecuteReader(cmd)
							Do While reader.Read()
								allocCustomers.Add(reader(0))
							Loop
							reader.Close()
						End Using
					End If

					'add imported cust to gccustomer and allocation grid
					If blnImport Then 'for read customers from import file              
						' Allocation rows are built only on the import path. Otherwise the
						' customer list is built but not used.
						For Each CustomerName As String In allocCustomers

							' Each customer's terms flag overwrites bmRow.isHP. After the loop,
							' isHP therefore holds the last processed customer's value, and that
							' value decides the step after the loop.
							Dim isHP As New SqlCommand("SELECT bitIsHP FROM tblTerms WHERE strTerm = (SELECT strTerm FROM tblCustomers WHERE strCustName = @SQstrCustName)", mSystemVariables.cn, Trans)
							isHP.Parameters.AddWithValue("@SQstrCustName", CustomerName)

							bmRow.isHP = isHP.ExecuteScalar
							' On a consolidated receipt, one flagged customer stops the whole
							' refresh. Rows already added to x for earlier customers stay in the
							' list.
							If bmRow.isHP = True And bmRow.intNAConsolidated = 1 Then
								MessageBox.Show("HP " + PL_NameCustomer + " (" + CustomerName + ") can't be selected for Consolidated Receipting.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
								ClearForm(False)
								Exit Sub
							End If


							' Each customer gets a new command on the current transaction. Its SQL
							' depends on isHP and blnAllowReceiptOnSalesOrder, while its
							' parameters are added once after the branches.
							Dim cmd As New SqlCommand
							cmd.Connection = cn
							cmd.Transaction = Trans


							'get the SAT Transactions for the given customer for this settlement date 
							If bmRow.isHP = False Then
								'Pay Attention to Unallocated transaction not related to order and raised on Invoice.  Customer payment in  advance
								If blnAllowReceiptOnSalesOrder = False Then
									' Selects unsettled customer transactions that have an
									' unreversed detail line, summing the detail amounts per
									' transaction. The date cut-off is the last second of the
									' journal date's month, so 15 March includes everything up to
									' 31 March 23:59:59. Transactions tied to an order are kept
									' only if they also carry an invoice. The outer filter keeps a
									' row when it has no payment plan or its reference lacks the
									' interest marker text.
									cmd.CommandText = _
									"SELECT Z.strInvDepNumber " & _
									",Z.strInvDocID " & _
									",Z.dteJournalDate " & _
									",Z.strSoNumber " & _
									",Z.decInvAmount " & _
									",Z.decInvAmountF " & _
									",Z.decAmount " & _
									",Z.decAmountF " & _
									",Z.intTransType " & _
									",Z.decDiscAvail " & _
									",Z.decDiscAvailF " & _
									",Z.dteDiscExpires, Z.lngCustTrID" & _
									", ISNULL(tblInvoiceDoc.decVAT, 0) AS decVAT " & _
									",ISNULL(tblInvoiceDoc.decVATF, 0) AS decVATF " & _
									",Z.VENDCUSTTYPE " & _
									",Z.strCustName " & _
									",Z.strJEDocID " & _
									"FROM (SELECT tblCustTrans.strInvDepNumber " & _
									",tblCustTrans.strInvDocID " & _
									",tblCustTrans.dteJournalDate " & _
									",tblCustTrans.strSoNumber " & _
									",tblCustTrans.decInvAmount " & _
									",tblCustTrans.decInvAmountF " & _
									",SUM(tblCustTransDT.decAmount) AS decAmount " & _
									",SUM(tblCustTransDT.decAmountF) AS decAmountF " & _
									",tblCustTrans.intTransType " & _
									",tblCustTrans.decDiscAvail " & _
									",tblCustTrans.decDiscAvailF " & _
									",tblCustTrans.dteDiscExpires " & _
									",tblCustTrans.lngCustTrID " & _
									",tblCustTrans.strCustName " & _
									",ISNULL(( " & _
									"SELECT COUNT(strInvDocID) " & _
									"FROM tblPaymentPlan " & _
									"WHERE tblPaymentPlan.strInvDocId = tblCustTrans.strInvDocID " & _
									"), 0) AS intPaymentPlan " & _
									",tblCustTrans.strJEDocID, 'CUST' As VENDCUSTTYPE " & _
									"FROM tblCustTrans " & _
									"INNER JOIN tblCustTransDT" & _
									" ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
									"WHERE (tblCustTrans.strCustName = @SQCustID) " & _
									"AND tblCustTransDT.bitReversed = 0 " & _
									"AND tblCustTrans.bitSettled = 0 " & _
									"AND (tblCustTrans.dteJournalDate <= ( " & _
									"SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0)) " & _
									") " & _
									") " & _
									"AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" & _
									vbTab & "AND (tblCustTrans.strInvDocID LIKE ('%' + @SQDocNumber + '%') " & _
									"OR tblCustTrans.strInvDepNumber LIKE ('%' + @SQDocNumber + '%') " & _
									"OR tblCustTrans.strSoNumber LIKE ('%' + @SQDocNumber + '%') " & _
									"OR tblCustTrans.decInvAmount LIKE ('%' + @SQDocNumber + '%') " & _
									"OR decAmount LIKE ('%' + @SQDocNumber + '%')) " & _
									"GROUP BY tblCustTrans.strCustName,tblCustTrans.lngCustTrID ,tblCustTrans.strInvDepNumber " & _
									",tblCustTrans.dteJournalDate " & _
									",tblCustTrans.strInvDocID " & _
									",tblCustTrans.strSoNumber " & _
									",tblCustTrans.decInvAmount,tblCustTrans.decInvAmountF " & _
									",tblCustTrans.intTransType " & _
									",tblCustTrans.decDiscAvail " & _
									",tblCustTrans.decDiscAvailF" & _
									",tblCustTrans.dteDiscExpires,tblCustTrans.strJEDocID) Z " & _
									"LEFT JOIN tblInvoiceDoc ON Z.strInvDocID = tblInvoiceDoc.strInvDocID " & _
									"WHERE Z.intPaymentPlan = 0 OR Z.strInvDepNumber NOT LIKE ('%OVERDUE INTEREST (%') " & _
									"ORDER BY Z.strCustName,Z.intTransType " & _
									",Z.strInvDocID"


								Else
									' Combines three sources of the same 18 columns in the same
									' order, which UNION requires and which the positional reads
									' below rely on. The sources are invoiced transactions,
									' order-only transactions with VAT from tblOrderDoc, and
									' uncleared type-1 order documents with a non-zero total that
									' tblCustTrans does not yet reference.
									cmd.CommandText = ";WITH cteInvoices AS ( "
									cmd.CommandText += " SELECT Z.strInvDepNumber,Z.strInvDocID AS DocID,Z.dteJournalDate,Z.strSoNumber,Z.decInvAmount,Z.decInvAmountF,Z.decAmount,Z.decAmountF,Z.intTransType,Z.decDiscAvail,Z.decDiscAvailF,Z.dteDiscExpires,Z.lngCustTrID,ISNULL(tblInvoiceDoc.decVAT, 0) AS decVAT,ISNULL(tblInvoiceDoc.decVATF, 0) AS decVATF ,Z.VENDCUSTTYPE ,Z.strCustName,Z.strJEDocID" &
										" FROM (SELECT tblCustTrans.strInvDepNumber,tblCustTrans.strInvDocID,tblCustTrans.dteJournalDate,tblCustTrans.strSoNumber,tblCustTrans.decInvAmount,tblCustTrans.decInvAmountF,SUM(tblCustTransDT.decAmount) AS decAmount,SUM(tblCustTransDT.decAmountF) AS decAmountF,tblCustTrans.intTransType,tblCustTrans.decDiscAvail,tblCustTrans.decDiscAvailF,tblCustTrans.dteDiscExpires,tblCustTrans.lngCustTrID, 'CUST' As VENDCUSTTYPE,tblCustTrans.strCustName,ISNULL((SELECT COUNT(strInvDocID) FROM tblPaymentPlan WHERE tblPaymentPlan.strInvDocId = tblCustTrans.strInvDocID), 0) AS intPaymentPlan,tblCustTrans.strJEDocID" &
										" FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" &
										" WHERE (tblCustTrans.strCustName = @SQCustID) AND tblCustTransDT.bitReversed = 0 AND tblCustTrans.bitSettled = 0 AND (tblCustTrans.dteJournalDate <= (SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0))))" &
										" AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL))" &
										" GROUP BY tblCustTrans.strCustName" & vbTab & ",tblCustTrans.lngCustTrID,tblCustTrans.strInvDepNumber,tblCustTrans.dteJournalDate,tblCustTrans.strInvDocID,tblCustTrans.strSoNumber,tblCustTrans.decInvAmount,tblCustTrans.decInvAmountF,tblCustTrans.intTransType,tblCustTrans.decDiscAvail,tblCustTrans.decDiscAvailF,tblCustTrans.dteDiscExpires,tblCustTrans.strJEDocID) Z" &
										vbTab & "LEFT JOIN tblInvoiceDoc ON Z.strInvDocID = tblInvoiceDoc.strInvDocID WHERE Z.intPaymentPlan = 0" &
										vbTab & "OR Z.strInvDepNumber NOT LIKE ('%OVERDUE INTEREST (%') "

									cmd.CommandText += " ), "


									cmd.CommandText += " cteOrders AS ( "
									cmd.CommandText += " SELECT Z.strInvDepNumber,Z.strOrdDocID AS DocID,Z.dteJournalDate,Z.strSoNumber,Z.decInvAmount,Z.decInvAmountF,Z.decAmount,Z.decAmountF,Z.intTransType,Z.decDiscAvail,Z.decDiscAvailF,Z.dteDiscExpires,Z.lngCustTrID,ISNULL(tblOrderDoc.decVAT, 0) AS decVAT,ISNULL(tblOrderDoc.decVATF, 0) AS decVATF ,Z.VENDCUSTTYPE ,Z.strCustName,Z.strJEDocID" &
										" FROM (SELECT tblCustTrans.strInvDepNumber,tblCustTrans.strOrdDocID,tblCustTrans.dteJournalDate,tblCustTrans.strSoNumber,tblCustTrans.decInvAmount,tblCustTrans.decInvAmountF,SUM(tblCustTransDT.decAmount) AS decAmount,SUM(tblCustTransDT.decAmountF) AS decAmountF,tblCustTrans.intTransType,tblCustTrans.decDiscAvail,tblCustTrans.decDiscAvailF,tblCustTrans.dteDiscExpires,tblCustTrans.lngCustTrID,'CUST' As VENDCUSTTYPE,tblCustTrans.strCustName,tblCustTrans.strJEDocID" &
										" FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" &
										vbTab & "WHERE (tblCustTrans.strCustName = @SQCustID) AND tblCustTransDT.bitReversed = 0" &
										vbTab & "AND tblCustTrans.bitSettled = 0" &
										vbTab & "AND (tblCustTrans.dteJournalDate <= (SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0))" &
										vbTab & ")) AND tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTrans.strInvDocID IS NULL GROUP BY tblCustTrans.strCustName" & vbTab & ",tblCustTrans.lngCustTrID,tblCustTrans.strInvDepNumber,tblCustTrans.dteJournalDate,tblCustTrans.strOrdDocID,tblCustTrans.strSoNumber,tblCustTrans.decInvAmount,tblCustTrans.decInvAmountF,tblCustTrans.intTransType,tblCustTrans.decDiscAvail,tblCustTrans.decDiscAvailF,tblCustTrans.dteDiscExpires,tblCustTrans.strJEDocID) Z" &
										" LEFT JOIN tblOrderDoc ON Z.strOrdDocID = tblOrderDoc.strOrdDocID WHERE Z.strInvDepNumber NOT LIKE ('%OVERDUE INTEREST (%') "
									cmd.CommandText += " ), "

									cmd.CommandText += " cteOrdersFromOrderDoc AS ( "
									' Order documents get fixed values: type 1, no discount,
									' lngCustTrID 0 and dteDiscExpires 0. In the UNION, the 0
									' expiry becomes the datetime base date, so the expiry check
									' below always gives these rows no discount.
									cmd.CommandText += " SELECT tblOrderDoc.strReference AS strInvDepNumber,tblOrderDoc.strOrdDocID AS DocID,tblOrderDoc.dteJournalDate,tblOrderDoc.strOrdDocID AS strSoNumber,tblOrderDoc.decTotal AS decInvAmount,tblOrderDoc.decTotalF AS decInvAmountF,tblOrderDoc.decTotal AS decAmount,tblOrderDoc.decTotalF AS decAmountF,1 AS intTransType,0 AS decDiscAvail,0 AS decDiscAvailF,0 AS dteDiscExpires,0 AS lngCustTrID,ISNULL(decVAT, 0) AS decVAT,ISNULL(decVATF, 0) AS decVATF, 'CUST' AS VENDCUSTTYPE,tblOrderDoc.strCustName,null AS strJEDocID" &
										" FROM tblOrderDoc WHERE intDocType = 1 AND bitCleared = 0 " &
										" AND tblOrderDoc.strCustName = @SQCustID " &
										" AND tblOrderDoc.strOrdDocID NOT IN (SELECT strOrdDocID FROM tblCustTrans WHERE strOrdDocID IS NOT NULL)" &
										" AND (tblOrderDoc.dteJournalDate <= (SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0))))" &
										" AND (CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END " &
										" <> 0) "
									cmd.CommandText += " ) "


									cmd.CommandText += " SELECT * FROM cteInvoices  "
									' UNION also drops identical rows, and the closing ORDER BY
									' sorts the combined result rather than only the last source.
									cmd.CommandText += " UNION  "
									cmd.CommandText += " SELECT * FROM cteOrders  "
									cmd.CommandText += " UNION  "
									cmd.CommandText += " SELECT * FROM cteOrdersFromOrderDoc "
									cmd.CommandText += " ORDER BY strCustName, intTransType, DocID "

								End If


							ElseIf bmRow.intNAConsolidated = 0 Then 'for HP customer but not for consolidated receipts
								' For a non-consolidated row whose terms flag is set, the customer
								' must first have at least one unsettled transaction whose invoice
								' appears in tblPaymentPlan. A count of 0 clears the form and
								' stops.
								Dim sqlCustNotSettled As New SqlCommand("SELECT COUNT(strCustName) FROM tblCustTrans WHERE strCustName = @SQstrCustName AND bitSettled = 0 AND strInvDocID IN (SELECT strInvDocId FROM tblPaymentPlan)", mSystemVariables.cn, Trans)
								sqlCustNotSettled.Parameters.AddWithValue("@SQstrCustName", CustomerName)

								Dim counted As Integer = sqlCustNotSettled.ExecuteScalar
								If counted = 0 Then
									MessageBox.Show("The selected customer has no Unsettled HP contracts", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
									ClearForm(False)
									Exit Sub
								End If

								' Keeps the opposite set to the default query: transactions with a
								' payment plan, or with the interest marker in their reference. It
								' also drops transactions whose invoice amount, in their own
								' currency, is zero.
								cmd.CommandText = " SELECT Z.strInvDepNumber" &
															 ",Z.strInvDocID" &
															 ",Z.dteJournalDate" &
															 ",Z.strSoNumber" &
															 ",Z.decInvAmount" &
															 ",Z.decInvAmountF" &
															 ",Z.decAmount" &
															 ",Z.decAmountF" &
															 ",Z.intTransType" &
															 ",Z.decDiscAvail" &
															 ",Z.decDiscAvailF" &
															 ",Z.dteDiscExpires" &
															 ",Z.lngCustTrID" &
															 ",ISNULL(tblInvoiceDoc.decVAT, 0) AS decVAT" &
															 ",ISNULL(tblInvoiceDoc.decVATF, 0) AS decVATF" &
															 ",Z.VENDCUSTTYPE " &
															",Z.strCustName" &
															 ",Z.strJEDocID" &
													" FROM (SELECT tblCustTrans.strInvDepNumber" &
														  ",tblCustTrans.strInvDocID" &
														  ",tblCustTrans.dteJournalDate" &
														  ",tblCustTrans.strSoNumber" &
														  ",tblCustTrans.decInvAmount" &
														  ",tblCustTrans.decInvAmountF" &
														  ",SUM(tblCustTransDT.decAmount) AS decAmount" &
														  ",SUM(tblCustTransDT.decAmountF) AS decAmountF" &
														  ",tblCustTrans.intTransType" &
														  ",tblCustTrans.decDiscAvail" &
														  ",tblCustTrans.decDiscAvailF" &
														  ",tblCustTrans.dteDiscExpires" &
														  ",tblCustTrans.lngCustTrID" &
														  ",'CUST' AS VENDCUSTTYPE" &
														  ",tblCustTrans.strCustName" &
														  ",ISNULL((SELECT COUNT(strInvDocID)" & _
																	vbTab & "FROM tblPaymentPlan" & _
																	vbTab & "WHERE tblPaymentPlan.strInvDocId = tblCustTrans.strInvDocID" & _
																	vbTab & "), 0) AS intPaymentPlan" & _
														  ",tblCustTrans.strJEDocID" & _
												  " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" & _
												  " WHERE (tblCustTrans.strCustName = @SQCustID)" & _
														" AND tblCustTransDT.bitReversed = 0" & _
														" AND tblCustTrans.bitSettled = 0" & _
														" AND (tblCustTrans.dteJournalDate <= (SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0))))" & _
														" AND CASE WHEN tblCustTrans.bitIsForeign = 1 THEN tblCustTrans.decInvAmountF ELSE tblCustTrans.decInvAmount END <> 0" & _
														" AND (tblCustTrans.strInvDocID LIKE ('%' + @SQDocNumber + '%') " & _
																  " OR tblCustTrans.strInvDepNumber LIKE ('%' + @SQDocNumber + '%')" & _
																  " OR tblCustTrans.strSoNumber LIKE ('%' + @SQDocNumber + '%')" & _
																  " OR tblCustTrans.decInvAmount LIKE ('%' + @SQDocNumber + '%')" & _
																  " OR decAmount LIKE ('%' + @SQDocNumber + '%'))" & _
												  " GROUP BY tblCustTrans.strCustName,tblCustTrans.lngCustTrID,tblCustTrans.strInvDepNumber" & _
														  ",tblCustTrans.dteJournalDate" & _
														  ",tblCustTrans.strInvDocID" & _
														  ",tblCustTrans.strSoNumber" & _
														  ",tblCustTrans.decInvAmount" & _
														  ",tblCustTrans.decInvAmountF" & _
														  ",tblCustTrans.intTransType" & _
														  ",tblCustTrans.decDiscAvail" & _
														  ",tblCustTrans.decDiscAvailF" & _
														  ",tblCustTrans.dteDiscExpires" & _
														  ",tblCustTrans.strJEDocID) Z" & _
											   " LEFT JOIN tblInvoiceDoc ON Z.strInvDocID = tblInvoiceDoc.strInvDocID" & _
											   " WHERE Z.intPaymentPlan > 0" & _
													" OR Z.strInvDepNumber LIKE ('%OVERDUE INTEREST (%')" & _
											   " ORDER BY Z.strCustName,Z.intTransType" & _
												   " ,Z.strInvDocID "
							End If

							' The three parameters are shared by every query variant. @SQDocNumber
							' is empty, so each LIKE pattern becomes '%%', and the search filter
							' then matches any row with at least one of those columns non-null.
							cmd.Parameters.AddWithValue("@SQCustID", CustomerName)
							' The date is sent as a date value, not as text.
							cmd.Parameters.AddWithValue("@SQJournalDate", bmRow.Date)
							cmd.Parameters.AddWithValue("@SQDocNumber", "")

							Dim dt As New DataTable
							Dim da As New SqlDataAdapter

							da.SelectCommand = cmd
							Try
								' The adapter runs the command on its already-open connection and
								' transaction. A failure propagates to the outer Catch.
								da.Fill(dt)
							Catch ex As Exception
								Throw ex
							End Try


							'For Blnew aftering filling data table at the end we read the row and add record to BMAllocationsGrid
							Dim i As Integer = 0
							' Rows are read by ordinal: 0 reference, 1 document, 2 date, 3 order
							' number, 4/5 invoice amount home/foreign, 6/7 outstanding
							' home/foreign, 8 type, 9/10 discount home/foreign, 11 discount
							' expiry, 12 transaction ID, 13/14 VAT home/foreign, 15
							' vendor/customer type.
							Using reader As DataTableReader = dt.CreateDataReader()
								Do While reader.Read()
									Dim BMAllocationsRow As New BMAllocations
									' i is declared inside the customer loop, so IDs restart at 1
									' for each customer. intCurrentID ends holding the last ID
									' handed out.
									i += 1
									intCurrentID = i
									BMAllocationsRow.ID = i
									BMAllocationsRow.DTID = bmRow.ID
									BMAllocationsRow.ParentAccountName = bmRow.AccountName
									BMAllocationsRow.AccountName = CustomerName
									' The row joins the bound list before its fields are set, so
									' the assignments below change an item already in the grid's
									' source.
									x.Add(BMAllocationsRow)

									BMAllocationsRow.Reference = reader(0)

									' For transaction type 3, the row takes its JournalNumber from
									' column 16 and leaves DocumentNumber blank. Other types do
									' the reverse, using column 1.
									If CInt(reader(8)) = 3 Then ' SHOW JOURNAL NO. INSTEAD OF INVOICE NO.
										If reader.IsDBNull(16) = False Then
											BMAllocationsRow.JournalNumber = reader(16)
										Else
											BMAllocationsRow.JournalNumber = ""
										End If
										BMAllocationsRow.DocumentNumber = ""
									Else
										If reader.IsDBNull(1) = False Then
											BMAllocationsRow.DocumentNumber = reader(1)
										Else
											BMAllocationsRow.DocumentNumber = ""
										End If
										BMAllocationsRow.JournalNumber = ""
									End If

									BMAllocationsRow.Date = reader(2)
									BMAllocationsRow.OrderNumber = reader(3)
									' Home currency: the ex-VAT amount is the invoice minus VAT,
									' then scaled by outstanding over original. Example: invoice
									' 115 with VAT 15 gives 100; outstanding 57.50 gives 100 ×
									' 57.50 / 115 = 50, and WithholdTax 5 gives withholding 2.50.
									If bmRow.isForeign = False Then
										Dim TaxOriginal As Decimal = 0

										If reader.IsDBNull(13) = False Then
											TaxOriginal = reader(13)
										End If

										Dim OriginalAmountExcl As Decimal = CDec(reader(4)) - TaxOriginal

										BMAllocationsRow.OriginalAmountExcl = OriginalAmountExcl
										BMAllocationsRow.OriginalAmountIncl = reader(4)
										BMAllocationsRow.OriginalAmountHomeIncl = 0

										BMAllocationsRow.DueAmountIncl = reader(6)
										BMAllocationsRow.DueAmountHomesIncl = 0
										Try
											' A zero invoice amount makes the Decimal division
											' throw. The Catch then sets both values to 0 instead
											' of stopping the load.
											BMAllocationsRow.DueAmountExcl = OriginalAmountExcl * (CDec(reader(6)) / CDec(reader(4)))

											BMAllocationsRow.WithholdingTax = (bmRow.WithholdTax / 100) * (OriginalAmountExcl * (CDec(reader(6)) / CDec(reader(4))))

										Catch ex As Exception
											BMAllocationsRow.DueAmountExcl = 0
											BMAllocationsRow.WithholdingTax = 0
										End Try
									Else
										Dim TaxOriginalF As Decimal = 0
										If reader.IsDBNull(14) = False Then
											TaxOriginalF = reader(14)
										End If

										Dim OriginalAmountExclF As Decimal = CDec(reader(5)) - (TaxOriginalF)

										BMAllocationsRow.OriginalAmountExcl = OriginalAmountExclF
										BMAllocationsRow.OriginalAmountIncl = reader(5)
										BMAllocationsRow.OriginalAmountHomeIncl = reader(4)

										BMAllocationsRow.DueAmountIncl = reader(7)
										BMAllocationsRow.DueAmountHomesIncl = reader(6)
										Try
											BMAllocationsRow.DueAmountExcl = OriginalAmountExclF * (CDec(reader(7)) / CDec(reader(5)))

											BMAllocationsRow.WithholdingTax = (bmRow.WithholdTax / 100) * (OriginalAmountExclF * (CDec(reader(7)) / CDec(reader(5))))

										Catch ex As Exception
											BMAllocationsRow.DueAmountExcl = 0
											BMAllocationsRow.WithholdingTax = 0
										End Try

									End If
									BMAllocationsRow.CustTransTransType = reader(8)
									' A discount applies only when its expiry is on or after the
									' row's date; otherwise both discount fields are 0. Foreign
									' rows keep both the foreign and the home discount.
									If bmRow.isForeign = False Then
										If CDate(reader(11)) >= bmRow.Date Then
											BMAllocationsRow.DiscountAvailable = reader(9)
											BMAllocationsRow.DiscountAvailableHome = 0
										Else
											BMAllocationsRow.DiscountAvailable = 0
											BMAllocationsRow.DiscountAvailableHome = 0
										End If
									Else
										If CDate(reader(11)) >= bmRow.Date Then
											BMAllocationsRow.DiscountAvailable = reader(10)
											BMAllocationsRow.DiscountAvailableHome = reader(9)
										Else
											BMAllocationsRow.DiscountAvailable = 0
											BMAllocationsRow.DiscountAvailableHome = 0
										End If
									End If
									BMAllocationsRow.CustTransID = CLng(reader(12))
									' The home-side actual, prepayment and variance amounts start
									' at 0 for every new row.
									BMAllocationsRow.AcutalAPAmountHome = 0
									BMAllocationsRow.ActualPrepayAmountHome = 0
									BMAllocationsRow.VarianceHome = 0
									BMAllocationsRow.VendCustType = reader(15)

								Loop
								reader.Close()
							End Using
						Next

					End If 'If blnImport
				End If

				' The discount step and due label run only when isHP is set. After an import, that
				' is the last customer read.
				If bmRow.isHP = True Then
					applyHPAvailableDicounts()
					' The due amount shows with thousands separators and two decimals, for example
					' 12345.6 as 12,345.60.
					lblDueExclVal.Text = Format(CDec(HPGetAmountDue()), "#,##0.00")

				End If

				' Only a transaction started here is committed. A caller's transaction stays open
				' for the caller to finish.
				If bTransCalled = False Then
					Trans.Commit()
				Else
					' Leave Transaction opened ...
				End If

			Catch ex As Exception
				' For an owned transaction, a failing rollback is ignored and the original error
				' is shown. With a caller's transaction, Throw rethrows the exception unchanged to
				' that caller.
				If bTransCalled = False Then
					Try
						Trans.Rollback()
					Catch
					End Try
					MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Error)
				Else
					Throw
				End If

			Finally
				Try
					' The connection is closed only when the transaction was started here, because
					' a caller's open transaction still needs it.
					If bTransCalled = False Then ' Only close database if this transaction was called within the function ...
						If (Not mSystemVariables.cn.State = ConnectionState.Closed) Then
							mSystemVariables.cn.Close()
						End If
					End If
				Catch
				End Try

				' Being in Finally, CalcIT runs after success, after errors and after every early
				' exit inside the Try, but never on the empty-account path.
				CalcIT(True, Nothing, 0)
			End Try
		End If
	End Sub
#End Region


End Class 'ucBankManager
End Namespace
