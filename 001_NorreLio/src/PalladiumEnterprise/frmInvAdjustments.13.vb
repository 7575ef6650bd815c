' Opens the serial-number dialog for one adjustment grid line and writes the result back onto that
' line. The part's tracking settings are read from the database first, and a part with tracking
' off gets no dialog at all. The dialog grid is seeded with blank rows when the line has no stored
' serials, or with the stored serials plus padding rows when it has. On OK the grid becomes a new
' serial collection in the line's UserData, the line is marked Assigned and its quantity is set to
' the dialog total. On Cancel the quantity is reset to the total of the serials already stored,
' and FlxAfterEdit runs after any quantity change.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits Form
#Region "Subs"
    ''' <summary>
    ''' Row is a 1-based line of flxAdjustment, whose column 1 holds the part number, column 4 the
    ''' signed quantity and column 14 the assignment status. Any exception inside is shown through
    ''' the error dialog rather than passed to the caller.
    ''' </summary>
    Friend Function RefreshSerialNumbers(ByVal Row As Integer, Optional ByVal Quantity As Integer = 1) As Boolean
        Try
            ' Opened only if needed; the Finally block closes it again whatever state it was in on
            ' entry, so callers always get it back closed.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim PartTracking As Boolean = False, SerialMethod As Boolean = False, SerialMin As Integer = 0, SerialMax As Integer = 0, SerialFormat As Integer = 0, SerialType As Integer = 0
            Dim lExpiryDate As Boolean = False, strUnit As String = "", InvSerialType As String = ""
            Dim LotExpiryAuthority As Integer = 0
            ' Column 17 holds the line's dimension flag; it decides whether a dimension code is
            ' read, how rows are seeded and how totals are counted further down.
            Dim IsProDim As Boolean = flxAdjustment.Item(Row, 17)

            ' The LEFT JOIN keeps the part row even when it has no serial type, and the ISNULL
            ' defaults then give zeros, False and empty text, with the next number defaulting to
            ' 1.
            Dim SQPart1 As String = "SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), " +
                "ISNULL(tblInvSerialTypes.intMin,0), ISNULL(tblInvSerialTypes.intMax,0), ISNULL(tblInvSerialTypes.intFormat,0), " +
                "ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit, " +
                "ISNULL(tblInvSerialTypes.intExpiryDateAuthAD,0), ISNULL(tblInvSerialTypes.strInvSerialType,'')" +
                ", ISNULL(tblInvSerialTypes.strDimProCode,''), ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber,0) AS bitAutoCreateLotNumber, " +
                "ISNULL(tblInvSerialTypes.intLotNumberStartsFrom, 0) AS intLotNumberStartsFrom, ISNULL(tblInvSerialTypes.intNextLotNumber, 1) AS intNextLotNumber" +
                ", ISNULL(tblInvSerialTypes.intDaysExpire, 0) AS intDaysExpire " +
                " FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " +
                "WHERE tblInv.strPartNumber = @SQPart"
            Dim cmdPart1 As New SqlCommand(SQPart1, cn)
            ' The part number from column 1 is passed as a parameter rather than joined into the
            ' SQL text.
            cmdPart1.Parameters.AddWithValue("@SQPart", flxAdjustment.Item(Row, 1))
            Dim ProDim As String = ""
            Dim bAutoCreateLotNumber As Boolean = False, intLotNumberStartsFrom As Integer = 0, intNextLotNumber As Integer = 1
            Dim intDaysExpire As Integer = 0
            Using drPart1 As SqlDataReader = cmdPart1.ExecuteReader
                ' The result of Read is not checked; if no part matches, reading the columns
                ' throws and the Catch shows the error.
                drPart1.Read()
                PartTracking = drPart1(0) : SerialMethod = drPart1(1) : SerialMin = drPart1(2) : SerialMax = drPart1(3) : SerialFormat = drPart1(4) : SerialType = drPart1(5) : lExpiryDate = drPart1(6) : strUnit = drPart1(7)
                LotExpiryAuthority = drPart1(8)
                InvSerialType = drPart1(9)
                ' The dimension code is taken only for dimension lines, so ProDim stays empty
                ' otherwise.
                If IsProDim Then
                    ProDim = drPart1(10)
                End If
                ' The days-to-expire value feeds the default expiry dates below and is also passed
                ' to the dialog.
                intDaysExpire = drPart1("intDaysExpire")
                ' These fallbacks mirror the ISNULL defaults in the query: False, 0 and 1.
                bAutoCreateLotNumber = IIf(IsDBNull(drPart1("bitAutoCreateLotNumber")) = True, False, CBool(drPart1("bitAutoCreateLotNumber")))
                intLotNumberStartsFrom = IIf(IsDBNull(drPart1("intLotNumberStartsFrom")) = True, 0, CInt(drPart1("intLotNumberStartsFrom")))
                intNextLotNumber = IIf(IsDBNull(drPart1("intNextLotNumber")) = True, 1, CInt(drPart1("intNextLotNumber")))
                drPart1.Close()
            End Using
            ' Only tracked parts go on; for any other part nothing else runs and the line is left
            ' unchanged.
            If PartTracking = True Then
                ' Collects every serial already stored on other lines marked Assigned, each paired
                ' with that line's part number, and hands the list to the dialog. The current row
                ' is skipped so its own serials are not counted twice.
                Dim lst As New List(Of KeyValuePair(Of String, String))
                For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                    If Len(flxAdjustment.Item(i, 1)) > 0 AndAlso (i <> Row And flxAdjustment.Item(i, 14) = "Assigned") Then
                        Dim SerialNumbers As clSerialNumbers = flxAdjustment.Rows(i).UserData
                        For x As Integer = 1 To SerialNumbers.Count
                            lst.Add(New KeyValuePair(Of String, String)(SerialNumbers.Item(x - 1).SerialNumber, flxAdjustment.Item(i, 1)))
                        Next
                    End If
                Next

                Dim strType As Integer = 0
                Dim isAdd As Boolean = False
                ' The sign of column 4 means opposite things per document type. Under
                ' INV_ADJ_IN_OUT a quantity of -3 gives InventoryAdjOut with isAdd False; under
                ' any other type the same -3 gives InventoryAdjIn with isAdd True. Zero counts as
                ' non-negative in both cases.
                If AdjustmentType = mEnums.PL_AdjustmentDocType.INV_ADJ_IN_OUT Then
                    strType = IIf(CDec(flxAdjustment.Item(Row, 4)) < 0, frmSerialNumbers.TranType.InventoryAdjOut, frmSerialNumbers.TranType.InventoryAdjIn)
                    isAdd = IIf(CDec(flxAdjustment.Item(Row, 4)) < 0, False, True)
                Else
                    strType = IIf(CDec(flxAdjustment.Item(Row, 4)) < 0, frmSerialNumbers.TranType.InventoryAdjIn, frmSerialNumbers.TranType.InventoryAdjOut)
                    isAdd = IIf(CDec(flxAdjustment.Item(Row, 4)) < 0, True, False)
                End If
                ' The dialog always works with the absolute quantity, so -2.5 becomes 2.5; the
                ' sign is restored when the total is written back.
                Dim dQuantity As Decimal = IIf(CDec(flxAdjustment.Item(Row, 4)) < 0, CDec(flxAdjustment.Item(Row, 4)) * -1, CDec(flxAdjustment.Item(Row, 4)))
                Dim frmSN As New frmSerialNumbers(False, lblDocNumber.Text, Row, flxAdjustment.Item(Row, 1), cboLocation.Text, dQuantity, SerialMin, SerialMax, SerialFormat, SerialMethod,
                                                  SerialType, lExpiryDate, LotExpiryAuthority, strType, "", "", ProDim, IsProDim, isAdd, False, False, False, flxAdjustment.Item(Row, 20), True, Nothing, False, False,
                                                  bAutoCreateLotNumber, "", intLotNumberStartsFrom, False, intNextLotNumber, dtpBuildDate.Value, intDaysExpire)
                frmSN.lstSerialNum = lst
                ' Redraw is off while the dialog grid is filled and switched back on just before
                ' the dialog is shown.
                frmSN.flxSerialNumbers.Redraw = False
                ' No stored serials yet, so the rows are seeded. Serial type 1 gets a single row
                ' with quantity 0; other types get one row per unit with quantity 1, or a single
                ' 0-quantity row for dimension lines.
                If flxAdjustment.Rows(Row).UserData Is Nothing Then
                    frmSN.decUnassigned = dQuantity
                    If SerialType = 1 Then
                        ' Grid row 0 is the header, so a count of 2 means one data row.
                        frmSN.flxSerialNumbers.Rows.Count = 2
                        frmSN.flxSerialNumbers.Item(1, 1) = cboLocation.Text
                        frmSN.flxSerialNumbers.Item(1, 3) = ""

                        ' Under INV_ADJ_IN_OUT the line's column 22 and column 20 values go
                        ' straight into dialog columns 2 and 17.
                        If AdjustmentType = mEnums.PL_AdjustmentDocType.INV_ADJ_IN_OUT Then
                            frmSN.flxSerialNumbers.Item(1, 2) = CStr(flxAdjustment.Item(Row, 22))
                            frmSN.flxSerialNumbers.Item(1, 17) = CStr(flxAdjustment.Item(Row, 20))
                        Else
                            frmSN.flxSerialNumbers.Item(1, 2) = ""
                            frmSN.flxSerialNumbers.Item(1, 17) = ""
                            ' For other document types they are copied only when column 22 holds
                            ' no comma: "A1" is copied, but "A1,B2" leaves both cells blank.
                            If flxAdjustment.Item(Row, 22) IsNot Nothing AndAlso flxAdjustment.Item(Row, 22).ToString().Contains(",") = False Then
                                frmSN.flxSerialNumbers.Item(1, 2) = CStr(flxAdjustment.Item(Row, 22))
                                frmSN.flxSerialNumbers.Item(1, 17) = CStr(flxAdjustment.Item(Row, 20))
                            End If
                        End If

                        ' A 0 quantity leaves the whole amount to be entered in the dialog, while
                        ' decUnassigned above already carries the full quantity.
                        frmSN.flxSerialNumbers.Item(1, 4) = 0D
                        frmSN.flxSerialNumbers.Item(1, 5) = strUnit
                        If lExpiryDate = True Then
                            ' With expiry tracking on, the default expiry is computed from the
                            ' build date and the configured days to expire; otherwise the current
                            ' time is used.
                            frmSN.flxSerialNumbers.Item(1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpBuildDate.Value, intDaysExpire)
                        Else
                            frmSN.flxSerialNumbers.Item(1, 7) = Date.Now
                        End If
                        ' Columns 8 to 10 hold the original serial, quantity and expiry. They
                        ' start blank, 0 and now here, so on return column 8 is empty and no old
                        ' values are recorded.
                        frmSN.flxSerialNumbers.Item(1, 8) = ""
                        frmSN.flxSerialNumbers.Item(1, 9) = 0D
                        frmSN.flxSerialNumbers.Item(1, 10) = Date.Now
                        ' Columns 12 and 13 carry the serial type and the source line number,
                        ' which are copied back into each serial on OK.
                        frmSN.flxSerialNumbers.Item(1, 12) = SerialType
                        frmSN.flxSerialNumbers.Item(1, 13) = Row

                        ' A number is generated only for incoming lines: a quantity of 0 or more
                        ' under INV_ADJ_IN_OUT, or 0 or less under other types. A zero quantity
                        ' qualifies under both.
                        If bAutoCreateLotNumber = True Then
                            If AdjustmentType = mEnums.PL_AdjustmentDocType.INV_ADJ_IN_OUT Then
                                If CDec(flxAdjustment.Item(Row, 4)) >= 0 Then
                                    ' The serials returned for this row, with the format and next
                                    ' number, decide the generated value. Column 19 flags the row
                                    ' so IsNewLotNumber is set when the dialog returns.
                                    Dim lsCreatedSerials As List(Of String) = GetCreatedSerialNumbers(Row)
                                    frmSN.flxSerialNumbers.Item(1, 3) = clInvLotNumber.AutoCreateLotNUmber(SerialFormat, intNextLotNumber, lsCreatedSerials)
                                    frmSN.flxSerialNumbers.Item(1, 19) = True
                                End If
                            Else
                                If CDec(flxAdjustment.Item(Row, 4)) <= 0 Then
                                    Dim lsCreatedSerials As List(Of String) = GetCreatedSerialNumbers(Row)
                                    frmSN.flxSerialNumbers.Item(1, 3) = clInvLotNumber.AutoCreateLotNUmber(SerialFormat, intNextLotNumber, lsCreatedSerials)
                                    frmSN.flxSerialNumbers.Item(1, 19) = True
                                End If
                            End If
                        End If

                    Else
                        If IsProDim = True Then
                            frmSN.flxSerialNumbers.Rows.Count = 2
                        Else
                            ' One row per unit plus the header, so a quantity of 3 gives 4 rows.
                            frmSN.flxSerialNumbers.Rows.Count = dQuantity + 1
                        End If

                        For i As Integer = 1 To frmSN.flxSerialNumbers.Rows.Count - 1
                            frmSN.flxSerialNumbers.Item(i, 1) = cboLocation.Text
                            frmSN.flxSerialNumbers.Item(i, 3) = ""
                            ' Dimension rows start at 0 so the amount is entered in the dialog;
                            ' per-unit rows each count as 1.
                            If IsProDim = True Then
                                frmSN.flxSerialNumbers.Item(i, 4) = 0D
                            Else
                                frmSN.flxSerialNumbers.Item(i, 4) = 1D
                            End If
                            If AdjustmentType = mEnums.PL_AdjustmentDocType.INV_ADJ_IN_OUT Then
                                frmSN.flxSerialNumbers.Item(i, 2) = CStr(flxAdjustment.Item(Row, 22))
                                frmSN.flxSerialNumbers.Item(i, 17) = CStr(flxAdjustment.Item(Row, 20))
                            Else
                                frmSN.flxSerialNumbers.Item(i, 2) = ""
                                frmSN.flxSerialNumbers.Item(i, 17) = ""
                                If flxAdjustment.Item(Row, 22) IsNot Nothing AndAlso flxAdjustment.Item(Row, 22).ToString().Contains(",") = False Then
                                    frmSN.flxSerialNumbers.Item(i, 2) = CStr(flxAdjustment.Item(Row, 22))
                                    frmSN.flxSerialNumbers.Item(i, 17) = CStr(flxAdjustment.Item(Row, 20))
                                End If
                            End If
                            frmSN.flxSerialNumbers.Item(i, 5) = strUnit
                            ' Per-unit rows always default expiry to the current time, even when
                            ' expiry tracking is on, unlike the type 1 row above.
                            frmSN.flxSerialNumbers.Item(i, 7) = Date.Now
                            frmSN.flxSerialNumbers.Item(i, 8) = ""
                            frmSN.flxSerialNumbers.Item(i, 9) = 0D
                            frmSN.flxSerialNumbers.Item(i, 10) = Date.Now
                            frmSN.flxSerialNumbers.Item(i, 12) = SerialType
                            frmSN.flxSerialNumbers.Item(i, 13) = Row
                        Next
                    End If
                Else
                    ' The line already has serials, so they are loaded into the dialog. Collection
                    ' items are 0-based while grid rows are 1-based, hence x - 1.
                    Dim SerialNumbers As clSerialNumbers = flxAdjustment.Rows(Row).UserData
                    frmSN.decUnassigned = dQuantity
                    frmSN.flxSerialNumbers.Rows.Count = SerialNumbers.Count + 1
                    Dim TotalQT As Decimal = 0
                    For x As Integer = 1 To SerialNumbers.Count
                        ' TotalQT sums the stored quantities so the code below can tell whether
                        ' the line has grown since the last assignment.
                        TotalQT += SerialNumbers.Item(x - 1).Quantity
                        frmSN.flxSerialNumbers.Item(x, 1) = cboLocation.Text
                        ' Column 0 is filled only when a last document is recorded, so it stays
                        ' empty for rows that never had one.
                        If SerialNumbers.Item(x - 1).LastDoc.Length > 0 Then
                            frmSN.flxSerialNumbers.Item(x, 0) = SerialNumbers.Item(x - 1).LastDoc
                        End If
                        frmSN.flxSerialNumbers.Item(x, 2) = SerialNumbers.Item(x - 1).Bin
                        frmSN.flxSerialNumbers.Item(x, 17) = SerialNumbers.Item(x - 1).BinID
                        frmSN.flxSerialNumbers.Item(x, 3) = SerialNumbers.Item(x - 1).SerialNumber
                        frmSN.flxSerialNumbers.Item(x, 4) = SerialNumbers.Item(x - 1).Quantity
                        frmSN.flxSerialNumbers.Item(x, 5) = SerialNumbers.Item(x - 1).Unit
                        If lExpiryDate = True Then
                            frmSN.flxSerialNumbers.Item(x, 7) = SerialNumbers.Item(x - 1).ExpiryDate
                        Else
                            frmSN.flxSerialNumbers.Item(x, 7) = Date.Now
                        End If
                        ' Columns 8 to 10 keep a copy of the serial, quantity and expiry as
                        ' loaded. On OK they are compared with the edited values to detect a
                        ' changed serial.
                        frmSN.flxSerialNumbers.Item(x, 8) = frmSN.flxSerialNumbers.Item(x, 3)
                        frmSN.flxSerialNumbers.Item(x, 9) = frmSN.flxSerialNumbers.Item(x, 4)
                        frmSN.flxSerialNumbers.Item(x, 10) = frmSN.flxSerialNumbers.Item(x, 7)
                        frmSN.flxSerialNumbers.Item(x, 12) = SerialNumbers.Item(x - 1).SerialLotType
                        frmSN.flxSerialNumbers.Item(x, 13) = SerialNumbers.Item(x - 1).LineNumber
                        ' The dimension is shown only when the stored serial carries one.
                        If SerialNumbers.Item(x - 1).DimensionExists = True Then
                            frmSN.flxSerialNumbers.Item(x, 15) = SerialNumbers.Item(x - 1).Dimension
                        End If
                    Next
                    ' Padding rows are added only when the line quantity exceeds the stored total
                    ' and the line is not a dimension line; a line that shrank keeps all its
                    ' stored rows.
                    If dQuantity > TotalQT And Not IsProDim Then
                        If SerialType = 1 Then
                            ' Serial type 1 gets one extra blank row that takes the whole
                            ' shortfall, filled the same way as a freshly seeded type 1 row.
                            frmSN.flxSerialNumbers.Rows.Count += 1

                            frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 1) = cboLocation.Text
                            frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 3) = ""
                            frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                            frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 5) = strUnit
                            If AdjustmentType = mEnums.PL_AdjustmentDocType.INV_ADJ_IN_OUT Then
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxAdjustment.Item(Row, 22))
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxAdjustment.Item(Row, 20))
                            Else
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 2) = ""
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 17) = ""
                                If flxAdjustment.Item(Row, 22) IsNot Nothing AndAlso flxAdjustment.Item(Row, 22).ToString().Contains(",") = False Then
                                    frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxAdjustment.Item(Row, 22))
                                    frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxAdjustment.Item(Row, 20))
                                End If
                            End If
                            If lExpiryDate = True Then
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpBuildDate.Value, intDaysExpire)
                            Else
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                            End If
                            frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                            frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                            frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 12) = SerialType
                            frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 13) = Row

                            ' The same incoming-line rule as the fresh seeding decides whether
                            ' this padding row gets a generated number.
                            If bAutoCreateLotNumber = True Then
                                If AdjustmentType = mEnums.PL_AdjustmentDocType.INV_ADJ_IN_OUT Then
                                    If CDec(flxAdjustment.Item(Row, 4)) >= 0 Then
                                        Dim lsCreatedSerials As List(Of String) = GetCreatedSerialNumbers(Row)
                                        frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 3) = clInvLotNumber.AutoCreateLotNUmber(SerialFormat, intNextLotNumber, lsCreatedSerials)
                                        frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 19) = True
                                    End If
                                Else
                                    If CDec(flxAdjustment.Item(Row, 4)) <= 0 Then
                                        Dim lsCreatedSerials As List(Of String) = GetCreatedSerialNumbers(Row)
                                        frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 3) = clInvLotNumber.AutoCreateLotNUmber(SerialFormat, intNextLotNumber, lsCreatedSerials)
                                        frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 19) = True
                                    End If
                                End If
                            End If

                        Else
                            ' Other types get one 1-quantity row per missing unit. The count uses
                            ' the number of stored entries, not their summed quantity: a quantity
                            ' of 5 with 3 stored serials adds 2 rows.
                            For r As Integer = 1 To dQuantity - SerialNumbers.Count
                                frmSN.flxSerialNumbers.Rows.Count += 1

                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 1) = cboLocation.Text
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                If IsProDim = True Then
                                    frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                Else
                                    frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 4) = 1D
                                End If

                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 5) = strUnit

                                If AdjustmentType = mEnums.PL_AdjustmentDocType.INV_ADJ_IN_OUT Then
                                    frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxAdjustment.Item(Row, 22))
                                    frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxAdjustment.Item(Row, 20))
                                Else
                                    frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 2) = ""
                                    frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 17) = ""
                                    If flxAdjustment.Item(Row, 22) IsNot Nothing AndAlso flxAdjustment.Item(Row, 22).ToString().Contains(",") = False Then
                                        frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxAdjustment.Item(Row, 22))
                                        frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxAdjustment.Item(Row, 20))
                                    End If
                                End If

                                ' Padding rows here default expiry to the current time whatever
                                ' the expiry setting.
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 12) = SerialType
                                frmSN.flxSerialNumbers.Item(frmSN.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Next
                        End If
                    End If
                End If
                frmSN.flxSerialNumbers.Redraw = True
                ' On OK the dialog grid is read back row by row into a fresh collection, which
                ' replaces whatever the line held before.
                If frmSN.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim QT As Decimal = 0
                    oSerialNumbers = New clSerialNumbers
                    For i As Integer = 1 To frmSN.flxSerialNumbers.Rows.Count - 1
                        ' QT totals column 4 over every dialog row and becomes the line's new
                        ' quantity if it differs.
                        QT += CDec(frmSN.flxSerialNumbers.Item(i, 4))
                        Dim add As New clSerialNumber
                        If frmSN.flxSerialNumbers.Item(i, 0) IsNot Nothing Then add.LastDoc = frmSN.flxSerialNumbers.Item(i, 0)
                        add.SerialNumber = frmSN.flxSerialNumbers.Item(i, 3)
                        add.Quantity = frmSN.flxSerialNumbers.Item(i, 4)
                        add.Unit = frmSN.flxSerialNumbers.Item(i, 5)
                        add.ExpiryDateExists = lExpiryDate
                        add.ExpiryDate = frmSN.flxSerialNumbers.Item(i, 7)
                        add.SerialLotType = frmSN.flxSerialNumbers.Item(i, 12)
                        add.LineNumber = frmSN.flxSerialNumbers.Item(i, 13)
                        add.DimensionExists = IsProDim
                        add.Dimension = frmSN.flxSerialNumbers.Item(i, 15)
                        ' Old values are kept only when the row had an original serial and its
                        ' text now differs, compared without case. "ab12" edited to "AB12" counts
                        ' as unchanged, and so do rows that started blank.
                        If CStr(frmSN.flxSerialNumbers.Item(i, 8)).Length > 0 And StrComp(frmSN.flxSerialNumbers.Item(i, 3), frmSN.flxSerialNumbers.Item(i, 8), CompareMethod.Text) <> 0 Then
                            add.OldSerialNumber = frmSN.flxSerialNumbers.Item(i, 8)
                            add.OldQuantity = CDec(CStr(frmSN.flxSerialNumbers.Item(i, 9)))
                            add.OldExpiryDate = frmSN.flxSerialNumbers.Item(i, 10)
                        Else
                            add.OldSerialNumber = ""
                            add.OldQuantity = 0
                            ' Unchanged or new rows get an empty old serial, a zero old quantity
                            ' and the current time as old expiry.
                            add.OldExpiryDate = Date.Now
                        End If
                        add.InvSerialType = InvSerialType
                        add.BinID = frmSN.flxSerialNumbers.Item(i, 17)
                        add.Bin = frmSN.flxSerialNumbers.Item(i, 2)
                        ' Column 19 is empty on rows where no number was generated, which maps to
                        ' False.
                        add.IsNewLotNumber = IIf(IsNothing(frmSN.flxSerialNumbers.Item(i, 19)) = True, False, frmSN.flxSerialNumbers.Item(i, 19))
                        oSerialNumbers.Add(add)
                    Next
                    ' Storing the collection and the Assigned status is what makes these serials
                    ' appear in the other-lines list the next time this method runs for a
                    ' different row.
                    flxAdjustment.Rows(Row).UserData = oSerialNumbers
                    flxAdjustment.Item(Row, 14) = "Assigned"
                    ' The line quantity follows the dialog total and keeps its original sign: a
                    ' line of -4 whose dialog rows sum to 3 becomes -3.
                    If dQuantity <> QT Then
                        If CDec(flxAdjustment.Item(Row, 4)) < 0 Then
                            flxAdjustment.Item(Row, 4) = QT * -1
                        Else
                            flxAdjustment.Item(Row, 4) = QT
                        End If
                        ' For INVOICE and INV_ADJ_IN_OUT documents, column 18 is kept equal to the
                        ' new quantity.
                        If AdjustmentType = mEnums.PL_AdjustmentDocType.INVOICE Or AdjustmentType = mEnums.PL_AdjustmentDocType.INV_ADJ_IN_OUT Then
                            flxAdjustment.Item(Row, 18) = flxAdjustment.Item(Row, 4)
                        End If
                        ' FlxAfterEdit is called for column 4 with its fourth argument True for
                        ' serial type 1 or dimension lines and False otherwise.
                        If SerialType = 1 Then
                            Call FlxAfterEdit(4, Row, False, True, False)
                        Else
                            If IsProDim Then
                                Call FlxAfterEdit(4, Row, False, True, False)
                            Else
                                Call FlxAfterEdit(4, Row, False, False, False)
                            End If
                        End If

                    End If
                Else
                    ' On Cancel the stored serials are left as they were; a line that never had
                    ' any is left untouched.
                    Dim SerialNumbers As clSerialNumbers = flxAdjustment.Rows(Row).UserData
                    If SerialNumbers Is Nothing = True Then Exit Try
                    Dim TotalQT As Decimal = 0
                    ' Type 1 and dimension lines total their stored quantities; for other types
                    ' each stored serial counts as one unit. With 4 stored serials and the line
                    ' edited to 6, cancelling sets the line back to 4, or -4 if it was negative.
                    If SerialType = 1 Then
                        For x As Integer = 1 To SerialNumbers.Count
                            TotalQT += SerialNumbers.Item(x - 1).Quantity
                        Next
                    Else
                        If IsProDim Then
                            For x As Integer = 1 To SerialNumbers.Count
                                TotalQT += SerialNumbers.Item(x - 1).Quantity
                            Next
                        Else
                            TotalQT = SerialNumbers.Count
                        End If
                    End If
                    If dQuantity <> TotalQT Then
                        If CDec(flxAdjustment.Item(Row, 4)) < 0 Then
                            flxAdjustment.Item(Row, 4) = TotalQT * -1
                        Else
                            flxAdjustment.Item(Row, 4) = TotalQT
                        End If
                        ' Column 18 is kept in step here as well, for the same two document types.
                        If AdjustmentType = mEnums.PL_AdjustmentDocType.INVOICE Or AdjustmentType = mEnums.PL_AdjustmentDocType.INV_ADJ_IN_OUT Then
                            flxAdjustment.Item(Row, 18) = flxAdjustment.Item(Row, 4)
                        End If
                        ' The cancel path always passes False as the fourth argument, whatever the
                        ' serial type.
                        Call FlxAfterEdit(4, Row, False, False, False)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user here and the function ends normally instead of
            ' rethrowing.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' A failure while closing is swallowed so it cannot hide the outcome of the main
                ' block.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function
#End Region
End Class
End Namespace
