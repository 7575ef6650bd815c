' Lets a user assign serial or lot numbers to one line of the pick grid, flxSales, through the
' frmSerialNumbers dialog, and stores the result on that grid row. RefreshSerialNumbers reads the
' item's serial settings from tblInv and tblInvSerialTypes, then fills the dialog's grid from one
' of two sources. When the row holds no saved assignment, it builds blank rows from the line
' quantity and the form-level listInvBinExtRowId bin list. When the row already holds a saved
' assignment in UserData, it rebuilds the dialog's rows from that. After the dialog closes, the
' row's UserData, status column and quantity columns are brought back in line with what was
' assigned, and FlxAfterEdit is called to recalculate the line. The shared connection cn is opened
' at the start and closed in the Finally block.
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

#Region "Serial Number Functions"

    ''' <summary>
    ''' Function to automatically adjust serial numbers when adjusting the quantity.
    ''' </summary>
    ''' <param name="Row"></param>
    ''' <param name="Quantity"></param>
    ''' <remarks></remarks>
    Friend Function RefreshSerialNumbers(ByVal Row As Integer, Optional ByVal Quantity As Integer = 1) As Boolean

        Try
            ' Opens the shared connection only if needed. The Finally block closes it whatever
            ' state it was in on entry, so a caller that had it open finds it closed afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim tracking As Boolean = False
            Dim serials As Boolean = False
            Dim serialMin As Integer = 0
            Dim serialMax As Integer = 0
            Dim serialFormat As Integer = 0
            Dim serialType As Integer = 0
            Dim blnExpiryDateExists As Boolean = False
            Dim strUM As String = ""
            Dim intExpiryDateAuthAD As Integer = 0
            Dim strInvSerialType As String = ""
            Dim strDimProcode As String = ""
            ' Column 11 of the sales row marks the line as having a dimension. It is read before
            ' the query because it decides whether the dimension code is kept and how the dialog
            ' rows are shaped. A value CBool cannot convert throws and ends in the Catch block.
            Dim blnHasDimension As Boolean = CBool(flxSales(Row, 11))
            Dim commandCheck As New SqlClient.SqlCommand("SELECT tblInv.bitInvSerialType, " & _
                                                         "ISNULL(tblInvSerialTypes.bitMethod,0), " & _
                                                         "ISNULL(tblInvSerialTypes.intMin,0), " & _
                                                         "ISNULL(tblInvSerialTypes.intMax,0), " & _
                                                         "ISNULL(tblInvSerialTypes.intFormat,0), " & _
                                                         "ISNULL(tblInvSerialTypes.intType,0), " & _
                                                         "ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), " & _
                                                         "tblInv.strBuyUnit, " & _
                                                         "ISNULL(tblInvSerialTypes.intExpiryDateAuthAD,0), " & _
                                                         "ISNULL(tblInvSerialTypes.strInvSerialType,''), " & _
                                                         "ISNULL(tblInvSerialTypes.strDimProCode,'') " & _
                                                         "FROM tblInv " & _
                                                         "LEFT JOIN tblInvSerialTypes " & _
                                                         "ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                         "WHERE tblInv.strPartNumber = @SQPart", cn)
            ' The part number in column 1 of the row selects the tblInv record. The LEFT JOIN lets
            ' an item with no serial type still return a row, with the ISNULL defaults of 0 or an
            ' empty string.
            commandCheck.Parameters.AddWithValue("@SQPart", flxSales(Row, 1))
            Using readerCheck As SqlClient.SqlDataReader = commandCheck.ExecuteReader
                ' Only the first row is read, so one record per part number is expected. The
                ' ordinals below follow the SELECT list order exactly, so reordering the query
                ' means renumbering these reads.
                readerCheck.Read()
                serials = CBool(readerCheck(0))
                tracking = CBool(readerCheck(1))
                serialMin = CInt(readerCheck(2))
                serialMax = CInt(readerCheck(3))
                serialFormat = CInt(readerCheck(4))
                serialType = CInt(readerCheck(5))
                blnExpiryDateExists = CBool(readerCheck(6))
                strUM = CStr(readerCheck(7))
                intExpiryDateAuthAD = CInt(readerCheck(8))
                strInvSerialType = CStr(readerCheck(9))
                ' The dimension code is taken only for dimension lines; for other lines it stays
                ' an empty string when passed to the dialog.
                If blnHasDimension Then strDimProcode = CStr(readerCheck(10))
                readerCheck.Close()
            End Using

            ' Items whose serial flag is off skip all of the work below. For them the function
            ' shows no dialog and leaves the row unchanged.
            If serials Then
                ''We only need to fill the tble in case user clicks ok.
                Dim _stringBuilderItem As New List(Of KeyValuePair(Of String, String))
                ''Get the already added assigned serials
                Dim listInvBinExt As List(Of InvBinExt)
                ' Walks every other grid row whose status in column 8 is "Assigned" and collects
                ' each stored serial paired with that row's part number. The list is handed to the
                ' dialog as lstSerialNum. Row 0 is skipped as the grid's header row, and the
                ' current row is excluded so its own serials are not included.
                For i = 1 To flxSales.Rows.Count - 1
                    If i <> Row And CStr(flxSales(i, 8)) = "Assigned" Then
                        With CType(flxSales.Rows(i).UserData, clSerialNumbers)
                            For j = 1 To .Count
                                _stringBuilderItem.Add(New KeyValuePair(Of String, String)(.Item(j - 1).SerialNumber, CStr(flxSales(i, 1))))
                            Next
                        End With
                    End If
                Next

                ' listInvBinExtRowId is form-level state holding bin issue lines for the whole
                ' grid. Filtering on intRowId gives only the bins for this row, in list order,
                ' which the row-filling loops below rely on.
                listInvBinExt = listInvBinExtRowId.Where(Function(c) c.intRowId = Row).ToList()

                ' Column 12 holds the quantity the dialog works against. It seeds decUnassigned,
                ' sets the number of blank serial rows, and is compared with the assigned total
                ' after the dialog closes.
                Dim dblQty As Decimal = CDec(flxSales(Row, 12))
                ''Call serial Numbers form.
                Dim frmSerialNumbers As New frmSerialNumbers(False, _
                                                             txtPTNumber.Text, _
                                                             Row, CStr(flxSales(Row, 1)), _
                                                             CStr(flxSales(Row, 3)), _
                                                             dblQty, _
                                                             serialMin, _
                                                             serialMax, _
                                                             serialFormat, _
                                                             tracking, _
                                                             serialType, _
                                                             blnExpiryDateExists, _
                                                             intExpiryDateAuthAD, _
                                                             frmSerialNumbers.TranType.SalesInvoice, _
                                                             "", _
                                                             strInvSerialType, _
                                                             strDimProcode, _
                                                             blnHasDimension, _
                                                             False, _
                                                             False, _
                                                             True, _
                                                             False, _
                                                             CStr(flxSales(Row, 14)), _
                                                             False, _
                                                             listInvBinExt, _
                                                             False, _
                                                             False, _
                                                             False, _
                                                             "", _
                                                             0, _
                                                             False, _
                                                             1, _
                                                             System.DateTime.MinValue, _
                                                             1)
                ' These properties are set after construction but before ShowDialog, so the dialog
                ' has them when it is shown.
                frmSerialNumbers.lstSerialNum = _stringBuilderItem
                frmSerialNumbers.strPickTicketNum = txtPTNumber.Text

                ' Redraw is turned off while many cells are written and turned back on just before
                ' ShowDialog. The two assignments must stay paired.
                frmSerialNumbers.flxSerialNumbers.Redraw = False

                ''Iif row doesn't have any line added to rows collection. Iis a normal method detailed line
                If flxSales.Rows(Row).UserData Is Nothing Then
                    ' '' Keeping undelivered
                    frmSerialNumbers.decUnassigned = dblQty
                    'Keeping conversion factor
                    frmSerialNumbers.decConvertionFactorValue = CDec(flxSales(Row, 13))
                    ' With serial type 1 the dialog starts with a single data row (Rows.Count 2,
                    ' row 0 being the header). The user enters one lot and its quantity there,
                    ' rather than one row per unit.
                    If serialType = 1 Then ''Lot Tracking, only one row to be used
                        ''If an addition row is not made, this is an adjustment within the same serial lot number
                        frmSerialNumbers.flxSerialNumbers.Rows.Count = 2
                        ''Add row when line is existing and the quantity is being changed
                        If flxSales(Row, 14) IsNot Nothing Then
                            ' A column 14 value without a comma is treated as a single bin. Its
                            ' value goes into the dialog's Bin Id column 17, and the bin text from
                            ' column 17 of the sales row goes into column 2. A value with a comma
                            ' switches to one dialog row per entry of listInvBinExt.
                            If flxSales(Row, 14).ToString.Contains(",") = False Then
                                frmSerialNumbers.flxSerialNumbers(1, 2) = CStr(flxSales(Row, 17)) 'strBin 
                                frmSerialNumbers.flxSerialNumbers(1, 17) = CStr(flxSales(Row, 14))
                            Else
                                ' The first bin fills the existing row 1; each further bin appends
                                ' a row. For example, three bin entries give dialog rows 1 to 3,
                                ' each with its own bin code and id.
                                For intLoopInnder As Integer = 0 To listInvBinExt.Count - 1
                                    If intLoopInnder = 0 Then
                                        frmSerialNumbers.flxSerialNumbers(1, 2) = listInvBinExt(intLoopInnder).strBinCode
                                        frmSerialNumbers.flxSerialNumbers(1, 17) = CStr(listInvBinExt(intLoopInnder).lngBinId) ''.binId = Bin Id
                                    Else
                                        frmSerialNumbers.flxSerialNumbers.Rows.Count += 1
                                        '' Text for Bin Id instead of BINCODE since we need the ID for future quick picking.
                                        frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 2) = listInvBinExt(intLoopInnder).strBinCode
                                        frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 17) = CStr(listInvBinExt(intLoopInnder).lngBinId) ''.binId = Bin Id
                                    End If
                                Next
                            End If
                        End If

                        ' Every data row gets the part from column 3, a blank serial, quantity 0
                        ' for the lot, and the buy unit. Columns 8, 9 and 10 get an empty old
                        ' serial, zero and now. Because column 8 stays empty, the OK handling
                        ' below treats these rows as new, with no old serial.
                        For intFlxSrlRows As Integer = 1 To frmSerialNumbers.flxSerialNumbers.Rows.Count - 1
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 1) = CStr(flxSales(Row, 3))
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 3) = ""
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 4) = 0D
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 5) = strUM
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 7) = System.DateTime.Now
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 8) = ""
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 9) = 0D
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 10) = System.DateTime.Now
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 12) = serialType
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 13) = Row
                        Next

                    Else ''Serial number or quantity

                        ' For dimension lines there is one dialog row per bin entry, and
                        ' quantities are entered per row. Otherwise there is one row per unit: a
                        ' quantity of 3 gives Rows.Count 4, which is header plus three rows.
                        If blnHasDimension Then
                            ''Adjust to top row number if Serial has dimension                                
                            frmSerialNumbers.flxSerialNumbers.Rows.Count = listInvBinExt.Count + 1
                        Else
                            ''Adjust to top row number if Serial has no dimension                                
                            frmSerialNumbers.flxSerialNumbers.Rows.Count = CType(dblQty + 1, Integer)
                        End If
                        For intFlxSrlRows As Integer = 1 To frmSerialNumbers.flxSerialNumbers.Rows.Count - 1
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 1) = CStr(flxSales(Row, 3))
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 3) = ""
                            If blnHasDimension Then
                                ''Need this to work with quantity if Serial has dimension
                                frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 4) = 0D
                            Else
                                ' Without a dimension each row stands for exactly one serialised
                                ' unit, so its quantity is fixed at 1. The row count above
                                ' therefore equals the line quantity.
                                frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 4) = 1D
                            End If
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 5) = strUM
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 7) = System.DateTime.Now
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 8) = ""
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 9) = 0D
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 10) = System.DateTime.Now
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 12) = serialType
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 13) = Row
                            ' Bin columns are cleared first, then refilled from the single-bin
                            ' value in column 14 when it has no comma. The loop that follows can
                            ' still overwrite them from listInvBinExt.
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 2) = ""
                            frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 17) = "" ''Bin Id
                            ''If Last DOC Ref does not contain "," then reload Bin/Bin Id from last transaction
                            If flxSales(Row, 14) IsNot Nothing Then
                                If flxSales(Row, 14).ToString.Contains(",") = False Then
                                    frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 2) = CStr(flxSales(Row, 17)) 'strBin
                                    frmSerialNumbers.flxSerialNumbers(intFlxSrlRows, 17) = CStr(flxSales(Row, 14))
                                End If
                            End If

                        Next
                        Dim dblSubdimCheck As Decimal = 0

                        ' Spreads the row's bin entries over the dialog rows. A dimension line
                        ' maps bin n to dialog row n+1. A non-dimension line gives each bin as
                        ' many consecutive rows as its decIssueQty, with dblSubdimCheck as the
                        ' running offset.
                        For intLoopInnder As Integer = 0 To listInvBinExt.Count - 1
                            If blnHasDimension Then
                                frmSerialNumbers.flxSerialNumbers(intLoopInnder + 1, 2) = listInvBinExt(intLoopInnder).strBinCode
                                frmSerialNumbers.flxSerialNumbers(intLoopInnder + 1, 17) = CStr(listInvBinExt(intLoopInnder).lngBinId)
                            Else
                                If intLoopInnder = 0 Then
                                    ' For example, bins with issue quantities 2 and 3 fill rows
                                    ' 1–2 with the first bin. The offset becomes 2, so the next
                                    ' loop fills rows 3–5 with the second bin.
                                    For nx As Integer = 1 To CInt(listInvBinExt(intLoopInnder).decIssueQty)
                                        frmSerialNumbers.flxSerialNumbers(nx, 2) = listInvBinExt(intLoopInnder).strBinCode
                                        frmSerialNumbers.flxSerialNumbers(nx, 17) = CStr(listInvBinExt(intLoopInnder).lngBinId)
                                    Next
                                    dblSubdimCheck += listInvBinExt(intLoopInnder).decIssueQty
                                Else
                                    For nx = CInt(dblSubdimCheck + 1) To CInt(listInvBinExt(intLoopInnder).decIssueQty + dblSubdimCheck)
                                        frmSerialNumbers.flxSerialNumbers(nx, 2) = listInvBinExt(intLoopInnder).strBinCode
                                        frmSerialNumbers.flxSerialNumbers(nx, 17) = CStr(listInvBinExt(intLoopInnder).lngBinId)
                                    Next

                                    dblSubdimCheck += listInvBinExt(intLoopInnder).decIssueQty

                                End If

                            End If

                        Next
                    End If
                Else
                    ' The row already holds a saved assignment from an earlier OK. The dialog is
                    ' rebuilt from it with one row per saved entry, so previous choices reappear
                    ' for editing.
                    Dim oSerialNumbers As clSerialNumbers = CType(flxSales.Rows(Row).UserData, clSerialNumbers)

                    ' '' Keeping undelivered
                    frmSerialNumbers.decUnassigned = dblQty
                    'Keeping conversion factor
                    frmSerialNumbers.decConvertionFactorValue = CDec(flxSales(Row, 13))
                    ''Adjust rows to account existing lines and new addition
                    frmSerialNumbers.flxSerialNumbers.Rows.Count = oSerialNumbers.Count + 1

                    Dim dblQtyTracking As Decimal = 0

                    ''Populate existing lines in fresh rows.
                    For i As Integer = 1 To oSerialNumbers.Count
                        ' The running total of the saved quantities is compared with the line
                        ' quantity afterwards to decide whether more rows must be added.
                        dblQtyTracking += oSerialNumbers.Item(i - 1).Quantity
                        frmSerialNumbers.flxSerialNumbers(i, 1) = CStr(flxSales(Row, 3))                'strPartNumber
                        If oSerialNumbers.Item(i - 1).LastDoc.Length > 0 Then
                            frmSerialNumbers.flxSerialNumbers(i, 0) = oSerialNumbers.Item(i - 1).LastDoc
                        End If
                        frmSerialNumbers.flxSerialNumbers(i, 3) = oSerialNumbers.Item(i - 1).SerialNumber
                        frmSerialNumbers.flxSerialNumbers(i, 2) = oSerialNumbers.Item(i - 1).Bin        'strBin
                        frmSerialNumbers.flxSerialNumbers(i, 17) = oSerialNumbers.Item(i - 1).BinID     'Bin Id
                        frmSerialNumbers.flxSerialNumbers(i, 4) = oSerialNumbers.Item(i - 1).Quantity   'Quantity
                        frmSerialNumbers.flxSerialNumbers(i, 5) = oSerialNumbers.Item(i - 1).Unit       'Unit of measure
                        If blnExpiryDateExists Then
                            frmSerialNumbers.flxSerialNumbers(i, 7) = oSerialNumbers.Item(i - 1).ExpiryDate    'Expiry Date
                        Else
                            frmSerialNumbers.flxSerialNumbers(i, 7) = System.DateTime.Now    'Expiry Date
                        End If
                        ' Columns 8, 9 and 10 get copies of the current serial, quantity and
                        ' expiry. On OK they serve as the "old" values, so a serial changed in the
                        ' dialog can be detected by comparing column 3 against column 8.
                        frmSerialNumbers.flxSerialNumbers(i, 8) = frmSerialNumbers.flxSerialNumbers(i, 3)
                        frmSerialNumbers.flxSerialNumbers(i, 9) = frmSerialNumbers.flxSerialNumbers(i, 4)
                        frmSerialNumbers.flxSerialNumbers(i, 10) = frmSerialNumbers.flxSerialNumbers(i, 7)
                        frmSerialNumbers.flxSerialNumbers(i, 12) = oSerialNumbers.Item(i - 1).SerialLotType
                        frmSerialNumbers.flxSerialNumbers(i, 13) = oSerialNumbers.Item(i - 1).LineNumber
                        If oSerialNumbers.Item(i - 1).DimensionExists Then
                            frmSerialNumbers.flxSerialNumbers(i, 15) = oSerialNumbers.Item(i - 1).Dimension
                        End If
                    Next

                    ' Extra rows are added only when the line quantity has grown past what is
                    ' already assigned and the line has no dimension. If the quantity is unchanged
                    ' or lower, the dialog shows just the saved rows.
                    If dblQty > dblQtyTracking And Not blnHasDimension Then
                        ' A lot-tracked item gets one extra blank lot row with quantity 0, where
                        ' the user enters the missing quantity. It does not get one row per
                        ' missing unit.
                        If serialType = 1 Then ''Lot Tracking, only one row to be used
                            frmSerialNumbers.flxSerialNumbers.Rows.Count = frmSerialNumbers.flxSerialNumbers.Rows.Count + 1
                            '' ''Item row to be added and quantity adjusted
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxSales(Row, 3))                'strPartNumber
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 3) = ""                                     'Serial Number/Lot number
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 2) = "" 'strBin
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 17) = "" 'Bin Id
                            If flxSales(Row, 14) IsNot Nothing Then
                                If flxSales(Row, 14).ToString.Contains(",") = False Then
                                    frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxSales(Row, 17)) 'strBin
                                    frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxSales(Row, 14))
                                End If
                            End If
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 4) = 0D                                     'Quantity
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 5) = strUM                                  'Unit of measure
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 7) = System.DateTime.Now                   'Expiry Date
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 10) = System.DateTime.Now
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 12) = serialType
                            frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 13) = Row
                        Else
                            ' The number of added rows is the line quantity minus the number of
                            ' saved entries. For example, a quantity of 5 with 3 saved serials
                            ' appends 2 rows, each pre-set to quantity 1.
                            For i As Integer = 1 To CInt(dblQty - oSerialNumbers.Count)
                                frmSerialNumbers.flxSerialNumbers.Rows.Count = frmSerialNumbers.flxSerialNumbers.Rows.Count + 1
                                frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxSales(Row, 3))                'strPartNumber
                                frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 3) = ""                                     'Serial Number/Lot number
                                If flxSales(Row, 14) IsNot Nothing Then
                                    If flxSales(Row, 14).ToString.Contains(",") = False Then
                                        frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxSales(Row, 17)) 'strBin
                                        frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxSales(Row, 14))
                                    End If
                                End If
                                If blnHasDimension Then
                                    ''Used to work with GRID when has Dimension
                                    frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 4) = 0D                                 'Quantity
                                Else
                                    frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 4) = 1D                                 'Quantity
                                End If
                                frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 5) = strUM                      'Unit of measure
                                frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 7) = System.DateTime.Now       'Expiry Date
                                frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 10) = System.DateTime.Now
                                frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 12) = serialType
                                frmSerialNumbers.flxSerialNumbers(frmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Next
                        End If

                    End If
                End If


                frmSerialNumbers.flxSerialNumbers.Redraw = True


                ' The dialog is modal. Only OK rebuilds the row's assignment from the dialog grid;
                ' any other result goes to the reconciliation branch further down.
                If frmSerialNumbers.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ''Fill table with serial numbers
                    Dim dblQtyCount As Decimal = 0
                    ' A new collection replaces whatever was stored before, so rows removed in the
                    ' dialog disappear from the assignment.
                    Dim oSerialNumbers As New clSerialNumbers()
                    For i As Integer = 1 To frmSerialNumbers.flxSerialNumbers.Rows.Count - 1
                        ' dblQtyCount sums column 4 over all dialog rows, including any left at 0.
                        ' This total is what gets compared with the original line quantity.
                        dblQtyCount = dblQtyCount + CDec(frmSerialNumbers.flxSerialNumbers(i, 4))
                        Dim oSerialNumber As New clSerialNumber
                        If Not frmSerialNumbers.flxSerialNumbers(i, 0) Is Nothing Then
                            oSerialNumber.LastDoc = CStr(frmSerialNumbers.flxSerialNumbers(i, 0))
                        End If
                        oSerialNumber.SerialNumber = CStr(frmSerialNumbers.flxSerialNumbers(i, 3))
                        oSerialNumber.Quantity = CDec(frmSerialNumbers.flxSerialNumbers(i, 4))
                        oSerialNumber.Unit = CStr(frmSerialNumbers.flxSerialNumbers(i, 5))
                        oSerialNumber.ExpiryDateExists = blnExpiryDateExists
                        oSerialNumber.ExpiryDate = CDate(frmSerialNumbers.flxSerialNumbers(i, 7))
                        oSerialNumber.SerialLotType = CInt(frmSerialNumbers.flxSerialNumbers(i, 12))
                        oSerialNumber.LineNumber = CInt(frmSerialNumbers.flxSerialNumbers(i, 13))
                        oSerialNumber.DimensionExists = blnHasDimension
                        oSerialNumber.Dimension = CStr(frmSerialNumbers.flxSerialNumbers(i, 15))
                        ''If Old serial NUmber value is not null AND Old serial number ref != Serial number the object must depict a change, meaning that it needs to be handled as Old Serial number
                        If CStr(frmSerialNumbers.flxSerialNumbers(i, 8)).Length > 0 And StrComp(CStr(frmSerialNumbers.flxSerialNumbers(i, 3)), CStr(frmSerialNumbers.flxSerialNumbers(i, 8)), CompareMethod.Text) <> 0 Then
                            ' Old values are kept only when column 8 is non-empty and differs from
                            ' the current serial. The comparison uses CompareMethod.Text, which
                            ' ignores case, so "ab12" against "AB12" counts as unchanged and the
                            ' old fields are reset.
                            oSerialNumber.OldSerialNumber = CStr(frmSerialNumbers.flxSerialNumbers(i, 8))
                            oSerialNumber.OldQuantity = CDec(CStr(frmSerialNumbers.flxSerialNumbers(i, 9)))
                            oSerialNumber.OldExpiryDate = CDate(frmSerialNumbers.flxSerialNumbers(i, 10))
                        Else
                            oSerialNumber.OldSerialNumber = ""
                            oSerialNumber.OldQuantity = 0
                            oSerialNumber.OldExpiryDate = System.DateTime.Now
                        End If
                        ' Bin text and Bin Id come back from columns 2 and 17 as the dialog left
                        ' them. Bin Id is converted to Long for the saved entry.
                        oSerialNumber.Bin = CStr(frmSerialNumbers.flxSerialNumbers(i, 2))
                        oSerialNumber.BinID = CLng(frmSerialNumbers.flxSerialNumbers(i, 17))
                        oSerialNumber.InvSerialType = strInvSerialType
                        oSerialNumbers.Add(oSerialNumber)
                    Next
                    ' The saved collection is what later calls read: through the "Assigned" scan
                    ' for other rows, and through the UserData branch when this row is opened
                    ' again.
                    flxSales.Rows(Row).UserData = oSerialNumbers

                    ''Serial Numbers are now assigned
                    flxSales(Row, 8) = "Assigned"

                    ' When the assigned total differs from the quantity the dialog was opened
                    ' with, the line quantity in column 6 is recalculated. It is the assigned
                    ' total divided by the conversion factor in column 13, rounded to 4 decimals,
                    ' keeping the original sign.
                    If dblQty <> dblQtyCount Then
                        ' CDec keeps the fraction, so a value such as -0.4 is treated as
                        ' negative here.
                        If CDec(flxSales(Row, 6)) < 0 Then
                            ' For example, 10 assigned units with a factor of 3 give 3.3333. The
                            ' value is multiplied by -1 because column 6 was negative before.
                            flxSales(Row, 6) = Math.Round(dblQtyCount / flxSales(Row, 13), 4) * -1
                        Else
                            flxSales(Row, 6) = Math.Round(dblQtyCount / flxSales(Row, 13), 4)
                        End If
                        ' Column 16 is set to the same recalculated quantity as column 6.
                        flxSales(Row, 16) = CDec(flxSales(Row, 6))
                        ' Column 4 is raised to the new quantity only when more was assigned than
                        ' the line held. A smaller assignment leaves column 4 unchanged.
                        If dblQtyCount > dblQty Then
                            flxSales(Row, 4) = CDec(flxSales(Row, 6))
                        End If
                        ' FlxAfterEdit is called for column 6 in every case. Lot-tracked and
                        ' dimension lines pass True as the third argument, and plain serial lines
                        ' pass False.
                        If serialType = 1 Then
                            FlxAfterEdit(6, Row, True)
                        ElseIf blnHasDimension Then
                            FlxAfterEdit(6, Row, True)
                        Else
                            FlxAfterEdit(6, Row, False)
                        End If
                    End If
                Else

                    ' On cancel, the line quantity is reconciled with whatever assignment was
                    ' already saved. A row with no saved assignment exits here with the grid
                    ' untouched.
                    Dim oSerialNumbers As clSerialNumbers = CType(flxSales.Rows(Row).UserData, clSerialNumbers)
                    If oSerialNumbers Is Nothing Then Exit Function
                    Dim dblCount As Decimal = 0
                    ' Lot and dimension entries carry real quantities, so these are summed. Plain
                    ' serial entries are one unit each, so the entry count is used; for example, 3
                    ' saved serials count as 3.
                    If serialType = 1 Then
                        For i As Integer = 1 To oSerialNumbers.Count
                            dblCount = dblCount + oSerialNumbers.Item(i - 1).Quantity
                        Next
                    ElseIf blnHasDimension Then
                        For i As Integer = 1 To oSerialNumbers.Count
                            dblCount = dblCount + oSerialNumbers.Item(i - 1).Quantity
                        Next
                    Else
                        dblCount = oSerialNumbers.Count
                    End If
                    ' For example, if the line quantity is 6 but 4 serials are saved and the
                    ' factor is 2, column 6 becomes 2. FlxAfterEdit is then called for column 1.
                    If dblQty <> dblCount Then
                        If CDec(flxSales(Row, 6)) < 0 Then
                            flxSales(Row, 6) = Math.Round(dblCount / flxSales(Row, 13), 4) * -1
                        Else
                            flxSales(Row, 6) = Math.Round(dblCount / flxSales(Row, 13), 4)
                        End If
                        FlxAfterEdit(1, Row, False)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception from the query, the conversions or the dialog is shown through the
            ' shared error dialog. The function then returns without any further grid updates.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Any failure while closing the connection is caught and ignored in this inner Try.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                ' do nothing
            End Try
        End Try

    End Function

#End Region

End Class
End Namespace
