' Swaps the vendor on an open purchase document and sends approval notices for a purchase order.
' ChangeVendor lets the user pick a vendor and confirm a price refresh. It may then hand off to
' the GRV conversion when that vendor has uncleared orders; otherwise it reprices each grid row
' from the vendor's part prices, recalculates totals and records again if a posted entry was
' reopened. DoPurchaseOrderApprovalNotifications stores the approver assignment for the document
' number, then sends SMS and/or email built from a stored template. Each query opens the shared
' connection mSystemVariables.cn if needed and closes it in a Finally block.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns without changes when the picker is cancelled or returns the vendor already shown;
    ''' every later step reads the new number from txtVendNumber.
    ''' </summary>
    Private Sub ChangeVendor()

        Dim frmV As New frmVendorPickerNew(True, strVendCurrencyCode, "", Date.MinValue, False, "", Nothing)
        Dim dlr As DialogResult = frmV.ShowDialog(Me)
        If dlr = Windows.Forms.DialogResult.OK Then
            ' Picking the current vendor again exits before the prompt, so prices are not
            ' refreshed for nothing.
            If txtVendNumber.Text = frmV.strVendNumberPicked Then
                Exit Sub
            End If

            ' Button2 (No) is the default, so pressing Enter cancels the change.
            If MessageBox.Show(String.Format("Changing {0} will refresh prices." & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, mSystemVariables.PL_NameVendors), Application.ProductName,
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' Only the first change stores strOldVendorNumber, so while blnVendorChanged stays
            ' True it keeps the starting vendor; changing A to B, then B to C, leaves A.
            If blnVendorChanged = False Then
                blnVendorChanged = True
                strOldVendorNumber = txtVendNumber.Text
            End If

            txtVendNumber.Text = frmV.strVendNumberPicked

            ' Only purchase orders and requisitions with automatic GRV invoking look for uncleared
            ' orders of the new vendor.
            If blnAutoInvokeGRV = True And (TransactionType = PurchaseType.PurchaseOrder Or TransactionType = PurchaseType.Requisition) Then
                Try
                    ' Set before the button click; if it is still True afterwards, ChangeVendor
                    ' stops here without repricing any rows.
                    blnLaunchConvertGRV = True
                    If mSystemVariables.cn.State <> ConnectionState.Open Then
                        mSystemVariables.cn.Open()
                    End If
                    ' Counts uncleared order documents whose strVendName matches the new vendor
                    ' number through the tblVendors join.
                    Dim sqlCOUNT As New SqlClient.SqlCommand("SELECT COUNT(tblOrderDocPG.strVendName) FROM tblOrderDocPG INNER JOIN tblVendors ON tblOrderDocPG.strVendName = tblVendors.strVendName " &
                                      "WHERE (tblOrderDocPG.bitCleared = 0) AND (tblVendors.strVendName = @SQVendor)", mSystemVariables.cn)
                    sqlCOUNT.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
                    ' ISNULL falls back to GETDATE when no uncleared rows exist, so dteStart never
                    ' receives DBNull.
                    Dim sqlDTE As New SqlClient.SqlCommand("SELECT ISNULL(MIN(tblOrderDocPG.dteJournalDate),GETDATE()) FROM tblOrderDocPG INNER JOIN tblVendors ON tblOrderDocPG.strVendName = tblVendors.strVendName " &
                                   "WHERE (tblOrderDocPG.bitCleared = 0) AND (tblVendors.strVendName = @SQVendor)", mSystemVariables.cn)
                    sqlDTE.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)

                    Dim intCount As Integer = sqlCOUNT.ExecuteScalar
                    Dim dteStart As Date = sqlDTE.ExecuteScalar

                    If intCount > 0 Then
                        ' The GRV range runs from the earliest uncleared order date to the end of
                        ' the current year.
                        dtePickerStartDate = dteStart
                        dtePickerEndDate = mSysVariables.dteCurrentYearEnds
                        btnConvertGRV.PerformClick()

                        If blnLaunchConvertGRV = True Then
                            Exit Sub
                        End If

                    End If

                Catch ex As Exception
                    ' Any failure shows the error, clears the form and abandons the change, even
                    ' though txtVendNumber already holds the new number.
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    ClearForm(True, True)
                    Exit Sub
                Finally
                    ' Runs on every path, including the Exit Sub calls above; errors while closing
                    ' are ignored.
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then
                            mSystemVariables.cn.Close()
                        End If
                    Catch ex As Exception

                    End Try
                End Try
            End If

            ' Vendor settings are reloaded for the new vendor before rows are repriced.
            Me.RetrieveVendorSettings(False)
            txtShipTo.ReadOnly = False

            ' Records whether a posted document was reopened for adjustment, so it can be recorded
            ' again after repricing.
            Dim blnEntryInadvertantlyPosted As Boolean = False
            'If RQ or PO or is an RMA (PGSIN) then ensure that it isn't adjusting an existing entry
            If (blnAdjustingPO = False And blnAdjustingRQ = False) Then
                ' A posted document that is not already being adjusted is put into adjust mode
                ' through the menu, so its rows can change.
                If blnPosted = True Then
                    blnEntryInadvertantlyPosted = True
                    mnuEditAdjust.PerformClick()
                End If

            End If
            'retrieve item settings for each row in the flxPurchases
            For y As Integer = 1 To flxPurchases.Rows.Count - 1
                ' Rows start at 1 because row 0 is the header; rows with an empty column 1 are
                ' skipped entirely.
                If flxPurchases.Item(y, 1) IsNot Nothing Then
                    ' Only rows whose column 22 holds 1 or 4 are repriced; other non-empty rows
                    ' still pass through FlxAfterEdit below.
                    If CInt(flxPurchases.Item(y, 22)) = 1 Or CInt(flxPurchases.Item(y, 22)) = 4 Then
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then
                                mSystemVariables.cn.Open()
                            End If
                            ' The query matches the part number or either bar code and excludes
                            ' inactive parts. Because of the LEFT JOIN, a part with no price for
                            ' this vendor still returns a row with nulls, which leaves the line
                            ' unchanged.
                            Dim sqlCmd As New SqlClient.SqlCommand("SELECT tblInvVend.decPrice, tblInvVend.decDiscPerc " &
                                    "FROM tblInv LEFT JOIN tblInvVend ON tblInvVend.strPartNumber = tblInv.strPartNumber AND tblInvVend.strVendName = @SQstrVendName " &
                                    "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND tblInv.bitInactive = 0", mSystemVariables.cn)
                            sqlCmd.Parameters.AddWithValue("@SQPart", CStr(flxPurchases.Item(y, 1))).SqlDbType = SqlDbType.NVarChar
                            sqlCmd.Parameters.AddWithValue("@SQBarCode", CStr(flxPurchases.Item(y, 1))).SqlDbType = SqlDbType.NVarChar
                            sqlCmd.Parameters.AddWithValue("@SQstrVendName", txtVendNumber.Text).SqlDbType = SqlDbType.NVarChar

                            ' SingleRow means only the first matching part is used.
                            Using sqlReaderPValues As SqlClient.SqlDataReader = sqlCmd.ExecuteReader(CommandBehavior.SingleRow)
                                If sqlReaderPValues.HasRows Then
                                    sqlReaderPValues.Read()

                                    Dim strNewPValue As String = ""
                                    Dim strNewDValue As String = ""
                                    If sqlReaderPValues.IsDBNull(0) = False Then
                                        strNewPValue = sqlReaderPValues(0)
                                    End If
                                    If sqlReaderPValues.IsDBNull(1) = False Then
                                        strNewDValue = sqlReaderPValues(1)
                                    End If

                                    Dim decNewP As Decimal = 0
                                    If strNewPValue.Length > 0 Then
                                        Decimal.TryParse(strNewPValue, decNewP)
                                    End If

                                    ' A null, zero or unparsable price keeps the existing price.
                                    ' For example, a null price becomes "", then 0, so columns 10
                                    ' and 64 stay unchanged.
                                    If decNewP > 0 Then
                                        flxPurchases.Item(y, 10) = decNewP
                                        flxPurchases.Item(y, 64) = decNewP
                                    End If
                                    ' The discount goes to columns 11 and 65; the line total is
                                    ' recalculated only here, so a price change with no vendor
                                    ' discount relies on FlxAfterEdit.
                                    If strNewDValue <> "" Then
                                        flxPurchases.Item(y, 11) = CDec(strNewDValue)
                                        flxPurchases.Item(y, 65) = CDec(strNewDValue)
                                        Me.CalculateLineTotal(y)
                                    End If
                                End If
                                sqlReaderPValues.Close()
                            End Using
                        Catch ex As Exception
                            ' An error cancels the final record step, but the loop goes on with
                            ' the next rows.
                            mSystemVariables.ErrorDialog.Show(ex, Me, False)
                            blnEntryInadvertantlyPosted = False
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                                    mSystemVariables.cn.Close()
                                End If
                            Catch ex As Exception

                            End Try
                        End Try
                    End If

                    ' Called for every non-empty row, repriced or not, with blnSNLotCancelled
                    ' passed through.
                    Me.FlxAfterEdit(4, y, blnSNLotCancelled, False, False, False, False)

                End If

            Next
            ' Cleared after the loop so the flag only affects this pass over the rows.
            blnSNLotCancelled = False
            Me.CalcTotals()

            'record back to tblOrderDocPG and tblOrderLinesPG
            If blnEntryInadvertantlyPosted = True And (TransactionType = PurchaseType.PurchaseOrder Or TransactionType = PurchaseType.Requisition) Then
                ' Re-records only when a posted entry was reopened above and no repricing query
                ' failed.
                btnRecord.PerformClick()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Stores the approver assignment first, then sends notices on each channel the approver's
    ''' notification method names.
    ''' </summary>
    Private Sub DoPurchaseOrderApprovalNotifications(ByVal strApprover As String, ByVal blnRQAdjust As Boolean)

        Try
            Dim clApp As New ClPOApprovers

            ' When adjusting a requisition that already has an assignment, the approver is
            ' updated; otherwise a new assignment is inserted with 0.
            If blnRQAdjust = True And clApp.GetPOAppDocExists(txtDocNumber.Text) = True Then
                clApp.UpdateApproverAssignment(txtDocNumber.Text, strApprover)
            Else
                clApp.InsertApproverAssignment(txtDocNumber.Text, strApprover, 0)
            End If

            Dim clApp1 As New ClPOApprovers
            ' The method is read for the approver selected in cboApprovers, and the SMS and email
            ' templates come from row 0 of dtbl.
            Dim strOption As String = clApp1.GetApproverNotificationMethod(cboApprovers.SelectedItem.ToString, 0)
            Dim dtbl As DataTable = clApp1.GetNotificationMessages(0, 1)
            ' SMS and EMAIL are checked separately, so a method naming both sends both.
            If strOption.Contains("SMS") = True Then
                Dim strCellNumber As String = ""
                ' A failed lookup or blank number skips the SMS quietly instead of aborting the
                ' email step.
                Try
                    strCellNumber = Trim(clApp1.GetApproverCellNumber(strApprover))
                    If strCellNumber Is Nothing = True Then
                        strCellNumber = ""
                    End If
                Catch
                    strCellNumber = ""
                End Try
                If strCellNumber.Length > 0 Then
                    Dim strBody As String = dtbl.Rows(0).Item("NotificationSMS")
                    ' The placeholders take the document number, today's short date, the current
                    ' user name and the total.
                    strBody = Replace(strBody, "*NN*", txtDocNumber.Text)
                    strBody = Replace(strBody, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                    strBody = Replace(strBody, "*UU*", mSystemVariables.PL_oCurrentUser.UserName)
                    strBody = Replace(strBody, "*TT*", nudTotal.Text)
                    SendSMSNotificationForPOApproval(strCellNumber, strBody)
                End If
            End If
            If strOption.Contains("EMAIL") = True Then
                Dim strEmail As String = ""
                Try
                    strEmail = Trim(clApp1.GetApproverEmailAddress(strApprover))
                    If strEmail Is Nothing = True Then
                        strEmail = ""
                    End If
                Catch
                    strEmail = ""
                End Try
                If strEmail.Length > 0 Then
                    Dim clMail As New clEmail
                    Dim strBody As String = dtbl.Rows(0).Item("NotificationEMAIL")
                    strBody = Replace(strBody, "*NN*", txtDocNumber.Text)
                    strBody = Replace(strBody, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                    strBody = Replace(strBody, "*UU*", mSystemVariables.PL_oCurrentUser.UserName)

                    ' When the exchange field is visible, the total is shown without the home
                    ' currency symbol. Otherwise the symbol is prefixed; for example, 1234.5
                    ' formats as 1,234.50 under a culture that uses comma grouping.
                    If nudExchange.Visible = True Then
                        strBody = Replace(strBody, "*TT*", "Total: " & FormatNumber(CDec(nudTotal.Text), 2))
                    Else
                        strBody = Replace(strBody, "*TT*", "Total: " & mSystemVariables.PL_HomeCurrencySymbol & FormatNumber(CDec(nudTotal.Text), 2))
                    End If
                    clMail.SendMail(strEmail, "Purchase Order Approval", strBody, "", Nothing, True, False)
                End If
            End If

        Catch ex As Exception
            ' Any failure, such as a missing template row, is shown, but an assignment already
            ' written stays in place.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
End Class
End Namespace
