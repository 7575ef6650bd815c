' Sets up a sales document for the chosen customer and keeps its line grid in order. SetCustomer
' first checks instalment terms and credit hold. It then fills the address block, salesperson,
' tender type, delivery methods and ship-to locations, and for invoices pulls credit and balance
' figures from the ERP web service and writes them back to tblCustomers. The shared connection cn
' is opened and closed by each database step in turn, so these steps run one after another rather
' than nested. ValidateGridAddNewIfNeeded appends a blank grid row only when every row is
' complete, and BackOrderRequest settles short or deleted invoice lines.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales

    Inherits System.Windows.Forms.Form

#Region "Variables"
    ''' <summary>
    ''' When True, SetCustomer skips the instalment-term check, so code elsewhere can load an
    ''' invoice or credit note that carries such a term.
    ''' </summary>
    Friend blnSkipRequiredFields As Boolean
    ''' <summary>
    ''' Item numbers (the Col.Item value) of deleted grid lines whose backorder the user chose to
    ''' cancel; BackOrderRequest adds to it.
    ''' </summary>
    Private lstDeleteSOLinesToBeCancelled As List(Of Integer)
    ''' <summary>
    ''' Loaded from tblPOSOpts on each credit refresh; the ERP call runs only when this and bitERPAR
    ''' are both True. If the options table has no row, the values from the previous call remain.
    ''' </summary>
    Private bitActivateERPIntegration As Boolean
    Private bitERPAR As Boolean
#End Region

#Region "Eye-Candy"

    ''' <summary>
    ''' Only the request date gets a lower bound here; the document date gets both bounds.
    ''' </summary>
    Private Sub ResetDateCombo()

        dtpDocDate.MinDate = PL_MinDate
        dtpDocDate.MaxDate = PL_MaxDate
        dtpReqDate.MinDate = PL_MinDate

    End Sub

#End Region

#Region "Sales Type & Customer Setup"

    ''' <summary>
    ''' LoadCombosButDontSet and IsFromInterestBilling are passed on to RetrieveCustomerSettings
    ''' unchanged. IgnoreHold is applied after the settings load, so it overrides whatever that load
    ''' leaves in blnCreditHold.
    ''' </summary>
    Friend Sub SetCustomer(LoadCombosButDontSet As Boolean, Optional ByVal IgnoreHold As Boolean = False, Optional ByVal IsFromInterestBilling As Boolean = False)
        'This sub sets all the fields for a selected customer

        Dim strTempCustomerDetails As String

        ' Cleared up front so a previous customer's VAT number cannot survive; SetVATNumber near
        ' the end refills it.
        txtVATNo.Text = ""

        RetrieveCustomerSettings(LoadCombosButDontSet, IsFromInterestBilling)

        'This will ignore the credit hold settings in control panel options
        If IgnoreHold = True Then
            blnCreditHold = False
        End If

        'Show error if there is an IS term selected and the user is trying to make an invoice outside of a sales order
        If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) And IsISTermSelected() And Not blnSkipRequiredFields Then
            ' Throwing and catching locally sends the message through ErrorDialog. The form is
            ' then cleared and the method exits before any customer detail is loaded.
            Try
                Throw New InvalidUserOperationException("Instalment Sales must be created within a Sales Order.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ClearForm(True, True)
                Exit Sub
            End Try
        End If

        ' Decision by type when on hold: Invoice and any type not named here are refused and the
        ' form cleared; Quote and SalesOrder continue after an information message; CreditNote and
        ' CreditRequest continue silently.
        If blnCreditHold = True And TransactionType <> frmSales.SalesType.Quote And TransactionType <> frmSales.SalesType.CreditNote And TransactionType <> frmSales.SalesType.CreditRequest And TransactionType <> frmSales.SalesType.SalesOrder Then
            'For a transaction type of Quote and sales order, we are able to void/convert the document to an invoice
            Try
                Throw New InvalidUserOperationException("This " & PL_NameCustomer & " is currently on credit hold. No further sales can be made to this " & PL_NameCustomer & ".")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ClearForm(True, True)
                Exit Sub
            End Try
        ElseIf blnCreditHold = True And TransactionType = SalesType.Quote Then
            'For a transaction type of Quote, we are able to void the quote but not to make it into an invoice
            MessageBox.Show("This " & PL_NameCustomer & " is currently on credit hold. Quotation is allowed but cannot be converted to an invoice until the credit status is resolved.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf blnCreditHold = True And TransactionType = SalesType.SalesOrder Then
            'For a transaction type of Order, we are able to void the Order but not to make it into an invoice
            MessageBox.Show("This " & PL_NameCustomer & " is currently on credit hold. Order is allowed but cannot be converted to an invoice until the credit status is resolved.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Try
            ' The connection stays open through the reads below and the credit refresh, which uses
            ' cn without opening it.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            strTempCustomerDetails = ""
            Dim cmdGetCustomer As New SqlClient.SqlCommand("SELECT strCustDesc, strStreet1, strStreet2, strSuburb, strCity, strProvince, strPostal, strCountry, strTenderType FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustID", cn)
            cmdGetCustomer.Parameters.AddWithValue("@SQCustID", Me.txtCustNumber.Text)
            Using getCustomer As DataTableReader = JSqlCommand.ExecuteReader(cmdGetCustomer)
                While getCustomer.Read()
                    ' Layout: description, street lines and suburb each end with a newline; city
                    ' and province are followed by two spaces; postal code and country each start
                    ' on a new line. For example, description "D", street "S", city "C", province
                    ' "P", postal "9" gives "D⏎S⏎C  P  ⏎9". Only the suburb column is checked for
                    ' DBNull here.
                    If Len(CStr(getCustomer(0))) > 0 Then strTempCustomerDetails = CStr(getCustomer(0)) & vbNewLine
                    If Len(CStr(getCustomer(1))) > 0 Then strTempCustomerDetails = strTempCustomerDetails & CStr(getCustomer(1)) & vbNewLine
                    If Len(CStr(getCustomer(2))) > 0 Then strTempCustomerDetails = strTempCustomerDetails & CStr(getCustomer(2)) & vbNewLine
                    If Not IsDBNull(getCustomer(3)) Then
                        If Len(CStr(getCustomer(3))) > 0 Then strTempCustomerDetails = strTempCustomerDetails & CStr(getCustomer(3)) & vbNewLine
                    End If
                    If Len(CStr(getCustomer(4))) > 0 Then strTempCustomerDetails = strTempCustomerDetails & CStr(getCustomer(4)) & ("  ")
                    If Len(CStr(getCustomer(5))) > 0 Then strTempCustomerDetails = strTempCustomerDetails & CStr(getCustomer(5)) & ("  ")
                    If Len(CStr(getCustomer(6))) > 0 Then strTempCustomerDetails = strTempCustomerDetails & vbCrLf & CStr(getCustomer(6))
                    If Len(CStr(getCustomer(7))) > 0 Then strTempCustomerDetails = strTempCustomerDetails & vbCrLf & CStr(getCustomer(7))
                    ' Kept in a field and applied to cboPayment only after the connection is
                    ' closed.
                    strCustomerDefaultTenderType = CStr(getCustomer(8))
                End While
                getCustomer.Close()
            End Using
            Me.txtCustomerInfo.Text = strTempCustomerDetails

            ' With blnARDefSP False, the customer's row in tblCustomerSales only decides whether
            ' the default salesperson gets selected. With no row, the current selection is left
            ' unchanged.
            If blnARDefSP = False Then
                Dim cmdGetCustomerSalesMan As New SqlClient.SqlCommand("SELECT strSalesName FROM tblCustomerSales (NOLOCK) WHERE strCustName = @SQCustID", cn)
                cmdGetCustomerSalesMan.Parameters.AddWithValue("@SQCustID", Me.txtCustNumber.Text)
                Using dtrSalesPerson As SqlClient.SqlDataReader = cmdGetCustomerSalesMan.ExecuteReader
                    If dtrSalesPerson.HasRows = True Then
                        dtrSalesPerson.Read()
                        cboSalesPerson.SelectedIndex = cboSalesPerson.FindStringExact(strDefaultSalesPerson)
                    End If
                    dtrSalesPerson.Close()
                End Using
            ElseIf Not PL_oCurrentUser.ARDefaultSalesPerson.Length <= 0 Then
                cboSalesPerson.SelectedIndex = cboSalesPerson.FindStringExact(strDefaultSalesPerson)
            Else 'If no default sales person then reset selection
                cboSalesPerson.SelectedIndex = -1
            End If

            'Auto update customers credit limit
            If TransactionType = SalesType.Invoice Then
                ' Only invoices refresh the credit figures, and this runs while cn is still open
                ' from above.
                GetCustomerCreditLimitFromAcumatica()
            End If

        Catch ex As Exception
            ' The customer fields are cleared so the form never shows a half-loaded customer; the
            ' exception then goes back to the caller.
            txtCustNumber.Clear()
            txtCustomerInfo.Clear()
            Throw ex
        Finally
            ' Close errors are swallowed so they cannot replace an exception already on its way
            ' out.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' If the tender type is not in the list, the index becomes -1 and no payment type is
        ' selected.
        If cboPayment.Enabled = True Then cboPayment.SelectedIndex = cboPayment.FindStringExact(strCustomerDefaultTenderType)

        ' This and the calls below open cn themselves, because the block above has already closed
        ' it.
        PopulateCboDelMethods()

        RetrieveCustomerLocations()
        SetVATNumber(False)

        ' Index 0 is the "<< Default >>" row added by RetrieveCustomerLocations. With 3 items,
        ' index 1 selects the first real location; with only the default row, index 0 is used.
        If cboDelLocations.Items.Count > 1 Then 'If the items count is one it means that there are no delivery locations for the customer
            cboDelLocations.SelectedIndex = 1
        Else
            cboDelLocations.SelectedIndex = 0
        End If
        cboDelLocations.Enabled = True
        txtShipTo.ReadOnly = False
        cboDelMethods.Enabled = PL_oCurrentUser.AREditDeliveryMethod
        ' Row 0 is the header. Setting the count to 1 drops every line, and then 2 leaves one
        ' empty line for entry. Lines are kept when blnCustomerChanged is set.
        If Not blnCustomerChanged Then
            flxSales.Rows.Count = 1
            flxSales.Rows.Count = 2
            flxSales.AllowEditing = True
            flxSales.AllowDelete = True
        End If

    End Sub

    ''' <summary>
    ''' Reads the ERP switches and credentials from tblPOSOpts on cn, which must already be open. If
    ''' the integration is on and the system is the expected one, it logs in, exports one customer's
    ''' summary, shows credit available and balance, and saves limit, balance and status locally.
    ''' The login flag lets Finally log out only after a successful login.
    ''' </summary>
    Private Function GetCustomerCreditLimitFromAcumatica()
        Dim oService As New AcumaticaCustomer.Screen() 'Invoke the Web Service
        Dim isLogin As Boolean = False
        Try
            Dim strERPSystem As String = ""
            Dim strERPURL As String = ""
            Dim strERPUser As String = ""
            Dim strERPPassword As String = ""


            ' Only the first row of the options table is read.
            Dim cmdGetERPCredentials As New SqlClient.SqlCommand("SELECT bitActivateERPIntegration, bitERPAR, strERPSystem , strERPURL, strERPUser, strERPPassword FROM tblPOSOpts (NOLOCK)", cn)
            Using drrGetERPDetails As SqlClient.SqlDataReader = cmdGetERPCredentials.ExecuteReader
                If drrGetERPDetails.HasRows Then
                    drrGetERPDetails.Read()
                    bitActivateERPIntegration = drrGetERPDetails("bitActivateERPIntegration").ToString
                    bitERPAR = drrGetERPDetails("bitERPAR").ToString
                    strERPSystem = drrGetERPDetails("strERPSystem").ToString
                    strERPURL = drrGetERPDetails("strERPURL").ToString
                    strERPUser = drrGetERPDetails("strERPUser").ToString
                    strERPPassword = drrGetERPDetails("strERPPassword").ToString
                End If
                drrGetERPDetails.Close()
            End Using

            If bitActivateERPIntegration = True AndAlso bitERPAR = True Then
                If strERPSystem = "Acumatica" Then
                    oService.CookieContainer = New System.Net.CookieContainer() 'Set cookie
                    oService.EnableDecompression = True 'Read the compress data
                    oService.Timeout = 30000 'Timeout of 30 Seconds before connection error, Acumatica will timeout at around 1 minute
                    ' The stored URL is reused for the customer screen by swapping its APITEST
                    ' segment for AR303000.
                    oService.Url = strERPURL.Trim.Replace("APITEST", "AR303000") 'Get the URL
                    oService.Login(strERPUser, strERPPassword) 'Login into Acumatica
                    isLogin = True

                    Dim ctr As AcumaticaCustomer.Content = oService.GetSchema 'Retrieve schema/layout from Acumatica Instance
                    ' This key value comes first, so the export is limited to the customer typed
                    ' in txtCustNumber.
                    Dim vn As AcumaticaCustomer.Value = CreateValue(txtCustNumber.Text, ctr.CustomerSummary.CustomerID)

                    ' The indexes read below follow this field order after the key: 1 name, 4
                    ' balance, 7 remaining credit, 8 credit limit, 10 the second status.
                    Dim commands As AcumaticaCustomer.Command() = New AcumaticaCustomer.Command() _
                                                            {
                                                            vn,
                                                            ctr.CustomerSummary.CustomerID,
                                                            ctr.CustomerSummary.CustomerName,
                                                            ctr.GeneralInfoFinancialSettings.CustomerClass,
                                                            ctr.CustomerSummary.Status,
                                                            ctr.CustomerSummaryBalance.Balance,
                                                            ctr.CustomerSummaryBalance.ConsolidatedBalance,
                                                            ctr.CustomerSummaryBalance.PrepaymentsBalance,
                                                            ctr.GeneralInfoCreditVerificationRules.RemainingCreditLimit,
                                                            ctr.GeneralInfoCreditVerificationRulesCreditVerification.CreditLimit,
                                                            ctr.GeneralInfoCreditVerificationRules.OpenOrdersBalance,
                                                            ctr.CustomerSummary.Status
                                                            }

                    ' Row 1 is read as the customer's data. A result of one row or fewer skips all
                    ' updates without any message.
                    Dim res As String()() = oService.Export(commands, Nothing, 0, True, False)

                    If res.Length > 1 Then
                        ' An empty name means the customer was not found. The exception thrown
                        ' below matches none of the texts tested in the Catch, so it is shown
                        ' there and not passed to SetCustomer.
                        If res(1)(1).Length > 0 Then
                            'To show customer credit available from Acumatica
                            txtStatsCreditAvailable.Text = oCurrencyFormat.FormatNumberToCurrency(Math.Round(CDec(res(1)(7)), 2), strCustCurrencyCode)

                            'To show customer account balance from Acumatica.
                            If res(1)(4).ToString = "" Then
                                txtStatsAccBalance.Text = oCurrencyFormat.FormatNumberToCurrency(0, strCustCurrencyCode)
                            Else
                                txtStatsAccBalance.Text = oCurrencyFormat.FormatNumberToCurrency(Math.Round(CDec(res(1)(4)), 2), strCustCurrencyCode)
                            End If

                            'To save new credit limit comes from Acumatica into database.
                            Dim dblCreditLimit As Decimal = 0.0
                            Try
                                ' A negative limit is stored as its absolute value, so -5000.456
                                ' becomes 5000.46. A value that cannot be converted stores 0.
                                If CDec(res(1)(8)) < 0 Then
                                    dblCreditLimit = Math.Round(CDec(res(1)(8)) * -1, 2)
                                Else
                                    dblCreditLimit = Math.Round(CDec(res(1)(8)), 2)
                                End If
                            Catch
                                dblCreditLimit = 0.0
                            End Try

                            ' Writes the figures back so the local customer record matches the
                            ' ERP; this uses cn, which the caller left open.
                            Dim cmdUpdCust As New SqlClient.SqlCommand("UPDATE tblCustomers SET decCreditLimit = @SQdecCreditLimit, decBalDue = @SQdecBalDue, bitInactive = @SQbitInactive WHERE strCustName = @SQstrCustName", cn)
                            cmdUpdCust.Parameters.AddWithValue("@SQdecCreditLimit", dblCreditLimit)
                            If res(1)(4).ToString = "" Then
                                cmdUpdCust.Parameters.AddWithValue("@SQdecBalDue", 0)
                            Else
                                cmdUpdCust.Parameters.AddWithValue("@SQdecBalDue", Math.Round(CType(res(1)(4), Decimal), 2))
                            End If
                            ' Any status other than exactly "Active" marks the customer inactive.
                            If res(1)(10) = "Active" Then
                                cmdUpdCust.Parameters.AddWithValue("@SQbitInactive", 0)
                            Else
                                cmdUpdCust.Parameters.AddWithValue("@SQbitInactive", 1)
                            End If
                            cmdUpdCust.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                            cmdUpdCust.ExecuteNonQuery()
                        Else
                            Throw New InvalidUserOperationException(txtCustNumber.Text & "- customer not found in Acumatica, Please add Customer in Acumatica.")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Bad-URL and bad-login failures are rethrown with user-facing text, so SetCustomer
            ' clears the customer and rethrows. Any other failure is shown here and swallowed, so
            ' customer setup carries on.
            If ex.Message.Contains("The request failed with HTTP status 404: Not Found.") Then
                Throw New InvalidUserOperationException("Invalid URL of Acumatica, Please set correct URL in Control Panel.")
            ElseIf ex.Message.Contains("The remote name could not be resolved: 'http'") Then
                Throw New InvalidUserOperationException("Invalid URL of Acumatica, Please set correct URL in Control Panel.")
            ElseIf ex.Message.Contains("Invalid credentials. Please try again.") Then
                Throw New InvalidUserOperationException("Acumatica: Invalid Username Or Password.")
            Else
                ErrorDialog.Show(ex, Me, False)
            End If
        Finally
            ' Runs whether or not an exception is being rethrown, so a logged-in session is always
            ' ended.
            If isLogin = True Then
                oService.Logout()
            End If

        End Try
    End Function

    ''' <summary>
    ''' The two-argument form builds a value without commit. Linking the field and the value makes a
    ''' command that sets that screen field.
    ''' </summary>
    Private Function CreateValue(ByVal newVal As String, ByVal screenField As AcumaticaWebReference.Field) As AcumaticaWebReference.Value
        Return CreateValue(newVal, screenField, False)
    End Function

    ''' <summary>
    ''' Commit is set only when addCommit is True; otherwise the proxy's default is left as it is.
    ''' </summary>
    Private Function CreateValue(ByVal newVal As String, ByVal screenField As AcumaticaWebReference.Field, ByVal addCommit As Boolean) As AcumaticaWebReference.Value
        Dim val As New AcumaticaWebReference.Value()
        val.LinkedCommand = screenField
        val.Value = newVal
        If addCommit = True Then
            val.Commit = True
        End If
        Return val
    End Function

    ''' <summary>
    ''' Same pair as above, for the customer proxy used by the credit refresh.
    ''' </summary>
    Private Function CreateValue(ByVal newVal As String, ByVal screenField As AcumaticaCustomer.Field) As AcumaticaCustomer.Value
        Return CreateValue(newVal, screenField, False)
    End Function

    Private Function CreateValue(ByVal newVal As String, ByVal screenField As AcumaticaCustomer.Field, ByVal addCommit As Boolean) As AcumaticaCustomer.Value
        Dim val As New AcumaticaCustomer.Value()
        val.LinkedCommand = screenField
        val.Value = newVal
        If addCommit = True Then
            val.Commit = True
        End If
        Return val
    End Function


    ''' <summary>
    ''' Builds a table with a default row whose value is DBNull, then adds the customer's locations
    ''' sorted by name, each with strNumber as its value. The outer Catch swallows everything, so a
    ''' failure here never stops SetCustomer.
    ''' </summary>
    Private Sub RetrieveCustomerLocations()
        'This sub retrieves ship-to delivery locations for the chosen customer

        Try
            ' The data source is removed first because a bound ComboBox does not allow its Items
            ' to be cleared directly.
            cboDelLocations.DataSource = Nothing
            cboDelLocations.Items.Clear()

            cboDelLocations.DisplayMember = "Text"
            cboDelLocations.ValueMember = "Value"

            'Create the table from which the field is populated
            Dim dtbAddresses As New DataTable
            dtbAddresses.Columns.Add("Text", GetType(String))
            dtbAddresses.Columns.Add("Value", GetType(String))

            'Add default value
            dtbAddresses.Rows.Add("<< Default >>", DBNull.Value)

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdGetLocations As New SqlClient.SqlCommand("SELECT strLocName, strNumber FROM tblCustomerLoc (NOLOCK) WHERE strCustName = @SQCustID ORDER BY strLocName", cn)
                cmdGetLocations.Parameters.AddWithValue("@SQCustID", Me.txtCustNumber.Text)

                'Add remaining addresses
                Using dtrLocations As DataTableReader = JSqlCommand.ExecuteReader(cmdGetLocations)
                    While dtrLocations.Read()
                        dtbAddresses.Rows.Add(dtrLocations(0), dtrLocations(1))
                    End While
                    dtrLocations.Close()
                End Using
                ' Bound only after every row is read, so a failed query leaves only the default
                ' row rather than a partly filled list.
                cboDelLocations.DataSource = dtbAddresses

            Catch ex As Exception
                ' Every row after the default is removed and the table rebound, so the list holds
                ' only "<< Default >>" after a failure.
                ErrorDialog.Show(ex, Me, False)
                Try
                    cboDelLocations.Items.Clear()
                    ' Removing index 1 over and over keeps row 0, the default, in place.
                    While dtbAddresses.Rows.Count > 1
                        dtbAddresses.Rows.RemoveAt(1)
                    End While
                    cboDelLocations.DataSource = dtbAddresses
                Catch
                End Try
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' dblOpen records whether cn was already open, so the method closes only a connection it
    ''' opened itself. Any error leaves the list empty.
    ''' </summary>
    Private Sub PopulateCboDelMethods()
        'Populates cboDelMethods with all active delivery methods

        Dim dblOpen As Object = False
        cboDelMethods.Items.Clear()

        Try
            ' An open connection belongs to the caller, so it is left open in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open() Else dblOpen = True
            Dim cmdGetCboDelMethods As New SqlClient.SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods (NOLOCK) WHERE bitInactive = 0 ORDER BY strDelMethodCode", cn)

            Using rdrDelMeth As SqlClient.SqlDataReader = cmdGetCboDelMethods.ExecuteReader
                While rdrDelMeth.Read()
                    cboDelMethods.Items.Add(CStr(rdrDelMeth(0)))
                End While
                rdrDelMeth.Close()
            End Using

        Catch ex As Exception
            cboDelMethods.Items.Clear()
        Finally
            Try
                If cn.State <> ConnectionState.Closed And dblOpen = False Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

#Region "Flex Grid"

    ''' <summary>
    ''' Totals are recalculated first unless items are being imported. Then, outside sales-cycle
    ''' billing, every line from row 1 down is checked. Because And binds tighter than Or, a blank
    ''' column 11 counts only when tax codes are set up. For example, if row 2 of 3 lacks column 4,
    ''' no row is added.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded(Optional ByVal blnIsDiscountCheck As Boolean = False, Optional ByVal blnBypassMatrixType As Boolean = False, Optional ByVal blnItemImport As Boolean = False, Optional ByVal blnIgnoreRecordFlag As Boolean = False)
        'This adds a new record to the grid if the last record in the grid has data

        If blnIgnoreRecordFlag = False AndAlso btnRecord.Tag = "Record" And blnDiscountLine = False Then Exit Sub 'The discount check was checking whether the last row was empty and adding a new row to the grid, always adding a new row. Adding blnDiscountLine is a fix for JIRA mail issue #NH-54

        If blnItemImport = False Then
            CalcTotals(blnBypassMatrixType)
        End If

        'Do not add a new record if the doc type is credit request or credit note and AllowCreditNotesAndRequestItems = 0
        If blnSalesCycleBilling = False Then
            ' Credit requests and credit notes get no new line unless the user may add items to
            ' them, the form is loading, or this is a discount check.
            If (Not PL_oCurrentUser.ARAllowCreditNotesAndRequestItems And (Not blnLoading) And Not blnIsDiscountCheck) And (lblDocType.Text = "CREDIT REQUEST" Or lblDocType.Text = "CREDIT NOTE") Then Exit Sub
            For c = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(c, 1))) = 0 Or Len(CStr(flxSales(c, 4))) = 0 Or
                    Len(CStr(flxSales(c, 39))) = 0 OrElse Len(CStr(flxSales(c, 3))) = 0 OrElse
                    Len(CStr(flxSales(c, 11))) = 0 And oTaxCodes.TaxNotSetup = False Then
                    Exit Sub
                End If
            Next
            ' The new row is added and scrolled into view at its first column.
            flxSales.Rows.Count += 1
            flxSales.ShowCell(flxSales.Rows.Count - 1, 0)
        End If

    End Sub

    Private Sub BackOrderRequest(ByVal Row As Integer, Optional ByVal blnDeletingRow As Boolean = False)
        'Partial backorders are dependant on Allow "Backorders" on line sales and if the
        'user wishes to process a short delivery on invoicing a sales Order or on
        'transferring a sales Order to delivery
        '---------------------------------------------------------------------------------------
        'blnSoToInvoice is set when the user invoices from a sales order
        '---------------------------------------------------------------------------------------
        'column 64 is a hidden column that stores the bit value from database that
        'records whether or not the item is set to "Allow Backorders"
        '---------------------------------------------------------------------------------------
        Try
            ' The method acts only while the record button is in "Record" mode, unless a row is
            ' being deleted.
            If blnDeletingRow = False And btnRecord.Tag <> "Record" Then Exit Sub
            If TransactionType = SalesType.Invoice And blnCreditBtnSelected = False Then
                If flxSales(Row, Col.Item) Is Nothing Then
                    If Len(CStr(flxSales(Row, Col.Item))) = 0 Then Exit Sub
                End If
                ' It triggers on an invoice, not in credit mode, when quantity drops below
                ' OldQuantity or the row is deleted. The document must also come from a sales
                ' order or the item must allow backorders. For example, old 10 and new 6 gives a
                ' short quantity of 4.
                If (CDec(flxSales(Row, Col.Quantity)) < CDec(flxSales(Row, Col.OldQuantity)) Or blnDeletingRow = True) And (blnSoToInvoice = True Or CBool(flxSales(Row, Col.AllowBackOrder)) = True) Then
                    If PartialBackorders = PL_ARPartialBackorders.AllowPartialBackorders Then
                        ' Yes keeps the short quantity as a backorder, No cancels it, and Cancel
                        ' puts the old quantity back.
                        Dim Response As DialogResult = MessageBox.Show(String.Format("Do You Wish to Allow a Backorder for the Short Delivery Quantity for {0} on line {1}?", CStr(flxSales(Row, Col.ItemID)), CStr(flxSales(Row, Col.Item))), Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If Response = DialogResult.Yes Then
                            'leave the line unflagged so that the short quantity is kept as a backorder
                        ElseIf Response = DialogResult.No Then
                            'blnPartialBackordersAllowed variable is used to notify the "CalculateAllSavedOrdersOrQuotesNoCreditsOnNewCustomerOrdersQuotes" sub that partial backorders have been allowed
                            blnPartialBackordersAllowed = True
                            flxSales(Row, Col.AllowPartialBackorder) = True
                            'store deleted item line number for later reconciliation against sales order lines
                            If blnDeletingRow = True Then
                                ' Kept so the cancelled line can be matched against the sales
                                ' order's lines later.
                                lstDeleteSOLinesToBeCancelled.Add(flxSales(Row, Col.Item))
                            End If
                        ElseIf Response = DialogResult.Cancel Then
                            flxSales(Row, Col.Quantity) = CDec(flxSales(Row, Col.OldQuantity))
                            ' Re-runs the grid's after-edit handling for the Quantity column on
                            ' the restored value.
                            FlxAfterEdit(Col.Quantity, Row, False, False, False, False, False, False, False, False, 1D, False, False, False)
                        End If
                    ElseIf PartialBackorders = PL_ARPartialBackorders.DoNotAllowPartial Then
                        ' With partial backorders not allowed, OK works like No above and Cancel
                        ' restores the old quantity.
                        If MessageBox.Show(String.Format("Partial Backorders are not Allowed, the Backorder Quantity for {0} on line {1} will be Cancelled.", CStr(flxSales(Row, Col.ItemID)), CStr(flxSales(Row, Col.Item))), Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
                            'blnPartialBackordersAllowed variable is used to notify the "CalculateAllSavedOrdersOrQuotesNoCreditsOnNewCustomerOrdersQuotes" sub that partial backorders have been allowed
                            blnPartialBackordersAllowed = True
                            flxSales(Row, Col.AllowPartialBackorder) = True
                            'store deleted item line number for later reconciliation against sales order lines
                            If blnDeletingRow = True Then
                                lstDeleteSOLinesToBeCancelled.Add(flxSales(Row, Col.Item))
                            End If
                        Else
                            flxSales(Row, Col.Quantity) = CDec(flxSales(Row, Col.OldQuantity))
                            FlxAfterEdit(Col.Quantity, Row, False, False, False, False, False, False, False, False, 1D, False, False, False)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown and not passed on, so the edit or delete that called this goes
            ' ahead.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
