' Opens the serial-number/lot dialog for one row of the repackaged-items grid and writes the
' dialog's result back onto that row. The part's serial settings are read from tblInv joined to
' tblInvSerialTypes. For serialised parts only, the dialog grid is then prefilled, either with
' blank rows sized from the row's quantity and bin allocations or from the clSerialNumbers already
' stored in the row's UserData. On OK the edited rows replace UserData as a new clSerialNumbers,
' the row is marked "Assigned", and a changed total is pushed through FlxAfterEditRepackagedItems;
' on cancel only the quantity is reconciled with what is already stored. The connection is opened
' on entry and closed in the Finally block.
#Region " Imports "

Imports System.Data.SqlClient
Imports Palladium.DAL
Imports Palladium.Entities

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking

#Region " Serial No / Lots - Repackaged Items "

    ''' <summary>
    ''' Row indexes flxRepackagedItems, where every loop here starts at 1, so data rows start at 1.
    ''' Column 1 gives the part number for the lookup, column 3 the value copied into each dialog
    ''' row's column 1, column 4 the quantity, column 14 the decimal flag, and columns 19 and 16 the
    ''' bin code and bin id.
    ''' </summary>
    Friend Function RefreshSerialNumbersRepackagedItems(ByVal Row As Integer) As Boolean

        Try

            ' The connection is opened only when it is not already open; whichever way the method
            ' exits, the Finally block closes mSystemVariables.cn.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim bSerialised As Boolean = False
            Dim bMethod As Boolean = False
            Dim iMin As Integer = 0
            Dim iMax As Integer = 0
            Dim iFormat As Integer = 0
            Dim iType As Integer = 0
            Dim bTrackExpiredDates As Boolean = False
            Dim strUnit As String = ""
            Dim strDimRestriction As String = ""
            Dim iAuthorisationActionSt As Integer = 0
            Dim bIsDecimalAllowed As Boolean = False
            Dim iDaysExpire As Integer = 0
            Dim strInvSerialType As String = ""
            Dim bAutoCreateLotNumber As Boolean = False
            Dim iLotNumberStartsFrom As Integer = 0
            Dim iLotNextNumber As Integer = 0

            ' Column 14 decides whether the dimension restriction is read, how the quantity is
            ' taken, and whether new non-lot rows start at quantity 0 or 1.
            bIsDecimalAllowed = CBool(flxRepackagedItems.Item(Row, 14))

            ' The LEFT JOIN keeps parts that have no serial type, and ISNULL turns each missing
            ' setting into 0 or an empty string, except the next lot number, which defaults to 1.
            Dim cmd As New SqlCommand _
                ("SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.intMin,0), ISNULL(tblInvSerialTypes.intMax,0), ISNULL(tblInvSerialTypes.intFormat,0), ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit, ISNULL(tblInvSerialTypes.intExpiryDateAuthAS,0), ISNULL(tblInvSerialTypes.strDimProCode,'') " &
                  ", ISNULL(tblInvSerialTypes.strInvSerialType,'') AS strInvSerialType " &
                  ", ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber,0) AS bitAutoCreateLotNumber, ISNULL(tblInvSerialTypes.intLotNumberStartsFrom, 0) AS intLotNumberStartsFrom" &
                  ", ISNULL(tblInvSerialTypes.intNextLotNumber, 1) AS intNextLotNumber, ISNULL(tblInvSerialTypes.intDaysExpire, 0) AS intDaysExpire " &
                  "FROM tblInv " &
                  "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                  "WHERE tblInv.strPartNumber = @SQPart" _
                    , cn)
            cmd.Parameters.AddWithValue("@SQPart", flxRepackagedItems.Item(Row, 1))

            ' The result of Read is not checked: if no tblInv row matches the part number, reading
            ' the columns throws and control passes to the Catch block, which shows the error
            ' dialog.
            Using dr As SqlDataReader = cmd.ExecuteReader
                dr.Read()
                bSerialised = CBool(dr.Item(0))
                bMethod = CBool(dr.Item(1))
                iMin = CInt(dr.Item(2))
                iMax = CInt(dr.Item(3))
                iFormat = CInt(dr.Item(4))
                iType = CInt(dr.Item(5))
                bTrackExpiredDates = CBool(dr.Item(6))
                strUnit = CStr(dr.Item(7))
                iAuthorisationActionSt = CInt(dr.Item(8))
                ' The dimension restriction is only passed on for decimal-allowed parts; otherwise
                ' the dialog receives the empty string.
                If bIsDecimalAllowed Then strDimRestriction = CStr(dr.Item(9))
                iDaysExpire = CInt(dr.Item("intDaysExpire"))
                strInvSerialType = CStr(dr.Item("strInvSerialType"))

                ' These fallbacks repeat the defaults the query already applies with ISNULL:
                ' false, 0 and 1.
                bAutoCreateLotNumber = IIf(IsDBNull(dr.Item("bitAutoCreateLotNumber")), False, CBool(dr.Item("bitAutoCreateLotNumber")))
                iLotNumberStartsFrom = IIf(IsDBNull(dr.Item("intLotNumberStartsFrom")), 0, CInt(dr.Item("intLotNumberStartsFrom")))
                iLotNextNumber = IIf(IsDBNull(dr.Item("intNextLotNumber")), 1, CInt(dr.Item("intNextLotNumber")))

                dr.Close()
            End Using

            ' Non-serialised parts skip everything below, so no dialog is shown and the row is
            ' left unchanged.
            If bSerialised Then

                ' Collects each serial number already assigned elsewhere in this document, paired
                ' with its part number. Other "Assigned" repackaged rows are included and the
                ' current row is excluded, so its own serials are not counted. The list reaches
                ' the dialog through lstSerialNum.
                Dim lstSerialNum As New List(Of KeyValuePair(Of String, String))
                For i = 1 To flxRepackagedItems.Rows.Count - 1
                    If i <> Row And CStr(flxRepackagedItems.Item(i, 10)) = "Assigned" Then
                        Dim OSerNumbers As clSerialNumbers
                        ' An "Assigned" row is expected to carry a clSerialNumbers in UserData;
                        ' the Count loop relies on it.
                        OSerNumbers = flxRepackagedItems.Rows(i).UserData
                        For jval As Integer = 1 To OSerNumbers.Count
                            lstSerialNum.Add(New KeyValuePair(Of String, String)(OSerNumbers.Item(jval - 1).SerialNumber, flxRepackagedItems.Item(i, 1)))
                        Next
                    End If
                Next
                ' Every "Assigned" row of the original-items grid is added too, with no row
                ' excluded.
                For iI As Integer = 1 To flxOriginalIItems.Rows.Count - 1
                    If CStr(flxOriginalIItems.Item(iI, 10)) = "Assigned" Then
                        Dim OSerNumbers As clSerialNumbers
                        OSerNumbers = flxOriginalIItems.Rows(iI).UserData
                        For jval As Integer = 1 To OSerNumbers.Count
                            lstSerialNum.Add(New KeyValuePair(Of String, String)(OSerNumbers.Item(jval - 1).SerialNumber, flxOriginalIItems.Item(iI, 1)))
                        Next
                    End If
                Next

                ' For decimal-allowed parts the grid quantity is used only once serials are
                ' stored; on a first visit decQty stays 0. Whole-quantity parts always take column
                ' 4.
                Dim decQty As Decimal = 0
                If bIsDecimalAllowed Then
                    If Not (flxRepackagedItems.Rows(Row).UserData Is Nothing) Then decQty = flxRepackagedItems.Item(Row, 4)
                Else
                    decQty = flxRepackagedItems.Item(Row, 4)
                End If

                ' The bin allocations recorded for this row, each with a bin code, a bin id and an
                ' issue quantity. They drive the bin prefill below and are also passed to the
                ' dialog.
                Dim lstNotRec = listInvBinExtRIRowId.Where(Function(y) y.intRowId = Row).ToList()

                ' The positional arguments must follow the frmSerialNumbers constructor order
                ' exactly. The transaction type marks the call as serving repackaged items, and
                ' dtpDate with iDaysExpire go in as the last arguments.
                Dim frmSer = New frmSerialNumbers(False, lblDocNumber.Text, Row _
                                                      , flxRepackagedItems.Item(Row, 1) _
                                                      , flxRepackagedItems.Item(Row, 3) _
                                                      , decQty, iMin _
                                                      , iMax _
                                                      , iFormat _
                                                      , bMethod _
                                                      , iType _
                                                      , bTrackExpiredDates _
                                                      , iAuthorisationActionSt _
                                                      , frmSerialNumbers.TranType.InvRepackagedItems _
                                                      , "" _
                                                      , "" _
                                                      , strDimRestriction _
                                                      , bIsDecimalAllowed _
                                                      , True _
                                                      , False _
                                                      , False _
                                                      , False _
                                                      , flxRepackagedItems.Item(Row, 16) _
                                                      , False, lstNotRec, False, False, bAutoCreateLotNumber,
                                                      "", iLotNumberStartsFrom, False, iLotNextNumber, dtpDate.Value, iDaysExpire)

                frmSer.lstSerialNum = lstSerialNum
                ' Redraw stays off while many cells are written and is switched back on just
                ' before the dialog is shown.
                frmSer.flxSerialNumbers.Redraw = False

                ' With no serials stored yet, fresh rows are built; otherwise the stored serials
                ' are loaded for editing.
                If flxRepackagedItems.Rows(Row).UserData Is Nothing Then

                    frmSer.decUnassigned = decQty

                    'check if lot/batch 
                    If iType = 1 Then

                        ' Lot/batch parts start with a single row. It is extended below to one row
                        ' per bin allocation when the bin field holds a comma-separated list.
                        frmSer.flxSerialNumbers.Rows.Count = 2
                        'if bin field not empty
                        If Not flxRepackagedItems.Item(Row, 16) Is Nothing Then
                            'if bin field content 1 bin code
                            If Not flxRepackagedItems.Item(Row, 16).ToString.Contains(",") Then
                                ' A single bin takes its code from column 19 and its id from
                                ' column 16.
                                frmSer.flxSerialNumbers.Item(1, 2) = CStr(flxRepackagedItems.Item(Row, 19))
                                frmSer.flxSerialNumbers.Item(1, 17) = CStr(flxRepackagedItems.Item(Row, 16))
                            Else 'populate bin and bin ID
                                ' The first allocation fills row 1 and each further allocation
                                ' appends a row, so three allocations give rows 1 to 3, each with
                                ' its own bin code and id.
                                For j As Integer = 0 To lstNotRec.Count - 1
                                    If j = 0 Then
                                        frmSer.flxSerialNumbers.Item(1, 2) = lstNotRec(j).strBinCode
                                        frmSer.flxSerialNumbers.Item(1, 17) = CStr(lstNotRec(j).lngBinId)
                                    Else
                                        frmSer.flxSerialNumbers.Rows.Count += 1
                                        frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 2) = lstNotRec(j).strBinCode
                                        frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 17) = CStr(lstNotRec(j).lngBinId)
                                    End If
                                Next
                            End If
                        End If
                        'repeat serial no / Lot for all rows
                        For i As Integer = 1 To frmSer.flxSerialNumbers.Rows.Count - 1
                            ' Every lot row starts with quantity 0 and no lot number, so the user
                            ' splits the quantity across the lots. The old-value columns 8 to 10
                            ' start empty. Column 13 carries Row, which is saved as each serial's
                            ' LineNumber.
                            frmSer.flxSerialNumbers.Item(i, 1) = CStr(flxRepackagedItems.Item(Row, 3))
                            frmSer.flxSerialNumbers.Item(i, 3) = ""
                            frmSer.flxSerialNumbers.Item(i, 4) = 0D
                            frmSer.flxSerialNumbers.Item(i, 5) = strUnit
                            If bTrackExpiredDates Then
                                ' With expiry tracking, the default expiry comes from the document
                                ' date and the serial type's days-to-expire; otherwise the current
                                ' time only fills the cell.
                                frmSer.flxSerialNumbers.Item(i, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDate.Value, iDaysExpire)
                            Else
                                frmSer.flxSerialNumbers.Item(i, 7) = Date.Now
                            End If

                            frmSer.flxSerialNumbers.Item(i, 8) = ""
                            frmSer.flxSerialNumbers.Item(i, 9) = 0D
                            frmSer.flxSerialNumbers.Item(i, 10) = Date.Now
                            frmSer.flxSerialNumbers.Item(i, 12) = iType
                            frmSer.flxSerialNumbers.Item(i, 13) = Row

                            If bAutoCreateLotNumber Then

                                ' The lot number is built from the row's list returned by
                                ' GetCreatedSerialNumbers, the format and the next number. Column
                                ' 19 flags the lot as newly created and is saved as
                                ' IsNewLotNumber.
                                Dim lstLots As List(Of String) = Me.GetCreatedSerialNumbers(Row)

                                frmSer.flxSerialNumbers.Item(i, 3) = clInvLotNumber.AutoCreateLotNUmber(iFormat, iLotNextNumber, lstLots)
                                frmSer.flxSerialNumbers.Item(i, 19) = True
                            End If

                        Next

                    Else ' if not lot / batch

                        If bIsDecimalAllowed Then
                            ' Non-lot decimal parts get one row per bin allocation. Whole-quantity
                            ' parts get one row per unit: a quantity of 5 gives rows 1 to 5, each
                            ' holding quantity 1.
                            frmSer.flxSerialNumbers.Rows.Count = lstNotRec.Count + 1
                        Else
                            frmSer.flxSerialNumbers.Rows.Count = decQty + 1
                        End If

                        For i As Integer = 1 To frmSer.flxSerialNumbers.Rows.Count - 1
                            frmSer.flxSerialNumbers.Item(i, 1) = CStr(flxRepackagedItems.Item(Row, 3))
                            frmSer.flxSerialNumbers.Item(i, 3) = ""
                            If bIsDecimalAllowed Then
                                frmSer.flxSerialNumbers.Item(i, 4) = 0D
                            Else
                                frmSer.flxSerialNumbers.Item(i, 4) = 1D
                            End If
                            frmSer.flxSerialNumbers.Item(i, 5) = strUnit
                            frmSer.flxSerialNumbers.Item(i, 2) = ""
                            frmSer.flxSerialNumbers.Item(i, 17) = ""

                            ' A single bin in column 19 is copied to each row. A comma-separated
                            ' list leaves the bin cells empty here for the allocation loop to
                            ' fill.
                            If Not flxRepackagedItems.Item(Row, 19) Is Nothing Then
                                'if the bin is not a comma separated list of bins
                                If Not flxRepackagedItems.Item(Row, 19).ToString.Contains(",") Then
                                    frmSer.flxSerialNumbers.Item(i, 2) = CStr(flxRepackagedItems.Item(Row, 19))
                                    frmSer.flxSerialNumbers.Item(i, 17) = CStr(flxRepackagedItems.Item(Row, 16))
                                End If
                            End If

                            frmSer.flxSerialNumbers.Item(i, 7) = Date.Now
                            frmSer.flxSerialNumbers.Item(i, 8) = ""
                            frmSer.flxSerialNumbers.Item(i, 9) = 0D
                            frmSer.flxSerialNumbers.Item(i, 10) = Date.Now
                            frmSer.flxSerialNumbers.Item(i, 12) = iType
                            frmSer.flxSerialNumbers.Item(i, 13) = Row

                            'populate bin / bin id
                            Dim iCount As Decimal = 0
                            ' Spreads the allocations over the rows. Decimal parts map allocation
                            ' j directly to row j+1. For whole-quantity parts, each allocation
                            ' gets a run of rows as long as its issue quantity: with allocations
                            ' of 3 and 2, iCount goes from 0 to 3, rows 1 to 3 get the first bin
                            ' and rows 4 to 5 the second. iCount restarts for each outer row, so
                            ' the same mapping is written again on every pass.
                            For j As Integer = 0 To lstNotRec.Count - 1
                                If bIsDecimalAllowed Then
                                    frmSer.flxSerialNumbers.Item(j + 1, 2) = lstNotRec(j).strBinCode
                                    frmSer.flxSerialNumbers.Item(j + 1, 17) = CStr(lstNotRec(j).lngBinId)
                                Else
                                    If j = 0 Then

                                        For iBinRow As Integer = 1 To CInt(lstNotRec(j).decIssueQty)
                                            frmSer.flxSerialNumbers.Item(iBinRow, 2) = lstNotRec(j).strBinCode
                                            frmSer.flxSerialNumbers.Item(iBinRow, 17) = CStr(lstNotRec(j).lngBinId)
                                        Next
                                        iCount += lstNotRec(j).decIssueQty
                                    Else
                                        For iBinRow As Integer = CInt(iCount + 1) To CInt(lstNotRec(j).decIssueQty + iCount)
                                            frmSer.flxSerialNumbers.Item(iBinRow, 2) = lstNotRec(j).strBinCode
                                            frmSer.flxSerialNumbers.Item(iBinRow, 17) = CStr(lstNotRec(j).lngBinId)
                                        Next
                                        iCount += lstNotRec(j).decIssueQty
                                    End If
                                End If
                            Next
                        Next
                    End If

                Else 'if not empty

                    ' if YES, check whether batch or not 
                    Dim SerNumbers As clSerialNumbers
                    ' Each stored clSerialNumber becomes one dialog row. Its serial, quantity and
                    ' expiry are also copied into columns 8 to 10, so the save step can tell which
                    ' entries were edited.
                    SerNumbers = flxRepackagedItems.Rows(Row).UserData

                    frmSer.decUnassigned = decQty

                    ' The row count is set to exactly one grid row per stored serial before any
                    ' further rows are appended.
                    frmSer.flxSerialNumbers.Rows.Count = SerNumbers.Count + 1
                    ' iQty totals the stored quantities so the code below can tell whether the row
                    ' quantity has grown since the serials were assigned.
                    Dim iQty As Decimal = 0
                    For i As Integer = 1 To SerNumbers.Count
                        iQty += SerNumbers.Item(i - 1).Quantity
                        frmSer.flxSerialNumbers.Item(i, 1) = CStr(flxRepackagedItems.Item(Row, 3))
                        ' LastDoc is shown only when it is non-empty; column 0 is read back into
                        ' LastDoc on save.
                        If SerNumbers.Item(i - 1).LastDoc.Length > 0 Then
                            frmSer.flxSerialNumbers.Item(i, 0) = SerNumbers.Item(i - 1).LastDoc
                        End If

                        frmSer.flxSerialNumbers.Item(i, 2) = SerNumbers.Item(i - 1).Bin
                        frmSer.flxSerialNumbers.Item(i, 17) = SerNumbers.Item(i - 1).BinID
                        frmSer.flxSerialNumbers.Item(i, 3) = SerNumbers.Item(i - 1).SerialNumber
                        frmSer.flxSerialNumbers.Item(i, 4) = SerNumbers.Item(i - 1).Quantity
                        frmSer.flxSerialNumbers.Item(i, 5) = SerNumbers.Item(i - 1).Unit
                        If bTrackExpiredDates Then
                            frmSer.flxSerialNumbers.Item(i, 7) = SerNumbers.Item(i - 1).ExpiryDate
                        Else
                            frmSer.flxSerialNumbers.Item(i, 7) = Date.Now
                        End If
                        frmSer.flxSerialNumbers.Item(i, 8) = frmSer.flxSerialNumbers.Item(i, 3)
                        frmSer.flxSerialNumbers.Item(i, 9) = frmSer.flxSerialNumbers.Item(i, 4)
                        frmSer.flxSerialNumbers.Item(i, 10) = frmSer.flxSerialNumbers.Item(i, 7)
                        frmSer.flxSerialNumbers.Item(i, 12) = SerNumbers.Item(i - 1).SerialLotType
                        frmSer.flxSerialNumbers.Item(i, 13) = SerNumbers.Item(i - 1).LineNumber
                        ' The dimension is shown only for serials saved with DimensionExists set.
                        If SerNumbers.Item(i - 1).DimensionExists = True Then
                            frmSer.flxSerialNumbers.Item(i, 15) = SerNumbers.Item(i - 1).Dimension
                        End If
                    Next

                    ' check to see If more serial numbers need to be added
                    If decQty > iQty And Not bIsDecimalAllowed Then
                        'check if lot/batch 
                        If iType = 1 Then
                            ' Only whole-quantity parts whose row quantity exceeds the stored
                            ' total reach here. Lot/batch gets a single blank row however large
                            ' the shortfall, prefilled like the fresh lot rows above, including an
                            ' auto-created lot number when that is enabled.
                            frmSer.flxSerialNumbers.Rows.Count += 1
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxRepackagedItems.Item(Row, 3))
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 3) = ""
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 5) = strUnit
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 2) = ""
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 17) = ""
                            If Not flxRepackagedItems.Item(Row, 19) Is Nothing Then
                                'if the bin is not a comma separated list of bins
                                If Not flxRepackagedItems.Item(Row, 19).ToString.Contains(",") Then
                                    frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxRepackagedItems.Item(Row, 19))
                                    frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxRepackagedItems.Item(Row, 16))
                                End If
                            End If
                            If bTrackExpiredDates Then
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDate.Value, iDaysExpire)
                            Else
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                            End If
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 12) = iType
                            frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 13) = Row

                            If bAutoCreateLotNumber Then

                                Dim lstLots As List(Of String) = Me.GetCreatedSerialNumbers(Row)

                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 3) = clInvLotNumber.AutoCreateLotNUmber(iFormat, iLotNextNumber, lstLots)
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 19) = True
                            End If
                        Else 'if not lot / batch
                            ' Other types get one blank row per missing serial, counted against
                            ' the number of stored serials rather than their quantities: a
                            ' quantity of 5 with 3 stored serials appends 2 rows.
                            ' bIsDecimalAllowed is always false in this branch, so each new row
                            ' holds quantity 1.
                            For i As Integer = 1 To CInt(decQty - SerNumbers.Count)
                                frmSer.flxSerialNumbers.Rows.Count += 1
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxRepackagedItems.Item(Row, 3))
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                If bIsDecimalAllowed Then
                                    frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                Else
                                    frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 4) = 1D
                                End If

                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 5) = strUnit
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 2) = ""
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 17) = ""
                                If Not flxRepackagedItems.Item(Row, 19) Is Nothing Then
                                    'if the bin is not a comma separated list of bins
                                    If Not flxRepackagedItems.Item(Row, 19).ToString.Contains(",") Then
                                        frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxRepackagedItems.Item(Row, 19))
                                        frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxRepackagedItems.Item(Row, 16))
                                    End If
                                End If
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 12) = iType
                                frmSer.flxSerialNumbers.Item(frmSer.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Next
                        End If
                    End If
                End If

                frmSer.flxSerialNumbers.Redraw = True

                ' On OK every dialog row is rebuilt into a new clSerialNumbers that replaces
                ' UserData, and the quantities are summed into decAssignedQty.
                If frmSer.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim decAssignedQty As Decimal = 0
                    oSerialNumbers = New clSerialNumbers
                    For iC As Integer = 1 To frmSer.flxSerialNumbers.Rows.Count - 1
                        decAssignedQty += CDec(frmSer.flxSerialNumbers.Item(iC, 4))
                        Dim OSerNumber As New clSerialNumber
                        If Not frmSer.flxSerialNumbers.Item(iC, 0) Is Nothing Then
                            OSerNumber.LastDoc = CStr(frmSer.flxSerialNumbers.Item(iC, 0))
                        End If
                        OSerNumber.SerialNumber = CStr(frmSer.flxSerialNumbers.Item(iC, 3))
                        OSerNumber.Location = CStr(frmSer.flxSerialNumbers.Item(iC, 1))
                        OSerNumber.Quantity = CDec(frmSer.flxSerialNumbers.Item(iC, 4))
                        OSerNumber.Unit = CStr(frmSer.flxSerialNumbers.Item(iC, 5))
                        OSerNumber.ExpiryDateExists = bTrackExpiredDates
                        OSerNumber.ExpiryDate = CDate(frmSer.flxSerialNumbers.Item(iC, 7))
                        OSerNumber.SerialLotType = CInt(frmSer.flxSerialNumbers.Item(iC, 12))
                        OSerNumber.LineNumber = CInt(frmSer.flxSerialNumbers.Item(iC, 13))
                        OSerNumber.DimensionExists = bIsDecimalAllowed
                        OSerNumber.Dimension = CStr(frmSer.flxSerialNumbers.Item(iC, 15))
                        ' The old serial, quantity and expiry are kept only when column 8 has a
                        ' value and the serial now differs from it. The comparison ignores case:
                        ' "A1" edited to "B2" records A1 as the old serial, while "a1" against
                        ' "A1" counts as unchanged and resets the old fields.
                        If CStr(frmSer.flxSerialNumbers.Item(iC, 8)).Length > 0 And (StrComp(CStr(frmSer.flxSerialNumbers.Item(iC, 3)), CStr(frmSer.flxSerialNumbers.Item(iC, 8)), CompareMethod.Text) <> 0) Then
                            OSerNumber.OldSerialNumber = CStr(frmSer.flxSerialNumbers.Item(iC, 8))
                            OSerNumber.OldQuantity = CStr(frmSer.flxSerialNumbers.Item(iC, 9))
                            OSerNumber.OldExpiryDate = CDate(frmSer.flxSerialNumbers.Item(iC, 10))
                        Else
                            OSerNumber.OldSerialNumber = ""
                            OSerNumber.OldQuantity = 0
                            OSerNumber.OldExpiryDate = Date.Now
                        End If
                        'set bin and bin Id when saved
                        OSerNumber.Bin = CStr(frmSer.flxSerialNumbers.Item(iC, 2))
                        ' CLng needs a numeric bin id here; an empty cell raises an exception,
                        ' which goes to the Catch block.
                        OSerNumber.BinID = CLng(frmSer.flxSerialNumbers.Item(iC, 17))
                        OSerNumber.InvSerialType = strInvSerialType
                        ' Column 19 is set only for auto-created lots, so any row where it was
                        ' never set is saved as not new.
                        OSerNumber.IsNewLotNumber = IIf(IsNothing(frmSer.flxSerialNumbers.Item(iC, 19)), False, frmSer.flxSerialNumbers.Item(iC, 19))

                        oSerialNumbers.Add(OSerNumber)
                    Next
                    ' On a later call for this row, this stored collection is read back in the
                    ' "not empty" branch; calls for other rows read it when they build
                    ' lstSerialNum.
                    flxRepackagedItems.Rows(Row).UserData = oSerialNumbers
                    flxRepackagedItems.Item(Row, 10) = "Assigned"
                    ' When the dialog total differs from the row quantity, columns 4 and 17 take
                    ' the assigned total and the row's after-edit logic runs for column 4. For
                    ' example, a quantity of 5 with 4 serials entered sets the row to 4. Lot/batch
                    ' and decimal parts pass True as the fourth argument; whole-quantity non-lot
                    ' parts pass False.
                    If decQty <> decAssignedQty Then
                        flxRepackagedItems.Item(Row, 4) = decAssignedQty
                        flxRepackagedItems.Item(Row, 17) = decAssignedQty
                        If iType = 1 Then 'lot / batch
                            Call FlxAfterEditRepackagedItems(4, Row, False, True, False)
                        Else
                            If bIsDecimalAllowed Then
                                flxRepackagedItems.Item(Row, 17) = decAssignedQty
                                Call FlxAfterEditRepackagedItems(4, Row, False, True, False)
                            Else
                                Call FlxAfterEditRepackagedItems(4, Row, False, False, False)
                            End If
                        End If
                    End If
                Else
                    ' On cancel, if nothing is stored the method exits, and the Finally block
                    ' still closes the connection. Otherwise the quantity is reconciled with the
                    ' stored serials.
                    Dim OSerNumbers As clSerialNumbers = flxRepackagedItems.Rows(Row).UserData
                    If OSerNumbers Is Nothing Then Exit Function
                    Dim iUnassignedQty As Decimal = 0

                    ' Lot and decimal parts sum the serial quantities, while whole-quantity parts
                    ' count entries, so 4 stored serials against a quantity of 6 set column 4 back
                    ' to 4.
                    If iType = 1 Then
                        For i As Integer = 1 To OSerNumbers.Count
                            iUnassignedQty += OSerNumbers.Item(i - 1).Quantity
                        Next

                    ElseIf bIsDecimalAllowed Then
                        For i As Integer = 1 To OSerNumbers.Count
                            iUnassignedQty += OSerNumbers.Item(i - 1).Quantity
                        Next
                    Else
                        iUnassignedQty = OSerNumbers.Count
                    End If

                    If decQty <> iUnassignedQty Then
                        flxRepackagedItems.Item(Row, 4) = iUnassignedQty
                        Call FlxAfterEditRepackagedItems(4, Row, False, False, False)
                    End If

                End If

            End If

        Catch ex As Exception
            ' Failures in the query, the conversions, the dialog set-up or the write-back are
            ' shown through the shared error dialog instead of propagating.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are swallowed so they cannot replace the outcome of the
                ' main block.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then _
                    mSystemVariables.cn.Close()
            Catch

            End Try
        End Try

    End Function

#End Region

End Class
End Namespace
