' Handles the follow-up work after cells in a manufacture job's grids are edited, and looks up
' stock locations and bins for parts. A by-products quantity edit is normalised and checked
' against the manufactured quantity, and its serial numbers and cost are refreshed. The inventory,
' labour, machinery and overhead handlers are then re-run for rows with the same part number, and
' totals are recalculated. Bin searches fill the form-level lists listInvBinExt and
' listInvBinExtProduct, which CheckQuantityAvailable later reads to assign a bin to an inventory
' row or to open the bin picker. Errors are shown through ErrorDialog instead of being passed to
' callers.
Imports Palladium.DAL
Imports c = Palladium.Common
Imports C1.Win.C1FlexGrid
Imports Palladium.Controls
Imports Palladium.Views
Imports Palladium.BusinessService
Imports Palladium.DataAccess.Repository
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reacts to an edit of cell (Row, Col) in the by-products grid; only the revision date and
    ''' quantity columns trigger work. blnSerialLot set to True suppresses the serial/lot mismatch
    ''' prompts during reversal.
    ''' </summary>
    Friend Function FlxAfterEdit_ByProducts(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnSerialLot As Boolean = False) As Boolean

        ' Set only when an over-large reversal quantity has been clamped; the Finally block uses
        ' it to re-run this handler on the corrected value.
        Dim blnResetWhenErrorOccurs As Boolean = False

        Try

            ' A new revision date means the BOM item data and the unit cost must be fetched again
            ' before checking whether the BOM item still exists.
            If Col = Cols.flxByProducts.ColumnCore.RevDate Then
                FetchBOMItem_RevDate(CStr(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.PartNumber)), _
                                     flxByProducts, _
                                     Row, _
                                     flxByProducts(Row, Cols.flxByProducts.ColumnCore.RevDate))
                FetchStockUnit_Cost(CStr(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.PartNumber)), flxByProducts, Row, False)

                CheckBOMItemExists()

            End If

            ' Quantities are forced positive, so -3 becomes 3. Zero becomes 1 for a normal
            ' manufacture, but zero is left alone in reversal mode.
            If Col = Cols.flxByProducts.ColumnCore.Qty Then

                If flxByProducts(Row, Col) < Decimal.Zero Then
                    flxByProducts(Row, Col) = flxByProducts(Row, Col) * Decimal.MinusOne
                ElseIf flxByProducts(Row, Col) = Decimal.Zero And blnReversal = False Then
                    flxByProducts(Row, Col) = Decimal.One
                End If

                ' A reversal may not exceed what was actually manufactured. The cell is reset to
                ' the manufactured quantity before the exception is thrown so the grid never keeps
                ' the invalid value.
                If blnReversal Then
                    Dim decQtyToReverse As Decimal = CDec(flxByProducts(Row, Col))
                    Dim decQtyManufactured As Decimal = CDec(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.QtyManufactured))

                    If decQtyToReverse > decQtyManufactured Then

                        blnResetWhenErrorOccurs = True
                        flxByProducts(Row, Col) = decQtyManufactured

                        Throw New c.Helpers.InvalidUserOperationException(
                            String.Format("Bill Of Materials ({2}): The Manufacture Quantity ({0}) " &
                            "to Reverse can't be greater than the actual Manufactured Quantity ({1}).",
                            decQtyToReverse, decQtyManufactured,
                            CStr(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.PartNumber))))

                    End If
                End If

                ' For serial-tracked items being reversed, the serial list is stored on the grid
                ' row's UserData.
                If blnReversal And CBool(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.TrackSerialNumbers)) Then

                    Dim clSNS As clSerialNumbers = CType(CType(flxByProducts.Rows(Row), RowCol).UserData, clSerialNumbers)

                    'Get Column Coeff Quantity
                    If Not clSNS Is Nothing Then

                        Dim decCOLCoeffQty As Decimal = Decimal.Zero

                        ' The serial collection is indexed from zero, hence i - 1; the sum is the
                        ' quantity the serial/lot entries currently cover.
                        For i As Integer = 1 To clSNS.Count
                            decCOLCoeffQty += clSNS.Item(i - 1).Quantity
                        Next

                        ' The user is only warned when serials already cover some quantity and the
                        ' cell no longer matches it, e.g. cell 5 against serials totalling 3 gives
                        ' the "increased" message.
                        If Not blnSerialLot And decCOLCoeffQty > Decimal.Zero And CDec(flxByProducts(Row, Col)) <> decCOLCoeffQty Then

                            If CDec(flxByProducts(Row, Col)) > decCOLCoeffQty Then

                                MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbCrLf & vbCrLf & _
                                     "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", _
                                     Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            ElseIf CDec(flxByProducts(Row, Col)) < decCOLCoeffQty Then

                                MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbCrLf & vbCrLf & _
                                            "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", _
                                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            End If

                            ' The refresh runs after either message so the serial list can be
                            ' brought back in line with the row quantity.
                            RefreshSerialNumbers_ByProducts(Row)

                        End If

                    Else

                        ' With no serial list yet on the row, one is built straight away.
                        RefreshSerialNumbers_ByProducts(Row)

                    End If

                End If

                'Reverse Manufacture
                If blnReversal Then
                    ' Total standard cost is unit cost times quantity rounded to 2 places, e.g.
                    ' 1.333 * 3 = 3.999 gives 4.00.
                    flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.TotStdCost) = Math.Round(CDec(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.StdCost) * flxByProducts(Row, Cols.flxByProducts.ColumnCore.Qty)), 2)
                    CheckQuantityAvailableProduct(Row)
                End If

                ' For a BOM item the other grids hold lines derived from this part, so each
                ' matching row (case-insensitive part number) has its own after-edit handler
                ' re-run to pick up the new quantity.
                If CBool(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.IsBOMItem)) Then

                    ' Row 0 is the grid's header row, so data rows start at 1.
                    For idx As Integer = 1 To flxInventory.Rows.Count - 1
                        If StrComp(CStr(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.PartNumber)), _
                                   CStr(flxInventory(idx, Cols.flxInventory.ColumnExtInfo.PartNumber)), CompareMethod.Text) = 0 Then

                            FlxAfterEdit_Inventory(Cols.flxInventory.ColumnCore.Qty, idx, False, True, False)

                        End If
                    Next

                    For idx As Integer = 1 To flxLabour.Rows.Count - 1
                        If StrComp(CStr(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.PartNumber)), _
                                   CStr(flxLabour(idx, Cols.flxLabour.ColumnExtInfo.PartNumber)), CompareMethod.Text) = 0 Then

                            FlxAfterEdit_Labour(Cols.flxLabour.ColumnCore.HourlyRate, idx, True)

                        End If
                    Next

                    For idx As Integer = 1 To flxMachinery.Rows.Count - 1
                        If StrComp(CStr(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.PartNumber)), _
                                   CStr(flxMachinery(idx, Cols.flxMachinery.ColumnExtInfo.PartNumber)), CompareMethod.Text) = 0 Then

                            FlxAfterEdit_Machinery(Cols.flxMachinery.ColumnCore.HourlyRate, idx, True)

                        End If
                    Next

                    For idx As Integer = 1 To flxOverheads.Rows.Count - 1
                        If StrComp(CStr(flxByProducts(Row, Cols.flxByProducts.ColumnExtInfo.PartNumber)), _
                                   CStr(flxOverheads(idx, Cols.flxOverheads.ColumnExtInfo.PartNumber)), CompareMethod.Text) = 0 Then

                            FlxAfterEdit_Overhead(Cols.flxOverheads.ColumnCore.Amount, idx, True)

                        End If
                    Next

                End If

                ' Summary totals are recalculated only after every dependent grid row has been
                ' updated.
                CalcSummaryTotals()

            End If

        Catch ex As Exception

            ' Errors, including the reversal limit exception, are reported here and not rethrown.
            ErrorDialog.Show(ex, Me, False)

        Finally

            ' Runs the handler again with the clamped quantity, which no longer exceeds the
            ' manufactured amount, so costs and dependent rows match the corrected cell.
            If blnResetWhenErrorOccurs Then
                FlxAfterEdit_ByProducts(Col, Row, False)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns the stock location name to use for a part, matched by part number or either barcode,
    ''' for active items of type 1. Any failure leaves the empty result.
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String

        Dim strResult As String = ""
        ' Records whether the shared connection was already open so only a connection opened here
        ' is closed afterwards.
        Dim isAlreadyOpen As Boolean = False

        Try
            If cn.State = ConnectionState.Open Then
                isAlreadyOpen = True
            Else
                cn.Open()
            End If

            ' With no users defined, the part's default location (bitDefault = 1) is used.
            ' Otherwise the current user's default location is used, unless that location's row
            ' for the part is inactive, in which case the part's default location is used.
            Dim sql As New SqlClient.SqlCommand("SELECT ISNULL(" &
                                        "CASE " &
                                            "WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 THEN " &
                                                "ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " &
                                            "ELSE " &
                                                "CASE WHEN ISNULL(IE.bitInactive,0) = 1 " &
                                                    "THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " &
                                                    "ELSE " &
                                                        "IE.strLocName " &
                                               "END " &
                                        "END,'') " &
                                        "FROM tblInv INV " &
                                        "LEFT JOIN tblInvExt IE " &
                                        "ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName " &
                                        "WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.intType = 1) AND (INV.bitInactive = 0)", cn)


            sql.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            ' The left join ties tblInvExt to the current user's default location; when no such
            ' row exists, IE.strLocName is NULL and the outer ISNULL yields an empty string.
            sql.Parameters.AddWithValue("@SQDefLocName", PL_oCurrentUser.DefaultInvLocation)
            ' ExecuteScalar reads only the first column of the first matching row.
            strResult = CStr(sql.ExecuteScalar)

        Catch
        Finally
            ' Closing errors are ignored so the method still returns whatever result it obtained.
            Try
                If isAlreadyOpen = False AndAlso cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        Return strResult

    End Function
    ''' <summary>
    ''' Loads the bins allowed for a part at a location into listInvBinExtTemp and appends them to
    ''' listInvBinExt, stamped with the grid row id and document id.
    ''' </summary>
    Private Sub getAllBinItems(strPartNumber As String, strLocName As String, intRowId As Integer, Optional ByVal strDocId As String = "")
        Try
            Dim ListInvBinExtNotAllowed As New List(Of InvBinExt)
            Dim AllowedFilter As Boolean = False
            Dim binParams As New InvBinExt()
            binParams.bitAllowed = True
            binParams.strPartNumber = strPartNumber
            binParams.strLocName = strLocName
            binParams.intRowId = intRowId
            binParams.strDocId = strDocId
            ' Non-default users only see bins granted to their user name.
            If Not PL_oCurrentUser.IsDefaultUser Then
                AllowedFilter = True
                binParams.strUserName = PL_oCurrentUser.UserName
            End If
            listInvBinExtTemp = dal.BinExt_Search(binParams, String.Empty)
            Dim c1 As Integer = listInvBinExtTemp.Count
            ' An empty result only counts as an error when bin tracking (PL_BinAllow) is on. With
            ' it off, the empty list is simply appended.
            If PL_BinAllow And c1 = 0 Then
                If AllowedFilter Then
                    ' Repeating the search without the user name tells "no permission" apart from
                    ' "no bins at all": any bin found means the user is blocked, and the first bin
                    ' code is named.
                    binParams.strUserName = Nothing
                    ListInvBinExtNotAllowed = dal.BinExt_Search(binParams, String.Empty)
                    If ListInvBinExtNotAllowed.Count > 0 Then
                        Throw New c.Helpers.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " + ListInvBinExtNotAllowed(0).strBinCode)
                    Else
                        Throw New c.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " + strPartNumber)
                    End If
                Else
                    Throw New c.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " + strPartNumber)
                End If
            Else
                ' Items are added to the list rather than replacing it, so entries for other rows
                ' stay in place.
                For Each item As InvBinExt In listInvBinExtTemp
                    item.intRowId = intRowId
                    item.strDocId = strDocId
                    listInvBinExt.Add(item)
                Next
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try


    End Sub
    ''' <summary>
    ''' Same search and error rules as getAllBinItems, but results go to listInvBinExtTempProduct
    ''' and listInvBinExtProduct. Only the row id is stamped on each item, not the document id.
    ''' </summary>
    Private Sub getAllBinItemsProduct(strPartNumber As String, strLocName As String, intRowId As Integer, Optional ByVal strDocId As String = "")
        Try
            Dim ListInvBinExtNotAllowed As New List(Of InvBinExt)
            Dim AllowedFilter As Boolean = False
            Dim binParams As New InvBinExt()
            binParams.bitAllowed = True
            binParams.strPartNumber = strPartNumber
            binParams.strLocName = strLocName
            binParams.intRowId = intRowId
            binParams.strDocId = strDocId
            If Not PL_oCurrentUser.IsDefaultUser Then
                AllowedFilter = True
                binParams.strUserName = PL_oCurrentUser.UserName
            End If
            listInvBinExtTempProduct = dal.BinExt_Search(binParams, String.Empty)
            Dim c1 As Integer = listInvBinExtTempProduct.Count
            If PL_BinAllow And c1 = 0 Then
                If AllowedFilter Then
                    binParams.strUserName = Nothing
                    ListInvBinExtNotAllowed = dal.BinExt_Search(binParams, String.Empty)
                    If ListInvBinExtNotAllowed.Count > 0 Then
                        Throw New c.Helpers.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " + ListInvBinExtNotAllowed(0).strBinCode)
                    Else
                        Throw New c.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " + strPartNumber)
                    End If
                Else
                    Throw New c.Helpers.InvalidUserOperationException("Bin Locations not setup for the Part Number: " + strPartNumber)
                End If
            Else
                For Each item As InvBinExt In listInvBinExtTempProduct
                    item.intRowId = intRowId
                    listInvBinExtProduct.Add(item)
                Next
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Assigns a bin to an inventory grid row from listInvBinExt, or opens the bin picker when no
    ''' automatic choice fits. On success it records the quantity and location as the row's
    ''' confirmed values.
    ''' </summary>
    Private Sub CheckQuantityAvailable(row As Integer)

        Try
            Dim strLocName As String = CStr(flxInventory(row, Cols.flxInventory.ColumnExtInfo.Location))
            ' Part number and quantity are read from fixed column positions 2 and 14, not named
            ' columns, so a change to the grid layout must update them here.
            Dim strPartNumber As String = CStr(flxInventory(row, 2))
            Dim decQty As Decimal = CDec(flxInventory(row, 14))
            Dim decAvaiableQty As Decimal = CDec(flxInventory(row, Cols.flxInventory.ColumnExtInfo.QtyOrder))
            Dim strBinCode As String = CStr(flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinCode))
            Dim bitLotTraced As Boolean = CBool(flxInventory(row, Cols.flxInventory.ColumnExtInfo.LotTraced))
            Dim intRow As Integer = CInt(flxInventory(row, Cols.flxInventory.ColumnExtInfo.IntRowId))
            Dim newIndex As Integer = -1

            Dim blnSetToManual As Boolean = False

            Dim strBinCode_Temp As String = CStr(flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinCode))
            Dim strBinCode_Display As String = CStr(flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinId))
            ' Case 1, no bin yet: with bin tracking on, the first listed bin with a code for this
            ' part and location is taken. With it off, an entry with no bin code is taken; string
            ' = Nothing in VB also matches an empty string.
            If String.IsNullOrEmpty(strBinCode) Then
                If PL_BinAllow Then
                    newIndex = listInvBinExt.FindIndex(Function(i) i.strPartNumber = strPartNumber _
                                                                   And i.strLocName = strLocName _
                                                                   And Not String.IsNullOrEmpty(i.strBinCode))
                Else
                    newIndex = listInvBinExt.FindIndex(Function(i) i.strPartNumber = strPartNumber _
                                                                   And i.strLocName = strLocName _
                                                                   And i.strBinCode = Nothing)
                End If
                If newIndex > -1 Then
                    flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinCode) = listInvBinExt(newIndex).strBinCode
                    flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinCodeDisplay) = listInvBinExt(newIndex).strBinCode
                    flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinId) = listInvBinExt(newIndex).lngBinId
                    UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(newIndex).strBinCode, decQty, listInvBinExt(newIndex).lngBinId)
                Else
                    If PL_BinAllow Then
                        blnSetToManual = True
                    End If
                End If
            ElseIf strLocName <> CStr(flxInventory(row, Cols.flxInventory.ColumnExtInfo.PreviousLocation)) Then
                AdjustPreviousLocationQty(row)
                If PL_BinAllow Then
                    ' Because the second part of the Or always holds here, this matches the first
                    ' entry for the part and location whatever its bin code.
                    newIndex = listInvBinExt.FindIndex(Function(i) i.strPartNumber = strPartNumber _
                                                                   And i.strLocName = strLocName _
                                                                   And (i.strBinCode = Nothing Or i.strPartNumber = strPartNumber))
                Else
                    newIndex = listInvBinExt.FindIndex(Function(i) i.strPartNumber = strPartNumber _
                                                                   And i.strLocName = strLocName _
                                                                   And i.strBinCode = Nothing)
                End If
                If newIndex > -1 Then
                    flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinCode) = listInvBinExt(newIndex).strBinCode
                    flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinCodeDisplay) = listInvBinExt(newIndex).strBinCode
                    flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinId) = listInvBinExt(newIndex).lngBinId
                    ' Entries flagged bitGotoBin are cleared from listInvBinExtRowId before the
                    ' new assignment is recorded.
                    listInvBinExtRowId.RemoveAll(Function(i) i.bitGotoBin = True)
                    UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt(newIndex).strBinCode, decQty, listInvBinExt(newIndex).lngBinId)
                    ' A lot-traced row whose quantity differs from the confirmed quantity
                    ' (QtyOrder) needs its lots picked again, e.g. 5 against 3 marks it
                    ' Unassigned.
                    If CBool(flxInventory(row, Cols.flxInventory.ColumnExtInfo.LotTraced)) And decQty <> decAvaiableQty Then
                        flxInventory(row, Cols.flxInventory.ColumnExtInfo.PickingStatus) = "Unassigned"
                    End If
                Else
                    If PL_BinAllow Then
                        blnSetToManual = True
                    End If
                End If
            ElseIf Not CStr(IIf(String.IsNullOrEmpty(flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinId)), 0, flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinId))).Contains(",") Then
                Dim rowId = CLng(flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinId))
                ' Automatic reassignment only happens when exactly one assignment entry exists for
                ' this grid row; otherwise bin tracking sends the user to the picker.
                Dim EditValues = listInvBinExtRowId.Where(Function(exist) exist.intRowId = intRow).ToList
                If EditValues.Count = 1 Then
                    If PL_BinAllow Then
                        newIndex = listInvBinExt.FindIndex(Function(i) i.strPartNumber = strPartNumber _
                                                                       And i.strLocName = strLocName _
                                                                       And i.strBinCode = strBinCode)
                    Else
                        newIndex = listInvBinExt.FindIndex(Function(i) i.strPartNumber = strPartNumber _
                                                                       And i.strLocName = strLocName _
                                                                       And i.strBinCode = strBinCode)
                    End If

                    If newIndex > -1 Then
                        flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinCode) = listInvBinExt(newIndex).strBinCode
                        flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinCodeDisplay) = listInvBinExt(newIndex).strBinCode
                        flxInventory(row, Cols.flxInventory.ColumnExtInfo.BinId) = listInvBinExt(newIndex).lngBinId
                        ' The bin id passed here is the cell value read before the cell was
                        ' overwritten above.
                        UpdateBinQtyAssignList(row, strPartNumber, strBinCode, decQty, rowId)
                        If CBool(flxInventory(row, Cols.flxInventory.ColumnExtInfo.LotTraced)) And decQty <> decAvaiableQty Then
                            flxInventory(row, Cols.flxInventory.ColumnExtInfo.PickingStatus) = "Unassigned"
                        End If
                    Else
                        If PL_BinAllow Then
                            blnSetToManual = True
                        End If
                    End If
                Else
                    If PL_BinAllow Then
                        blnSetToManual = True
                    End If
                End If
            Else
                ' Case 4, several bins (comma-separated ids): the split can't be redone
                ' automatically, so any change in quantity needs the picker.
                If decQty <> CDec(flxInventory(row, Cols.flxInventory.ColumnExtInfo.QtyOrder)) Then
                    blnSetToManual = True
                End If
            End If
            ' The picker path leaves QtyOrder and PreviousLocation unchanged, so the next call
            ' still compares against the last confirmed values.
            If blnSetToManual Then
                OpenBinPicker(row)
            Else
                flxInventory(row, Cols.flxInventory.ColumnExtInfo.QtyOrder) = decQty
                flxInventory(row, Cols.flxInventory.ColumnExtInfo.PreviousLocation) = strLocName
            End If
        Catch ex As Exception
            ' Any error here also closes the form after it is shown.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try

    End Sub
End Class
End Namespace
