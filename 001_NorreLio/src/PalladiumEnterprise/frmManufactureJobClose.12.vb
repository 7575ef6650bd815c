' Checks and prepares the bill-of-materials grid flxBOM when a manufacture job is closed.
' CheckBinQtyandRowIds compares each grid line's manufacture quantity with the bin issue
' quantities recorded for it in listInvBinExtRowId. UpdateSerialNumbersIfRequired renumbers the
' auto-created lot numbers kept in each line's UserData so they continue from the next stored lot
' number or from an earlier line of the same item. Both walk grid rows from 1 upward and read
' cells through the FlxGridCols indices, and the lot lookups run on a SqlTransaction supplied by
' the caller.
Imports Palladium.DAL
Imports System.Data
Imports C1.C1Excel
Imports Palladium.Common.Components
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"

#End Region

    ''' <summary>
    ''' Column indices into flxBOM; every cell read is flxBOM(row, FlxGridCols.X), so these numbers
    ''' must match the grid's column layout exactly.
    ''' </summary>
    Public Enum FlxGridCols
        Col0 = 0
        Number = 1
        Description = 2
        Location = 3
        Unit = 4
        ToManufacture = 5
        ManufactureQty = 6
        BinCode = 7
        UnitCost = 8
        ManufactureValue = 9
        SerialLot = 10
        InventorySerialNumber = 11
        LastReceivedCost = 12
        ActualCost = 13
        StandardCost = 14
        CloseJobStandardCost = 15
        SerialDimensionFlag = 16
        RowId = 17
        BinId = 18
        OldQty = 19
        OldLocation = 20
        Bin = 21
        Rework = 22
        RemainManQty = 23
    End Enum

    ''' <summary>
    ''' Returns True only when every grid row's ManufactureQty equals the summed decIssueQty of the
    ''' listInvBinExtRowId entries whose intRowId matches that row's RowId; it stops at the first
    ''' mismatch. A grid with no data rows returns True.
    ''' </summary>
    Private Function CheckBinQtyandRowIds() As Boolean
        Try
            For i As Integer = 1 To flxBOM.Rows.Count - 1
                ' A row with no matching entries sums to 0. Example: RowId 5 with entries of 4 and
                ' 6 gives 10, which passes against a ManufactureQty of 10.
                Dim CalIssuedQty = listInvBinExtRowId.Where(Function(s) s.intRowId = CInt(flxBOM(i, FlxGridCols.RowId))).Sum(Function(c) c.decIssueQty)
                If CDec(CalIssuedQty) <> CDec(flxBOM(i, FlxGridCols.ManufactureQty)) Then
                    ' With only the 4 entry present, the message reads "Issued Qty (4) is not
                    ' equal to Manufacture Qty (10) on line item 5".
                    MessageBox.Show("Issued Qty (" & CStr(CalIssuedQty) & ") is not equal to Manufacture Qty (" & CStr(flxBOM(i, FlxGridCols.ManufactureQty)) & ") on line item " & CStr(flxBOM(i, FlxGridCols.RowId)) & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ' Any failure, such as a non-numeric cell breaking CInt or CDec, is shown to the user
            ' and treated as a failed check rather than thrown.
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only rows flagged InventorySerialNumber with SerialLot "Assigned", whose first list item has
    ''' SerialLotType 1 and whose lot settings have bitAutoCreateLotNumber set, are renumbered. Rows
    ''' are handled in ascending order, and later rows read the already rewritten numbers of earlier
    ''' rows of the same item, so the order matters.
    ''' </summary>
    Private Sub UpdateSerialNumbersIfRequired(ByVal trans As SqlTransaction)
        For i As Integer = 1 To flxBOM.Rows.Count - 1
            If flxBOM(i, FlxGridCols.InventorySerialNumber) = True Then
                If CStr(flxBOM(i, FlxGridCols.SerialLot)) = "Assigned" Then
                    ' The first data row has no earlier line to follow, so it is compared only
                    ' with the stored next lot number.
                    If i = 1 Then
                        Dim lstAssignedSerialNumber_ As clSerialNumbers = Me.flxBOM.Rows(i).UserData
                        If lstAssignedSerialNumber_.Item(0).SerialLotType = 1 Then
                            Dim dtTempLotNumberDtls As DataTable = clInvLotNumber.GetLatestNextLotNumber(lstAssignedSerialNumber_.Item(lstAssignedSerialNumber_.Count - 1).InvSerialType, trans, CStr(flxBOM(i, FlxGridCols.Number)))
                            If dtTempLotNumberDtls.Rows(0)("bitAutoCreateLotNumber") = True Then
                                Dim changeLotNumber As Integer
                                changeLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstAssignedSerialNumber_.Item(0).SerialNumber, dtTempLotNumberDtls.Rows(0)("intFormat"))
                                ' Renumbering happens only when the stored next number is greater
                                ' than the first assigned number part. Example: next 12 and first
                                ' assigned 10 give a rewrite, while next 10 or lower leaves the
                                ' list as it is.
                                If Not (dtTempLotNumberDtls.Rows(0)("intNextLotNumber") <= changeLotNumber) Then
                                    ' Each item after the first takes the number part of the item
                                    ' just rewritten plus one, so the list becomes consecutive.
                                    ' Example: a next number of 12 and three items give 12, 13 and
                                    ' 14.
                                    For s As Integer = 0 To lstAssignedSerialNumber_.Count - 1
                                        Dim changeTempLotNUmberPart As Integer
                                        If s = 0 Then
                                            changeTempLotNUmberPart = dtTempLotNumberDtls.Rows(0)("intNextLotNumber")
                                        Else
                                            changeTempLotNUmberPart = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstAssignedSerialNumber_.Item(s - 1).SerialNumber, dtTempLotNumberDtls.Rows(0)("intFormat"))
                                            changeTempLotNUmberPart += 1
                                        End If
                                        lstAssignedSerialNumber_.Item(s).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dtTempLotNumberDtls.Rows(0)("intFormat"), changeTempLotNUmberPart, Nothing)
                                    Next
                                End If
                            End If
                        End If
                    End If
                    ' Later rows first check whether an earlier row carries the same item number,
                    ' so their lots continue after that row's last lot.
                    If i > 1 Then
                        Dim tempStr_ As String = CStr(flxBOM(i, FlxGridCols.Number))
                        Dim previousLotNumber_ As Integer = 0
                        ' When several earlier rows match, the loop overwrites previousLotNumber_
                        ' each time, so the last matching row's final lot wins.
                        For j As Integer = 1 To i - 1
                            If tempStr_ = flxBOM(j, FlxGridCols.Number) Then
                                If CStr(flxBOM(j, FlxGridCols.SerialLot)) = "Assigned" Then
                                    Dim lstAssignedSerialNumber_ As clSerialNumbers = Me.flxBOM.Rows(j).UserData
                                    If lstAssignedSerialNumber_.Item(0).SerialLotType = 1 Then
                                        Dim dtTempLotNumberDtls As DataTable = clInvLotNumber.GetLotNumberDetails(lstAssignedSerialNumber_.Item(lstAssignedSerialNumber_.Count - 1).InvSerialType, trans, CStr(flxBOM(i, FlxGridCols.Number)))
                                        If dtTempLotNumberDtls.Rows(0)("bitAutoCreateLotNumber") = True Then
                                            Dim lotNumberFormat As Integer = dtTempLotNumberDtls.Rows(0)("intFormat")
                                            ' The number part of the earlier row's last serial is
                                            ' used, which is the highest value after that row's
                                            ' consecutive renumbering.
                                            previousLotNumber_ = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstAssignedSerialNumber_.Item(lstAssignedSerialNumber_.Count - 1).SerialNumber, lotNumberFormat)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        Dim lstAssignedSerialNumber As clSerialNumbers = Me.flxBOM.Rows(i).UserData
                        If lstAssignedSerialNumber(0).SerialLotType = 1 Then
                            ' A value of 0 means no matching earlier row with auto-created lots
                            ' was found, and that case falls through to the next-lot lookup below.
                            If previousLotNumber_ <> 0 Then
                                Dim dtTempLotNumberDtls As DataTable = clInvLotNumber.GetLotNumberDetails(lstAssignedSerialNumber(0).InvSerialType, trans, CStr(flxBOM(i, FlxGridCols.Number)))
                                If dtTempLotNumberDtls.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim lotNumberFormat As Integer = dtTempLotNumberDtls.Rows(0)("intFormat")
                                    Dim changeLotNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstAssignedSerialNumber(0).SerialNumber, lotNumberFormat)
                                    ' The row is shifted only if its first lot does not already
                                    ' come after the earlier row. Example: an earlier row ending
                                    ' at 14 and a row starting at 13 become 15, 16 and so on.
                                    If changeLotNumber <= previousLotNumber_ Then
                                        For s As Integer = 0 To lstAssignedSerialNumber.Count - 1
                                            Dim changeTempLotNUmberPart As Integer
                                            If s = 0 Then
                                                changeTempLotNUmberPart = previousLotNumber_ + 1
                                            Else
                                                changeTempLotNUmberPart = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstAssignedSerialNumber.Item(s - 1).SerialNumber, lotNumberFormat)
                                                changeTempLotNUmberPart += 1
                                            End If
                                            lstAssignedSerialNumber.Item(s).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(lotNumberFormat, changeTempLotNUmberPart)
                                        Next
                                    End If
                                End If
                            End If
                            ' This path handles a row with no earlier matching row in the same way
                            ' as the first data row, using the stored next lot number.
                            If previousLotNumber_ = 0 Then
                                Dim lstAssignedSerialNumber_ As clSerialNumbers = Me.flxBOM.Rows(i).UserData
                                If lstAssignedSerialNumber_.Item(0).SerialLotType = 1 Then
                                    Dim dtTempLotNumberDtls As DataTable = clInvLotNumber.GetLatestNextLotNumber(lstAssignedSerialNumber_.Item(lstAssignedSerialNumber_.Count - 1).InvSerialType, trans, CStr(flxBOM(i, FlxGridCols.Number)))
                                    If dtTempLotNumberDtls.Rows(0)("bitAutoCreateLotNumber") = True Then
                                        Dim changeLotNumber As Integer
                                        changeLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstAssignedSerialNumber_.Item(0).SerialNumber, dtTempLotNumberDtls.Rows(0)("intFormat"))
                                        ' The same rule as the first row applies: the stored next
                                        ' number must be greater than the row's first assigned
                                        ' number part before the list is rewritten.
                                        If Not (dtTempLotNumberDtls.Rows(0)("intNextLotNumber") <= changeLotNumber) Then
                                            For s As Integer = 0 To lstAssignedSerialNumber_.Count - 1
                                                Dim changeTempLotNUmberPart As Integer
                                                If s = 0 Then
                                                    changeTempLotNUmberPart = dtTempLotNumberDtls.Rows(0)("intNextLotNumber")
                                                Else
                                                    changeTempLotNUmberPart = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstAssignedSerialNumber_.Item(s - 1).SerialNumber, dtTempLotNumberDtls.Rows(0)("intFormat"))
                                                    changeTempLotNUmberPart += 1
                                                End If
                                                lstAssignedSerialNumber_.Item(s).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(dtTempLotNumberDtls.Rows(0)("intFormat"), changeTempLotNUmberPart, Nothing)
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Next
    End Sub
End Class
End Namespace
