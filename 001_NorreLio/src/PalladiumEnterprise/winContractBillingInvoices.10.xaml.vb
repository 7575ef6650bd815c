' Loads a customer into the contract billing invoice window and applies that customer's settings
' to the form. SetCustomer first calls RetrieveCustomerSettings, which reads the customer row and
' related tables into form fields. These include terms, department, currency, credit, tax,
' discount, COD flags, default sales person, profit centre, exemptions and contract pricing.
' SetCustomer then stops on a credit hold, or goes on to load delivery locations, delivery
' methods, the address text and the sales person selection. All three methods share
' mSystemVariables.cn: each opens it as needed and closes it in its own Finally, so a later step
' must reopen it.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window


#Region " Customer Methods "
    ''' <summary>
    ''' RetrieveCustomerSettings runs first because it sets blnCreditHold, strDefaultSalesPerson and
    ''' strCustomerDefaultTenderType, which this method reads afterwards. A customer that is not
    ''' found also leaves blnCreditHold True, so the hold branch below runs after that error unless
    ''' IgnoreHold is passed.
    ''' </summary>
    Friend Sub SetCustomer(ByVal LoadCombosButDontSet As Boolean, Optional ByVal IgnoreHold As Boolean = False)
        RetrieveCustomerSettings(LoadCombosButDontSet)

        If IgnoreHold Then
            blnCreditHold = False
        End If

        If blnCreditHold Then
            ' The exception is thrown and caught at once so the hold message goes through
            ' ErrorDialog like any other error. The form is then cleared and the method returns
            ' before any locations or address are loaded.
            Try
                Throw New InvalidUserOperationException("This " & mSystemVariables.PL_NameCustomer & " is currently on credit hold. No further sales can be made to this " & mSystemVariables.PL_NameCustomer & ".")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                ClearForm(True, True)
                Exit Sub
            End Try
        End If

        Try
            RetrieveCustomerLocations()
            PopulateCboDelMethods()

            ' RetrieveCustomerLocations closes the shared connection in its Finally, so it has to
            ' be reopened here before the address query.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim strCustomerAddress As String = ""
            ' Only strDelMethodCode is wrapped in ISNULL and only Suburb is tested with IsDBNull
            ' below. A NULL in another text column makes CStr throw, and the Catch further down
            ' then clears the customer number and info.
            Dim cmCustDetails As New SqlCommand("SELECT strCustDesc, strStreet1, strStreet2, strSuburb, strCity, strProvince, strPostal, strCountry, strTenderType,strDelMethodCode=ISNULL(strDelMethodCode,'') FROM tblCustomers WHERE strCustName = @SQCustID", mSystemVariables.cn)
            cmCustDetails.Parameters.AddWithValue("@SQCustID", txtCustomerNumber.Text)
            Using dtrCustDetails As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmCustDetails)
                While dtrCustDetails.Read
                    ' Name, Street1, Street2 and Suburb each end with a new line, City and
                    ' Province share one line followed by two spaces, and Postal and Country each
                    ' start a new line. For example, "Acme, 1 Main St, Town, Region, 1234" gives
                    ' "Acme↵1 Main St↵Town  Region  ↵1234". The Name line assigns rather than
                    ' appends, so each row read starts the text again.
                    If Len(CStr(dtrCustDetails(0))) > 0 Then strCustomerAddress = CStr(dtrCustDetails(0)) & vbNewLine 'Name
                    If Len(CStr(dtrCustDetails(1))) > 0 Then strCustomerAddress = strCustomerAddress & CStr(dtrCustDetails(1)) & vbNewLine 'Street1
                    If Len(CStr(dtrCustDetails(2))) > 0 Then strCustomerAddress = strCustomerAddress & CStr(dtrCustDetails(2)) & vbNewLine 'Street2
                    If Not IsDBNull(dtrCustDetails(3)) Then If Len(CStr(dtrCustDetails(3))) > 0 Then strCustomerAddress = strCustomerAddress & CStr(dtrCustDetails(3)) & vbNewLine 'Suburb
                    If Len(CStr(dtrCustDetails(4))) > 0 Then strCustomerAddress = strCustomerAddress & CStr(dtrCustDetails(4)) & "  " 'City
                    If Len(CStr(dtrCustDetails(5))) > 0 Then strCustomerAddress = strCustomerAddress & CStr(dtrCustDetails(5)) & "  " 'Province
                    If Len(CStr(dtrCustDetails(6))) > 0 Then strCustomerAddress = strCustomerAddress & vbNewLine & CStr(dtrCustDetails(6)) 'Postal
                    If Len(CStr(dtrCustDetails(7))) > 0 Then strCustomerAddress = strCustomerAddress & vbNewLine & CStr(dtrCustDetails(7)) 'Country
                    ' Kept so the payment combo can be set to the customer's tender type after the
                    ' connection is closed.
                    strCustomerDefaultTenderType = CStr(dtrCustDetails(8))

                    If Len(CStr(dtrCustDetails("strDelMethodCode"))) > 0 Then 'we check this is not null as the tblcustomers may not have the value set (The column is allowed to be null, and not all customers will have this set)
                        cboDeliveryMethod.SelectedItem = CStr(dtrCustDetails("strDelMethodCode"))
                    End If

                End While
                dtrCustDetails.Close()
            End Using
            txtCustomerInfo.Text = strCustomerAddress

            ' Without a user default, the sales person chosen by RetrieveCustomerSettings is
            ' selected only when the customer has a tblCustomerSales row. Otherwise the current
            ' selection is left as it is.
            If Not blnARDefSP Then
                Dim cmSP As New SqlCommand("SELECT strSalesName FROM tblCustomerSales WHERE strCustName = @SQCustID", mSystemVariables.cn)
                cmSP.Parameters.AddWithValue("@SQCustID", txtCustomerNumber.Text)
                Using dtrSP As SqlDataReader = cmSP.ExecuteReader
                    If dtrSP.HasRows Then
                        dtrSP.Read()
                        cboSalesPerson.SelectedItem = strDefaultSalesPerson
                    End If
                    dtrSP.Close()
                End Using
            Else
                If mSystemVariables.PL_oCurrentUser.ARDefaultSalesPerson.Length > 0 Then
                    cboSalesPerson.SelectedItem = strDefaultSalesPerson
                Else
                    ' With a user default flag set but an empty default name, the selection is
                    ' cleared rather than kept.
                    cboSalesPerson.SelectedIndex = -1
                End If
            End If
        Catch ex As Exception
            ' Any failure while loading clears only the number and address and returns, so the
            ' delivery and grid controls below stay as they were.
            txtCustomerNumber.Clear()
            txtCustomerInfo.Clear()
            Exit Sub
        Finally
            Try
                ' A failure while closing is ignored so it cannot hide the outcome of the block
                ' above.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' The tender type is applied only when the payment combo is enabled; a disabled combo
        ' keeps its current value.
        If cboPayment.IsEnabled Then cboPayment.SelectedItem = strCustomerDefaultTenderType

        ' Index 0 is the "<< Default >>" entry added by RetrieveCustomerLocations, and the real
        ' locations follow sorted by name. With items "<< Default >>", "Depot A" and "Warehouse",
        ' index 1 selects "Depot A". With no locations, the Default entry is used.
        If cboDelLocations.Items.Count > 1 Then
            cboDelLocations.SelectedIndex = 1
        Else
            cboDelLocations.SelectedIndex = 0
        End If
        cboDelLocations.IsEnabled = True

        txtShipTo.IsEnabled = True
        txtShipTo.Background = System.Windows.Media.Brushes.White
        txtShipTo.IsReadOnly = False

        cboDeliveryMethod.IsEnabled = True


        ' Grid editing and drop are switched on only when no earlier customer number is recorded.
        If strOldCustomerNumber.Length = 0 Then
            dgDocItems.View.AllowEditing = True
            dgDocItems.View.AllowDrop = True
        End If

    End Sub

    ''' <summary>
    ''' Reads one tblCustomers row and the related terms, sales, centre and exemption tables into
    ''' form fields and controls. When LoadCombosButDontSet is True, the customer values are still
    ''' read but the terms, department, discount, exchange enabling and exchange rate are left
    ''' untouched. An empty customer number returns at once and leaves every field as it was.
    ''' </summary>
    Friend Sub RetrieveCustomerSettings(ByVal LoadCombosButDontSet As Boolean)
        If Len(txtCustomerNumber.Text) = 0 Then Exit Sub
        Dim decBalDue As Decimal = 0
        Dim decOpenOrders As Decimal = 0
        Dim decBalDueF As Decimal = 0
        Dim decOpenOrdersF As Decimal = 0
        Dim decOpenQuotes As Decimal = 0
        Dim strTerm As String = ""
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Columns are read by ordinal below, so reordering this SELECT changes what each index
            ' means. decOpenQuotes (ordinal 18) adds uncleared orders of doc type 2 to uncleared
            ' quotes in the customer's currency. It takes decTotal or decTotalF by bitIsForeign,
            ' and ISNULL turns no rows into 0.
            Dim cmCustomer As New SqlCommand("SELECT strTerm, intDept, strCurrency, strVAT, bitCreditCtrl, decCreditLimit, bitCreditHold," &
                                             " intDelMethod, strCellPhone, strTaxCode, strPricelist, decBalDue, decOpenOrders, decBalDueF, decOpenOrdersF, decTradeDiscPerc," &
                                             " decCreditLimitOverride, dteCreditLimitExpiryDate, " &
                                             "ISNULL((SELECT CASE bitIsForeign WHEN 0 THEN SUM(decTotal) ELSE SUM(decTotalF) END FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 AND strCustName = @SQCustID AND strCurrency = (SELECT strCurrency FROM tblCustomers WHERE strCustName = @SQCustID) GROUP BY bitIsForeign), 0)" &
                                             " + ISNULL((SELECT CASE bitIsForeign WHEN 0 THEN SUM(decTotal) ELSE SUM(decTotalF) END FROM tblOrderDocQ WHERE bitCleared = 0 AND strCustName = @SQCustID AND strCurrency = (SELECT strCurrency FROM tblCustomers WHERE strCustName = @SQCustID) GROUP BY bitIsForeign), 0) AS decOpenQuotes," &
                                             " intPartialBackorders, strINVFormDocName, strORDFormDocName, bitMatrixType, strMatrixType, strValueBased" &
                                             " FROM tblCustomers WHERE strCustName = @SQCustID", mSystemVariables.cn)
            cmCustomer.Parameters.AddWithValue("@SQCustID", txtCustomerNumber.Text)

            ' Fills cboTerms before the reader is opened so the SelectedItem assignment below has
            ' items to match.
            PopulateCboTerms()

            Using dtrCustomer As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmCustomer)
                ' The hold flag is raised before throwing, so the Catch at the end clears the form
                ' and SetCustomer treats the missing customer as held.
                If Not dtrCustomer.HasRows Then
                    blnCreditHold = True
                    Throw New Exception(mSystemVariables.PL_NameCustomer & " Not Found.")
                End If
                dtrCustomer.Read()

                strTerm = CStr(dtrCustomer(0))

                ' Everything in this block changes visible selections and enabled states, and is
                ' skipped when the caller asks only for combos to be loaded.
                If Not LoadCombosButDontSet Then
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    cboTerms.SelectedItem = strTerm
                    cboTerms.IsEnabled = mSystemVariables.PL_oCurrentUser.ARCreditControl

                    ' The customer's department is used only when it is not NULL and the user has
                    ' no default department. Otherwise the first entry is selected, and a user
                    ' default is applied later.
                    If Not dtrCustomer.IsDBNull(1) And Not blnARDefDept Then
                        For intCounter As Integer = 1 To cboDepartment.Items.Count - 1
                            ' Each entry's text up to the first space is parsed as the department
                            ' number, e.g. "12 ..." gives 12. Index 0 is skipped and the loop
                            ' does not stop, so the last matching entry wins. A non-numeric prefix
                            ' throws and clears the form through the outer Catch.
                            If CInt(Split(CStr(cboDepartment.Items.Item(intCounter)), " ")(0)) = CInt(dtrCustomer(1)) Then cboDepartment.SelectedIndex = intCounter
                        Next intCounter
                    Else
                        cboDepartment.SelectedIndex = 0
                    End If

                    ' The resulting enabled state is False when departments are off, and otherwise
                    ' equals the user's ARChangeDept right. For example, departments on with the
                    ' right False gives False; departments on with the right True gives True.
                    If mSystemVariables.PL_DepartmentsEnabled = False Then
                        cboDepartment.IsEnabled = mSystemVariables.PL_DepartmentsEnabled
                    Else
                        If mSystemVariables.PL_oCurrentUser.ARChangeDept = False Then
                            cboDepartment.IsEnabled = mSystemVariables.PL_oCurrentUser.ARChangeDept
                        Else
                            cboDepartment.IsEnabled = mSystemVariables.PL_DepartmentsEnabled
                        End If
                    End If

                End If

                ' With multicurrency off, the customer is always treated as home currency whatever
                ' the stored code.
                If mSystemVariables.PL_MulticurrencyEnabled = False Then
                    strCustCurrencyCode = mSystemVariables.PL_HomeCurrencyCode
                Else
                    strCustCurrencyCode = CStr(dtrCustomer(2))
                End If
                ' The currency codes are compared without regard to case. A home-currency customer
                ' hides the exchange controls and resets lblTotal as ClearForm leaves it.
                If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled Then
                    lblExchange.Visibility = System.Windows.Visibility.Visible
                    ' The exchange controls are shown for any foreign customer but enabled only
                    ' when selections are being set.
                    If Not LoadCombosButDontSet Then
                        lblExchange.IsEnabled = True
                    End If
                    nudExchange.Visibility = System.Windows.Visibility.Visible
                    If Not LoadCombosButDontSet Then
                        nudExchange.IsEnabled = True
                    End If
                    cmdExchange.Visibility = System.Windows.Visibility.Visible
                    If Not LoadCombosButDontSet Then
                        cmdExchange.IsEnabled = True
                    End If

                    lblTotal.Content = "Total (" & strCustCurrencyCode & "):"
                Else
                    lblExchange.Visibility = System.Windows.Visibility.Hidden
                    nudExchange.Visibility = System.Windows.Visibility.Hidden
                    cmdExchange.Visibility = System.Windows.Visibility.Hidden
                    lblTotal.Content = "Total:"
                End If
                strCustVATID = CStr(dtrCustomer(3))
                blnUseCreditLimit = CBool(dtrCustomer(4))
                decCreditLimitAmount = CDec(dtrCustomer(5))
                blnCreditHold = CBool(dtrCustomer(6))
                ' The stored integer is cast straight to the delivery method enum, so a NULL makes
                ' CInt throw into the outer Catch.
                intDeliveryMethod = CType(CInt(dtrCustomer(7)), mEnums.PL_DelMethod)
                strCellNumber = CStr(dtrCustomer(8))
                If Not dtrCustomer.IsDBNull(9) Then
                    strTaxCode = CStr(dtrCustomer(9))
                Else
                    strTaxCode = ""
                End If

                strCustomerPricelist = CStr(dtrCustomer(10))
                decBalDue = CDec(dtrCustomer(11))
                decOpenOrders = CDec(dtrCustomer(12))
                decBalDueF = CDec(dtrCustomer(13))
                decOpenOrdersF = CDec(dtrCustomer(14))
                ' blnIsDiscountSetOnCust is True only while nudDiscount.Value takes the customer's
                ' trade discount percentage, then it is reset.
                If Not LoadCombosButDontSet Then
                    blnIsDiscountSetOnCust = True
                    nudDiscount.Value = CDec(dtrCustomer(15))
                    blnIsDiscountSetOnCust = False
                End If

                ' A NULL expiry date leaves dteCreditLimitExpiryDate at whatever value it already
                ' held.
                If Not dtrCustomer.IsDBNull(17) Then dteCreditLimitExpiryDate = CDate(dtrCustomer(17))
                decOpenQuotes = CDec(dtrCustomer(18)) 'Total Open Quotes Balance
                PartialBackorders = CType(CInt(dtrCustomer(19)), mEnums.PL_ARPartialBackorders)
                blnMatrixType = CBool(dtrCustomer(22))
                strMatrixType = CStr(dtrCustomer(23))
                ' strValueBased becomes strContractPricing, with NULL mapped to an empty string,
                ' before LoadContractPricing runs at the end.
                If Not dtrCustomer.IsDBNull(24) Then strContractPricing = CStr(dtrCustomer(24)) Else strContractPricing = ""
                dtrCustomer.Close()
            End Using

            ' A user default department overrides the customer's department chosen above, using
            ' the same last-match parsing of the entry's leading number.
            If Not LoadCombosButDontSet And blnARDefDept Then
                If mSystemVariables.PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                    For intCounter As Integer = 1 To cboDepartment.Items.Count - 1
                        If CInt(Split(CStr(cboDepartment.Items.Item(intCounter)), " ")(0)) = CInt(mSystemVariables.PL_oCurrentUser.ARDefaultDepartment) Then cboDepartment.SelectedIndex = intCounter
                    Next intCounter
                Else
                    cboDepartment.SelectedIndex = 0
                End If
            End If

            'Check if customer is a COD Terms customer
            If Len(strTerm) > 0 Then
                ' ExecuteScalar returns Nothing for an unknown term, in which case
                ' blnIsCODCustomer keeps its earlier value.
                Dim cmIsCOD As New SqlCommand("SELECT bitCOD FROM tblTerms WHERE strTerm = @SQstrTerm", mSystemVariables.cn)
                cmIsCOD.Parameters.AddWithValue("@SQstrTerm", strTerm)
                If mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Open()
                Dim oIsCOD As Object = cmIsCOD.ExecuteScalar
                If Not IsNothing(oIsCOD) Then blnIsCODCustomer = CBool(oIsCOD)
            End If

            'Load COD Term Names
            Dim cmIsCOD2 As New SqlCommand("SELECT strTerm FROM tblTerms WHERE bitCOD = 1", mSystemVariables.cn)
            ' Collects the name of every term flagged COD into lstCODTermNames.
            Using dtrIsCOD2 As SqlDataReader = cmIsCOD2.ExecuteReader
                While dtrIsCOD2.Read
                    lstCODTermNames.Add(CStr(dtrIsCOD2(0)))
                End While
                dtrIsCOD2.Close()
            End Using

            ' Uses the customer's first tblCustomerSales row or the user's default. A customer
            ' without a row leaves strDefaultSalesPerson at its earlier value.
            If Not blnARDefSP Then
                Dim cmSP As New SqlCommand("SELECT strSalesName FROM tblCustomerSales WHERE strCustName = @SQCustID", mSystemVariables.cn)
                cmSP.Parameters.AddWithValue("@SQCustID", txtCustomerNumber.Text)
                Using dtrSP As SqlDataReader = cmSP.ExecuteReader
                    If dtrSP.HasRows Then
                        dtrSP.Read()
                        strDefaultSalesPerson = CStr(dtrSP(0))
                    End If
                    dtrSP.Close()
                End Using
            Else
                strDefaultSalesPerson = mSystemVariables.PL_oCurrentUser.ARDefaultSalesPerson
            End If

            'Profit Centre Code
            Dim cmPC As New SqlCommand("SELECT uidCenterID FROM tblCustomerCenter WHERE strCustName = @SQCustID", mSystemVariables.cn)
            cmPC.Parameters.AddWithValue("@SQCustID", txtCustomerNumber.Text)
            ' A customer with a centre row switches on auto-assign and stores its Guid. Without a
            ' row, both fields are left unchanged.
            Using dtrPC As SqlDataReader = cmPC.ExecuteReader
                If dtrPC.HasRows Then
                    dtrPC.Read()
                    blnProfitCenterAutoAssign = True
                    uidProfitCenter = CType(dtrPC(0), Guid)
                End If
                dtrPC.Close()
            End Using

            ' The exchange rate is loaded only when selections are being set.
            If mSystemVariables.PL_MulticurrencyEnabled And Not LoadCombosButDontSet Then LoadExchangeRate()

            'sets the quick stats
            If mSystemVariables.PL_oCurrentUser.ARShowStatsOnDocs Then
                If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled Then
                    ' Foreign customers use foreign-currency balances. With a limit of 10000,
                    ' balance 6000, open orders 3000 and open orders included, the result is 10000
                    ' − 9000 = 1000; excluding orders gives 4000. IIf returns Object, hence the
                    ' CDec.
                    Dim decCreditAvailable As Decimal = CDec(decCreditLimitAmount - (decBalDueF + IIf(blnIncludeOpenOrdersInCL = True, decOpenOrdersF, 0)))
                    If blnUseCreditLimit Then
                        lblStatsCreditAvailable.IsEnabled = True
                        txtStatsAccBalance.Tag = decBalDueF
                        txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decBalDueF, strCustCurrencyCode)
                        txtStatsOpenOrders.Tag = decOpenOrdersF
                        txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenOrdersF, strCustCurrencyCode)
                        txtStatsOpenQuotes.Tag = decOpenQuotes
                        txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, strCustCurrencyCode)
                        txtStatsCreditAvailable.Tag = decCreditAvailable
                        txtStatsCreditAvailable.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCreditAvailable, strCustCurrencyCode)
                        ' The box turns red when the value is negative; nothing here sets any
                        ' other colour.
                        If decCreditAvailable < 0 Then txtStatsCreditAvailable.Background = System.Windows.Media.Brushes.Red
                    Else
                        ' Without credit control, the balances are still shown but credit
                        ' available reads "N/A" with a Tag of 0.
                        lblStatsCreditAvailable.IsEnabled = False
                        txtStatsAccBalance.Tag = decBalDueF
                        txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decBalDueF, strCustCurrencyCode)
                        txtStatsOpenOrders.Tag = decOpenOrdersF
                        txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenOrdersF, strCustCurrencyCode)
                        txtStatsOpenQuotes.Tag = decOpenQuotes
                        txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, strCustCurrencyCode)
                        txtStatsCreditAvailable.Tag = 0D
                        txtStatsCreditAvailable.Text = "N/A"
                    End If
                Else
                    ' Home-currency customers use the same formula with decBalDue and
                    ' decOpenOrders, formatted in the home currency.
                    Dim decCreditAvailable As Decimal = CDec(decCreditLimitAmount - (decBalDue + IIf(blnIncludeOpenOrdersInCL = True, decOpenOrders, 0)))
                    If blnUseCreditLimit Then
                        lblStatsCreditAvailable.IsEnabled = True
                        txtStatsAccBalance.Tag = decBalDue
                        txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decBalDue, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsOpenOrders.Tag = decOpenOrders
                        txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenOrders, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsOpenQuotes.Tag = decOpenQuotes
                        txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsCreditAvailable.Tag = decCreditAvailable
                        txtStatsCreditAvailable.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decCreditAvailable, mSystemVariables.PL_HomeCurrencyCode)
                        If decCreditAvailable < 0 Then txtStatsCreditAvailable.Background = System.Windows.Media.Brushes.Red
                    Else
                        lblStatsCreditAvailable.IsEnabled = False
                        txtStatsAccBalance.Tag = decBalDue
                        txtStatsAccBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decBalDue, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsOpenOrders.Tag = decOpenOrders
                        txtStatsOpenOrders.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenOrders, mSystemVariables.PL_HomeCurrencyCode)
                        txtStatsOpenQuotes.Tag = decOpenQuotes
                        txtStatsOpenQuotes.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decOpenQuotes, mSystemVariables.PL_HomeCurrencyCode)
                        ' This Tag holds an Integer 0, while the foreign branch stores Decimal 0D,
                        ' so code reading the Tag should convert rather than cast directly.
                        txtStatsCreditAvailable.Tag = 0
                        txtStatsCreditAvailable.Text = "N/A"
                    End If
                End If
            End If

            ' A new exemption list replaces the previous customer's list on every call, holding
            ' one tax name per tblCustomerEx row.
            oCustomerExemptions = New clTaxExemptions
            Dim cmExemptions As New SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", mSystemVariables.cn)
            cmExemptions.Parameters.AddWithValue("@SQCustName", txtCustomerNumber.Text)
            Using dtrExemptions As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmExemptions)
                While dtrExemptions.Read
                    oCustomerExemptions.Add(CStr(dtrExemptions(0)))
                End While
                dtrExemptions.Close()
            End Using

            ' The check runs only while blnShowOverdueMessage is True, and the flag is cleared at
            ' the end. It sums unsettled detail amounts due before the session date, in foreign or
            ' home amounts by bitIsForeign.
            If blnShowOverdueMessage And intBlockOnOverdueINV <> mEnums.PL_ARCreditBlockOnOverdueINV.PL_ARCREDITOVERDUE_NONE Then
                Dim cmOverdueBlock As New SqlCommand("SELECT CASE tblCustTrans.bitIsForeign WHEN 0 THEN SUM(tblCustTransDT.decAmount) ELSE SUM(tblCustTransDT.decAmountF) END" &
                                     " FROM tblCustTrans" &
                                     " INNER JOIN tblCustTransDT ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID" &
                                     " WHERE decInvAmount <> 0 AND bitSettled = 0 AND strCustName = @SQstrCustName AND dteDueDate < @SQAsAt" &
                                     " GROUP BY tblCustTrans.bitIsForeign", mSystemVariables.cn)
                cmOverdueBlock.Parameters.AddWithValue("@SQstrCustName", txtCustomerNumber.Text)
                cmOverdueBlock.Parameters.AddWithValue("@SQAsAt", mSysVariables.dteSessionDate)
                ' With no overdue rows ExecuteScalar returns Nothing, which CDec turns into 0, so
                ' no prompt is shown.
                decOverdueAmount = CDec(cmOverdueBlock.ExecuteScalar)
                If decOverdueAmount > 0 Then
                    If System.Windows.MessageBox.Show("There are Overdue Invoices, do you want to display them now?", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then
                        ' Leaving here still runs the Finally but skips clearing
                        ' blnShowOverdueMessage, contract pricing and matrix types.
                        If Len(txtCustomerNumber.Text) = 0 Then Exit Sub
                        Dim frmOutstandingInvoices As New frmSalesDocInfo
                        frmOutstandingInvoices.LoadOutstandingOverdueInvoices(txtCustomerNumber.Text)
                        ' The list of overdue invoices is shown modally, owned by the window's
                        ' parent.
                        frmOutstandingInvoices.ShowDialog(CType(CObj(Me.Parent), System.Windows.Forms.IWin32Window))
                    End If
                End If
                blnShowOverdueMessage = False
            End If

            ' Runs after strContractPricing has been set from the customer row.
            LoadContractPricing()

            'load Matrix Review types
            If blnMatrixType Then LoadTradeDiscountMatrixTypes()

        Catch ex As Exception
            ' Any failure above, including a customer that is not found, shows the error and
            ' clears the form.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            ClearForm(True, True)
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds cboDelLocations with "&lt;&lt; Default &gt;&gt;" at index 0, followed by the
    ''' customer's location names in name order. SetCustomer relies on that layout when picking
    ''' index 1. If loading fails, the list is left completely empty, with no Default entry, and the
    ''' error is not shown.
    ''' </summary>
    Private Sub RetrieveCustomerLocations()
        'reset the delivery location and load the customers delivery locations into the combo box
        cboDelLocations.Items.Clear()
        cboDelLocations.Items.Add("<< Default >>")

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmDelLoc As New SqlCommand("SELECT strLocName FROM tblCustomerLoc WHERE strCustName = @SQCustID ORDER BY strLocName", mSystemVariables.cn)
            cmDelLoc.Parameters.AddWithValue("@SQCustID", txtCustomerNumber.Text)
            Using dtrDelLoc As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmDelLoc)
                While dtrDelLoc.Read
                    cboDelLocations.Items.Add(CStr(dtrDelLoc(0)))
                End While
                dtrDelLoc.Close()
            End Using
            cboDelLocations.SelectedIndex = 0
        Catch ex As Exception
            cboDelLocations.Items.Clear()
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

End Class
End Namespace
