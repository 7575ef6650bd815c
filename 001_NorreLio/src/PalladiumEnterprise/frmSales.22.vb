' Resets the sales form to a blank document of the current TransactionType, after optionally
' asking the user before discarding grid lines. ClearForm works in a fixed order: it confirms the
' discard and resets state flags. It then reads the next document numbers and the active dimension
' profile count through cn, and resets controls and form-level fields. Next it applies one branch
' each for sales orders, invoices and credit notes, quotes, and credit requests, then sets date
' ranges, rebuilds the grid, reads the accrual setting and creates fresh helper objects and GUIDs.
' The shared connection cn is opened for each query and closed in a Finally. Many later steps
' override earlier ones, so moving lines can change the final control state.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.PalladiumEnterprise.LanguageCheck

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form


#Region "Methods"

    ''' <summary>
    ''' Returns False only when the user answers No to the discard prompt or one of the two database
    ''' reads fails. Otherwise it reaches Return True, including after an error caught by the outer
    ''' handler. ForceClear skips the prompt; ClearCustNumber = False keeps the text in
    ''' txtCustNumber while all other customer data is cleared.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean, Optional ClearCustNumber As Boolean = True) As Boolean

        'PURPOSE: Clear the form of data

        Try

            Dim rowLoop As Integer, colLoop As Integer

            ' Set for the whole run and lowered in the outer Finally, so it reads True only while
            ' this method is executing, on every exit path.
            blnIsClearForm = True
            blnLoadingOrConverting = False
            blnIsConvertingDoc = False

            ' The prompt is skipped for posted documents and forced clears. For unposted ones the
            ' loop stops at the first row whose column 1 has text, so the question is asked at
            ' most once. A grid with only empty rows clears silently, since Len of an empty or
            ' Nothing cell is 0.
            If Not blnPosted And ForceClear = False Then
                'check if there isn't anything in the grid and if so, don't bother doing the message.
                For rowLoop = 1 To flxSales.Rows.Count - 1
                    If Len(flxSales(rowLoop, 1)) > 0 Then
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            ' Exit Function inside the outer Try still runs the outer Finally, so
                            ' the clearing flags are reset even though nothing else has changed
                            ' yet.
                            ClearForm = False
                            Exit Function
                        Else
                            blnSalesFreehandQuotes = False
                            Exit For
                        End If
                    End If
                Next
            End If

            blnRecordInProgress = False

            ' Runs while the grid still holds its lines; the grid rows are only dropped further
            ' down, so this call must stay ahead of that reset.
            RemoveDeliveryCostLines(False, False)

            lblRequiredDate.Text = "Required:"
            ' New List instances replace the old ones, so any other code still holding a reference
            ' to a previous list keeps its contents.
            lstDeleteSOLinesToBeCancelled = New List(Of Integer)
            lstBOM = New List(Of InvBOM)
            listInvBinExtRowIdBOM = New List(Of InvBinExt)

            If TransactionType = SalesType.SalesOrder Then
                lblDocType.Text = UCase(Me.Text)
            End If

            'Enable/Disable columns allow editing etc...
            For colLoop = 1 To flxSales.Cols.Count - 1
                ' The loop makes every column editable except column 13 when
                ' blnARAllowProcessTotal is False. Columns 4, 6 and 10 are then set individually
                ' further down, which overrides this loop for them.
                If colLoop = 13 And blnARAllowProcessTotal = False Then
                    'cant edit total unless allow process total is true
                    flxSales.Cols(colLoop).AllowEditing = False
                Else
                    flxSales.Cols(colLoop).AllowEditing = True
                End If
            Next

            Dim ProductDimensionCount As Integer

            Try

                'check SO, quote , credit note , invoice receipt number and increment if necessary
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Each column is the current maximum plus one. ISNULL turns the NULL that MAX
                ' returns over an empty table into 0, so an empty tblLastIDs yields 1 for every
                ' number, and a highest invoice number of 1500 yields 1501.
                Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngInvNumber), 0) + 1," & _
                                                     "ISNULL(MAX(lngSONumber), 0) + 1," & _
                                                     "ISNULL(MAX(lngQuoteNumber), 0) + 1," & _
                                                     "ISNULL(MAX(lngCNNumber), 0) + 1," & _
                                                     "ISNULL(MAX(lngCRNumber), 0) + 1," & _
                                                     "ISNULL(MAX(lngRCNumber), 0) + 1 " & _
                    "FROM tblLastIDs", cn)


                Using dr1 As SqlClient.SqlDataReader = cmd.ExecuteReader

                    ' An aggregate query with no GROUP BY returns exactly one row, so a single
                    ' Read is enough before indexing columns 0 to 5.
                    dr1.Read()

                    lngNextInvoiceNumber = dr1(0)
                    lngNextSONumber = dr1(1)
                    lngNextQuoteNumber = dr1(2)
                    lngNextCNNumber = dr1(3)
                    lngNextCRNumber = dr1(4)
                    lngNextRCNumber = dr1(5)
                    dr1.Close()

                End Using


                ' Called after the six next-number fields are loaded. It is called again with the
                ' same argument after intDAAccrualType is read further down, and that later value
                ' is what txtDocNumber keeps.
                txtDocNumber.Text = GetNextDocNumber(0)


                'If there are no dimension products, don't allow the user to call up the profile window
                Dim cmdCount As New SqlClient.SqlCommand("SELECT COUNT(strDimProCode) FROM tblDimensionProfiles WHERE bitInactive = 0", cn)

                ProductDimensionCount = cmdCount.ExecuteScalar
                ' Column 4 gets the "|..." combo list only when at least one active dimension
                ' profile exists; a count of 0 gives an empty list.
                flxSales.Cols(4).ComboList = IIf(ProductDimensionCount = 0, "", "|...")


            Catch ex As Exception
                ' A failure here returns False before any control is reset. The inner Finally
                ' closes the connection, and the outer Finally still lowers blnIsClearForm and
                ' IsInCRRecord.
                ErrorDialog.Show(ex, Me, False)
                Exit Function
            Finally
                ' Close is wrapped in its own Try with an empty Catch so a failing close cannot
                ' replace the exception already being handled or stop the method.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try


            btnRecord.Tag = ""

            strEDI = ""
            lblWHInfo.Text = String.Empty

            ' These run after the column loop above, so columns 6 and 10 end up read-only and
            ' column 4 editable whatever the loop set.
            flxSales.Cols(6).AllowEditing = False
            flxSales.Cols(10).AllowEditing = False
            flxSales.Cols(4).AllowEditing = True
            decOverdueAmount = 0

            'reset margin display
            nudMarginTotal.Value() = 0

            blnShowOverdueMessage = True

            TabControl1.SelectedTab = tpgItems

            strCustomerDefaultTenderType = "Cash"
            blnIsCODCustomer = False
            blnCustomerChanged = False
            strOldCustomerNumber = ""
            blnIsSplitPmtUsed = False
            PartialBackorders = PL_ARPartialBackorders.Allowed
            blnMultipleDA = False
            blnMultipleSOSQ = False

            blnDuplicateReceiptNumber = False

            ' SelectedIndex -1 leaves the combo with no selection. Terms, department, delivery
            ' locations and delivery methods are all disabled in this method and none is enabled
            ' again here.
            cboTerms.SelectedIndex = -1
            cboTerms.Enabled() = False

            cboDepartment.SelectedIndex = -1
            cboDepartment.Enabled() = False

            lblExchange.Visible = False
            nudExchange.Visible = False
            cmdExchange.Visible = False
            lblTotalAmt.Text = "Total:"
            strREName = ""
            strDefaultSalesPerson = ""

            blnDontCalcTotals = False
            blnQuoteToSo = False
            blnQuoteToInvoice = False
            blnSoToInvoice = False 'PC-1242
            blnSONumberInv = False
            blnAdjusting = False
            blnAdjustingInv = False 'PC-1242
            blnCopyNoUpsell = False
            blnThirdPartyDoc = False
            blnDTLinesChanged = False
            blnProfitCenterAutoAssign = False

            'SNLotCancelled
            blnSNLotCancelled = False

            blnConvertingDA = False

            'reprice tax code changed.. 
            blnTaxCodeChanged = False

            uidProfitCenter = System.Guid.Empty
            strExistingQuoteNumber = ""
            strExistingSoNumber = ""
            strSONumberInv = "" 'For preventing SO duplicates in Invoices
            strExistingDANumber = ""
            strExistingSOSQNumber = "" 'PC-827

            'CLEAR HISTORY
            txtReference.Clear()
            txtReference.ReadOnly = False
            tsbHistory.Enabled = False
            chkBookmark.Enabled = False
            chkBookmark.Checked = False

            ' Keeps a fixed document number only while the document is unposted and
            ' blnFixDocNumber is set. Otherwise the flag is dropped and txtDocNumber gets the
            ' standard Control background. This test must run before blnPosted is reset below.
            If blnPosted Or Not blnFixDocNumber Then
                blnFixDocNumber = False
                txtDocNumber.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

            End If

            lblStatsCreditAvailable.Enabled = False
            blnPosted = False
            blnCreditRequestConvert = False
            blnSPIgnore = False
            strOrigDocNumber = ""
            strPickerCustomer = ""

            DimensionsList.Clear()

            strDefaultInvLocation = PL_oCurrentUser.DefaultInvLocation

            'Customer info
            strCustVATID = ""
            strCustomerPricelist = ""
            ' Customer credit settings start on the restrictive side: credit limit in use with a
            ' zero amount, credit hold on, and the limit expiry at the session date.
            blnUseCreditLimit = True
            decCreditLimitAmount = 0
            blnTemporaryLimitSet = False
            dteCreditLimitExpiryDate = mSysVariables.dteSessionDate
            blnCreditHold = True
            strCustCurrencyCode = ""
            intDeliveryMethod = 0 ' None yet
            strTaxCode = ""
            blnMatrixType = False
            strMatrixType = ""
            blnApplyDiscount = False
            strContractPricing = ""
            cboDelLocations.SelectedIndex = -1
            txtShipTo.Clear()
            cboDelLocations.Enabled() = False



            'added to allow for disabling:
            txtShipTo.ReadOnly = True


            txtVATNo.Text = ""

            ' With ClearCustNumber False the customer number text survives while the VAT number,
            ' customer info and every customer field above are still cleared.
            If ClearCustNumber = True Then
                txtCustNumber.Clear()
            End If
            txtCustomerInfo.Clear()

            mnuSalesCenters.Enabled = False
            mnuSalesProjects.Enabled = False
            btnProject.Enabled = False
            btnCRM.Enabled = False

            mnuNavPrevious.Enabled = False
            mnuNavNext.Enabled = False

            btnChangeDocInfo.Enabled = False


            'default to not allow viewing of converted documents
            mnuViewConvDoc.Enabled = False

            'Always disable upsell when clearing
            btnUpsellItem.Enabled = False

            'Always disable the import when clearing
            btnItemImport.Enabled = False

            'Excel Import
            btnExcelOrderImport.Enabled = False

            ' PC-4007 Disabling BreakDown Cost on Clear Form Start
            'Disable BreakDown Cost on Clear Form
            EnableDisableBOCostBtn()
            ' PC-4007 Disabling BreakDown Cost on Clear Form End

            'notes
            txtNotes.ReadOnly = False
            txtNotes.Clear()

            'Additional Information
            txtAddInfo.Clear()
            txtAddInfo.ReadOnly = False

            btnRecord.Enabled = True
            btnCheckContainers.Enabled = True
            btnSave.Enabled = False
            btnAdjust.Enabled = False
            btnCredit.Enabled = False
            cmdCustLookup.Enabled = True

            blnIsSOGRVtoDAConv = False
            strSODocNumberGRV = String.Empty
            strGRVDocNumber = String.Empty

            'Set Pay Via to On Account if receipt is disabled
            If blnReceiptsEnabled Then
                'PC-154 - if user's default pay via is Split Payment or Instalment Sale, set the pay via to On Account
                If PL_UserSettings.SalesPayVia = "Split Payment" Or PL_UserSettings.SalesPayVia = "Installment Sale" Then
                    ' A user default of Split Payment or Installment Sale falls back to the
                    ' on-account entry. FindStringExact returns -1 when no item matches, so an
                    ' unknown default leaves cboPayment with no selection.
                    cboPayment.SelectedIndex = cboPayment.FindStringExact(strOnAccount)
                Else
                    'set the Pay Via to the user's default value
                    cboPayment.SelectedIndex = cboPayment.FindStringExact(PL_UserSettings.SalesPayVia)
                End If
            Else
                cboPayment.SelectedIndex = cboPayment.FindStringExact(strOnAccount)
            End If

            ' The pay-via selection is set above whether or not receipts are enabled; only its
            ' enabled state follows blnReceiptsEnabled.
            cboPayment.Enabled = blnReceiptsEnabled

            cmdReceiptAcct.Enabled = True

            nudDiscountPerc.Enabled = False

            txtStatsAccBalance.Clear()
            txtStatsOpenOrders.Clear()
            txtStatsOpenQuotes.Clear()
            txtStatsCreditAvailable.Clear()
            txtStatsCreditAvailable.BackColor = System.Drawing.SystemColors.Control

            chkRepair.Enabled = True
            chkRepair.Visible = False
            mnuChangeCust.Enabled = False
            mnuChangeCust.Visible = False
            btnApplyToCreditNote.Enabled = False
            btnApplyToCreditNote.Visible = False

            blnContainerItemsOpened = False

            'menus, toolbars and sections
            If TransactionType = SalesType.SalesOrder Then

                lblDocType.Text = UCase(Me.Text)
                mnuFileDeliveryNote.Enabled = False 'Disable DN for SO - goes to D/A instead
                btnConvert.Enabled = True
                mnuFileRemove.Enabled = False
                btnCheckContainers.Enabled = True
                btnRemove.Enabled = False
                cboPayment.Visible = False
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdReceiptAcct.Visible = False

                lblPayment.Visible = False
                chkDocFormAll.Visible = False

                'notes
                txtNotes.Text = strAutoSO

                mnuSalesReserve.Enabled = False
                mnuSalesUseReserve.Enabled = False
                btnRecall.Enabled = False
                btnRecallBulk.Enabled = False

                lblPayWarning.Visible = False
                mnuChangeCust.Visible = True

            ElseIf TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then

                ' The label and type come from OriginalTransactionType. A value of 4 keeps the
                ' credit note label; any other value relabels from the form caption and forces
                ' TransactionType to Invoice. A form opened as CreditNote with
                ' OriginalTransactionType 2 therefore continues as an invoice, and the CreditNote
                ' checks below no longer match it.
                If OriginalTransactionType = 4 Then
                    lblDocType.Text = "CREDIT NOTE"
                Else
                    lblDocType.Text = UCase(Me.Text)
                    TransactionType = SalesType.Invoice
                End If

                If blnInvAdjDisallowed Then
                    btnAdjust.Visible = False
                Else
                    btnAdjust.Visible = True
                End If

                'Disable adjust button in the ESD enablement for invoices!!!
                If DefaultOptions.IsESDEnabled Then btnAdjust.Visible = False

                mnuFileDeliveryNote.Enabled = True
                btnConvert.Enabled = True
                mnuFileRemove.Enabled = False
                btnRemove.Enabled = False
                cboPayment.Visible = True
                lblPayment.Visible = True

                ' cboPayment.Text here reflects the selection made with FindStringExact above.
                ' Account fields and the pay warning appear only for a payment that is not on
                ' account, not split and not on an IS term, and only then are the payment method
                ' details loaded.
                If blnOnAccount Or cboPayment.Text = "Split Payment" Or blnIsISTerm = True Then
                    txtAcctNumber.Visible = False
                    txtAcctDesc.Visible = False
                    cmdReceiptAcct.Visible = False
                    lblPayWarning.Visible = False
                Else
                    txtAcctNumber.Visible = True
                    txtAcctDesc.Visible = True
                    cmdReceiptAcct.Visible = True
                    lblPayWarning.Visible = True
                    GetPaymentMethodDetails()
                End If

                'CA-4929 Set enable status for SI doc form and default form field
                cboDocForm.Enabled = True
                chkDocFormAll.Enabled = True
                'PC-1129
                'set default to user pref
                If blnBlockOrigInvReprint Then
                    'reset to system setting
                    cboDocForm.SelectedIndex = intSIDefault
                Else
                    'set the default Sales Document Form to the user's setting if it is set
                    Try
                        ' Setting SelectedIndex outside the item range throws, so a stored user
                        ' index that no longer fits falls back to no selection.
                        cboDocForm.SelectedIndex = PL_UserSettings.SalesDocForm
                    Catch
                        cboDocForm.SelectedIndex = -1
                    End Try

                End If
                chkDocFormAll.Checked = PL_UserSettings.SalesDocFormAll
                ' Runs after the enable above, so checking the all-forms box leaves the
                ' per-document form combo disabled.
                cboDocForm.Enabled = Not chkDocFormAll.Checked 'User will have access to this check only if they the ability to change the local default in Options.


                'notes
                txtNotes.Text = strAutoInv

                mnuSalesReserve.Enabled = True
                mnuSalesUseReserve.Enabled = True

                ' Reachable only when OriginalTransactionType is 4, since otherwise
                ' TransactionType was forced to Invoice above.
                If TransactionType = SalesType.CreditNote Then
                    btnRecall.Enabled = False
                    btnRecallBulk.Enabled = False
                Else
                    'CA-5479 Enabling Recall and RecallBulk in form Clear
                    btnRecall.Enabled = True
                    btnRecallBulk.Enabled = True
                End If

                bmnuPreview.Enabled = PL_oCurrentUser.ARPrintPreview

                ' listInvBinExt and listInvBinExtRowId are cleared again for every type near the
                ' end; listInvBinExtTemp is cleared only here.
                listInvBinExt.Clear()
                listInvBinExtRowId.Clear()
                listInvBinExtTemp.Clear()

            ElseIf TransactionType = SalesType.Quote Then

                mnuFileDeliveryNote.Enabled = False
                btnCheckContainers.Enabled = True
                btnConvert.Enabled = False
                mnuFileRemove.Enabled = False
                btnRemove.Enabled = False
                cboPayment.Visible = False
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdReceiptAcct.Visible = False

                lblPayment.Visible = False
                chkDocFormAll.Visible = False

                'notes
                txtNotes.Text = strAutoQu

                mnuSalesReserve.Enabled = False
                mnuSalesUseReserve.Enabled = False
                btnRecall.Enabled = False
                btnRecallBulk.Enabled = False
                lblPayWarning.Visible = False
                mnuChangeCust.Visible = True

            ElseIf TransactionType = SalesType.CreditRequest Then

                lblDocType.Text = "CREDIT REQUEST"
                mnuFileDeliveryNote.Enabled = False
                btnConvert.Enabled = False
                mnuFileRemove.Enabled = False
                btnRemove.Enabled = False
                cboPayment.Visible = False
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdReceiptAcct.Visible = False

                lblPayment.Visible = False
                chkDocFormAll.Visible = False

                'notes
                txtNotes.Text = ""

                mnuSalesReserve.Enabled = False
                mnuSalesUseReserve.Enabled = False
                btnRecall.Enabled = False
                btnRecallBulk.Enabled = False

                lblPayWarning.Visible = False

                chkRepair.Visible = True
                btnApplyToCreditNote.Visible = True

                'clear Approvers data
                If Global.Palladium.Common.Shared.SystemVariables.PL_IsCreditNoteApprovalsActivated = True Then
                    strLastApprover = String.Empty
                    cboApprovers.Enabled = True
                    Try
                        cboApprovers.SelectedIndex = -1
                    Catch ex As Exception

                    End Try
                End If

                ''Clear Approvers grid on form clear 
                flxApprovers.Rows.Count = 1

            End If

            blnCreditBtnSelected = False

            'these fields are disabled when populated from non-serial items in a converted delivery 
            'so must always be re-enabled on form clear
            dtpDocDate.Enabled = True
            dtpReqDate.Enabled = True
            dtpField13.Enabled = True
            dtpField14.Enabled = True

            'reset lastused values for dtpReqDate and txtDays
            ResetDateCombo()

            ' With blnLockToSessionDate both bounds equal the session date, so the document date
            ' cannot be changed. Otherwise it may range from dteEarliestAllowed to
            ' dteMaximumAllowed. The bounds are set before Value so the session date is assigned
            ' inside the new range.
            If blnLockToSessionDate Then
                dtpDocDate.MinDate = mSysVariables.dteSessionDate
                dtpDocDate.MaxDate = mSysVariables.dteSessionDate
            Else
                dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
                dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
            End If

            dtpDocDate.Value = mSysVariables.dteSessionDate
            dtpReqDate.MinDate() = mSysVariables.dteEarliestAllowed
            ' The required date is the session date plus intReqDays. With intReqDays = 7 it lands
            ' a week after the session date, and 0 leaves it on the session date.
            dtpReqDate.Value() = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)

            'PC-2319 - Set default date
            dtpField13.Value = mSysVariables.dteSessionDate
            dtpField14.Value = mSysVariables.dteSessionDate

            ' Setting Rows.Count to 1 drops every data row and keeps the header. Setting it to 2
            ' then adds one empty line, and Select(1, 1, True) puts the cursor on its first cell
            ' and scrolls it into view. Grid editing and deletion are left off here.
            flxSales.AllowEditing = False
            flxSales.AllowDelete = False
            flxSales.Rows.Count = 1
            flxSales.Rows.Count = 2
            flxSales.Select(1, 1, True)

            nudSubTotal.Value() = 0
            nudDiscountPerc.Value() = 0
            nudDiscount.Value() = 0
            nudDiscountVAT.Value() = 0
            nudDeliveryCost.Value() = 0
            nudVAT.Value() = 0
            nudTotal.Value() = 0
            decOverallDisc = 0
            nudWeightCL.Value = 0
            nudVolumetricCL.Value = 0
            RoundingAmount = 0
            cboDelMethods.SelectedIndex = -1
            cboDelMethods.Enabled() = False
            cboSalesPerson.Enabled() = True
            cboSalesPerson.SelectedIndex() = -1
            cboStatusType.Enabled() = True
            cboStatusType.SelectedIndex = -1

            ' Evaluated after the invoice branch may have changed TransactionType, so a credit
            ' note form turned into an invoice hides the reason controls.
            If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then
                cboCNReason.Visible() = True
                cboCNReason.Enabled() = True
                lblCNReason.Visible() = True
            Else
                cboCNReason.Visible() = False
                cboCNReason.Enabled() = False
                lblCNReason.Visible() = False
            End If

            cboCNReason.SelectedIndex = -1

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' A failure here returns False after the controls above have already been reset,
                ' and the rest of this method is skipped.
                Dim cmdDA As New SqlClient.SqlCommand("SELECT intSalesAccrualProcess FROM tblCoOpts", cn)
                intDAAccrualType = cmdDA.ExecuteScalar()
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Function
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try


            ' The final document number assignment; it overwrites the value set after the number
            ' query.
            txtDocNumber.Text = GetNextDocNumber(0)

            cboField1.Enabled() = True
            cboField2.Enabled() = True
            cboField3.Enabled() = True
            cboField4.Enabled() = True
            cboField5.Enabled() = True
            cboField6.Enabled() = True
            cboField7.Enabled() = True
            cboField8.Enabled() = True
            cboField9.Enabled() = True
            cboField10.Enabled() = True
            cboField11.Enabled() = True
            cboField12.Enabled() = True

            chkRepair.Checked = False

            blnPartialBackordersAllowed = False

            ' chkPODRequired follows blnPODRequired on every clear and is left enabled.
            If blnPODRequired = True Then
                chkPODRequired.Checked = True
            Else
                chkPODRequired.Checked = False
            End If

            chkPODRequired.Enabled = True

            If lstPartNumbers.Count > 0 Then
                lstPartNumbers.Clear()
            End If

            'clear classes

            oAuthorizeTracking = New clAuthorizeTracking

            ' Fresh tracking and serial-adjust objects replace the previous document's instances
            ' rather than being cleared.
            oSerialNumbersAdjusts = New clSerialNumbersAdjusts()

            If TransactionType = SalesType.CreditRequest Then GridResetDefault()

            LoadOptionalFieldsAutoComplete()

            ' New GUIDs are generated on every clear, so each new document gets its own temporary
            ' and POD identifiers; intRowId restarts at 0 with them.
            strTempGuid = System.Guid.NewGuid().ToString
            strPODGuid = System.Guid.NewGuid().ToString

            intRowId = 0

            listInvBinExtRowId.Clear()
            listInvBinExt.Clear()

            blnContainerItemsOpened = False

            Try
                ' The delivery-cost table is rebuilt with six String columns, so the cost and
                ' billing method are held as text. A failure while adding columns is ignored and
                ' leaves a partly built table.
                dtDeliveryCosts = New DataTable
                dtDeliveryCosts.Columns.Add("bitIncluded", GetType(String))
                dtDeliveryCosts.Columns.Add("strPartNumber", GetType(String))
                dtDeliveryCosts.Columns.Add("strPartDescription", GetType(String))
                dtDeliveryCosts.Columns.Add("decDeliveryCost", GetType(String))
                dtDeliveryCosts.Columns.Add("strTaxCode", GetType(String))
                dtDeliveryCosts.Columns.Add("intBillingMethod", GetType(String))

            Catch ex As Exception
                'Do Nothing
            End Try

            If TransactionType = SalesType.CreditNote Then
                If Global.Palladium.Common.Shared.SystemVariables.PL_IsCreditNoteApprovalsActivated Then
                    ' With credit note approvals active, this overrides the earlier enable of
                    ' btnConvert for credit notes and also disables btnFiles.
                    btnConvert.Enabled = False
                    btnFiles.Enabled = False
                    strLastApprover = String.Empty
                End If
            End If

            cmdCustLookup.Focus()

            blnLBToInvoice = False
            ' These run after the type branches, so lblPayment and cboPayment end up visible for
            ' every type, including those whose branch hid them.
            lblPayment.Visible = True
            cboPayment.Visible = True
            btnSplitPayment.Visible = True
            blnIsCreditNoteFromInvoice = False
            zambiaCountryTransactionHelperEntity = New Global.Palladium.Entities.CommonEntity.ZambiaCountryTransactionHelperEntity()
            PickedDocumentNumber = String.Empty
            blnIsConvertingDoc = False
            lblLPONumber.Visible = False
            txtLPONumber.Visible = False

            'PC-3354 SO receipt button set to false
            'PC-3353 Hide Receipts button as not required
            'PC-3352 Set Allocated Receipts and Credit Note Amount to not visible 
            If TransactionType = SalesType.CreditNote OrElse TransactionType = 0 Then
                btnReceipts.Visible = False
                btnReceipts.Enabled = True
            Else
                btnReceipts.Visible = False
            End If

            'PC-3351 Adjust button text on Credit Note to Allocated Receipts
            btnReceipts.Text = "Allocated Receipts"

            ' A new split payment form is created on every clear, replacing the previous
            ' document's instance.
            formSplitPayment = New frmSplitPayments(False) 'PC-3495

            GetPendingApprovelCount() ''PC-5717

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs on every exit, including the early Exit Function paths, so both flags are False
            ' once the method returns.
            blnIsClearForm = False 'PC-4287 - Identify whether frmSales is cleared or not
            IsInCRRecord = False 'PC-4287 
        End Try

        ' Reached after normal completion and also after the outer Catch has shown an error.
        Return True
    End Function

#End Region

End Class
End Namespace
