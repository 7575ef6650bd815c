' Tracks how each receiving grid line's quantity is spread over storage bins and keeps
' auto-created lot numbers in sequence across grid lines. Bin assignments live in
' listInvBinExtRowId, one entry per line and bin, keyed by the line id in column 60. listInvBinExt
' holds one running decAvail per line, which the picker, the update and the adjust routines raise
' and lower together. PrepareBinForAdjust loads saved bins for the document, openBinPicker edits
' them, and CheckBinQtyandRowIds confirms the bin totals before the caller goes on.
' AdjustSerialNumbersIfRequired renumbers new lots line by line, top to bottom.
Option Explicit On

Imports Palladium.DAL
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the bin picker for one grid line and writes the chosen bins back into the shared lists
    ''' and the grid columns. On any error it shows the error dialog and closes the whole form.
    ''' </summary>
    Private Sub openBinPicker(row As Integer)
        Try
            ' A line with no part number in column 1 has nothing to assign.
            If Len(CStr(flxPurchases(row, 1))) = 0 Then Exit Sub
            ' Only lines whose column 21 holds 1 go through bin selection; for any other line
            ' nothing happens.
            If CInt(flxPurchases(row, 21)) = 1 Then
                Dim strLocName As String = flxPurchases(row, 3)
                Dim strPartNumber As String = flxPurchases(row, 1)
                Dim decQty As Decimal = flxPurchases(row, 4)
                ' The picker gets the line's quantity plus only this line's entries from both
                ' lists, so it starts from the current assignment.
                Dim binPicker As New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleAddQty, strPartNumber, strLocName, flxPurchases(row, 4), listInvBinExtRowId.Where(Function(x) x.intRowId = flxPurchases(row, 60)).ToList, listInvBinExt.Where(Function(x) x.intRowId = flxPurchases(row, 60)).ToList, False, "", "", False, False, False, False, False, False, 0D)
                Dim strBinCode As String = String.Empty
                Dim strBinId As String = String.Empty
                ' The lists and grid change only when the dialog result is True; a cancelled
                ' picker leaves everything as it was.
                If binPicker.ShowDialog = True Then
                    For i As Integer = 0 To binPicker.dtLocationBin.Rows.Count - 1
                        ' A positive quantity updates or adds an assignment, and its code and id
                        ' are appended with a leading comma that is trimmed after the loop.
                        If CDec(binPicker.dtLocationBin.Rows(i)("decIssueQty")) > 0 Then
                            UpdateBinQtyAssignList(row, strPartNumber, binPicker.dtLocationBin.Rows(i)("strBinCode"), binPicker.dtLocationBin.Rows(i)("decIssueQty"), binPicker.dtLocationBin.Rows(i)("lngBinId"))
                            strBinCode = strBinCode & "," & CStr(binPicker.dtLocationBin.Rows(i)("strBinCode"))
                            strBinId = strBinId & "," & CStr(binPicker.dtLocationBin.Rows(i)("lngBinId"))
                        Else
                            ' A zero quantity releases an existing assignment for this line: its
                            ' quantity comes off the line's decAvail and the entry is removed. The
                            ' lookup matches on line id only, so it takes the first entry for the
                            ' line whatever its bin.
                            Dim intRowIdxInvbinExt = listInvBinExtRowId.FindIndex(Function(x) x.intRowId = flxPurchases(row, 60))
                            If intRowIdxInvbinExt > -1 Then
                                Dim intIndexList As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = flxPurchases(row, 60))
                                If intIndexList > -1 Then
                                    ' Undoes what UpdateBinQtyAssignList added to decAvail for
                                    ' this entry.
                                    listInvBinExt(intIndexList).decAvail -= listInvBinExtRowId(intRowIdxInvbinExt).decIssueQty
                                End If
                                listInvBinExtRowId.Remove(listInvBinExtRowId(intRowIdxInvbinExt))
                            End If
                        End If
                    Next
                    binPicker = Nothing
                    ' Strips the leading comma from the joined lists, e.g. ",A1,B2" becomes
                    ' "A1,B2".
                    strBinCode = strBinCode.Trim(","c)
                    strBinId = strBinId.Trim(","c)
                    flxPurchases(row, 63) = strBinCode
                    ' Column 5 shows one bin code, or "<Multiple>" once two or more bins are
                    ' joined; no chosen bins leaves it empty.
                    If strBinCode.Contains(",") Then
                        flxPurchases(row, 5) = "<Multiple>"
                    Else
                        flxPurchases(row, 5) = strBinCode
                    End If
                    flxPurchases(row, 59) = strBinId

                    ' Removes any assignments left at zero quantity, so the later sums count only
                    ' bins in use.
                    listInvBinExtRowId.RemoveAll(Function(x) x.decIssueQty = 0)

                    ' For lines with column 45 set, the stored serial list is cleared and marked
                    ' "Unassigned" after the bins change, and RefreshSerialNumbers rebuilds it.
                    If CBool(flxPurchases(row, 45)) Then
                        flxPurchases.Rows(row).UserData = Nothing
                        flxPurchases(row, 44) = "Unassigned"
                        Call RefreshSerialNumbers(row)
                    End If
                End If
            End If
        Catch ex As Exception
            ' The form closes after the error is shown, so a failed pick never leaves half-updated
            ' lists on screen.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Records one bin quantity for a grid line and moves the line's decAvail in listInvBinExt by
    ''' the change. If the line has no entry in listInvBinExt, nothing is recorded.
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(row As Integer, strPartNumber As String, strBinCode As String, decQty As Decimal, lngBinId As Long)
        Dim invBinExt As New InvBinExt
        invBinExt.intRowId = flxPurchases(row, 60)
        invBinExt.strPartNumber = strPartNumber
        invBinExt.strBinCode = strBinCode
        invBinExt.strLocName = flxPurchases(row, 3)
        invBinExt.decIssueQty = decQty
        invBinExt.lngBinId = lngBinId
        ' The running total is found by line id; the assignment lookup below also matches by line
        ' id only, not by bin.
        Dim intIndexList As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = invBinExt.intRowId)
        If intIndexList > -1 Then
            ' With an existing assignment, decAvail goes up by the new quantity and down by the
            ' old one. Example: decAvail 10, old issue 3, new 5 gives 10 + 5 - 3 = 12, and the
            ' entry's issue becomes 5.
            Dim intRowIdxInvbinExt = listInvBinExtRowId.FindIndex(Function(x) x.intRowId = invBinExt.intRowId)
            If intRowIdxInvbinExt > -1 Then
                ' The entry's own decAvail is then copied from the updated total so both lists
                ' agree.
                listInvBinExt(intIndexList).decAvail += decQty
                listInvBinExt(intIndexList).decAvail -= listInvBinExtRowId(intRowIdxInvbinExt).decIssueQty
                listInvBinExtRowId(intRowIdxInvbinExt).decIssueQty = decQty
                listInvBinExtRowId(intRowIdxInvbinExt).decAvail = listInvBinExt(intIndexList).decAvail
            Else
                ' With no existing assignment, the new entry starts from the line's decAvail
                ' adjusted by the new quantity less the total entry's own decIssueQty, and that
                ' result is written back to the total.
                invBinExt.decAvail = listInvBinExt(intIndexList).decAvail
                invBinExt.decAvail += decQty
                invBinExt.decAvail -= listInvBinExt(intIndexList).decIssueQty
                listInvBinExt(intIndexList).decAvail = invBinExt.decAvail
                listInvBinExtRowId.Add(invBinExt)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes every bin assignment of a grid line back out of its running decAvail, then drops those
    ''' assignments, so the line can be assigned again from scratch.
    ''' </summary>
    Private Sub AdjustPreviousLocationQty(row As Integer)
        Dim strBinCode As String = flxPurchases(row, 62)
        Dim strPartNumber As String = flxPurchases(row, 1)

        ' Filtering by the line id in column 60 collects all bins the line currently holds.
        Dim listInvBinExtExisting As List(Of InvBinExt) = listInvBinExtRowId.Where(Function(x) x.intRowId = flxPurchases(row, 60)).ToList
        If Not listInvBinExtExisting Is Nothing Then
            For Each elm In listInvBinExtExisting
                Dim intIndexList As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = elm.intRowId)
                If intIndexList > -1 Then
                    listInvBinExt(intIndexList).decAvail -= elm.decIssueQty
                End If
            Next
        End If
        ' Removal happens after the loop so the subtraction above still sees every entry.
        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = flxPurchases(row, 60))
    End Sub

    ''' <summary>
    ''' Rebuilds listInvBinExtRowId from the bins saved for the document number in txtDocNumber, so
    ''' an existing document opens with its stored bin split. Errors are shown but, unlike
    ''' openBinPicker, the form stays open.
    ''' </summary>
    Private Sub PrepareBinForAdjust()
        Try
            ' The data access object is created on first use from the current connection string
            ' and then reused.
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            End If
            ' Clearing first keeps a reload from duplicating entries.
            listInvBinExtRowId.Clear()
            Dim listDocBins As List(Of InvDocDTBin) = dal.ListOrderDocPGDTBin(txtDocNumber.Text)
            For i As Integer = 1 To flxPurchases.Rows.Count - 1
                ' Saved bins match a grid line when their lngDocDetId equals the line id in column
                ' 60; the loop starts at 1, skipping row 0 as the other grid loops do.
                Dim listIndocBin As List(Of InvDocDTBin) = listDocBins.Where(Function(x) x.lngDocDetId = flxPurchases(i, 60)).ToList
                Dim invBinExt As New InvBinExt
                If listIndocBin IsNot Nothing Then
                    For Each binElement In listIndocBin
                        invBinExt = New InvBinExt
                        invBinExt.intRowId = flxPurchases(i, 60)
                        invBinExt.strPartNumber = flxPurchases(i, 1)
                        invBinExt.strLocName = flxPurchases(i, 3)
                        invBinExt.strBinCode = binElement.strBinCode
                        invBinExt.lngBinId = binElement.lngBinId
                        invBinExt.decIssueQty = binElement.decQty
                        ' Each loaded entry copies the line's current decAvail when the line has a
                        ' running total; otherwise decAvail keeps its default.
                        Dim intIndexList As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = invBinExt.intRowId)
                        If intIndexList > -1 Then
                            invBinExt.decAvail = listInvBinExt(intIndexList).decAvail
                        End If
                        listInvBinExtRowId.Add(invBinExt)
                    Next
                End If
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every bin-tracked line (column 21 = 1) has bin quantities summing
    ''' exactly to its receiving quantity in column 4.
    ''' </summary>
    Private Function CheckBinQtyandRowIds() As Boolean
        Try
            For intLoop As Integer = 1 To flxPurchases.Rows.Count - 1
                If CInt(flxPurchases(intLoop, 21)) = 1 Then
                    ' A line with no assignments sums to 0, so any nonzero receiving quantity
                    ' fails. Example: quantity 10 with bins of 4 and 5 sums to 9 and fails.
                    Dim decQrty As Object = listInvBinExtRowId.Where(Function(x) x.intRowId = flxPurchases(intLoop, 60)).Sum(Function(s) s.decIssueQty)
                    ' The first mismatch shows a message naming the line id and stops the check.
                    If CDec(decQrty) <> CDec(flxPurchases(intLoop, 4)) Then
                        MessageBox.Show("Issued Qty (" & CStr(decQrty) & ") is not equal to Receiving Qty (" & CStr(flxPurchases(intLoop, 4)) & ") on line item " & CStr(flxPurchases(intLoop, 60)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ' Any exception during the check also yields False, with no message.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Renumbers new auto-created lot numbers on lines marked for serials (column 45) whose status
    ''' is "Assigned". New lots are made consecutive within a line and continue past those on
    ''' earlier lines for the same part.
    ''' </summary>
    Private Sub AdjustSerialNumbersIfRequired()
        For i As Integer = 1 To flxPurchases.Rows.Count - 1
            If flxPurchases(i, 45) = True AndAlso CStr(flxPurchases(i, 44)) = "Assigned" Then
                ' Grid row 1 has no earlier lines, so its new lots are checked only against the
                ' stored next lot number.
                If i = 1 Then
                    Dim listSerial As clSerialNumbers = flxPurchases.Rows(i).UserData
                    Dim intNewCount As Integer = 0
                    For j As Integer = 0 To listSerial.Count - 1
                        If listSerial(j).IsNewLotNumber Then
                            ' Each new lot reads the stored settings for its serial type and part;
                            ' only parts with bitAutoCreateLotNumber set are renumbered.
                            Dim dtAutoLot As DataTable = clInvLotNumber.GetLatestNextLotNumber(listSerial(j).InvSerialType, Nothing, flxPurchases(i, 1))
                            If dtAutoLot.Rows(0)("bitAutoCreateLotNumber") = True Then
                                intNewCount += 1
                                ' The first new lot is replaced only when the stored next number
                                ' is above its own numeric part. Example: next 105, lot part 100
                                ' gives a lot built from 105.
                                If intNewCount = 1 Then
                                    Dim intCurLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listSerial(j).SerialNumber, dtAutoLot.Rows(0)("intFormat"))
                                    If Not dtAutoLot.Rows(0)("intNextLotNumber") <= intCurLotNumber Then
                                        Dim intNextLot As Integer = dtAutoLot.Rows(0)("intNextLotNumber")
                                        listSerial(j).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dtAutoLot.Rows(0)("intFormat"), intNextLot, Nothing)
                                    End If
                                Else
                                    ' Every later new lot becomes the previous list entry's
                                    ' numeric part plus one, e.g. 106 after 105.
                                    Dim intCurLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listSerial(j - 1).SerialNumber, dtAutoLot.Rows(0)("intFormat"))
                                    intCurLotNumber += 1
                                    listSerial(j).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dtAutoLot.Rows(0)("intFormat"), intCurLotNumber, Nothing)
                                End If
                            End If
                        End If
                    Next
                Else
                    ' For later rows, the last lot number in use for the same part on earlier
                    ' assigned lines is found first.
                    Dim strPartNumber As String = flxPurchases(i, 1)
                    Dim intCurrentVal As Integer = 0


                    ' Earlier lines are scanned top to bottom, so the last qualifying line wins. A
                    ' line counts only if its first serial has SerialLotType 1, its part
                    ' auto-creates lots and its last serial is a new lot.
                    For k As Integer = 1 To i - 1
                        If strPartNumber = flxPurchases(k, 1) AndAlso CStr(flxPurchases(k, 44)) = "Assigned" Then
                            Dim listSerial As clSerialNumbers = flxPurchases.Rows(k).UserData
                            ' intCurrentVal stays 0 when no earlier line qualifies, and that sends
                            ' the row to the stored-number path below.
                            If listSerial(0).SerialLotType = 1 Then
                                Dim dtAutoLot As DataTable = clInvLotNumber.GetLotNumberDetails(listSerial(listSerial.Count - 1).InvSerialType, Nothing, flxPurchases(i, 1))
                                If dtAutoLot.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim intFormatId As Integer = dtAutoLot.Rows(0)("intFormat")
                                    If listSerial(listSerial.Count - 1).IsNewLotNumber Then
                                        intCurrentVal = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listSerial(listSerial.Count - 1).SerialNumber, intFormatId)
                                    End If
                                End If
                            End If
                        End If
                    Next

                    Dim listSerail1 As clSerialNumbers = flxPurchases.Rows(i).UserData
                    ' When an earlier line supplied a number, new lots on this line continue after
                    ' it.
                    If intCurrentVal <> 0 Then
                        Dim dtAutoLot As DataTable = clInvLotNumber.GetLotNumberDetails(listSerail1(0).InvSerialType, Nothing, flxPurchases(i, 1))
                        If dtAutoLot.Rows(0)("bitAutoCreateLotNumber") = True Then
                            Dim intFormatId As Integer = dtAutoLot.Rows(0)("intFormat")
                            Dim intNewCount As Integer = 0
                            For k As Integer = 0 To listSerail1.Count - 1
                                If listSerail1(k).IsNewLotNumber Then
                                    intNewCount += 1
                                    ' The first new lot is renumbered to intCurrentVal + 1 when it
                                    ' would not exceed the earlier line's number. Example: earlier
                                    ' line ends at 107, this lot is 106, so it becomes 108.
                                    If intNewCount = 1 Then
                                        Dim intCurLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listSerail1(k).SerialNumber, dtAutoLot.Rows(0)("intFormat"))
                                        If intCurrentVal >= intCurLotNumber Then
                                            Dim intNextLot As Integer = intCurrentVal + 1
                                            listSerail1(k).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dtAutoLot.Rows(0)("intFormat"), intNextLot, Nothing)
                                        End If
                                    Else
                                        Dim intCurLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listSerail1(k).SerialNumber, dtAutoLot.Rows(0)("intFormat"))
                                        ' Later new lots at or below intCurrentVal follow the
                                        ' previous entry plus one, e.g. 109 after 108.
                                        If intCurrentVal >= intCurLotNumber Then
                                            Dim intCurLotNumber1 = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listSerail1(k - 1).SerialNumber, dtAutoLot.Rows(0)("intFormat"))
                                            intCurLotNumber1 += 1
                                            listSerail1(k).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dtAutoLot.Rows(0)("intFormat"), intCurLotNumber1, Nothing)
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                    ' With no earlier number to continue from, the row follows the same
                    ' stored-next-number rule as row 1.
                    If intCurrentVal = 0 Then
                        Dim listSerial As clSerialNumbers = flxPurchases.Rows(i).UserData
                        Dim intNewCount As Integer = 0
                        For j As Integer = 0 To listSerial.Count - 1
                            If listSerial(j).IsNewLotNumber Then
                                Dim dtAutoLot As DataTable = clInvLotNumber.GetLatestNextLotNumber(listSerial(j).InvSerialType, Nothing, flxPurchases(i, 1))
                                If dtAutoLot.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    intNewCount += 1
                                    If intNewCount = 1 Then
                                        Dim intCurLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listSerial(j).SerialNumber, dtAutoLot.Rows(0)("intFormat"))
                                        If Not dtAutoLot.Rows(0)("intNextLotNumber") <= intCurLotNumber Then
                                            Dim intNextLot As Integer = dtAutoLot.Rows(0)("intNextLotNumber")
                                            listSerial(j).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dtAutoLot.Rows(0)("intFormat"), intNextLot, Nothing)
                                        End If
                                    Else
                                        Dim intCurLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listSerial(j - 1).SerialNumber, dtAutoLot.Rows(0)("intFormat"))
                                        intCurLotNumber += 1
                                        listSerial(j).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dtAutoLot.Rows(0)("intFormat"), intCurLotNumber, Nothing)
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Next
    End Sub

End Class
End Namespace
