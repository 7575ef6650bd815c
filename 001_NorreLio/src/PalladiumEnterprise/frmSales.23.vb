' Loads the customer named in txtCustNumber from tblCustomers and related tables into the sales
' form's fields and controls. One customer query, read by column position, fills terms,
' department, currency, credit, tax, price list, balance figures, document form and matrix
' settings. Further queries then load COD terms, the default salesperson, the profit center and
' tax exemptions, and may prompt about overdue invoices. The stats panel and the contract pricing,
' trade discount and day highlight loaders run last. Any failure shows an error and clears the
' form, and the shared connection is closed in the Finally block.
Imports Palladium.Common
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Customer VAT ID, read from column 3 of the customer query.
    ''' </summary>
    Private strCustVATID As String
    ''' <summary>
    ''' Customer's credit control flag from column 4; when False, the stats panel shows "N/A" for
    ''' credit available.
    ''' </summary>
    Friend blnUseCreditLimit As Boolean
    ''' <summary>
    ''' Credit limit from column 5, replaced by the override in column 16 while a temporary limit is
    ''' in force.
    ''' </summary>
    Private decCreditLimitAmount As Decimal
    ''' <summary>
    ''' Assigned only when column 17 is not null; compared with the document date to decide whether
    ''' the override limit applies.
    ''' </summary>
    Private dteCreditLimitExpiryDate As Date
    ''' <summary>
    ''' Credit hold flag from column 6; set True before the not-found exception is thrown.
    ''' </summary>
    Private blnCreditHold As Boolean

    Private intDeliveryMethod As mEnums.PL_DelMethod
    Private strCellNumber As String

    ''' <summary>
    ''' Compared with bNever for sales orders and quotes to decide whether the overdue check runs;
    ''' not assigned in this method.
    ''' </summary>
    Private BlockOnOverdueORD As mEnums.PL_ARCreditBlockOnOverdueORD

    ''' <summary>
    ''' When True and cboDocForm is disabled, the customer's document form choice is skipped and the
    ''' current selection is kept.
    ''' </summary>
    Friend blnBlockOrigInvReprint As Boolean

    ''' <summary>
    ''' Compared with bNever for invoices to decide whether the overdue check runs.
    ''' </summary>
    Private intBlockOnOverdueINV As mEnums.PL_ARCreditBlockOnOverdueINV

    ''' <summary>
    ''' Partial backorder setting from column 19, cast to the enum.
    ''' </summary>
    Private PartialBackorders As mEnums.PL_ARPartialBackorders


    ''' <summary>
    ''' LoadCombosButDontSet=True still reads every value but leaves the term and department
    ''' selections, discount, exchange control enabling, exchange rate and default department alone.
    ''' IsFromInterestBilling=True suppresses the overdue prompt.
    ''' </summary>
    Friend Sub RetrieveCustomerSettings(ByVal LoadCombosButDontSet As Boolean, Optional IsFromInterestBilling As Boolean = False)

        ' With no customer number, nothing is queried and every field keeps its value.
        If Len(txtCustNumber.Text) = 0 Then Exit Sub

        ' Running totals filled from the reader: decAC/decAO are columns 11/12, decAC_F/decAO_F
        ' are columns 13/14, decAQ_F is the open quotes figure in column 18.
        Dim decAC As Decimal = 0
        Dim decAO As Decimal = 0
        Dim decAC_F As Decimal = 0
        Dim decAO_F As Decimal = 0
        Dim decAQ_F As Decimal = 0
        Dim strTerm As String = ""

        Try

            ' The shared connection is opened here and closed in Finally, whether or not the load
            ' succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()


            ' Reads below use column ordinals 0 to 24, so the select list order must stay as
            ' written. decOpenQuotes adds uncleared type 2 documents in tblOrderDoc to uncleared
            ' tblOrderDocQ rows in the customer's currency, summing decTotal when bitIsForeign is
            ' 0 and decTotalF otherwise. ISNULL turns an empty part into 0.
            Dim sqlCustSettings As New SqlCommand("SELECT " &
                                                      "strTerm, " &
                                                      "intDept, " &
                                                      "strCurrency, " &
                                                      "strVAT, " &
                                                      "bitCreditCtrl, " &
                                                      "decCreditLimit, " &
                                                      "bitCreditHold, " &
                                                      "intDelMethod, " &
                                                      "strCellPhone, " &
                                                      "strTaxCode, " &
                                                      "strPricelist, " &
                                                      "decBalDue, " &
                                                      "decOpenOrders, " &
                                                      "decBalDueF, " &
                                                      "decOpenOrdersF, " &
                                                      "decTradeDiscPerc, " &
                                                      "decCreditLimitOverride, " &
                                                      "dteCreditLimitExpiryDate, " &
                                                      "ISNULL((SELECT CASE bitIsForeign " &
                                                      "WHEN 0 " &
                                                      "THEN SUM(decTotal) " &
                                                      "ELSE SUM(decTotalF) " &
                                                      "END " &
                                                      "FROM tblOrderDoc (NOLOCK) " &
                                                      "WHERE intDocType = 2 " &
                                                      "AND bitCleared = 0 " &
                                                      "AND strCustName = @SQCustID " &
                                                      "AND strCurrency = (SELECT strCurrency FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustID) " &
                                                      "GROUP BY bitIsForeign), 0) + ISNULL((SELECT CASE bitIsForeign " &
                                                      "WHEN 0 " &
                                                      "THEN SUM(decTotal) " &
                                                      "ELSE SUM(decTotalF) " &
                                                      "END " &
                                                      "FROM tblOrderDocQ (NOLOCK) " &
                                                      "WHERE bitCleared = 0 " &
                                                      "AND strCustName = @SQCustID " &
                                                      "AND strCurrency = (SELECT strCurrency FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustID) " &
                                                      "GROUP BY bitIsForeign), 0) AS decOpenQuotes, intPartialBackorders, strINVFormDocName, strORDFormDocName, bitMatrixType, strMatrixType, strValueBased " &
                                                      "FROM " &
                                                      "tblCustomers (NOLOCK) " &
                                                      "WHERE strCustName = @SQCustID", cn)

            ' The same parameter serves all four uses of @SQCustID in the query.
            sqlCustSettings.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)

            ' Runs before the term lookup below, which searches cboTerms for the customer's term.
            PopulateCboTerms()

            Using drCustSettings As DataTableReader = JSqlCommand.ExecuteReader(sqlCustSettings)

                ' An unknown customer puts the account on hold and jumps to the Catch, which shows
                ' the message and clears the form.
                If drCustSettings.HasRows = False Then
                    blnCreditHold = True
                    Throw New Exception(mSystemVariables.PL_NameCustomer & " Not Found.")
                End If

                drCustSettings.Read()

                ' The term is kept even when combos are not set, because the COD lookup after the
                ' reader needs it.
                strTerm = drCustSettings(0)

                If LoadCombosButDontSet = False Then

                    If cn.State <> ConnectionState.Open Then cn.Open()


                    ' FindStringExact returns -1 when the term is not listed, which leaves no term
                    ' selected.
                    Me.cboTerms.SelectedIndex = Me.cboTerms.FindStringExact(strTerm)
                    Me.cboTerms.Enabled = mSystemVariables.PL_oCurrentUser.ARCreditControl

                    ' Item 0 is skipped. Every other item's text up to the first space must parse
                    ' as a department number, or CInt throws. The loop does not stop at a match,
                    ' so the last matching item wins. When blnARDefDept is set, the department is
                    ' chosen from the user's default after the reader closes.
                    If drCustSettings.IsDBNull(1) = False And blnARDefDept = False Then
                        For intLoopExt As Integer = 1 To Me.cboDepartment.Items.Count - 1
                            ' Example: item "12 Sales" splits to "12", so it is selected when
                            ' column 1 holds 12.
                            If CInt(Microsoft.VisualBasic.Split(CStr(cboDepartment.Items(intLoopExt)), " ")(0)) = CInt(drCustSettings(1)) Then
                                Me.cboDepartment.SelectedIndex = intLoopExt
                            End If
                        Next
                    Else
                        ' A null department, or the user default option, selects item 0 here; the
                        ' user default is applied later.
                        Me.cboDepartment.SelectedIndex = 0
                    End If

                    ' Department combo is disabled when departments are off; otherwise it is
                    ' enabled only if the user may change departments.
                    If mSystemVariables.PL_DepartmentsEnabled = False Then
                        Me.cboDepartment.Enabled = mSystemVariables.PL_DepartmentsEnabled
                    Else
                        If mSystemVariables.PL_oCurrentUser.ARChangeDept = False Then
                            Me.cboDepartment.Enabled = mSystemVariables.PL_oCurrentUser.ARChangeDept
                        Else
                            Me.cboDepartment.Enabled = mSystemVariables.PL_DepartmentsEnabled
                        End If
                    End If

                End If

                ' Without multicurrency every customer is treated as home currency, so the
                ' exchange controls below are hidden regardless of column 2.
                If mSystemVariables.PL_MulticurrencyEnabled = False Then
                    strCustCurrencyCode = mSystemVariables.PL_HomeCurrencyCode
                Else
                    strCustCurrencyCode = CStr(drCustSettings(2))
                End If

                ' If multicurrency is on and the customer uses the home currency, the exchange
                ' controls are hidden and the total label is reset as ClearForm leaves it.
                If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled = True Then
                    lblExchange.Visible = True
                    ' When only loading combos, the exchange controls become visible but their
                    ' Enabled state is left as it was.
                    If LoadCombosButDontSet = False Then lblExchange.Enabled = True
                    nudExchange.Visible = True
                    If LoadCombosButDontSet = False Then nudExchange.Enabled = True
                    cmdExchange.Visible = True
                    If LoadCombosButDontSet = False Then cmdExchange.Enabled = True

                    ' Example: a customer in EUR gets the label "Total (EUR):".
                    lblTotalAmt.Text = "Total (" & strCustCurrencyCode & "):"
                Else
                    lblExchange.Visible = False
                    nudExchange.Visible = False
                    cmdExchange.Visible = False
                    lblTotalAmt.Text = "Total:"
                End If

                strCustVATID = CStr(drCustSettings(3))
                blnUseCreditLimit = CBool(drCustSettings(4))
                decCreditLimitAmount = drCustSettings(5)

                blnCreditHold = drCustSettings(6)
                intDeliveryMethod = CType(drCustSettings(7), mEnums.PL_DelMethod)
                strCellNumber = drCustSettings(8)
                ' A null tax code is stored as an empty string.
                If drCustSettings.IsDBNull(9) = False Then
                    strTaxCode = drCustSettings(9)
                Else
                    strTaxCode = ""
                End If
                strCustomerPricelist = drCustSettings(10)
                decAC = drCustSettings(11)
                decAO = drCustSettings(12)
                decAC_F = drCustSettings(13)
                decAO_F = drCustSettings(14)

                If LoadCombosButDontSet = False Then
                    ' The flag is True only for the duration of the discount assignment, so code
                    ' run by the control's value change during that assignment sees it set.
                    blnIsDiscountSetOnCust = True
                    Me.nudDiscountPerc.Value = CDec(drCustSettings(15))
                    blnIsDiscountSetOnCust = False
                End If

                ' Example: limit 5000, override 8000, expiry on or after the document date gives a
                ' limit of 8000 with blnTemporaryLimitSet True. An override of 0 or an expired
                ' date keeps 5000 and sets the flag False.
                If drCustSettings.IsDBNull(17) = False Then
                    dteCreditLimitExpiryDate = CDate(drCustSettings(17))
                    If dteCreditLimitExpiryDate >= dtpDocDate.Value And CDec(drCustSettings(16)) > 0 Then
                        decCreditLimitAmount = CDec(drCustSettings(16))
                        blnTemporaryLimitSet = True
                    Else
                        blnTemporaryLimitSet = False
                    End If
                End If

                decAQ_F = drCustSettings(18)

                PartialBackorders = CType(drCustSettings(19), mEnums.PL_ARPartialBackorders)

                'Perform the Check for Invoice Print from Original Document
                If blnBlockOrigInvReprint = True And cboDocForm.Enabled = False Then
                Else
                    ' Invoices and credit notes use the invoice form name in column 20. A null
                    ' name picks intSIDefault, and an index the combo rejects falls back to no
                    ' selection. A name not found in the list also falls back to the default.
                    If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                        If drCustSettings.IsDBNull(20) Then
                            Try
                                cboDocForm.SelectedIndex = Me.intSIDefault
                            Catch
                                cboDocForm.SelectedIndex = -1
                            End Try
                        Else
                            cboDocForm.SelectedIndex = cboDocForm.FindStringExact(CStr(drCustSettings(20)))
                            If cboDocForm.SelectedIndex = -1 Then
                                cboDocForm.SelectedIndex = Me.intSIDefault
                            End If
                        End If
                    ElseIf TransactionType = SalesType.SalesOrder Then
                        ' Sales orders follow the same rules with the order form name in column 21
                        ' and intSODefault.
                        If drCustSettings.IsDBNull(21) Then
                            Try
                                cboDocForm.SelectedIndex = Me.intSODefault
                            Catch
                                cboDocForm.SelectedIndex = -1
                            End Try
                        Else
                            cboDocForm.SelectedIndex = cboDocForm.FindStringExact(CStr(drCustSettings(21)))
                            If cboDocForm.SelectedIndex = -1 Then
                                cboDocForm.SelectedIndex = Me.intSODefault
                            End If
                        End If
                    Else
                        ' Quotes and credit requests use only their default index; other types
                        ' clear the selection.
                        Try
                            Select Case TransactionType
                                Case SalesType.Quote : cboDocForm.SelectedIndex = Me.intSQDefault
                                Case SalesType.CreditRequest : cboDocForm.SelectedIndex = Me.intCRDefault
                                Case Else : cboDocForm.SelectedIndex = -1
                            End Select
                        Catch
                            cboDocForm.SelectedIndex = -1
                        End Try
                    End If
                End If

                ' blnMatrixType decides whether LoadTradeDiscountMatrixTypes runs near the end.
                blnMatrixType = CBool(drCustSettings(22))
                strMatrixType = drCustSettings(23)

                ' Column 24 feeds strContractPricing, which is set before LoadContractPricing is
                ' called below; null becomes an empty string.
                If drCustSettings.IsDBNull(24) = False Then
                    strContractPricing = CStr(drCustSettings(24))
                Else
                    strContractPricing = ""
                End If

                drCustSettings.Close()

            End Using

            If LoadCombosButDontSet = False Then
                ' The user's default department is applied after the reader closes, using the same
                ' number match as the customer department; an empty default selects item 0.
                If blnARDefDept Then
                    If mSystemVariables.PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                        For intLoopExt As Integer = 1 To Me.cboDepartment.Items.Count - 1
                            If CInt(Microsoft.VisualBasic.Split(CStr(cboDepartment.Items(intLoopExt)), " ")(0)) = CInt(mSystemVariables.PL_oCurrentUser.ARDefaultDepartment) Then
                                Me.cboDepartment.SelectedIndex = intLoopExt
                            End If
                        Next
                    Else
                        Me.cboDepartment.SelectedIndex = 0
                    End If
                End If
            End If

            ' The COD flag is looked up only for a non-empty term; if no terms row matches,
            ' ExecuteScalar returns Nothing and blnIsCODCustomer is left unchanged.
            If Len(strTerm) > 0 Then
                Dim getCOD As New SqlCommand("SELECT bitCOD FROM tblTerms (NOLOCK) WHERE strTerm = @SQstrTerm", cn)
                getCOD.Parameters.AddWithValue("@SQstrTerm", strTerm)
                If cn.State = ConnectionState.Closed Then cn.Open()

                Dim blnCOD = getCOD.ExecuteScalar()

                If Not IsNothing(blnCOD) Then
                    blnIsCODCustomer = CBool(blnCOD)
                End If
            End If

            'Get List of all COD Terms
            Dim sqlCODTerms As New SqlCommand("SELECT strTerm FROM tblTerms (NOLOCK) WHERE bitCOD = 1", cn)

            Using drCODTerms As SqlDataReader = sqlCODTerms.ExecuteReader()
                Do While drCODTerms.Read()
                    ' Every term marked COD is appended to lstCODTermNames.
                    lstCODTermNames.Add(CStr(drCODTerms(0)))
                Loop
                drCODTerms.Close()
            End Using

            ' Without the user default option, the first tblCustomerSales row gives the default
            ' salesperson; with no row, strDefaultSalesPerson is left unchanged.
            If blnARDefSP = False Then
                Dim sqlDefSP As New SqlCommand("SELECT strSalesName FROM tblCustomerSales (NOLOCK) WHERE strCustName = @SQCustID", cn)
                sqlDefSP.Parameters.AddWithValue("@SQCustID", Me.txtCustNumber.Text)
                Using drCustSP As SqlDataReader = sqlDefSP.ExecuteReader()
                    If drCustSP.HasRows = True Then
                        drCustSP.Read()
                        strDefaultSalesPerson = CStr(drCustSP(0))
                    End If
                    drCustSP.Close()
                End Using
            Else
                strDefaultSalesPerson = mSystemVariables.PL_oCurrentUser.ARDefaultSalesPerson
            End If

            ' A center row switches on auto assignment and stores its ID; with no row, both values
            ' are left unchanged.
            Dim sqlCenter As New SqlCommand("SELECT uidCenterID FROM tblCustomerCenter (NOLOCK) WHERE strCustName = @SQCustID", cn)
            sqlCenter.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
            Using drCenter As SqlDataReader = sqlCenter.ExecuteReader()
                If drCenter.HasRows = True Then
                    drCenter.Read()
                    blnProfitCenterAutoAssign = True
                    uidProfitCenter = drCenter(0)
                End If
                drCenter.Close()
            End Using

            ' The exchange rate is loaded only with multicurrency on and a full load.
            If mSystemVariables.PL_MulticurrencyEnabled = True And LoadCombosButDontSet = False Then
                LoadExchangeRate()
            End If

            If mSystemVariables.PL_oCurrentUser.ARShowStatsOnDocs = True Then
                ' Foreign currency customers show the foreign figures in their own currency;
                ' others show the home figures in the home currency.
                If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled = True Then
                    ' Credit available is the limit minus the balance, plus open orders when
                    ' blnIncludeOpenOrdersInCL is set. Example: limit 10000, balance 7000, open
                    ' orders 4000 gives -1000 with the flag, shown red, and 3000 without it.
                    Dim decCreditAvailable As Decimal = decCreditLimitAmount - (decAC_F + IIf(blnIncludeOpenOrdersInCL, decAO_F, 0))

                    If blnUseCreditLimit Then
                        lblStatsCreditAvailable.Enabled = True
                        ' Each Tag keeps the raw decimal while the Text holds the formatted
                        ' amount.
                        txtStatsAccBalance.Tag = decAC_F
                        txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAC_F, strCustCurrencyCode)
                        txtStatsOpenOrders.Tag = decAO_F
                        txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAO_F, strCustCurrencyCode)
                        txtStatsOpenQuotes.Tag = decAQ_F
                        txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAQ_F, strCustCurrencyCode)
                        txtStatsCreditAvailable.Tag = decCreditAvailable
                        txtStatsCreditAvailable.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCreditAvailable, strCustCurrencyCode)
                        If decCreditAvailable < 0 Then
                            txtStatsCreditAvailable.BackColor = Color.Red
                        Else
                            txtStatsCreditAvailable.BackColor = SystemColors.Control
                        End If
                    Else
                        ' Without credit control, balances are still shown but credit available
                        ' reads "N/A" with a zero Tag.
                        lblStatsCreditAvailable.Enabled = False
                        txtStatsAccBalance.Tag = decAC_F
                        txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAC_F, strCustCurrencyCode)
                        txtStatsOpenOrders.Tag = decAO_F
                        txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAO_F, strCustCurrencyCode)
                        txtStatsOpenQuotes.Tag = decAQ_F
                        txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAQ_F, strCustCurrencyCode)
                        txtStatsCreditAvailable.Tag = 0D
                        txtStatsCreditAvailable.Text = "N/A"
                    End If
                Else
                    ' Same rule as the foreign branch, using the home currency balance and open
                    ' orders.
                    Dim decCreditAvailable As Decimal = decCreditLimitAmount - (decAC + IIf(blnIncludeOpenOrdersInCL, decAO, 0))

                    If blnUseCreditLimit Then
                        lblStatsCreditAvailable.Enabled = True
                        txtStatsAccBalance.Tag = decAC
                        txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAC, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsOpenOrders.Tag = decAO
                        txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAO, mSystemVariables.PL_HomeCurrencyCode)
                        ' The open quotes figure is the same column 18 value in both branches; its
                        ' subquery already chose home or foreign totals per document.
                        txtStatsOpenQuotes.Tag = decAQ_F
                        txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAQ_F, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsCreditAvailable.Tag = decCreditAvailable
                        txtStatsCreditAvailable.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCreditAvailable, mSystemVariables.PL_HomeCurrencyCode)
                        If decCreditAvailable < 0 Then
                            txtStatsCreditAvailable.BackColor = Color.Red
                        Else
                            txtStatsCreditAvailable.BackColor = SystemColors.Control
                        End If
                    Else
                        lblStatsCreditAvailable.Enabled = False
                        txtStatsAccBalance.Tag = decAC
                        txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAC, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsOpenOrders.Tag = decAO
                        txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAO, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsOpenQuotes.Tag = decAQ_F
                        txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decAQ_F, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsCreditAvailable.Tag = 0
                        txtStatsCreditAvailable.Text = "N/A"
                    End If
                End If

            End If

            ' Exemptions are rebuilt for each call, one entry per tblCustomerEx row for this
            ' customer.
            oCustomerExemptions = New clTaxExemptions
            Dim cmdEx As New SqlCommand("SELECT strTaxName FROM tblCustomerEx (NOLOCK) WHERE strCustName = @SQCustName", cn)
            cmdEx.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
            Using drEx As DataTableReader = JSqlCommand.ExecuteReader(cmdEx)
                Do While drEx.Read()
                    oCustomerExemptions.Add(CStr(drEx(0)))
                Loop
                drEx.Close()
            End Using

            'Include History button upon selecting customer if blnCreditBtnSelected is false
            If blnPosted = False And blnCreditBtnSelected = False Then
                ' Credit requests never get the history and bookmark controls.
                If TransactionType <> SalesType.CreditRequest Then
                    tssHistory.Visible = True
                    tsbBookmarks.Visible = True
                    chkBookmark.Enabled = True
                    tsbHistory.Enabled = True
                End If
            End If

            'Show Overdue invoices (if applicable)
            If blnShowOverdueMessage Then
                ' Quotes share the sales order blocking setting. The overdue check runs only when
                ' the setting for the current document type is not bNever.
                If (TransactionType = SalesType.Invoice And intBlockOnOverdueINV <> mEnums.PL_ARCreditBlockOnOverdueINV.bNever) Or
                    (TransactionType = SalesType.SalesOrder And BlockOnOverdueORD <> mEnums.PL_ARCreditBlockOnOverdueORD.bNever) Or
                    (TransactionType = SalesType.Quote And BlockOnOverdueORD <> mEnums.PL_ARCreditBlockOnOverdueORD.bNever) Then

                    ' Sums the detail amounts of unsettled transactions with a non-zero invoice
                    ' amount that fell due before the session date, in home or foreign amounts by
                    ' bitIsForeign. With no rows, ExecuteScalar returns Nothing and CDec gives 0.
                    Dim sqlOverdueA As New SqlCommand("SELECT " &
                                                      "CASE tblCustTrans.bitIsForeign " &
                                                      "WHEN 0 " &
                                                      "THEN SUM(tblCustTransDT.decAmount) " &
                                                      "ELSE SUM(tblCustTransDT.decAmountF) " &
                                                      "END " &
                                                      "FROM " &
                                                      "tblCustTrans (NOLOCK) " &
                                                      "INNER JOIN tblCustTransDT (NOLOCK) ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID " &
                                                      "WHERE " &
                                                      "decInvAmount <> 0 " &
                                                      "AND bitSettled = 0 " &
                                                      "AND strCustName = @SQstrCustName " &
                                                      "AND dteDueDate < @SQAsAt " &
                                                      "GROUP BY tblCustTrans.bitIsForeign", cn)
                    sqlOverdueA.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                    sqlOverdueA.Parameters.AddWithValue("@SQAsAt", mSysVariables.dteSessionDate)
                    decOverdueAmount = CDec(sqlOverdueA.ExecuteScalar())

                    ' The prompt appears only for a positive overdue amount and not during
                    ' interest billing.
                    If decOverdueAmount > 0 And IsFromInterestBilling = False Then
                        If MessageBox.Show("There are Overdue Invoices, do you want to display them now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If Len(txtCustNumber.Text) = 0 Then Exit Sub
                            ' The overdue list opens as a modal dialog owned by this form.
                            Dim fi As New frmSalesDocInfo
                            fi.LoadOutstandingOverdueInvoices(Me.txtCustNumber.Text)
                            fi.ShowDialog(Me)
                        End If
                    End If
                    ' Cleared once the check has run, prompt or not, so later calls skip this
                    ' block unless the flag is set True again.
                    blnShowOverdueMessage = False
                End If
            End If

            ' Item and Excel order imports are available only on unposted documents.
            If blnPosted = False Then
                btnItemImport.Enabled = True
                btnExcelOrderImport.Enabled = True
            Else
                btnItemImport.Enabled = False
                btnExcelOrderImport.Enabled = False
            End If

            LoadContractPricing()

            If blnMatrixType = True Then
                LoadTradeDiscountMatrixTypes()
            End If

            ' The required date picker's value is passed to HighlightDays after all customer
            ' settings are loaded.
            HighlightDays(CType(dtpReqDate, DateTimePicker).Value)

        Catch ex As Exception
            ' Any failure, including an unknown customer, shows the error and resets the form
            ' through ClearForm.
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True, True)
        Finally
            ' Errors while closing the connection are swallowed so they cannot hide the outcome of
            ' the load.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
