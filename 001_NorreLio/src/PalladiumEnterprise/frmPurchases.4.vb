' Turns a posted purchase invoice, return, order or requisition back into an editable document
' when the user chooses Adjust. It first works out from the document type and the current user's
' permission flags whether another user must approve, and records any approval in
' oAuthorizeTracking. It then reloads vendor settings and unlocks the form's controls. For
' invoices and returns it also rejects documents that are in a closed period, carry old prefixes,
' have allocated or reversed payments or were rerated, and it reloads bin and serial/lot data.
' Each grid line is then refreshed from inventory, stock and tax data over the shared connection
' cn. Only when every step succeeds are blnPosted cleared and an adjusting flag set; any failure
' shows an error, clears the form and exits first.
Imports Palladium.Common.Helpers
Imports Palladium.Common.Financial
Imports NorreLio.Palladium.Common.Tax
Imports Palladium.Common.Inventory
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.frmPurchases


Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Menu All"

    ''' <summary>
    ''' Shared by the Adjust button and the Edit &gt; Adjust menu item. It does real work only for a
    ''' posted document. The permission flags read here must match the ones used to fill the
    ''' approver list below, or the approval dialog could list nobody for a case that needs
    ''' approval.
    ''' </summary>
    Private Sub mnuEditAdjust_Click(sender As Object, e As EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click

        Dim objControl As frmAuthorization
        Dim i As Int32

        CheckTheApprovers()

        ' An unposted document falls straight through to End Sub, so clicking Adjust on a draft
        ' changes nothing.
        If blnPosted = True Then
            ValidateRevisionDataEntry()
            Dim blnAuthRequired As Boolean = False

            ' These four are the only types the Select below handles, so blnRevAdjust and the
            ' revision details are loaded only for documents that can be adjusted.
            If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseOrder Or TransactionType = PurchaseType.Requisition Or TransactionType = PurchaseType.PurchaseReturns Then
                blnRevAdjust = True
                GetRevisionDetails()
            End If

            Select Case TransactionType
                Case PurchaseType.PurchaseInvoice
                    ' Approval is needed only when the user is not an admin, lacks the invoice
                    ' adjustment flag, and blnSalesFreehandQuotes is False. If that flag is True,
                    ' no approval is ever asked for.
                    If mSystemVariables.PL_oCurrentUser.IsAdmin = False And mSystemVariables.PL_oCurrentUser.APInvoiceAdjAllowed = False And blnSalesFreehandQuotes = False Then
                        blnAuthRequired = True
                    End If

                    ' Document numbers containing "DN-" need the return adjustment flag as well.
                    ' For example, a non-admin with APInvoiceAdjAllowed but without
                    ' APReturnAdjustmentApproval gets past the first test, fails this one, and
                    ' must get approval.
                    If txtDocNumber.Text.Contains("DN-") = True And blnAuthRequired = False Then
                        If mSystemVariables.PL_oCurrentUser.IsAdmin = False And mSystemVariables.PL_oCurrentUser.APReturnAdjustmentApproval = False And blnSalesFreehandQuotes = False Then
                            blnAuthRequired = True
                        End If
                    End If

                Case PurchaseType.PurchaseOrder : If mSystemVariables.PL_oCurrentUser.IsAdmin = False And mSystemVariables.PL_oCurrentUser.APPOAdjAllowed = False And blnSalesFreehandQuotes = False Then blnAuthRequired = True
                Case PurchaseType.Requisition : If mSystemVariables.PL_oCurrentUser.IsAdmin = False And mSystemVariables.PL_oCurrentUser.APPRAdjAllowed = False And blnSalesFreehandQuotes = False Then blnAuthRequired = True
                Case PurchaseType.PurchaseReturns : If mSystemVariables.PL_oCurrentUser.IsAdmin = False And mSystemVariables.PL_oCurrentUser.APReturnAdjustmentApproval = False And blnSalesFreehandQuotes = False Then blnAuthRequired = True
            End Select
            If blnAuthRequired Then
                ' The dialog is created only when approval is needed. The Finally below disposes
                ' it on every exit from the Try, including the Cancel path.
                objControl = New frmAuthorization(frmAuthorization.AuthType.Purchases)
                objControl.Text = "Adjustment " & objControl.Text
                Try
                    Dim objUsers As New clUsers
                    ' Lists only users who could have adjusted the document themselves: admins, or
                    ' holders of the same flag tested above for this type, and never locked-out
                    ' users. For a "DN-" invoice only return-approval holders appear, not
                    ' invoice-adjust holders.
                    For Each tempUserdetails As cUser In objUsers
                        Select Case TransactionType
                            Case PurchaseType.PurchaseInvoice
                                If txtDocNumber.Text.Contains("DN-") = True Then
                                    If tempUserdetails.IsAdmin = True Or tempUserdetails.APReturnAdjustmentApproval = True Then
                                        If tempUserdetails.IsLockedOut = False Then
                                            objControl.lvwUsers.Items.Add(tempUserdetails.UserName, 0)
                                        End If
                                    End If
                                Else
                                    If tempUserdetails.IsAdmin = True Or tempUserdetails.APInvoiceAdjAllowed = True Then
                                        If tempUserdetails.IsLockedOut = False Then
                                            objControl.lvwUsers.Items.Add(tempUserdetails.UserName, 0)
                                        End If
                                    End If
                                End If


                            Case PurchaseType.PurchaseOrder
                                If tempUserdetails.IsAdmin = True Or tempUserdetails.APPOAdjAllowed = True Then
                                    If tempUserdetails.IsLockedOut = False Then
                                        objControl.lvwUsers.Items.Add(tempUserdetails.UserName, 0)
                                    End If
                                End If
                            Case PurchaseType.Requisition
                                If tempUserdetails.IsAdmin = True Or tempUserdetails.APPRAdjAllowed = True Then
                                    If tempUserdetails.IsLockedOut = False Then
                                        objControl.lvwUsers.Items.Add(tempUserdetails.UserName, 0)
                                    End If
                                End If
                            Case PurchaseType.PurchaseReturns
                                If tempUserdetails.IsAdmin = True Or tempUserdetails.APReturnAdjustmentApproval = True Then
                                    If tempUserdetails.IsLockedOut = False Then
                                        objControl.lvwUsers.Items.Add(tempUserdetails.UserName, 0)
                                    End If
                                End If
                        End Select
                    Next

                    ' Re-shows the dialog until the chosen user's password matches. The password
                    ' box is cleared after each failure so the next attempt starts empty. Cancel
                    ' or any result other than OK leaves the whole method with nothing changed.
                    Do
200:
                        If objControl.ShowDialog(Me) = DialogResult.OK Then
                            ' The selected list item's text is the user name, and it is used as
                            ' the key to look the user up in objUsers.
                            If objUsers.Item(objControl.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(objControl.txtPassword.Text) Then Exit Do
                            MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            objControl.txtPassword.Clear()
                        Else
                            Exit Sub
                        End If
                    Loop

                    ' The approval is written only after a successful password match. It stores
                    ' both the approving user and the logged-in user, plus the reason text when
                    ' one was entered.
                    Dim oAuth As New clAuthTrack
                    oAuth.DocType = 0
                    oAuth.Adjust = True
                    oAuth.AuthUserName = objControl.lvwUsers.SelectedItems.Item(0).Text
                    oAuth.UserName = mSystemVariables.PL_oCurrentUser.UserName
                    oAuth.ChangeType = 12
                    If Len(objControl.cboAuthReason.Text) > 0 Then oAuth.ReasonCode = objControl.cboAuthReason.Text
                    Me.oAuthorizeTracking.Add(oAuth)

                Catch eX As Exception
                    ' An error while building or showing the approval dialog cancels the
                    ' adjustment before any control has been unlocked.
                    ErrorDialog.Show(eX, Me, False)
                    flxPurchases.Focus()
                    Exit Sub
                Finally
                    objControl.Dispose()
                End Try
            End If

            ' The flag is True only while RetrieveVendorSettings(True) runs, so anything that
            ' reads blnBusyAdjusting during that call sees an adjustment in progress.
            blnBusyAdjusting = True
            RetrieveVendorSettings(True)
            blnBusyAdjusting = False

            Try
                If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                    ' Invoices and returns dated before dteEarliestAllowed are refused. The throw
                    ' is caught below, which clears the form.
                    If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then
                        Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")
                    End If
                    ' Mid is 1-based, so this compares the first two characters of the document
                    ' number.
                    If Mid(txtDocNumber.Text, 1, 2) = "EE" Or Mid(txtDocNumber.Text, 1, 2) = "PD" Then
                        Throw New InvalidUserOperationException("This transaction was created in an earlier version of Palladium Accounting and cannot be adjusted (Expense Entry or Direct Payment). Please enter your corrections manually.")
                    End If
                    ' A False result leaves without any message from this method. The Finally
                    ' below still closes cn.
                    If AllowProfitCenterAlloc(txtDocNumber.Text) = False Then Exit Sub
                    ' Limits the date picker to the open period so the adjusted document cannot be
                    ' moved outside it.
                    dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
                    dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
                ElseIf blnSalesFreehandQuotes = True Or blnPOReorder = True Or blnConvertingPO = True Or blnConvertingRQ = True Then
                    ResetDateCombo()
                    dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
                    dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
                    dtpDocDate.Value = mSysVariables.dteSessionDate
                    dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed
                    ' A requirement date already in the past is moved to intReqDays after the
                    ' session date. For example, a session date of 10 March with intReqDays = 7
                    ' gives 17 March.
                    If dtpReqDate.Value < mSysVariables.dteSessionDate Then dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, (mSysVariables.dteSessionDate))
                End If

                ' Every database read below uses this one connection. The Finally of this Try
                ' closes it on success, on an early Exit Sub and on an error.
                If cn.State <> ConnectionState.Open Then cn.Open()

                strREName = "" : btnRecord.Tag = ""

                ' Unlocks the header controls for editing. The department combo only follows
                ' PL_DepartmentsEnabled, so it stays locked when departments are off.
                cboTerms.Enabled = True : cboBuyer.Enabled = True : cboDepartment.Enabled = PL_DepartmentsEnabled
                cboStatusType.Enabled = True : cboApprovers.Enabled = True : nudExchange.Enabled = True : cmdExchange.Enabled = True

                cboField1.Enabled = True : cboField2.Enabled = True : cboField3.Enabled = True : cboField4.Enabled = True
                cboField5.Enabled = True : cboField6.Enabled = True : cboField7.Enabled = True
                cboField8.Enabled = True : cboField9.Enabled = True : cboField10.Enabled = True : cboField11.Enabled = True : cboField12.Enabled = True

                txtShipTo.ReadOnly = False

                ' Adjust, Credit and Remove are switched off for the rest of the edit, so the
                ' adjustment cannot be started twice. Record becomes the way to finish and Save is
                ' disabled.
                btnAdjust.Enabled = False : btnCredit.Enabled = False : mnuFileRemove.Enabled = False : btnCopySO.Enabled = True
                btnRecord.Enabled = True : btnSave.Enabled = False

                dtpDocDate.Enabled = True : dtpReqDate.Enabled = True : cboDelLocations.Enabled = True
                flxPurchases.AllowDelete = True : flxPurchases.AllowEditing = True
                txtNotes.ReadOnly = False : txtAddInfo.ReadOnly = False : txtReference.ReadOnly = False
                ' All conversion and multiple-document modes end here, so the edited document is
                ' treated as a single adjustment from now on.
                blnConvertingPO = False : blnConvertingRQ = False : blnConvertingGV = False : blnMultiplePORQ = False : blnMultipleGRV = False
                mnuNavPrevious.Enabled = False : mnuNavNext.Enabled = False
                btnChangeDocInfo.Enabled = False : btnAdditionalCosts.Enabled = False : mnuPurchasesCenters.Enabled = False : mnuAssetsReallocate.Enabled = False
                txtVendInvNo.ReadOnly = False
                tssHistory.Visible = True : tsbBookmarks.Visible = True : chkBookmark.Enabled = True : tsbHistory.Enabled = True

                If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                    ' Payment controls come back only for invoices and returns. The payment combo
                    ' follows blnPaymentsEnabled, not a fixed True.
                    cboPayment.Enabled = blnPaymentsEnabled : cmdPaymentAcct.Enabled = True : cboPayment.Visible = True : lblPayment.Visible = True
                    txtSource.ReadOnly = False

                    ' On-account documents hide the account number, description and account
                    ' button, and show them otherwise.
                    If blnOnAccount Then
                        txtAcctNumber.Visible = False : txtAcctDesc.Visible = False
                        cmdPaymentAcct.Visible = False
                    Else
                        txtAcctNumber.Visible = True : txtAcctDesc.Visible = True
                        cmdPaymentAcct.Visible = True
                    End If
                    'reset the bins 
                    For row As Integer = 1 To flxPurchases.Rows.Count - 1
                        ' -1 means no bin was found. Column 22 decides the path: rows not equal to
                        ' 1 get a default bin, and rows equal to 1 keep the bins already assigned
                        ' to them.
                        Dim intBinIndex As Integer = -1
                        If CInt(flxPurchases(row, 22)) <> 1 Then
                            ' For a row's part, a non-exclusive bin in listinvBinExt is preferred
                            ' and an exclusive one is the fallback. With neither, columns 63 and 5
                            ' are blanked and the bin id in column 59 is set to 0.
                            intBinIndex = listinvBinExt.FindIndex(Function(x) x.strPartNumber = CType(flxPurchases(row, 1), String) AndAlso x.bitExclusive = False)
                            If intBinIndex < 0 Then intBinIndex = listinvBinExt.FindIndex(Function(x) x.strPartNumber = CType(flxPurchases(row, 1), String) AndAlso x.bitExclusive = True)
                            If intBinIndex > -1 Then
                                flxPurchases(row, 63) = listinvBinExt(intBinIndex).strBinCode
                                flxPurchases(row, 5) = listinvBinExt(intBinIndex).strBinCode
                                flxPurchases(row, 59) = listinvBinExt(intBinIndex).lngBinId
                            Else
                                flxPurchases(row, 63) = String.Empty
                                flxPurchases(row, 5) = String.Empty '(This is the Index for the New ItemBin Column Index) 
                                flxPurchases(row, 59) = 0
                            End If
                        Else
                            Dim BinsAssigned As String = flxPurchases(row, 63)
                            Dim BinsAssignedId As String = flxPurchases(row, 59)

                            ' Columns 63 and 59 hold parallel comma-separated bin codes and ids.
                            ' For example, "A1,B2" with "10,20" makes two calls, pairing A1 with
                            ' 10 and B2 with 20. A single bin makes one call. An empty id column
                            ' skips the row.
                            If Not String.IsNullOrWhiteSpace(BinsAssignedId) Then
                                If BinsAssigned.Contains(",") Then
                                    Dim sBinsAssigned() As String = BinsAssigned.Split(",")
                                    Dim sBinsAssignedId() As String = BinsAssignedId.Split(",")
                                    For intLoop = 0 To sBinsAssigned.Count - 1

                                        Call UpdateBinQtyAssignList(row, flxPurchases(row, 1), sBinsAssigned(intLoop), flxPurchases(row, 4), sBinsAssignedId(intLoop))
                                    Next
                                Else
                                    Call UpdateBinQtyAssignList(row, flxPurchases(row, 1), BinsAssigned, flxPurchases(row, 4), BinsAssignedId)
                                End If
                            End If
                        End If
                    Next row

                    ' Runs after every row's bin columns have been reset. It is skipped for
                    ' freehand quotes.
                    If blnSalesFreehandQuotes = False Then Call PrepareBinForAdjust(txtDocNumber.Text, "Invoice")
                End If

                ' Freehand-quote and reorder flows skip all of the database checks and the line
                ' refresh below.
                If blnSalesFreehandQuotes = False And blnPOReorder = False Then
                    If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                        'Prevent adjustment to a Purchase Invoice that has been paid or partially paid/allocated
                        Dim SQLJourID As Int64 = 0
                        Dim dbHasPayment As New SqlClient.SqlCommand("SELECT lngJourID FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocID", cn)
                        dbHasPayment.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        ' ExecuteScalar gives Nothing when the invoice has no journal row, and
                        ' CLng(Nothing) is 0, so the queries below then compare against journal 0.
                        SQLJourID = CLng(dbHasPayment.ExecuteScalar())
                        ' Looks for a payment on this document that is not reversed, on either
                        ' side, and that was posted under a journal other than the invoice's own
                        ' journal.
                        Dim dbAllocation As New SqlClient.SqlCommand("SELECT tblVendPay.lngJourID FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " _
                                                                     & "INNER JOIN tblVendPay ON tblVendTransDT.lngVendPayID = tblVendPay.lngVendPayID " _
                                                                     & "WHERE (tblVendTrans.strInvPDocID = @SQDocID) AND (tblVendPay.bitReversed = 0) AND (tblVendTransDT.bitReversed = 0) AND (tblVendPay.lngJourID <> @SQJourID)", cn)
                        dbAllocation.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        dbAllocation.Parameters.AddWithValue("@SQJourID", SQLJourID)
                        Dim lngAllocJourID As Int64 = -1
                        Using allocReader As SqlClient.SqlDataReader = dbAllocation.ExecuteReader
                            If allocReader.HasRows Then
                                allocReader.Read()
                                lngAllocJourID = allocReader(0)
                            End If
                            allocReader.Close()
                        End Using
                        'A change of allocation to PI? Warn user.
                        If lngAllocJourID <> -1 Then
                            Dim sDocNo As String = txtDocNumber.Text
                            Dim previewReport As New Global.Palladium.Views.DocumentViewer(txtDocNumber.Text) With {.Title = "Allocated Payments"}
                            previewReport.ShowDialog()
                            ClearForm(True, True)
                            GetRevisionDetails()
                            Try
                                If cn.State Then cn.Close()
                            Catch : End Try
                            LoadPI(sDocNo)
                            Exit Sub
                        End If
                        'End change of allocation

                        Dim dbPayment As New SqlClient.SqlCommand("SELECT tblVendPay.lngJourID FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                                                    "INNER JOIN tblVendPay ON tblVendTransDT.lngVendPayID = tblVendPay.lngVendPayID " & _
                                                                    "WHERE (tblVendTrans.strInvPDocID = @SQDocID) AND (tblVendTransDT.bitReversed = 1) AND (tblVendPay.lngJourID = @SQJourID)", cn)
                        ' Matches a reversed allocation line whose payment is on the invoice's own
                        ' journal. Any such row throws, so the document must be credited by hand.
                        dbPayment.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        dbPayment.Parameters.AddWithValue("@SQJourID", SQLJourID)
                        Dim SQLPayJourID As Int64 = 0
                        Using dr = dbPayment.ExecuteReader
                            If dr.HasRows Then
                                dr.Read()
                                SQLPayJourID = dr(0)
                                Throw New InvalidUserOperationException("The transaction you are trying to adjust has had its payment transaction reversed in payments. This transaction must be manually credited / adjusted.")
                            End If
                            dr.Close()
                        End Using

                        'Prevent UER PI's from being adjusted. 
                        Dim dbInvUER As New SqlClient.SqlCommand("SELECT bitDocReRated FROM tblVendTrans WHERE strInvPDocID = @SQDocID", cn)
                        dbInvUER.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        ' A document with no row returns Nothing, which converts to False, so only
                        ' a rerated flag that is actually set blocks the adjustment.
                        Dim blnDocReRated As Boolean = dbInvUER.ExecuteScalar()
                        If blnDocReRated Then Throw New InvalidUserOperationException("The transaction you are trying to adjust has been rerated for unrealized exchange. This transaction must be manually credited / adjusted.")

                        ' A new collection is made on each adjustment, so serial/lot rows from an
                        ' earlier document cannot carry over.
                        oSerialNumbersAdjusts = New clSerialNumbersAdjusts

                        For intRow = 1 To flxPurchases.Rows.Count - 1
                            ' Serial/lot rows are loaded only for lines whose column 48 is True.
                            If CBool(flxPurchases(intRow, 48)) = True Then
                                Dim dbSerials As New SqlClient.SqlCommand("SELECT tblInvoiceDocPDTSerial.*, CASE WHEN tblInvoiceDocPDTSerial.intSerialLotType = 0 THEN ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID,'') ELSE '' END, CASE WHEN tblInvoiceDocPDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, CASE WHEN tblInvoiceDocPDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END,ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = tblInvoiceDocPDTSerial.lngBinId),'') AS strBinCode  FROM tblInvoiceDocPDT INNER JOIN tblInvoiceDocPDTSerial ON tblInvoiceDocPDT.strInvPDocID = tblInvoiceDocPDTSerial.strInvPDocID AND tblInvoiceDocPDT.intLineNo = tblInvoiceDocPDTSerial.intLineNo LEFT JOIN tblInvSerialExt ON tblInvoiceDocPDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblInvoiceDocPDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber WHERE tblInvoiceDocPDT.strInvPDocID = @SQDocNumber AND tblInvoiceDocPDT.intLineNo = @SQLineNo ORDER BY lngID", cn)
                                dbSerials.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                                ' The grid row number is used as the stored line number, so grid
                                ' row n must match intLineNo n of the saved document. The stock
                                ' query below relies on the same match.
                                dbSerials.Parameters.AddWithValue("@SQLineNo", intRow)

                                Using drSerialLot As SqlClient.SqlDataReader = dbSerials.ExecuteReader()
                                    While drSerialLot.Read()
                                        Dim thisAdjust As New clSerialNumberAdjust

                                        ' Columns 10 to 13 are the four computed columns, in
                                        ' order, so this indexing needs the serial table's * to
                                        ' return exactly ten columns (0 to 9). The
                                        ' status-plus-document string is only filled for serials,
                                        ' type 0.
                                        If CInt(drSerialLot(8)) = 0 Then 'make sure only populate the lastdoc for serials
                                            ' The string is the one-digit status followed by the
                                            ' document id. For example, "1XY9" gives sLast "1XY",
                                            ' sDoc "XY9", nStatus 1 and sNewDoc "XY".
                                            Dim sLast As String = CStr(drSerialLot(10)).Substring(0, 3)
                                            Dim sDoc As String = CStr(drSerialLot(10)).Substring(1)
                                            Dim nStatus As Integer = CInt(sLast.Substring(0, 1))
                                            Dim sNewDoc As String
                                            If sLast.Length > 0 Then
                                                sNewDoc = sLast.Substring(1, 2)
                                                Dim intCurrentLock As Integer = 0
                                                ' The expected lock is 2 for a credit or a negative
                                                ' quantity in column 4, and 1 otherwise.
                                                If blnCreditBtnSelected = True Or CDec(flxPurchases(intRow, 4)) < 0 Then
                                                    intCurrentLock = 2
                                                Else
                                                    intCurrentLock = 1
                                                End If

                                                ' LastDoc is recorded only when the serial's status
                                                ' differs from the expected lock, or when its
                                                ' document differs from this one in a
                                                ' case-insensitive comparison.
                                                If nStatus <> intCurrentLock Or StrComp(txtDocNumber.Text, sDoc, CompareMethod.Text) <> 0 Then
                                                    thisAdjust.LastDoc = sNewDoc
                                                End If
                                            End If
                                            thisAdjust.LastStatus = nStatus
                                        End If
                                        thisAdjust.LineNumber = intRow
                                        thisAdjust.PartNumber = CType(flxPurchases(intRow, 1), String)
                                        thisAdjust.SerialNumber = drSerialLot(2)
                                        ' A NULL bin id becomes 0, so the adjust row always has a
                                        ' numeric bin id.
                                        thisAdjust.BinID = IIf(IsDBNull(drSerialLot(9)), 0, drSerialLot(9))
                                        thisAdjust.Bin = drSerialLot(13)
                                        thisAdjust.Location = CType(flxPurchases(intRow, 3), String)
                                        thisAdjust.Quantity = drSerialLot(3)
                                        thisAdjust.Unit = drSerialLot(4)
                                        thisAdjust.ExpiryDateExists = drSerialLot(6)
                                        If drSerialLot(6) Then thisAdjust.ExpiryDate = drSerialLot(7)
                                        thisAdjust.SerialLotType = drSerialLot(8)
                                        thisAdjust.DimensionExists = drSerialLot(11)
                                        thisAdjust.Dimension = drSerialLot(12)

                                        oSerialNumbersAdjusts.Add(thisAdjust)
                                    End While
                                    drSerialLot.Close()
                                End Using
                            End If
                        Next intRow

                    ElseIf TransactionType = PurchaseType.PurchaseOrder Then
                        ' Counts the invoices that refer to this order. With none, the order is
                        ' adjusted without a warning.
                        Dim dbPOInvoices As New SqlClient.SqlCommand("SELECT COUNT(strInvPDocID) FROM tblInvoiceDocP WHERE strOrdPDocID = @SQOrdID", cn)
                        dbPOInvoices.Parameters.AddWithValue("@SQOrdID", txtDocNumber.Text)

                        Dim SQLCount As Integer = dbPOInvoices.ExecuteScalar()
                        If SQLCount > 0 Then
                            ' Anything but OK clears the form and leaves. Because this is inside
                            ' the Try, the Finally still closes the connection.
                            If MessageBox.Show("Warning: This Purchase Order has " & SQLCount & " invoice(s) generated from it. The Purchase Order quantity may be adjusted, as long as the quantity does not get changed to below the invoiced quantity." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, _
                                           MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then
                                ClearForm(True, True)
                                Exit Sub
                            End If
                        End If

                    End If

                    For intRow = 1 To flxPurchases.Rows.Count - 1
                        ' A non-empty column 54 on any line sets blnAdjustingGRV. This method only
                        ' ever sets it to True, never back to False.
                        If String.IsNullOrEmpty(flxPurchases(intRow, 54)) = False Then
                            blnAdjustingGRV = True
                        End If

                        If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                            ' Invoice and return lines are refreshed with bin quantities unless
                            ' column 22 is 5.
                            If CInt(flxPurchases(intRow, 22)) <> 5 Then
                                'Fills invoice line with ava.qty of part in its respective bins
                                getAllBinItems(CStr(flxPurchases(intRow, 1)), CStr(flxPurchases(intRow, 3)), intRow, txtDocNumber.Text)
                            End If
                        End If

                        Dim dbInvTable As New SqlClient.SqlCommand("SELECT decBuyToStock, decLastPPUnit, decCostOnPO, bitUseLPPOnPO FROM tblInv WHERE strPartNumber = @SQPart", cn)
                        dbInvTable.Parameters.AddWithValue("@SQPart", CType(flxPurchases(intRow, 1), String)).SqlDbType = SqlDbType.NVarChar
                        ' A part number missing from tblInv throws. The Catch below then shows the
                        ' error and clears the whole form, so one bad line stops the adjustment.
                        Using drRead As SqlClient.SqlDataReader = dbInvTable.ExecuteReader(CommandBehavior.SingleRow)
                            drRead.Read()
                            If drRead.HasRows Then
                                flxPurchases(intRow, 16) = CDec(drRead(0))
                                flxPurchases(intRow, 19) = CBool(drRead(1)) : flxPurchases(intRow, 20) = CBool(drRead(2))
                                flxPurchases(intRow, 21) = CBool(drRead(3))
                            Else
                                Throw New InventoryNotFoundException("Item Not Found: " & CType(flxPurchases(intRow, 1), String))
                            End If
                            drRead.Close()
                        End Using

                        Select Case TransactionType
                            ' Orders and returns do nothing here. All other types read the stock
                            ' quantity and remaining quantity for the line from the order detail
                            ' table.
                            Case PurchaseType.PurchaseOrder, PurchaseType.PurchaseReturns
                            Case Else
                                'Need to populate stock qty's to hand
                                Dim dbSource As New SqlClient.SqlCommand("SELECT decStockQty, decStockQtyRemain FROM tblOrderDocPDT WHERE strOrdPDocID = @SQDoc AND intLineNo = @SQLine", cn)
                                dbSource.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
                                dbSource.Parameters.AddWithValue("@SQLine", intRow)
                                Using drStock As SqlClient.SqlDataReader = dbSource.ExecuteReader
                                    drStock.Read()
                                    flxPurchases(intRow, 17) = CDec(drStock(0))
                                    flxPurchases(intRow, 18) = CDec(drStock(1))
                                    drStock.Close()
                                End Using
                        End Select

                        ' A new tax line is built from the form's tax codes, the vendor exemptions
                        ' and this part's exemptions. It is stored on the row in column 15, and
                        ' column 13 is recalculated from it.
                        If oTaxCodes.TaxNotSetup = False Then
                            Dim oExemptions As New clTaxExemptions

                            Dim dbExemptions As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            dbExemptions.Parameters.AddWithValue("@SQPart", CType(flxPurchases(intRow, 1), String))
                            Using drExc As SqlClient.SqlDataReader = dbExemptions.ExecuteReader
                                While drExc.Read()
                                    oExemptions.Add(drExc(0))
                                End While
                                drExc.Close()
                            End Using

                            Dim otaxline As New clTaxLine(oTaxCodes, oVendorExemptions, oExemptions)
                            otaxline.InputTaxCode = CType(flxPurchases(intRow, 12), String)
                            otaxline.InputLineAmount = flxPurchases(intRow, 14)
                            flxPurchases(intRow, 15) = otaxline
                            ' With exactly one tax detail and a non-zero saved tax, the saved
                            ' amount is first passed in as the entered tax and then read back as
                            ' the total. For example, 14.99 on a single code is fed into that
                            ' detail before the total is taken. Every other case takes the total
                            ' as calculated.
                            If otaxline.Count = 1 And CDec(flxPurchases(intRow, 13)) <> 0 Then
                                otaxline.DetailLine(0).EnterTaxAmount = flxPurchases(intRow, 13)
                                flxPurchases(intRow, 13) = otaxline.ReturnTotalTax
                            Else
                                flxPurchases(intRow, 13) = otaxline.ReturnTotalTax
                            End If
                        Else
                            ' Without tax setup, the line's tax code is blanked.
                            flxPurchases(intRow, 12) = ""
                        End If

                    Next intRow
                End If

            Catch eX As Exception
                ' Any failure after the controls were unlocked clears the form and reloads
                ' revision details. The method then leaves before blnPosted changes, so the
                ' document is not left half in adjust mode.
                ErrorDialog.Show(eX, Me, False)
                ClearForm(True, True)
                GetRevisionDetails()
                Exit Sub
            Finally
                Try
                    If cn.State Then cn.Close()
                Catch : End Try
            End Try

            ' Reached only after every check has passed. From here the document counts as
            ' unposted, and exactly one adjusting flag matching its type is raised.
            blnDontCalcTotals = False
            blnPosted = False
            If TransactionType = PurchaseType.PurchaseOrder Then
                blnAdjustingPO = True
            ElseIf TransactionType = PurchaseType.Requisition Then
                blnAdjustingRQ = True
            ElseIf TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                blnAdjustingInv = True
            End If

            ' When the tax code changed, the after-edit logic for column 4 runs on each row, so
            ' each line is recalculated before the totals.
            If blnTaxCodeChanged Then
                For i = 1 To flxPurchases.Rows.Count - 1
                    FlxAfterEdit(4, i, blnSNLotCancelled, False, False, False, False)
                Next i
            End If
            ' Adds an empty entry row if the grid needs one, then recalculates totals with
            ' blnDontCalcTotals already cleared, and finally resizes the rows to fit.
            ValidateGridAddNewIfNeeded(False)
            CalcTotals()
            flxPurchases.AutoSizeRows()
        End If
    End Sub


#End Region

End Class
End Namespace
