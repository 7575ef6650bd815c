' Code behind the repacking form: it checks and renumbers lot records for the rows of the
' original-items and repackaged-items grids, and handles those grids' row menus, file attachments
' and bin lookups. Both grids share one column layout: column 1 is the part number, 3 the
' location, 10 a status text, 11 a flag, and 15 a row id. A row's UserData holds its
' clSerialNumbers. The lot and serial helpers take the caller's SqlTransaction and run their
' commands on the form's connection `cn`, so they must be called while that transaction is open.
' Bins fetched per row are cached in listOIInvBinExt or listRIInvBinExt, tagged with the row id.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DAL
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Entities
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.Views
Imports DevComponents.DotNetBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region "HelperFunctions"

    ''' <summary>
    ''' Walks both grids the same way, checking lot quantities before a save. Any row with a part
    ''' number, a true column 11 flag and serial data is checked: for each of its lot entries it
    ''' reads decQty for that part, lot, location and bin, and aborts the whole operation by
    ''' throwing if the quantity is negative.
    ''' </summary>
    Private Sub AssignSerialLotType(ByRef Trans As SqlTransaction)
        Dim lngRowCount As Integer

        ' Row 0 is the fixed header, so the data rows run from 1 to Count - 1.
        lngRowCount = flxOriginalIItems.Rows.Count - 1

        For lngIndex As Integer = 1 To lngRowCount Step 1
            If Len(CStr(flxOriginalIItems.Item(lngIndex, 1))) > 0 AndAlso CBool(flxOriginalIItems.Item(lngIndex, 11)) Then
                If flxOriginalIItems.Rows(lngIndex).UserData IsNot Nothing Then
                    Dim oSerialNumbers As clSerialNumbers
                    oSerialNumbers = Me.flxOriginalIItems.Rows(lngIndex).UserData
                    ' The collection is zero-based, so the loop's 1..Count index is shifted by one
                    ' on each access.
                    For intIndex As Integer = 1 To oSerialNumbers.Count
                        If oSerialNumbers(intIndex - 1).SerialLotType = mEntEnums.PL_SerialNumberType.Lot Then
                            Dim cmdLot As New SqlCommand("SELECT decQty FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinID = @SQlngBinID", cn, Trans)
                            cmdLot.Parameters.AddWithValue("@SQPartNumber", CStr(flxOriginalIItems.Item(lngIndex, 1)))
                            cmdLot.Parameters.AddWithValue("@SQLotNumber", oSerialNumbers(intIndex - 1).SerialNumber)
                            cmdLot.Parameters.AddWithValue("@SQLocName", CStr(flxOriginalIItems.Item(lngIndex, 3)))
                            cmdLot.Parameters.AddWithValue("@SQStatus", mEntEnums.PL_SerialNumberStatus.Active)
                            cmdLot.Parameters.AddWithValue("@SQlngBinID", CStr(oSerialNumbers(intIndex - 1).BinID))
                            ' If no lot row matches, ExecuteScalar returns Nothing and CInt turns
                            ' it into 0, so a missing lot does not throw.
                            Dim intRowCount As Integer = CInt(cmdLot.ExecuteScalar())

                            ' Zero passes and only a negative stored quantity fails. The thrown
                            ' exception leaves the caller's transaction to be rolled back by the
                            ' caller.
                            If intRowCount < 0 Then
                                Throw New Palladium.Common.Settings.InvalidUserOperationException("Can't Change Lot Items that Contain Subsequent Movement - " & oSerialNumbers(intIndex - 1).SerialNumber)
                            End If
                        End If
                    Next intIndex
                End If
            End If
        Next lngIndex

        ' This is the same check as above, applied to the repackaged grid.
        lngRowCount = flxRepackagedItems.Rows.Count - 1

        For lngIndex As Integer = 1 To lngRowCount Step 1
            If Len(CStr(flxRepackagedItems.Item(lngIndex, 1))) > 0 AndAlso CBool(flxRepackagedItems.Item(lngIndex, 11)) Then
                If flxRepackagedItems.Rows(lngIndex).UserData IsNot Nothing Then
                    Dim oSerialNumbers As clSerialNumbers
                    oSerialNumbers = Me.flxRepackagedItems.Rows(lngIndex).UserData
                    For intIndex As Integer = 1 To oSerialNumbers.Count
                        If oSerialNumbers(intIndex - 1).SerialLotType = mEntEnums.PL_SerialNumberType.Lot Then
                            Dim cmdLot As New SqlCommand("SELECT decQty FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinID = @SQlngBinID", cn, Trans)
                            cmdLot.Parameters.AddWithValue("@SQPartNumber", CStr(flxRepackagedItems.Item(lngIndex, 1)))
                            cmdLot.Parameters.AddWithValue("@SQLotNumber", oSerialNumbers(intIndex - 1).SerialNumber)
                            cmdLot.Parameters.AddWithValue("@SQLocName", CStr(flxRepackagedItems.Item(lngIndex, 3)))
                            cmdLot.Parameters.AddWithValue("@SQStatus", mEntEnums.PL_SerialNumberStatus.Active)
                            cmdLot.Parameters.AddWithValue("@SQlngBinID", CStr(oSerialNumbers(intIndex - 1).BinID))
                            Dim intRowCount As Integer = CInt(cmdLot.ExecuteScalar())

                            If intRowCount < 0 Then
                                Throw New Palladium.Common.Settings.InvalidUserOperationException("Can't Change Lot Items that Contain Subsequent Movement - " & oSerialNumbers(intIndex - 1).SerialNumber)
                            End If
                        End If
                    Next intIndex
                End If
            End If
        Next lngIndex

    End Sub

    ''' <summary>
    ''' Renumbers the automatically created lot numbers of completed, assigned repackaged items
    ''' when they are no longer the next available lot numbers.
    ''' </summary>
    ''' <param name="trans">Transaction to perform this update on.</param>
    Private Sub UpdateSerialNumbersIfRequired(ByVal trans As SqlTransaction)

        ' Rows are handled top to bottom, and the order matters. A later row with the same part
        ' number reads the lot numbers that earlier rows already hold, including any that were
        ' renumbered earlier in this loop.
        For i As Integer = 1 To flxRepackagedItems.Rows.Count - 1
            If flxRepackagedItems(i, 11) = True Then
                ' Assigned rows must carry a non-empty clSerialNumbers in UserData, because
                ' element 0 is read without a check.
                If CStr(flxRepackagedItems(i, 10)) = "Assigned" Then

                    ' Row 1 has no earlier rows to follow, so it is checked only against the next
                    ' lot number stored for the part.
                    If i = 1 Then
                        Dim oSerialNumbers As clSerialNumbers
                        oSerialNumbers = Me.flxRepackagedItems.Rows(i).UserData
                        If oSerialNumbers(0).SerialLotType = mEntEnums.PL_SerialNumberType.Lot Then
                            ' The lookup uses the serial type of the last entry and the row's part
                            ' number. Row 0 of the result supplies the auto-create flag, the
                            ' number format and the next free number.
                            Dim dtLatestLotNumberDetails As DataTable = clInvLotNumber.GetLatestNextLotNumber(oSerialNumbers(oSerialNumbers.Count - 1).InvSerialType, trans, CStr(flxRepackagedItems(i, 1)))
                            If dtLatestLotNumberDetails.Rows(0)("bitAutoCreateLotNumber") = True Then
                                Dim intNumberPartFromFirstSerialNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(oSerialNumbers(0).SerialNumber, CInt(dtLatestLotNumberDetails.Rows(0)("intFormat")))
                                ' Numbers are redone only when the stored next number is greater
                                ' than the first lot's number part, which means that number part
                                ' is already behind the stored next number. For example, next = 12
                                ' and a first lot with part 10 triggers renumbering, while next =
                                ' 10 leaves the lots as they are.
                                If Not (dtLatestLotNumberDetails.Rows(0)("intNextLotNumber") <= intNumberPartFromFirstSerialNumber) Then
                                    ' Each lot after the first gets the previous lot's freshly
                                    ' rebuilt number part plus one, so the run stays consecutive.
                                    ' With next = 12 and three lots the parts become 12, 13 and
                                    ' 14.
                                    For serialIndex As Integer = 0 To oSerialNumbers.Count - 1
                                        Dim intNextNumberPartForSerialNumbers As Integer
                                        If serialIndex = 0 Then
                                            intNextNumberPartForSerialNumbers = CInt(dtLatestLotNumberDetails.Rows(0)("intNextLotNumber"))
                                        Else
                                            intNextNumberPartForSerialNumbers = clInvLotNumber.GetNumberPartFromCreatedLotNumber(oSerialNumbers(serialIndex - 1).SerialNumber, CInt(dtLatestLotNumberDetails.Rows(0)("intFormat")))
                                            intNextNumberPartForSerialNumbers += 1
                                        End If
                                        oSerialNumbers(serialIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtLatestLotNumberDetails.Rows(0)("intFormat")), intNextNumberPartForSerialNumbers)
                                    Next serialIndex
                                End If
                            End If
                        End If
                    End If

                    ' A later row must continue after the last lot of an earlier assigned row for
                    ' the same part, or two rows could receive the same lot numbers.
                    If i > 1 Then

                        Dim strIdenticalPN As String = CStr(flxRepackagedItems(i, 1))
                        Dim intIdenticalPNLotNumCount As Integer = 0
                        ' Every earlier assigned, auto-numbered lot row with this part number
                        ' overwrites the value, so the nearest such row above wins. Its last lot's
                        ' number part is kept. The earlier row's column 11 flag is not consulted
                        ' here.
                        For identicalIndex As Integer = 1 To i - 1
                            If strIdenticalPN = flxRepackagedItems(identicalIndex, 1) AndAlso CStr(flxRepackagedItems(identicalIndex, 10)) = "Assigned" Then
                                Dim oSerialNumbers As clSerialNumbers
                                oSerialNumbers = Me.flxRepackagedItems.Rows(identicalIndex).UserData
                                If oSerialNumbers(0).SerialLotType = mEntEnums.PL_SerialNumberType.Lot Then
                                    Dim dtIdenticalPreviousPnLotDetails As DataTable = clInvLotNumber.GetLotNumberDetails(oSerialNumbers(oSerialNumbers.Count - 1).InvSerialType, trans, CStr(flxRepackagedItems(i, 1)))
                                    If dtIdenticalPreviousPnLotDetails.Rows(0)("bitAutoCreateLotNumber") = True Then
                                        Dim intIdenticalFormat As Integer = CInt(dtIdenticalPreviousPnLotDetails.Rows(0)("intFormat"))
                                        intIdenticalPNLotNumCount = clInvLotNumber.GetNumberPartFromCreatedLotNumber(oSerialNumbers(oSerialNumbers.Count - 1).SerialNumber, intIdenticalFormat)
                                    End If
                                End If
                            End If
                        Next identicalIndex

                        Dim oSerialNumbersForIi As clSerialNumbers
                        oSerialNumbersForIi = Me.flxRepackagedItems.Rows(i).UserData

                        If oSerialNumbersForIi(0).SerialLotType = mEntEnums.PL_SerialNumberType.Lot Then

                            ' A nonzero value means an earlier row fixed the starting point, so
                            ' the stored next number is not looked up on this path.
                            If intIdenticalPNLotNumCount <> 0 Then
                                Dim dtLotNumber As DataTable = clInvLotNumber.GetLotNumberDetails(oSerialNumbersForIi(0).InvSerialType, trans, CStr(flxRepackagedItems(i, 1)))
                                If dtLotNumber.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim intFormat As Integer = CInt(dtLotNumber.Rows(0)("intFormat"))
                                    ' Renumbering happens only if this row's first lot does not
                                    ' already lie after the earlier row's last lot. If the earlier
                                    ' row ends at 14 and this row starts at 13, its lots become
                                    ' 15, 16 and so on. If this row starts at 20, nothing changes.
                                    If clInvLotNumber.GetNumberPartFromCreatedLotNumber(oSerialNumbersForIi(0).SerialNumber, intFormat) <= intIdenticalPNLotNumCount Then
                                        For serialIndex As Integer = 0 To oSerialNumbersForIi.Count - 1
                                            Dim intNextNumberPartForIdenticalPnSerialNumbers As Integer
                                            If serialIndex = 0 Then
                                                intNextNumberPartForIdenticalPnSerialNumbers = intIdenticalPNLotNumCount + 1
                                            Else
                                                intNextNumberPartForIdenticalPnSerialNumbers = clInvLotNumber.GetNumberPartFromCreatedLotNumber(oSerialNumbersForIi(serialIndex - 1).SerialNumber, intFormat)
                                                intNextNumberPartForIdenticalPnSerialNumbers += 1
                                            End If
                                            oSerialNumbersForIi(serialIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(intFormat, intNextNumberPartForIdenticalPnSerialNumbers)
                                        Next serialIndex
                                    End If
                                End If
                            End If

                            ' With no earlier matching row, this row is treated like row 1 and
                            ' checked against the stored next lot number.
                            If intIdenticalPNLotNumCount = 0 Then
                                Dim oIISerialNumbers As clSerialNumbers
                                oIISerialNumbers = Me.flxRepackagedItems.Rows(i).UserData
                                If oIISerialNumbers(0).SerialLotType = mEntEnums.PL_SerialNumberType.Lot Then
                                    Dim dtLatestLotNumberDetails As DataTable = clInvLotNumber.GetLatestNextLotNumber(oIISerialNumbers(oIISerialNumbers.Count - 1).InvSerialType, trans, CStr(flxRepackagedItems(i, 1)))
                                    If dtLatestLotNumberDetails.Rows(0)("bitAutoCreateLotNumber") = True Then
                                        Dim intNumberPartFromFirstSerialNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(oIISerialNumbers(0).SerialNumber, CInt(dtLatestLotNumberDetails.Rows(0)("intFormat")))
                                        If Not (dtLatestLotNumberDetails.Rows(0)("intNextLotNumber") <= intNumberPartFromFirstSerialNumber) Then
                                            For serialIndex As Integer = 0 To oIISerialNumbers.Count - 1
                                                Dim intNextNumberPartForSerialNumbers As Integer
                                                If serialIndex = 0 Then
                                                    intNextNumberPartForSerialNumbers = CInt(dtLatestLotNumberDetails.Rows(0)("intNextLotNumber"))
                                                Else
                                                    intNextNumberPartForSerialNumbers = clInvLotNumber.GetNumberPartFromCreatedLotNumber(oIISerialNumbers(serialIndex - 1).SerialNumber, CInt(dtLatestLotNumberDetails.Rows(0)("intFormat")))
                                                    intNextNumberPartForSerialNumbers += 1
                                                End If
                                                oIISerialNumbers(serialIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtLatestLotNumberDetails.Rows(0)("intFormat")), intNextNumberPartForSerialNumbers)
                                            Next serialIndex
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If

                End If
            End If
        Next i

    End Sub

#End Region

#Region " Toolbar and menus events "

    ''' <summary>
    ''' Works only while the grid is editable and a data row is current.
    ''' </summary>
    Private Sub InsertRowAboveToolStripMenuItemOI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowAboveToolStripMenuItemOI.Click
        If flxOriginalIItems.AllowEditing = True Then
            If flxOriginalIItems.Row >= 1 Then
                ' A grid holding only its header has no row to insert above, so a new row is added
                ' through ValidateGridAddNewIfNeeded instead.
                If flxOriginalIItems.Rows.Count = 1 Then
                    ValidateGridAddNewIfNeeded()
                Else
                    flxOriginalIItems.Rows.Insert(flxOriginalIItems.Row)
                    ' This selects column 1 of the row one above the current row.
                    flxOriginalIItems.Select(flxOriginalIItems.Row - 1, 1, True)
                End If
                ' Passing True tells the renumbering helper that a row was added at this position,
                ' so row ids in this grid can be shifted.
                CorrectRowNumberForAddDeleteRow(flxOriginalIItems.Row, True, frmInvRepacking.GridType.OriginalItem)
            End If
        End If
    End Sub

    Private Sub DeleteRowToolStripMenuItemOI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItemOI.Click
        If flxOriginalIItems.AllowEditing = True Then
            If flxOriginalIItems.Row >= 1 Then
                Dim intRowId As Integer
                ' The row id in column 15 is read before the row is removed, because after removal
                ' it can no longer be read from the grid.
                intRowId = CInt(flxOriginalIItems.Item(flxOriginalIItems.Row, 15))
                ' Quantities are adjusted while the row still exists, so the helper can read its
                ' values.
                AdjustQtyOnRowDelete(flxOriginalIItems.Row, frmInvRepacking.GridType.OriginalItem)
                flxOriginalIItems.Rows.Remove(flxOriginalIItems.Row)
                ' If removing the row left only the header, a fresh empty row is added so the grid
                ' still has a place to type.
                If flxOriginalIItems.Rows.Count = 1 Then ValidateGridAddNewIfNeeded()
                ' With a single data row left, the cursor moves to its column 3.
                If flxOriginalIItems.Rows.Count = 2 Then flxOriginalIItems.Select(1, 3, True)
                ' Totals depend on every row, so cost (when the unit cost box is checked) and
                ' weight are recomputed after each delete. GoodToGo then runs after the ids are
                ' corrected.
                If chkUnitCost.Checked = True Then
                    ' Recalculate the cost
                    UnitCostChange()
                End If
                CalcWeight()
                ' Passing False with the saved id tells the renumbering helper that a row was
                ' deleted.
                CorrectRowNumberForAddDeleteRow(intRowId, False, frmInvRepacking.GridType.OriginalItem)
                GoodToGo()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Mirrors the original-items insert for the repackaged grid.
    ''' </summary>
    Private Sub InsertRowAboveToolStripMenuItemRI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowAboveToolStripMenuItemRI.Click
        If flxRepackagedItems.AllowEditing = True Then
            If flxRepackagedItems.Row >= 1 Then
                If flxRepackagedItems.Rows.Count = 1 Then
                    ValidateGridAddNewIfNeeded()
                Else
                    flxRepackagedItems.Rows.Insert(flxRepackagedItems.Row)
                    flxRepackagedItems.Select(flxRepackagedItems.Row - 1, 1, True)
                End If
                CorrectRowNumberForAddDeleteRow(flxRepackagedItems.Row, True, frmInvRepacking.GridType.RepackagingItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the original-items delete for the repackaged grid, with the same order: read the id,
    ''' adjust quantities, remove, refill, recompute, then renumber.
    ''' </summary>
    Private Sub DeleteRowToolStripMenuItemRI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItemRI.Click
        If flxRepackagedItems.AllowEditing = True Then
            If flxRepackagedItems.Row >= 1 Then
                Dim intRowId As Integer
                intRowId = CInt(flxRepackagedItems.Item(flxRepackagedItems.Row, 15))
                AdjustQtyOnRowDelete(flxRepackagedItems.Row, frmInvRepacking.GridType.RepackagingItem)
                flxRepackagedItems.Rows.Remove(flxRepackagedItems.Row)
                If flxRepackagedItems.Rows.Count = 1 Then ValidateGridAddNewIfNeeded()
                If flxRepackagedItems.Rows.Count = 2 Then flxRepackagedItems.Select(1, 3, True)
                If chkUnitCost.Checked = True Then
                    ' Recalculate the cost
                    UnitCostChange()
                End If
                CalcWeight()
                CorrectRowNumberForAddDeleteRow(intRowId, False, frmInvRepacking.GridType.RepackagingItem)
                GoodToGo()
            End If
        End If
    End Sub

#End Region

#Region " Other events "

    Private Sub btnFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiles.Click
        ' Attachments are keyed by strTempGuid, the same key the drag-and-drop handlers use. Files
        ' added either way therefore belong to the same repacking entry.
        Dim frmBrowserDialog As New frmFileBrowser
        '***If this property is set to valid transaction type then rest of the code will remain same
        frmBrowserDialog.TransactionType = frmFileBrowser.eTransactionTypes.InvRepackaging
        frmBrowserDialog.TransactionID = strTempGuid
        frmBrowserDialog.ShowDialog(Me)
    End Sub

    Private Sub Panel_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel2.DragDrop, Panel3.DragDrop, Panel4.DragDrop
        ' btnFiles is passed to the shared handler along with the same key used by the browse
        ' dialog.
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel2.DragEnter, Panel3.DragEnter, Panel4.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

#End Region

#Region " Bin helpers "

    ''' <summary>
    ''' Rebuilds the cached bin list for one grid row. Entries already tagged with intRowId are
    ''' dropped, the bins for the part and location are searched, and each result is tagged with the
    ''' row id and appended. Errors are shown in a dialog and not rethrown, so after a failure the
    ''' row's cache stays empty and the caller carries on.
    ''' </summary>
    Private Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer, ByVal isOI As Boolean)
        Try
            Dim listInvBinExtAllUsers As New List(Of Global.Palladium.DAL.InvBinExt)
            Dim blnUserFiltered As Boolean = False
            Dim oInvBinExt As New Global.Palladium.DAL.InvBinExt
            ' The search asks only for bins that are allowed.
            oInvBinExt.bitAllowed = True
            oInvBinExt.strPartNumber = strPartNumber
            oInvBinExt.strLocName = strLocName
            oInvBinExt.intRowId = intRowId

            If isOI Then
                If listOIInvBinExt IsNot Nothing Then
                    ' Dropping the row's old entries first keeps repeated lookups for the same row
                    ' from piling up duplicates.
                    listOIInvBinExt.RemoveAll(Function(oBin) oBin.intRowId = intRowId)
                End If
                ' For original items, anyone other than the default user only sees bins linked to
                ' their user name.
                If Not PL_oCurrentUser.IsDefaultUser Then
                    blnUserFiltered = True
                    oInvBinExt.strUserName = PL_oCurrentUser.UserName
                End If
                ' listInvBinExtTemp is a form-level field, so each call replaces its contents.
                listInvBinExtTemp = dal.BinExt_Search(oInvBinExt, String.Empty)
                ' An empty result is an error only when PL_BinAllow is set. Otherwise the row
                ' simply ends up with no bins.
                If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                    ' The search is repeated without the user filter to tell two cases apart. If
                    ' bins exist but are not open to this user, a privilege error names the first
                    ' bin code. Otherwise the part has no bins set up.
                    If blnUserFiltered Then
                        oInvBinExt.strUserName = Nothing
                        listInvBinExtAllUsers = dal.BinExt_Search(oInvBinExt, String.Empty)
                        If listInvBinExtAllUsers.Count > 0 Then
                            Throw New Palladium.Common.Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExtAllUsers(0).strBinCode)
                        End If
                        Throw New Palladium.Common.Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                    Throw New Palladium.Common.Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                End If
                For Each oBin As Global.Palladium.DAL.InvBinExt In listInvBinExtTemp
                    oBin.intRowId = intRowId
                    listOIInvBinExt.Add(oBin)
                Next
            Else
                If listRIInvBinExt IsNot Nothing Then
                    listRIInvBinExt.RemoveAll(Function(oBin) oBin.intRowId = intRowId)
                End If
                ' The repackaged-item search never sets a user name, so no user filter applies on
                ' this side.
                listInvBinExtTemp = dal.BinExt_Search(oInvBinExt, String.Empty)
                If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                    If blnUserFiltered Then
                        oInvBinExt.strUserName = Nothing
                        listInvBinExtAllUsers = dal.BinExt_Search(oInvBinExt, String.Empty)
                        If listInvBinExtAllUsers.Count > 0 Then
                            Throw New Palladium.Common.Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExtAllUsers(0).strBinCode)
                        End If
                        Throw New Palladium.Common.Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                    Throw New Palladium.Common.Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                End If
                For Each oBin As Global.Palladium.DAL.InvBinExt In listInvBinExtTemp
                    oBin.intRowId = intRowId
                    listRIInvBinExt.Add(oBin)
                Next
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Routes the bin quantity check to the helper for the given grid. A grid type that matches
    ''' neither case does nothing.
    ''' </summary>
    Private Sub CheckQuantityAvailable(ByVal row As Integer, ByVal type As frmInvRepacking.GridType)
        Select Case type
            Case frmInvRepacking.GridType.OriginalItem
                checkQtyAvailableInBinForOriginalItem(row)
            Case frmInvRepacking.GridType.RepackagingItem
                checkQtyAvailableInBinForRepackagingItem(row)
        End Select
    End Sub

    ''' <summary>
    ''' Opens the bin picker that belongs to the given grid. A grid type that matches neither case
    ''' does nothing.
    ''' </summary>
    Private Sub OpenBinPicker(ByVal row As Integer, ByVal type As frmInvRepacking.GridType)
        Select Case type
            Case frmInvRepacking.GridType.OriginalItem
                openPickerForOriginalItem(row)
            Case frmInvRepacking.GridType.RepackagingItem
                openPickerForRepackagingItem(row)
        End Select
    End Sub

#End Region

End Class
End Namespace
