' Opens the serial/lot number dialog for one row of the by-products grid and writes the user's
' result back to that row. It reads the part's serial settings from the database over the shared
' connection `cn`, which it opens itself and always closes in the Finally block. It also collects
' serials already assigned on other rows and seeds `frmSerialNumbers` with rows built from the
' row's existing assignment or from its bin allocations in `listInvBinExtRowIdProduct`. On OK it
' rebuilds a `clSerialNumbers` set into the row's UserData, marks the row "Assigned" and, if
' quantities changed, rewrites column 8 and calls `FlxAfterEdit_ByProducts`. On cancel it only
' reconciles column 8 with any assignment already stored.
Imports CrystalDecisions.CrystalReports.Engine
Imports C1.Win.C1FlexGrid
Imports C1.Win.Olap
Imports C1.C1Excel
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports System.Windows.Controls
Imports PalComLibDB
Imports System.Math
Imports PalComLibSt
Imports PalComLibTx
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits Form

    ''' <summary>
    ''' Row is a row index in `flxByProducts`. Columns used: 1 is the part number, 8 the signed
    ''' quantity, 12 the status text, 14 the dimension flag, 17 and 18 the bin id(s) and bin code,
    ''' and 19 receives a copy of the new quantity.
    ''' </summary>
    Friend Function RefreshSerialNumbers_ByProducts(Row As Integer) As Boolean

        Try

            ' The Finally block closes `cn` in every case, even when it was already open before
            ' this call.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim blnReceipt As Boolean = False
            Dim blnTrackSerLot As Boolean = False
            Dim intSerLotMethod As Integer = 0
            Dim intSerLotThemeMin As Integer = 0
            Dim intSerLotThemeMax As Integer = 0
            Dim intSerLotNumType As Integer = 0
            Dim blnTrackExpiryDate As Boolean = False
            Dim strInvSerialType As String = ""
            Dim strUnit As String = ""
            Dim intExpiryDateAuthAD As Integer = 0
            Dim strDimProCode As String = ""
            ' The dimension flag decides whether the dimension code is read below and whether
            ' seeded dialog rows carry quantity 0 per bin instead of 1 per unit.
            Dim blnDimExists As Boolean = CBool(flxByProducts(Row, 14))

            ' The LEFT JOIN still returns the part when it has no serial type, and the ISNULL
            ' defaults then yield 0 or "". Values are read back by ordinal, so reordering this
            ' select list changes which variable each column lands in.
            Dim cmdSerialMethod As New SqlClient.SqlCommand("SELECT tblInv.bitInvSerialType, " _
                                                          & "ISNULL(tblInvSerialTypes.bitMethod,0), " _
                                                          & "ISNULL(tblInvSerialTypes.intMin,0), " _
                                                          & "ISNULL(tblInvSerialTypes.intMax,0), " _
                                                          & "ISNULL(tblInvSerialTypes.intFormat,0), " _
                                                          & "ISNULL(tblInvSerialTypes.intType,0), " _
                                                          & "ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), " _
                                                          & "tblInv.strBuyUnit, " _
                                                          & "ISNULL(tblInvSerialTypes.intExpiryDateAuthAD,0), " _
                                                          & "ISNULL(tblInvSerialTypes.strInvSerialType,''), " _
                                                          & "ISNULL(tblInvSerialTypes.strDimProCode,'') " _
                                                          & "FROM tblInv LEFT JOIN tblInvSerialTypes ON " _
                                                          & "tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " _
                                                          & "WHERE tblInv.strPartNumber = @SQPart", cn)

            ' Matching is on the part number in column 1 of the given row.
            cmdSerialMethod.Parameters.AddWithValue("@SQPart", flxByProducts(Row, 1))

            Using drSerialMethod As SqlClient.SqlDataReader = cmdSerialMethod.ExecuteReader()
                ' The result of Read is not checked, so a part number with no `tblInv` row makes
                ' the next line throw, which ends up in the outer Catch.
                drSerialMethod.Read()
                blnReceipt = CBool(drSerialMethod(0))
                blnTrackSerLot = CBool(drSerialMethod(1))
                intSerLotMethod = drSerialMethod(2)
                intSerLotThemeMin = drSerialMethod(3)
                intSerLotThemeMax = drSerialMethod(4)
                intSerLotNumType = drSerialMethod(5)
                blnTrackExpiryDate = CBool(drSerialMethod(6))
                strUnit = drSerialMethod(7)
                intExpiryDateAuthAD = drSerialMethod(8)
                strInvSerialType = drSerialMethod(9)
                ' Without the dimension flag, `strDimProCode` stays empty even when the serial
                ' type defines a code.
                If blnDimExists Then strDimProCode = drSerialMethod(10)
                drSerialMethod.Close()
            End Using

            ' When the part's first flag is false, no dialog is shown and the method falls through
            ' to the Finally block.
            If blnReceipt Then

                ' Pairs of (serial number, part number) taken from every other row already marked
                ' "Assigned", handed to the dialog as `lstSerialNum`.
                Dim lstPreviousPartSerials As New List(Of KeyValuePair(Of String, String))
                ' Bin allocations recorded for this grid row, matched on `intRowId` and copied
                ' into a new list.
                Dim lstInvBinExt As List(Of InvBinExt) = New List(Of InvBinExt)(listInvBinExtRowIdProduct.Where(Function(f) f.intRowId = Row))
                ' The absolute value is used because column 8 may be negative. The sign is put
                ' back when the quantity is written again after the dialog.
                Dim decAssignedTotal As Decimal = Abs(CDec(flxByProducts(Row, 8)))

                ' Row 0 is the grid's header row, so scanning starts at 1.
                For i = 1 To flxByProducts.Rows.Count - 1
                    If Len(CStr(flxByProducts(i, 1))) > 0 Then
                        If (i <> Row And CStr(flxByProducts(i, 12)) = "Assigned") Then
                            ' An "Assigned" row is expected to hold a `clSerialNumbers` in its
                            ' UserData, as this method itself stores on OK.
                            Dim clCoPsz As clSerialNumbers = flxByProducts.Rows(i).UserData
                            For j = 1 To clCoPsz.Count
                                lstPreviousPartSerials.Add(New KeyValuePair(Of String, String)(clCoPsz(j - 1).SerialNumber, CStr(flxByProducts(i, 1))))
                            Next
                        End If
                    End If
                Next

                ' Built with the manufacture components transaction type and the row's part, text
                ' from column 4 and unsigned quantity. The later bin-row logic relies on
                ' `lstInvBinExt` being the same filtered list.
                Dim frm As New frmSerialNumbers(False, txtDocNumber.Text, Row, CStr(flxByProducts(Row, 1)), CStr(flxByProducts(Row, 4)), decAssignedTotal, intSerLotMethod, intSerLotThemeMin, intSerLotThemeMax, blnTrackSerLot, intSerLotNumType, blnTrackExpiryDate, intExpiryDateAuthAD, frmSerialNumbers.TranType.InvManufactureComponents, "", "", strDimProCode, blnDimExists, False, False, False, False, "", False, lstInvBinExt, False, False, False, "", 0, False, 1, Date.MinValue, 1)
                frm.lstSerialNum = lstPreviousPartSerials
                ' Flags the dialog as a manufacture reversal tied to the job number in
                ' `lblDocInfoNumber`.
                frm.blnManReversal = True
                frm.strManRevJobNumber = lblDocInfoNumber.Text

                ' Painting is suspended while cells are filled and turned back on once every
                ' branch has finished seeding.
                frm.flxSerialNumbers.Redraw = False
                ' Nothing in UserData means no serials have been assigned to this row yet, so the
                ' dialog rows are built from the bin allocations instead.
                If flxByProducts.Rows(Row).UserData Is Nothing Then
                    'Unassigned
                    frm.decUnassigned = decAssignedTotal
                    ' Number type 1 gets rows with quantity 0 for the user to fill in: one row, or
                    ' one per bin when several bins are allocated.
                    If intSerLotNumType = 1 Then
                        frm.flxSerialNumbers.Rows.Count = 2
                        ' A comma in column 17 means the row spans several bins, so each
                        ' `lstInvBinExt` entry gets its own dialog row. For example, "12,15" with
                        ' two entries gives rows 1 and 2. Otherwise the single bin in columns 18
                        ' and 17 is used, and a Nothing in column 17 leaves the row without a bin.
                        If Not (flxByProducts(Row, 17)) Is Nothing Then
                            If Not flxByProducts(Row, 17).ToString.Contains(",") Then
                                frm.flxSerialNumbers(1, 2) = CStr(flxByProducts(Row, 18))
                                frm.flxSerialNumbers(1, 17) = CStr(flxByProducts(Row, 17))
                            Else
                                For i = 0 To lstInvBinExt.Count - 1
                                    If i = 0 Then
                                        frm.flxSerialNumbers(1, 2) = lstInvBinExt(i).strBinCode
                                        frm.flxSerialNumbers(1, 17) = CStr(lstInvBinExt(i).lngBinId)
                                    Else
                                        frm.flxSerialNumbers.Rows.Count += 1
                                        frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 2) = lstInvBinExt(i).strBinCode
                                        frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 17) = CStr(lstInvBinExt(i).lngBinId)
                                    End If
                                Next
                            End If
                        End If
                        ' Every seeded row gets an empty serial, zero quantity, the buy unit,
                        ' today's dates, the number type and, in column 13, the source grid row.
                        For i = 1 To frm.flxSerialNumbers.Rows.Count - 1
                            frm.flxSerialNumbers(i, 1) = CStr(flxByProducts(Row, 4))
                            frm.flxSerialNumbers(i, 3) = ""
                            frm.flxSerialNumbers(i, 4) = 0D
                            frm.flxSerialNumbers(i, 5) = strUnit
                            frm.flxSerialNumbers(i, 7) = Date.Now
                            frm.flxSerialNumbers(i, 8) = ""
                            frm.flxSerialNumbers(i, 9) = 0D
                            frm.flxSerialNumbers(i, 10) = Date.Now
                            frm.flxSerialNumbers(i, 12) = intSerLotNumType
                            frm.flxSerialNumbers(i, 13) = Row
                        Next
                    Else
                        ' Other number types get one row per unit, each with quantity 1. With
                        ' dimensions there is one row per bin with quantity 0. For example, a
                        ' quantity of 5 gives 6 rows: the header plus five units.
                        If blnDimExists Then
                            frm.flxSerialNumbers.Rows.Count = lstInvBinExt.Count + 1
                        Else
                            frm.flxSerialNumbers.Rows.Count = decAssignedTotal + 1
                        End If
                        For i = 1 To frm.flxSerialNumbers.Rows.Count - 1
                            frm.flxSerialNumbers(i, 1) = CStr(flxByProducts(Row, 4))
                            frm.flxSerialNumbers(i, 3) = ""
                            If blnDimExists Then
                                frm.flxSerialNumbers(i, 4) = 0D
                            Else
                                frm.flxSerialNumbers(i, 4) = 1D
                            End If
                            frm.flxSerialNumbers(i, 5) = strUnit
                            frm.flxSerialNumbers(i, 7) = Date.Now
                            frm.flxSerialNumbers(i, 8) = ""
                            frm.flxSerialNumbers(i, 9) = 0D
                            frm.flxSerialNumbers(i, 10) = Date.Now
                            frm.flxSerialNumbers(i, 12) = intSerLotNumType
                            frm.flxSerialNumbers(i, 13) = Row
                        Next

                        ' Running offset of how many unit rows earlier bins have already filled.
                        Dim UnassignedTotal As Decimal = 0D

                        ' Bin codes are laid over the unit rows in order. For example, bin A with
                        ' issue quantity 2 and bin B with 3 fill rows 1–2 with A and rows 3–5 with
                        ' B. With dimensions, bin i goes straight to row i + 1.
                        For i = 0 To lstInvBinExt.Count - 1
                            If blnDimExists Then
                                frm.flxSerialNumbers(i + 1, 2) = lstInvBinExt(i).strBinCode
                                frm.flxSerialNumbers(i + 1, 17) = CStr(lstInvBinExt(i).lngBinId)
                            Else
                                If i = 0 Then
                                    For x = 1 To CInt(lstInvBinExt(i).decIssueQty)
                                        frm.flxSerialNumbers(x, 2) = lstInvBinExt(i).strBinCode
                                        frm.flxSerialNumbers(x, 17) = CStr(lstInvBinExt(i).lngBinId)
                                    Next
                                    UnassignedTotal += lstInvBinExt(i).decIssueQty
                                Else
                                    For x = CInt(UnassignedTotal + 1) To CInt(lstInvBinExt(i).decIssueQty + UnassignedTotal)
                                        frm.flxSerialNumbers(x, 2) = lstInvBinExt(i).strBinCode
                                        frm.flxSerialNumbers(x, 17) = CStr(lstInvBinExt(i).lngBinId)
                                    Next
                                    UnassignedTotal += lstInvBinExt(i).decIssueQty
                                End If
                            End If
                        Next

                    End If
                Else
                    'Assigned

                    Dim clSNo As clSerialNumbers = flxByProducts.Rows(Row).UserData
                    ' `decUnassigned` gets the full total here too, the same as in the unassigned
                    ' branch.
                    frm.decUnassigned = decAssignedTotal

                    ' One dialog row per stored serial, filled from the existing assignment.
                    frm.flxSerialNumbers.Rows.Count = clSNo.Count + 1

                    Dim decAssigned As Decimal = 0
                    For j = 1 To clSNo.Count
                        decAssigned += clSNo(j - 1).Quantity
                        frm.flxSerialNumbers(j, 1) = CStr(flxByProducts(Row, 4))
                        ' Column 0 is only set when a last document exists, so it stays empty
                        ' otherwise.
                        If clSNo(j - 1).LastDoc.Length > 0 Then
                            frm.flxSerialNumbers(j, 0) = clSNo(j - 1).LastDoc
                        End If
                        frm.flxSerialNumbers(j, 3) = clSNo(j - 1).SerialNumber
                        frm.flxSerialNumbers(j, 4) = CDec(clSNo(j - 1).Quantity)
                        frm.flxSerialNumbers(j, 5) = clSNo(j - 1).Unit
                        ' When expiry is not tracked, today's date is shown in place of a stored
                        ' one.
                        If blnTrackExpiryDate Then
                            frm.flxSerialNumbers(j, 7) = clSNo(j - 1).ExpiryDate
                        Else
                            frm.flxSerialNumbers(j, 7) = Date.Now()
                        End If
                        ' Columns 8–10 keep the original serial, quantity and expiry. After OK
                        ' they are compared with the edited values to detect a changed serial.
                        frm.flxSerialNumbers(j, 8) = frm.flxSerialNumbers(j, 3)
                        frm.flxSerialNumbers(j, 9) = frm.flxSerialNumbers(j, 4)
                        frm.flxSerialNumbers(j, 10) = frm.flxSerialNumbers(j, 7)
                        frm.flxSerialNumbers(j, 12) = clSNo(j - 1).SerialLotType
                        frm.flxSerialNumbers(j, 13) = clSNo(j - 1).LineNumber
                        frm.flxSerialNumbers(j, 2) = clSNo(j - 1).Bin
                        frm.flxSerialNumbers(j, 17) = clSNo(j - 1).BinID
                        If clSNo(j - 1).DimensionExists Then frm.flxSerialNumbers(j, 15) = clSNo(j - 1).Dimension
                    Next

                    ' Blank rows are added only when the stored quantities sum to less than the
                    ' total and the row has no dimension. For example, a total of 5 with 3 serials
                    ' summing to 3 adds 2 rows, counted as total minus the number of serials.
                    If decAssignedTotal > decAssigned And blnDimExists = False Then
                        ' Type 1 gets a single blank row with quantity 0 rather than one per
                        ' missing unit.
                        If intSerLotNumType = 1 Then
                            frm.flxSerialNumbers.Rows.Count += 1
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxByProducts(Row, 4))
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 3) = ""
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 5) = strUnit
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 12) = intSerLotNumType
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 13) = Row
                        Else
                            For i = 1 To CInt(decAssignedTotal - clSNo.Count)
                                frm.flxSerialNumbers.Rows.Count += 1
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxByProducts(Row, 4))
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                If blnDimExists Then
                                    frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                Else
                                    frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 4) = 1D
                                End If
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 5) = strUnit
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 12) = intSerLotNumType
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Next
                        End If
                    End If

                End If

                frm.flxSerialNumbers.Redraw = True

                ' Only OK replaces the stored assignment. Any other result goes to the
                ' reconciliation branch below.
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    Dim decSerialNumAdded As Decimal = 0D
                    ' `oSerialNumbers` is a class-level field given a fresh instance, and that
                    ' same instance becomes the row's UserData.
                    oSerialNumbers = New clSerialNumbers
                    For i = 1 To frm.flxSerialNumbers.Rows.Count - 1
                        ' The sum includes every dialog row, so blank rows left at 0 add nothing.
                        decSerialNumAdded += CDec(frm.flxSerialNumbers(i, 4))
                        Dim clSNo As New clSerialNumber
                        If frm.flxSerialNumbers(i, 0) IsNot Nothing Then clSNo.LastDoc = CStr(frm.flxSerialNumbers(i, 0))
                        clSNo.SerialNumber = CStr(frm.flxSerialNumbers(i, 3))
                        clSNo.Quantity = CDec(frm.flxSerialNumbers(i, 4))
                        clSNo.Unit = CStr(frm.flxSerialNumbers(i, 5))
                        clSNo.ExpiryDateExists = blnTrackExpiryDate
                        clSNo.ExpiryDate = CDate(frm.flxSerialNumbers(i, 7))
                        clSNo.SerialLotType = CInt(frm.flxSerialNumbers(i, 12))
                        clSNo.LineNumber = CInt(frm.flxSerialNumbers(i, 13))
                        clSNo.DimensionExists = blnDimExists
                        clSNo.Dimension = CStr(frm.flxSerialNumbers(i, 15))
                        clSNo.Bin = CStr(frm.flxSerialNumbers(i, 2))
                        clSNo.BinID = CLng(frm.flxSerialNumbers(i, 17))

                        ' Old values are recorded only when an original serial existed and the
                        ' serial text differs. The comparison ignores case, so "ab1" changed to
                        ' "AB1" counts as unchanged.
                        If (CStr(frm.flxSerialNumbers(i, 8)).Length > 0 And StrComp(CStr(frm.flxSerialNumbers(i, 3)), CStr(frm.flxSerialNumbers(i, 8)), CompareMethod.Text) <> 0) Then
                            clSNo.OldSerialNumber = CStr(frm.flxSerialNumbers(i, 8))         'Required if updating previous reversed items from the Maintain Serial Numbers screen
                            clSNo.OldQuantity = CDec(CStr(frm.flxSerialNumbers(i, 9)))      'Required if updating previous reversed items from the Maintain Serial Numbers screen
                            clSNo.OldExpiryDate = CDate(frm.flxSerialNumbers(i, 10))        'Required if updating previous reversed items from the Maintain Serial Numbers screen
                        Else
                            ' An unchanged or brand-new serial carries blank old values and
                            ' today's date.
                            clSNo.OldSerialNumber = ""
                            clSNo.OldQuantity = 0D
                            clSNo.OldExpiryDate = Date.Now
                        End If
                        clSNo.InvSerialType = strInvSerialType
                        oSerialNumbers.Add(clSNo)
                    Next

                    ' Once marked "Assigned", these serials are included in the other-row scan the
                    ' next time another row's dialog opens.
                    flxByProducts.Rows(Row).UserData = oSerialNumbers
                    flxByProducts(Row, 12) = "Assigned"

                    ' When the dialog total differs, column 8 takes the new total with its
                    ' original sign. For example, -5 with 4 serials entered becomes -4. Column 19
                    ' is given the same value.
                    If decAssignedTotal <> decSerialNumAdded Then
                        If CInt(flxByProducts(Row, 8)) < 0 Then
                            flxByProducts(Row, 8) = CDec(decSerialNumAdded * -1)
                        Else
                            flxByProducts(Row, 8) = decSerialNumAdded
                        End If
                        flxByProducts(Row, 19) = flxByProducts(Row, 8)

                        ' The third argument to `FlxAfterEdit_ByProducts` is True for number type
                        ' 1 or dimension rows and False for per-unit rows.
                        If intSerLotNumType = 1 Then
                            FlxAfterEdit_ByProducts(8, Row, True)
                        ElseIf blnDimExists Then
                            FlxAfterEdit_ByProducts(8, Row, True)
                        Else
                            FlxAfterEdit_ByProducts(8, Row, False)
                        End If
                    End If
                Else

                    ' With no prior assignment there is nothing to reconcile, and Exit Try jumps
                    ' straight to Finally.
                    Dim clSNo As clSerialNumbers = flxByProducts.Rows(Row).UserData
                    If clSNo Is Nothing Then Exit Try


                    Dim decTotalQty As Decimal = 0D

                    ' Type 1 and dimension rows total their quantities. Per-unit rows count
                    ' serials, so 3 serials give 3.
                    If intSerLotNumType = 1 Then
                        For j = 1 To clSNo.Count
                            decTotalQty += clSNo(j - 1).Quantity
                        Next
                    ElseIf blnDimExists Then
                        For j = 1 To clSNo.Count
                            decTotalQty += clSNo(j - 1).Quantity
                        Next
                    Else
                        decTotalQty = clSNo.Count
                    End If

                    ' Unlike the OK path, this rewrite leaves column 19 alone and always passes
                    ' False.
                    If decAssignedTotal <> decTotalQty Then
                        If CInt(flxByProducts(Row, 8)) < 0 Then
                            flxByProducts(Row, 8) = CDec(decTotalQty * -1)
                        Else
                            flxByProducts(Row, 8) = decTotalQty
                        End If

                        FlxAfterEdit_ByProducts(8, Row, False)
                    End If

                End If

            End If

        Catch ex As Exception
            ' Any failure, including a missing part or a bad cast from a grid cell, is reported
            ' through `ErrorDialog` and the grid row keeps whatever was written before the error.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are swallowed so they cannot replace an error already
                ' reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Function

End Class
End Namespace
