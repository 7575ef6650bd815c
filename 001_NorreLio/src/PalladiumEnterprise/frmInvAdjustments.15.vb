' Loads one stored inventory document into the adjustment form, covering conversion, reversed,
' issued, transferred and plain adjustment documents. LoadDocument chooses a header query and a
' detail query from blnIsConversion and AdjustmentType, both bound to the shared connection cn.
' The header reader fills the form controls and adds the location parameters the detail query
' needs, so it must run before the detail reader. Each detail row becomes a row in flxAdjustment.
' Follow-up queries then attach serial numbers, the approver and, for conversions, bins and budget
' figures. Because every step uses cn, each reader is closed before the next one opens.
Imports C1.Win.C1FlexGrid
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region " Load Document"

    ''' <summary>
    ''' Fills the form from the document with id DocNumber. The order of steps matters: the header
    ''' reader sets the location combos, and the detail query's location parameters come from those
    ''' combos. On any exception the error dialog is shown and the form is cleared; the Finally
    ''' block always turns grid redraw back on and closes cn.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String)
        Dim lineNo As Integer

        ' Sets the attachment button's image according to whether files exist for this document
        ' number. This happens before the Try, so a failure here is not handled by the Catch
        ' below.
        Call General.SetExistingFiles(DocNumber, mSysVariables.PL_CurrentConnectionString, Me.btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Try
            Dim isReversed As Boolean = False
            ' cn is a shared connection that later steps close and reopen, so every query stage
            ' checks its state before running.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Leaves only the fixed header row (row 0), so the loop below numbers data rows from
            ' 1.
            flxAdjustment.Rows.Count = 1
            ' Only the SQL text is assigned per case below; both commands stay on cn and get their
            ' parameters after the Select Case.
            Dim SQA1 As New SqlClient.SqlCommand("", cn)
            Dim SQA2 As New SqlClient.SqlCommand("", cn)

            ' A conversion reads an internal requisition (tblInvIntReqDoc). Its detail query also
            ' returns last-paid price, buy-to-stock quantity and stock value and on-hand quantity
            ' at the document's location, which the line loop uses to recalculate unit cost.
            If blnIsConversion Then
                SQA1.CommandText = "SELECT strInvIntReqDocID, 0, dteJournalDate, strLocName, strComment, intAccount, " & _
                                                   "ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = tblInvIntReqDoc.intAccount),'')" & _
                                                   ", decTotal, intDept, strEmpNumber, strIssueType, strReasonCode " & _
                                                   "FROM tblInvIntReqDoc " & _
                                                   "WHERE strInvIntReqDocID = @SQDocNumber"


                ' Column positions matter here: 6 is the serial method, 7 is bitDimensionExist
                ' (read later as NotOptional), 8 to 11 feed the cost recalculation, and bin code
                ' and bin id are returned as empty strings.
                SQA2.CommandText = "SELECT tblInvIntReqDocDT.strPartNumber, tblInv.strDesc, " & _
                                            "tblInvIntReqDocDT.decQty, tblInvIntReqDocDT.decUnitCost, tblInvIntReqDocDT.decAmount, " & _
                                            "tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.bitDimensionExist,0), " & _
                                            "tblInv.decLastPPUnit, tblInv.decBuyToStock, ISNULL(tblInvExt.decValue,0), ISNULL(tblInvExt.decOnHand,0), " & _
                                            "'' AS strBinCode, '' AS lngBinID, tblEmployees.strEmpName " & _
                                            "FROM tblInvIntReqDoc " & _
                                            "INNER JOIN tblInvIntReqDocDT " & _
                                                "ON tblInvIntReqDoc.strInvIntReqDocID = tblInvIntReqDocDT.strInvIntReqDocID " & _
                                            "INNER JOIN tblInv " & _
                                                "ON tblInvIntReqDocDT.strPartNumber = tblInv.strPartNumber " & _
                                            "LEFT JOIN tblEmployees " & _
                                                "ON tblInvIntReqDocDT.strEmpNumber = tblEmployees.strEmpNumber " & _
                                            "LEFT JOIN tblInvExt " & _
                                                "ON tblInvIntReqDocDT.strPartNumber = tblInvExt.strPartNumber " & _
                                                "AND tblInvIntReqDoc.strLocName = tblInvExt.strLocName " & _
                                            "LEFT JOIN tblInvSerialTypes " & _
                                                "ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                            "WHERE tblInvIntReqDocDT.strInvIntReqDocID = @SQDocNumber " & _
                                            "ORDER BY tblInvIntReqDocDT.intLineNo"

            Else

                ' Header column 9 means something different in each case: bitRevaluation for
                ' adjustments, bitCleared for reversed and transferred documents, and the employee
                ' number for issued ones. The header code reads it only for the matching type.
                Select Case AdjustmentType

                    Case Is = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentReversed

                        ' Reversed documents read the same requisition tables as a conversion.
                        ' Column 9 here is bitCleared, which later decides whether the Adjust
                        ' button is enabled.
                        SQA1.CommandText = "SELECT strInvIntReqDocID, 0, dteJournalDate, strLocName, strComment, intAccount, " & _
                                                   "ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = tblInvIntReqDoc.intAccount),'')" & _
                                                   ", decTotal, intDept, bitCleared, strEmpNumber, strIssueType, strReasonCode " & _
                                                   "FROM tblInvIntReqDoc " & _
                                                   "WHERE strInvIntReqDocID = @SQDocNumber"


                        ' Column 6 is the employee name, not a serial method. This is why the
                        ' serial check below never reads column 6 for reversed rows.
                        SQA2.CommandText = "SELECT tblInvIntReqDocDT.strPartNumber, tblInv.strDesc, " & _
                                            "tblInvIntReqDocDT.decQty, tblInvIntReqDocDT.decUnitCost, tblInvIntReqDocDT.decAmount, " & _
                                            "tblInv.bitInvSerialType, tblEmployees.strEmpName " & _
                                            "FROM tblInvIntReqDocDT " & _
                                            "INNER JOIN tblInv " & _
                                                "ON tblInvIntReqDocDT.strPartNumber = tblInv.strPartNumber " & _
                                            "LEFT JOIN tblEmployees " & _
                                                "ON tblInvIntReqDocDT.strEmpNumber = tblEmployees.strEmpNumber " & _
                                            "WHERE tblInvIntReqDocDT.strInvIntReqDocID = @SQDocNumber " & _
                                            "ORDER BY tblInvIntReqDocDT.intLineNo"

                    Case Is = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentIssued

                        ' Issued documents come from tblInvIssReqDoc and carry a real journal id
                        ' in column 1, while the other requisition queries return a literal 0
                        ' there.
                        SQA1.CommandText = "SELECT strInvIssReqDocID, lngJourID, dteJournalDate, strLocName, strComment, intAccount, " & _
                                   "ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = tblInvIssReqDoc.intAccount),'')" & _
                                                               ", decTotal, intDept, strEmpNumber, strIssueType, strReasonCode " & _
                                   "FROM tblInvIssReqDoc " & _
                                   "WHERE strInvIssReqDocID = @SQDocNumber"

                        ' For each line, the two STUFF/FOR XML PATH subqueries build
                        ' comma-separated lists of bin codes and bin ids from
                        ' tblInvIssReqDocDTBin, with the leading comma removed. A line with no
                        ' bins gets ''. Column 7 is decReqQty.
                        SQA2.CommandText = "SELECT tblInvIssReqDocDT.strPartNumber, tblInv.strDesc, " & _
                                            "tblInvIssReqDocDT.decQty, tblInvIssReqDocDT.decUnitCost, tblInvIssReqDocDT.decAmount, " & _
                                            "tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), decReqQty " & _
                                            ",ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinID FROM tblInvIssReqDocDTBin WHERE tblInvIssReqDocDTBin.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID and tblInvIssReqDocDTBin.intLineNo = tblInvIssReqDocDT.intLineNo) FOR XML PATH('')),1,1,''),'') AS strBinCode" & _
                                            ", ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngID IN (SELECT lngBinID FROM tblInvIssReqDocDTBin WHERE tblInvIssReqDocDTBin.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID  and tblInvIssReqDocDTBin.intLineNo = tblInvIssReqDocDT.intLineNo) FOR XML PATH('')),1,1,''),'') AS lngBinID, tblEmployees.strEmpName " & _
                                            "FROM tblInvIssReqDocDT " & _
                                            "INNER JOIN tblInv " & _
                                                "ON tblInvIssReqDocDT.strPartNumber = tblInv.strPartNumber " & _
                                            "LEFT JOIN tblInvSerialTypes " & _
                                                "ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                            "LEFT JOIN tblEmployees " & _
                                                "ON tblInvIssReqDocDT.strEmpNumber = tblEmployees.strEmpNumber " & _
                                            "WHERE tblInvIssReqDocDT.strInvIssReqDocID = @SQDocNumber " & _
                                            "ORDER BY tblInvIssReqDocDT.intLineNo"

                    Case Is = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentTransferred

                        ' Column 12 is dteReceivingDate. It is read by position when
                        ' dtpRequiredDate is set.
                        SQA1.CommandText = "SELECT strInvTrfOrdDocID, 0, dteJournalDate, strLocName, strComment, intAccount, " & _
                                "ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = tblInvTrfOrdDoc.intAccount),'')" & _
                                ", decTotal, intDept, bitCleared,ISNULL((strDelMethodCode),'') AS strDelMethodCode" & _
                       ",ISNULL((strToLocName),'') AS strToLocName," & _
                       "dteReceivingDate " & _
                                "FROM tblInvTrfOrdDoc " & _
                                "WHERE strInvTrfOrdDocID = @SQDocNumber"


                        ' ext1 is the stock record at the source location (@SQstrLocNumber) and
                        ' ext2 is the record at the destination (@SQstrToLocNumber). Both are
                        ' INNER JOINs, so a line whose part has no stock record at either location
                        ' is not returned.
                        SQA2.CommandText = "SELECT tblInvTrfOrdDocDT.strPartNumber, tblInv.strDesc, " & _
                                            "tblInvTrfOrdDocDT.decQty, tblInvTrfOrdDocDT.decUnitCost, tblInvTrfOrdDocDT.decAmount, " & _
                                            "tblInv.bitInvSerialType, ext2.decOnHand, ext2.decAvail, ext1.decMaxLevel, ext2.decOnOrder," & _
                                            "tblInvTrfOrdDocDT.decQtyRemaining,tblInvTrfOrdDocDT.intLineNo " & _
                                            "FROM tblInvTrfOrdDocDT " & _
                                            "INNER JOIN tblInv " & _
                                                 "ON tblInvTrfOrdDocDT.strPartNumber = tblInv.strPartNumber " & _
                                            "INNER JOIN tblInvExt ext1 " & _
                                                "ON tblInv.strPartNumber = ext1.strPartNumber " & _
                                            "INNER JOIN tblInvExt ext2 " & _
                                                "ON tblInv.strPartNumber = ext2.strPartNumber " & _
                                             "WHERE tblInvTrfOrdDocDT.strInvTrfOrdDocID = @SQDocNumber " & _
                                                     "AND ext1.strLocName = @SQstrLocNumber " & _
                                                     "AND ext2.strLocName = @SQstrToLocNumber " & _
                                             "ORDER BY tblInvTrfOrdDocDT.intLineNo"

                    Case Else

                        ' Column 9 is bitRevaluation. Its value decides whether the revaluation
                        ' quantity and value columns are filled for each line.
                        SQA1.CommandText = "SELECT strAdjDocID, lngJourID, dteJournalDate, strLocName, strComment, intAccount, " & _
                           "ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = tblInvAdjDoc.intAccount),'')" & _
                                                       ", decTotal, intDept, bitRevaluation " & _
                           "FROM tblInvAdjDoc " & _
                           "WHERE strAdjDocID = @SQDocNumber"

                        ' Columns 9 to 11 hold the on-hand quantity, the old value and the new
                        ' value stored on the document line. They are read only when the
                        ' revaluation option is checked.
                        SQA2.CommandText = "SELECT tblInvAdjDocDT.strPartNumber, tblInv.strDesc, " & _
                                            "tblInvAdjDocDT.decQty, tblInvAdjDocDT.decUnitCost, tblInvAdjDocDT.decAmount, " & _
                                            "tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), tblInvLocBin.strBinCode" & _
                                            ", tblInvAdjDocDT.lngBinId, tblInvAdjDocDT.decOnHand, tblInvAdjDocDT.decValue, tblInvAdjDocDT.decNewValue " & _
                                            "FROM tblInvAdjDocDT " & _
                                            "INNER JOIN tblInv " & _
                                                "ON tblInvAdjDocDT.strPartNumber = tblInv.strPartNumber " & _
                                         "LEFT JOIN tblInvSerialTypes " & _
                                            "ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                            "LEFT JOIN tblInvLocBin " & _
                                                "ON tblInvLocBin.lngID = tblInvAdjDocDT.lngBinID " & _
                                            "WHERE tblInvAdjDocDT.strAdjDocID = @SQDocNumber " & _
                                            "ORDER BY tblInvAdjDocDT.intLineNo"
                End Select
            End If

            ' Called after the queries are chosen and before any reader runs. The issued-line
            ' branch below picks its quantity from blnIsConverted.
            SetIsConverted(DocNumber)

            ' Every query chosen above filters on @SQDocNumber, so both commands get it. The
            ' location parameters are added to SQA2 later, from the header.
            SQA1.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            SQA2.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            'get #s in jounals
            Using dr As SqlClient.SqlDataReader = SQA1.ExecuteReader

                ' If the header is missing, no controls are set, but the detail query still runs
                ' against the same document id.
                If dr.HasRows Then
                    dr.Read()

                    'Header
                    intComboLocationIndex = cboLocation.FindStringExact(CStr(dr.Item(3)))
                    ' FindStringExact returns -1 when the stored location is not in the list,
                    ' which leaves the combo with no selection.
                    cboLocation.SelectedIndex = intComboLocationIndex
                    ' The combo's text, not the raw header value, becomes @SQstrLocNumber. Only
                    ' the transfer detail query uses this parameter.
                    SQA2.Parameters.AddWithValue("@SQstrLocNumber", cboLocation.Text)

                    lblDocNumber.Text = CStr(dr.Item(0))
                    ' strTempGuid receives the document id, the same value shown in lblDocNumber.
                    strTempGuid = CStr(dr.Item(0))

                    ' Reversed, transferred and conversion headers return a literal 0 here, so
                    ' only issued documents and adjustments set a real journal id.
                    lngJournalID = CLng(dr.Item(1))

                    ' A DateTimePicker rejects a Value earlier than its MinDate, so MinDate is
                    ' lowered first to let an older document date be shown.
                    If CDate(dr.Item(2)) < dtpBuildDate.MinDate Then
                        dtpBuildDate.MinDate = CDate(dr.Item(2))
                    End If

                    ' For a conversion the picker keeps the value it already has, so the new
                    ' document is not given the source document's date.
                    If Not blnIsConversion Then
                        dtpBuildDate.Value = CDate(dr.Item(2))
                    End If


                    txtComment.Text = CStr(dr.Item(4))

                    If AdjustmentType <> mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentTransferred Then
                        ' Transfer headers still return the account in column 5, but it is not
                        ' copied to the account box.
                        txtAcctNumber.Text = CStr(dr.Item(5))
                    End If
                    ' The description subquery is wrapped in ISNULL, so an account with no
                    ' tblAccounts row shows an empty description.
                    txtAcctDesc.Text = CStr(dr.Item(6))
                    nudTotal.Value = CDec(dr.Item(7))

                    If Not dr.IsDBNull(8) Then
                        For lngTempIndexValue As Integer = 1 To cboDepartment.Items.Count - 1
                            ' The department number is the item text up to the first space, so
                            ' an item "120 …" compares as 120. Index 0 is skipped because it is
                            ' the entry used when no department is stored. The last match wins,
                            ' and with no match the selection is left unchanged.
                            If CInt(Split(CStr(cboDepartment.Items.Item(lngTempIndexValue)), " ")(0)) = CInt(dr.Item(8)) Then
                                cboDepartment.SelectedIndex = lngTempIndexValue
                            End If
                        Next
                    Else
                        ' A null department selects entry 0.
                        cboDepartment.SelectedIndex = 0
                    End If

                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustment Then
                        ' For plain adjustments column 9 is bitRevaluation. Setting this option
                        ' changes how each detail row is filled further down.
                        optRevaluation.Checked = CBool(dr.Item(9))
                    End If

                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentReversed Then
                        ' For reversed documents column 9 is bitCleared, so a cleared document
                        ' cannot be adjusted again.
                        btnAdjust.Enabled = Not CBool(dr.Item(9))
                    End If

                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentTransferred Then
                        ' For transfers column 9 is also bitCleared. It is kept in isReversed and
                        ' later disables the remove menu item.
                        isReversed = CBool(dr.Item(9))
                    End If

                    ' These fields are read by name because only the requisition-style headers
                    ' return them; the transfer and adjustment headers have no such columns.
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentReversed Or AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentIssued Then

                        'get status Type
                        If Not dr.Item("strIssueType") Is DBNull.Value Then
                            ' Both combos are matched by SelectedValue, so a stored code that is
                            ' not in their lists leaves the selection unchanged.
                            cmdStatusTypes.SelectedValue = CType(dr.Item("strIssueType"), String)
                        End If
                        'reason code
                        If Not dr.Item("strReasonCode") Is DBNull.Value Then
                            cboRequisitionReason.SelectedValue = CType(dr.Item("strReasonCode"), String)
                        End If

                        If Not dr.Item("strEmpNumber") Is DBNull.Value Then
                            Dim strEmpNumberTemp As String = CType(dr.Item("strEmpNumber"), String)
                            txtEmpNumber.Text = strEmpNumberTemp
                            ' If the text box ends up blank although the stored number was not
                            ' blank, the method returns here without loading any lines. The Using
                            ' statement disposes the reader, and the Finally block still restores
                            ' redraw and closes cn.
                            If String.IsNullOrWhiteSpace(txtEmpNumber.Text) AndAlso Not String.IsNullOrWhiteSpace(strEmpNumberTemp) Then
                                Exit Sub
                            End If
                        End If


                    End If

                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentTransferred Then
                        ' Entry 0 is selected first so that an empty stored delivery method still
                        ' leaves a defined selection.
                        cboDelMethods.SelectedIndex = 0
                        If String.IsNullOrEmpty(Convert.ToString(dr.Item("strDelMethodCode"))) = False Then
                            cboDelMethods.SelectedValue = CType(dr.Item("strDelMethodCode"), String)
                        End If
                        If String.IsNullOrEmpty(Convert.ToString(dr.Item("strToLocName"))) = False Then
                            intToLocationIndex = cboToLoc.FindStringExact(CStr(dr.Item("strToLocName")))
                            cboToLoc.SelectedIndex = intToLocationIndex
                            ' The transfer detail query references @SQstrToLocNumber, and this is
                            ' the only place it is supplied, taken from the to-location combo's
                            ' text.
                            SQA2.Parameters.AddWithValue("@SQstrToLocNumber", cboToLoc.Text)
                        End If

                        ' Column 12 of the transfer header is dteReceivingDate.
                        dtpRequiredDate.Value = CDate(dr.Item(12))
                    End If

                    ' A SqlConnection allows only one open data reader unless MARS is enabled, so
                    ' the header reader is closed before the next command runs on cn.
                    dr.Close()

                End If
            End Using

            ' Looks up the employee only when the header supplied an employee number, to get the
            ' budget date and the employee name.
            If Not String.IsNullOrWhiteSpace(txtEmpNumber.Text) Then

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim SQA3 As New SqlClient.SqlCommand("SELECT dteBudgetDate,strEmpName " & _
                                                           "FROM tblEmployees " & _
                                                           "WHERE strEmpNumber = @SQEmpNumber", cn)

                ' The number is taken from the text box, so the lookup uses exactly what the
                ' header put there.
                SQA3.Parameters.AddWithValue("@SQEmpNumber", txtEmpNumber.Text)

                Using dr As SqlClient.SqlDataReader = SQA3.ExecuteReader()

                    ' If several rows come back, the last row with a budget date wins. Rows whose
                    ' budget date is null set neither the date nor the name.
                    While dr.Read

                        If dr.Item(0) IsNot DBNull.Value Then

                            dteBudgetDate = CDate(dr.Item(0))

                            ' Keeps the month and day of the stored budget date and replaces the
                            ' year with the current one. For example, month 3 day 15 of any past
                            ' year becomes month 3 day 15 of this year.
                            dteBudgetDate = New Date(Now.Year, dteBudgetDate.Month, dteBudgetDate.Day)

                            txtEmpName.Text = CStr(dr.Item("strEmpName"))

                        End If

                    End While

                    dr.Close()
                    ' Closing cn here is why the detail stage below checks the connection state
                    ' and reopens it.
                    cn.Close()
                End Using

            End If


            ' The grid is cleared again so that no rows added by earlier handlers remain before
            ' the detail rows are appended.
            flxAdjustment.Rows.Count = 1
            ' Redraw stays off while rows are added one at a time. It is turned back on at the
            ' conversion recalculation or in the Finally block.
            flxAdjustment.Redraw = False

            SetReqQtyColumn()

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' lineNo counts detail rows from 1. Since the grid holds only its fixed row at this
            ' point, the count equals the grid row index of each new line.
            lineNo = 0

            Using dr As SqlClient.SqlDataReader = SQA2.ExecuteReader()

                While dr.Read

                    ' Rows.Add appends a row and returns it, so each field below is written
                    ' straight into the new grid row.
                    Dim flxAdjustmentRow As Row = flxAdjustment.Rows.Add

                    lineNo = lineNo + 1
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentTransferred Then
                        ' Only transfer rows keep their stored intLineNo, and they keep it in
                        ' column 0.
                        flxAdjustmentRow(0) = CStr(dr.Item("intLineNo"))
                    End If
                    flxAdjustmentRow(ColAcc.PartNumber) = CStr(dr.Item(0))


                    Select Case AdjustmentType
                        ' Reversed and transferred lines show the document quantity as the issued
                        ' quantity.
                        Case Is = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentReversed, mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentTransferred
                            flxAdjustmentRow.Item(ColAcc.IssuedQty) = CDec(dr.Item(2))
                        Case Is = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentIssued
                            ' Issued lines record their position as ReqLineNo. The issued quantity
                            ' comes from the document quantity for a conversion, from decReqQty
                            ' (column 7) once the document is converted, and is otherwise 0.
                            flxAdjustmentRow.Item(ColAcc.ReqLineNo) = lineNo
                            If blnIsConversion Then
                                flxAdjustmentRow.Item(ColAcc.IssuedQty) = CDec(dr.Item(2))
                            ElseIf blnIsConverted Then
                                flxAdjustmentRow.Item(ColAcc.IssuedQty) = CDec(dr.Item(7))
                            Else
                                flxAdjustmentRow.Item(ColAcc.IssuedQty) = 0
                            End If

                            'Bin Code/ BinID
                            flxAdjustmentRow.Item(ColAcc.BinNo) = CStr(dr.Item("strBinCode"))
                            flxAdjustmentRow.Item(ColAcc.lngBinID) = CStr(dr.Item("lngBinId"))

                            'Bin Number Column
                            If CStr(dr.Item("strBinCode")).Contains(",") Then
                                flxAdjustmentRow.Item(ColAcc.BinNumber) = "<Multiple>"
                            Else
                                flxAdjustmentRow.Item(ColAcc.BinNumber) = CStr(dr.Item("strBinCode"))
                            End If

                        Case Else 'ie Adjustment
                            ' Adjustment lines show no issued quantity and take bin code and bin
                            ' id from columns 7 and 8 of the adjustment detail query.
                            flxAdjustmentRow.Item(ColAcc.IssuedQty) = 0
                            flxAdjustmentRow.Item(ColAcc.BinNo) = CStr(dr.Item(7)) 'strBinCode

                            'Adding value to Bin Number column
                            flxAdjustmentRow.Item(ColAcc.BinNumber) = CStr(dr.Item(7))

                            flxAdjustmentRow.Item(ColAcc.lngBinID) = CStr(dr.Item(8))
                            ' For revaluations, each unit figure is a value divided by the stored
                            ' on-hand quantity. With on hand 10, old value 55 and new value 60,
                            ' CurrentUnit is 5.5 and NewUnit is 6.
                            If optRevaluation.Checked Then
                                flxAdjustmentRow.Item(ColAcc.CurrentQty) = CDec(dr.Item(9))
                                flxAdjustmentRow.Item(ColAcc.CurrentValue) = CDec(dr.Item(10))
                                flxAdjustmentRow.Item(ColAcc.CurrentUnit) = CDec(dr.Item(10)) / CDec(dr.Item(9))
                                flxAdjustmentRow.Item(ColAcc.NewValue) = CDec(dr.Item(11))
                                flxAdjustmentRow.Item(ColAcc.NewUnit) = CDec(dr.Item(11)) / CDec(dr.Item(9))
                            End If
                    End Select

                    ' ImpactQty and OriginalAmount both receive the document quantity (column 2),
                    ' not the amount in column 4.
                    flxAdjustmentRow.Item(ColAcc.ImpactQty) = CDec(dr.Item(2))
                    flxAdjustmentRow.Item(ColAcc.OriginalAmount) = CDec(dr.Item(2))
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentTransferred Then
                        ' Transfers show the full document quantity as received and keep the
                        ' stored remaining quantity next to it.
                        flxAdjustmentRow.Item(ColAcc.QtyRcvd) = CDec(dr.Item(2))
                        flxAdjustmentRow.Item(ColAcc.QtyRemaining) = CDec(dr.Item("decQtyRemaining"))
                    End If
                    ' Column 1 is the part description in every detail query, and it is written
                    ' into the DocNumber column.
                    flxAdjustmentRow.Item(ColAcc.DocNumber) = CStr(dr.Item(1))

                    If blnIsConversion Then

                        ' The conversion cost prefers the stock value divided by the on-hand
                        ' quantity at the location (columns 10 and 11). When on hand is 0 it uses
                        ' the last paid price divided by buy-to-stock, and when that is also 0 it
                        ' keeps the document's unit cost. For example, a value of 250 with 40 on
                        ' hand gives 6.25.
                        Dim lastPaidPricePerUnit As Decimal = Math.Round(CDec(dr.Item(8)) / CDec(dr.Item(9)), 4)
                        Dim retailPricePerUnit As Decimal = CDec(dr.Item(11))


                        If retailPricePerUnit = 0 Then

                            If lastPaidPricePerUnit = 0 Then
                                flxAdjustmentRow.Item(ColAcc.UOMCost) = CDec(dr.Item(3))
                            Else
                                flxAdjustmentRow.Item(ColAcc.UOMCost) = lastPaidPricePerUnit
                            End If

                        Else
                            flxAdjustmentRow.Item(ColAcc.UOMCost) = Math.Round(CDec(dr.Item(10)) / retailPricePerUnit, 4)

                        End If

                        ' Extended cost is recalculated from the chosen unit cost and rounded to
                        ' cents. A quantity of 3 at 6.25 gives 18.75.
                        flxAdjustmentRow.Item(ColAcc.ExtendedCost) = Math.Round(CDec(flxAdjustmentRow.Item(ColAcc.ImpactQty)) * CDec(flxAdjustmentRow.Item(ColAcc.UOMCost)), 2)

                    Else 'Not converting
                        ' Other documents keep the stored unit cost and amount exactly as saved.
                        flxAdjustmentRow.Item(ColAcc.UOMCost) = CDec(dr.Item(3))
                        flxAdjustmentRow.Item(ColAcc.ExtendedCost) = CDec(dr.Item(4))
                    End If

                    flxAdjustmentRow.Item(ColAcc.SerialNumber) = CBool(dr.Item(5))

                    ' Column 6 holds the serial method only in the issued, adjustment and
                    ' conversion detail queries, so reversed and transferred rows are never marked
                    ' serial. For the other types both column 5 and column 6 must be true.
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentReversed Or AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentTransferred Then
                        flxAdjustmentRow.Item(ColAcc.SerialNumber) = False
                    Else
                        If CBool(dr.Item(5)) And CBool(dr.Item(6)) Then
                            flxAdjustmentRow.Item(ColAcc.SerialNumber) = CBool(dr.Item(5))
                        Else
                            flxAdjustmentRow.Item(ColAcc.SerialNumber) = False
                        End If
                    End If

                    If blnIsConversion Then
                        ' In the conversion detail query column 7 is bitDimensionExist from the
                        ' serial type.
                        flxAdjustmentRow.Item(ColAcc.NotOptional) = CBool(dr.Item(7))
                    End If

                    ' A line without a matching employee shows "-- None --" instead of an empty
                    ' cell.
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentReversed Or AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentIssued Then
                        If dr.Item("strEmpName") IsNot DBNull.Value Then
                            flxAdjustmentRow.Item(ColAcc.EmployeeName) = CStr(dr.Item("strEmpName"))
                        Else
                            flxAdjustmentRow.Item(ColAcc.EmployeeName) = "-- None --"
                        End If
                    End If

                    ' Transfer rows show on-hand, available and on-order quantities from the
                    ' destination stock record and the maximum level from the source record. Each
                    ' is stored as text, and a null value becomes an empty string.
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentTransferred Then
                        If dr.Item("decOnHand") IsNot DBNull.Value Then
                            flxAdjustmentRow.Item(ColAcc.QtyOnHand) = CStr(dr.Item("decOnHand"))
                        Else
                            flxAdjustmentRow.Item(ColAcc.QtyOnHand) = ""
                        End If
                        If dr.Item("decAvail") IsNot DBNull.Value Then
                            flxAdjustmentRow.Item(ColAcc.AvailQty) = CStr(dr.Item("decAvail"))
                        Else
                            flxAdjustmentRow.Item(ColAcc.AvailQty) = ""
                        End If
                        If dr.Item("decMaxLevel") IsNot DBNull.Value Then
                            flxAdjustmentRow.Item(ColAcc.MaxLevel) = CStr(dr.Item("decMaxLevel"))
                        Else
                            flxAdjustmentRow.Item(ColAcc.MaxLevel) = ""
                        End If
                        If dr.Item("decOnOrder") IsNot DBNull.Value Then
                            flxAdjustmentRow.Item(ColAcc.QtyOnOrder) = CStr(dr.Item("decOnOrder"))
                        Else
                            flxAdjustmentRow.Item(ColAcc.QtyOnOrder) = ""
                        End If

                    End If
                End While
                dr.Close()
            End Using

            ' A conversion keeps the source document id in strDocToConvert and gives the form a
            ' new document number, so saving creates a new document instead of overwriting the
            ' source.
            If blnIsConversion Then
                strDocToConvert = lblDocNumber.Text
                lblDocNumber.Text = GetNextDocNumber(0) 'passing zero to get the next document number
            Else
                strDocToConvert = ""
            End If

            ' Serial and lot assignments are reloaded only for plain adjustments and issued
            ' documents, one query per serial-flagged row with a part number.
            If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustment Or AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentIssued Then
                'Re-Add Serial Numbers
                For lngTempIndexValue As Integer = 1 To flxAdjustment.Rows.Count - 1
                    If Len(CStr(flxAdjustment.Item(lngTempIndexValue, ColAcc.PartNumber))) > 0 Then
                        'Check if we need to move over Serial Numbers
                        If CBool(flxAdjustment.Item(lngTempIndexValue, ColAcc.SerialNumber)) Then
                            ' A new command is built for each row because the document id and line
                            ' number are bound as parameters.
                            Dim SQA5 As New SqlClient.SqlCommand("", cn)

                            Select Case AdjustmentType
                                Case Is = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentIssued
                                    SQA5.CommandText = "SELECT tblInvIssReqDocDTSerial.*, " & _
                                                                "ISNULL((SELECT DISTINCT TYP.strInvSerialType " & _
                                                                    "FROM tblInvIssReqDocDTSerial SRL " & _
                                                                    "INNER JOIN tblInvIssReqDocDT DTL " & _
                                                                        "ON SRL.strInvIssReqDocID = DTL.strInvIssReqDocID " & _
                                                                        "AND SRL.intLineNo = DTL.intLineNo " & _
                                                                    "INNER JOIN tblInv INV " & _
                                                                        "ON DTL.strPartNumber = INV.strPartNumber " & _
                                                                    "INNER JOIN tblInvSerialTypes TYP " & _
                                                                        "ON INV.strInvSerialType = TYP.strInvSerialType " & _
                                                                    "WHERE SRL.strInvIssReqDocID = tblInvIssReqDocDTSerial.strInvIssReqDocID " & _
                                                                        "AND SRL.intLineNo = tblInvIssReqDocDTSerial.intLineNo),'')" & _
                                                        ", CASE WHEN tblInvIssReqDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END" & _
                                                        ", CASE WHEN tblInvIssReqDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END" & _
                                                        ", ISNULL(tblInvLocBin.strBinCode,'') AS strBinCode " & _
                                                        "FROM tblInvIssReqDocDT " & _
                                                        "INNER JOIN tblInvIssReqDocDTSerial " & _
                                                            "ON tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDocDTSerial.strInvIssReqDocID " & _
                                                            "AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTSerial.intLineNo " & _
                                                        "LEFT JOIN tblInvSerialExt " & _
                                                            "ON tblInvIssReqDocDT.strPartNumber = tblInvSerialExt.strPartNumber " & _
                                                            "AND tblInvIssReqDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                                                "LEFT OUTER JOIN tblInvLocBin " & _
                                                                "ON tblInvLocBin.lngId = tblInvIssReqDocDTSerial.lngBinId " & _
                                                        "WHERE tblInvIssReqDocDTSerial.strInvIssReqDocID = @SQDocNumber " & _
                                                            "AND tblInvIssReqDocDTSerial.intLineNo = @SQLineNo " & _
                                                        "ORDER BY tblInvIssReqDocDTSerial.lngID"
                                Case Else
                                    SQA5.CommandText = "SELECT tblInvAdjDocDTSerial.*, " & _
                                                                "ISNULL((SELECT DISTINCT TYP.strInvSerialType " & _
                                                                    "FROM tblInvAdjDocDTSerial SRL " & _
                                                                    "INNER JOIN tblInvAdjDocDT DTL " & _
                                                                        "ON SRL.strAdjDocID = DTL.strAdjDocID " & _
                                                                        "AND SRL.intLineNo = DTL.intLineNo " & _
                                                                    "INNER JOIN tblInv INV " & _
                                                                        "ON DTL.strPartNumber = INV.strPartNumber " & _
                                                                    "INNER JOIN tblInvSerialTypes TYP " & _
                                                                        "ON INV.strInvSerialType = TYP.strInvSerialType " & _
                                                                    "WHERE SRL.strAdjDocID = tblInvAdjDocDTSerial.strAdjDocID " & _
                                                                        "AND SRL.intLineNo = tblInvAdjDocDTSerial.intLineNo),'')" & _
                                                        ", CASE WHEN tblInvAdjDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END" & _
                                                        ", CASE WHEN tblInvAdjDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END" & _
                                                        ", ISNULL(tblInvLocBin.strBinCode,'') AS strBinCode " & _
                                                        "FROM tblInvAdjDocDT " & _
                                                        "INNER JOIN tblInvAdjDocDTSerial " & _
                                                            "ON tblInvAdjDocDT.strAdjDocID = tblInvAdjDocDTSerial.strAdjDocID " & _
                                                            "AND tblInvAdjDocDT.intLineNo = tblInvAdjDocDTSerial.intLineNo " & _
                                                        "LEFT JOIN tblInvSerialExt " & _
                                                            "ON tblInvAdjDocDT.strPartNumber = tblInvSerialExt.strPartNumber " & _
                                                            "AND tblInvAdjDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                                                "LEFT OUTER JOIN tblInvLocBin " & _
                                                                "ON tblInvLocBin.lngId = tblInvAdjDocDTSerial.lngBinId " & _
                                                        "WHERE tblInvAdjDocDTSerial.strAdjDocID = @SQDocNumber " & _
                                                            "AND tblInvAdjDocDTSerial.intLineNo = @SQLineNo " & _
                                                        "ORDER BY tblInvAdjDocDTSerial.lngID"
                            End Select

                            SQA5.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                            ' The grid row index is used as the stored line number. This matches
                            ' only when the stored line numbers run 1, 2, 3… in the same order as
                            ' the rows were loaded.
                            SQA5.Parameters.AddWithValue("@SQLineNo", lngTempIndexValue)

                            ' Each row gets its own collection, because the collection is kept as
                            ' that row's UserData.
                            oSerialNumbers = New clSerialNumbers

                            Using dr As SqlClient.SqlDataReader = SQA5.ExecuteReader

                                While dr.Read
                                    Dim lclSerialNumber As New clSerialNumber

                                    lclSerialNumber.LineNumber = lngTempIndexValue
                                    lclSerialNumber.SerialNumber = CStr(dr.Item(2))
                                    lclSerialNumber.Quantity = CDec(dr.Item(3))
                                    lclSerialNumber.Unit = CStr(dr.Item(4))
                                    lclSerialNumber.ExpiryDateExists = CBool(dr.Item(6))
                                    ' The expiry date is read only when the expiry flag is set, so
                                    ' a null date column is never converted.
                                    If CBool(dr.Item(6)) = True Then
                                        lclSerialNumber.ExpiryDate = CDate(dr.Item(7))
                                    End If
                                    lclSerialNumber.Bin = CStr(dr.Item(12))
                                    lclSerialNumber.BinID = CLng(dr.Item(9))
                                    lclSerialNumber.InvSerialType = CStr(dr.Item(10))
                                    lclSerialNumber.SerialLotType = CInt(dr.Item(8))
                                    lclSerialNumber.DimensionExists = CBool(dr.Item(11))
                                    lclSerialNumber.Dimension = CStr(dr.Item(12))

                                    oSerialNumbers.Add(lclSerialNumber)
                                End While

                                dr.Close()
                            End Using

                            ' Rows with stored serials are marked Assigned. Serial rows without
                            ' any are marked Unassigned, except on revaluations, where their
                            ' status is left unchanged.
                            If oSerialNumbers.Count > 0 Then
                                'Add Serial Numbers
                                flxAdjustment.Rows(lngTempIndexValue).UserData = oSerialNumbers

                                'Set Status
                                flxAdjustment.Item(lngTempIndexValue, ColAcc.Status) = "Assigned"
                            Else
                                If CBool(flxAdjustment.Item(lngTempIndexValue, ColAcc.SerialNumber)) And Not optRevaluation.Checked Then
                                    'Set Status
                                    flxAdjustment.Item(lngTempIndexValue, ColAcc.Status) = "Unassigned"
                                End If
                            End If

                        End If
                    End If
                Next
            End If
            'Pull Approval List
            If blnUsingIRApprovals Then
                ' With IR approvals in use, the approver stored for this document is selected.
                ' Only the first stored row is read, and a name not in the list clears the
                ' selection.
                Dim GetData As New SqlClient.SqlCommand
                GetData.Connection = cn
                GetData.CommandText = "SELECT strSelectedApproverUserName FROM tblInvIntReqDoc_IRApprovals WHERE strInvIntReqDocID = @SQDocNumber"
                GetData.Parameters.AddWithValue("@SQDocNumber", DocNumber)

                Using dr As SqlClient.SqlDataReader = GetData.ExecuteReader

                    If dr.HasRows Then
                        dr.Read()

                        cboApprovers.SelectedIndex = cboApprovers.FindStringExact(CStr(dr("strSelectedApproverUserName")))
                    End If

                    dr.Close()
                End Using

            End If

            If blnIsConversion Then
                ' The flag is cleared here, after every branch above that depended on it and
                ' before the rows are recalculated. A conversion therefore runs only once per
                ' load.
                blnIsConversion = False

                'set budgeted items if an employee number is assigned
                For lngTempIndexValue As Integer = 1 To flxAdjustment.Rows.Count - 1

                    ' Only issued documents reload bin details and look up budget figures for each
                    ' converted row.
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentIssued Then

                        getAllBinItems(CStr(flxAdjustment.Item(lngTempIndexValue, 1)), CStr(cboLocation.SelectedItem), lngTempIndexValue, "")

                        'set budget
                        If Not String.IsNullOrWhiteSpace(txtEmpNumber.Text) Then

                            ' Earlier stages close cn, so it is reopened before each budget query
                            ' if needed.
                            If cn.State = ConnectionState.Closed Then cn.Open()

                            ' Matches the part by part number or either bar code, limited to
                            ' active items of type 1. The budget frequency selects how far back
                            ' issues are counted: 0 one year, 1 six months, 2 three months, 3 one
                            ' month, 4 one week. A missing budget row defaults to 5, which counts
                            ' nothing. For example, frequency 2 with issues of 4 and 6 in the last
                            ' three months gives decUsedQty 10.
                            Dim SQBudgetQry As New SqlClient.SqlCommand("SELECT ISNULL(tblEmpItemBudgetDT.decBudgetQty, 0) AS decBudgetQty,ISNULL(tblEmpItemBudgetDT.intBudgetFrequency, 5) AS intBudgetFrequency,ISNULL(decUsedQty,0) AS decUsedQty," &
                                                                            "CASE WHEN tblEmpItemBudgetDT.intBudgetFrequency IS NULL THEN 0 ELSE 1 END AS bitBudgetedItem " &
                                                                            "FROM tblInv " &
                                                                            "LEFT JOIN tblEmpItemBudgetDT ON tblInv.strPartNumber = tblEmpItemBudgetDT.strPartNumber AND (tblEmpItemBudgetDT.strEmpNumber = @SQstrEmpNumber) " &
                                                                            "LEFT JOIN (SELECT tblInvIssReqDocDT.strPartNumber " &
                                                                                          ",decUsedQty = CASE ISNULL(tblEmpItemBudgetDT.intBudgetFrequency, 5) " &
                                                                                           "WHEN 5 THEN 0 " &
                                                                                           "ELSE SUM(decQty) " &
                                                                                           "END " &
                                                                                           "FROM tblInvIssReqDocDT  " &
                                                                                           "INNER JOIN tblInvIssReqDoc ON tblInvIssReqDoc.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID " &
                                                                                           "INNER JOIN tblEmpItemBudgetDT ON tblEmpItemBudgetDT.strEmpNumber = tblInvIssReqDoc.strEmpNumber " &
                                                                                           " AND tblEmpItemBudgetDT.strPartNumber = tblInvIssReqDocDT.strPartNumber " &
                                                                                          "WHERE tblInvIssReqDoc.strEmpNumber= @SQstrEmpNumber " &
                                                                                            "AND tblInvIssReqDocDT.strPartNumber = @SQPart " &
                                                                                            "AND dteJournalDate BETWEEN " &
                                                                                            "CASE  ISNULL(tblEmpItemBudgetDT.intBudgetFrequency, 5) " &
                                                                                            "WHEN 5 THEN @SQDate " &
                                                                                            "WHEN 0 THEN DATEADD(YEAR, -1, @SQDate)  " &
                                                                                            "WHEN 1 THEN DATEADD(Month, -6, @SQDate) " &
                                                                                            "WHEN 2 THEN DATEADD(Month, -3, @SQDate) " &
                                                                                            "WHEN 3 THEN DATEADD(Month, -1, @SQDate) " &
                                                                                            "WHEN 4 THEN DATEADD(WEEK, -1, @SQDate) " &
                                                                                            "END AND @SQDate" &
                                                                                           " GROUP BY tblInvIssReqDocDT.strPartNumber,tblEmpItemBudgetDT.intBudgetFrequency) AS Z ON Z.strPartNumber = tblInv.strPartNumber " &
                                                                            "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " &
                                                                            "AND (tblInv.intType = 1) " &
                                                                            "AND (tblInv.bitInactive = 0)", cn)

                            SQBudgetQry.Parameters.AddWithValue("@SQstrEmpNumber", txtEmpNumber.Text.ToString())
                            SQBudgetQry.Parameters.AddWithValue("@SQDate", dtpBuildDate.Value)
                            SQBudgetQry.Parameters.AddWithValue("@SQPart", flxAdjustment.Item(lngTempIndexValue, 1))
                            SQBudgetQry.Parameters.AddWithValue("@SQBarCode", flxAdjustment.Item(lngTempIndexValue, 1))

                            ' SingleRow asks the provider for at most one row. Only the first
                            ' match is used, even when a bar code matches several items.
                            Using SQBudgetReader As SqlClient.SqlDataReader = SQBudgetQry.ExecuteReader(CommandBehavior.SingleRow)
                                If SQBudgetReader.HasRows Then
                                    SQBudgetReader.Read()

                                    ' Stores the frequency, budget quantity, quantity already
                                    ' issued in the window and whether a budget row exists. Later
                                    ' edits use these to check each line against the employee's
                                    ' budget.
                                    flxAdjustment.Item(lngTempIndexValue, ColAcc.BudgetFrequency) = CInt(SQBudgetReader("intBudgetFrequency"))
                                    flxAdjustment.Item(lngTempIndexValue, ColAcc.BudgetedQty) = CDec(SQBudgetReader("decBudgetQty"))
                                    flxAdjustment.Item(lngTempIndexValue, ColAcc.ExistingIssuedQty) = CDec(SQBudgetReader("decUsedQty"))
                                    flxAdjustment.Item(lngTempIndexValue, ColAcc.BudgetedItem) = CBool(SQBudgetReader("bitBudgetedItem"))

                                    SQBudgetReader.Close()

                                End If
                            End Using

                        End If

                    End If

                Next

                ' Redraw is turned back on before the per-row recalculation so that the edit
                ' handling can repaint the grid.
                flxAdjustment.Redraw = True

                ' For issued documents with an employee, rows that are not budgeted are passed for
                ' approval. Every row then runs through the ImpactQty edit handler, so dependent
                ' values are recalculated as if the quantity had just been typed.
                For lngTempIndexValue As Integer = 1 To flxAdjustment.Rows.Count - 1

                    If AdjustmentType = mEnums.PL_AdjustmentDocType.PL_DocInvAdjustmentIssued And Not (String.IsNullOrWhiteSpace(txtEmpNumber.Text)) Then

                        If Not txtEmpNumber.Text Is Nothing AndAlso CBool(flxAdjustment.Item(lngTempIndexValue, ColAcc.BudgetedItem)) = False Then
                            ApproveNonBudgetItems(lngTempIndexValue)
                        End If

                    End If

500:                FlxAfterEdit(ColAcc.ImpactQty, lngTempIndexValue, False, False, False)

                Next
            Else 'Not is converting
                ' Only documents loaded as they are, not conversions, go through the post-load
                ' lockdown.
                LockDownAfterRecord()
            End If

            If flxAdjustment.Rows.Count > 1 Then
                ' Selecting column 3 and then column 1 of the first data row leaves the cursor on
                ' column 1 of that row.
                flxAdjustment.Select(1, 3, True)
                flxAdjustment.Select(1, 1, True)
            End If

            If isReversed Then
                ' isReversed is set only for cleared transfers, and for those the remove menu item
                ' is disabled.
                mnuFileRemove.Enabled = False
            End If

            txtComment.Focus()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' On failure the form is cleared after the error is shown, so partly loaded data is
            ' not left on screen.
            ClearForm(True, False, True)
        Finally
            ' This runs on every exit, including the early return and exceptions, so the grid
            ' never stays frozen.
            flxAdjustment.Redraw = True
            Try
                ' Any error from closing the connection is ignored so that it does not replace an
                ' exception already being handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try


    End Sub

#End Region

End Class
End Namespace
