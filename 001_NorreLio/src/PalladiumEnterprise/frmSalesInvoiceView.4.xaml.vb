' Fills the sales invoice view from the database. LoadData copies one invoice revision's header
' row into the date, customer, address, weight and delivery-cost controls.
' RetrieveCustomerSettings then reads the customer's terms, currency, credit, tax, pricing,
' sales-person and profit-center settings into form fields and controls, and fills the optional
' statistics panel. Each routine shares the single connection in mSystemVariables.cn, opening it
' when it is not open and closing it afterwards. RetrieveCustomerSettings compares against
' dtpDocDate and calls LoadExchangeRate, which also reads dtpDocDate, so the document date must be
' set before customer settings are retrieved.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports Palladium.Controls
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesInvoiceView
	Inherits System.Windows.Window

	''' <summary>
	''' Reads the header of the revision keyed by document number and revision number. If no row
	''' matches, the controls keep their earlier values. Any error is shown in a message box rather
	''' than rethrown.
	''' </summary>
	Public Sub LoadData(DocNumber As String, RevisionNumber As Integer)
		Try
			If mSystemVariables.cn.State <> ConnectionState.Open Then
				mSystemVariables.cn.Open()
			End If
			' The reader is indexed by position, so the column order matters: 0 and 1 are the
			' dates, 2 to 4 are customer, sold-to and ship-to, and 11 to 13 are weight, volumetric
			' weight and delivery cost.
			Dim cmdGetTransaction As New SqlClient.SqlCommand("select dteJournalDate, dteRequired, strCustName,strSoldTo, strShipTo,decSubTotal,decVAT,decTotal,decDiscPerc,decDiscAmt,strTerm,decTotalWeight,decTotalVolWeight,decDeliveryCost,decDeliveryCostF,strDeliveryCostFormatted from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevisionNumber", mSystemVariables.cn)
			cmdGetTransaction.Parameters.AddWithValue("@SQDocNumber", DocNumber)
			cmdGetTransaction.Parameters.AddWithValue("@SQRevisionNumber", RevisionNumber)
			Using rdrGetTransaction As SqlClient.SqlDataReader = cmdGetTransaction.ExecuteReader
				Do While rdrGetTransaction.Read
					Me.txtDocNumber.Text = docnum
					Me.txtRevisionNumber.Text = revNumber
					Me.cboRevisionNumbers1.Text = revNumber
					' CDate throws on a DBNull, and the outer Catch then reports the message.
					Me.dtpDocDate.SelectedDate = CDate(rdrGetTransaction.Item(0))
					Me.dtpReqDate.SelectedDate = CDate(rdrGetTransaction.Item(1))
					Me.txtCustNumber.Text = rdrGetTransaction.Item(2)
					Me.txtCustomerInfo.Text = rdrGetTransaction.Item(3)
					Me.txtShipTo.Text = rdrGetTransaction.Item(4)
					' Math.Round on a Decimal rounds a midpoint to the even digit, so 12.345 shows
					' as 12.34 and 12.355 shows as 12.36.
					Me.txtWeightCL.Text = Math.Round(CDec(rdrGetTransaction.Item(11)), 2)
					Me.txtVolumetricCL.Text = Math.Round(CDec(rdrGetTransaction.Item(12)), 2)
					Me.txtDeliveryCost.Text = Math.Round(CDec(rdrGetTransaction.Item(13)), 2)
				Loop
				rdrGetTransaction.Close()
			End Using

			' The connection is closed on success, and the Finally block repeats the check so it
			' is also closed after a failure. Each close is wrapped so that a close error cannot
			' replace the original message.
			Try
				If mSystemVariables.cn.State <> ConnectionState.Closed Then
					mSystemVariables.cn.Close()
				End If
			Catch ex As Exception
			End Try
		Catch ex As Exception
			System.Windows.MessageBox.Show(ex.Message)
		Finally
			Try
				If mSystemVariables.cn.State <> ConnectionState.Closed Then
					mSystemVariables.cn.Close()
				End If
			Catch ex As Exception
			End Try
		End Try
	End Sub
	''' <summary>
	''' The label and the text box always change together. Collapsed, unlike Hidden, also releases
	''' their layout space.
	''' </summary>
	Private Sub ShowHideDeliveryMethods(displayDelMethod As Boolean)
		If displayDelMethod Then
			Me.lblDeliveryMethod.Visibility = Windows.Visibility.Visible
			Me.txtDelMethods.Visibility = Windows.Visibility.Visible
		Else
			Me.lblDeliveryMethod.Visibility = Windows.Visibility.Collapsed
			Me.txtDelMethods.Visibility = Windows.Visibility.Collapsed
		End If
	End Sub
	''' <summary>
	''' Loads the settings for the customer in CustNumber. Nothing happens when CustNumber is empty,
	''' because Len returns 0 and 0 converts to False. When LoadCombosButDontSet is True, the
	''' customer fields are still read, but the terms, department, discount and exchange-rate boxes
	''' are left untouched, and the exchange controls are shown without being enabled.
	''' </summary>
	Friend Sub RetrieveCustomerSettings(LoadCombosButDontSet As Boolean)
		If Len(CustNumber) Then
			' These totals stay local and only feed the statistics panel. The F variants are used
			' when the customer's currency differs from the home currency.
			Dim decCustomerBalDue As Decimal = Nothing, decCustomerBalDueF As Decimal = Nothing, decCustomerOpenOrders As Decimal = Nothing, decCustomerOpenOrdersF As Decimal = Nothing, decOpenQuotes As Decimal = Nothing, strTerm As String = ""
			Try
				If (mSystemVariables.cn.State <> ConnectionState.Open) Then mSystemVariables.cn.Open()
				' Column 18 adds uncleared documents of type 2 in tblOrderDoc to uncleared rows in
				' tblOrderDocQ, limited to the customer's own currency. Each half sums decTotal or
				' decTotalF depending on bitIsForeign, and ISNULL turns a missing sum into 0.
				Dim cmdCustomerSettings As New SqlClient.SqlCommand("SELECT strTerm, intDept, strCurrency, strVAT, bitCreditCtrl, decCreditLimit, bitCreditHold, intDelMethod, strCellPhone, strTaxCode, strPricelist, decBalDue, decOpenOrders, decBalDueF, decOpenOrdersF, decTradeDiscPerc, decCreditLimitOverride, dteCreditLimitExpiryDate, ISNULL((SELECT CASE bitIsForeign WHEN 0 THEN SUM(decTotal) ELSE SUM(decTotalF) END FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 AND strCustName = @SQCustID AND strCurrency = (SELECT strCurrency FROM tblCustomers WHERE strCustName = @SQCustID) GROUP BY bitIsForeign), 0) + ISNULL((SELECT CASE bitIsForeign WHEN 0 THEN SUM(decTotal) ELSE SUM(decTotalF) END FROM tblOrderDocQ WHERE bitCleared = 0 AND strCustName = @SQCustID AND strCurrency = (SELECT strCurrency FROM tblCustomers WHERE strCustName = @SQCustID) GROUP BY bitIsForeign), 0) AS decOpenQuotes, intPartialBackorders, strINVFormDocName, strORDFormDocName, bitMatrixType, strMatrixType, strValueBased FROM tblCustomers WHERE strCustName = @SQCustID", mSystemVariables.cn)
				cmdCustomerSettings.Parameters.AddWithValue("@SQCustID", CustNumber)
				Using rdrCustomerSettings As DataTableReader = JSqlCommand.ExecuteReader(cmdCustomerSettings)
					' Credit hold is set to True before the throw, so it stays set while the Catch
					' shows the not-found message.
					If Not rdrCustomerSettings.HasRows Then
						Me.blnCreditHold = True
						Throw New Exception(mSystemVariables.PL_NameCustomer & " Not Found.")
					Else
						rdrCustomerSettings.Read()
						strTerm = rdrCustomerSettings.Item(0)
						If LoadCombosButDontSet = False Then

							If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
							Me.txtTerms.Text = strTerm
							Me.txtTerms.IsEnabled = mSystemVariables.PL_oCurrentUser.ARCreditControl
							' The department comes from the customer only when the column is not
							' null and blnARDefDept is False. Otherwise 0 is written.
							If rdrCustomerSettings.IsDBNull(1) = False And blnARDefDept = False Then
								Me.txtDepartment.Text = rdrCustomerSettings.Item(1)
							Else
								Me.txtDepartment.Text = CInt(0)
							End If
							' The box is editable only when departments are enabled and the user
							' may change departments. For example, departments enabled with
							' ARChangeDept False leaves the box disabled.
							If mSystemVariables.PL_DepartmentsEnabled = False Then
								Me.txtDepartment.IsEnabled = mSystemVariables.PL_DepartmentsEnabled
							Else
								If mSystemVariables.PL_oCurrentUser.ARChangeDept = False Then
									Me.txtDepartment.IsEnabled = mSystemVariables.PL_oCurrentUser.ARChangeDept
								Else
									Me.txtDepartment.IsEnabled = mSystemVariables.PL_DepartmentsEnabled
								End If
							End If
						End If

						' With multicurrency off, the customer's currency column is ignored and
						' the home currency is used, so every later currency comparison finds the
						' two equal.
						If mSystemVariables.PL_MulticurrencyEnabled = False Then
							strCustCurrencyCode = mSystemVariables.PL_HomeCurrencyCode
						Else
							strCustCurrencyCode = rdrCustomerSettings.Item(2)
						End If

						' Exchange controls appear only for a foreign customer currency with
						' multicurrency on. A home-currency customer with multicurrency on matches
						' neither branch, so their visibility is left as it was.
						If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled Then
							Me.lblExchange.Visibility = System.Windows.Visibility.Visible
							If LoadCombosButDontSet = False Then Me.lblExchange.IsEnabled = True
							Me.txtExchange.Visibility = System.Windows.Visibility.Visible
							If LoadCombosButDontSet = False Then Me.txtExchange.IsEnabled = True
							Me.txtExchange.Visibility = System.Windows.Visibility.Visible
							If LoadCombosButDontSet = False Then Me.txtExchange.IsEnabled = True
							Me.txtTotal.Text = "Total (" & strCustCurrencyCode & "):"
						ElseIf mSystemVariables.PL_MulticurrencyEnabled = False Then
							Me.lblExchange.Visibility = Visibility.Collapsed
							Me.txtExchange.Visibility = Visibility.Collapsed
							Me.txtExchange.Visibility = Visibility.Collapsed
						End If

						strCustVATID = rdrCustomerSettings.Item(3)
						blnUseCreditLimit = rdrCustomerSettings.Item(4)
						decCreditLimitAmount = rdrCustomerSettings.Item(5)
						blnCreditHold = rdrCustomerSettings.Item(6)
						intDeliveryMethod = rdrCustomerSettings.Item(7)
						strCellNumber = rdrCustomerSettings.Item(8)
						' Columns 9 and 24 are checked for DBNull and fall back to an empty
						' string. The other columns are assigned directly.
						If rdrCustomerSettings.IsDBNull(9) = False Then
							strTaxCode = rdrCustomerSettings.Item(9)
						Else
							strTaxCode = ""
						End If

						strCustomerPricelist = rdrCustomerSettings.Item(10)
						decCustomerBalDue = rdrCustomerSettings.Item(11)
						decCustomerOpenOrders = rdrCustomerSettings.Item(12)
						decCustomerBalDueF = rdrCustomerSettings.Item(13)
						decCustomerOpenOrdersF = rdrCustomerSettings.Item(14)
						If LoadCombosButDontSet = False Then
							' The flag is True only around this assignment, so anything reacting
							' to the text change during it sees that the value came from the
							' customer record.
							blnIsDiscountSetOnCust = True
							Me.txtDiscountPerc.Text = CDec(rdrCustomerSettings.Item(15))
							blnIsDiscountSetOnCust = False
						End If
						' Column 16 replaces the normal limit only when it is positive and its
						' expiry in column 17 is on or after the document date. For example, with
						' a normal limit of 5000 and an override of 8000 not yet expired, the
						' limit becomes 8000; once expired, it stays 5000 and blnTemporaryLimitSet
						' is False. A null expiry changes neither the limit nor the flag.
						If rdrCustomerSettings.IsDBNull(17) = False Then
							dteCreditLimitExpiryDate = rdrCustomerSettings.Item(17)
							If CDec(rdrCustomerSettings.Item(16)) > 0 AndAlso dteCreditLimitExpiryDate >= Me.dtpDocDate.SelectedDate Then
								decCreditLimitAmount = rdrCustomerSettings.Item(16)
								blnTemporaryLimitSet = True
							Else
								blnTemporaryLimitSet = False
							End If
						End If
						decOpenQuotes = rdrCustomerSettings.Item(18)
						PartialBackorders = rdrCustomerSettings.Item(19)
						'.strINVFormDocName
						'.strORDFormDocName
						blnMatrixType = rdrCustomerSettings.Item(22)
						strMatrixType = rdrCustomerSettings.Item(23)
						If rdrCustomerSettings.IsDBNull(24) = False Then
							strContractPricing = rdrCustomerSettings.Item(24)
						Else
							strContractPricing = ""
						End If
					End If
					rdrCustomerSettings.Close()
				End Using
				' If the term has no row, ExecuteScalar returns Nothing and blnIsCODCustomer keeps
				' its earlier value.
				If Len(strTerm) > 0 Then
					Dim SQLCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT bitCOD FROM tblTerms WHERE strTerm = @SQstrTerm", mSystemVariables.cn)
					SQLCommand.Parameters.AddWithValue("@SQstrTerm", strTerm)
					If mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Open()
					Dim oObject As Object = SQLCommand.ExecuteScalar
					If IsNothing(oObject) = False Then
						Me.blnIsCODCustomer = CBool(oObject)
					End If
				End If
				' Collects the name of every COD term into lstCODTermNames, appending to whatever
				' the list already holds.
				Dim cmdTerms As New SqlClient.SqlCommand("SELECT strTerm FROM tblTerms WHERE bitCOD = 1", mSystemVariables.cn)
				Using rdrTerms As SqlClient.SqlDataReader = cmdTerms.ExecuteReader
					Do While rdrTerms.Read
						Me.lstCODTermNames.Add(rdrTerms.Item(0))
					Loop
					rdrTerms.Close()
				End Using

				' The sales person comes from the customer's first tblCustomerSales row, unless
				' blnARDefSP makes the user's default apply. With no row, strDefaultSalesPerson
				' keeps its previous value.
				If blnARDefSP = False Then
					Dim cmdSalesPerson As New SqlClient.SqlCommand("SELECT strSalesName FROM tblCustomerSales WHERE strCustName = @SQCustID", mSystemVariables.cn)
					cmdSalesPerson.Parameters.AddWithValue("@SQCustID", CustNumber)
					Using rdrSalesPerson As SqlClient.SqlDataReader = cmdSalesPerson.ExecuteReader
						If rdrSalesPerson.HasRows Then
							rdrSalesPerson.Read()
							Me.strDefaultSalesPerson = rdrSalesPerson.Item(0)
						End If
						rdrSalesPerson.Close()
					End Using
				Else
					Me.strDefaultSalesPerson = mSystemVariables.PL_oCurrentUser.ARDefaultSalesPerson
				End If

				' A center row for the customer turns on automatic profit-center assignment using
				' the first center ID read. With no row, both fields keep their earlier values.
				Dim scmdCenter As New SqlClient.SqlCommand("SELECT uidCenterID FROM tblCustomerCenter WHERE strCustName = @SQCustID", mSystemVariables.cn)
				scmdCenter.Parameters.AddWithValue("@SQCustID", Me.txtCustNumber.Text)
				Using drdCenter As SqlClient.SqlDataReader = scmdCenter.ExecuteReader
					If drdCenter.HasRows Then
						drdCenter.Read()
						Me.blnProfitCenterAutoAssign = True
						Me.uidProfitCenter = drdCenter.Item(0)
					End If
					drdCenter.Close()
				End Using

				' The rate is fetched only when multicurrency is on and the boxes are being set.
				' The connection is still open at this point, so LoadExchangeRate leaves it open.
				If mSystemVariables.PL_MulticurrencyEnabled And LoadCombosButDontSet = False Then LoadExchangeRate()
				If mSystemVariables.PL_oCurrentUser.ARShowStatsOnDocs = True Then
					' A foreign-currency customer sees the F totals formatted in their own
					' currency. Everyone else sees the home totals in the home currency.
					If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled Then
						Dim decStatsCreditAvail As Decimal = Nothing
						' Available credit is the limit minus the balance, minus open orders as
						' well when blnIncludeOpenOrdersInCL is set. For example, a limit of
						' 10000, a balance of 6000 and open orders of 1500 give 2500 with orders
						' included and 4000 without. Open quotes never reduce it.
						decStatsCreditAvail = decCreditLimitAmount - (decCustomerBalDueF + IIf(blnIncludeOpenOrdersInCL, decCustomerOpenOrdersF, 0))
						If blnUseCreditLimit Then
							Me.txtStatsAccBalance.Tag = decCustomerBalDueF
							Me.txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCustomerBalDueF, strCustCurrencyCode)
							Me.txtStatsOpenOrders.Tag = decCustomerOpenOrdersF
							Me.txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCustomerOpenOrdersF, strCustCurrencyCode)
							Me.txtStatsOpenQuotes.Tag = decOpenQuotes
							Me.txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, strCustCurrencyCode)
							Me.txtStatsCreditAvailable.Tag = decStatsCreditAvail
							Me.txtStatsCreditAvailable.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decStatsCreditAvail, strCustCurrencyCode)
						Else
							Me.txtStatsAccBalance.Tag = decCustomerBalDueF
							Me.txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCustomerBalDueF, strCustCurrencyCode)
							Me.txtStatsOpenOrders.Tag = decCustomerOpenOrdersF
							Me.txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCustomerOpenOrdersF, strCustCurrencyCode)
							Me.txtStatsOpenQuotes.Tag = decOpenQuotes
							Me.txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, strCustCurrencyCode)
							' Without a credit limit, available credit reads "N/A" and its Tag
							' holds zero.
							Me.txtStatsCreditAvailable.Tag = 0D
							Me.txtStatsCreditAvailable.Text = "N/A"
						End If
					Else
						Dim decStatsCreditAvail As Decimal = Nothing
						decStatsCreditAvail = decCreditLimitAmount - (decCustomerBalDue + IIf(blnIncludeOpenOrdersInCL, decCustomerOpenOrders, 0))
						If blnUseCreditLimit Then
							Me.txtStatsAccBalance.Tag = decCustomerBalDue
							Me.txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCustomerBalDue, mSystemVariables.PL_HomeCurrencyCode)
							Me.txtStatsOpenOrders.Tag = decCustomerOpenOrders
							Me.txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCustomerOpenOrders, mSystemVariables.PL_HomeCurrencyCode)
							Me.txtStatsOpenQuotes.Tag = decOpenQuotes
							Me.txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, mSystemVariables.PL_HomeCurrencyCode)
							Me.txtStatsCreditAvailable.Tag = decStatsCreditAvail
							Me.txtStatsCreditAvailable.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decStatsCreditAvail, mSystemVariables.PL_HomeCurrencyCode)
						Else
							Me.txtStatsAccBalance.Tag = decCustomerBalDue
							Me.txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCustomerBalDue, mSystemVariables.PL_HomeCurrencyCode)
							Me.txtStatsOpenOrders.Tag = decCustomerOpenOrders
							Me.txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCustomerOpenOrders, mSystemVariables.PL_HomeCurrencyCode)
							Me.txtStatsOpenQuotes.Tag = decOpenQuotes
							Me.txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, mSystemVariables.PL_HomeCurrencyCode)
							Me.txtStatsCreditAvailable.Tag = 0
							Me.txtStatsCreditAvailable.Text = "N/A"
						End If
					End If
				End If

				' The exemption list is rebuilt on every call, with one entry for each tax name
				' found in tblCustomerEx.
				Me.oCustomerExemptions = New clTaxExemptions
				Dim cmdGetExemptions As New SqlClient.SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", mSystemVariables.cn)
				cmdGetExemptions.Parameters.AddWithValue("@SQCustName", CustNumber)
				Using rdrGetExemptions As DataTableReader = JSqlCommand.ExecuteReader(cmdGetExemptions)
					Do While rdrGetExemptions.Read
						Me.oCustomerExemptions.Add(rdrGetExemptions.Item(0))
					Loop
					rdrGetExemptions.Close()
				End Using

				' The overdue total is queried only while blnShowOverdueMessage is True and
				' overdue blocking for the current transaction type is not None. Clearing the flag
				' afterwards stops the query from running again.
				If blnShowOverdueMessage = True And ((transType = "Sales Invoice" And Me.intBlockOnOverdueINV <> PL_ARCreditBlockOnOverdueINV.None) Or (transType = "Sales Order" And Me.BlockOnOverdueORD <> PL_ARCreditBlockOnOverdueORD.None) Or (transType = "Sales Quote" And Me.BlockOnOverdueORD <> PL_ARCreditBlockOnOverdueORD.None)) Then
					' Sums the detail amounts of unsettled invoices with a nonzero invoice amount
					' whose due date is before the session date. The foreign or home amount column
					' is chosen by bitIsForeign.
					Dim sqlGetOverdue As New SqlClient.SqlCommand("SELECT CASE tblCustTrans.bitIsForeign WHEN 0 THEN SUM(tblCustTransDT.decAmount) ELSE SUM(tblCustTransDT.decAmountF) END FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID WHERE decInvAmount <> 0 AND bitSettled = 0 AND strCustName = @SQstrCustName AND dteDueDate < @SQAsAt GROUP BY tblCustTrans.bitIsForeign", mSystemVariables.cn)
					sqlGetOverdue.Parameters.AddWithValue("@SQstrCustName", CustNumber)
					sqlGetOverdue.Parameters.AddWithValue("@SQAsAt", mSysVariables.dteSessionDate)
					decOverdueAmount = sqlGetOverdue.ExecuteScalar
					blnShowOverdueMessage = False
				End If

			Catch ex As Exception
				System.Windows.MessageBox.Show(ex.Message)
			Finally
				Try
					If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
				Catch ex As Exception
				End Try
			End Try
		End If
	End Sub
	''' <summary>
	''' Sets txtExchange to the rate for the customer's currency from the latest rate date not after
	''' the document date. An empty code does nothing, the home currency gives 1 without a query,
	''' and a missing rate row leaves the box unchanged.
	''' </summary>
	Private Sub LoadExchangeRate()
		If Len(strCustCurrencyCode) = 0 Then Exit Sub
		If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
			Me.txtExchange.Text = CType(1, Decimal)
			Exit Sub
		End If
		' Records whether this method opened the connection, so it closes only a connection it
		' opened itself and leaves a caller's open connection alone.
		Dim blnOpened As Boolean = False
		' Any error is swallowed, which leaves the previous rate in the box.
		Try
			If (mSystemVariables.cn.State <> ConnectionState.Open) Then
				mSystemVariables.cn.Open()
				blnOpened = True
			End If

			' For example, with rates recorded on day 1 and day 10 and a document dated day 7, the
			' day 1 rate is chosen.
			Dim SQLCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", mSystemVariables.cn)
			SQLCommand.Parameters.AddWithValue("@SQCurrency", strCustCurrencyCode)
			SQLCommand.Parameters.AddWithValue("@SQTransDate", dtpDocDate.SelectedDate)
			Using rdrExchangeRate As DataTableReader = JSqlCommand.ExecuteReader(SQLCommand)
				If rdrExchangeRate.HasRows = True Then
					rdrExchangeRate.Read()
					Me.txtExchange.Text = CDec(rdrExchangeRate.Item(0))
				End If
				rdrExchangeRate.Close()
			End Using
		Catch ex As Exception
		Finally
			If blnOpened Then
				Try
					If (mSystemVariables.cn.State <> ConnectionState.Closed) Then mSystemVariables.cn.Close()
				Catch ex As Exception
				End Try
			End If
		End Try
	End Sub

End Class
End Namespace
