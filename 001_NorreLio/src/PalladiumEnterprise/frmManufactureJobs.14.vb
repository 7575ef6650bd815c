' Recalculates a manufacture job's component grids after a cell edit, dispatching on the edited
' column: the inventory grid (flxInventory) and the recovery-cost grid (flxOverheads). For
' inventory rows, a location or quantity change sets the total quantity (column 8), the value
' (column 10) and the unit value (column 11), then checks stock availability according to
' SOUnavailableOnHand. On a reversal (blnReversal), totals are capped at the originally
' manufactured amount and serial/lot assignments are reconciled instead. Each database step opens
' the shared connection only if it is not already open and closes it in its own Finally.
' CalcSummaryTotals is called after the row values change.
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Settings.mSysFunctions

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits Form

#Region "Flex Edit Events"

    ''' <summary>
    ''' Returns True when the edit is accepted, and False when the row was removed or an error was
    ''' reported. The optional flags skip parts of the reversal handling: blnSerialLot skips the
    ''' serial/lot mismatch warning, blnIgnoreRule applies the reversal cap without raising an
    ''' error, and blnIgnoreAssign skips serial/lot reconciliation for column 8 edits.
    ''' </summary>
    Friend Function FlxAfterEdit_Inventory(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnSerialLot As Boolean = False, Optional ByVal blnIgnoreRule As Boolean = False, Optional ByVal blnIgnoreAssign As Boolean = False) As Boolean
        Try
            If Col = 3 Then
                ' Column 3 text is cut to its first 500 characters. Shorter values are left
                ' unchanged.
                If Len(CStr(flxInventory(Row, Col))) > 500 Then
                    flxInventory(Row, Col) = Mid(flxInventory(Row, Col), 1, 500)
                End If
            End If
            If Col = 4 Then
                Dim decWashValue As Decimal = 0
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The item is matched by part number or by either barcode at the row's
                    ' location (column 4). Only intType = 1 items match. If several rows match,
                    ' the last one read sets the value; if none match, the unit value stays 0.
                    Dim cmd As New SqlClient.SqlCommand("SELECT tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInvExt.decValue, tblInvExt.decOnHand FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInvExt.strLocName = @SQLocName WHERE (tblInv.strPartNumber = @SQPartNum OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND tblInv.intType = 1", cn)
                    cmd.Parameters.AddWithValue("@SQPartNum", CStr(flxInventory(Row, 2)))
                    cmd.Parameters.AddWithValue("@SQBarCode", CStr(flxInventory(Row, 2)))
                    cmd.Parameters.AddWithValue("@SQLocName", CStr(flxInventory(Row, 4)))
                    Using dR As SqlClient.SqlDataReader = cmd.ExecuteReader
                        Do While dR.Read
                            If CDec(dR.Item(3)) = 0 Then
                                ' With nothing on hand at the location, the unit value comes from
                                ' the last purchase price divided by decBuyToStock. For example,
                                ' 12.00 / 4 gives 3.0000.
                                decWashValue = Math.Round(CDec(dR.Item(0)) / CDec(dR.Item(1)), 4)
                            Else
                                ' Otherwise the unit value is the location's stock value divided
                                ' by its on-hand quantity. For example, 250 / 80 gives 3.1250,
                                ' rounded to 4 places.
                                decWashValue = Math.Round(CDec(dR.Item(2)) / CDec(dR.Item(3)), 4)
                            End If
                        Loop
                        dR.Close()
                    End Using
                Catch ex As Exception
                    ' A failed lookup is reported, but processing continues with a unit value of
                    ' 0.
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
                ' The total quantity is the per-unit quantity in column 6 multiplied by
                ' FetchQtyToBuild for this row. For example, 2 × 5 gives 10.
                flxInventory(Row, 8) = CDec(flxInventory(Row, 6) * FetchQtyToBuild(flxInventory, Row))
                ' Column 10 holds the value rounded to 2 decimals, while column 11 keeps the
                ' 4-decimal unit value used by later quantity edits.
                flxInventory(Row, 10) = Math.Round(CDec(flxInventory(Row, 6) * decWashValue), 2)
                flxInventory(Row, 11) = decWashValue
                ' Totals are recalculated before the availability check, which may then remove the
                ' row.
                CalcSummaryTotals()
                ' A policy value of zero, or a reversal, skips the stock availability check.
                If Not blnReversal AndAlso Me.SOUnavailableOnHand <> 0 Then
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim decAvail As Decimal = 0
                        Try
                            Dim cmd As New SqlClient.SqlCommand("SELECT decAvail FROM tblInvExt WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", cn)
                            cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxInventory(Row, 2)))
                            cmd.Parameters.AddWithValue("@SQstrLocName", CStr(flxInventory(Row, 4)))
                            ' Any failure, including a null decAvail that CDec cannot convert,
                            ' counts as 0 available.
                            decAvail = CDec(cmd.ExecuteScalar)
                        Catch
                            decAvail = 0
                        End Try
                        ' The check fails when the required total exceeds the available stock. For
                        ' example, 7 available and 10 required gives -3, which fails.
                        If decAvail - CDec(flxInventory(Row, 8)) < 0 Then
                            If Me.SOUnavailableOnHand = PL_SOUnavailable.Prompt_but_Allow Then
                                ' Answering Yes keeps the row as entered. Answering No removes the
                                ' row and returns False.
                                If MessageBox.Show("There is No Stock Available for Item (" & CStr(flxInventory(Row, 2)) & ")." & Environment.NewLine & "Available Stock: " & decAvail.ToString & Environment.NewLine & Environment.NewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                    Me.flxInventory.Rows.Remove(Row)
                                    Return False
                                End If
                            ElseIf Me.SOUnavailableOnHand = PL_SOUnavailable.Dont_Allow Then
                                ' The part number is read before the row is removed so it can
                                ' appear in the message. The exception is caught just below,
                                ' shown, and the function returns False.
                                Dim strPartNumber As String = flxInventory(Row, 2)
                                Me.flxInventory.Rows.Remove(Row)
                                Throw New InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Job." & Environment.NewLine & "Item (" & strPartNumber & ")")
                            End If
                        End If
                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        Return False
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                End If
            End If
            If Col = 6 Then
                ' A negative per-unit quantity is made positive (-3 becomes 3), and zero becomes
                ' 1, so the row always has a positive quantity.
                If flxInventory(Row, Col) < 0D Then
                    flxInventory(Row, Col) = flxInventory(Row, Col) * -1D
                ElseIf flxInventory(Row, Col) = 0D Then
                    flxInventory(Row, Col) = 1D
                End If
                flxInventory(Row, 8) = CDec(flxInventory(Row, Col) * FetchQtyToBuild(flxInventory, Row))
                ' Unlike the location edit, the value here is computed from the column 8 total and
                ' the stored column 11 unit value.
                flxInventory(Row, 10) = Math.Round(CDec(flxInventory(Row, 8) * flxInventory(Row, 11)), 2)
                ' A reversal may not exceed the quantity originally manufactured, held in column
                ' 14. Columns 6, 8 and 10 are reset to match that amount before the error. With
                ' blnIgnoreRule set, the cap is applied silently.
                If blnReversal Then
                    Dim decCurrentValue As Decimal = CDec(flxInventory(Row, 8))
                    Dim decOriginalValue As Decimal = CDec(flxInventory(Row, 14))
                    If decCurrentValue > decOriginalValue Then
                        ' The per-unit quantity is scaled back to match the original total. For
                        ' example, if the original is 10, FetchQtyToBuild gives 5 and 3 was
                        ' entered, the total would be 15. Since 15 exceeds 10, column 6 becomes 2
                        ' and column 8 becomes 10.
                        flxInventory(Row, Col) = decOriginalValue / CDec(FetchQtyToBuild(flxInventory, Row))
                        flxInventory(Row, 8) = decOriginalValue
                        flxInventory(Row, 10) = Math.Round(decOriginalValue * flxInventory(Row, 11), 2)
                        If Not blnIgnoreRule Then
                            ' Totals are refreshed before throwing so they show the capped row.
                            ' The exception is reported by the outer handler, and the function
                            ' returns False.
                            CalcSummaryTotals()
                            Throw New InvalidUserOperationException(String.Format("Components - Inventory ({2}): The Manufacture Quantity ({0}) to Reverse can't be greater than the actual Manufactured Quantity ({1}).", decCurrentValue, decOriginalValue, CStr(flxInventory(Row, 2))))
                        End If
                    End If
                ElseIf Me.SOUnavailableOnHand <> 0 Then
                    ' This runs for normal jobs only, and the availability check is the same as
                    ' the location edit's.
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim decAvail As Decimal = 0
                        Try
                            Dim cmd As New SqlClient.SqlCommand("SELECT decAvail FROM tblInvExt WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", cn)
                            cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxInventory(Row, 2)))
                            cmd.Parameters.AddWithValue("@SQstrLocName", CStr(flxInventory(Row, 4)))
                            decAvail = CDec(cmd.ExecuteScalar)
                        Catch
                            decAvail = 0
                        End Try
                        If decAvail - CDec(flxInventory(Row, 8)) < 0 Then
                            If Me.SOUnavailableOnHand = PL_SOUnavailable.Prompt_but_Allow Then
                                If MessageBox.Show("There is No Stock Available for Item (" & CStr(flxInventory(Row, 2)) & ")." & Environment.NewLine & "Available Stock: " & decAvail.ToString & Environment.NewLine & Environment.NewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                    Me.flxInventory.Rows.Remove(Row)
                                    Return False
                                End If
                            ElseIf Me.SOUnavailableOnHand = PL_SOUnavailable.Dont_Allow Then
                                Dim strPartNumber As String = flxInventory(Row, 2)
                                Me.flxInventory.Rows.Remove(Row)
                                Throw New InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Job." & Environment.NewLine & "Item (" & strPartNumber & ")")
                            End If
                        End If
                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        Return False
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                End If
                ' Column 13 marks a serial/lot tracked row, and the row's UserData holds its
                ' clSerialNumbers list. The quantities in that list are summed and compared with
                ' the new column 8 total.
                If blnReversal And CBool(flxInventory(Row, 13)) Then
                    Dim items As clSerialNumbers = flxInventory.Rows(Row).UserData
                    If items IsNot Nothing Then
                        Dim decTotalQtyFromSerials As Decimal = 0
                        Dim intCount As Integer = items.Count
                        For i As Integer = 1 To intCount
                            decTotalQtyFromSerials += items.Item(i - 1).Quantity
                        Next
                        ' A warning appears only when some serial/lot quantity exists and it
                        ' differs from the total. Its wording says whether numbers must be added
                        ' or removed before the list is refreshed. For example, a total of 12
                        ' against serials summing to 10 gives the "increased" message.
                        If Not blnSerialLot And decTotalQtyFromSerials > 0 And CDec(flxInventory(Row, 8)) <> decTotalQtyFromSerials Then
                            If CDec(flxInventory(Row, 8)) > decTotalQtyFromSerials Then
                                MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & Environment.NewLine & Environment.NewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ElseIf CDec(flxInventory(Row, 8)) < decTotalQtyFromSerials Then
                                MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & Environment.NewLine & Environment.NewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                            RefreshSerialNumbers_Inventory(Row)
                        End If
                    Else
                        ' A row with no serial/lot list yet is refreshed directly.
                        RefreshSerialNumbers_Inventory(Row)
                    End If
                End If
                CalcSummaryTotals()
            End If
            ' A direct edit of the total quantity is processed only for reversals. Normal jobs
            ' just return True.
            If Col = 8 Then
                If blnReversal Then
                    ' The value is recomputed from the typed total before the cap is checked.
                    ' Unlike the column 6 path, the per-unit quantity in column 6 is not adjusted.
                    flxInventory(Row, 10) = Math.Round(CDec(flxInventory(Row, 8) * flxInventory(Row, 11)), 2)
                    Dim decCurrentValue As Decimal = CDec(flxInventory(Row, Col))
                    Dim decOriginalValue As Decimal = CDec(flxInventory(Row, 14))
                    If decCurrentValue > decOriginalValue Then
                        flxInventory(Row, Col) = decOriginalValue
                        flxInventory(Row, 10) = Math.Round(decOriginalValue * flxInventory(Row, 11), 2)
                        If Not blnIgnoreRule Then
                            ' No summary recalculation happens before this throw. The outer
                            ' handler reports it, and the function returns False.
                            Throw New InvalidUserOperationException(String.Format("Components - Inventory ({2}): The Manufacture Quantity ({0}) to Reverse can't be greater than the actual Manufactured Quantity ({1}).", decCurrentValue, decOriginalValue, CStr(flxInventory(Row, 2))))
                        End If
                    End If
                    ' This uses the same serial/lot reconciliation as the column 6 path, compared
                    ' against the column 8 value, and is skipped when blnIgnoreAssign is set.
                    If CBool(flxInventory(Row, 13)) And Not blnIgnoreAssign Then
                        Dim items As clSerialNumbers = flxInventory.Rows(Row).UserData
                        If items IsNot Nothing Then
                            Dim decTotalQtyFromSerials As Decimal = 0
                            Dim intCount As Integer = items.Count
                            For i As Integer = 1 To intCount
                                decTotalQtyFromSerials += items.Item(i - 1).Quantity
                            Next
                            If Not blnSerialLot And decTotalQtyFromSerials > 0 And CDec(flxInventory(Row, Col)) <> decTotalQtyFromSerials Then
                                If CDec(flxInventory(Row, Col)) > decTotalQtyFromSerials Then
                                    MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & Environment.NewLine & Environment.NewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ElseIf CDec(flxInventory(Row, Col)) < decTotalQtyFromSerials Then
                                    MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & Environment.NewLine & Environment.NewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                                RefreshSerialNumbers_Inventory(Row)
                            End If
                        Else
                            RefreshSerialNumbers_Inventory(Row)
                        End If
                    End If
                End If
            End If
            ' Edits to other columns, and edits that pass every check, reach this line and return
            ' True.
            Return True
        Catch ex As Exception
            ' After the error is reported, the function ends without a Return, so it yields the
            ' default False.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Function

    ''' <summary>
    ''' For a recovery-cost row, an amount edit in column 5 becomes a column 8 total scaled by
    ''' FetchQtyToBuild. On a reversal, that total is capped at the original value in column 10, and
    ''' with blnIgnoreRule set the cap is applied without an error.
    ''' </summary>
    Friend Function FlxAfterEdit_Overhead(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnIgnoreRule As Boolean = False) As Boolean
        Try
            If Col = 5 Then
                ' A negative amount is made positive. Unlike inventory quantities, zero is left as
                ' it is.
                If flxOverheads(Row, Col) < 0D Then
                    flxOverheads(Row, Col) = flxOverheads(Row, Col) * -1D
                End If
                ' The total is the column 5 amount times FetchQtyToBuild. For example, 15.50 × 4
                ' gives 62.00.
                flxOverheads(Row, 8) = CDec(flxOverheads(Row, Col) * FetchQtyToBuild(flxOverheads, Row))
                If blnReversal Then
                    Dim decCurrentValue As Decimal = CDec(flxOverheads(Row, 8))
                    Dim decOriginalValue As Decimal = CDec(flxOverheads(Row, 10))
                    If decCurrentValue > decOriginalValue Then
                        ' When the cap is exceeded, column 5 is restored from the amount stored in
                        ' column 9, and column 8 is set to the original total from column 10.
                        flxOverheads(Row, 5) = CDec(flxOverheads(Row, 9))
                        flxOverheads(Row, 8) = decOriginalValue
                        If Not blnIgnoreRule Then
                            CalcSummaryTotals()
                            ' Both values are shown rounded to 2 decimals, and the row is
                            ' identified by GetAccountNumber applied to column 2. The exception
                            ' goes to the handler below, and the function returns False.
                            Throw New InvalidUserOperationException(String.Format("Components - Recovery Costs ({2}): The Manufacture Value ({0}) to Reverse can't be greater than the actual Manufactured Value ({1}).", Math.Round(decCurrentValue, 2).ToString, Math.Round(decOriginalValue, 2).ToString, GetAccountNumber(flxOverheads(Row, 2))))
                        End If
                    End If
                End If
                ' Totals are recalculated after every amount edit, including the capped reversal
                ' case when blnIgnoreRule is set.
                CalcSummaryTotals()
            End If
            Return True
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Function

#End Region

End Class
End Namespace
