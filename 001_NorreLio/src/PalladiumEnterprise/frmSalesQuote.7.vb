' Builds document numbers and loads a selected customer's settings, address, salesperson and
' delivery locations into a sales quote form, then prices the quote lines under contract pricing.
' SetCustomer first runs RetrieveCustomerSettings, which fills fields such as the tax code,
' pricelist, contract pricing string and exemptions; it then adds the address and salesperson and
' finally calls RetrieveCustomerLocations. CalcContractPricing later reads those fields and the
' grid flxSales. Most methods open the shared connection cn if needed and close it in Finally, so
' each leaves it closed for the next.
Imports NorreLio.Palladium.Common.Tax

Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a prefix, an optional per-user segment, zero padding to nine digits and the number.
    ''' Example: counter 42 with user segment "AB" gives "QS-AB-000000042". A number of nine or more
    ''' digits gets no padding, because the loop bound is then zero or less.
    ''' </summary>
    Private Function GetNextDocNumber(ByVal strTransType As String, Optional ByVal AddIncrement As Long = 0) As String
        Select Case strTransType
            Case "QS"
                ' QS only advances the in-memory counter and reads no table, so the added
                ' increment stays in the counter between calls.
                lngNextQuoteSystemNumber += AddIncrement
                Dim strNextDoc As String = ""

                For intCount As Integer = 1 To 9 - Len(CStr(lngNextQuoteSystemNumber))
                    strNextDoc = strNextDoc & "0"
                Next intCount

                If Len(PL_oCurrentUser.QuSysNumber) > 0 Then
                    strNextDoc = PL_oCurrentUser.QuSysNumber & "-" & strNextDoc
                End If

                Return "QS-" & strNextDoc & lngNextQuoteSystemNumber

            Case "SI"
                lngNextInvoiceNumber += AddIncrement
                ' The method never opens cn itself, so for SI, SO and SQ the caller must already
                ' have cn open or ExecuteReader fails.
                Dim dtcNextInvoice As New SqlCommand("SELECT ISNULL(MAX(lngInvNumber), 0) + 1 FROM tblLastIDs", cn)
                Using drdNextInvoice As SqlDataReader = dtcNextInvoice.ExecuteReader
                    drdNextInvoice.Read()
                    ' The value read replaces the counter, so the result is the table maximum plus
                    ' one plus AddIncrement. Example: a maximum of 41 and AddIncrement 2 give 43,
                    ' and an empty table gives 1 + AddIncrement through ISNULL.
                    lngNextInvoiceNumber = CLng(drdNextInvoice.Item(0)) + AddIncrement
                    drdNextInvoice.Close()
                End Using

                Dim strNextDoc As String = ""

                For intCount As Integer = 1 To 9 - Len(CStr(lngNextInvoiceNumber))
                    strNextDoc = strNextDoc & "0"
                Next intCount

                If Len(PL_oCurrentUser.InvNumber) > 0 Then
                    strNextDoc = PL_oCurrentUser.InvNumber & "-" & strNextDoc
                End If

                ' The invoice type is requested as "SI" but the returned number starts with "IN-".
                Return "IN-" & strNextDoc & lngNextInvoiceNumber
            Case "SO"
                lngNextSONumber += AddIncrement
                Dim dtcNextSO As New SqlCommand("SELECT ISNULL(MAX(lngSONumber), 0) + 1 FROM tblLastIDs", cn)
                Using drdNextSO As SqlDataReader = dtcNextSO.ExecuteReader
                    drdNextSO.Read()
                    lngNextSONumber = CLng(drdNextSO.Item(0)) + AddIncrement
                    drdNextSO.Close()
                End Using
                Dim strNextDoc As String = ""

                For intCount As Integer = 1 To 9 - Len(CStr(lngNextSONumber))
                    strNextDoc = strNextDoc & "0"
                Next intCount

                If Len(PL_oCurrentUser.SONumber) > 0 Then
                    strNextDoc = PL_oCurrentUser.SONumber & "-" & strNextDoc
                End If

                Return "SO-" & strNextDoc & lngNextSONumber
            Case "SQ"
                lngNextQuoteNumber += AddIncrement
                Dim dtcNextQuote As New SqlCommand("SELECT ISNULL(MAX(lngQuoteNumber), 0) + 1 FROM tblLastIDs", cn)
                Using drdNextQuote As SqlDataReader = dtcNextQuote.ExecuteReader
                    drdNextQuote.Read()
                    lngNextQuoteNumber = CLng(drdNextQuote.Item(0)) + AddIncrement
                    drdNextQuote.Close()
                End Using

                Dim strNextDoc As String = ""

                For intCount As Integer = 1 To 9 - Len(CStr(lngNextQuoteNumber))
                    strNextDoc = strNextDoc & "0"
                Next intCount

                If Len(PL_oCurrentUser.QuoteNumber) > 0 Then
                    strNextDoc = PL_oCurrentUser.QuoteNumber & "-" & strNextDoc
                End If

                ' Quotes requested as "SQ" come back with the "QU-" prefix.
                Return "QU-" & strNextDoc & lngNextQuoteNumber
            Case Else
                ' Any unrecognised type code yields an empty string, not an error.
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' With LoadCombosButDontSet True, only lookup values are loaded (currency, tax code,
    ''' pricelist, matrix and contract data). The terms, department, discount and the enabled state
    ''' of the exchange controls are left untouched.
    ''' </summary>
    Friend Sub RetrieveCustomerSettings(ByVal LoadCombosButDontSet As Boolean)
        ' An empty customer number leaves the form as it is and does not touch the database.
        If Len(txtCustNumber.Text) = 0 Then Exit Sub
        ' The home currency is the fallback until the customer row supplies its own code.
        Dim strCurrencyCode As String = PL_HomeCurrencyCode
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim dtcCustomerExists As New SqlCommand("SELECT strTerm, intDept, strCurrency, strTaxCode, strPricelist, strCellPhone, decTradeDiscPerc, bitMatrixType, strMatrixType, strValueBased FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustID", cn)
            dtcCustomerExists.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
            Using drdCustomerExists As SqlDataReader = dtcCustomerExists.ExecuteReader
                If drdCustomerExists.HasRows = False Then
                    ' The form is cleared here, and the thrown message then reaches the Catch
                    ' below, which shows it and clears the form again.
                    ClearForm(True)
                    Throw New Exception(PL_NameCustomer & " Not Found.")
                Else
                    drdCustomerExists.Read()

                    If LoadCombosButDontSet = False Then
                        ' FindStringExact gives -1 when no terms entry matches, so the selection
                        ' is cleared.
                        cboTerms.SelectedIndex = cboTerms.FindStringExact(CStr(drdCustomerExists.Item(0)))

                        cboTerms.Enabled = PL_oCurrentUser.ARCreditControl

                        ' The customer's department is used only when it is not null and the user
                        ' default department is not in force. Otherwise the fallback entry at
                        ' index 0 is selected.
                        If Not drdCustomerExists.IsDBNull(1) And blnARDefDept = False Then
                            For intCount As Integer = 1 To cboDepartment.Items.Count - 1
                                ' Items from index 1 must start with a numeric department
                                ' code and a space, or CInt throws; index 0 is the fallback entry.
                                ' The loop does not stop at a match, so the last matching item
                                ' wins, and no match leaves the selection unchanged.
                                If CInt(Split(cboDepartment.Items(intCount), " ")(0)) = CInt(drdCustomerExists.Item(1)) Then
                                    cboDepartment.SelectedIndex = intCount
                                End If
                            Next intCount
                        Else
                            cboDepartment.SelectedIndex = 0
                        End If

                        ' Enabled only when departments are on and the user may change them;
                        ' either flag being False disables the combo.
                        If PL_DepartmentsEnabled = False Then
                            cboDepartment.Enabled = PL_DepartmentsEnabled
                        Else
                            If PL_oCurrentUser.ARChangeDept = False Then
                                cboDepartment.Enabled = PL_oCurrentUser.ARChangeDept
                            Else
                                cboDepartment.Enabled = PL_DepartmentsEnabled
                            End If
                        End If
                    End If

                    strCurrencyCode = CStr(drdCustomerExists.Item(2))

                    'Check to see if Exchange Options should be displayed
                    If StrComp(strCurrencyCode, PL_HomeCurrencyCode, vbTextCompare) <> 0 And PL_MulticurrencyEnabled = True Then
                        lblExchange.Visible = True
                        If LoadCombosButDontSet = False Then lblExchange.Enabled = True
                        nudExchange.Visible = True
                        If LoadCombosButDontSet = False Then nudExchange.Enabled = True
                        cmdExchange.Visible = True
                        If LoadCombosButDontSet = False Then cmdExchange.Enabled = True

                        lblTotalAmt.Text = "Total (" & strCurrencyCode & "):"
                    Else
                        lblExchange.Visible = False
                        nudExchange.Visible = False
                        cmdExchange.Visible = False
                        lblTotalAmt.Text = "Total:"
                    End If

                    ' A null tax code keeps whatever strTaxCode held before, for example from an
                    ' earlier customer.
                    If Not drdCustomerExists.IsDBNull(3) Then
                        strTaxCode = CStr(drdCustomerExists.Item(3))
                    End If
                    strCustomerPricelist = CStr(drdCustomerExists.Item(4))
                    strCellNumber = CStr(drdCustomerExists.Item(5))
                    If LoadCombosButDontSet = False Then nudDiscountPerc.Value = CDec(drdCustomerExists.Item(6))
                    blnMatrixType = CBool(drdCustomerExists.Item(7))
                    strMatrixType = CStr(drdCustomerExists.Item(8))
                    ' A null column 9 becomes an empty string so later contract pricing code never
                    ' sees DBNull.
                    If drdCustomerExists.IsDBNull(9) = False Then
                        strContractPricing = CStr(drdCustomerExists.Item(9))
                    Else
                        strContractPricing = ""
                    End If

                    drdCustomerExists.Close()
                End If
            End Using

            If LoadCombosButDontSet = False Then
                ' Runs after the reader closes, so the user's default department overrides the
                ' customer's. Example: ARDefaultDepartment "20" selects an item such as "20
                ' Sales".
                If blnARDefDept Then
                    If PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                        For intCount As Integer = 1 To cboDepartment.Items.Count - 1
                            If CInt(Split(cboDepartment.Items(intCount), " ")(0)) = CInt(PL_oCurrentUser.ARDefaultDepartment) Then
                                cboDepartment.SelectedIndex = intCount
                            End If
                        Next
                    Else
                        cboDepartment.SelectedIndex = 0
                    End If
                End If
            End If

            ' Takes the first salesperson row for the customer. With no rows,
            ' strDefaultSalesPerson keeps its previous value, which SetCustomer later selects.
            If blnARDefSP = False Then
                Dim dtcCustSPs As New SqlCommand("SELECT strSalesName FROM tblCustomerSales (NOLOCK) WHERE strCustName = @SQCustID", cn)
                dtcCustSPs.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)

                Using drdCustSPs As SqlDataReader = dtcCustSPs.ExecuteReader
                    If drdCustSPs.HasRows Then
                        drdCustSPs.Read()
                        strDefaultSalesPerson = CStr(drdCustSPs.Item(0))
                    End If

                    drdCustSPs.Close()
                End Using
            Else
                strDefaultSalesPerson = PL_oCurrentUser.ARDefaultSalesPerson
            End If
            ' blnPosted is True only while the currency combo changes, so any code that reads it
            ' during that change sees True. The index comes from cboCurrencyCodes but is applied
            ' to cboCurrency, so both lists must keep the same order.
            blnPosted = True

            If PL_MulticurrencyEnabled = False Then
                cboCurrency.SelectedIndex = cboCurrencyCodes.FindStringExact(PL_HomeCurrencyCode)
            Else
                cboCurrency.SelectedIndex = cboCurrencyCodes.FindStringExact(strCurrencyCode)
            End If

            blnPosted = False
            cboCurrency.Enabled = False

            ' Only a full load with multicurrency on fetches an exchange rate.
            If PL_MulticurrencyEnabled = True And LoadCombosButDontSet = False Then LoadExchangeRate()

            ' Rebuilt on every call so a previous customer's exemptions never carry over.
            ' CalcContractPricing passes this set to each clTaxLine.
            oCustomerExemptions = New clTaxExemptions

            Dim strSQL As String = "SELECT strTaxName FROM tblCustomerEx (NOLOCK) WHERE strCustName = @SQCustName"
            Dim dtcCustomerExemptions As New SqlCommand(strSQL, cn)
            dtcCustomerExemptions.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)

            Using drdCustomerExemptions As SqlDataReader = dtcCustomerExemptions.ExecuteReader
                Do While drdCustomerExemptions.Read = True
                    oCustomerExemptions.Add(CStr(drdCustomerExemptions.Item(0)))
                Loop
            End Using

            If blnPosted = False Then tsbHistory.Enabled = True

            ' Runs after strContractPricing and the exemptions are set, since contract pricing
            ' depends on them.
            LoadContractPricing()

            If blnMatrixType = True Then LoadTradeDiscountMatrixTypes()

        Catch ex As Exception
            ' Any failure above, including the not-found case, is shown and resets the form rather
            ' than leaving it half filled.
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
        Finally
            Try
                ' The state is tested as a number, so any state other than Closed triggers Close.
                ' A failure while closing is swallowed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' RetrieveCustomerSettings closes cn in its Finally, which is why the connection is reopened
    ''' here. If the address or salesperson step fails, the customer fields are cleared without a
    ''' dialog and locations are not loaded.
    ''' </summary>
    Friend Sub SetCustomer(ByVal LoadCombosButDontSet As Boolean)
        Dim strAddress As String

        RetrieveCustomerSettings(LoadCombosButDontSet)

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            strAddress = ""

            Dim dtcAddress As New SqlCommand("SELECT strCustDesc, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustID", cn)
            dtcAddress.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
            Using drdAddress As SqlDataReader = dtcAddress.ExecuteReader
                Do While drdAddress.Read
                    ' The description assigns rather than appends, so each row read starts a fresh
                    ' address. Layout: description, street 1 and street 2 each on a line, then
                    ' city, province and postal code on one line separated by two spaces, then the
                    ' country on its own line.
                    If Len(CStr(drdAddress.Item(0))) > 0 Then strAddress = CStr(drdAddress.Item(0)) & vbCrLf
                    If Len(CStr(drdAddress.Item(1))) > 0 Then strAddress = strAddress & CStr(drdAddress.Item(1)) & vbCrLf
                    If Len(CStr(drdAddress.Item(2))) > 0 Then strAddress = strAddress & CStr(drdAddress.Item(2)) & vbCrLf
                    If Len(CStr(drdAddress.Item(3))) > 0 Then strAddress = strAddress & CStr(drdAddress.Item(3)) & "  "
                    If Len(CStr(drdAddress.Item(4))) > 0 Then strAddress = strAddress & CStr(drdAddress.Item(4)) & "  "
                    If Len(CStr(drdAddress.Item(5))) > 0 Then strAddress = strAddress & CStr(drdAddress.Item(5))
                    If Len(CStr(drdAddress.Item(6))) > 0 Then strAddress = strAddress & vbCrLf & CStr(drdAddress.Item(6))
                Loop
                drdAddress.Close()
            End Using

            txtCustomerInfo.Text = strAddress
            txtCustomerInfo.ReadOnly = True

            ' Selects strDefaultSalesPerson, which RetrieveCustomerSettings set, but only when the
            ' customer has a salesperson row. Otherwise the current selection is kept.
            If blnARDefSP = False Then
                Dim dtcCustSPs As New SqlCommand("SELECT strSalesName FROM tblCustomerSales (NOLOCK) WHERE strCustName = @SQCustID", cn)
                dtcCustSPs.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
                Using drdCustSPs As SqlDataReader = dtcCustSPs.ExecuteReader
                    If drdCustSPs.HasRows Then
                        drdCustSPs.Read()
                        cboSalesPerson.SelectedIndex = cboSalesPerson.FindStringExact(strDefaultSalesPerson)
                    End If
                    drdCustSPs.Close()
                End Using
            Else
                ' With the user default in force, an empty default clears the salesperson
                ' selection instead of searching for it.
                If PL_oCurrentUser.ARDefaultSalesPerson.Length > 0 Then
                    cboSalesPerson.SelectedIndex = cboSalesPerson.FindStringExact(strDefaultSalesPerson)
                Else
                    cboSalesPerson.SelectedIndex = -1
                End If
            End If
        Catch ex As Exception
            ' Clearing the customer number makes RetrieveCustomerLocations skip the database if it
            ' is called later.
            txtCustNumber.Clear()
            txtCustomerInfo.Clear()
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        RetrieveCustomerLocations()
        ' Index 1 is the first real location in name order; with none, the "<< Default >>" row at
        ' index 0 is chosen.
        If cboDelLocations.Items.Count > 1 Then
            cboDelLocations.SelectedIndex = 1
        Else
            cboDelLocations.SelectedIndex = 0
        End If
        cboDelLocations.Enabled = True

        ' The delivery method is editable only for users allowed to change it.
        cboDelMethods.Enabled = PL_oCurrentUser.AREditDeliveryMethod
    End Sub

    ''' <summary>
    ''' Builds a two-column table for the delivery location combo. Its first row is "&lt;&lt;
    ''' Default &gt;&gt;" with a DBNull value, so index 0 always means no specific location.
    ''' </summary>
    Private Sub RetrieveCustomerLocations()
        Dim dt As DataTable

        ' The data source is removed before Items.Clear, because WinForms does not allow changing
        ' Items on a bound combo.
        cboDelLocations.DataSource = Nothing
        cboDelLocations.Items.Clear()
        cboDelLocations.DisplayMember = "Text"
        cboDelLocations.ValueMember = "Value"

        dt = New DataTable()
        dt.Columns.Add("Text", GetType(String))
        dt.Columns.Add("Value", GetType(String))

        dt.Rows.Add("<< Default >>", DBNull.Value)

        ' Without a customer the combo still gets the default row.
        If Len(txtCustNumber.Text) = 0 Then
            cboDelLocations.DataSource = dt
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim dtcCategories As New SqlCommand("SELECT strLocName, strNumber FROM tblCustomerLoc (NOLOCK) WHERE strCustName = @SQCustID ORDER BY strLocName", cn)
            dtcCategories.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)

            Using drdCategories As SqlDataReader = dtcCategories.ExecuteReader()
                While drdCategories.Read()
                    ' The location name is shown and strNumber becomes the selected value.
                    dt.Rows.Add(drdCategories(0), drdCategories(1))
                End While
                drdCategories.Close()
            End Using

            cboDelLocations.DataSource = dt
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            cboDelLocations.Items.Clear()
            ' On failure, every row except the default is dropped, so the combo still offers "<<
            ' Default >>".
            While dt.Rows.Count > 1
                dt.Rows.RemoveAt(1)
            End While
            cboDelLocations.DataSource = dt
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Restores the global date bounds. Only the minimum of dtpReqDate is reset, and its maximum is
    ''' left as it was.
    ''' </summary>
    Private Sub ResetDateCombo()
        dtpDocDate.MinDate = PL_MinDate
        dtpDocDate.MaxDate = PL_MaxDate
        dtpReqDate.MinDate = PL_MinDate
    End Sub

    'Procedure to apply contract pricing to the Sales Quote
    Friend Sub CalcContractPricing()
        ' These guards exit when totals are suppressed, a discount line is in progress, or there
        ' are no contract rules. The first pass then stores each line's price in column 44 and
        ' sums them; the second pass prices each part against that sum.
        If blnDontCalcTotals Then Exit Sub
        If blnDiscountLine Then Exit Sub
        If oContractPricing.Count = 0 Then Exit Sub

        Dim decTotal As Decimal = 0

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Iterate through all lines in the Sales Quote
            For intCount As Integer = 1 To flxSales.Rows.Count - 1
                ' Rows with no part in column 1 are skipped in both passes.
                If flxSales(intCount, 1) Is Nothing Then Continue For

                Dim decLineTotal As Decimal = 0
                Dim decNewPrice As Decimal = 0

                ' Quantity in column 4 times the price in column 8, rounded to two places.
                ' Example: 3 × 12.50 = 37.50.
                decLineTotal = System.Math.Round(CDec(flxSales(intCount, 4)) * CDec(flxSales(intCount, 8)), 2)
                decNewPrice = decLineTotal

                ' Tax is worked out only when tax codes are set up and column 36 is not set for
                ' the row.
                If (Not oTaxCodes.TaxNotSetup) And (Not CBool(flxSales(intCount, 36))) Then
                    Dim oTaxExemptions As New clTaxExemptions
                    ' Part exemptions are queried for each line and combined with the customer's
                    ' exemptions in clTaxLine.
                    Dim dtcPartEx As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    dtcPartEx.Parameters.AddWithValue("@SQPart", CStr(flxSales(intCount, 1)))

                    Using drdPartEx As SqlDataReader = dtcPartEx.ExecuteReader
                        Do While drdPartEx.Read = True
                            oTaxExemptions.Add(CStr(drdPartEx(0)))
                        Loop

                        drdPartEx.Close()
                    End Using

                    Dim oTax As New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxExemptions)
                    oTax.InputTaxCode = CStr(flxSales(intCount, 10))
                    oTax.InputLineAmount = decLineTotal
                    ' For a valid line, decLineTotal becomes the amount without tax. Example:
                    ' ReturnTotal 115 and ReturnTotalTax 15 leave 100.
                    If (Not oTax.LineNotValid) Then decLineTotal = oTax.ReturnTotal() - oTax.ReturnTotalTax()

                    ' Without ApplyTaxExcl the total with tax counts, so the example gives 115.
                    ' With it, a tax-included line counts net (100), and other lines keep the
                    ' amount from column 4 × column 8.
                    If (Not oContractPricing.ApplyTaxExcl) Then
                        If oTax.ReturnTaxIncluded Then
                            If (Not oTax.LineNotValid) Then decNewPrice = oTax.ReturnTotal()
                        Else
                            decNewPrice = oTax.ReturnTotal()
                        End If
                    Else
                        If oTax.ReturnTaxIncluded Then
                            If (Not oTax.LineNotValid) Then decNewPrice = decLineTotal
                        End If
                    End If
                End If

                ' Column 44 keeps each line's share of the total passed to contract pricing.
                flxSales(intCount, 44) = decNewPrice
                decTotal += decNewPrice
            Next

            For intCount As Integer = 1 To flxSales.Rows.Count - 1
                If flxSales(intCount, 1) Is Nothing Then Continue For

                Dim decCPrice As Decimal

                ' Every line is priced against the same total of all lines, so adding a line can
                ' reprice the others.
                decCPrice = oContractPricing.ApplyContractPricing(CStr(flxSales(intCount, 1)), decTotal)

                If decCPrice > 0 Then
                    ' A row flagged in column 42 whose column 8 no longer equals the last applied
                    ' price in column 43 is left alone.
                    If CBool(flxSales(intCount, 42)) And (CDec(flxSales(intCount, 8)) <> CDec(flxSales(intCount, 43))) Then Continue For
                    ' Column 41 marks the row as contract priced, and column 43 remembers the
                    ' applied price for the check above. FlxAfterEdit then reruns the edit
                    ' handling for column 9.
                    flxSales(intCount, 41) = True
                    flxSales(intCount, 9) = decCPrice
                    flxSales(intCount, 43) = decCPrice
                    FlxAfterEdit(9, intCount, False)
                    Continue For
                Else
                    ' Without a contract price, column 9 comes from the discount matrix for the
                    ' customer's category and the part's category. The first row is used, and no
                    ' match gives 0.
                    Dim dtcDiscounts As New SqlCommand("SELECT decDiscount FROM tblDiscountMatrix INNER JOIN tblCustomers ON tblDiscountMatrix.strCustCategory = tblCustomers.strCustCategory INNER JOIN tblInv ON tblDiscountMatrix.strInvCategory = tblInv.strCategory WHERE tblCustomers.strCustName = @SQstrCustName AND tblInv.strPartNumber = @SQstrPartNumber", cn)
                    dtcDiscounts.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                    dtcDiscounts.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(intCount, 1)))

                    Using drdDiscounts As SqlDataReader = dtcDiscounts.ExecuteReader
                        If drdDiscounts.HasRows = True Then
                            drdDiscounts.Read()
                            flxSales(intCount, 9) = CDec(drdDiscounts.Item(0))
                        Else
                            flxSales(intCount, 9) = 0D
                        End If

                        drdDiscounts.Close()
                    End Using

                    ' The row is marked as not contract priced, and its column 9 value is recorded
                    ' in column 43.
                    flxSales(intCount, 41) = False
                    flxSales(intCount, 43) = flxSales(intCount, 9)
                    FlxAfterEdit(9, intCount, False)
                End If
            Next
        Catch ex As Exception
            ' An error stops the loop; rows already updated keep their new values.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The state is tested as a number, so the connection is closed whenever it is not
                ' Closed, and any error from Close is ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
