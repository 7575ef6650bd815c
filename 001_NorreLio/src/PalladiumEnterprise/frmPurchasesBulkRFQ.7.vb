' Turns the assigned lines of a bulk request for quote into purchase documents, one per vendor,
' and records each line's approval in the database. ConvertAP checks that every line with a vendor
' has a price and sorts the grid by its vendor column so each vendor's lines sit together. It then
' copies those lines into new frmPurchases instances, which are requisitions or purchase orders
' depending on the type code. After each copied line it calls UpdateApprovals, which writes that
' line back to tblOrderDocRFQDT in its own transaction and, through UpdateApprovalsCleared, marks
' the header cleared once no line lacks a vendor. This form closes itself only when the whole run
' finishes without an exception.
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' strType selects the target document: "PQ" opens requisitions and "PO" opens purchase orders.
    ''' Any other value writes nothing, but the form still closes after the price check and the
    ''' sort.
    ''' </summary>
    Private Sub ConvertAP(ByVal strType As String)
        Dim frmPurchase As frmPurchases
        Dim frmRequisition As frmPurchases

        ' validate new values are entered before leaving
        flxRequireApproval.FinishEditing()

        ' Any exception from the checks, the conversions or the opened forms is shown in the error
        ' dialog and the method returns without closing this form. Purchase forms already opened
        ' and approvals already committed stay as they are.
        Try

            Dim intCount As Integer
            ' Row 0 is the header, so data rows run from 1. A row with text in column 4 whose
            ' column 6 converts to zero stops the run before any form opens. For example, row 3
            ' with a vendor and 0.00 raises "Line #3 Does Not Have a Price.". CDec throws on
            ' non-numeric text in column 6.
            For intCount = 1 To flxRequireApproval.Rows.Count - 1
                If Len(flxRequireApproval(intCount, 4)) > 0 And CDec(flxRequireApproval(intCount, 6)) = 0 Then
                    Throw New InvalidUserOperationException("Line #" & intCount & " Does Not Have a Price.")
                End If
            Next intCount

            ' sort first on vend name ascending
            flxRequireApproval.Cols(4).Sort = SortFlags.Ascending
            ' The loops below rely on this grouping, because they start a new document only when
            ' the vendor differs from the previous assigned row's. Unsorted rows would split one
            ' vendor across several documents.
            flxRequireApproval.Sort(SortFlags.UseColSort, 4)

            Dim intRow As Integer
            ' strVendNumberHdr holds the vendor of the document currently being filled, and
            ' strVendNumberRFQ holds the vendor of the current row.
            Dim strVendNumberRFQ As String = ""
            Dim strVendNumberHdr As String = ""
            ' write to purchases
            Select Case strType
                Case "PQ"
                    For intRow = 1 To flxRequireApproval.Rows.Count - 1
                        ' Rows with an empty column 4 are skipped entirely, so they get no
                        ' document line and no approval update.
                        If Len(flxRequireApproval(intRow, 4)) > 0 Then
                            ' Column 4 holds the vendor number followed by a tab, and the number
                            ' is the text before the first tab. For example, "V100<tab>name" gives
                            ' "V100". Without a tab the vendor number is empty.
                            If InStr(flxRequireApproval(intRow, 4), vbTab) = 0 Then
                                strVendNumberRFQ = ""
                            Else
                                strVendNumberRFQ = Mid(flxRequireApproval(intRow, 4), 1, InStr(flxRequireApproval(intRow, 4), vbTab) - 1)
                            End If

                            ' A changed vendor opens a fresh requisition whose header is filled
                            ' from this form. Otherwise the row is appended to the requisition
                            ' already opened for that vendor.
                            If strVendNumberHdr <> strVendNumberRFQ Then
                                frmRequisition = New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                                With frmRequisition
                                    ' The form is shown before its fields are set, so every value
                                    ' below is written into a live form.
                                    .Show()
                                    .blnBulkRFQ = True
                                    .strBulkRFQDocNumber = txtDocNumber.Text
                                    .txtARRef.Text = txtDocNumber.Text
                                    .txtVendNumber.Text = strVendNumberRFQ
                                    ' This runs after the vendor number is assigned, so whatever
                                    ' it retrieves is based on this row's vendor.
                                    .RetrieveVendorSettings(False)
                                    .cboStatusType.Enabled = True
                                    .txtShipTo.ReadOnly = False
                                    ' Setting the count to 1 and then 2 drops any existing rows,
                                    ' leaving the header row and one empty data row for the first
                                    ' line.
                                    .flxPurchases.Rows.Count = 1
                                    .flxPurchases.Rows.Count = 2
                                    .flxPurchases.AllowEditing = True
                                    .flxPurchases.AllowDelete = True
                                    .dtpReqDate.Value = dtpReqDate.Value
                                    .txtReference.Text = txtReference.Text
                                    ' select proper dept.
                                    If cboDepartment.SelectedIndex = 0 Then
                                        .cboDepartment.SelectedIndex = 0
                                    Else
                                        For intCount = 1 To cboDepartment.Items.Count - 1
                                            ' Departments are matched by the number before the
                                            ' first space, not by list position. CInt throws
                                            ' if that text is not numeric, which ends the
                                            ' whole run through the Catch below.
                                            If CInt(Split(.cboDepartment.Items(intCount), " ")(0)) = CInt(Split(cboDepartment.Items(cboDepartment.SelectedIndex), " ")(0)) Then
                                                .cboDepartment.SelectedIndex = intCount
                                            End If
                                        Next intCount
                                    End If
                                    .txtAddInfo.Text = txtAddInfo.Text

                                    ' The last row is cleared and then filled, so the new line
                                    ' always lands in the grid's final row.
                                    .ValidateGridAddNewIfNeeded(False)
                                    Dim intLastRowN As Integer = .flxPurchases.Rows.Count - 1
                                    .flxPurchases.Rows(intLastRowN).Clear(ClearFlags.All)
                                    .flxPurchases.RowSel = intLastRowN
                                    ' Column 0 keeps the source row number from this form's grid.
                                    ' Each FlxAfterEdit call follows the cell it names (1, 4, 10,
                                    ' 11), so its handling sees the new value. Column 22 is set
                                    ' before the call for column 4, and column 2 gets no call.
                                    .flxPurchases(intLastRowN, 0) = intRow
                                    .flxPurchases(intLastRowN, 1) = CStr(flxRequireApproval(intRow, 1))
                                    .FlxAfterEdit(1, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 2) = CStr(flxRequireApproval(intRow, 2))
                                    ' Columns 3, 6 and 7 pass through CDec and column 10 through
                                    ' CInt. A non-numeric cell throws and ends the whole run in
                                    ' the Catch.
                                    .flxPurchases(intLastRowN, 4) = CDec(flxRequireApproval(intRow, 3))    'Price
                                    .flxPurchases(intLastRowN, 22) = CInt(flxRequireApproval(intRow, 10))   'Quote Line
                                    .FlxAfterEdit(4, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 10) = CDec(flxRequireApproval(intRow, 6))   'Price Each
                                    .FlxAfterEdit(10, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 11) = CDec(flxRequireApproval(intRow, 7))   'Discount
                                    .FlxAfterEdit(11, intLastRowN, False, False, False, False, False)

                                End With
                            Else
440:
                                ' The vendor matches the previous assigned row, so a line is
                                ' appended to the open requisition and filled exactly like the
                                ' first line.
                                frmRequisition.ValidateGridAddNewIfNeeded(False)

                                With frmRequisition
                                    Dim intLastRowN As Integer = .flxPurchases.Rows.Count - 1
                                    .flxPurchases.Rows(intLastRowN).Clear(ClearFlags.All)
                                    .flxPurchases.RowSel = intLastRowN
                                    .flxPurchases(intLastRowN, 0) = intRow
                                    .flxPurchases(intLastRowN, 1) = CStr(flxRequireApproval(intRow, 1))
                                    .FlxAfterEdit(1, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 2) = CStr(flxRequireApproval(intRow, 2))
                                    .flxPurchases(intLastRowN, 4) = CDec(flxRequireApproval(intRow, 3))    'Price
                                    .flxPurchases(intLastRowN, 22) = CInt(flxRequireApproval(intRow, 10))   'Quote Line
                                    .FlxAfterEdit(4, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 10) = CDec(flxRequireApproval(intRow, 6))   'Price Each
                                    .FlxAfterEdit(10, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 11) = CDec(flxRequireApproval(intRow, 7))   'Discount
                                    .FlxAfterEdit(11, intLastRowN, False, False, False, False, False)
                                End With
                            End If
450:

                            ' Remembering the vendor here keeps the following rows of the same
                            ' vendor on this document. UpdateApprovals then runs for each row with
                            ' column 11 as the RFQ line number and commits on its own. Its errors
                            ' are shown but do not stop this loop.
                            strVendNumberHdr = strVendNumberRFQ

                            'Update tblRFQ If this is approved
                            UpdateApprovals(intRow, strVendNumberRFQ, CInt(flxRequireApproval(intRow, 11)))
                        End If

                    Next intRow

                ' The flow is the same as for "PQ", except that each vendor gets a purchase order
                ' form instead of a requisition.
                Case "PO"
                    For intRow = 1 To flxRequireApproval.Rows.Count - 1
                        If Len(flxRequireApproval(intRow, 4)) > 0 Then
                            If InStr(flxRequireApproval(intRow, 4), vbTab) = 0 Then
                                strVendNumberRFQ = ""
                            Else
                                strVendNumberRFQ = Mid(flxRequireApproval(intRow, 4), 1, InStr(flxRequireApproval(intRow, 4), vbTab) - 1)
                            End If

                            If strVendNumberHdr <> strVendNumberRFQ Then
                                frmPurchase = New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
                                With frmPurchase
                                    .Show()
                                    .blnBulkRFQ = True
                                    .strBulkRFQDocNumber = txtDocNumber.Text
                                    .txtARRef.Text = txtDocNumber.Text
                                    .txtVendNumber.Text = strVendNumberRFQ
                                    .RetrieveVendorSettings(False)
                                    .cboStatusType.Enabled = True
                                    .txtShipTo.ReadOnly = False
                                    .flxPurchases.Rows.Count = 1
                                    .flxPurchases.Rows.Count = 2
                                    .flxPurchases.AllowEditing = True
                                    .flxPurchases.AllowDelete = True
                                    .dtpReqDate.Value = dtpReqDate.Value
                                    .txtReference.Text = txtReference.Text
                                    ' select proper dept.
                                    If cboDepartment.SelectedIndex = 0 Then
                                        .cboDepartment.SelectedIndex = 0
                                    Else
                                        For intCount = 1 To cboDepartment.Items.Count - 1
                                            ' The department is matched by its leading number, as
                                            ' in the requisition branch. If several items share
                                            ' that number, the last one stays selected.
                                            If CInt(Split(.cboDepartment.Items(intCount), " ")(0)) = CInt(Split(cboDepartment.Items(cboDepartment.SelectedIndex), " ")(0)) Then
                                                .cboDepartment.SelectedIndex = intCount
                                            End If
                                        Next intCount
                                    End If
                                    .txtAddInfo.Text = txtAddInfo.Text

                                    .ValidateGridAddNewIfNeeded(False)
                                    Dim intLastRowN As Integer = .flxPurchases.Rows.Count - 1
                                    .flxPurchases.Rows(intLastRowN).Clear(ClearFlags.All)
                                    .flxPurchases.RowSel = intLastRowN
                                    .flxPurchases(intLastRowN, 0) = intRow
                                    .flxPurchases(intLastRowN, 1) = CStr(flxRequireApproval(intRow, 1))
                                    .FlxAfterEdit(1, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 2) = CStr(flxRequireApproval(intRow, 2))
                                    .flxPurchases(intLastRowN, 4) = CDec(flxRequireApproval(intRow, 3))    'Price
                                    .flxPurchases(intLastRowN, 22) = CInt(flxRequireApproval(intRow, 10))   'Quote Line
                                    .FlxAfterEdit(4, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 10) = CDec(flxRequireApproval(intRow, 6))   'Price Each
                                    .FlxAfterEdit(10, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 11) = CDec(flxRequireApproval(intRow, 7))   'Discount
                                    .FlxAfterEdit(11, intLastRowN, False, False, False, False, False)

                                End With
                            Else
550:
                                ' The vendor matches the previous assigned row, so a line is
                                ' appended to the open purchase order.
                                frmPurchase.ValidateGridAddNewIfNeeded(False)

                                With frmPurchase
                                    Dim intLastRowN As Integer = .flxPurchases.Rows.Count - 1
                                    .flxPurchases.Rows(intLastRowN).Clear(ClearFlags.All)
                                    .flxPurchases.RowSel = intLastRowN
                                    .flxPurchases(intLastRowN, 0) = intRow
                                    .flxPurchases(intLastRowN, 1) = CStr(flxRequireApproval(intRow, 1))
                                    .FlxAfterEdit(1, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 2) = CStr(flxRequireApproval(intRow, 2))
                                    .flxPurchases(intLastRowN, 4) = CDec(flxRequireApproval(intRow, 3))    'Price
                                    .flxPurchases(intLastRowN, 22) = CInt(flxRequireApproval(intRow, 10))   'Quote Line
                                    .FlxAfterEdit(4, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 10) = CDec(flxRequireApproval(intRow, 6))   'Price Each
                                    .FlxAfterEdit(10, intLastRowN, False, False, False, False, False)
                                    .flxPurchases(intLastRowN, 11) = CDec(flxRequireApproval(intRow, 7))   'Discount
                                    .FlxAfterEdit(11, intLastRowN, False, False, False, False, False)

                                End With
                            End If
560:

                            ' This keeps consecutive rows of one vendor on the same purchase
                            ' order.
                            strVendNumberHdr = strVendNumberRFQ

                            'Update tblRFQ If this is approved
                            UpdateApprovals(intRow, strVendNumberRFQ, CInt(flxRequireApproval(intRow, 11)))

                        End If

                    Next intRow
            End Select

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Exit Sub skips Me.Close, so this form stays open after an error.
            Exit Sub

        End Try

        ' close this form
        Me.Close()

    End Sub

    ''' <summary>
    ''' Marks one RFQ detail line approved for a vendor and copies its pricing from the given grid
    ''' row, all in one transaction on the shared connection. intLineNo selects the database line
    ''' and intRow only picks the grid cells, so both must refer to the same line.
    ''' </summary>
    Private Sub UpdateApprovals(ByVal intRow As Integer, ByVal strVendName As String, ByVal intLineNo As Integer)
        Dim Trans As SqlClient.SqlTransaction = Nothing

        Try

            ' The shared connection is opened here if needed and closed again in Finally. It is
            ' therefore closed after every call, whatever its state was before.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Every command below is given Trans, because a command on this connection without it
            ' would fail while the transaction is open.
            Trans = mSystemVariables.cn.BeginTransaction

            ' Update the details
            Dim cmd As New SqlClient.SqlCommand("UPDATE tblOrderDocRFQDT SET strVendName = @SQstrVendName,bitApproved = @SQbitApproved,strCurrency = @SQstrCurrency,decLinePriceEa = @SQdecLinePriceEa,decLineDiscPerc = @SQdecLineDiscPerc,decLineDiscAmt = @SQdecLineDiscAmt,decLineTotAmt = @SQdecLineTotAmt" & " WHERE strOrdRFQDocID = @SQstrOrdRFQDocID AND intLineNo = @SQintLineNo", mSystemVariables.cn, Trans)

            ' The grid columns map as follows: 5 is currency, 6 is price each, 7 is discount
            ' percent, 9 is discount amount and 8 is line total. A non-numeric cell makes CDec
            ' throw, which rolls back this line's update.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@SQstrOrdRFQDocID", txtDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQintLineNo", intLineNo)
            cmd.Parameters.AddWithValue("@SQbitApproved", True)
            cmd.Parameters.AddWithValue("@SQstrVendName", strVendName)
            cmd.Parameters.AddWithValue("@SQstrCurrency", CStr(flxRequireApproval(intRow, 5)))
            cmd.Parameters.AddWithValue("@SQdecLinePriceEa", CDec(flxRequireApproval(intRow, 6)))
            cmd.Parameters.AddWithValue("@SQdecLineDiscPerc", CDec(flxRequireApproval(intRow, 7)))
            cmd.Parameters.AddWithValue("@SQdecLineDiscAmt", CDec(flxRequireApproval(intRow, 9)))
            cmd.Parameters.AddWithValue("@SQdecLineTotAmt", CDec(flxRequireApproval(intRow, 8)))

            cmd.ExecuteNonQuery()

            ' Counts this document's lines whose vendor name is null or empty. For example, with
            ' three lines of which two already have vendors, updating the third brings the count
            ' to 0.
            Dim SQLCheck As New SqlClient.SqlCommand("SELECT COUNT(strOrdRFQDocID) FROM tblOrderDocRFQDT WHERE strOrdRFQDocID = @SQstrOrdRFQDocID AND ISNULL(strVendName,'') = ''", mSystemVariables.cn, Trans)
            SQLCheck.Parameters.AddWithValue("@SQstrOrdRFQDocID", txtDocNumber.Text)
            Dim intCount As Integer = SQLCheck.ExecuteScalar

            ' When no line is left without a vendor, the header is flagged as cleared. The flag is
            ' only ever set to 1 here and never reset.
            If intCount = 0 Then
                Dim CMDCheck As New SqlClient.SqlCommand("UPDATE tblOrderDocRFQ SET bitCleared = 1 WHERE strOrdRFQDocID = @SQstrOrdRFQDocID", mSystemVariables.cn, Trans)
                CMDCheck.Parameters.AddWithValue("@SQstrOrdRFQDocID", txtDocNumber.Text)
                CMDCheck.ExecuteNonQuery()
            End If

            ' UpdateApprovalsCleared repeats the same check inside the same transaction, so it
            ' sees the same rows as the check above.
            UpdateApprovalsCleared(Trans)

            ' Commit the transaction
            Trans.Commit()

        Catch ex As Exception
            ' The rollback is guarded so that a failing rollback cannot replace the original
            ' exception shown below.
            Try
                If Trans IsNot Nothing Then
                    Trans.Rollback()
                End If
            Catch

            End Try
            ' The error is shown but not rethrown, so ConvertAP carries on with its next row.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                ' Close errors are swallowed so they cannot mask an error already shown.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sets bitCleared on the RFQ header when none of its detail lines has a null or empty vendor
    ''' name. It needs an open transaction on mSystemVariables.cn, because its commands run under
    ''' Trans and it neither opens nor commits anything itself.
    ''' </summary>
    Private Sub UpdateApprovalsCleared(ByVal Trans As SqlClient.SqlTransaction)
        Dim SQLCheck As New SqlClient.SqlCommand("SELECT COUNT(strOrdRFQDocID) FROM tblOrderDocRFQDT WHERE strOrdRFQDocID = @SQstrOrdRFQDocID AND ISNULL(strVendName,'') = ''", mSystemVariables.cn, Trans)
        SQLCheck.Parameters.AddWithValue("@SQstrOrdRFQDocID", txtDocNumber.Text)
        Dim intCount As Integer = SQLCheck.ExecuteScalar

        If intCount = 0 Then
            Dim CMDCheck As New SqlClient.SqlCommand("UPDATE tblOrderDocRFQ SET bitCleared = 1 WHERE strOrdRFQDocID = @SQstrOrdRFQDocID", mSystemVariables.cn, Trans)
            CMDCheck.Parameters.AddWithValue("@SQstrOrdRFQDocID", txtDocNumber.Text)
            CMDCheck.ExecuteNonQuery()
        End If
    End Sub

End Class
End Namespace
