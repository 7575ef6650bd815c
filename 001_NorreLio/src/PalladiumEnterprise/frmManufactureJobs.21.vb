' Opens a serial/lot assignment dialog for one row of the inventory grid on the manufacture jobs
' form, then writes the dialog's result back into that row. The part's serial type settings are
' read first through the shared connection cn. The dialog grid is seeded from defaults and the
' row's bin allocations when the row has no serials yet, or from the row's existing
' clSerialNumbers in UserData. On OK the row gets a new collection, the "Assigned" status and a
' synced quantity; on cancel only the quantity is reconciled with the serials already held. cn is
' opened if needed and always closed in Finally, even if it was open on entry.
Imports System.Data.SqlClient
Imports pLinqs = Palladium.Linq
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    Friend Function RefreshSerialNumbers_Inventory(ByVal Row As Integer) As Boolean

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SerialEnabled As Boolean = False
            Dim MethodOff As Boolean = False
            Dim Min As Integer = 0
            Dim Max As Integer = 0
            Dim Format As Integer = 0
            Dim SerialType As Integer = 0
            Dim Authad As Integer = 0
            Dim ExpiryDateExists As Boolean = False
            Dim Unit As String = ""
            Dim strInvSerialType As String = ""
            Dim dimensionCode As String = ""

            ' Column 16 holds the row's dimension flag. It decides whether the dimension code is
            ' read, and whether dialog rows are laid out one per bin allocation (True) or one per
            ' unit (False).
            Dim dimensionPath As Boolean = CBool(flxInventory.Item(Row, 16))

            'Load Serial Types defaults
            Dim cmd As New SqlCommand("SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.intMin,0), ISNULL(tblInvSerialTypes.intMax,0), ISNULL(tblInvSerialTypes.intFormat,0), ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit, ISNULL(tblInvSerialTypes.intExpiryDateAuthAD,0), ISNULL(tblInvSerialTypes.strInvSerialType,''), ISNULL(tblInvSerialTypes.strDimProCode,'') FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
            ' Column 2 holds the part number, which is also the key used for the other rows'
            ' serials below.
            cmd.Parameters.AddWithValue("@SQPart", flxInventory.Item(Row, 2))
            Using reader As SqlDataReader = cmd.ExecuteReader
                ' Exactly one row is expected. If the part number matches nothing, the field reads
                ' below throw and the Catch shows the error.
                reader.Read()
                ' The LEFT JOIN leaves serial type columns null for parts without a matching
                ' serial type, so the query wraps them in ISNULL to give 0 or an empty string
                ' instead of DBNull.
                SerialEnabled = reader(0)
                MethodOff = reader(1)
                Min = reader(2)
                Max = reader(3)
                Format = reader(4)
                SerialType = reader(5)
                ExpiryDateExists = reader(6)
                Unit = reader(7)
                Authad = reader(8)
                strInvSerialType = reader(9)
                ' dimensionCode stays empty unless the row carries the dimension flag.
                If dimensionPath Then
                    dimensionCode = reader(10)
                End If
                reader.Close()
            End Using

            ' Parts without serial tracking skip all dialog work, and the row is left untouched.
            If SerialEnabled Then

                ' Gathers the serial numbers already assigned on every other "Assigned" row, each
                ' paired with its part number, and hands them to the dialog through lstSerialNum.
                ' Grid row 0 is the header, so the scan starts at 1. The current row is excluded
                ' so its own serials are not counted against it.
                Dim serialNumbers As New List(Of KeyValuePair(Of String, String))

                For i As Integer = 1 To flxInventory.Rows.Count - 1
                    If Len(CStr(flxInventory.Item(i, 2))) > 0 Then
                        If i <> Row And CStr(flxInventory.Item(i, 12)) = "Assigned" Then
                            ' An "Assigned" row is expected to carry a clSerialNumbers in
                            ' UserData. Its items are indexed from 0, hence k - 1.
                            Dim SerialItems As clSerialNumbers = CType(flxInventory.Rows(i).UserData, clSerialNumbers)
                            For k As Integer = 1 To SerialItems.Count
                                serialNumbers.Add(New KeyValuePair(Of String, String)(SerialItems.Item(k - 1).SerialNumber, CStr(flxInventory.Item(i, 2))))
                            Next
                        End If
                    End If
                Next

                'Check qty change
                Dim decLastQuantity As Decimal = flxInventory.Item(Row, 8)
                ' These are this line's bin allocations, matched by the row's record number (column 21).
                Dim serialQuantities As List(Of Global.Palladium.DAL.InvBinExt) = listInvBinExtRowId.Where(Function(o) o.intRowId = flxInventory(Row, 21)).ToList()
                ' Passes the document number, grid row, part (column 2), column 4 value, row
                ' quantity, the serial type settings read above, the dimension code and flag,
                ' column 17 and this row's bin allocations.
                Dim FMT As New frmSerialNumbers(False, txtDocNumber.Text, Row, CStr(flxInventory.Item(Row, 2)), CStr(flxInventory.Item(Row, 4)), decLastQuantity, Min, Max, Format, MethodOff, SerialType, ExpiryDateExists, Authad, frmSerialNumbers.TranType.InvManufactureAssembly, "", "", dimensionCode, dimensionPath, False, False, False, False, CStr(flxInventory.Item(Row, 17)), False, serialQuantities, False, False, False, "", 0, False, 1, Date.MinValue, 1)
                FMT.lstSerialNum = serialNumbers
                'manufacturing reversal
                FMT.blnManReversal = True
                ' The job number from lblDocInfoNumber travels with blnManReversal so the dialog
                ' treats this as a manufacturing reversal.
                FMT.strManRevJobNumber = Me.lblDocInfoNumber.Text

                ' Painting is suspended while many cells are filled, and resumed just before the
                ' dialog is shown.
                FMT.flxSerialNumbers.Redraw = False
                ' No UserData means no serials have been assigned yet, so the dialog grid is built
                ' from defaults. Otherwise it is rebuilt from the existing serials.
                If flxInventory.Rows(Row).UserData Is Nothing Then

                    FMT.decUnassigned = decLastQuantity

                    ' Serial type 1 starts from a single data row (Rows.Count 2 is header plus
                    ' one). Every other type gets one row per bin allocation on the dimension
                    ' path, or one row per unit.
                    Select Case SerialType
                        Case 1 'serialized item
                            FMT.flxSerialNumbers.Rows.Count = 2
                            ' A column 17 value without a comma is a single bin: column 18 goes to
                            ' the dialog's bin column 2 and column 17 to its column 17. With a
                            ' comma, each allocation gets its own row. For example, three
                            ' allocations fill rows 1 to 3.
                            If Not flxInventory.Item(Row, 17) Is Nothing Then
                                If flxInventory.Item(Row, 17).ToString.Contains(",") = False Then
                                    FMT.flxSerialNumbers.Item(1, 2) = CStr(flxInventory.Item(Row, 18))
                                    FMT.flxSerialNumbers.Item(1, 17) = CStr(flxInventory.Item(Row, 17))
                                Else
                                    For i As Integer = 0 To serialQuantities.Count - 1
                                        If i = 0 Then 'first item grid row 1
                                            FMT.flxSerialNumbers.Item(1, 2) = serialQuantities(i).strBinCode

                                            FMT.flxSerialNumbers.Item(1, 17) = CStr(serialQuantities(i).lngBinId)
                                        Else
                                            FMT.flxSerialNumbers.Rows.Count += 1

                                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 2) = serialQuantities(i).strBinCode

                                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 17) = CStr(serialQuantities(i).lngBinId)
                                        End If
                                    Next
                                End If
                            End If
                            ' Every data row gets the same defaults: a blank serial with quantity
                            ' 0, and empty/0/now in columns 8 to 10. Columns 8 to 10 are the
                            ' baseline read back after OK, and column 13 records the inventory
                            ' row.
                            For i As Integer = 1 To FMT.flxSerialNumbers.Rows.Count - 1
                                FMT.flxSerialNumbers.Item(i, 1) = CStr(flxInventory.Item(Row, 4))
                                FMT.flxSerialNumbers.Item(i, 3) = ""

                                FMT.flxSerialNumbers.Item(i, 4) = 0D
                                FMT.flxSerialNumbers.Item(i, 5) = Unit
                                FMT.flxSerialNumbers.Item(i, 7) = Date.Now
                                FMT.flxSerialNumbers.Item(i, 8) = ""
                                FMT.flxSerialNumbers.Item(i, 9) = 0D
                                FMT.flxSerialNumbers.Item(i, 10) = Date.Now
                                FMT.flxSerialNumbers.Item(i, 12) = SerialType
                                FMT.flxSerialNumbers.Item(i, 13) = Row
                            Next
                        Case Else
                            If dimensionPath Then
                                ' Example: a non-dimension quantity of 5 gives Rows.Count 6, one
                                ' row per unit, while the dimension path gives one row per
                                ' allocation.
                                FMT.flxSerialNumbers.Rows.Count = serialQuantities.Count + 1
                            Else
                                FMT.flxSerialNumbers.Rows.Count = CDec(decLastQuantity) + 1
                            End If

                            For i As Integer = 1 To FMT.flxSerialNumbers.Rows.Count - 1
                                FMT.flxSerialNumbers.Item(i, 1) = CStr(flxInventory.Item(Row, 4))
                                FMT.flxSerialNumbers.Item(i, 3) = ""

                                ' Dimension rows start at quantity 0 to be filled in, while
                                ' per-unit rows each count as 1.
                                If dimensionPath Then
                                    FMT.flxSerialNumbers.Item(i, 4) = 0D
                                Else
                                    FMT.flxSerialNumbers.Item(i, 4) = 1D
                                End If

                                FMT.flxSerialNumbers.Item(i, 5) = Unit

                                FMT.flxSerialNumbers.Item(i, 7) = Date.Now

                                FMT.flxSerialNumbers.Item(i, 8) = ""
                                FMT.flxSerialNumbers.Item(i, 9) = 0D
                                FMT.flxSerialNumbers.Item(i, 10) = Date.Now
                                FMT.flxSerialNumbers.Item(i, 12) = SerialType
                                FMT.flxSerialNumbers.Item(i, 13) = Row
                            Next

                            ' decTotalIssueQty is the running count of unit rows already given a
                            ' bin, so each allocation fills the next block. Example: issue
                            ' quantities 2 and 3 fill rows 1 to 2, then 3 to 5.
                            Dim decTotalIssueQty As Decimal = 0

                            For i As Integer = 0 To serialQuantities.Count - 1
                                If dimensionPath Then
                                    FMT.flxSerialNumbers.Item(i + 1, 2) = serialQuantities(i).strBinCode
                                    FMT.flxSerialNumbers.Item(i + 1, 17) = CStr(serialQuantities(i).lngBinId)
                                ElseIf i = 0 Then
                                    ' The first allocation always starts at dialog row 1 and
                                    ' covers decIssueQty rows.
                                    For x As Integer = 1 To serialQuantities(i).decIssueQty
                                        FMT.flxSerialNumbers.Item(x, 2) = serialQuantities(i).strBinCode
                                        FMT.flxSerialNumbers.Item(x, 17) = CStr(serialQuantities(i).lngBinId)
                                    Next

                                    decTotalIssueQty += serialQuantities(i).decIssueQty
                                Else
                                    ' Later allocations start right after the rows filled so far.
                                    Dim intStart As Integer = CInt(decTotalIssueQty + 1)
                                    For x As Integer = intStart To CInt(serialQuantities(i).decIssueQty + decTotalIssueQty)
                                        FMT.flxSerialNumbers.Item(x, 2) = serialQuantities(i).strBinCode
                                        FMT.flxSerialNumbers.Item(x, 17) = CStr(serialQuantities(i).lngBinId)
                                    Next

                                    decTotalIssueQty += serialQuantities(i).decIssueQty
                                End If
                            Next
                    End Select
                Else

                    ' Existing serials are copied back into the dialog so the user edits the
                    ' current assignment rather than starting over.
                    Dim serialItems As clSerialNumbers = CType(flxInventory.Rows(Row).UserData, clSerialNumbers)

                    FMT.decUnassigned = decLastQuantity

                    ' One dialog row per stored serial, plus the header.
                    FMT.flxSerialNumbers.Rows.Count = serialItems.Count + 1

                    Dim qty As Decimal = 0
                    For i As Integer = 1 To serialItems.Count
                        qty += serialItems.Item(i - 1).Quantity
                        FMT.flxSerialNumbers.Item(i, 1) = CStr(flxInventory.Item(Row, 4))
                        If serialItems.Item(i - 1).LastDoc.Length > 0 Then FMT.flxSerialNumbers.Item(i, 0) = serialItems.Item(i - 1).LastDoc
                        FMT.flxSerialNumbers.Item(i, 3) = serialItems.Item(i - 1).SerialNumber
                        FMT.flxSerialNumbers.Item(i, 4) = serialItems.Item(i - 1).Quantity
                        FMT.flxSerialNumbers.Item(i, 5) = serialItems.Item(i - 1).Unit
                        If ExpiryDateExists Then
                            FMT.flxSerialNumbers.Item(i, 7) = serialItems.Item(i - 1).ExpiryDate
                        Else
                            FMT.flxSerialNumbers.Item(i, 7) = Date.Now
                        End If
                        ' The current serial, quantity and expiry are copied into columns 8 to 10
                        ' as a baseline. After OK, a serial that differs from this baseline is
                        ' recorded as the old value.
                        FMT.flxSerialNumbers.Item(i, 8) = FMT.flxSerialNumbers.Item(i, 3)
                        FMT.flxSerialNumbers.Item(i, 9) = FMT.flxSerialNumbers.Item(i, 4)
                        FMT.flxSerialNumbers.Item(i, 10) = FMT.flxSerialNumbers.Item(i, 7)
                        FMT.flxSerialNumbers.Item(i, 12) = serialItems.Item(i - 1).SerialLotType
                        FMT.flxSerialNumbers.Item(i, 13) = serialItems.Item(i - 1).LineNumber
                        FMT.flxSerialNumbers.Item(i, 2) = serialItems.Item(i - 1).Bin
                        FMT.flxSerialNumbers.Item(i, 17) = serialItems.Item(i - 1).BinID
                        If serialItems.Item(i - 1).DimensionExists Then FMT.flxSerialNumbers.Item(i, 15) = serialItems.Item(i - 1).Dimension
                    Next

                    ' When the row quantity exceeds the summed serial quantities, blank rows are
                    ' appended. Type 1 gets one row. Other types get the row quantity minus the
                    ' serial count. Example: quantity 5 with 3 serials adds 2 rows of quantity 1.
                    If decLastQuantity > qty And dimensionPath = False Then
                        If SerialType = 1 Then
                            FMT.flxSerialNumbers.Rows.Count += 1
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxInventory.Item(Row, 4))
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 3) = ""
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 5) = Unit
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 12) = SerialType
                            FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 13) = Row
                        Else
                            For i As Integer = 1 To CInt(decLastQuantity - serialItems.Count)
                                FMT.flxSerialNumbers.Rows.Count += 1
                                FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxInventory.Item(Row, 4))
                                FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 3) = ""

                                If dimensionPath Then
                                    FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                Else
                                    FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 4) = 1D
                                End If


                                FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 5) = Unit
                                FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                                FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                                FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 12) = SerialType
                                FMT.flxSerialNumbers.Item(FMT.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Next
                        End If
                    End If
                End If

                FMT.flxSerialNumbers.Redraw = True
                ' The dialog is modal, so the write-back below runs only after it closes.
                If FMT.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    Dim d As Decimal = 0

                    ' oSerialNumbers is replaced with a fresh collection built from every dialog
                    ' row, while d totals column 4 for the quantity check.
                    oSerialNumbers = New clSerialNumbers
                    For i As Integer = 1 To FMT.flxSerialNumbers.Rows.Count - 1
                        d += CDec(FMT.flxSerialNumbers.Item(i, 4))
                        Dim serial As New clSerialNumber
                        ' LastDoc is only copied when the dialog row has one.
                        If Not FMT.flxSerialNumbers.Item(i, 0) Is Nothing Then serial.LastDoc = FMT.flxSerialNumbers.Item(i, 0)
                        serial.SerialNumber = FMT.flxSerialNumbers.Item(i, 3)
                        serial.Quantity = FMT.flxSerialNumbers.Item(i, 4)
                        serial.Unit = FMT.flxSerialNumbers.Item(i, 5)
                        serial.ExpiryDateExists = ExpiryDateExists
                        serial.ExpiryDate = CType(FMT.flxSerialNumbers.Item(i, 7), Date)
                        serial.SerialLotType = FMT.flxSerialNumbers.Item(i, 12)
                        serial.LineNumber = FMT.flxSerialNumbers.Item(i, 13)
                        serial.DimensionExists = dimensionPath
                        serial.Dimension = FMT.flxSerialNumbers.Item(i, 15)
                        serial.Bin = FMT.flxSerialNumbers.Item(i, 2)
                        serial.BinID = FMT.flxSerialNumbers.Item(i, 17)
                        ' Old values are kept only when a baseline exists and the serial changed,
                        ' compared case-insensitively. "ab1" against "AB1" counts as unchanged.
                        ' New rows have an empty baseline and get empty/0/now.
                        If CStr(FMT.flxSerialNumbers.Item(i, 8)).Length > 0 And StrComp(CStr(FMT.flxSerialNumbers.Item(i, 3)), CStr(FMT.flxSerialNumbers.Item(i, 8)), CompareMethod.Text) <> 0 Then
                            serial.OldSerialNumber = FMT.flxSerialNumbers.Item(i, 8)
                            serial.OldQuantity = CDec(CStr(FMT.flxSerialNumbers.Item(i, 9)))
                            serial.OldExpiryDate = FMT.flxSerialNumbers.Item(i, 10)
                        Else
                            serial.OldSerialNumber = ""
                            serial.OldQuantity = 0
                            serial.OldExpiryDate = Date.Now
                        End If
                        serial.InvSerialType = strInvSerialType
                        oSerialNumbers.Add(serial)
                    Next
                    ' With UserData set and status "Assigned", the next call for this row takes
                    ' the existing-serials path, and other rows' scans include these serials.
                    flxInventory.Rows(Row).UserData = oSerialNumbers

                    flxInventory.Item(Row, 12) = "Assigned"

                    ' If the dialog total differs from the row quantity, column 8 takes the total
                    ' while keeping its sign. Example: -4 with a total of 3 becomes -3. Column 19
                    ' then mirrors column 8.
                    If decLastQuantity <> d Then
                        If CInt(flxInventory.Item(Row, 8)) < 0 Then
                            flxInventory.Item(Row, 8) = d * -1
                        Else
                            flxInventory.Item(Row, 8) = d
                        End If

                        flxInventory.Item(Row, 19) = flxInventory.Item(Row, 8)
                        ' FlxAfterEdit_Inventory is run for column 8. Its third argument is True
                        ' for serial type 1 or the dimension path, and False otherwise.
                        If SerialType = 1 Then
                            FlxAfterEdit_Inventory(8, Row, True, False, False)
                        Else
                            If dimensionPath Then
                                FlxAfterEdit_Inventory(8, Row, True, False, False)
                            Else
                                FlxAfterEdit_Inventory(8, Row, False, False, False)
                            End If
                        End If
                    End If
                Else
                    ' On cancel, a row without serials has nothing to reconcile, so the function
                    ' exits.
                    Dim serialItems As clSerialNumbers = CType(flxInventory.Rows(Row).UserData, clSerialNumbers)
                    If serialItems Is Nothing Then Exit Function

                    ' For type 1 and the dimension path the quantity is the sum of serial
                    ' quantities. Otherwise each entry counts as one unit, so 4 entries give 4.
                    Dim qty As Decimal = 0
                    If SerialType = 1 Then
                        For i As Integer = 1 To serialItems.Count
                            qty += serialItems.Item(i - 1).Quantity
                        Next
                    Else
                        If dimensionPath Then
                            For i As Integer = 1 To serialItems.Count
                                qty += serialItems.Item(i - 1).Quantity
                            Next
                        Else
                            qty = serialItems.Count
                        End If
                    End If

                    ' The row quantity is brought back in line with the held serials, keeping its
                    ' sign. Unlike the OK path, column 19 is not touched here.
                    If decLastQuantity <> qty Then
                        If CInt(flxInventory.Item(Row, 8)) < 0 Then
                            flxInventory.Item(Row, 8) = qty * -1
                        Else

                            flxInventory.Item(Row, 8) = qty
                        End If
                        FlxAfterEdit_Inventory(8, Row, False, False, False)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception, including a failed SQL read or cast, is shown to the user rather than
            ' rethrown.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The close has its own Try, so a failure while closing is swallowed and does not
            ' replace an earlier error.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Function


End Class
End Namespace
