' Resets the purchases form to an empty document of the current transaction type, ready for a new
' entry. ClearForm asks before throwing away unposted grid lines. It then resets the form's shared
' flags, lists and controls, and configures buttons, payment fields and default notes for
' invoices, returns, orders or requisitions. Next, it opens the shared connection to read the
' accrual setting, the next document numbers and whether any active dimension profile exists, and
' closes it again. It returns True when the reset finishes, and False when the user declines or a
' database step fails.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    ' Target Budget stuff
    ' Purchase Price - SA3693

    Private Function ClearForm(ByVal ForceClear As Boolean, Optional ByVal ClearVendNumber As Boolean = True) As Boolean

        ' ForceClear skips the discard prompt. ClearVendNumber set to False keeps the vendor
        ' number in txtVendNumber, while the vendor info and currency are still cleared further
        ' down.
        Dim intLineCount As Integer

        ' The prompt appears only for a document that is not posted. A posted document, or a
        ' forced clear, is wiped without asking.
        If blnPosted = False And ForceClear = False Then

            ' Row 0 is the header, so the scan starts at 1. The first row with text in column 1
            ' counts as a transaction line and raises the prompt once, after which Exit For stops
            ' the scan. An empty grid clears silently.
            For intLineCount = 1 To flxPurchases.Rows.Count - 1

                If Len(CStr(flxPurchases.Item(intLineCount, 1))) > 0 Then 'Check for transaction lines

                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        ' Declining returns False before any state changes, so the caller sees the
                        ' form untouched and the current document intact.
                        ClearForm = False
                        Exit Function
                    End If

                    ' These source-document flags are reset only here, after a confirmed discard.
                    ' A forced clear, or a grid with no lines, leaves them as they were.
                    blnSalesFreehandQuotes = False
                    blnPOReorder = False
                    strSalesFQDocNumber = ""
                    strSalesFQCustName = ""

                    Exit For

                End If

            Next intLineCount

        End If

        blnRecordInProgress = False
        btnRecord.Tag = ""
        ' Column 14 can be edited only when the process-total option is on. Columns 6 and 4 get
        ' fixed edit rights no matter the option.
        If blnAPAllowProcessTotal = True Then
            flxPurchases.Cols(14).AllowEditing = True
        Else
            flxPurchases.Cols(14).AllowEditing = False
        End If
        flxPurchases.Cols(6).AllowEditing = False
        flxPurchases.Cols(4).AllowEditing = True
        lblWHInfo.Text = String.Empty
        lblMessage.Visible = False
        lblMessage.Text = String.Empty
        blnMultipleGRV = False
        Me.TabControl1.SelectedTab = Me.tpgItems

        cboTerms.SelectedIndex = -1
        cboTerms.Enabled = False
        cboBuyer.Enabled = False
        cboDepartment.SelectedIndex = -1
        cboDepartment.Enabled = False
        cboStatusType.SelectedIndex = -1
        cboBuyer.SelectedIndex = -1

        cboStatusType.Enabled = False

        lblExchange.Visible = False
        nudExchange.Visible = False
        cmdExchange.Visible = False

        txtReference.Clear()
        txtReference.ReadOnly = False
        lblTotalAmt.Text = "Total:"

        strREName = ""
        blnPosted = False
        blnCreditBtnSelected = False

        blnDontCalcTotals = False
        blnAdjustingPO = False
        blnAdjustingRQ = False
        blnConvertingPO = False
        blnConvertingGV = False
        blnMultiplePORQ = False
        strConvertingDocNumber = ""
        blnConvertingRQ = False
        blnAdjustingInv = False

        blnSalesOrderCopy = False
        blnSalesOrderCopyMulti = False
        blnThirdPartyDoc = False
        blnDTLinesChanged = False
        blnSNLotCancelled = False

        blnTaxCodeChanged = False

        txtARRef.Text = ""
        txtARCustNumber.Text = ""

        tsbHistory.Enabled = False
        chkBookmark.Enabled = False
        chkBookmark.Checked = False

        blnBulkRFQ = False
        strBulkRFQDocNumber = ""

        blnVendorChanged = False
        strOldVendorNumber = ""

        strPickerVendor = ""

        strDefaultInvLocation = mSystemVariables.PL_oCurrentUser.DefaultInvLocation

        btnChangeDocInfo.Enabled = False

        mnuViewConvDoc.Enabled = False

        btnAdditionalCosts.Enabled = False

        btnItemImport.Enabled = False

        ResetDateCombo()
        dtpDocDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed
        dtpDocDate.Value = Settings.mSysVariables.dteSessionDate
        dtpReqDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
        ' The required date defaults to the session date plus intReqDays. For example, a session
        ' date of the 10th with intReqDays = 7 gives the 17th.
        dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, Settings.mSysVariables.dteSessionDate)
        cmdVendLookup.Enabled = True
        cboDelLocations.Enabled = True
        ' Setting -1 before 0 makes the combo raise its selection-change event even when item 0
        ' was already selected. The combo needs at least one item, or setting index 0 throws.
        cboDelLocations.SelectedIndex = -1
        cboDelLocations.SelectedIndex = 0
        cboApprovers.SelectedIndex = -1
        cboApprovers.Enabled = False
        txtShipTo.ReadOnly = True
        txtVendInvNo.ReadOnly = False
        txtVendInvNo.Clear()
        txtNotes.Clear()

        If TransactionType = frmPurchases.PurchaseType.PurchaseInvoice Or TransactionType = frmPurchases.PurchaseType.PurchaseReturns Then
            cboPayment.Visible = True
            lblPayment.Visible = True
            txtSource.Clear()
            lblSource.Visible = False
            txtSource.Visible = False
            ' The payment account fields stay hidden for on-account, split and installment
            ' payments. Only a direct payment method shows them and loads their details through
            ' GetPaymentMethodDetails. The installment check ignores case; the split check does
            ' not.
            If blnOnAccount = True Or cboPayment.Text = "Split Payment" Or cboPayment.Text.ToUpper = "INSTALLMENT SALE" Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdPaymentAcct.Visible = False
                lblPayWarning.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdPaymentAcct.Visible = True
                lblPayWarning.Visible = True
                GetPaymentMethodDetails()
            End If
        Else
            txtSource.Clear()
            lblSource.Visible = False
            txtSource.Visible = False
            lblPayment.Visible = False
            lblPayWarning.Visible = False
            ' Orders and requisitions relabel the remove menu as a cancel action.
            mnuFileRemove.Text = "Cancel Docu&ment…"
        End If
        txtAddInfo.Clear()
        txtAddInfo.ReadOnly = False
        txtSource.ReadOnly = False

        dtpDocDate.Enabled = True
        dtpReqDate.Enabled = True
        txtNotes.ReadOnly = False
        btnRecord.Enabled = True
        btnSave.Enabled = False


        btnAdjust.Enabled = False
        btnCredit.Enabled = False

        mnuFileRemove.Enabled = False
        listInvBinExt.Clear()
        listInvBinExtRowId.Clear()
        If blnPaymentsEnabled = True Then
            ' A user whose preferred method is Split Payment starts on the on-account entry. When
            ' payments are disabled, the form is always forced to on-account.
            If Settings.mSysVariables.PL_UserSettings.PurchPayVia = "Split Payment" Then
                cboPayment.SelectedIndex = cboPayment.FindStringExact(strOnAccount)
            Else
                cboPayment.SelectedIndex = cboPayment.FindStringExact(Settings.mSysVariables.PL_UserSettings.PurchPayVia)
            End If
        Else
            cboPayment.SelectedIndex = cboPayment.FindStringExact(strOnAccount)
        End If

        cboPayment.Enabled = blnPaymentsEnabled
        cmdPaymentAcct.Enabled = True

        nudDiscountPerc.Enabled = False

        ' Each transaction type gets its own button, notes and payment-field setup here. In this
        ' block the account field visibility depends only on blnOnAccount, not on the payment text
        ' checked above. Orders and requisitions hide all payment fields.
        Select Case TransactionType

            Case frmPurchases.PurchaseType.PurchaseInvoice

                btnConvert.Enabled = True
                btnCopySO.Visible = False
                btnSubmit.Visible = False
                btnOrderForm.Enabled = False
                mnuPurchaseOrderForm.Enabled = False
                txtVendInvNo.Visible = True
                lblRef.Visible = True
                cboPayment.Visible = True
                lblPayment.Visible = True
                If blnOnAccount = True Then
                    txtAcctNumber.Visible = False
                    txtAcctDesc.Visible = False
                    cmdPaymentAcct.Visible = False
                Else
                    txtAcctNumber.Visible = True
                    txtAcctDesc.Visible = True
                    cmdPaymentAcct.Visible = True
                    GetPaymentMethodDetails()
                End If
                ' Invoices and returns start with the automatic invoice note. Orders and
                ' requisitions use their own notes in the Case Else branch.
                txtNotes.Text = strAutoPI
                btnRecall.Enabled = True
            Case frmPurchases.PurchaseType.PurchaseReturns
                btnConvert.Visible = False
                btnCopySO.Visible = False
                btnSubmit.Visible = True
                btnOrderForm.Enabled = False
                mnuPurchaseOrderForm.Enabled = False
                txtVendInvNo.Visible = True
                lblRef.Visible = True
                cboPayment.Visible = True
                lblPayment.Visible = True
                If blnOnAccount = True Then
                    txtAcctNumber.Visible = False
                    txtAcctDesc.Visible = False
                    cmdPaymentAcct.Visible = False
                Else
                    txtAcctNumber.Visible = True
                    txtAcctDesc.Visible = True
                    cmdPaymentAcct.Visible = True
                    GetPaymentMethodDetails()
                End If
                txtNotes.Text = strAutoPI
                btnRecall.Enabled = False
            Case Else
                If TransactionType = frmPurchases.PurchaseType.PurchaseOrder Then
                    btnConvert.Enabled = True
                    btnSubmit.Visible = True
                End If
                If TransactionType = frmPurchases.PurchaseType.Requisition Then
                    btnConvert.Enabled = False
                    btnSubmit.Visible = False
                End If
                btnCopySO.Visible = True
                btnCopySO.Enabled = True
                btnOrderForm.Enabled = True
                mnuPurchaseOrderForm.Enabled = True
                txtVendInvNo.Visible = False
                lblRef.Visible = False
                lblSource.Visible = False
                txtSource.Visible = False
                cboPayment.Visible = False
                lblPayment.Visible = False
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdPaymentAcct.Visible = False
                If TransactionType = frmPurchases.PurchaseType.PurchaseOrder Then
                    txtNotes.Text = strAutoPO
                End If
                If TransactionType = frmPurchases.PurchaseType.Requisition Then
                    txtNotes.Text = strAutoRQ
                End If
                btnRecall.Enabled = False
        End Select


        If ClearVendNumber = True Then txtVendNumber.Clear()

        strVendCurrencyCode = ""
        intDeliveryMethod = 0
        strTaxCode = ""
        txtVendorInfo.Clear()
        txtVendInvNo.Clear()

        flxApprovers.Rows.Count = 1

        'Clear grid thoroughly
        flxPurchases.Rows.Count = 1
        ' Setting the count to 1 removes every data row, including their contents. Setting it to 2
        ' then adds one fresh blank row, which is selected so entry starts at row 1, column 1.
        flxPurchases.Rows.Count = 2
        flxPurchases.Select(1, 1, True)

        ' The grid stays read-only until other code enables editing, typically once a vendor is
        ' chosen.
        flxPurchases.AllowEditing = False
        flxPurchases.AllowDelete = False

        nudSubTotal.Value = 0
        nudDiscountPerc.Value = 0
        nudDiscount.Value = 0
        nudDiscountVAT.Value = 0
        nudVAT.Value = 0
        nudTotal.Value = 0
        nudWeightCL.Value = 0
        nudVolumetricCL.Value = 0

        decOverallDisc = 0

        mnuPurchasesCenters.Enabled = False
        mnuAssetsReallocate.Enabled = False
        btnProject.Enabled = False
        mnuPurchasesProjects.Enabled = False
        mnuNavPrevious.Enabled = False
        mnuNavNext.Enabled = False

        btnSubmit.Enabled = False

        Try

            'SA1436 - open cn
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Retrieve the Accrual Setup
            Dim cmd As New SqlCommand("SELECT intAccrualProcess FROM tblCoOpts", cn)
            ' CInt of an empty result gives 0, so a missing options row reads as accrual type 0.
            intGRVAccrualType = CInt(cmd.ExecuteScalar)

            ' Create command to get next Doc Numbers 
            cmd = New SqlCommand("SELECT ISNULL(MAX(lngPINumber), 0) + 1,ISNULL(MAX(lngPONumber), 0) + 1,ISNULL(MAX(lngDNNumber), 0) + 1,ISNULL(MAX(lngRQNumber), 0) + 1 FROM tblLastIDs", cn)
            ' The aggregate query returns exactly one row. ISNULL turns an empty table into 0
            ' before adding 1. For example, a highest PO number of 41 gives 42, and no rows gives
            ' 1.
            Using rdr = cmd.ExecuteReader
                rdr.Read()
                lngNextPINumber = CLng(rdr(0))
                lngNextPONumber = CLng(rdr(1))
                lngNextDNNumber = CLng(rdr(2))
                lngNextRQNumber = CLng(rdr(3))
                rdr.Close()
            End Using

            ' Update doc number
            txtDocNumber.Text = GetNextDocNumber(0)

            ' Disable option to capture dimensions if no dimension profile is defined
            cmd = New SqlCommand("SELECT COUNT(strDimProCode) FROM tblDimensionProfiles WHERE bitInactive = 0", cn)
            ' Column 4 offers its "|..." combo list only when at least one active dimension
            ' profile exists. With a count of 0 the list is empty and the cell has no list editor.
            Dim intCount As Integer = cmd.ExecuteScalar
            flxPurchases.Cols(4).ComboList = IIf(intCount = 0, "", "|...")

        Catch ex As Exception
            ' On any database error, the dialog is shown and the function returns False. The
            ' resets below are then skipped, so dimensions, lists, tracking objects and the temp
            ' GUID keep their previous values.
            ErrorDialog.Show(ex, Me, False)
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        DimensionsList.Clear()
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

        txtStatsAccBalance.Clear()
        txtStatsOpenOrders.Clear()
        txtStatsOpenQuotes.Clear()
        txtStatsCreditAvailable.Clear()

        If lstPartNumbers.Count > 0 Then
            lstPartNumbers.Clear()
        End If

        ' New tracking objects replace the previous ones, so no authorization or serial-number
        ' adjustment carries over to the next document.
        oAuthorizeTracking = New clAuthorizeTracking
        oSerialNumbersAdjusts = New clSerialNumbersAdjusts

        LoadOptionalFieldsAutoComplete()

        ' Each successful clear creates a new temporary identifier for the new document.
        strTempGuid = Guid.NewGuid.ToString

        mnuChangeVend.Enabled = False
        mnuChangeVend.Visible = False
        ' The change-vendor menu is shown only for orders and requisitions. It is always disabled
        ' at this point, so other code must enable it.
        If (TransactionType = frmPurchases.PurchaseType.PurchaseOrder) Or (TransactionType = frmPurchases.PurchaseType.Requisition) Then
            mnuChangeVend.Visible = True
        End If


        'Reset Stat variables
        numLastInvioceCostVar.Value = 0
        numLastInvioceCostVar.ForeColor = Color.Black
        numLastInvioceCost.Value = 0

        numAverageCostVar.Value = 0
        numAverageCostVar.ForeColor = Color.Black
        numAverageCost.Value = 0

        numStandardCostVar.Value = 0
        numStandardCostVar.ForeColor = Color.Black
        numStandardCost.Value = 0

        List_exists_RowWarn.Clear()

        ' 2022.5 - PO Approvals
        If (TransactionType = frmPurchases.PurchaseType.PurchaseOrder) AndAlso (mSystemVariables.blnUsingPOApprovals = True) Then
            btnConvert.Enabled = False
            btnCopySO.Enabled = False
            btnOrderForm.Enabled = False
            btnFiles.Enabled = False
            strLastApprover = String.Empty
        End If

        cmdVendLookup.Focus()

        IsInCRRecord = False
        ' intRowId restarts at 1 together with the cleared bin list.
        listInvBinExt.Clear()
        intRowId = 1

        ' Target Budget
        listPurchaseTargetBudgetInfo.Clear()
        listPurchaseTargetBudgetCalculation.Clear()

        ' Clear list each time. - SA3693
        If lstTempPurchasePrice.Count > 0 Then
            lstTempPurchasePrice.Clear()
        End If
        If lstPurchasePrice.Count > 0 Then
            lstPurchasePrice.Clear()
        End If
        If lstOldPurchasePrice.Count > 0 Then
            lstOldPurchasePrice.Clear()
        End If

        blnFromProcessJob = False
        DocNumberPJ = String.Empty

        ' Payments are relevant only to invoices and returns. The button is shown but disabled
        ' until a document can have allocated payments.
        If TransactionType = PurchaseType.PurchaseInvoice OrElse TransactionType = PurchaseType.PurchaseReturns Then
            btnPayments.Visible = True
            btnPayments.Enabled = False
        Else
            btnPayments.Visible = False
        End If

        btnPayments.Text = "Allocated Payments"

        ' True tells the caller that every reset step completed.
        Return True

    End Function
End Class
End Namespace
