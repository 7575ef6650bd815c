' Validates and files a sales delivery advice entered in the flxSales grid, with helpers that keep
' a blank entry row at the grid's end and total delivery charges with their tax. FileRecord runs a
' chain of gates before anything is filed: the bin/row check, the mandatory and optional field
' dialogs, header checks, session-date warnings, per-line checks, warehouse and bin security
' queries, and the delivery-day confirmation. Only when all of them pass does it assign a document
' number and call ProcessDeliveryAdvice. The methods share the form's connection cn, opening it
' when it is not open and closing it afterwards. CalcDeliveryCost depends on oTaxCodes and
' oCustomerExemptions already being loaded.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.BuildMesssage

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a row only when every data row is complete. A row counts as incomplete when column 1, 4
    ''' or 3 is empty, or when column 12 is empty while tax is set up. Because VB's And binds
    ''' tighter than Or, TaxNotSetup only affects the column 12 test. Example: a header plus three
    ''' complete rows gives Rows.Count 4, so it becomes 5 and row 4 is scrolled into view.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()
        'called when user user manually enters a new qty

        Dim intLastRow As Integer

        ' Row 0 is skipped by the loop below, so the data rows run from 1 to Count - 1.
        intLastRow = (flxSales.Rows.Count - 1) 'we have to add new lines to be able to scroll the bottom one into view

        For intRow As Integer = 1 To intLastRow
            If Len(CStr(flxSales(intRow, 1))) = 0 _
                Or Len(CStr(flxSales(intRow, 4))) = 0 _
                Or Len(CStr(flxSales(intRow, 3))) = 0 _
                Or Len(CStr(flxSales(intRow, 12))) = 0 And oTaxCodes.TaxNotSetup = False _
            Then
                ' One incomplete row is enough to stop, so repeated quantity edits do not stack up
                ' several blank rows.
                Exit Sub
            End If
        Next intRow
        'else no blank line found so add one and scroll into view
        flxSales.Rows.Count = flxSales.Rows.Count + 1
        ' Scrolls the newly appended last row into view.
        flxSales.ShowCell(flxSales.Rows.Count - 1, 0)
    End Sub

    ''' <summary>
    ''' Both totals come back through ByRef arguments. Each delivery-cost row adds its sub-total and
    ''' tax from a clTaxLine, which is built from the form's tax codes, the customer's exemptions
    ''' and that part's own exemptions.
    ''' </summary>
    Sub CalcDeliveryCost(ByRef decDeliveryCostTotal As Decimal, ByRef decDeliveryVATTotal As Decimal)

        ' The totals are reset first, so the caller gets zero when the delivery combo is hidden,
        ' has no selection or there are no cost rows.
        decDeliveryCostTotal = 0
        decDeliveryVATTotal = 0
        If cboDelMethods.Visible = True And cboDelMethods.SelectedIndex > -1 Then 'dtdeliverycosts is loaded with the prices only if delmethods contain prices
            If dtDeliveryCosts.Rows.Count > 0 Then
                ' The connection is opened only if needed, but the close below runs whenever it is
                ' not closed, so the connection ends closed even if the caller had it open.
                If cn.State <> ConnectionState.Open Then cn.Open()
                For Each dtrow As DataRow In dtDeliveryCosts.Rows
                    Try
                        ' Exemptions are rebuilt for each row, so one part's exemptions never
                        ' carry over to the next part.
                        Dim oExemptions As New Palladium.Common.Tax.clTaxExemptions
                        Dim sqlCommand As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        ' Column 0 of the cost row is the part number used to look up that part's
                        ' exemptions in tblInvEx.
                        sqlCommand.Parameters.AddWithValue("@SQPart", CStr(dtrow.Item(0)))
                        Using dtrReader As SqlClient.SqlDataReader = sqlCommand.ExecuteReader
                            While dtrReader.Read
                                oExemptions.Add(CStr(dtrReader.Item(0)))
                            End While
                            dtrReader.Close()
                        End Using
                        Dim oTaxLine = New Palladium.Common.Tax.clTaxLine(oTaxCodes, oCustomerExemptions, oExemptions)
                        ' Column 6 supplies the tax code and column 5 the line amount that the tax
                        ' line works from.
                        oTaxLine.InputTaxCode = CStr(dtrow.Item(6))
                        oTaxLine.InputLineAmount = CDec(dtrow.Item(5))
                        decDeliveryCostTotal += oTaxLine.ReturnSubTotal
                        decDeliveryVATTotal += oTaxLine.ReturnTotalTax
                    Catch ex As Exception
                        ' A failing row is reported and left out of the totals, and the loop
                        ' carries on with the remaining rows.
                        ErrorDialog.Show(ex, Me, False)
                    End Try
                Next dtrow
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each gate that fails leaves the method without filing. The document number is drawn only
    ''' after every check has passed, and ProcessDeliveryAdvice is called last.
    ''' </summary>
    Private Sub FileRecord()

        Dim sqlCommand As SqlClient.SqlCommand

        btnRecord.Tag = "Record"

        ' Commits any cell still being edited, so the checks below see the value the user typed.
        flxSales.FinishEditing()

        If btnRecord.Tag <> "" Then
            ' When CheckBinQtyandRowIds returns False, nothing else runs and the method exits at
            ' the Else branch.
            If CheckBinQtyandRowIds() = True Then

                Dim lstMandatoryFields As New List(Of MandatoryFieldsDetail)

                ' Each key in dicMandatoryFields is a control name, and its label is found by
                ' replacing the first three characters with "lbl", e.g. "txtRef" becomes "lblRef".
                ' A field is checked only when exactly one control and exactly one label match.
                For Each entry As KeyValuePair(Of String, Boolean) In dicMandatoryFields
                    If entry.Value = True Then
                        Dim ctrlInform() As Control = Me.Controls.Find(entry.Key, True)
                        Dim lblInform() As Control = Me.Controls.Find(String.Format("lbl{0}", entry.Key.Substring(3)), True)

                        If ctrlInform.Length = 1 And lblInform.Length = 1 Then

                            If ctrlInform(0).GetType.Name = "ComboBox" Then
                                If ctrlInform(0).Text.Length = 0 Then
                                    ' An empty combo box is listed together with all of its items,
                                    ' so the mandatory-fields dialog can offer the same choices.
                                    Dim mandatoryField As New MandatoryFieldsDetail(lblInform(0).Text, ctrlInform(0).Name, ctrlInform(0).GetType.Name, 0)
                                    For i As Integer = 0 To CType(ctrlInform(0), ComboBox).Items.Count - 1
                                        mandatoryField.ControlItems.Add(CStr(CType(ctrlInform(0), ComboBox).Items(i)))
                                    Next
                                    lstMandatoryFields.Add(mandatoryField)
                                End If
                            ElseIf ctrlInform(0).GetType.Name = "DateTimePicker" Then
                                ' A date picker still holding the session date is treated as not
                                ' filled in.
                                If CType(ctrlInform(0), DateTimePicker).Value = dteSessionDate Then lstMandatoryFields.Add(New MandatoryFieldsDetail(lblInform(0).Text, ctrlInform(0).Name, ctrlInform(0).GetType.Name, 0))
                            End If
                        End If
                    End If
                Next

                Dim dlgResult As DialogResult = DialogResult.OK
                ' The dialog appears only when at least one field is missing and the form's own
                ' DialogResult property is not Cancel.
                If (lstMandatoryFields.Count > 0) And (DialogResult <> DialogResult.Cancel) Then
                    Dim frmg As New frmMandatoryFields(lstMandatoryFields)
                    dlgResult = frmg.ShowDialog()
                    ' Filing stops when the dialog is cancelled or still reports outstanding
                    ' fields.
                    If (frmg.OutStandingMandatoryFields > 0 Or dlgResult = DialogResult.Cancel) Then
                        Exit Sub
                    ElseIf dlgResult = DialogResult.OK Then
                        ' Values entered in the dialog are written back to the matching controls
                        ' by name. A date is only set when a value was given.
                        For Each itm As MandatoryFieldsDetail In frmg.MandatoryFields
                            Dim arrCtrls() As Control = Me.Controls.Find(itm.ControlName, True)
                            If itm.ControlType = "DateTimePicker" Then
                                If itm.ControlValue.Length > 0 Then CType(arrCtrls(0), DateTimePicker).Value = CDate(itm.ControlValue)
                            Else
                                arrCtrls(0).Text = itm.ControlValue
                            End If
                        Next
                    End If
                End If

                ' A Cancel from the optional-fields dialog aborts filing.
                If OptionalFields(True) = DialogResult.Cancel Then Exit Sub

                ' The header checks throw on the first problem found, and the catch shows the
                ' error and exits. Example: a subtotal of -10 with a total of 5 is rejected by the
                ' first sign test.
                Try

                    If Len(txtCustNumber.Text) = 0 Or Len(txtSONumber.Text) = 0 Then
                        Throw New InvalidUserOperationException("Please load a sales order to continue.")
                    ElseIf Len(txtDocNumber.Text) = 0 Then
                        Throw New Exception("Can't Process Without Doc Number.") 'safety net, because of the new doc identification numbering this should not happen anymore
                    ElseIf nudSubTotal.Value < 0 And nudTotal.Value > 0 Then
                        Throw New InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
                    ElseIf nudSubTotal.Value > 0 And nudTotal.Value < 0 Then
                        Throw New InvalidUserOperationException("Subtotal can't be greater than zero when total is less than zero. Please check your tax codes and amounts.")
                    End If

                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                End Try

                ' The transaction date may sit up to 7 days either side of the session date
                ' without a prompt. A date exactly 7 days away passes, while 8 days away asks the
                ' user to confirm.
                If dtpDocDate.Value > DateAdd(DateInterval.Day, 7, dteSessionDate) Then
                    If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                End If

                If dtpDocDate.Value < DateAdd(DateInterval.Day, -7, dteSessionDate) Then
                    If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                End If

                Try

                    'the last line may have/has had dropdowns open and the mouse has triggered them closed; 
                    'now make sure we have an empty line at the end or remove the empty lines from the grid
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Set to True when at least one row has a value in column 1.
                    Dim blnForGridContainsValue As Boolean = False

                    ' The loop walks backwards so that removing a row does not shift the rows
                    ' still to be visited. It removes every row with an empty column 1, not only
                    ' the trailing one.
                    For intRow As Integer = flxSales.Rows.Count - 1 To 1 Step -1 'the grid can start on different rows
                        If Len(CStr(flxSales(intRow, 1))) > 0 Then
                            blnForGridContainsValue = True
                        Else 'the empty line doesn't have a location either so must be the last line
                            flxSales.Rows.Remove(intRow)
                        End If
                    Next intRow

                    If blnForGridContainsValue = False Then
                        Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
                    End If

                    ' Each remaining row must pass every check. The first failure throws, and the
                    ' outer catch shows the error, recalculates totals and exits.
                    For intRow As Integer = 1 To flxSales.Rows.Count - 1
                        Select Case CInt(flxSales(intRow, 19))
                            Case Else
                                ' When bins are allowed, any item type other than Service needs
                                ' column 63 filled, and the error message calls this the bin
                                ' location.
                                If PL_BinAllow = True And CInt(flxSales(intRow, 19)) <> PL_InvItemType.Service And Len(CStr(flxSales(intRow, 63))) = 0 Then
                                    Throw New InvalidUserOperationException("Line #" & intRow & " Does Not Have a Bin Location.")
                                End If
                                If CDec(flxSales(intRow, 4)) = 0 Then
                                    Throw New InvalidUserOperationException("Line #" & intRow & " Does Not Have a Sell Quantity.")
                                End If
                                If CDec(flxSales(intRow, 8)) = 0 Then
                                    Throw New InvalidUserOperationException("Line #" & intRow & " Does Not Have a Stock Quantity.")
                                End If
                                If Len(CStr(flxSales(intRow, 12))) = 0 And oTaxCodes.TaxNotSetup = False Then
                                    Throw New InvalidUserOperationException("Line #" & intRow & " Does Not Have a Tax Code.")
                                End If

                                ' Rows with column 40 set need serial or lot data attached as row
                                ' UserData, and column 39 must not read "Unassigned".
                                If CBool(flxSales(intRow, 40)) = True And (CType(flxSales.Rows(intRow), RowCol).UserData Is Nothing Or flxSales(intRow, 39) = "Unassigned") Then
                                    Throw New InvalidUserOperationException("Line #" & intRow & " Does Not Have Serial / Lot Numbers Assigned.")
                                End If
                        End Select

                        'we have a viable line
                        '*******Check user is authorised to sell from this store************
                        sqlCommand = New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocSec WHERE strLocName = @SQLocName", cn)
                        sqlCommand.Parameters.AddWithValue("@SQLocName", CStr(flxSales(intRow, 3)))
                        ' A warehouse with no entries in tblInvLocSec is open to all users. Once
                        ' any user is listed, the current user must be one of them.
                        If CInt(sqlCommand.ExecuteScalar) > 0 Then
                            sqlCommand = New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID", cn)
                            sqlCommand.Parameters.AddWithValue("@SQLocName", CStr(flxSales(intRow, 3)))
                            sqlCommand.Parameters.AddWithValue("@SQUserID", PL_oCurrentUser.UserName)
                            If CInt(sqlCommand.ExecuteScalar) = 0 Then
                                Throw New UserPrivilegeException("Warehouse Security Enforced: Warehouse - " & CStr(flxSales(intRow, 3)))
                            End If
                        End If

                        'Check bin security
                        If String.IsNullOrEmpty(CStr(flxSales(intRow, 6))) = False Then
                            sqlCommand = New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", cn)
                            sqlCommand.Parameters.AddWithValue("@SQLocName", CStr(flxSales(intRow, 3)))
                            sqlCommand.Parameters.AddWithValue("@SQBinLocCode", CStr(flxSales(intRow, 6)))
                            ' Bin security follows the same rule: it is enforced only when
                            ' tblInvLocSec-style entries exist for that warehouse and bin pair in
                            ' tblInvLocBinSec.
                            If CInt(sqlCommand.ExecuteScalar) > 0 Then
                                sqlCommand = New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", cn)
                                sqlCommand.Parameters.AddWithValue("@SQLocName", CStr(flxSales(intRow, 3)))
                                sqlCommand.Parameters.AddWithValue("@SQUserID", PL_oCurrentUser.UserName)
                                sqlCommand.Parameters.AddWithValue("@SQBinLocCode", CStr(flxSales(intRow, 6)))
                                If CInt(sqlCommand.ExecuteScalar) = 0 Then
                                    Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & CStr(flxSales(intRow, 6)))
                                End If
                            End If
                        End If

                        'check that warehouse is enabled for a sale
                        Dim sqlCmd As New SqlClient.SqlCommand("SELECT bitCustSale FROM tblInvLoc WHERE strLocName = @SQLocName", cn)
                        sqlCmd.Parameters.AddWithValue("@SQLocName", CStr(flxSales(intRow, 3)))
                        ' The warehouse in column 3 must have bitCustSale set before it can sell
                        ' stock.
                        If CBool(sqlCmd.ExecuteScalar) = False Then
                            Throw New InvalidUserOperationException("The Warehouse Function Has Not Been Activated To Sell Stock - " & CStr(flxSales(intRow, 3)))
                        End If
                        ' The customer's delivery days are fetched again for every row. When the
                        ' lookup returns Nothing, listAllowDeliveryDays keeps whatever it already
                        ' held.
                        Dim lstCustTradingTimes = clCustomerTradingTimes.GetCustomerEnabledDaysByEnquiryType(txtCustNumber.Text, EnquiryType.DELIVERY.ToString)
                        If Not (lstCustTradingTimes Is Nothing) Then
                            listAllowDeliveryDays = lstCustTradingTimes.Select(Function(x) x.strDay.ToLower).ToList
                        End If
                    Next

                    ' The requested date's weekday name is lowercased, e.g. "monday", to match the
                    ' lowercased list. In Force mode a non-admin needs another user's password for
                    ' a non-delivery day, and an admin only gets a Yes/No prompt. Warning mode
                    ' prompts everyone.
                    If ConfirmDeliveryDateOnSaleDocumentRequired = mEnums.PL_ARConfirmDeliveryDateOnSale.Force Then 'Make the user enter a password to force this when not a deliveryday

                        If mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
                            If Not listAllowDeliveryDays.Contains(dtpRequested.Value.DayOfWeek.ToString.ToLower) Then

                                ' The record tag is cleared and ClearSQLS is called before the
                                ' authorization dialog is shown.
                                btnRecord.Tag = ""
                                Global.Palladium.Controls.JSqlCommand.ClearSQLS()

                                Dim frm As New frmAuthorization(frmAuthorization.AuthType.Sales)
                                frm.Text = "Confirm Delivery  " & frm.Text

                                Try

                                    Dim oUsers As New clUsers
                                    For Each user As cUser In oUsers
                                        ' Only admins, or users with ARConfirmDeliveryAllowed, who
                                        ' are not locked out can authorize.
                                        If (user.IsAdmin = True Or user.ARConfirmDeliveryAllowed = True) And user.IsLockedOut = False Then frm.lvwUsers.Items.Add(user.UserName, 0)
                                    Next

                                    ' The dialog repeats until the selected user's password
                                    ' matches. Closing it any other way than OK abandons filing.
                                    While True
                                        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                            Exit Sub
                                        End If

                                        If oUsers.Item(frm.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frm.txtPassword.Text) = True Then Exit While

                                        MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        frm.txtPassword.Clear()

                                    End While

                                    ' Records who authorized the override, for whom and why, in
                                    ' oAuthorizeTracking.
                                    Dim oAuthTrack As New clAuthTrack
                                    oAuthTrack.DocType = 1
                                    oAuthTrack.Adjust = True
                                    oAuthTrack.AuthUserName = frm.lvwUsers.SelectedItems(0).Text
                                    oAuthTrack.UserName = mSystemVariables.PL_oCurrentUser.UserName
                                    oAuthTrack.ChangeType = 2
                                    If Len(frm.cboAuthReason.Text) > 0 Then oAuthTrack.ReasonCode = frm.cboAuthReason.Text
                                    oAuthorizeTracking.Add(oAuthTrack)

                                Catch ex As Exception
                                    ErrorDialog.Show(ex, Me, False)
                                    Exit Sub
                                End Try

                            End If
                        Else
                            If Not listAllowDeliveryDays.Contains(dtpRequested.Value.DayOfWeek.ToString.ToLower) Then
                                If MessageBox.Show("This is not a Delivery Day for this Customer." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                                    btnRecord.Tag = ""
                                    Global.Palladium.Controls.JSqlCommand.ClearSQLS()
                                    Exit Sub
                                End If
                            End If
                        End If

                    ElseIf ConfirmDeliveryDateOnSaleDocumentRequired = mEnums.PL_ARConfirmDeliveryDateOnSale.Warning Then
                        If Not listAllowDeliveryDays.Contains(dtpRequested.Value.DayOfWeek.ToString.ToLower) Then
                            If MessageBox.Show("This is not a Delivery Day for this Customer." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                                btnRecord.Tag = ""
                                Global.Palladium.Controls.JSqlCommand.ClearSQLS()
                                Exit Sub
                            End If
                        End If
                    End If

                    ' A count of 1 means only row 0 is left after the blank rows were removed.
                    If flxSales.Rows.Count = 1 Then
                        Throw New InvalidUserOperationException("Transaction cancelled. No valid items were found to process.")
                    End If

                    ' When adjusting, the existing document number is kept. Otherwise the next
                    ' number is one past the highest lngDANumber in tblLastIDs, so an empty table
                    ' gives 1.
                    If blnAdjusting = False Then 'don't set new doc number if adjusting

                        Try
                            If cn.State <> ConnectionState.Open Then cn.Open()

                            sqlCommand = New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngDANumber), 0) + 1 FROM tblLastIDs", cn)

                            Using dtrReader As SqlClient.SqlDataReader = sqlCommand.ExecuteReader
                                dtrReader.Read()
                                lngNextDANumber = CLng(dtrReader(0))
                                dtrReader.Close()
                            End Using

                            txtDocNumber.Text = GetNextDocNumber(0)

                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                            ' A failure while numbering closes the form instead of returning to
                            ' it.
                            Close()
                            Exit Sub
                        Finally
                            Try
                                ' Errors from closing the connection are swallowed, so they cannot
                                ' hide the original error or stop filing.
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch
                            End Try
                        End Try

                    End If

                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    CalcTotals()
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

                ' ProcessDeliveryAdvice is reached only after every gate above has passed, and the
                ' connection has already been closed by this point.
                ProcessDeliveryAdvice()

                ' Clears the tax-code-changed flag once the advice has been processed.
                If blnTaxCodeChanged = True Then
                    blnTaxCodeChanged = False
                End If

            Else
                Exit Sub
            End If


        End If

    End Sub


End Class
End Namespace
