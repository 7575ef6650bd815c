Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales

    ' These members work as the same members of the sales quote form (frmSalesQuote) do, and this
    ' form's other parts call them the same way.

    ''' <summary>
    ''' The form's setup: the company's sales options from tblCoOpts (as the sales invoice view reads
    ''' them), the sales tender types in the payment combo (as the contract billing invoices fill
    ''' theirs), the optional fields, the sales tax codes, then a new document.
    ''' </summary>
    Private Sub LoadTheForm()
        ' The document pickers' period, as the delivery advice and quote forms start theirs.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds
        ' The record and customer names in the captions, as the delivery advice's load puts them.
        btnRecord.Text = mSystemVariables.PL_NameRecord
        mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(mSystemVariables.PL_NameRecord.StartsWith("R"), "&" & mSystemVariables.PL_NameRecord, mSystemVariables.PL_NameRecord))
        lblCust.Text = mSystemVariables.PL_NameCustomer & ":"
        mnuNavPrevious.Text = "&Previous Document (" & mSystemVariables.PL_NameCustomer & ")"
        mnuNavNext.Text = "&Next Document (" & mSystemVariables.PL_NameCustomer & ")"
        mnuChangeCust.Text = mnuChangeCust.Text.Replace("#Cust#", mSystemVariables.PL_NameCustomer)
        mnuFileEditChangeCust.Text = mnuFileEditChangeCust.Text.Replace("#Cust#", mSystemVariables.PL_NameCustomer)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sSQL As String = "SELECT strAutoINV, strAutoSO, strAutoQU, intReqRec, butAutoSMSQu, strAutoSMSQu, bitAutoSMSSO, strAutoSMSSO, bitAutoSMSInv, strAutoSMSInv, bitInvRec,"
            sSQL += " intRefChk, intRefReq, bitPCSales, bitInvSessOnly, intProcessDocs, bitCreditRequestActive, intCNReasonReq, intSalesPersonReq, intRDepartmentReq, bitARSplitPmtOnCOD,"
            sSQL += " bitBlockOrigInvReprint, bitARAutoPrintInv, bitARClearDocs, bitARAllowProcessTotal, bitProjSales, intBlockOnOverdueINV, bitPCAllocPerc, bitARIncludeOpenOrdersInCreditLimit, bitARSalesPersonLevel,"
            sSQL += " intGPCalcInvLevel, intGPCalcLPP, intOverCreditLimit, intBlockOnOverdueORD, bitBlockOnOverdueORDConvert, bitOverCreditLimitConvert, decCreditBlockSILimit, decCreditBlockSOLimit,"
            sSQL += " bitWHAutoAssignPT, bitAutoInvokeDA, blnARRequestVAT, decARMinValueForVAT, intSOUnavailable, bitActivateProcessingDocument, intBlockOverCreditLimitINV, decBlockOverCreditLimitINV, decBlockOverCreditLimitSO,"
            sSQL += " bitARDefSP, bitARReceiptsOnSalesOrder, intARConfirmDelDtOnSaleDoc"
            sSQL += " FROM tblCoOpts"
            Using drCS As SqlDataReader = New SqlCommand(sSQL, cn).ExecuteReader
                While drCS.Read
                    strAutoInv = drCS(0)
                    strAutoSO = drCS(1)
                    strAutoQu = drCS(2)
                    intReqDays = drCS(3)
                    blnAutoSMSQuote = drCS(4)
                    strAutoSMSQuote = drCS(5)
                    blnAutoSMSSO = drCS(6)
                    strAutoSMSSO = drCS(7)
                    blnAutoSMSInv = drCS(8)
                    strAutoSMSInv = drCS(9)
                    blnReceiptsEnabled = drCS(10)
                    ReferenceCheckEnforced = drCS(11)
                    ReferenceNumberRequired = drCS(12)
                    blnAutoCenters = drCS(13)
                    blnLockToSessionDate = drCS(14)
                    ReferenceProcessDocsSales = drCS(15)
                    blnCreditRequestActive = drCS(16)
                    ReferenceCNReasonRequired = drCS(17)
                    SalesPersonRequired = drCS(18)
                    DepartmentRequired = drCS(19)
                    blnAutoInvokeSplitPmt = drCS(20)
                    blnBlockOrigInvReprint = drCS(21)
                    blnAutoPrintInv = drCS(22)
                    blnARClearDocs = drCS(23)
                    blnARAllowProcessTotal = drCS(24)
                    blnAutoProjects = drCS(25)
                    intBlockOnOverdueINV = drCS(26)
                    blnCenterAllocPerc = drCS(27)
                    blnIncludeOpenOrdersInCL = drCS(28)
                    blnSPLineLevel = drCS(29)
                    GPCalcInvLevel = drCS(30)
                    GPCalcLPP = drCS(31)
                    OverCreditLimit = drCS(32)
                    BlockOnOverdueORD = drCS(33)
                    blnBlockOnOverdueORDConvert = drCS(34)
                    blnOverCreditLimitConvert = drCS(35)
                    decCreditBlockSILimit = drCS(36)
                    decCreditBlockSOLimit = drCS(37)
                    blnWHAutoAssignPT = drCS(38)
                    blnAutoInvokeDA = drCS(39)
                    blnRequestVAT = Convert.ToBoolean(drCS(40))
                    decMinValueForVAT = Convert.ToDecimal(drCS(41))
                    SOUnavailableOnHand = drCS(42)
                    blnActivateProcessingDoc = drCS(43)
                    intBlockOverCreditLimitINV = drCS(44)
                    decBlockOverCreditLimitINV = drCS(45)
                    decBlockOverCreditLimitSO = drCS(46)
                    blnARDefSP = drCS(47)
                    blnAllowReceiptOnSalesOrder = CBool(drCS(48))
                    ' The delivery-day check's setting, as the delivery advice form reads it.
                    ConfirmDeliveryDateOnSaleDocumentRequired = CType(drCS(49), mEnums.PL_ARConfirmDeliveryDateOnSale)
                End While
                drCS.Close()
            End Using

            ' The sales tenders; the account tender is the one the split payment and on-account
            ' defaults pick.
            Dim strTempTender As String = cboPayment.Text
            cboPayment.Items.Clear()
            Dim cmdTender As New SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 AND bitSalesInvoice = 1 ORDER BY intDisplayOrder, strName", cn)
            Using rdrTender As SqlDataReader = cmdTender.ExecuteReader
                While rdrTender.Read
                    cboPayment.Items.Add(CType(rdrTender(0), String))
                    If CBool(rdrTender(1)) Then strOnAccount = CType(rdrTender(0), String)
                End While
                rdrTender.Close()
            End Using
            If cboPayment.Items.Count > 0 Then cboPayment.SelectedIndex = 0
            If strTempTender.Length > 0 Then cboPayment.SelectedItem = strTempTender

            ' The departments as "intDept strDesc" after item 0 (no department): the customer's and
            ' a loaded document's department are matched on the first four characters.
            cboDepartment.Items.Clear()
            cboDepartment.Items.Add("")
            Using rdrDept As SqlDataReader = New SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn).ExecuteReader
                While rdrDept.Read
                    cboDepartment.Items.Add(CType(rdrDept(0), String) & " " & CType(rdrDept(1), String))
                End While
            End Using

            ' The optional document fields' captions and whether each is required (tblOptFields), as
            ' the contract billing invoices read them: fields 1 to 12 are combos, 13 and 14 dates.
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            Using rdrOpt As SqlDataReader = New SqlCommand("SELECT strRecDoc1, strRecDoc2, strRecDoc3, strRecDoc4, strRecDoc5, strRecDoc6, strRecDoc7, strRecDoc8, strRecDoc9, strRecDoc10, strRecDoc11, strRecDoc12, strRecDoc13, strRecDoc14, bitRecDoc1, bitRecDoc2, bitRecDoc3, bitRecDoc4, bitRecDoc5, bitRecDoc6, bitRecDoc7, bitRecDoc8, bitRecDoc9, bitRecDoc10, bitRecDoc11, bitRecDoc12, bitRecDoc13, bitRecDoc14 FROM tblOptFields", cn).ExecuteReader
                While rdrOpt.Read
                    For intField As Integer = 1 To 14
                        If Len(rdrOpt(intField - 1).ToString()) > 0 Then
                            Controls.Find("lblField" & intField, True)(0).Text = CStr(rdrOpt(intField - 1)) & ":"
                            dicMandatoryFields.Add(If(intField > 12, "dtpField", "cboField") & intField, CBool(rdrOpt(intField + 13)))
                        End If
                    Next
                End While
            End Using

            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)
            DefaultOptions = New Global.Palladium.DataAccess.Repository.CommonAccessDB().GetDefaultNotesForVB()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' The window's title names the document; ClearForm shows it in capitals as the document type.
        Text = If(TransactionType = SalesType.SalesOrder, "Sales Order", If(TransactionType = SalesType.Quote, "Quote", If(TransactionType = SalesType.CreditRequest, "Credit Request", If(TransactionType = SalesType.CreditNote, "Credit Note", "Invoice"))))
        ' A new document, as the delivery advice form ends its load: the next number and an empty grid.
        ClearForm(True, True)
    End Sub

    Private Sub LockDownAfterRecord()

        ' Setting this flag means a later ClearForm skips the discard prompt.
        blnPosted = True
        cmdCustLookup.Enabled = False
        cboDelLocations.Enabled = False

        cboField1.Enabled = False
        cboField2.Enabled = False
        cboField3.Enabled = False
        cboField4.Enabled = False
        cboField5.Enabled = False
        cboField6.Enabled = False
        cboField7.Enabled = False
        cboField8.Enabled = False
        cboField9.Enabled = False
        cboField10.Enabled = False
        cboField11.Enabled = False
        cboField12.Enabled = False

        cboTerms.Enabled = False
        cboDepartment.Enabled = False
        nudExchange.Enabled = False
        cmdExchange.Enabled = False
        cboSalesPerson.Enabled = False
        cboStatusType.Enabled = False
        txtAddInfo.ReadOnly = True
        txtShipTo.ReadOnly = True
        txtCustomerInfo.ReadOnly = True

        dtpDocDate.Enabled = False
        dtpReqDate.Enabled = False
        txtReference.ReadOnly = True

        ' Editing and deleting rows are blocked so the recorded lines cannot change.
        flxSales.AllowEditing = False
        flxSales.AllowDelete = False
        nudDiscountPerc.Enabled = False

        txtNotes.ReadOnly = True

        cboDelMethods.Enabled = False

        ' This flag stays True until ClearForm sets it back to False.
        blnDontCalcTotals = True

        btnAdjust.Enabled = True
        btnCRM.Enabled = True
        btnRecord.Enabled = False
        btnSave.Enabled = True
        btnCheckContainers.Enabled = False
        btnUpsellItem.Enabled = False

        tsbHistory.Enabled = False


    End Sub

    Private Sub GetCustomerDescription()


        ' An empty customer number skips the query and leaves strCustomerName unchanged.
        If Len(txtCustNumber.Text) = 0 Then
            Exit Sub
        End If

        Try


            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlCommand As New SqlCommand
            Dim strSQL As String

            Dim CustomerQueryValue As String

            sqlCommand.Connection = cn


            strSQL = "select strCustDesc " _
            & "from tblCustomers where strCustName = @SQstrName"


            sqlCommand.CommandText = strSQL
            sqlCommand.Parameters.AddWithValue("@SQstrName", txtCustNumber.Text)

            Using sdr As SqlDataReader = sqlCommand.ExecuteReader

                ' With several matching rows the last one wins; with none, strCustomerName keeps
                ' its earlier value.
                While sdr.Read

                    CustomerQueryValue = CStr(sdr.Item(0))
                    strCustomerName = CustomerQueryValue

                End While


                sdr.Close()


            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally


            Try

                ' ConnectionState.Closed is 0, so any other state counts as True and the
                ' connection is closed here, even if it was already open before this call.
                If cn.State Then
                    cn.Close()
                End If

            Catch
            End Try

        End Try

    End Sub
    ''' <summary>
    ''' The exchange rate of the customer's currency on the document date: 1 for the home currency,
    ''' else the latest rate in tblCurrencyExc dated on or before it (written after the sales
    ''' invoice view's own). With no currency or no rate the rate box is left as it was.
    ''' </summary>
    Private Sub LoadExchangeRate()
        If Len(strCustCurrencyCode) = 0 Then Exit Sub
        If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
            nudExchange.Value = 1D
            Exit Sub
        End If
        Dim blnOpened As Boolean = False
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
                blnOpened = True
            End If
            Dim SQLCommand As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", mSystemVariables.cn)
            SQLCommand.Parameters.AddWithValue("@SQCurrency", strCustCurrencyCode)
            SQLCommand.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)
            Dim objRate As Object = SQLCommand.ExecuteScalar()
            If objRate IsNot Nothing AndAlso Not IsDBNull(objRate) Then nudExchange.Value = CDec(objRate)
        Catch ex As Exception
        Finally
            If blnOpened Then
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Whether the chosen payment type (cboPayment) is an account tender (tblTenderTypes.bitAccount),
    ''' as the contract billing invoices read it: blnOnAccount. An unknown tender leaves it False.
    ''' The tender's own ledger account (tblTenderTypes.intGLNumber, empty when it has none) is the
    ''' account its receipt goes to (txtAcctNumber).
    ''' </summary>
    Friend Sub GetPaymentMethodDetails()
        Dim blnCloseCN As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseCN = True
            End If
            blnOnAccount = False
            Dim cmdTT As New SqlCommand("SELECT bitAccount FROM tblTenderTypes WHERE strName = @SQstrName", cn)
            cmdTT.Parameters.AddWithValue("@SQstrName", cboPayment.Text)
            Dim objAccount As Object = cmdTT.ExecuteScalar()
            If objAccount IsNot Nothing AndAlso Not IsDBNull(objAccount) Then blnOnAccount = CBool(objAccount)
            cmdTT.CommandText = "SELECT ISNULL(intGLNumber, '') FROM tblTenderTypes WHERE strName = @SQstrName"
            txtAcctNumber.Text = CStr(cmdTT.ExecuteScalar())
        Catch
        Finally
            Try
                If blnCloseCN AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Selects the customer's own payment type (tblCustomers.strTenderType) in cboPayment, as choosing
    ''' the customer does. An unknown customer keeps the tender type already held.
    ''' </summary>
    Private Sub FetchPaymentTerms(ByVal strCustNumber As String)
        Dim blnCloseCN As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseCN = True
            End If
            Dim cmdTender As New SqlCommand("SELECT strTenderType FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustID", cn)
            cmdTender.Parameters.AddWithValue("@SQCustID", strCustNumber)
            Dim objTender As Object = cmdTender.ExecuteScalar()
            If objTender IsNot Nothing AndAlso Not IsDBNull(objTender) Then strCustomerDefaultTenderType = CStr(objTender)
        Finally
            Try
                If blnCloseCN AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        cboPayment.SelectedIndex = cboPayment.FindStringExact(strCustomerDefaultTenderType)
    End Sub

    ''' <summary>
    ''' Written after the delivery advice's own: False, after showing the error, when an adjusted
    ''' serial/lot line (column 43) holds a serial number that has moved on since.
    ''' </summary>
    Private Function AllowSerialLotRowChange(ByVal intRow As Integer) As Boolean
        If CBool(flxSales(intRow, 43)) = False Then Return True
        If blnAdjusting = False Then Return True
        Try
            Dim oSerialNumbers As clSerialNumbers = DirectCast(flxSales.Rows(intRow).UserData, clSerialNumbers)
            If oSerialNumbers IsNot Nothing Then
                For intScan As Integer = 1 To oSerialNumbers.Count
                    If oSerialNumbers(intScan - 1).SerialLotType = 0 And oSerialNumbers(intScan - 1).LastDoc.Length > 0 Then
                        Throw New InvalidUserOperationException("Can't Change Serial Item that Contain Subsequent Movement.")
                    End If
                Next intScan
            End If
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Whether a bin row belongs to the line's location: the bin picker is offered that location's bins.
    ''' </summary>
    Private Function CheckIfLocationBinMatched(ByVal oBin As Global.Palladium.DAL.InvBinExt, ByVal strLoc As String) As Boolean
        Return oBin.strLocName = strLoc
    End Function

    ''' <summary>
    ''' Contract pricing on the whole document, written after the sales quote's own on this form's
    ''' columns: each item line's amount on the contract's basis (tax included unless the contract
    ''' prices tax exclusive) goes to ContPriceTotal and adds up to the document total the contract
    ''' reads; then each line takes the contract discount for that total (ContPriceDefault set,
    ''' ContPriceValue the discount) or else its discount matrix entry, unless the user has overridden
    ''' the contract discount (ContPriceOverride). Tax discount lines are left out of the tax. The callers
    ''' pass whether they switched the document into adjust mode; the repricing is the same either way.
    ''' </summary>
    Private Sub CalcContractPricing(Optional ByVal blnAdjusted As Boolean = False)
        If blnDontCalcTotals Then Exit Sub
        If blnDiscountLine Then Exit Sub
        If oContractPricing Is Nothing OrElse oContractPricing.Count = 0 Then Exit Sub

        Dim decTotal As Decimal = 0

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            For intCount As Integer = 1 To flxSales.Rows.Count - 1
                If flxSales(intCount, COL_PARTNO) Is Nothing Then Continue For

                Dim decLineTotal As Decimal = System.Math.Round(CDec(flxSales(intCount, COL_QTY)) * CDec(flxSales(intCount, COL_SEL_PRICE)), 2)
                Dim decNewPrice As Decimal = decLineTotal

                If (Not oTaxCodes.TaxNotSetup) And (Not CBool(flxSales(intCount, SalesGridCols.DiscountTax))) Then
                    Dim oTaxExemptions As New clTaxExemptions
                    Dim dtcPartEx As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    dtcPartEx.Parameters.AddWithValue("@SQPart", CStr(flxSales(intCount, COL_PARTNO)))
                    Using drdPartEx As SqlDataReader = dtcPartEx.ExecuteReader
                        Do While drdPartEx.Read = True
                            oTaxExemptions.Add(CStr(drdPartEx(0)))
                        Loop
                        drdPartEx.Close()
                    End Using

                    Dim oTax As New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxExemptions)
                    oTax.InputTaxCode = CStr(flxSales(intCount, COL_TAX_CODE))
                    oTax.InputLineAmount = decLineTotal
                    If (Not oTax.LineNotValid) Then decLineTotal = oTax.ReturnTotal() - oTax.ReturnTotalTax()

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

                flxSales(intCount, SalesGridCols.ContPriceTotal) = decNewPrice
                decTotal += decNewPrice
            Next

            For intCount As Integer = 1 To flxSales.Rows.Count - 1
                If flxSales(intCount, COL_PARTNO) Is Nothing Then Continue For

                Dim decCPrice As Decimal = oContractPricing.ApplyContractPricing(CStr(flxSales(intCount, COL_PARTNO)), decTotal)

                If decCPrice > 0 Then
                    If CBool(flxSales(intCount, SalesGridCols.ContPriceOverride)) And (CDec(flxSales(intCount, COL_DISC_PERC)) <> CDec(flxSales(intCount, SalesGridCols.ContPriceValue))) Then Continue For
                    flxSales(intCount, SalesGridCols.ContPriceDefault) = True
                    flxSales(intCount, COL_DISC_PERC) = decCPrice
                    flxSales(intCount, SalesGridCols.ContPriceValue) = decCPrice
                    FlxAfterEdit(COL_DISC_PERC, intCount, blnBypassContractPricing:=True)
                Else
                    Dim dtcDiscounts As New SqlCommand("SELECT decDiscount FROM tblDiscountMatrix INNER JOIN tblCustomers ON tblDiscountMatrix.strCustCategory = tblCustomers.strCustCategory INNER JOIN tblInv ON tblDiscountMatrix.strInvCategory = tblInv.strCategory WHERE tblCustomers.strCustName = @SQstrCustName AND tblInv.strPartNumber = @SQstrPartNumber", cn)
                    dtcDiscounts.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                    dtcDiscounts.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(intCount, COL_PARTNO)))
                    Using drdDiscounts As SqlDataReader = dtcDiscounts.ExecuteReader
                        If drdDiscounts.HasRows = True Then
                            drdDiscounts.Read()
                            flxSales(intCount, COL_DISC_PERC) = CDec(drdDiscounts.Item(0))
                        Else
                            flxSales(intCount, COL_DISC_PERC) = 0D
                        End If
                        drdDiscounts.Close()
                    End Using

                    flxSales(intCount, SalesGridCols.ContPriceDefault) = False
                    flxSales(intCount, SalesGridCols.ContPriceValue) = flxSales(intCount, COL_DISC_PERC)
                    FlxAfterEdit(COL_DISC_PERC, intCount, blnBypassContractPricing:=True)
                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The revisions kept of a document (tblInvoiceDocREV, as frmSales.5 records them), oldest first.
    ''' </summary>
    Private Function GetRevisionNumber(ByVal strDocNumber As String) As List(Of String)
        Dim lstRevisions As New List(Of String)
        Dim blnCloseCN As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseCN = True
            End If
            Dim cmdRev As New SqlCommand("SELECT intRevisionNumber FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocNumber AND intRevisionNumber IS NOT NULL ORDER BY intRevisionNumber", cn)
            cmdRev.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
            Using drRev As SqlDataReader = cmdRev.ExecuteReader
                Do While drRev.Read
                    lstRevisions.Add(CStr(drRev(0)))
                Loop
            End Using
        Finally
            Try
                If blnCloseCN AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        Return lstRevisions
    End Function

    ''' <summary>
    ''' The bin searches of a line's issue location, as the credit note's own in frmSales.51: first a
    ''' bin the user may use at that location with stock available, then any bin the user may use there.
    ''' </summary>
    Private Function LocationFilter(ByVal oBin As Global.Palladium.DAL.InvBinExt, ByVal strLoc As String) As Boolean
        Return LocationNameFilter(oBin, strLoc) AndAlso oBin.decAvail > 0
    End Function

    Private Function LocationNameFilter(ByVal oBin As Global.Palladium.DAL.InvBinExt, ByVal strLoc As String) As Boolean
        Return oBin.HasAccess.HasValue AndAlso oBin.HasAccess.Value = True AndAlso strLoc.Equals(oBin.strLocName)
    End Function

    ''' <summary>
    ''' The customer's contract pricing and trade discount matrix at the document date, as the sales
    ''' quote loads its own; on failure the previous rules stay.
    ''' </summary>
    Private Sub LoadContractPricing()
        Try
            oContractPricing = New clContractPricing(strContractPricing, dtpDocDate.Value)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub LoadTradeDiscountMatrixTypes()
        Try
            oTradeDiscounts = New clTradeDiscounts(strMatrixType, dtpDocDate.Value)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The twelve optional fields' suggestions (tblAutoComplete, Sales module), as the delivery
    ''' advice loads and saves its own.
    ''' </summary>
    Private Function OptionalFieldCombos() As ComboBox()
        Return New ComboBox() {cboField1, cboField2, cboField3, cboField4, cboField5, cboField6, cboField7, cboField8, cboField9, cboField10, cboField11, cboField12}
    End Function

    Private Sub LoadOptionalFieldsAutoComplete()
        Dim blnOpen As Boolean = False
        Dim cboFields() As ComboBox = OptionalFieldCombos()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnOpen = True
            End If
            For Each cboField As ComboBox In cboFields
                cboField.Items.Clear()
                cboField.ResetText()
            Next
            Dim cmd As New SqlCommand("SELECT intField, strValue FROM tblAutoComplete WHERE intModule = @SQModule ORDER BY strValue", cn)
            cmd.Parameters.AddWithValue("@SQModule", Settings.mEntEnums.PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
            Using drData As SqlDataReader = cmd.ExecuteReader
                While drData.Read
                    Dim intField As Integer = CInt(drData(0))
                    If intField >= 1 AndAlso intField <= cboFields.Length Then cboFields(intField - 1).Items.Add(CStr(drData(1)))
                End While
            End Using
        Catch exp As Exception
            ErrorDialog.Show(exp, Me)
        Finally
            If blnOpen Then
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

    Private Sub SaveOptionalFieldsAutoComplete(Optional ByVal ACTIVETRANS As SqlTransaction = Nothing)
        Dim blnConnClosed As Boolean = False
        Dim cboFields() As ComboBox = OptionalFieldCombos()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnConnClosed = True
            End If
            Dim cmd As New SqlCommand("INSERT INTO tblAutoComplete(intField, strValue, intModule) VALUES (@SQintField,@SQstrValue,@SQintModule)", cn)
            If ACTIVETRANS IsNot Nothing Then cmd.Transaction = ACTIVETRANS
            For intField As Integer = 1 To cboFields.Length
                Dim cboField As ComboBox = cboFields(intField - 1)
                ' A new, non-blank value only; one already stored (duplicate key) is skipped.
                If Len(Trim(cboField.Text)) > 0 And cboField.FindStringExact(cboField.Text) = -1 Then
                    Try
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQintField", intField).SqlDbType = SqlDbType.TinyInt
                        cmd.Parameters.AddWithValue("@SQstrValue", cboField.Text).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQintModule", Settings.mEntEnums.PL_AutoCompleteModule.Sales).SqlDbType = SqlDbType.TinyInt
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlException When ex.Number = 2627
                    End Try
                End If
            Next
        Finally
            If blnConnClosed Then
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Before a posted document's profit centre allocations change, as the journal entry and stock
    ''' count forms check theirs: allocations on accounts that no longer allow centres are listed and,
    ''' when the user agrees, all the document's journal allocations are removed (True); False when the
    ''' user declines or on an error. Documents older than last year pass unchecked.
    ''' </summary>
    Private Function AllowProfitCenterAlloc(ByVal DocumentNumber As String) As Boolean
        Dim SQL As SqlCommand
        Dim SQLTRN As SqlTransaction = Nothing
        Dim lngJournalID As Long = 0
        Dim dteDate As Date
        Dim strList As String = ""
        Dim bitIsCurrentYear As Boolean
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            SQLTRN = cn.BeginTransaction

            SQL = New SqlCommand("SELECT lngJourID, dteJournalDate FROM tblInvoiceDoc WHERE strInvDocID = @SQDocID", cn, SQLTRN)
            SQL.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            Using dataReader As SqlDataReader = SQL.ExecuteReader
                While dataReader.Read
                    lngJournalID = CLng(dataReader.Item(0))
                    dteDate = CDate(dataReader.Item(1))
                End While
                dataReader.Close()
            End Using

            If dteDate >= mSysVariables.dteCurrentYearBegan Then
                bitIsCurrentYear = True
            ElseIf dteDate >= mSysVariables.dteLYStarted Then
                bitIsCurrentYear = False
            Else
                Return True
            End If

            If bitIsCurrentYear Then
                SQL = New SqlCommand("SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEnt as c INNER JOIN tblJournalEnt as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 0 AND intAccType <> 3))", cn, SQLTRN)
            Else
                SQL = New SqlCommand("SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEntLY as c INNER JOIN tblJournalEntLY as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 0 AND intAccType <> 3))", cn, SQLTRN)
            End If
            SQL.Parameters.AddWithValue("@SQJournal", lngJournalID)
            Using dataReader As SqlDataReader = SQL.ExecuteReader
                While dataReader.Read
                    strList = strList & CStr(dataReader.Item(0)) & " - " & CStr(dataReader.Item(1)) & vbCrLf
                End While
                dataReader.Close()
            End Using

            If strList.Length = 0 Then Return True
            If MessageBox.Show("Profit Center Allocations have been Deactivated for the following Accounts. If you proceed, all Profit Center Allocations will be removed from the Transaction, and need to be reassigned." & vbNewLine & vbNewLine & strList, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then Return False

            If bitIsCurrentYear Then
                SQL = New SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, SQLTRN)
            Else
                SQL = New SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn, SQLTRN)
            End If
            SQL.Parameters.AddWithValue("@SQJournal", lngJournalID)
            SQL.ExecuteNonQuery()
            SQLTRN.Commit()
            Return True
        Catch ex As Exception
            Try
                If SQLTRN IsNot Nothing Then SQLTRN.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' The customer button: the picked customer (any currency) becomes the document's, after its TPIN
    ''' check, and is set up as ChangeCustomer sets a new one (SetCustomer, GetCustomerDescription).
    ''' </summary>
    Private Sub cmdCustLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCustLookup.Click
        Using frmCPicker As New frmCustomerPickerNew(True, "", False, "", "", Nothing, False, Nothing)
            If frmCPicker.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If Not CheckCustomerTPIN(frmCPicker.strCustNumberPicked) Then Exit Sub
            txtCustNumber.Text = frmCPicker.strCustNumberPicked
        End Using
        blnShowOverdueMessage = True
        SetCustomer(False, False, False)
        GetCustomerDescription()
    End Sub

    ''' <summary>
    ''' The grid menu's Delete Row: the selected line goes as a Delete key press takes it, through the
    ''' grid's own before/after delete handlers (serial check, bins, totals, row numbers).
    ''' </summary>
    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteRowToolStripMenuItem.Click
        If Not flxSales.AllowEditing OrElse flxSales.Row < 1 Then Exit Sub
        Dim args As New C1.Win.C1FlexGrid.RowColEventArgs(flxSales.Row, flxSales.Col)
        flxSales_BeforeDeleteRow(flxSales, args)
        If args.Cancel Then Exit Sub
        flxSales.Rows.Remove(args.Row)
        flxSales_AfterDeleteRow(flxSales, args)
    End Sub

    ''' <summary>
    ''' The stock figures of a line's item at its warehouse (columns 1 and 3) in lblWHInfo, as the
    ''' purchase form shows them; this form has no cost boxes. Nothing when the line has no warehouse.
    ''' </summary>
    Private Sub GetWarehouseDetails(intRow As Integer)
        If flxSales(intRow, 3) IsNot Nothing AndAlso CStr(flxSales(intRow, 3)).Length <> 0 Then
            ' ConnectionClosed records whether this method opened the shared connection. The
            ' Finally block closes the connection only in that case, so a connection the caller
            ' already had open stays open.
            Dim ConnectionClosed As Boolean = True
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                Else
                    ConnectionClosed = False
                End If
                ' Transfer Orders nets the remaining quantity on uncleared transfer orders:
                ' outgoing from this location counts negative, incoming positive. For example, 5
                ' going out and 3 coming in gives -2. GIT nets uncleared warehouse transfers the
                ' same way. Each inner ISNULL(SUM) always returns a row, so both columns come back
                ' as numbers, never NULL.
                Dim cmd As New SqlCommand("SELECT tblInvExt.strLocName ,tblInvExt.decAvail ,tblInvExt.decOnHand ,tblInvLoc.intType ,ISNULL(( " & _
                                          "SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec (NOLOCK) " & _
                                          "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) ,ISNULL(tblInvLocSec.strUserName, '') ,tblInvExt.decAlloc ,tblInvExt.decOnOrder " & _
                                            ",tblInvExt.decManuf " & _
                                          ",( " & _
                                          "SELECT SUM(QTY) FROM( " & _
                                          "SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY FROM tblInvTrfOrdDoc (NOLOCK) DOC INNER JOIN tblInvTrfOrdDocDT (NOLOCK) DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                          "UNION ALL " & _
                                          "SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY FROM tblInvTrfOrdDoc (NOLOCK) DOC INNER JOIN tblInvTrfOrdDocDT (NOLOCK) DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strToLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                          ") AS Result1 " & _
                                          ") AS [Transfer Orders] " & _
                                          ",( " & _
                                          "SELECT SUM(QTY) FROM ( " & _
                                          "SELECT (ISNULL(SUM(DT.decQty), 0) *-1) AS QTY FROM tblInvTrfDoc (NOLOCK) DOC INNER JOIN tblInvTrfDocDT (NOLOCK) DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strFromLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                          "UNION ALL SELECT ISNULL(SUM(DT.decQty), 0) AS QTY FROM tblInvTrfDoc (NOLOCK) DOC INNER JOIN tblInvTrfDocDT (NOLOCK) DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strToLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                          ") AS Result2 " & _
                                          ") AS [GIT] " & _
                                          "FROM tblInvExt (NOLOCK) " & _
                                          "INNER JOIN tblInvLoc (NOLOCK) ON tblInvExt.strLocName = tblInvLoc.strLocName LEFT JOIN tblInvLocSec (NOLOCK) ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                          "WHERE tblInvExt.strPartNumber = @SQstrPartNumber AND tblInvExt.strLocName = @SQstrLocName", mSystemVariables.cn)
                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(intRow, 1)))
                cmd.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales(intRow, 3)))
                Dim strWarehouseAvailable As String = String.Empty
                Dim AvailQty As Decimal = 0
                Dim OnHandQty As Decimal = 0
                Dim SalesOrderQty As Decimal = 0
                Dim PurchaseOrderQty As Decimal = 0
                Dim ManufactureOrderQty As Decimal = 0
                Dim TransferQty As Decimal = 0
                Dim GoodsInTransitQty As Decimal = 0
                Dim HasRows As Boolean = False
                Using reader As SqlDataReader = cmd.ExecuteReader
                    If reader.HasRows Then
                        reader.Read()
                        HasRows = reader.HasRows
                        ' Fields are read by position in the select list, so reordering the
                        ' columns changes what each figure shows. decAlloc is shown as Sales Order
                        ' and decOnOrder as Purchase Order. Only the first row is read, even
                        ' though the LEFT JOIN to tblInvLocSec can return several rows for one
                        ' location.
                        AvailQty = reader(1)
                        SalesOrderQty = reader(6)
                        OnHandQty = reader(2)
                        PurchaseOrderQty = reader(7)
                        ManufactureOrderQty = reader(8)
                        TransferQty = reader("Transfer Orders")
                        GoodsInTransitQty = reader("GIT")
                        reader.Close()
                    End If
                End Using

                ' A net incoming transfer is taken off the Purchase Order figure. A net outgoing
                ' one is added to Sales Order; with Sales Order 10 and transfers -4, the label
                ' shows 6.
                If HasRows Then
                    If TransferQty > 0 Then
                        PurchaseOrderQty -= TransferQty
                    End If
                    If TransferQty < 0 Then
                        SalesOrderQty += TransferQty
                    End If
                    ' Net outgoing goods in transit are shown as zero rather than as a negative
                    ' figure.
                    If GoodsInTransitQty < 0 Then GoodsInTransitQty = 0
                    ' Manufacture is placeholder {5} but sits before On Hand {3} in the text, so
                    ' the argument order differs from the display order.
                    lblWHInfo.Text = String.Format("Warehouse:  {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}",
                                                   CStr(flxSales(intRow, 3)), AvailQty, SalesOrderQty, OnHandQty, PurchaseOrderQty, ManufactureOrderQty, TransferQty, GoodsInTransitQty)
                Else
                    lblWHInfo.Text = String.Empty
                End If
            Catch ex As Exception
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed And ConnectionClosed = True Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The item grid's serial/lot column shown or hidden, as the sales view model's layouts have it.
    ''' </summary>
    Private Sub GridResetDefault()
        flxSales.Cols(SalesFieldIndex.SerialNo).Visible = False
    End Sub

    Private Sub GridResetSerialNumbers()
        flxSales.Cols(SalesFieldIndex.SerialNo).Visible = True
    End Sub

    ''' <summary>
    ''' Whether any buyout line (item type 11) is costed at zero or less: recording refuses the
    ''' document then (strZeroCostBOItems).
    ''' </summary>
    Private Function ZeroCostBOItems() As Boolean
        For intRow As Integer = 1 To flxSales.Rows.Count - 1
            If Len(CStr(flxSales(intRow, COL_PARTNO))) = 0 Then Continue For
            If CInt(Val(flxSales(intRow, COL_TYPE))) = mEnums.PL_InvItemType.Buyout AndAlso CDec(Val(flxSales(intRow, COL_UNIT_COST))) <= 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Adds the instalment sale's finance charge line (the finance charge service at the amount, with
    ''' the instalment sale tax code) through the grid's own edit handling, as the contract billing
    ''' invoices add theirs; returns its row, or 0 when it could not be written.
    ''' </summary>
    Private Function WriteISFinChrgeEntry(ByVal partNumber As String, ByVal amount As Decimal, ByVal dueDate As Date) As Long
        Try
            ValidateGridAddNewIfNeeded(blnIgnoreRecordFlag:=True)
            Dim intNewRow As Integer = flxSales.Rows.Count - 1

            flxSales(intNewRow, COL_PARTNO) = partNumber
            FlxAfterEdit(COL_PARTNO, intNewRow)

            flxSales(intNewRow, COL_SEL_PRICE) = amount
            FlxAfterEdit(COL_SEL_PRICE, intNewRow)

            flxSales(intNewRow, COL_TAX_CODE) = strInstallSaleTaxCode
            FlxAfterEdit(COL_TAX_CODE, intNewRow)

            Return intNewRow
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Upsell items, written after the contract billing invoices' own on this form's grid. Every call
    ''' enables the upsell button when any line's item has upsell items (tblInvUpsell); with
    ''' blnCheckUpsellExistOnly that is all (it opens and closes cn itself). Otherwise each upsell
    ''' item of strPartNumber priced on the customer's price list at the document date is offered, and
    ''' each one accepted is added as the upsell button adds its items (location, tax code, quantity,
    ''' proportionate to decQuantityUpsell where the item says so).
    ''' </summary>
    Private Sub FetchUpsellItems(ByVal strPartNumber As String, ByVal blnCheckUpsellExistOnly As Boolean, Optional ByVal intRow As Integer = 0)
        If blnUpsellItemLoad Then Exit Sub
        Try
            If blnCheckUpsellExistOnly AndAlso cn.State <> ConnectionState.Open Then cn.Open()

            btnUpsellItem.Enabled = False
            Dim cmdCount As New SqlCommand() With {.Connection = cn}
            Dim lstTerms As New List(Of String)
            For l As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales.Item(l, COL_PARTNO))) > 0 Then
                    lstTerms.Add("strPartNumber = @SQstrPartNumber" & l)
                    cmdCount.Parameters.AddWithValue("@SQstrPartNumber" & l, CStr(flxSales.Item(l, COL_PARTNO)))
                End If
            Next
            If lstTerms.Count = 0 Then Exit Sub
            cmdCount.CommandText = "SELECT COUNT(strPartItemNumber) FROM tblInvUpsell WHERE (" & String.Join(" OR ", lstTerms) & ")"
            If CInt(cmdCount.ExecuteScalar()) > 0 Then btnUpsellItem.Enabled = True

            If blnCheckUpsellExistOnly Then Exit Sub

            Dim cmdUpsell As New SqlCommand("SELECT tblInvUpsell.strPartItemNumber, tblInv.strDesc, tblInvUpSell.intQtyToUse, tblInvPrice.decSelling, tblInvUpsell.bitUseProportionateQty" _
                & " FROM tblInvUpsell" _
                & " LEFT OUTER JOIN tblInv ON tblInvUpsell.strPartItemNumber = tblInv.strPartNumber" _
                & " LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber" _
                & " LEFT OUTER JOIN tblPriceListsByDate ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID and tblInvPrice.strPricelist = tblPriceListsByDate.strPricelist" _
                & " WHERE (tblInvPrice.strPricelist IN (ISNULL((SELECT strPriceList FROM tblCustomers WHERE strCustName = @SQstrCustName), 'REGULAR')))" _
                & " AND (CAST(@SQdteDocDate as DATE) between tblPriceListsByDate.dteStartDate and tblPriceListsByDate.dteFinishDate)" _
                & " AND (tblInvUpsell.strPartNumber = @SQstrPartNumber)" _
                & " ORDER BY tblInvUpsell.strPartItemNumber", cn)
            cmdUpsell.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
            cmdUpsell.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
            cmdUpsell.Parameters.AddWithValue("@SQdteDocDate", dtpDocDate.Value)

            Dim oUpsellItems As New List(Of Tuple(Of String, String, Decimal, Decimal))
            Using reader As SqlDataReader = cmdUpsell.ExecuteReader()
                While reader.Read()
                    Dim decQty As Decimal = CDec(reader(2))
                    If CBool(reader(4)) Then decQty *= decQuantityUpsell
                    oUpsellItems.Add(Tuple.Create(CStr(reader(0)), CStr(reader(1)), decQty, CDec(reader(3))))
                End While
                reader.Close()
            End Using

            blnUpsellItemLoad = True
            For Each oUpsellItem In oUpsellItems
                If MessageBox.Show("Include Related Item Now?" & vbNewLine & vbNewLine & "(" & oUpsellItem.Item1 & ") " & oUpsellItem.Item2 & " - " &
                                   mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(oUpsellItem.Item4, strCustCurrencyCode),
                                   Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Continue For

                ValidateGridAddNewIfNeeded(False, False, False, False)
                Dim l As Integer = flxSales.Rows.Count - 1
                flxSales.Item(l, COL_PARTNO) = oUpsellItem.Item1
                flxSales.Item(l, COL_STORAGE_BIN) = FetchInvLocation(oUpsellItem.Item1, False, "", False)
                flxSales.Item(l, COL_DESC) = oUpsellItem.Item2
                flxSales.Item(l, COL_QTY) = oUpsellItem.Item3
                flxSales.Item(l, COL_TAX_CODE) = strTaxCode
                ValidateGridAddNewIfNeeded(False, False, False, False)
                FlxAfterEdit(COL_PARTNO, l)
                flxSales.Item(l, COL_QTY) = oUpsellItem.Item3
                FlxAfterEdit(COL_QTY, l)
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            blnUpsellItemLoad = False
            Try
                If blnCheckUpsellExistOnly AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
