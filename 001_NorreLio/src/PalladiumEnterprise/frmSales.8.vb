' Re-opens a posted sales document (invoice, credit note, sales order, credit request or quote)
' for editing when the Adjust button or menu item is used. The handler first runs guard checks
' and, when the current user lacks the adjust right for the document type, an administrator
' authorization dialog whose result is added to oAuthorizeTracking. Inside one Try block it checks
' periods and payments, switches the form's controls to edit mode, and rebuilds per-line grid
' data: serial snapshots, bin assignments, item types, stock quantities and tax lines. Invoices or
' credit requests with separate live payments are shown in DocumentViewer and reloaded instead of
' being opened for edit. It then refreshes customer settings, upsell, BOM lines, pricing, totals,
' delivery costs and attachment buttons, keeping blnLoadingOrConverting raised until that work
' ends.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.CommonConversion
Imports NorreLio.Palladium.Common.FileLevel.clDoc
Imports NorreLio.Palladium.Common.FileLevel.clDocType
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports System.ServiceModel
Imports System.Data.SqlTypes
Imports GrapeCity.ActiveReports
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Form Code"

    ''' <summary>
    ''' Runs only for a posted document (blnPosted); otherwise it returns without touching any
    ''' state. Once blnLoadingOrConverting is raised below, every return path clears it again,
    ''' including the error handlers and the DocumentViewer redirections.
    ''' </summary>
    Private Sub mnuEditAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click
        If blnPosted = True Then
            ' When ESD is enabled and the ESD country is Kenya, compared by the enum member's name
            ' as a string, posted invoices are refused outright. Credit notes and other types pass
            ' this test.
            If TransactionType = SalesType.Invoice And DefaultOptions.IsESDEnabled And DefaultOptions.ESDCountry = Global.Palladium.Common.Enums.CountryTeleCodesEnum.Kenya.ToString() Then
                MessageBox.Show("Sales Invoice cannot be adjusted for Kenya Transaction!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                blnLoadingOrConverting = False
                Exit Sub
            End If
            CheckTheApprovers()
            blnContainerItemsOpened = False
            blnLoadingOrConverting = True
            'put this store in a variable so we can set it back
            Dim decStoreRoundingFactor As Decimal = RoundingAmount
            ' Invoices and credit notes using an instalment term (as IsISTermSelected reports)
            ' cannot be adjusted at all; other document types skip this test.
            If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) And IsISTermSelected() Then
                MessageBox.Show("Instalment Sale Invoices cannot be adjusted", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                blnLoadingOrConverting = False
                Exit Sub
            End If


            ValidateRevisionDataEntry()
            ' blnRevAdjust is raised for all five sales types before revision details are fetched;
            ' the invoice payment check further down clears it again when a separate payment is
            ' found.
            If TransactionType = SalesType.Invoice Or TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.Quote Or TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then
                blnRevAdjust = True
                GetRevisionDetails()
            End If
            Dim blnWarn As Boolean
            blnWarn = False
            ' ****************************************************************************** Start Authorization
            Select Case TransactionType
                Case SalesType.Invoice
                    ' A non-admin without the type's adjust right needs authorization. For
                    ' invoices, orders and quotes blnSalesFreehandQuotes waives that need; for
                    ' credit notes and credit requests it does not.
                    If PL_oCurrentUser.IsAdmin = False And PL_oCurrentUser.ARInvoiceAdjAllowed = False And blnSalesFreehandQuotes = False Then blnWarn = True
                Case SalesType.CreditNote
                    If PL_oCurrentUser.IsAdmin = False And PL_oCurrentUser.ARCNAdjAllowed = False Then blnWarn = True
                Case SalesType.SalesOrder
                    If PL_oCurrentUser.IsAdmin = False And PL_oCurrentUser.ARSOAdjAllowed = False And blnSalesFreehandQuotes = False Then blnWarn = True
                Case SalesType.CreditRequest
                    If PL_oCurrentUser.IsAdmin = False And PL_oCurrentUser.ARCRAdjAllowed = False Then blnWarn = True
                Case SalesType.Quote
                    If PL_oCurrentUser.IsAdmin = False And PL_oCurrentUser.ARSQAdjAllowed = False And blnSalesFreehandQuotes = False Then blnWarn = True
            End Select

            If blnWarn = True Then
                'Authorizations by Administrator
                Dim oAuthorization As frmAuthorization
                ' The dialog's caption is prefixed with "Adjustment" and its user list is filled
                ' only with users who could approve this kind of adjustment.
                oAuthorization = New frmAuthorization(frmAuthorization.AuthType.Sales)
                oAuthorization.Text = "Adjustment " & oAuthorization.Text

                Try
                    Dim oUsers As clUsers
                    oUsers = New clUsers()

                    ' A user qualifies when they are an admin or hold the adjust right matching
                    ' the document type, and are not locked out. Each is added by user name with
                    ' image index 0, and that name later keys back into oUsers.
                    For Each clU As cUser In oUsers
                        Select Case TransactionType
                            Case SalesType.Invoice
                                If (clU.IsAdmin Or clU.ARInvoiceAdjAllowed) AndAlso clU.IsLockedOut = False Then
                                    oAuthorization.lvwUsers.Items.Add(clU.UserName, 0)
                                End If
                            Case SalesType.CreditNote
                                If (clU.IsAdmin Or clU.ARCNAdjAllowed) AndAlso clU.IsLockedOut = False Then
                                    oAuthorization.lvwUsers.Items.Add(clU.UserName, 0)
                                End If
                            Case SalesType.SalesOrder
                                If (clU.IsAdmin Or clU.ARSOAdjAllowed) AndAlso clU.IsLockedOut = False Then
                                    oAuthorization.lvwUsers.Items.Add(clU.UserName, 0)
                                End If
                            Case SalesType.CreditRequest
                                If (clU.IsAdmin Or clU.ARCRAdjAllowed) AndAlso clU.IsLockedOut = False Then
                                    oAuthorization.lvwUsers.Items.Add(clU.UserName, 0)
                                End If
                            Case SalesType.Quote
                                If (clU.IsAdmin Or clU.ARSQAdjAllowed) AndAlso clU.IsLockedOut = False Then
                                    oAuthorization.lvwUsers.Items.Add(clU.UserName, 0)
                                End If
                        End Select
                    Next

                    ' The dialog is shown again after each wrong password, with the password box
                    ' cleared, until a password matches or the user cancels. Cancelling clears
                    ' blnLoadingOrConverting and leaves the document unadjusted. If no user is
                    ' selected, SelectedItems(0) throws and the Catch below ends the adjustment.
                    While True
200:                    If oAuthorization.ShowDialog(Me) = DialogResult.OK Then
                            ' The chosen list entry's text is used as the key into oUsers, so list
                            ' text and user names must match exactly.
                            If oUsers(oAuthorization.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(oAuthorization.txtPassword.Text) = True Then
                                Exit While
                            Else
                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                oAuthorization.txtPassword.Clear()
                            End If
                        Else
                            blnLoadingOrConverting = False
                            Exit Sub
                        End If
                    End While
                    Dim clAuth1 As clAuthTrack
                    'Save the authorization 
                    clAuth1 = New clAuthTrack
                    ' The authorization record stores both the approving user and the user doing
                    ' the adjustment, marked as a sales adjustment. The reason code is set only
                    ' when the reason combo has text.
                    clAuth1.DocType = mEntEnums.AuthType.Sales
                    clAuth1.Adjust = True
                    clAuth1.AuthUserName = oAuthorization.lvwUsers.SelectedItems(0).Text
                    clAuth1.UserName = PL_oCurrentUser.UserName
                    clAuth1.ChangeType = mEntEnums.ChangeType.Other
                    If Len(oAuthorization.cboAuthReason.Text) > 0 Then clAuth1.ReasonCode = oAuthorization.cboAuthReason.Text
                    oAuthorizeTracking.Add(clAuth1)

                Catch ex As Exception
                    ' Any failure while loading users, checking the password or recording the
                    ' authorization shows the error and aborts with the form left posted. The
                    ' Finally disposes the dialog on every path, including success.
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    flxSales.Focus()
                    blnLoadingOrConverting = False
                    Exit Sub
                Finally
                    oAuthorization.Dispose()
                End Try
            End If
            '******************************************************************* End Authorization

            blnFixDocNumber = False

            ' The document number box gets the standard control colour now that the document is
            ' being edited.
            txtDocNumber.BackColor = Color.FromKnownColor(KnownColor.Control)

            Try
                ' Grid painting is suspended for all the row rebuilding below; the Finally turns
                ' it back on on every exit from this block, including early Exit Sub calls.
                flxSales.Redraw = False

                If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                    ' Invoices and credit notes dated before the earliest allowed date are
                    ' refused. The exception lands in the Catch below, which clears the form.
                    If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then
                        Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")
                    End If
                    'adjust allocation
                    Dim bAllowProfitCenterSet As Boolean = True
                    ' AllowProfitCenterAlloc decides from the document number whether the
                    ' adjustment may go on; a False result ends quietly without clearing the form,
                    ' and the Finally still restores redraw and closes the connection.
                    bAllowProfitCenterSet = AllowProfitCenterAlloc(txtDocNumber.Text)

                    If bAllowProfitCenterSet = False Then
                        blnLoadingOrConverting = False
                        Exit Sub
                    End If
                End If

                If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                    ' With a session date lock, invoice and credit note dates are pinned to the
                    ' session date by making MinDate and MaxDate equal. Without the lock they may
                    ' range from the earliest to the maximum allowed date.
                    If blnLockToSessionDate = True Then
                        ResetDateCombo()
                        dtpDocDate.Value = mSysVariables.dteSessionDate
                        dtpDocDate.MinDate = mSysVariables.dteSessionDate
                        dtpDocDate.MaxDate = mSysVariables.dteSessionDate
                    Else
                        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
                        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
                    End If
                Else
                    ' For orders, quotes and credit requests the date range is reset only when a
                    ' freehand or conversion flag is set. The document date then moves to the
                    ' session date, and a required date in the past is pushed forward. Example:
                    ' session date the 10th, intReqDays 7, required date the 5th gives a new
                    ' required date of the 17th.
                    If blnSalesFreehandQuotes Or blnSoToInvoice Or blnQuoteToInvoice Or blnQuoteToSo Then
                        ResetDateCombo()
                        If blnLockToSessionDate = True Then
                            dtpDocDate.MinDate = mSysVariables.dteSessionDate
                            dtpDocDate.MaxDate = mSysVariables.dteSessionDate
                        Else
                            dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
                            dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
                        End If
                        dtpDocDate.Value = mSysVariables.dteSessionDate
                        dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed
                        If dtpReqDate.Value < mSysVariables.dteSessionDate Then
                            dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)
                        End If
                    End If
                End If

                ' The shared connection is opened here for the queries below and closed again in
                ' the Finally.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                strREName = ""

                ' Terms are editable only with the credit control right. The three department
                ' branches together enable the department combo only when departments are enabled
                ' and the user may change departments.
                cboTerms.Enabled = PL_oCurrentUser.ARCreditControl
                If Not PL_DepartmentsEnabled Then
                    cboDepartment.Enabled = PL_DepartmentsEnabled
                ElseIf Not PL_oCurrentUser.ARChangeDept Then
                    cboDepartment.Enabled = PL_oCurrentUser.ARChangeDept
                Else
                    cboDepartment.Enabled = PL_DepartmentsEnabled
                End If

                ' From here the form is switched into edit mode: header fields open up, and
                ' navigation, adjust, credit, remove and save are disabled while Record is
                ' enabled.
                nudExchange.Enabled = True
                cmdExchange.Enabled = True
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
                dtpField13.Enabled = True
                dtpField14.Enabled = True
                blnDontCalcTotals = False
                ' Clearing blnPosted makes the guard at the top of this handler stop it from
                ' running again until the document is posted.
                blnPosted = False

                cboDelLocations.Enabled = True
                cboDelMethods.Enabled = PL_oCurrentUser.AREditDeliveryMethod
                cboSalesPerson.Enabled = True
                cboStatusType.Enabled = True
                cboCNReason.Enabled = True
                txtAddInfo.ReadOnly = False
                txtShipTo.ReadOnly = False
                txtReference.ReadOnly = False

                flxSales.AllowDelete = True
                flxSales.AllowEditing = True

                dtpDocDate.Enabled = True
                dtpReqDate.Enabled = True
                txtNotes.ReadOnly = False

                ' Conversion and multi-document flags are cleared, so the rest of the form treats
                ' this as a plain adjustment rather than a conversion.
                blnSoToInvoice = False
                blnQuoteToInvoice = False
                blnQuoteToSo = False

                blnConvertingDA = False
                blnConvertingReq = False
                blnMultipleDA = False
                blnMultipleSOSQ = False
                mnuNavPrevious.Enabled = False
                mnuNavNext.Enabled = False
                btnChangeDocInfo.Enabled = False
                btnAdjust.Enabled = False
                btnCredit.Enabled = False
                mnuFileRemove.Enabled = False
                btnRemove.Enabled = False
                btnRecord.Enabled = True
                btnCheckContainers.Enabled = True
                blnContainerItemsOpened = False
                btnSave.Enabled = False
                chkPODRequired.Enabled = True
                mnuSalesCenters.Enabled = False
                blnLBToInvoice = False
                ' History and bookmark controls are made available for every type except credit
                ' requests.
                If TransactionType <> SalesType.CreditRequest Then
                    tssHistory.Visible = True
                    tsbBookmarks.Visible = True
                    chkBookmark.Enabled = True
                    tsbHistory.Enabled = True
                End If

                ' Payment controls appear only for invoices and credit notes. The receipt account
                ' fields are hidden for on-account sales, "Split Payment" and instalment terms,
                ' and are shown otherwise.
                If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                    cboPayment.Enabled = blnReceiptsEnabled
                    cmdReceiptAcct.Enabled = True
                    cboPayment.Visible = True
                    lblPayment.Visible = True
                    If blnOnAccount = True Or cboPayment.Text = "Split Payment" Or blnIsISTerm = True Then
                        txtAcctNumber.Visible = False
                        txtAcctDesc.Visible = False
                        cmdReceiptAcct.Visible = False
                    Else
                        txtAcctNumber.Visible = True
                        txtAcctDesc.Visible = True
                        cmdReceiptAcct.Visible = True
                    End If
                End If

                'Have to re-set the controls appropriately, as above we set them to edit mode ie all enabled
                flxSales_RowColChange(Nothing, Nothing)

                ' Holds the invoice's own journal id, which the two payment queries below compare
                ' against.
                Dim lngCustPayID As Long

                ' Freehand quotes skip every database check below and go straight to the tax
                ' rebuild in the Else branch.
                If blnSalesFreehandQuotes = False Then
                    If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                        lngCustPayID = 0

                        'Get the journal id of the invoice
                        Dim cmd11 As SqlCommand
                        cmd11 = New SqlCommand("SELECT lngJourID FROM tblInvoiceDoc WHERE strInvDocID = @SQDocID", cn)
                        cmd11.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        'lngCustPayID would be equivalent to journal id
                        lngCustPayID = cmd11.ExecuteScalar

                        'Searching the payment journal id, if it has only one payment 
                        Dim cmd As SqlCommand
                        ' Looks for unreversed payment allocations against this invoice that were
                        ' posted under a journal other than the invoice's own, meaning payments
                        ' made separately from the invoice. Only the first row is read; its
                        ' existence is what matters.
                        cmd = New SqlCommand("SELECT tblCustPay.lngJourID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE (tblCustTrans.strInvDocID = @SQDocID) AND (tblCustPay.bitReversed = 0) AND (tblCustTransDT.bitReversed = 0) AND (tblCustPay.lngJourID <> @SQJourID)", cn)
                        cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        cmd.Parameters.AddWithValue("@SQJourID", lngCustPayID)

                        Dim lngJourNo As Long = -1
                        Using myReader As SqlDataReader = cmd.ExecuteReader
                            If myReader.HasRows Then
                                myReader.Read()
                                'jounarl number
                                lngJourNo = myReader(0)
                                blnRevAdjust = False
                            End If
                            myReader.Close()
                        End Using

                        ' When a separate payment exists, the document is not opened for editing.
                        ' It is shown in DocumentViewer, then the form is cleared and the same
                        ' number reloaded through LoadInv. The number is taken before ClearForm
                        ' runs.
                        If lngJourNo <> -1 Then
                            Dim docNumberAdjust As String = txtDocNumber.Text
                            Dim oDocViewer As New Global.Palladium.Views.DocumentViewer(txtDocNumber.Text)
                            oDocViewer.ShowDialog()
                            ClearForm(True, True)
                            GetRevisionDetails()
                            blnLoadingOrConverting = False
                            flxSales.Redraw = True
                            Try
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch
                            End Try
                            PickedDocumentNumber = docNumberAdjust
                            LoadInv(PickedDocumentNumber)
                            Exit Sub

                        Else
                            ' With no separate payment, the invoice's own journal is checked for
                            ' allocation lines that were reversed. Any such row means the payment
                            ' taken with the invoice was reversed, and the adjustment is refused
                            ' through the Catch below.
                            Dim cmd1 As SqlCommand

                            'Searching the payment journal id, if it has reversed two transactions insert the same total invoice amount
                            cmd1 = New SqlCommand("SELECT tblCustPay.lngJourID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE (tblCustTrans.strInvDocID = @SQDocID) AND (tblCustTransDT.bitReversed = 1) AND (tblCustPay.lngJourID = @SQJourID)", cn)
                            cmd1.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                            cmd1.Parameters.AddWithValue("@SQJourID", lngCustPayID)

                            Dim lngJourNoR As Long
                            Using myReaderR As SqlDataReader = cmd1.ExecuteReader
                                If myReaderR.HasRows Then
                                    myReaderR.Read()
                                    'jounarl number
                                    lngJourNoR = myReaderR(0)

                                    Throw New InvalidUserOperationException("The transaction you are trying to adjust has had its payment transaction reversed in payments. This transaction must be manually credited / adjusted.")

                                End If
                                myReaderR.Close()
                            End Using


                            'Searching any transaction line which has reverse
                            Dim cmd2 As SqlCommand

                            ' bitDocReRated marks an invoice that was rerated for unrealized
                            ' exchange; such invoices are refused the same way.
                            cmd2 = New SqlCommand("SELECT bitDocReRated FROM tblCustTrans WHERE strInvDocID = @SQDocID", cn)
                            cmd2.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                            Dim bitDocReRated As Boolean
                            'bit of the invoice, where false saying there is not an reverse
                            bitDocReRated = cmd2.ExecuteScalar

                            If bitDocReRated = True Then
                                Throw New InvalidUserOperationException("The transaction you are trying to adjust has been rerated for unrealized exchange.. This transaction must be manually credited / adjusted.")

                            End If

                        End If

                        ' A fresh snapshot of stored serial and lot numbers is built for grid rows
                        ' flagged in column 43. Grid row i is queried as stored line number i, so
                        ' the grid order must match the saved line numbers.
                        oSerialNumbersAdjusts = New clSerialNumbersAdjusts

                        For i As Integer = 1 To flxSales.Rows.Count - 1

                            If CBool(flxSales(i, 43)) Then

                                ' Beyond the stored serial columns, the query returns, for lot
                                ' type 0 only, the serial's last status digit joined to its last
                                ' document id, the dimension flag and value, and the bin code
                                ' (empty when there is no bin).
                                Dim cmdSerials As SqlCommand = New SqlCommand("SELECT tblInvoiceDocDTSerial.*, CASE WHEN tblInvoiceDocDTSerial.intSerialLotType = 0 THEN ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID,'') ELSE '' END, CASE WHEN tblInvoiceDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, CASE WHEN tblInvoiceDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END, ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = tblInvoiceDocDTSerial.lngBinId), '') AS strBinCode FROM tblInvoiceDocDT INNER JOIN tblInvoiceDocDTSerial ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTSerial.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTSerial.intLineNo LEFT JOIN tblInvSerialExt ON tblInvoiceDocDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblInvoiceDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber	AND tblInvoiceDocDT.intLineNo = @SQLineNo ORDER BY lngID", cn)
                                cmdSerials.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                                cmdSerials.Parameters.AddWithValue("@SQLineNo", i)

                                Using dtbSerials As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmdSerials)
                                    While dtbSerials.Read()
                                        Dim objSerialNumberAdjust As clSerialNumberAdjust
                                        objSerialNumberAdjust = New clSerialNumberAdjust()
                                        ' History is examined only for lot type 0 rows that have a
                                        ' last-document text. The text is the status digit
                                        ' followed by the document id. Example: "2XY123" gives
                                        ' strLastDocID "2XY", strLastInvDocID "XY123", last status
                                        ' 2 and document prefix "XY".
                                        If CInt(dtbSerials.Item(8)) = 0 And CStr(dtbSerials.Item(10)).Length > 0 Then

                                            Dim strLastDocID As String = CStr(dtbSerials.Item(10)).Substring(0, 3)
                                            Dim strLastInvDocID As String = CStr(dtbSerials.Item(10)).Substring(1)
                                            Dim intLastStatus As Integer = strLastDocID.Substring(0, 1)

                                            If strLastDocID.Length > 0 Then
                                                Dim intLastDocType As String = strLastDocID.Substring(1, 2)
                                                Dim intNewStatus As Integer = 0

                                                ' The status this line would now give the serial is
                                                ' 1 when the credit button is selected or the grid
                                                ' quantity is negative, and 2 otherwise.
                                                If blnCreditBtnSelected = True Or CDec(flxSales(i, 4)) < 0 Then
                                                    intNewStatus = 1
                                                Else
                                                    intNewStatus = 2
                                                End If

                                                ' LastDoc is recorded only when that status differs
                                                ' from the stored one or the serial last belonged to
                                                ' a different document (compared
                                                ' case-insensitively). Example: last status 2 on
                                                ' this same invoice with a positive quantity leaves
                                                ' LastDoc unset.
                                                If intLastStatus <> intNewStatus Or StrComp(txtDocNumber.Text, strLastInvDocID, CompareMethod.Text) <> 0 Then
                                                    objSerialNumberAdjust.LastDoc = strLastDocID.Substring(1, 2)
                                                End If
                                            End If

                                            objSerialNumberAdjust.LastStatus = intLastStatus

                                        End If

                                        objSerialNumberAdjust.LineNumber = i
                                        objSerialNumberAdjust.PartNumber = CType(flxSales(i, 1), String)
                                        objSerialNumberAdjust.SerialNumber = dtbSerials.Item(2)
                                        objSerialNumberAdjust.Location = flxSales(i, 3)
                                        ' The serial quantity takes the sign of the grid line, so
                                        ' a negative line stores a negated serial quantity.
                                        If CDec(flxSales(i, 4)) < 0 Then
                                            objSerialNumberAdjust.Quantity = CDec(dtbSerials.Item(3)) * -1
                                        Else
                                            objSerialNumberAdjust.Quantity = dtbSerials.Item(3)
                                        End If
                                        objSerialNumberAdjust.Unit = dtbSerials.Item(4)
                                        objSerialNumberAdjust.ExpiryDateExists = dtbSerials.Item(6)
                                        ' The expiry date is copied only when the expiry flag is
                                        ' set; a null bin id becomes 0.
                                        If CBool(dtbSerials.Item(6)) Then objSerialNumberAdjust.ExpiryDate = dtbSerials.Item(7)
                                        objSerialNumberAdjust.SerialLotType = dtbSerials.Item(8)
                                        objSerialNumberAdjust.DimensionExists = dtbSerials.Item(11)
                                        objSerialNumberAdjust.Dimension = dtbSerials.Item(12)
                                        objSerialNumberAdjust.BinID = CType(IIf(dtbSerials.Item(9) IsNot DBNull.Value, dtbSerials.Item(9), 0), Long)
                                        objSerialNumberAdjust.Bin = dtbSerials.Item(13)
                                        oSerialNumbersAdjusts.Add(objSerialNumberAdjust)

                                    End While
                                    dtbSerials.Close()
                                End Using
                            End If


                        Next

                        ' Bin assignments are rebuilt for every row. Non-service items first
                        ' reload their bins through getAllBinItems; then column 86 (bin names) and
                        ' column 84 (bin ids) drive UpdateBinQtyAssignList.
                        For Z As Integer = 1 To flxSales.Rows.Count - 1

                            If CType(flxSales(Z, 15), Integer) <> mEnums.PL_InvItemType.Service Then
                                getAllBinItems(CType(flxSales(Z, 1), String), CType(flxSales(Z, 3), String), Z, CType(flxSales(Z, 15), Integer), txtDocNumber.Text)
                            End If

                            Dim strBinsSource As String = CType(flxSales(Z, 86), String)
                            Dim strBinLineId As String

                            If CType(Not String.IsNullOrEmpty(flxSales(Z, 84)), Boolean) Then
                                strBinLineId = CType(flxSales(Z, 84), String)
                            Else
                                ' An empty bin id column becomes the text "0", so the later
                                ' conversion to Long gives bin id 0.
                                strBinLineId = CType(0, String)
                            End If

                            ' For a comma list the names and ids are paired by position, and each
                            ' bin's quantity is read back from the stored bin lines. Example:
                            ' names "A,B" with ids "5,9" make two calls with the saved quantities
                            ' of bins 5 and 9. A single bin takes the whole grid quantity from
                            ' column 4.
                            If strBinsSource.Contains(",") Then
                                Dim arrBins() As String = strBinsSource.Split(",")
                                Dim arrBinID() As String = strBinLineId.Split(",")
                                For iter As Integer = 0 To arrBins.Count - 1
                                    Dim cmd2 As SqlCommand
                                    cmd2 = New SqlCommand("SELECT decQty FROM tblInvoiceDocDTBin Where strInvDocID = @SQstrInvDocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                                    cmd2.Parameters.AddWithValue("@SQstrInvDocID", txtDocNumber.Text)
                                    cmd2.Parameters.AddWithValue("@SQintLineNo", Z)
                                    cmd2.Parameters.AddWithValue("@SQlngBinId", CType(arrBinID(iter), Long))
                                    Dim qty As Decimal = cmd2.ExecuteScalar
                                    UpdateBinQtyAssignList(Z, CType(flxSales(Z, 1), String), arrBins(iter), qty, CType(arrBinID(iter), Long), False)
                                Next
                            Else
                                UpdateBinQtyAssignList(Z, CType(flxSales(Z, 1), String), strBinsSource, flxSales(Z, 4), CType(strBinLineId, Long), False)
                            End If

                        Next
                    ElseIf TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.CreditRequest Then
                        ' When invoices were already generated from a sales order, the user must
                        ' confirm with OK. Cancel clears the form and ends the adjustment without
                        ' an error.
                        If TransactionType = SalesType.SalesOrder Then
                            Dim cmd10 As SqlCommand
                            cmd10 = New SqlCommand("SELECT COUNT(strInvDocID) FROM tblInvoiceDoc WHERE strOrdDocID = @SQOrdID", cn)
                            cmd10.Parameters.AddWithValue("@SQOrdID", txtDocNumber.Text)
                            Dim intCount As Integer = cmd10.ExecuteScalar

                            If intCount > 0 Then
                                If MessageBox.Show("Warning: This Sales Order has " & CStr(intCount) & " invoice(s) generated from it. The Sales Order quantity may be adjusted, as long as the quantity does not get changed to below the invoiced quantity." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then
                                    ClearForm(True, True)
                                    blnLoadingOrConverting = False
                                    Exit Sub
                                End If
                            End If
                            'adding allocation for credit requests if the credit request is paid
                            'pT.000778-The Amount cannot be credited, if there is already a payment from the customer for the same request.
                        ElseIf TransactionType = SalesType.CreditRequest Then
                            Dim cmd7 As SqlCommand
                            ' A credit request with an unreversed payment linked through its order
                            ' document id is redirected to DocumentViewer and reloaded, in the
                            ' same way as a separately paid invoice.
                            cmd7 = New SqlCommand("SELECT tblCustPay.lngJourID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE (tblCustTrans.strOrdDocID = @SQDocID) AND (tblCustPay.bitReversed = 0) AND (tblCustTransDT.bitReversed = 0) ", cn)
                            cmd7.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                            Dim lngJourNoOrd As Long = -1
                            Using myReader1 As SqlDataReader = cmd7.ExecuteReader
                                If myReader1.HasRows Then
                                    myReader1.Read()
                                    lngJourNoOrd = myReader1(0)
                                End If
                                myReader1.Close()
                            End Using
                            If lngJourNoOrd <> -1 Then
                                Dim docNumberAdjust As String = txtDocNumber.Text
                                Dim oDocViewer As New Global.Palladium.Views.DocumentViewer(txtDocNumber.Text)
                                oDocViewer.ShowDialog()
                                ClearForm(True, True)
                                GetRevisionDetails()
                                blnLoadingOrConverting = False
                                flxSales.Redraw = True
                                Try
                                    If cn.State <> ConnectionState.Closed Then cn.Close()
                                Catch
                                End Try
                                PickedDocumentNumber = docNumberAdjust

                                LoadInv(PickedDocumentNumber)
                                Exit Sub

                            End If


                        End If

                    End If 'end if sales order or creditrequest

                    'to check if the item is not added on the form
                    For i As Integer = 1 To flxSales.Rows.Count - 1
                        ' Each row with a part number is refreshed from the database. A non-empty
                        ' column 88 sets blnAdjustingDA, which stays set for the rest of the loop.
                        If Len(flxSales(i, 1)) > 0 Then

                            If Not String.IsNullOrEmpty(Convert.ToString(CType(flxSales(i, 88), String))) Then
                                blnAdjustingDA = True
                            End If

                            Dim cmdType As SqlCommand
                            ' Item type, price-change permission and the sell-from-stock value are
                            ' reloaded into columns 15, 16 and 46. A part missing from tblInv
                            ' throws InventoryNotFoundException, which clears the form through the
                            ' Catch below.
                            cmdType = New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                            cmdType.Parameters.AddWithValue("@SQPart", CType(flxSales(i, 1), String)).SqlDbType = SqlDbType.NVarChar

                            Using dtrType As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmdType)
                                dtrType.Read()
                                If dtrType.HasRows Then
                                    flxSales(i, 15) = CType(dtrType(0), Integer) 'type
                                    flxSales(i, 16) = CBool(dtrType(1)) 'open price
                                    flxSales(i, 46) = CDec(dtrType(2))
                                Else
                                    Throw New InventoryNotFoundException("Item Not Found: " & CType(flxSales(i, 1), String))
                                End If
                                dtrType.Close()
                            End Using

                            ' Types other than invoices and credit notes reload the ordered stock
                            ' quantity and the remaining stock quantity for the matching order
                            ' line into columns 41 and 47.
                            If TransactionType <> SalesType.Invoice And TransactionType <> SalesType.CreditNote Then 'this is just adjusting so doesn't matter that we make these calculations on add as they get reset at the end if its only adjust mode
                                Dim cmdStockOrdered As SqlCommand
                                cmdStockOrdered = New SqlCommand("SELECT decStockQty, decStockQtyRemain FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc AND intLineNo = @SQLine", cn)
                                cmdStockOrdered.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
                                cmdStockOrdered.Parameters.AddWithValue("@SQLine", i)

                                Using dtrStockOrdered As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmdStockOrdered)
                                    dtrStockOrdered.Read()
                                    flxSales(i, 41) = CDec(dtrStockOrdered(0))
                                    flxSales(i, 47) = CDec(dtrStockOrdered(1))
                                    dtrStockOrdered.Close()
                                End Using

                            End If

                            'Part 1: Getting list of tax codes always (ignore if tax structure not set up as AccessDenied handled in Function) 
                            If oTaxCodes.TaxNotSetup = False Then
                                ' The tax names allowed for the part are collected from tblInvEx
                                ' and combined with the header tax codes and customer exemptions
                                ' into a clTaxLine. The line's tax code comes from column 11 and
                                ' its amount from column 13, and the object is stored in column
                                ' 14.
                                Dim oTaxUsed As clTaxExemptions = New clTaxExemptions
                                'Get list of tax codes if usetaxcode is true, as on header level this would have already been set
                                Dim cmd14 As SqlCommand
                                cmd14 = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                cmd14.Parameters.AddWithValue("@SQPart", CType(flxSales(i, 1), String))

                                Using myReader3 As SqlDataReader = cmd14.ExecuteReader
                                    While myReader3.Read

                                        oTaxUsed.Add(CType(myReader3(0), String))

                                    End While
                                    myReader3.Close()
                                End Using

                                Dim nTaxLine As clTaxLine
                                nTaxLine = New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxUsed)
                                nTaxLine.InputTaxCode = CType(flxSales(i, 11), String)
                                nTaxLine.InputLineAmount = CType(flxSales(i, 13), Decimal)
                                flxSales(i, 14) = nTaxLine
                                ' When the code yields exactly one tax line and a non-zero tax was
                                ' saved, that saved amount is entered back as the tax so the
                                ' recorded figure is kept. Example: one code and a saved tax of
                                ' 15.00 puts 15.00 back in column 12. Otherwise column 12 is
                                ' recalculated.
                                If nTaxLine.Count = 1 And CType(flxSales(i, 12), Decimal) <> 0 Then
                                    nTaxLine.DetailLine(0).EnterTaxAmount = CType(flxSales(i, 12), Decimal)
                                    flxSales(i, 12) = nTaxLine.ReturnTotalTax
                                Else
                                    flxSales(i, 12) = nTaxLine.ReturnTotalTax
                                End If
                            Else
                                ' Without a tax structure, the line's tax code is blanked.
                                flxSales(i, 11) = ""
                            End If
                            'End tax calculation

                        End If

                    Next i

                Else
                    ' Freehand quotes get only the tax rebuild, following the same rules as the
                    ' main loop.
                    For i As Integer = 1 To flxSales.Rows.Count - 1
                        If Len(flxSales(i, 1)) > 0 Then
                            'Part 1: Getting list of tax codes always (ignore if tax structure not set up as AccessDenied handled in Function) 
                            If oTaxCodes.TaxNotSetup = False Then
                                Dim oTaxUsed As clTaxExemptions = New clTaxExemptions
                                'Get list of tax codes if usetaxcode is true, as on header level this would have already been set
                                Dim cmd16 As SqlCommand
                                cmd16 = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                cmd16.Parameters.AddWithValue("@SQPart", CType(flxSales(i, 1), String))

                                Using myReader3 As SqlDataReader = cmd16.ExecuteReader
                                    While myReader3.Read

                                        oTaxUsed.Add(CType(myReader3(0), String))

                                    End While
                                    myReader3.Close()
                                End Using

                                Dim nTaxLine As clTaxLine
                                nTaxLine = New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxUsed)
                                nTaxLine.InputTaxCode = CType(flxSales(i, 11), String)
                                nTaxLine.InputLineAmount = CType(flxSales(i, 13), Decimal)
                                flxSales(i, 14) = nTaxLine
                                If nTaxLine.Count = 1 And CType(flxSales(i, 12), Decimal) <> 0 Then
                                    nTaxLine.DetailLine(0).EnterTaxAmount = CType(flxSales(i, 12), Decimal)
                                    flxSales(i, 12) = nTaxLine.ReturnTotalTax
                                Else
                                    flxSales(i, 12) = nTaxLine.ReturnTotalTax
                                End If
                            Else
                                flxSales(i, 11) = ""
                            End If
                            'End tax calculation

                        End If
                    Next

                End If

            Catch ex As Exception
                ' Any exception in the block above, whether a closed period, reversed payment,
                ' rerate, missing item or database error, shows the error, clears the form,
                ' reloads revision details and ends the adjustment.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

                ClearForm(True, True)
                GetRevisionDetails()
                blnLoadingOrConverting = False
                Exit Sub
            Finally
                flxSales.Redraw = True
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            ' Terms and delivery method text are saved before the customer settings and delivery
            ' methods are reloaded, then reselected by exact text. Text that is no longer listed
            ' gives index -1, leaving nothing selected.
            Dim StoreTerms2 As Object
            Dim storeDelMeth2 As Object
            StoreTerms2 = cboTerms.Text
            storeDelMeth2 = cboDelMethods.Text

            'tell retrievecustomersettings not to populate combo boxes so we don't get all the mess with the doc SI-1073
            RetrieveCustomerSettings(True, False)
            RetrieveCustomerLocations()
            PopulateCboDelMethods()
            cboTerms.SelectedIndex = cboTerms.FindStringExact(CType(StoreTerms2, String))
            cboDelMethods.SelectedIndex = cboDelMethods.FindStringExact((CType(storeDelMeth2, String)))

            RemoveHPFinanceCharge()

            SetVATNumber(True)

            'Do not want to check upsell for credit notes or credit requests or if there is a total of zero or if group box has been checked off
            'blnCopyNoUpsell is set if we are being called from the duplicate doc funct but don't want to do upsell again
            If blnCopyNoUpsell = True Or TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Or (TransactionType = SalesType.Invoice And nudTotal.Value < 0) Then
            Else
                FetchUpsellItems("", True, 0)
            End If

            If blnTaxCodeChanged = True Then

                ' When the tax code changed, every row is run through FlxAfterEdit as though
                ' column 4 (quantity) had been edited, so its dependent values are recalculated.
                For y As Integer = 1 To flxSales.Rows.Count - 1
                    'repercuss through all the effects of changing this field
                    FlxAfterEdit(4, y, blnSNLotCancelled, False, False, False, False, False, False, False, 1, False, False, False)
                Next

            End If

            'may need to add an extra entry to the grid if the last one is a serial number item with serials
            ValidateGridAddNewIfNeeded(False, True, False, False)

            'if we have an item with a bom assigned and stock built/assembled then need to disable the qty field and the extra line
            For i As Integer = 1 To flxSales.Rows.Count - 1
                ' If any row has a value in column 92 and column 91 set, the quantity column and
                ' the last grid row become read-only for the whole grid, and nothing here unlocks
                ' them.
                If Not String.IsNullOrWhiteSpace(Convert.ToString(flxSales(i, 92))) And flxSales(i, 91) = True Then
                    flxSales.Cols(4).AllowEditing = False
                    flxSales.Rows(flxSales.Rows.Count - 1).AllowEditing = False
                End If
            Next

            ' Invoices and credit notes set blnAdjustingInv and flagAdjustInv; the other types set
            ' blnAdjusting and clear flagAdjustInv.
            If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                blnAdjustingInv = True
                flagAdjustInv = True
            Else
                blnAdjusting = True
                flagAdjustInv = False
            End If

            'when adjusting things can have been made processed since the order was previously processed and stock assigned
            If (TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.CreditRequest Or TransactionType = SalesType.Quote) And blnAdjusting = True Then
                For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                    ' For orders, credit requests and quotes, BOM lines are reloaded only for part
                    ' rows whose columns 60 and 61 are equal. For invoices and credit notes every
                    ' part row reloads its BOM.
                    If CDec(flxSales(intLoop, 60)) = CDec(flxSales(intLoop, 61)) Then If Len(CType(flxSales(intLoop, 1), String)) > 0 Then LoadBOM(intLoop, True)
                Next intLoop
            ElseIf (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) And blnAdjustingInv = True Then
                'we want bom replacement lines to show if .invoice or in  revision
                For intLoop As Integer = 1 To flxSales.Rows.Count - 1
                    If Len(CType(flxSales(intLoop, 1), String)) > 0 Then LoadBOM(intLoop, True)
                Next intLoop

            End If

            ' Contract pricing is applied before the saved rounding amount is put back, so
            ' CalcTotals(True) works with the document's original rounding.
            CalcContractPricing(False)

            RoundingAmount = decStoreRoundingFactor
            CalcTotals(True)

            ' The buyout cost button is enabled and highlighted only when the grid holds a buyout
            ' item and Record is enabled.
            If GridContainsBuyout() And btnRecord.Enabled Then
                btnEditBuyoutCost.Enabled = True
                blnBuyoutItemSelected = True
                Me.btnEditBuyoutCost.BackColor = Color.DodgerBlue
            Else
                blnBuyoutItemSelected = False
            End If

            If blnSalesFreehandQuotes = False Then
                Try
                    ' blnSPIgnore stays raised while the delivery location is reselected and is
                    ' cleared in the Finally. The ship-to name is the first line of txtShipTo, or
                    ' the whole text when it has no line break. Example: "Main Store" followed by
                    ' a new line and a street gives "Main Store".
                    blnSPIgnore = True
                    Dim strShipToName As String = ""
                    If txtShipTo.Text.IndexOf(vbCrLf) <= 0 Then
                        strShipToName = txtShipTo.Text
                    Else
                        strShipToName = txtShipTo.Text.Substring(0, txtShipTo.Text.IndexOf(vbCrLf))
                    End If


                    cboDelLocations.SelectedIndex = cboDelLocations.Items.IndexOf(strShipToName)
                    cboDelMethods.SelectedItem = cboDelMethods.SelectedItem
                Catch
                    ' Any failure while matching the delivery location falls back to the first
                    ' entry.
                    cboDelLocations.SelectedIndex = 0
                Finally
                    blnSPIgnore = False
                End Try
            End If

            ' Delivery costs are fetched after the first totals pass, and totals are recalculated
            ' again so they include those costs.
            FetchDeliveryCosts(TransactionType)
            CalcTotals(False)

            ' The loading flag is cleared only after all recalculation is done; bins are then
            ' prepared for adjustment for all documents except freehand quotes.
            blnLoadingOrConverting = False

            If blnSalesFreehandQuotes = False Then PrepareBinForAdjust()

            Try

                ' The attachment buttons are refreshed for existing POD and document files. A
                ' failure here is only logged, so it never undoes the adjustment already set up.
                Global.Palladium.Controls.General.SetExistingPODFiles(strPODGuid, PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
                Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
            Catch ex As Exception
                Global.Palladium.Controls.InteropHelper.LogError(ex)
            End Try

        Else
            ' An unposted document is left unchanged.
            Exit Sub
        End If

    End Sub

#End Region

End Class
End Namespace
