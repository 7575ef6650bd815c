' Appends a row to the serial or lot number grid when one is needed and fills it with default
' values. Unless a new row is forced, it first scans the existing rows and adds nothing while any
' row is still incomplete. The defaults come either from form-level fields or from the first data
' row. It then decides from the transaction type, affected module, credit flags and generate total
' whether an automatically created lot number goes into the new row. Errors are shown through
' ErrorDialog rather than rethrown.
Imports NorreLio.PalladiumEnterprise.frmSerialNumbers
Imports RennoLia.clPOMaster
Imports RennoLia.clGoodsReceipt
Imports Palladium.DAL.clHR
Imports Palladium.DAL.clOffice

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '
    '   File: frmSerialNumbers.vb
    '   Purpose: Serial Number / Lot number form
    '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

#Region "Methods"

    ''' <summary>
    ''' blnForceNewRow skips the completeness scan; blnGridBlank and blnForceNewRow both select
    ''' form-level defaults instead of copying row 1.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded(Optional blnGridBlank As Boolean = False, Optional blnForceNewRow As Boolean = False)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '
        '   Function: ValidateGridAddNewIfNeeded
        '   Purpose: Add new row.
        '
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim intRow As Integer
        Dim blnAssignLotNoAllowed As Boolean

        If blnDPSingleSN Then Exit Sub 'If DP batch & lot tracking then row won't be added

        Try
            If blnForceNewRow = False Then
                ' Only one unfinished row may exist: any data row with an empty number in column 3
                ' or a zero quantity in column 4 ends the call with no row added, e.g. quantities
                ' 5 and 0 stop at the second row.
                For intRow = 1 To flxSerialNumbers.Rows.Count - 1
                    If Len(CStr(flxSerialNumbers(intRow, 3))) = 0 Or CDec(flxSerialNumbers(intRow, 4)) = 0 Then
                        Exit Sub
                    End If
                Next
            End If

            ' Raising Rows.Count appends the row, and every write below targets Rows.Count - 1,
            ' the new last row.
            flxSerialNumbers.Rows.Count += 1
            ' Blank or forced rows start at zero quantity with strLocation and strUnit; otherwise
            ' location and unit copy from row 1 and the quantity starts at decUnassigned.
            If blnGridBlank Or blnForceNewRow Then
                flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 1) = strLocation
                flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxSerialNumbers.Item(1, 2))
                flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxSerialNumbers.Item(1, 17))
                flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 4) = 0D
                flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 5) = strUnit
            Else
                flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxSerialNumbers.Item(1, 1))
                flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 4) = decUnassigned
                flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 5) = CStr(flxSerialNumbers.Item(1, 5))
            End If
            flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 3) = ""

            ' Only lot entries (intType 1) with expiry enabled get a default expiry derived from
            ' the transaction date and intExpireDays; all other rows default to the current time.
            If blnExpiryDate Then
                If intType = 1 Then
                    flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtTransactionDate, intExpireDays)
                Else
                    flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                End If
            Else
                flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
            End If

            flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 8) = ""
            flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 9) = 0D
            flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 10) = Date.Now

            flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 12) = intType
            flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 13) = intLineNo

            'Enable Assign Lot No for specific module transaction
            blnAssignLotNoAllowed = True
            ' These transaction types, a sales invoice with blnMethod set and no credit selected,
            ' and a purchase invoice with credit selected all disable automatic number assignment.
            If TransactionType = TranType.InventoryAdjOut Or _
                        TransactionType = TranType.InvAssemblyComponents _
                        Or TransactionType = TranType.InvRepackOriginal Or _
                        TransactionType = TranType.InvManufactureComponents _
                        Or TransactionType = TranType.InvTransferOut Then
                blnAssignLotNoAllowed = False
            ElseIf TransactionType = TranType.SalesInvoice And blnMethod = True _
                            And blnCreditBtnSelected = False Then
                blnAssignLotNoAllowed = False
            ElseIf TransactionType = TranType.PurchaseInvoice And _
                            blnCreditBtnSelected = True Then
                blnAssignLotNoAllowed = False
            End If

            'Lot transaction && module selected is Purchase /Goods receipt/ Purcahse Credit given.
            If intType = 1 Then
                If Not String.IsNullOrWhiteSpace(strAffectedModule) Then
                    ' For modules 4, 8 and 7, picking from existing lots disables assignment, but
                    ' blnAutoAssign is checked afterwards and can re-enable it, because a positive
                    ' unassigned quantity then sets it back to True.
                    If (strAffectedModule = 4 Or strAffectedModule = 8 _
                                       Or strAffectedModule = 7) Then
                        If blnSelectedFromExistingLotNumbers = True Then
                            blnAssignLotNoAllowed = False
                        End If
                        If blnAutoAssign = True Then
                            If nudUnassigned.Value <= 0 Then
                                blnAssignLotNoAllowed = False
                            ElseIf nudUnassigned.Value > 0 Then
                                blnAssignLotNoAllowed = True
                            End If
                        End If
                    End If
                End If
                ' A credit note from an invoice disables assignment for lots after all of the
                ' checks above.
                If blnCreditNoteFromInvoice = True Then blnAssignLotNoAllowed = False
            End If

            Dim TotAssignQty = 0D
            'Unassigned quantity should not be negative
            For intLoop As Integer = 1 To flxSerialNumbers.Rows.Count - 1
                TotAssignQty += CDec(flxSerialNumbers.Item(intLoop, 4))
            Next
            If nudGenerate.Value = TotAssignQty Then
                blnAssignLotNoAllowed = False
            End If

            If blnAssignLotNoAllowed = True Then
                If nudUnassigned.Value > 0 Then
                    ' The generator receives intFormat, intNextLotNumber and the numbers already
                    ' created in the grid, and column 19 is set to True for the row that receives
                    ' the generated number.
                    If IsAutoCreateLotNo Then
                        flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 3) =
                            clInvLotNumber.AutoCreateLotNUmber(intFormat, intNextLotNumber, GetCreatedLotNumbers())
                        flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 19) = True
                    End If
                End If
            End If
            ' Scrolls the grid so that the new row is visible.
            flxSerialNumbers.ShowCell(flxSerialNumbers.Rows.Count - 1, 0)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
