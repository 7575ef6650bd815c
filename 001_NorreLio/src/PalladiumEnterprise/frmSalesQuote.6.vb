' Part of the sales quote form: it stores new optional-field values for autocomplete, resets the
' form for a new quote, and locks it once a quote is recorded. Twelve optional-field combos,
' cboField1 to cboField12, run through all three methods. SaveOptionalFieldsAutoComplete writes
' their unseen values through the shared connection cn, and ClearForm re-enables them and reloads
' their lists. The blnPosted flag links the other two methods: LockDownAfterRecord sets it, and
' ClearForm then skips the discard prompt. ClearForm also reads the next quote system number and
' rebuilds the grid and the delivery-cost table.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.BusinessService.Tax
Imports NorreLio.Palladium.Common.Shared
Imports NorreLio.Palladium.Common.Sales
Imports NorreLio.Palladium.ViewModels.Sales
Imports NorreLio.Palladium.ViewModels.DataModels


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits Form

    ''' <summary>
    ''' Adds each optional-field value typed by the user that is not yet in its combo list to
    ''' tblAutoComplete, tagged with its field number 1 to 12 and the sales quote module. When a
    ''' caller passes an open transaction, the inserts join it so they commit or roll back with the
    ''' rest of the save.
    ''' </summary>
    Private Sub SaveOptionalFieldsAutoComplete(Optional ByVal ACTIVETRANS As SqlClient.SqlTransaction = Nothing)
        ' Records whether this method opened cn, so the Finally block closes only a connection it
        ' opened itself and leaves a caller's open connection alone.
        Dim blnOpened As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnOpened = True
            End If

            ' One parameterized command is built once and reused for all twelve combos. Only its
            ' parameter values change between inserts.
            Dim cmdInsert As New SqlClient.SqlCommand("INSERT INTO tblAutoComplete(intField, strValue, intModule) VALUES (" & "@SQintField,@SQstrValue,@SQintModule)", cn)

            ' With no transaction passed, each insert runs on its own and commits at once.
            If Not ACTIVETRANS Is Nothing Then
                cmdInsert.Transaction = ACTIVETRANS
            End If

            ' A row is written only when the text is not blank after trimming and FindStringExact
            ' finds no list item with that exact text, a check that ignores case. For example,
            ' "North" typed into a list that already holds "north" is skipped. The untrimmed text
            ' is what gets stored.
            If Len(Trim(cboField1.Text)) > 0 And cboField1.FindStringExact(cboField1.Text) = -1 Then
                Try
                    ' Clearing is needed because the command is reused; adding the same names
                    ' again without it would leave duplicate parameters on the command.
                    cmdInsert.Parameters.Clear()
                    ' The field number is sent as TinyInt, so field numbers must stay within 0 to
                    ' 255.
                    cmdInsert.Parameters.AddWithValue("@SQintField", 1).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField1.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    ' SQL error 2627 is a unique or primary key violation. It is caught and
                    ' ignored, so a value already in the table is skipped quietly. Any other error
                    ' stops the remaining combos and is rethrown.
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            ' Same steps as field 1, for cboField2 with field number 2; each later block differs
            ' only in its combo and number.
            If Len(Trim(cboField2.Text)) > 0 And cboField2.FindStringExact(cboField2.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 2).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField2.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField3.Text)) > 0 And cboField3.FindStringExact(cboField3.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 3).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField3.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField4.Text)) > 0 And cboField4.FindStringExact(cboField4.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 4).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField4.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField5.Text)) > 0 And cboField5.FindStringExact(cboField5.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 5).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField5.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField6.Text)) > 0 And cboField6.FindStringExact(cboField6.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 6).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField6.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField7.Text)) > 0 And cboField7.FindStringExact(cboField7.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 7).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField7.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField8.Text)) > 0 And cboField8.FindStringExact(cboField8.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 8).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField8.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField9.Text)) > 0 And cboField9.FindStringExact(cboField9.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 9).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField9.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField10.Text)) > 0 And cboField10.FindStringExact(cboField10.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 10).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField10.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField11.Text)) > 0 And cboField11.FindStringExact(cboField11.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 11).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField11.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            If Len(Trim(cboField12.Text)) > 0 And cboField12.FindStringExact(cboField12.Text) = -1 Then
                Try
                    cmdInsert.Parameters.Clear()
                    cmdInsert.Parameters.AddWithValue("@SQintField", 12).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.Parameters.AddWithValue("@SQstrValue", cboField12.Text).SqlDbType = SqlDbType.NVarChar
                    cmdInsert.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
                    cmdInsert.ExecuteNonQuery()
                Catch SqlEx As SqlClient.SqlException When SqlEx.Number = 2627
                Catch ex As Exception
                    Throw ex
                End Try
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' Only a connection opened above is closed here. A caller that supplied an open
            ' connection, for example with a transaction on it, keeps it open.
            If blnOpened = True Then
                Try
                    ' Errors while closing are swallowed, so any exception already on its way out
                    ' is not replaced.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form for a new quote. Returns True when cleared and False when the user chooses
    ''' to keep the current lines or the next quote number cannot be read.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean) As Boolean

        ' Once a quote is recorded, or when the caller forces the clear, there is no confirmation
        ' prompt. Otherwise the first grid row with text in column 1 triggers one prompt.
        If Not blnPosted And Not ForceClear Then
            For iNo = 1 To flxSales.Rows.Count - 1
                ' Len treats a Nothing cell as length 0, so empty new cells do not count as
                ' content.
                If Len(CStr(flxSales(iNo, 1))) > 0 Then
                    ' The default button is No, so pressing Enter keeps the transaction and
                    ' returns False without changing anything.
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        ClearForm = False
                        Exit Function
                    Else
                        ' After one Yes the scan stops, so the user is asked at most once however
                        ' many lines are filled.
                        Exit For
                    End If
                End If
            Next
        End If

        blnRecordInProgress = False

        'Delivery Cost - Global Project
        RemoveDeliveryCostLines(False)

        ' A fresh exemption object ensures the previous customer's tax exemptions do not carry
        ' over to the new quote.
        oCustomerExemptions = New clTaxExemptions
        btnRecord.Tag = ""

        txtCustNumber.Clear()
        strCustomerPricelist = ""
        TabControl1.SelectedTab = tpgItems

        cmdCustLookup.Enabled = True
        cboDelLocations.Enabled = False
        cboDelLocations.DataSource = Nothing
        cboDelLocations.Items.Clear()
        lblVendorShowMsg.Visible = False
        ' Terms stay editable only for users with the credit control right.
        cboTerms.Enabled = PL_oCurrentUser.ARCreditControl
        cboDepartment.Enabled = True
        cboCurrency.Enabled = True
        nudExchange.Enabled = True
        cmdExchange.Enabled = True

        If blnARDefDept = True Then
            If PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                For iNo = 1 To cboDepartment.Items.Count - 1
                    ' Each department item's text up to the first space is compared as an integer
                    ' with the user's default department. Index 0 is never matched here, and if
                    ' several items match, the last one wins.
                    If CInt(Split(cboDepartment.Items(iNo), " ")(0)) = CInt(PL_oCurrentUser.ARDefaultDepartment) Then
                        cboDepartment.SelectedIndex = iNo
                    End If
                Next
            Else
                ' With no default department set, the first item is selected. Index 0 is never
                ' chosen by the match loop above.
                cboDepartment.SelectedIndex = 0
            End If
        End If

        strDefaultSalesPerson = ""
        blnLoading = False
        blnDontCalcTotals = False
        blnAdjusting = False

        blnCopyNoUpsell = False

        blnTaxCodeChanged = False

        txtReference.Clear()
        txtReference.ReadOnly = False

        blnPosted = False
        tsbHistory.Enabled = False

        blnSPIgnore = False
        strDefaultInvLocation = PL_oCurrentUser.DefaultInvLocation

        mnuSalesProjects.Enabled = False
        btnProject.Enabled = False

        btnCRM.Enabled = False
        btnUpsellItem.Enabled = False

        txtShipTo.Clear()
        txtShipTo.ReadOnly = False
        txtCustomerInfo.Clear()
        txtCustomerInfo.ReadOnly = False

        ' These combos were disabled by LockDownAfterRecord, so they must be turned back on before
        ' a new quote can be entered.
        cboField1.Enabled = True
        cboField2.Enabled = True
        cboField3.Enabled = True
        cboField4.Enabled = True
        cboField5.Enabled = True
        cboField6.Enabled = True
        cboField7.Enabled = True
        cboField8.Enabled = True
        cboField9.Enabled = True
        cboField10.Enabled = True
        cboField11.Enabled = True
        cboField12.Enabled = True
        blnMatrixType = False
        strMatrixType = ""
        strContractPricing = ""
        LoadOptionalFieldsAutoComplete()

        txtNotes.ReadOnly = False
        txtNotes.Clear()
        txtAddInfo.Clear()
        txtAddInfo.ReadOnly = False

        btnRecord.Enabled = True
        btnCheckContainers.Enabled = True
        blnContainerItemsOpened = False
        btnAdjust.Enabled = False
        btnOptional.Enabled = True

        mnuTransferAR.Enabled = False
        mnuConvertAP.Enabled = False
        mnuFileRemove.Enabled = False
        btnRemove.Enabled = False

        nudDiscountPerc.Enabled = False

        btnApprove.Visible = False
        btnDecline.Visible = False

        ' The notes box is cleared and then filled with the standard quote text held in strAutoQu.
        txtNotes.Text = strAutoQu

        dtpDocDate.Enabled = True
        dtpReqDate.Enabled = True

        ResetDateCombo()

        ' The ranges are set before the values because a DateTimePicker throws when given a value
        ' outside MinDate and MaxDate.
        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed

        dtpDocDate.Value = mSysVariables.dteSessionDate
        dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed
        ' The required date is the session date plus intReqDays. For example, with 14 days and a
        ' session date of the 3rd, it becomes the 17th.
        dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)


        ' Setting the row count to 1 leaves only the header row and drops every line. Setting it
        ' to 2 adds one blank line to type into, and Select places the cursor on its first
        ' editable cell.
        flxSales.Rows.Count = 1
        flxSales.Rows.Count = 2
        flxSales.Select(1, 1, True)


        nudSubTotal.Value = 0
        nudDiscountPerc.Value = 0
        nudDiscount.Value = 0
        nudDiscountVAT.Value = 0
        nudVAT.Value = 0
        nudTotal.Value = 0
        nudTotalCost.Value = 0
        nudTotalMarkup.Value = 0

        cboSalesPerson.Enabled = True
        ' Tag -1 marks no salesperson as previously chosen, matching the cleared selection below.
        cboSalesPerson.Tag = -1
        cboSalesPerson.SelectedIndex = -1

        cboDelMethods.SelectedIndex = -1
        cboStatusType.Enabled = True
        cboStatusType.SelectedIndex = -1

        If blnARDefSP = True Then
            If PL_oCurrentUser.ARDefaultSalesPerson.Length > 0 Then
                ' FindStringExact returns -1 when the default name is not in the list, so an
                ' unknown default leaves the salesperson empty.
                cboSalesPerson.SelectedIndex = cboSalesPerson.FindStringExact(PL_oCurrentUser.ARDefaultSalesPerson)
            Else
                cboSalesPerson.SelectedIndex = -1
            End If
        End If

        Try
            ' Unlike SaveOptionalFieldsAutoComplete, this block closes cn in Finally even if it
            ' was already open on entry.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Adds 1 to the highest lngQuSysNumber, so 41 gives 42. ISNULL makes an empty table
            ' give 1.
            Dim cmdNextNo As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngQuSysNumber), 0) + 1 FROM tblLastIDs", cn)

            Using rsNextNo As SqlClient.SqlDataReader = cmdNextNo.ExecuteReader
                rsNextNo.Read()
                ' The number is only read here; nothing is written back to tblLastIDs by this
                ' method.
                lngNextQuoteSystemNumber = rsNextNo.Item(0)
                rsNextNo.Close()
            End Using

        Catch ex As Exception
            ' A failed read shows the error, closes the form and returns False. The Finally block
            ' still runs and closes cn before the function exits.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
            ClearForm = False
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        txtDocNumber.Text = GetNextDocNumber("QS", 0)

        oAuthorizeTracking = New clAuthorizeTracking()

        ' The grid is reset again after the document number lookup, and editing and deleting are
        ' turned back on after LockDownAfterRecord switched them off.
        flxSales.Rows.Count = 1
        flxSales.Rows.Count = 2
        flxSales.AllowEditing = True
        flxSales.AllowDelete = True

        ' Each clear gets a new GUID, so temporary data keyed by the previous value is not reused
        ' by the next quote.
        strTempGuid = System.Guid.NewGuid.ToString()

        cmdCustLookup.Focus()

        'Delivery Cost
        Try
            ' The delivery-cost table is rebuilt empty with six columns, all typed as String,
            ' including the cost and billing method. Code that reads them must convert the values
            ' itself.
            dtDeliveryCosts = New DataTable
            dtDeliveryCosts.Columns.Add("bitIncluded",          GetType(String))
            dtDeliveryCosts.Columns.Add("strPartNumber",        GetType(String))
            dtDeliveryCosts.Columns.Add("strPartDescription",   GetType(String))
            dtDeliveryCosts.Columns.Add("decDeliveryCost",      GetType(String))
            dtDeliveryCosts.Columns.Add("strTaxCode",           GetType(String))
            dtDeliveryCosts.Columns.Add("intBillingMethod",     GetType(String))
        Catch ex As Exception
        End Try

        ' False is returned only by the two early exits above, so reaching this line means the
        ' form is ready for a new quote.
        ClearForm = True
    End Function

    ''' <summary>
    ''' Puts the form into its read-only state after a quote is recorded. It disables every input
    ''' that ClearForm enables and sets the transfer, convert and remove menus from the current
    ''' user's rights and the approval settings.
    ''' </summary>
    Private Sub LockDownAfterRecord()

        ' With blnPosted set, a later ClearForm discards the lines without asking, since the quote
        ' is already saved.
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
        cboCurrency.Enabled = False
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

        flxSales.AllowEditing = False
        flxSales.AllowDelete = False
        nudDiscountPerc.Enabled = False

        txtNotes.ReadOnly = True

        cboDelMethods.Enabled = False

        ' Transfer to sales needs at least one of the quote, order or invoice rights and an
        ' approved quote. For example, a user with only the order right on an unapproved quote
        ' gets the menu disabled.
        If (PL_oCurrentUser.ARSalesQuotes = False And PL_oCurrentUser.ARSalesOrders = False And PL_oCurrentUser.ARSalesInvoices = False) Or (blnQuoteApproved = False) Then
            mnuTransferAR.Enabled = False
        Else
            mnuTransferAR.Enabled = True
        End If
        ' Each target item follows its own right, so an enabled transfer menu can still hold
        ' disabled entries.
        mnuSalesQuote.Enabled = PL_oCurrentUser.ARSalesQuotes
        mnuSalesOrder.Enabled = PL_oCurrentUser.ARSalesOrders
        mnuSalesInvoice.Enabled = PL_oCurrentUser.ARSalesInvoices

        ' Conversion to purchasing needs at least one purchase right plus the right to create a
        ' purchase order from a quote.
        If (PL_oCurrentUser.APPurchaseRequisitions = False And PL_oCurrentUser.APPurchaseOrders = False And PL_oCurrentUser.APPurchaseInvoices = False) Or (PL_oCurrentUser.ARFHQCreatePurchaseOrder = False) Then
            mnuConvertAP.Enabled = False
        Else
            mnuConvertAP.Enabled = True
        End If
        mnuPurchaseQuote.Enabled = PL_oCurrentUser.APPurchaseRequisitions
        ' When purchase order approvals are enabled, this sets Enabled to False even for users
        ' with the purchase order right. The menu is enabled only when the user has the right and
        ' approvals are off.
        If PL_oCurrentUser.APPurchaseOrders And blnPOApprovalsEnabled Then
            mnuPurchaseOrder.Enabled = Not blnPOApprovalsEnabled
        Else
            mnuPurchaseOrder.Enabled = PL_oCurrentUser.APPurchaseOrders
        End If
        mnuPurchaseInvoice.Enabled = PL_oCurrentUser.APPurchaseInvoices

        ' The menu item and the toolbar button share one right, so they are always enabled
        ' together.
        mnuFileRemove.Enabled = PL_oCurrentUser.ARSalesQuSystemRemove
        btnRemove.Enabled = PL_oCurrentUser.ARSalesQuSystemRemove


        ' Set while the quote is locked; ClearForm sets it back to False.
        blnDontCalcTotals = True

        ' Adjust becomes available only after recording, and ClearForm disables it again.
        btnAdjust.Enabled = True
        btnCRM.Enabled = True
        btnRecord.Enabled = False
        btnCheckContainers.Enabled = False
        btnUpsellItem.Enabled = False

        tsbHistory.Enabled = False

        ' Runs after every menu state above is set, so any state it changes takes precedence.
        AllowConvertToAP()

    End Sub

End Class
End Namespace
