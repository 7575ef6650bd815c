' Validates serial and lot numbers entered in the flxSerialNumbers grid for a stock document, and
' decides whether OK_Button may be used. GoodToGo totals the quantity column over rows that hold a
' number, updates nudUnassigned or nudGenerate, and then enables OK according to intType,
' blnDimensions and blnLotOverUnder. SerialNumberAlreadyExists, LotNumberAllow and
' SerialNumberAllow each open the shared connection cn and close it again in Finally. They query
' the tracking, stock, lot or purchase order tables for strPartNumber and, where bins matter, for
' the row's bin id in grid column 17. Each one reports a rejection by throwing
' InvalidUserOperationException inside its own Try, so the message goes to ErrorDialog and the
' caller only sees a Boolean.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings.mEntEnums

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the assigned total and decides OK_Button's state. Column 3 holds the entered
    ''' number and column 4 its quantity. blnQuantity changes the completeness test from "column 3
    ''' is blank" to "column 4 is zero".
    ''' </summary>
    Private Sub GoodToGo(Optional ByVal blnQuantity As Boolean = False)
        Dim intCounter As Integer
        Dim decTotal As Decimal = 0

        Try
            ' Commits any open cell edit first, so a value still being typed is counted in the
            ' totals below.
            flxSerialNumbers.FinishEditing(True)

            ' For intType 0 without dimensions, the Delete Row menu shows only once the rows
            ' assign more than the required quantity, which makes the unassigned spinner negative.
            If intType = 0 And Not blnDimensions Then
                If nudUnassigned.Value >= 0 Then
                    DeleteRowToolStripMenuItem.Visible = False
                Else
                    DeleteRowToolStripMenuItem.Visible = True
                End If
            End If

            ' Row 0 is skipped. Len treats an unset cell as length 0, so rows with no number add
            ' nothing. Example: rows "A" with quantity 4, "B" with 6 and one blank row give
            ' decTotal 10.
            For intCounter = 1 To flxSerialNumbers.Rows.Count - 1
                If Len(CStr(flxSerialNumbers(intCounter, 3))) > 0 Then
                    decTotal += CDec(flxSerialNumbers(intCounter, 4))
                End If
            Next

            ' For intType 1 the shortfall is decQuantity minus decTotal. With 10 required and 10
            ' assigned, decUnassigned and the spinner become 0, and assigning too much gives a
            ' negative value.
            If intType = 1 Then
                'issue
                decUnassigned = decQuantity - decTotal
                nudUnassigned.Value = decUnassigned
            Else
                ' When dimensions are used and nudUnassigned is disabled, the total goes to
                ' nudGenerate instead. decUnassigned then keeps the value it already held, and the
                ' checks further down still read it.
                If blnDimensions And Not nudUnassigned.Enabled Then
                    nudGenerate.Value = decTotal
                Else
                    'receipt
                    decUnassigned = decQuantity - decTotal
                    nudUnassigned.Value = decUnassigned
                End If
            End If

            ' This method only ever clears AllowDelete and never sets it back.
            If decUnassigned >= 0 Then
                flxSerialNumbers.AllowDelete = False
            End If

            ' For intType 0 with dimensions, OK needs just one row that holds a number; quantities
            ' and the unassigned count are not checked on this path.
            If intType = 0 And blnDimensions Then
                Dim blnHasContents As Boolean = False
                For intRow As Integer = 1 To flxSerialNumbers.Rows.Count - 1
                    If Len(CStr(flxSerialNumbers(intRow, 3))) > 0 Then
                        blnHasContents = True
                        Exit For
                    End If
                Next

                If Not blnHasContents Then
                    OK_Button.Enabled = False
                Else
                    OK_Button.Enabled = True
                End If
            Else

                ' OK stays off while the toolbar is disabled or the grid has only its header row.
                If Not ToolStrip1.Enabled Then
                    OK_Button.Enabled = False
                ElseIf flxSerialNumbers.Rows.Count = 1 Then
                    OK_Button.Enabled = False
                Else
                    ' intCounter was used by the summing loop, so it is reset before it counts
                    ' incomplete rows.
                    intCounter = 0
                    For intRow As Integer = 1 To flxSerialNumbers.Rows.Count - 1
                        ' For intType 0 the first incomplete row disables OK and leaves the method
                        ' at once. For other types incomplete rows are only counted.
                        If blnQuantity Then
                            If CDec(flxSerialNumbers(intRow, 4)) = 0 Then
                                If intType = 0 Then
                                    OK_Button.Enabled = False
                                    Exit Sub
                                Else
                                    intCounter += 1
                                End If
                            End If
                        Else
                            If Len(CStr(flxSerialNumbers(intRow, 3))) = 0 Then
                                If intType = 0 Then
                                    OK_Button.Enabled = False
                                    Exit Sub
                                Else
                                    intCounter += 1
                                End If
                            End If
                        End If
                    Next

                    ' The checks run in order and the first match wins. Any unassigned quantity
                    ' blocks OK unless blnLotOverUnder is set. For intType 1 with blnLotOverUnder,
                    ' OK stays blocked while nudUnassigned equals nudGenerate. A nonzero
                    ' decUnassigned then allows OK only for non-zero intType with blnLotOverUnder.
                    ' Finally, more than one incomplete row blocks OK. Example: intType 1 without
                    ' blnLotOverUnder, quantity 10, rows totalling 10 and one blank row gives
                    ' unassigned 0 and counter 1, so OK is enabled.
                    If nudUnassigned.Value > 0 And Not blnLotOverUnder Then
                        OK_Button.Enabled = False
                    ElseIf intType = 1 And blnLotOverUnder And nudUnassigned.Value = nudGenerate.Value Then
                        OK_Button.Enabled = False
                    ElseIf decUnassigned <> 0 Then
                        If intType = 0 Then
                            OK_Button.Enabled = False
                        Else
                            If blnLotOverUnder Then
                                OK_Button.Enabled = True
                            Else
                                OK_Button.Enabled = False
                            End If
                        End If
                    ElseIf intCounter > 1 Then
                        OK_Button.Enabled = False
                    Else
                        OK_Button.Enabled = True
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any error is reported through ErrorDialog, and the button keeps whatever state it
            ' had reached.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the number must be rejected for this row. Every rejection, including a
    ''' database or conversion error, is raised inside the Try and lands in Catch, which is the only
    ''' place that sets True. All other paths end with False, either by Return or by falling out
    ''' with the default result.
    ''' </summary>
    Private Function SerialNumberAlreadyExists(ByVal strSerialNumber As String, ByVal intRow As Integer) As Boolean
        Dim blnExists As Boolean = False
        Dim blnNotExists As Boolean = False
        Dim strDocInNumber As String = ""

        Try
            ' cn is shared. It is opened here and closed again in Finally, so callers cannot rely
            ' on it staying open.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlCommand
            cmd.Connection = cn

            ' The query depends on the case. Posted documents read the latest tracking row
            ' (highest lngID) for the same bin outside this document line. Transfers out need the
            ' number at this location and bin. Adjustments in and GRVs search across all bins.
            ' Stock-in ignores status 1. Everything else filters by bin. Where a bin is filtered,
            ' a column 17 value that is not a number makes CLng throw, which also ends in a True
            ' result.
            If blnPosted Then
                'only check posted documents excluding this document
                cmd.CommandText = "SELECT TOP 1 strDocID, intStatus, strLocName, lngBinId FROM tblSerialNumberTracking " & _
                                  "WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber AND lngBinId = @SQlngBinId AND NOT (strDocID = @SQDocID AND intLineNo = @SQLineNo) " & _
                                  "ORDER BY lngID DESC"
                cmd.Parameters.AddWithValue("@SQDocID", strDocNumber)
                cmd.Parameters.AddWithValue("@SQLineNo", intLineNo)
                cmd.Parameters.AddWithValue("@SQlngBinId", CLng(flxSerialNumbers(intRow, 17)))
            ElseIf TransactionType = TranType.InvTransferOut Then
                'checking for available stock within a location
                cmd.CommandText = "SELECT strDocID, intStatus, strLocName, lngBinId FROM tblInvSerialExt " & _
                                  "WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId"
                cmd.Parameters.AddWithValue("@SQLocName", strLocation)
                cmd.Parameters.AddWithValue("@SQlngBinId", CLng(flxSerialNumbers(intRow, 17)))
            ElseIf TransactionType = TranType.InventoryAdjIn Or TransactionType = TranType.GRV Then
                'checking if the serial number's history - only inward movements allowed
                cmd.CommandText = "SELECT strDocID, intStatus, strLocName, lngBinId FROM tblInvSerialExt " & _
                                  "WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber"
            ElseIf TransactionType = TranType.InventoryStockIn Then
                cmd.CommandText = "SELECT strDocID, intStatus, strLocName, lngBinId FROM tblInvSerialExt " & _
                                  "WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber AND intStatus <> 1"
            Else
                cmd.CommandText = "SELECT strDocID, intStatus, strLocName, lngBinId FROM tblInvSerialExt " & _
                                  "WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber AND lngBinId = @SQlngBinId"
                cmd.Parameters.AddWithValue("@SQlngBinId", CLng(flxSerialNumbers(intRow, 17)))
            End If
            ' These two parameters are shared by every query, so they are added after the branch.
            ' SqlClient binds parameters by name, so the order of adding does not matter.
            cmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmd.Parameters.AddWithValue("@SQSerialNumber", strSerialNumber)

            ' Only the first returned row is examined, so a single matching record decides the
            ' outcome.
            Using dr = cmd.ExecuteReader
                If dr.HasRows Then
                    dr.Read()

                    ' For a posted document, any other tracking row is a clash. The exception is
                    ' GRVs, which fall to the next branch and clash only on status 1.
                    If blnPosted And TransactionType <> TranType.GRV Then
                        blnExists = True
                        strDocInNumber = CStr(dr(0))

                    ElseIf TransactionType = TranType.GRV Or TransactionType = TranType.InventoryAdjIn Or TransactionType = TranType.InvAssembledItems Or TransactionType = TranType.InvRepackagedItems Or TransactionType = TranType.InvManufactureAssembly Then
                        'only check for items that if posted would increase stock
                        If CInt(dr(1)) = 1 Then
                            blnExists = True
                            strDocInNumber = CStr(dr(0))
                        End If

                    ElseIf TransactionType = 0 Then
                        ' TransactionType 0 and sales invoices mirror each other. Type 0 clashes
                        ' on status 2 when crediting and on status 1 otherwise. Sales invoices
                        ' clash on status 1 when crediting and on status 2 otherwise.
                        If blnCreditBtnSelected Then
                            If CInt(dr(1)) = 2 Then
                                blnExists = True
                                strDocInNumber = CStr(dr(0))
                            End If

                        Else
                            If CInt(dr(1)) = 1 Then
                                blnExists = True
                                strDocInNumber = CStr(dr(0))
                            End If
                        End If
                    ElseIf TransactionType = TranType.SalesInvoice Then
                        If blnCreditBtnSelected Then
                            If CInt(dr(1)) = 1 Then
                                blnExists = True
                                strDocInNumber = CStr(dr(0))
                            End If

                        Else
                            If CInt(dr(1)) = 2 Then
                                blnExists = True
                                strDocInNumber = CStr(dr(0))
                            End If
                        End If
                    ElseIf TransactionType = TranType.InventoryStockIn Then 'Lot/SN conversion
                        'if checking for a serial number pregenerated for use within the bonus stock in document - serial numbers must match.
                        'lot numbers generated need only match the bin location
                        If StrComp(strLocation, CStr(dr(2)), CompareMethod.Text) = 0 And StrComp(strBinIds, CStr(dr(3)), CompareMethod.Text) = 0 Then
                            blnExists = True
                            strDocInNumber = CStr(dr(0))
                        End If
                    Else
                        'only check for stock that is currently in stock
                        If TransactionType = TranType.InventoryAdjOut Or TransactionType = TranType.InvAssemblyComponents Or TransactionType = TranType.InvRepackOriginal Or TransactionType = TranType.InvTransferOut Or TransactionType = TranType.InvManufactureComponents Then
                            If CInt(dr(1)) = 2 Then
                                blnExists = True
                                strDocInNumber = CStr(dr(0))
                            End If
                        End If
                    End If

                Else
                    ' A transfer out with no stock record at this location and bin is raised as an
                    ' error below, and the Catch turns it into a True result.
                    If TransactionType = TranType.InvTransferOut Then
                        blnNotExists = True
                    End If
                End If

                dr.Close()
            End Using

            If blnNotExists Then
                Throw New Settings.InvalidUserOperationException(strNameConv & " Number (" & _
                            strSerialNumber & ") Doesn't Exist Within Bin Location: (" & strLocation & ")")
            End If

            ' A clash with the current document itself is ignored, case-insensitively.
            If blnExists Then
                'Only return TRUE if the serial number is already linked to a different document
                If StrComp(strDocNumber, strDocInNumber, CompareMethod.Text) <> 0 Then
                    ' When either accrual type is 0, the clash is also ignored if
                    ' strAccrualDocNumber is empty or equals the found document; that comparison
                    ' is case-sensitive. With any other accrual types, a clash always throws.
                    If intDAAccrualType = 0 Or intGRVAccrualType = 0 Then
                        If Len(strAccrualDocNumber) > 0 And strDocInNumber <> strAccrualDocNumber Then
                            Throw New Settings.InvalidUserOperationException(strNameConv & " Number (" & _
                            strSerialNumber & ") Already Exists For Document: (" & strDocInNumber & ")")
                        End If
                    Else
                        Throw New Settings.InvalidUserOperationException(strNameConv & " Number (" & _
                        strSerialNumber & ") Already Exists For Document: (" & strDocInNumber & ")")
                    End If
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            ' The dialog is shown with third argument True and its result is read back. Abort sets
            ' blnCancelAutoBuild; any other answer clears it.
            Dim res As DialogResult
            ErrorDialog.Show(ex, Me, True)
            res = ErrorDialog.DialogResult
            blnCancelAutoBuild = res = Windows.Forms.DialogResult.Abort
            SerialNumberAlreadyExists = True

        Finally
            Try
                ' Close errors are swallowed so they cannot replace the result already chosen.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the lot number may be used on this row, or False after showing the reason.
    ''' The grid writes happen before the purchase order check, so they stay in place even when the
    ''' lot is later rejected.
    ''' </summary>
    Private Function LotNumberAllow(ByVal strLotNumber As String, ByVal intRow As Integer) As Boolean
        Dim blnAllow As Boolean
        Dim strError As String = ""

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            blnAllow = True 'default to true
            ' Column 16 is reset first, so a flag left from the row's previous lot does not
            ' survive a lookup that finds nothing.
            flxSerialNumbers(intRow, 16) = False

            'check tblInvLotExt for an exact match
            Dim lotcmd As New SqlCommand("SELECT strPartNumber, bitExpiryDate, dteExpiryDate FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber", cn)
            lotcmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            lotcmd.Parameters.AddWithValue("@SQLotNumber", strLotNumber)
            Using drLot = lotcmd.ExecuteReader
                If drLot.HasRows Then
                    drLot.Read()
                    'found - populate expiry date if applicable
                    flxSerialNumbers(intRow, 16) = True
                    ' The expiry date is copied into column 7 only when bitExpiryDate is set;
                    ' otherwise column 7 keeps its current value.
                    If CBool(drLot(1)) Then flxSerialNumbers(intRow, 7) = CDate(drLot(2))
                Else
                    ' An unknown lot is rejected only for outward component and adjustment types,
                    ' non-credit sales invoices with blnMethod, and purchase invoice credits.
                    ' Every other type accepts a new lot.
                    If TransactionType = TranType.InventoryAdjOut Or TransactionType = TranType.InvAssemblyComponents Or TransactionType = TranType.InvRepackOriginal Or TransactionType = TranType.InvManufactureComponents Then
                        blnAllow = False
                        strError = strNameConv & " Number (" & strLotNumber & ") Is Not Available"
                    ElseIf TransactionType = TranType.SalesInvoice And blnMethod And Not blnCreditBtnSelected Then
                        blnAllow = False
                        strError = strNameConv & " Number (" & strLotNumber & ") Is Not Available"
                    ElseIf TransactionType = TranType.PurchaseInvoice And blnCreditBtnSelected Then
                        blnAllow = False
                        strError = strNameConv & " Number (" & strLotNumber & ") Is Not Available"
                    End If
                End If
                drLot.Close()
            End Using

            If Not blnAllow Then
                Throw New Settings.InvalidUserOperationException(strError)
            End If

            ' If purchase order strPONumber has any serial rows, the lot must be among them on a
            ' line for this part. A PO with none skips the check. Example: the PO holds L1 and L2
            ' for this part, so entering L3 counts 0 and is rejected.
            Dim strPONoVerificationCmd As New SqlCommand("SELECT COUNT(strSerialNumber) FROM tblOrderDocPDTSerial WHERE strOrdPDocID = @SQPONumber", cn)
            strPONoVerificationCmd.Parameters.AddWithValue("@SQPONumber", strPONumber)
            If CInt(strPONoVerificationCmd.ExecuteScalar) > 0 Then
                Dim strSNVerificationCmd As New SqlCommand("SELECT COUNT(tblOrderDocPDTSerial.strSerialNumber) FROM tblOrderDocPDTSerial INNER JOIN tblOrderDocPDT ON tblOrderDocPDTSerial.strOrdPDocID = tblOrderDocPDT.strOrdPDocID AND tblOrderDocPDTSerial.intLineNo = tblOrderDocPDT.intLineNo WHERE tblOrderDocPDTSerial.strOrdPDocID = @SQPONumber AND tblOrderDocPDT.strPartNumber = @SQPartNumber AND tblOrderDocPDTSerial.strSerialNumber = @SQLotNumber", cn)
                strSNVerificationCmd.Parameters.AddWithValue("@SQPONumber", strPONumber)
                strSNVerificationCmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                strSNVerificationCmd.Parameters.AddWithValue("@SQLotNumber", strLotNumber)
                If CInt(strSNVerificationCmd.ExecuteScalar) = 0 Then
                    blnAllow = False
                    Throw New Settings.InvalidUserOperationException(strNameConv & " Number (" & _
                                strLotNumber & ") Doesn't Belong To This Part Number (" & _
                                strPartNumber & ")")
                End If
            End If

            Return True

        Catch ex As Exception
            ' Every rejection and any database error ends here, so the caller only sees False.
            ErrorDialog.Show(ex, Me, False)
            Return False

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the serial number may be used on this row, or False after showing the
    ''' reason. One query reads the earliest tracking row (lowest lngID) for part, number and bin.
    ''' It also reads three lookups: the count of tracking rows whose intType is not
    ''' PL_SerialNumberTypes value 1, the first two characters of the stock record's document id for
    ''' that bin, and that record's status.
    ''' </summary>
    Private Function SerialNumberAllow(ByVal strSerialNumber As String, ByVal intRow As Integer) As Boolean
        Dim blnAllow As Boolean
        Dim strError As String = ""

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            blnAllow = True 'default to true

            Dim cmd As New SqlCommand
            cmd.Connection = cn

            ' When posted, this document line's own tracking rows are excluded and the count is
            ' limited to the same bin; otherwise the count covers every bin. Matching uses LIKE,
            ' so wildcard characters in the entered value act as patterns.
            If blnPosted Then
                'new document number only in the situation where the transaction is not yet posted but the flag is set that it is
                'with auto build - the prepopulated serial numbers were not added when flag was set, but when propped off screen...
                'depending on user interaction with a flagged bin location, cannot select from serial number from bin location drop down
                cmd.CommandText = "SELECT TOP 1 strDocID, intStatus, intType, ISNULL((SELECT COUNT(lngID) FROM tblSerialNumberTracking WHERE strPartNumber = @SQPartNumber AND strSerialNumber LIKE @SQSerialNumber AND lngBinID = @SQlngBinId AND intType <> @SQTypeID),0), LEFT(ISNULL((SELECT strDocID FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber LIKE @SQSerialNumber AND lngBinID = @SQlngBinId),''),2), ISNULL((SELECT intStatus FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber LIKE @SQSerialNumber AND lngBinID = @SQlngBinId),'') " & _
                                  "FROM tblSerialNumberTracking " & _
                                  "WHERE strPartNumber = @SQPartNumber AND strSerialNumber LIKE @SQSerialNumber AND lngBinID = @SQlngBinId AND NOT (strDocID = @SQDocID AND intLineNo = @SQLineNo) " & _
                                  "ORDER BY lngID"
                cmd.Parameters.AddWithValue("@SQDocID", strDocNumber)
                cmd.Parameters.AddWithValue("@SQLineNo", intLineNo)
            Else
                cmd.CommandText = "SELECT TOP 1 strDocID, intStatus, intType, ISNULL((SELECT COUNT(lngID) FROM tblSerialNumberTracking WHERE strPartNumber = @SQPartNumber AND strSerialNumber LIKE @SQSerialNumber AND intType <> @SQTypeID),0), LEFT(ISNULL((SELECT strDocID FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber LIKE @SQSerialNumber AND lngBinId = @SQlngBinId),''),2), ISNULL((SELECT intStatus FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber LIKE @SQSerialNumber AND lngBinId = @SQlngBinId),'') " & _
                                  "FROM tblSerialNumberTracking " & _
                                  "WHERE strPartNumber = @SQPartNumber AND strSerialNumber LIKE @SQSerialNumber AND lngBinId = @SQlngBinId " & _
                                  "ORDER BY lngID"
            End If
            cmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmd.Parameters.AddWithValue("@SQSerialNumber", strSerialNumber)
            cmd.Parameters.AddWithValue("@SQTypeID", CType(1, PL_SerialNumberTypes))
            ' Both queries need the bin id from column 17. A value that cannot convert to Long
            ' raises an error, which is reported and gives False.
            cmd.Parameters.AddWithValue("@SQlngBinId", CLng(flxSerialNumbers(intRow, 17)))

            Using dr = cmd.ExecuteReader
                If dr.HasRows Then
                    dr.Read()

                    ' When a tracking row exists, only GRVs and purchase invoices are checked.
                    ' Every other type with a match is allowed.
                    If TransactionType = TranType.GRV Or TransactionType = TranType.PurchaseInvoice Then
                        If Not blnAllow = False Then
                            If (TransactionType = TranType.GRV And CInt(dr(5)) = 2) Then
                                'if searching for a serial number that is still a PO Proof of buy then it will be found on eg. dn with no ins out moves - valid.
                            ElseIf CInt(dr(2)) = 2 And CInt(dr(1)) = 2 Then
                                'only checks to make sure we aren't trying to reuse a deleted serial number that was part of a PO
                                blnAllow = False
                                strError = strNameConv & " Number (" & strSerialNumber & ") Has Only Been Assigned For Time Of Sale - Document: (" & CStr(dr(0)) & ")"

                            ElseIf CInt(dr(1)) = 1 Then
                                'only checks the situations where a document's Inward moves against SN are only numbers we pregenerated
                                'and we are not trying to add to an existing RMA
                                If Not (blnMethod And CInt(dr(3)) = 0) AndAlso (Not blnCreditBtnSelected And CStr(dr(4)) <> "DN") Then
                                    ' The duplicate test runs only when the credit button is off,
                                    ' the stock record's document id does not start with DN, and
                                    ' blnMethod is not combined with a zero count. The found
                                    ' document is then compared, ignoring case, with
                                    ' strAccrualDocNumber when intGRVAccrualType is 0, and with
                                    ' strDocNumber otherwise. Any difference rejects the number.
                                    If intGRVAccrualType = 0 Then
                                        If StrComp(strAccrualDocNumber, CStr(dr(0)), CompareMethod.Text) <> 0 Then
                                            blnAllow = False
                                            strError = strNameConv & " Number (" & strSerialNumber & ") Can't Be Duplicated With Another Inward Move - Document: (" & CStr(dr(0)) & ")"
                                        End If
                                    Else
                                        If StrComp(strDocNumber, CStr(dr(0)), CompareMethod.Text) <> 0 Then
                                            blnAllow = False
                                            strError = strNameConv & " Number (" & strSerialNumber & ") Can't Be Duplicated With Another Inward Move - Document: (" & CStr(dr(0)) & ")"
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                Else
                    ' In VB, And binds tighter than Or, so blnMethod applies only to
                    ' InvManufactureComponents. Adjustments out, assembly components and repack
                    ' originals reject an unknown number regardless of blnMethod.
                    If TransactionType = TranType.InventoryAdjOut Or TransactionType = TranType.InvAssemblyComponents Or TransactionType = TranType.InvRepackOriginal Or TransactionType = TranType.InvManufactureComponents And blnMethod Then
                        'thought the same applies for Sales Invoices but that is not the case,
                        'leaving these separate since it is so 50/50 (meaning eventually the document can be filled entirely).
                        'also, it was decided that it is not advisable to TRY to off load documents onto another document as it
                        'would make the programming become much more complex seeing that serial numbers and lot numbers are linked to more than just a part number
                        blnAllow = False
                        strError = strNameConv & " Number (" & strSerialNumber & ") Is Not Available"
                    ElseIf TransactionType = TranType.SalesInvoice And blnMethod And Not blnCreditBtnSelected Then
                        'serial number marked for a proof of buy but is not recorded. to avoid dual data entry DA must mark it as assembled and use it from there
                        'hence it has not been given a serial number or was deleted - as seen in edition 2092, was added to stock in using DN
                        blnAllow = False
                        strError = strNameConv & " Number (" & strSerialNumber & ") Is Not Available"
                    ElseIf TransactionType = TranType.PurchaseInvoice And blnCreditBtnSelected Then
                        blnAllow = False
                        strError = strNameConv & " Number (" & strSerialNumber & ") Is Not Available"
                    End If
                End If

                dr.Close()

            End Using

            ' The rejection is raised as an exception, so its message takes the same ErrorDialog
            ' path as database errors.
            If blnAllow = False Then
                Throw New Settings.InvalidUserOperationException(strError)
            End If

            Return True

        Catch ex As Exception
            ' Both rejections and unexpected errors are shown with third argument False, and the
            ' result is False.
            ErrorDialog.Show(ex, Me, False)
            Return False

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function
End Class
End Namespace
