' Handles edits to cells in the original-items grid of the repacking form and keeps the form's
' totals in step. When an item number is entered, it looks the item up by part number or either
' barcode, fills the row from inventory and the selected location, and loads bin and serial data.
' Other columns are normalised and their linked totals recalculated. Every completed edit ends by
' adding a blank row to either grid when needed and summing both grids into weight and cost totals
' and variances, which are then passed to GoodToGo. Column indexes are hard-coded, and this method
' and CalcWeight rely on them matching.
Imports C1.Win.C1FlexGrid
Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.XtraBars
Imports C1.C1Excel
Imports Palladium.Entities
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.Common.Utils
Imports System.IO.IsolatedStorage
Imports System.Net.Mail
Imports MimeKit
Imports System.Web
Imports Palladium.DataAccess.Repository
Imports Palladium.DAL
Imports Palladium.ViewModels
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region " Variable Declaration "

#End Region
#Region " Grid Presentation "

#Region " Grid Events "

    '***************************************************************************************************************************************************************
    '*** GRID PRESENTATION *****************************************************************************************************************************************
    '***************************************************************************************************************************************************************

    '*** GRID - Original Items: After Edit *****************************************************************************************

    Friend Function FlxAfterEditOriginalIItems(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False) As Boolean

        ' The pending auto-search text is reset on every edit, so it only holds a value from the
        ' not-found path further down.
        strAutoSearch = ""
        ' This exit comes before the Try, so the Finally that adds rows and recalculates totals
        ' does not run while the form is closing.
        If Me.Tag = "Closing" Then
            Exit Function
        End If

#Region " Variable Declaration "
        Dim Sq As SqlCommand

        Dim decOnHand As Decimal

#End Region

        Try
            '*** Item Number
            If Col = 1 Then

                Dim strPartNumber As String = CType(flxOriginalIItems(Row, 1), String)
                ' The row is cleared before the lookup, so nothing from a previously chosen item
                ' survives an item change.
                flxOriginalIItems.Rows(Row).Clear(ClearFlags.Content)

                ' The row index is kept in a field and in column 15, and column 15 is what is
                ' passed to getAllBinItems to tie bin entries to this row.
                intOIRowId = Row
                flxOriginalIItems(Row, 15) = intOIRowId

                ' An emptied item cell leaves the row blank and refreshes the totals. The outer
                ' Finally also runs, so CalcWeight runs a second time.
                If Len(strPartNumber) = 0 Then
                    CalcWeight()
                    Exit Function
                End If

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim decUnitCostValue As Decimal = 0
                    Dim strItemNumber As String = ""
                    Dim Sq2 As New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInv.bitInvSerialType, tblInv.decMass, " & _
                                              "ISNULL(tblInvSerialTypes.bitDimensionExist,0), ISNULL(tblInvSerialTypes.bitMethod,0) " & _
                                              "FROM tblInv " & _
                                              "LEFT JOIN tblInvSerialTypes " & _
                                              "ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                              "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " & _
                                              "AND tblInv.intType = 1 " & _
                                              "AND tblInv.bitInactive = 0 " & _
                                              "AND tblInv.bitOtherCmp = 0", cn)
                    ' The same entered text is bound to both parameters, so a part number, a first
                    ' barcode or a second barcode all match. Only active type-1 items with
                    ' bitOtherCmp cleared are returned.
                    Sq2.Parameters.AddWithValue("@SQPart", strPartNumber)
                    Sq2.Parameters.AddWithValue("@SQBarCode", strPartNumber)
                    Using dr2 As SqlDataReader = Sq2.ExecuteReader(CommandBehavior.SingleRow)
                        If dr2.HasRows Then
                            dr2.Read()
                            strItemNumber = CStr(dr2.Item(0))
                            ' The cell is overwritten with the stored part number, so a scanned
                            ' barcode is replaced by the item number. Quantity defaults to 1.
                            flxOriginalIItems(Row, 1) = strItemNumber
                            flxOriginalIItems(Row, 4) = 1D
                            flxOriginalIItems(Row, 17) = 1D
                            flxOriginalIItems(Row, 2) = CStr(dr2.Item(1))
                            flxOriginalIItems(Row, 6) = dr2.Item(5)
                            ' The row is only marked serial/lot tracked ("Unassigned", column 11
                            ' true) when the item's serial flag and the serial type's method flag
                            ' are both set. Otherwise column 11 is false.
                            If CBool(dr2.Item(4)) And CBool(dr2.Item(7)) Then
                                flxOriginalIItems(Row, 10) = "Unassigned"
                                flxOriginalIItems(Row, 11) = CBool(dr2.Item(4))
                            Else
                                flxOriginalIItems(Row, 11) = False
                            End If
                            flxOriginalIItems(Row, 14) = CBool(dr2.Item(6))
                            ' This fallback unit cost is the last purchase price divided by the
                            ' buy-to-stock factor, to 4 places. For example, 12 / 5 gives 2.4.
                            decUnitCostValue = Math.Round(CDec(dr2.Item(2)) / CDec(dr2.Item(3)), 4)

                            dr2.Close()
                            ' The reader is closed first because FetchInvLocation is called while
                            ' the connection stays open. Column 18 keeps a copy of the location
                            ' found at lookup.
                            flxOriginalIItems(Row, 3) = FetchInvLocation(strItemNumber)
                            flxOriginalIItems(Row, 18) = flxOriginalIItems(Row, 3)
                        Else
                            dr2.Close()
                            ' When nothing matches, the row is cleared and the grid's cell-button
                            ' handler is called with the typed text in strAutoSearch. Exit
                            ' Function still runs both Finally blocks.
                            Beep()
                            flxOriginalIItems.Rows(Row).Clear(ClearFlags.Content)
                            flxOriginalIItems.Select(Row, 1, True)
                            '*** AutoSearch selection process ***
                            Dim e As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                            strAutoSearch = strPartNumber
                            flxOriginalIItems_CellButtonClick(Nothing, e)
                            Exit Function
                        End If
                    End Using
                    ' Serial data held for this row is dropped because it belonged to the previous
                    ' item.
                    flxOriginalIItems.Rows(Row).UserData = Nothing

                    '*** Location OnHand & Unit Cost ***
                    Sq = New SqlCommand("SELECT decValue,decOnHand FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    Sq.Parameters.AddWithValue("@SQPart", strItemNumber).SqlDbType = SqlDbType.NVarChar
                    Sq.Parameters.AddWithValue("@SQLoc", CType(flxOriginalIItems(Row, 3), String)).SqlDbType = SqlDbType.NVarChar
                    Using dr As SqlDataReader = Sq.ExecuteReader(CommandBehavior.SingleRow)
                        ' Read is not guarded. When no row exists for this part and location,
                        ' reading the item throws, and the outer handler shows the error and
                        ' clears the row.
                        dr.Read()
                        decOnHand = CDec(dr.Item(1))
                        '*** Calculate Unit Cost ***
                        If decOnHand <= 0 Then flxOriginalIItems(Row, 8) = decUnitCostValue Else flxOriginalIItems(Row, 8) = Math.Round(CDec(dr.Item(0)) / (decOnHand), 4)
                        dr.Close()
                    End Using

                    getAllBinItems(CType(flxOriginalIItems(Row, 1), String), CType(flxOriginalIItems(Row, 3), String), CType(flxOriginalIItems(Row, 15), Integer), True)
                    ' getAllBinItems can leave entries with an empty bin code, and these are
                    ' removed here.
                    listInvBinExtOIRowId.RemoveAll(Function(b) b.strBinCode = "")

                    CheckQuantityAvailable(Row, GridType.OriginalItem)

                    ' Total cost starts as the unit cost because quantity is 1. The shared total
                    ' step below recomputes it anyway.
                    flxOriginalIItems(Row, 9) = flxOriginalIItems(Row, 8)
                    If CBool(flxOriginalIItems(Row, 11)) Then RefreshSerialNumbersOriginalItems(Row)

                Catch ex As Exception
                    ' The error is rethrown to the outer handler. The inner Finally closes the
                    ' connection first.
                    Throw ex
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch ex As Exception
                    End Try
                End Try
            End If

            '*** Line Quantity ***

            If Col = 4 Then

                ' A zero quantity becomes 1, a negative one is made positive, and the value is
                ' rounded to 4 places. For example, -2.55555 becomes 2.5556.
                If CDec(flxOriginalIItems(Row, 4)) = 0 Then flxOriginalIItems(Row, 4) = 1D
                If CDec(flxOriginalIItems(Row, 4)) < 0 Then flxOriginalIItems(Row, 4) = CDec(flxOriginalIItems(Row, 4)) * -1
                flxOriginalIItems(Row, 4) = Math.Round(CDec(flxOriginalIItems(Row, 4)), 4)

                CheckQuantityAvailable(Row, GridType.OriginalItem)

                ' Serial/lot reconciliation is skipped when the caller sets blnCancelAssign.
                If Not blnCancelAssign And CBool(flxOriginalIItems(Row, 11)) Then

                    Dim clsSerial As clSerialNumbers = CType(flxOriginalIItems.Rows(Row).UserData, clSerialNumbers)
                    If clsSerial IsNot Nothing Then
                        Dim decSerialLotQty As Decimal = 0
                        ' The serial collection is zero-based, hence intCount - 1. The sum of its
                        ' quantities is compared with the new line quantity.
                        For intCount As Integer = 1 To clsSerial.Count
                            decSerialLotQty += clsSerial.Item(intCount - 1).Quantity
                        Next

                        ' A warning is shown only when serials exist, their total differs and the
                        ' call is not from serial/lot entry. Either way, the serial numbers are
                        ' then refreshed.
                        If Not blnSerialLot And decSerialLotQty > 0 And CDec(flxOriginalIItems(Row, Col)) <> decSerialLotQty Then
                            If CDec(flxOriginalIItems(Row, Col)) > decSerialLotQty Then
                                MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbNewLine & vbNewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ElseIf CDec(flxOriginalIItems(Row, Col)) < decSerialLotQty Then
                                MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbNewLine & vbNewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                            RefreshSerialNumbersOriginalItems(Row)
                        End If

                    Else
                        ' Tracked rows without serial data go straight to serial entry.
                        RefreshSerialNumbersOriginalItems(Row)
                    End If

                End If

            End If

            '*** Unit Weight ***

            If Col = 6 Then
                If CDec(flxOriginalIItems(Row, 6)) < 0 Then flxOriginalIItems(Row, 6) = CDec(flxOriginalIItems(Row, 6)) * -1
            End If

            '*** Total Weight ***

            If Col = 7 Then
                If CDec(flxOriginalIItems(Row, 7)) < 0 Then flxOriginalIItems(Row, 7) = CDec(flxOriginalIItems(Row, 7)) * -1
                Try
                    ' Quantity is derived from total weight divided by unit weight: 10 / 2.5 gives
                    ' 4. A zero unit weight throws, and the row is reset to quantity 1 with zero
                    ' weights.
                    flxOriginalIItems(Row, 4) = Math.Round(CDec(flxOriginalIItems(Row, 7)) / CDec(flxOriginalIItems(Row, 6)), 4)
                Catch ex As Exception
                    flxOriginalIItems(Row, 4) = 1D
                    flxOriginalIItems(Row, 6) = 0D
                    flxOriginalIItems(Row, 7) = 0D
                End Try
            End If

            '*** Unit Cost ***

            If Col = 8 Then
                If CDec(flxOriginalIItems(Row, 8)) < 0 Then flxOriginalIItems(Row, 8) = CDec(flxOriginalIItems(Row, 8)) * -1
                If chkUnitCost.Checked Then
                    UnitCostChange()
                End If
            End If

            '*** Total Cost ***

            If Col = 9 Then
                If CDec(flxOriginalIItems(Row, 9)) < 0 Then flxOriginalIItems(Row, 9) = CDec(flxOriginalIItems(Row, 9)) * -1
                ' Editing total cost back-derives unit cost to 2 places: 100 over quantity 3 gives
                ' 33.33. The total of 100 is kept because it is the edited cell.
                flxOriginalIItems(Row, 8) = Math.Round(CDec(flxOriginalIItems(Row, 9)) / CDec(flxOriginalIItems(Row, 4)), 2)
            End If

            ' The edited total is not overwritten. For any other column, both totals are rebuilt
            ' as quantity times unit value, rounded to 2 places.
            If Col <> 7 Then
                flxOriginalIItems(Row, 7) = Math.Round(CDec(flxOriginalIItems(Row, 4)) * CDec(flxOriginalIItems(Row, 6)), 2)
            End If
            If Col <> 9 Then
                flxOriginalIItems(Row, 9) = Math.Round(CDec(flxOriginalIItems(Row, 4)) * CDec(flxOriginalIItems(Row, 8)), 2)
            End If

            '**********************************
            '*** Bin Selection (Spin button) ***
            If Col = 3 Then
                ' A location change reloads the bins for the new location and rechecks
                ' availability after the totals have been set.
                getAllBinItems(CType(flxOriginalIItems(Row, 1), String), CType(flxOriginalIItems(Row, 3), String), CType(flxOriginalIItems(Row, 15), Integer), True)
                CheckQuantityAvailable(Row, GridType.OriginalItem)
            End If

        Catch ex As Exception
            ' Any failure clears the row and moves the cursor to the quantity cell. The Finally
            ' still refreshes rows and totals.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            flxOriginalIItems.Rows(Row).Clear(ClearFlags.Content)
            flxOriginalIItems.Select(Row, 4, True)
        Finally
            ValidateGridAddNewIfNeeded()
            CalcWeight()
        End Try

    End Function

#End Region

#Region " Grid Methods "
    ''' <summary>
    ''' The flag is true when any data row lacks an item or quantity. A new row is appended only
    ''' when every row is complete, so at most one blank row exists. The two grids are checked
    ''' independently.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        Dim blnAddRowLimitReached As Boolean = False

        'Original grid
        For intCount As Integer = 1 To flxOriginalIItems.Rows.Count - 1
            If Len(CStr(flxOriginalIItems(intCount, 1))) = 0 Or Len(CStr(flxOriginalIItems(intCount, 4))) = 0 Then
                blnAddRowLimitReached = True
            End If
        Next
        ' ShowCell scrolls the new row into view.
        If Not blnAddRowLimitReached Then flxOriginalIItems.Rows.Count += 1 : flxOriginalIItems.ShowCell(flxOriginalIItems.Rows.Count - 1, 1)

        'ReP grid
        blnAddRowLimitReached = False
        For intCount As Integer = 1 To flxRepackagedItems.Rows.Count - 1
            If Len(CStr(flxRepackagedItems(intCount, 1))) = 0 Or Len(CStr(flxRepackagedItems(intCount, 4))) = 0 Then
                blnAddRowLimitReached = True
            End If
        Next
        If Not blnAddRowLimitReached Then flxRepackagedItems.Rows.Count += 1 : flxRepackagedItems.ShowCell(flxRepackagedItems.Rows.Count - 1, 1)

    End Sub
    ''' <summary>
    ''' Sums the total-weight column (7) and total-cost column (9) of both grids. Repackaged values
    ''' are shown in red when they differ from the originals.
    ''' </summary>
    Private Sub CalcWeight()
        Dim decOriginalWeight As Decimal = 0
        Dim decRepackagedWeight As Decimal = 0
        Dim decOriginalCost As Decimal = 0
        Dim decRepackagedCost As Decimal = 0

        For intRow As Integer = 1 To flxOriginalIItems.Rows.Count - 1
            decOriginalWeight += CDec(flxOriginalIItems(intRow, 7))
            decOriginalCost += CDec(flxOriginalIItems(intRow, 9))
        Next

        For intRow As Integer = 1 To flxRepackagedItems.Rows.Count - 1
            decRepackagedWeight += CDec(flxRepackagedItems(intRow, 7))
            decRepackagedCost += CDec(flxRepackagedItems(intRow, 9))
        Next

        nudOriginalWeight.Value = decOriginalWeight
        nudRepackagedWeight.Value = decRepackagedWeight
        nudOriginalCost.Value = decOriginalCost
        nudRepackagedCost.Value = decRepackagedCost

        If nudOriginalWeight.Value <> nudRepackagedWeight.Value Then
            nudRepackagedWeight.ForeColor = Color.Red
        Else
            nudRepackagedWeight.ForeColor = nudOriginalWeight.ForeColor
        End If
        If nudOriginalCost.Value <> nudRepackagedCost.Value Then
            nudRepackagedCost.ForeColor = Color.Red
        Else
            nudRepackagedCost.ForeColor = nudOriginalCost.ForeColor
        End If

        ' Variance is original minus repackaged. For example, 50 kg in and 48 kg out gives 2, and
        ' its label turns red whenever the variance is not zero.
        nudWeightVariance.Value = nudOriginalWeight.Value - nudRepackagedWeight.Value
        nudCostVariance.Value = nudOriginalCost.Value - nudRepackagedCost.Value

        If nudWeightVariance.Value <> 0 Then
            lblWeightVariance.ForeColor = Color.Red
        Else
            lblWeightVariance.ForeColor = lblTotalWeight.ForeColor
        End If
        If nudCostVariance.Value <> 0 Then
            lblCostVariance.ForeColor = Color.Red
        Else
            lblCostVariance.ForeColor = lblTotalCost.ForeColor
        End If

        ' GoodToGo runs after every recalculation, using the variances just set.
        GoodToGo()
    End Sub

#End Region
#End Region

End Class
End Namespace
