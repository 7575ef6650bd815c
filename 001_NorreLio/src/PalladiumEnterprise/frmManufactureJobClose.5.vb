' Opens the serial/lot number dialog (frmSerialNumbers) for one row of the flxBOM grid and writes
' the user's choices back to that row. RefreshSerialNumbersBOM looks up the row's part to get its
' serial type settings. For serial-tracked parts only, it seeds the dialog either from the
' clSerialNumbers collection already stored in the row's UserData or from blank rows built from
' the row quantity and the row's bin allocations in listInvBinExtRowId. Serials already assigned
' on other rows are passed in as well. On OK the dialog grid becomes a new collection in UserData,
' the row is marked Assigned and a changed total goes through FlxAfterEditBOM; on any other result
' a differing quantity is reset to what the stored serials cover.
Imports tom = System.Windows.Input
Imports System.Math
Imports System.Data.SqlClient
Imports Palladium.UI
Imports System.Net.Mail
Imports NorreLio.PalladiumEnterprise.clsCommon
Imports System.Web
Imports OpenPop.Mime
Imports GrapeCity.ActiveReports.Export.Pdf.Section

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills and shows frmSerialNumbers for grid row Row, then stores the result in that row. The
    ''' return value is set to False here and is not changed on any path, so the outcome is found in
    ''' the row's UserData and in columns 6, 10 and 19.
    ''' </summary>
    Friend Function RefreshSerialNumbersBOM(ByVal Row As Integer) As Boolean

        RefreshSerialNumbersBOM = False

        Try

            ' The shared connection is opened only if needed; the Finally block closes it again
            ' whatever happens, so the reader below always runs on an open connection.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim bitInvSerial As Boolean = False
            Dim bitAssignFIFO As Boolean = False
            Dim intSerialMin As Integer = 0
            Dim intSerialMax As Integer = 0
            Dim intSerialFormat As Integer = 0
            Dim intSerialType As Integer = 0
            Dim bitTrackExpiryDate As Boolean = False
            Dim strBuyUnit As String = ""
            Dim intExpiryAuth As Integer = 0
            Dim strInvSerialType As String = ""
            Dim DimCode As String = ""
            ' Column 16 puts the row into dimension mode. In that mode DimCode is read, the
            ' quantity is taken only if serials already exist, and non-type-1 blank rows are one
            ' per bin with quantity 0. Each returned serial also gets DimensionExists from this
            ' flag.
            Dim IsChecked As Boolean = flxBOM(Row, 16)
            Dim intLotNumberStartsFrom As Integer
            Dim intNextLotNumber As Integer
            Dim bitAutoCreateLotNumber As Boolean = False
            Dim intDaysExpire As Integer = 0

            ' The LEFT JOIN keeps the part even when it has no serial type. In that case the
            ' ISNULL defaults give zeros, empty strings and a next lot number of 1.
            Dim cmd As New SqlCommand("SELECT tblInv.bitInvSerialType, " & _
                                      "ISNULL(tblInvSerialTypes.bitMethod,0), " & _
                                      "ISNULL(tblInvSerialTypes.intMin,0), " & _
                                      "ISNULL(tblInvSerialTypes.intMax,0), " & _
                                      "ISNULL(tblInvSerialTypes.intFormat,0), " & _
                                      "ISNULL(tblInvSerialTypes.intType,0), " & _
                                      "ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), " & _
                                      "tblInv.strBuyUnit, " & _
                                      "ISNULL(tblInvSerialTypes.intExpiryDateAuthAD,0), " & _
                                      "ISNULL(tblInvSerialTypes.strInvSerialType,''), " & _
                                      "ISNULL(tblInvSerialTypes.strDimProCode,''), " & _
                                      "ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber,0) AS bitAutoCreateLotNumber, " & _
                                      "ISNULL(tblInvSerialTypes.intLotNumberStartsFrom, 0) AS intLotNumberStartsFrom, " & _
                                      "ISNULL(tblInvSerialTypes.intNextLotNumber, 1) AS intNextLotNumber, ISNULL(tblInvSerialTypes.intDaysExpire, 0) AS intDaysExpire " & _
                                      "FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                      "WHERE tblInv.strPartNumber = @SQPart", mSystemVariables.cn)
            ' Column 1 of the BOM row holds the part number that selects the item.
            cmd.Parameters.AddWithValue("@SQPart", flxBOM(Row, 1))

            Using dr As SqlDataReader = cmd.ExecuteReader

                ' The result of Read is not tested. If no tblInv row matches, the first dr(0)
                ' access throws, and the Catch block reports it through ErrorDialog.
                dr.Read()

                ' Columns are read by ordinal in SELECT order, so reordering the query means
                ' changing these indexes too.
                bitInvSerial = dr(0)
                bitAssignFIFO = dr(1)
                intSerialMin = dr(2)
                intSerialMax = dr(3)
                intSerialFormat = dr(4)
                intSerialType = dr(5)
                bitTrackExpiryDate = dr(6)
                strBuyUnit = dr(7)
                intExpiryAuth = dr(8)
                strInvSerialType = dr(9)

                ' DimCode stays empty unless the row is in dimension mode.
                If IsChecked = True Then
                    DimCode = dr(10)
                End If
                intDaysExpire = dr("intDaysExpire")
                ' SQL has already replaced NULLs; these checks repeat the same defaults (False, 0
                ' and 1).
                bitAutoCreateLotNumber = IIf(IsDBNull(dr("bitAutoCreateLotNumber")) = True, False, CBool(dr("bitAutoCreateLotNumber")))
                intLotNumberStartsFrom = IIf(IsDBNull(dr("intLotNumberStartsFrom")) = True, 0, CInt(dr("intLotNumberStartsFrom")))
                intNextLotNumber = IIf(IsDBNull(dr("intNextLotNumber")) = True, 1, CInt(dr("intNextLotNumber")))

                dr.Close()

            End Using

            ' Parts without serial tracking skip everything below and leave the row unchanged.
            If bitInvSerial = True Then

                ' Holds pairs of (serial number, part number) from every other row already marked
                ' Assigned. The list is handed to the dialog through lstSerialNum.
                Dim oldSerialNumbers As New List(Of KeyValuePair(Of String, String))
                For r As Integer = 1 To flxBOM.Rows.Count - 1
                    If r <> Row And CStr(flxBOM.Item(r, 10)) = "Assigned" Then
                        Dim SerialNumbers As clSerialNumbers = flxBOM.Rows(r).UserData
                        For index As Integer = 1 To SerialNumbers.Count
                            oldSerialNumbers.Add(New KeyValuePair(Of String, String) _
                                          (SerialNumbers(index - 1).SerialNumber, flxBOM.Item(r, 1)))
                        Next
                    End If
                Next

                ' In dimension mode, a row with no stored serials starts at quantity 0; otherwise
                ' the quantity comes from column 6.
                Dim decQuantity As Decimal = 0

                If IsChecked = True Then
                    If Not flxBOM.Rows(Row).UserData Is Nothing Then
                        decQuantity = flxBOM(Row, 6)
                    End If
                Else
                    decQuantity = flxBOM(Row, 6)
                End If

                ' These are the bin allocations recorded for this grid row; they decide the bin
                ' columns of the seeded rows.
                Dim listInvBinExt = listInvBinExtRowId.Where(Function(n) n.intRowId = Row).ToList()

                'Call serial number screen
                Dim frm As New frmSerialNumbers(False, CType(txtJobNumber.Text, String), Row, flxBOM(Row, 1), flxBOM(Row, 3), decQuantity, intSerialMin, intSerialMax, intSerialFormat, bitAssignFIFO, intSerialType, bitTrackExpiryDate, intExpiryAuth, frmSerialNumbers.TranType.InvManufactureAssembly, "", "", DimCode, IsChecked, True, False, False, False, _
                                                flxBOM(Row, 18), False, listInvBinExt, False, False, bitAutoCreateLotNumber, "", intLotNumberStartsFrom, False, intNextLotNumber, dtpDocDate.Value, intDaysExpire)
                ' lstSerialNum is set after construction, before any rows are filled or the dialog
                ' is shown.
                frm.lstSerialNum = oldSerialNumbers

                ' Painting is suspended while rows are added and filled, and turned back on just
                ' before ShowDialog.
                frm.flxSerialNumbers.Redraw = False
                'set serial/lot number(s) data
                If flxBOM.Rows(Row).UserData Is Nothing Then
                    'if no previous serial/lot numbers
                    'add unassigned quantity to frm
                    frm.decUnassigned = decQuantity
                    ' Type 1 rows each carry a quantity: one row per bin, starting at 0, with an
                    ' optional generated number. Other types get one row per unit, each with
                    ' quantity 1, or one row per bin with quantity 0 in dimension mode.
                    If intSerialType = 1 Then
                        ' Row 0 is the header, so a count of 2 gives one data row.
                        frm.flxSerialNumbers.Rows.Count = 2
                        ' Column 18 holds the fixed bin id, or several ids separated by commas.
                        ' Column 21 holds the matching bin code for the single-bin case.
                        Dim Bins = flxBOM(Row, 18)
                        If Not Bins Is Nothing Then
                            'Check if the value in Fixed Location column only if it is separted by comma
                            If Not flxBOM(Row, 18).ToString().Contains(",") Then
                                frm.flxSerialNumbers.Item(1, 2) = CStr(flxBOM(Row, 21))
                                frm.flxSerialNumbers.Item(1, 17) = CStr(flxBOM(Row, 18))
                            Else
                                ' With several bins, row 1 takes the first bin and one row is
                                ' appended for each further bin; for example, three bins give data
                                ' rows 1 to 3.
                                For index As Integer = 0 To listInvBinExt.Count - 1
                                    If index = 0 Then
                                        frm.flxSerialNumbers.Item(1, 2) = listInvBinExt.Item(index).strBinCode
                                        frm.flxSerialNumbers.Item(1, 17) = CStr(listInvBinExt.Item(index).lngBinId)
                                    Else
                                        frm.flxSerialNumbers.Rows.Count += 1
                                        frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = listInvBinExt.Item(index).strBinCode
                                        frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = CStr(listInvBinExt.Item(index).lngBinId)
                                    End If
                                Next
                            End If
                        End If
                        ' Every seeded row gets column 1 from BOM column 3, an empty serial,
                        ' quantity 0 and the buy unit. Column 13 gets the grid row number, which
                        ' ties each returned serial to this BOM line.
                        For r As Integer = 1 To frm.flxSerialNumbers.Rows.Count - 1
                            frm.flxSerialNumbers.Item(r, 1) = CStr(flxBOM(Row, 3))
                            frm.flxSerialNumbers.Item(r, 3) = ""
                            frm.flxSerialNumbers.Item(r, 4) = 0D
                            frm.flxSerialNumbers.Item(r, 5) = strBuyUnit
                            If bitTrackExpiryDate = True Then
                                ' With expiry tracking, the default date is derived from the
                                ' document date and the item's intDaysExpire; otherwise the
                                ' current time fills the column.
                                frm.flxSerialNumbers.Item(r, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDocDate.Value, intDaysExpire)
                            Else
                                frm.flxSerialNumbers.Item(r, 7) = Date.Now
                            End If
                            frm.flxSerialNumbers.Item(r, 8) = ""
                            frm.flxSerialNumbers.Item(r, 9) = 0D
                            frm.flxSerialNumbers.Item(r, 10) = Date.Now
                            frm.flxSerialNumbers.Item(r, 12) = intSerialType
                            frm.flxSerialNumbers.Item(r, 13) = Row

                            ' The number is generated from the format, the next lot number and the
                            ' list GetCreatedSerialNumbers returns for this row. Column 19 flags
                            ' it as new, and that flag later becomes IsNewLotNumber.
                            If bitAutoCreateLotNumber Then
                                Dim listSerialNumbers As List(Of String) = GetCreatedSerialNumbers(Row)
                                frm.flxSerialNumbers.Item(r, 3) = clInvLotNumber.AutoCreateLotNUmber(intSerialFormat, intNextLotNumber, listSerialNumbers)
                                frm.flxSerialNumbers.Item(r, 19) = True
                            End If
                        Next

                    Else

                        If IsChecked = True Then
                            'for not tracking serial numbers
                            'grid has number of bins + 1  rows
                            'qty 1 for each bin = bin row count
                            'plus total blank row of 1 
                            frm.flxSerialNumbers.Rows.Count = listInvBinExt.Count + 1
                        Else
                            ' Gives one data row per unit: a quantity of 5 makes Rows.Count 6, so
                            ' rows 1 to 5 each hold quantity 1. The Decimal quantity is converted
                            ' to Integer for the count.
                            frm.flxSerialNumbers.Rows.Count = decQuantity + 1
                        End If

                        For r As Integer = 1 To frm.flxSerialNumbers.Rows.Count - 1
                            frm.flxSerialNumbers.Item(r, 1) = CStr(flxBOM(Row, 3))
                            frm.flxSerialNumbers.Item(r, 3) = ""
                            If IsChecked = True Then
                                frm.flxSerialNumbers.Item(r, 4) = 0D
                            Else
                                frm.flxSerialNumbers.Item(r, 4) = 1D
                            End If
                            frm.flxSerialNumbers.Item(r, 5) = strBuyUnit
                            frm.flxSerialNumbers.Item(r, 2) = ""
                            frm.flxSerialNumbers.Item(r, 17) = ""

                            ' A single fixed bin is copied to every row. With several bins these
                            ' columns stay empty here, and the loop below fills them.
                            If Not flxBOM(Row, 18) Is Nothing AndAlso flxBOM(Row, 18).ToString().Contains(",") = False Then
                                frm.flxSerialNumbers.Item(r, 2) = CStr(flxBOM(Row, 21))
                                frm.flxSerialNumbers.Item(r, 17) = CStr(flxBOM(Row, 18))
                            End If

                            'for expiry date
                            frm.flxSerialNumbers.Item(r, 7) = Date.Now
                            ' Columns 8 to 10 start empty, zero and now for rows that have no
                            ' earlier values.
                            frm.flxSerialNumbers.Item(r, 8) = ""
                            frm.flxSerialNumbers.Item(r, 9) = 0D
                            frm.flxSerialNumbers.Item(r, 10) = Date.Now
                            frm.flxSerialNumbers.Item(r, 12) = intSerialType
                            frm.flxSerialNumbers.Item(r, 13) = Row

                        Next
                        ' This running total counts rows already given a bin and is the start
                        ' offset for the next bin.
                        Dim intDecQty As Decimal = 0
                        ' In dimension mode, bin i goes to row i+1. Otherwise each bin covers
                        ' decIssueQty consecutive rows: issue quantities 2 and 3 fill rows 1–2
                        ' with the first bin and rows 3–5 with the second, with intDecQty going 0,
                        ' 2, 5.
                        For i As Integer = 0 To listInvBinExt.Count - 1
                            If IsChecked = True Then
                                frm.flxSerialNumbers.Item(i + 1, 2) = listInvBinExt.Item(i).strBinCode
                                frm.flxSerialNumbers.Item(i + 1, 17) = CStr(listInvBinExt.Item(i).lngBinId)
                            ElseIf i = 0 Then
                                For j As Integer = 1 To listInvBinExt.Item(i).decIssueQty
                                    frm.flxSerialNumbers.Item(j, 2) = listInvBinExt.Item(i).strBinCode
                                    frm.flxSerialNumbers.Item(j, 17) = CStr(listInvBinExt.Item(i).lngBinId)
                                Next
                                intDecQty = intDecQty + listInvBinExt.Item(i).decIssueQty
                            Else
                                For j As Integer = intDecQty + 1 To listInvBinExt.Item(i).decIssueQty + intDecQty
                                    frm.flxSerialNumbers.Item(j, 2) = listInvBinExt.Item(i).strBinCode
                                    frm.flxSerialNumbers.Item(j, 17) = CStr(listInvBinExt.Item(i).lngBinId)
                                Next
                                intDecQty = intDecQty + listInvBinExt.Item(i).decIssueQty
                            End If
                        Next

                    End If


                Else


                    ' Serials stored by an earlier dialog are reloaded one per grid row, so the
                    ' user edits them instead of entering them again.
                    Dim grp As clSerialNumbers = flxBOM.Rows(Row).UserData

                    'add unassigned quantity to frm
                    frm.decUnassigned = decQuantity
                    ' The header row plus one row per stored serial.
                    frm.flxSerialNumbers.Rows.Count = grp.Count + 1
                    Dim totalQty As Decimal = 0
                    For index As Integer = 1 To grp.Count
                        totalQty = totalQty + grp(index - 1).Quantity
                        frm.flxSerialNumbers.Item(index, 1) = CStr(flxBOM(Row, 3))

                        ' Column 0 is filled only when a last document reference exists.
                        If grp(index - 1).LastDoc.Length > 0 Then
                            frm.flxSerialNumbers.Item(index, 0) = grp(index - 1).LastDoc
                        End If
                        frm.flxSerialNumbers.Item(index, 3) = grp(index - 1).SerialNumber
                        frm.flxSerialNumbers.Item(index, 4) = grp(index - 1).Quantity
                        frm.flxSerialNumbers.Item(index, 5) = grp(index - 1).Unit
                        frm.flxSerialNumbers.Item(index, 2) = grp(index - 1).Bin
                        frm.flxSerialNumbers.Item(index, 17) = grp(index - 1).BinID
                        If bitTrackExpiryDate = True Then
                            frm.flxSerialNumbers.Item(index, 7) = grp(index - 1).ExpiryDate
                        Else
                            frm.flxSerialNumbers.Item(index, 7) = Date.Now
                        End If
                        ' Columns 8 to 10 are seeded from columns 2, 4 and 7. When the dialog
                        ' returns, a non-empty column 8 that differs from column 3 supplies that
                        ' serial's Old* values.
                        frm.flxSerialNumbers.Item(index, 8) = frm.flxSerialNumbers.Item(index, 2)
                        frm.flxSerialNumbers.Item(index, 9) = frm.flxSerialNumbers.Item(index, 4)
                        frm.flxSerialNumbers.Item(index, 10) = frm.flxSerialNumbers.Item(index, 7)
                        frm.flxSerialNumbers.Item(index, 12) = grp(index - 1).SerialLotType
                        frm.flxSerialNumbers.Item(index, 13) = grp(index - 1).LineNumber
                        ' Column 15 keeps the stored dimension only for serials flagged as having
                        ' one.
                        If grp(index - 1).DimensionExists = True Then
                            frm.flxSerialNumbers.Item(index, 15) = grp(index - 1).Dimension
                        End If

                    Next

                    ' Blank rows are added only when the row quantity exceeds the stored total and
                    ' the row is not in dimension mode; for example, quantity 10 against a stored
                    ' total of 7.
                    If decQuantity > totalQty And IsChecked = False Then
                        ' Type 1 adds a single blank row for the difference, built the same way as
                        ' the first-time type 1 rows.
                        If intSerialType = 1 Then
                            frm.flxSerialNumbers.Rows.Count += 1
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxBOM(Row, 3))
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 3) = ""
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 5) = strBuyUnit
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = ""
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = ""
                            If Not flxBOM(Row, 18) Is Nothing AndAlso flxBOM(Row, 18).ToString().Contains(",") = False Then
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxBOM(Row, 21))
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxBOM(Row, 18))
                            End If

                            If bitTrackExpiryDate = True Then
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDocDate.Value, intDaysExpire)
                            Else
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                            End If

                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 12) = intSerialType
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 13) = Row

                            If bitAutoCreateLotNumber Then
                                Dim listSerialNumbers As List(Of String) = GetCreatedSerialNumbers(Row)
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 3) = clInvLotNumber.AutoCreateLotNUmber(intSerialFormat, intNextLotNumber, listSerialNumbers)
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 19) = True
                            End If
                        Else
                            ' Other types add one row per missing unit, counted against the number
                            ' of stored serials: quantity 5 with 3 serials adds 2 rows, each with
                            ' quantity 1.
                            For rowIndex As Integer = 1 To decQuantity - grp.Count
                                frm.flxSerialNumbers.Rows.Count += 1
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxBOM(Row, 3))
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                If IsChecked = True Then
                                    frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                Else
                                    frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 4) = 1D
                                End If
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 5) = strBuyUnit
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = ""
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = ""
                                If Not flxBOM(Row, 18) Is Nothing Then
                                    If flxBOM(Row, 18).ToString().Contains(",") = False Then
                                        frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxBOM(Row, 21))
                                        frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxBOM(Row, 18))
                                    End If
                                End If
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 12) = intSerialType
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 13) = Row


                            Next
                        End If

                    End If

                End If

                ' Painting resumes once all rows are in place.
                frm.flxSerialNumbers.Redraw = True

                ' The dialog is modal. OK rebuilds the row's serials from the dialog grid; any
                ' other result keeps the stored ones.
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim totalQty As Decimal = 0
                    'get total number of SNs returned
                    oSerialNumbers = New clSerialNumbers

                    ' Every data row of the dialog grid becomes one clSerialNumber, and the column
                    ' 4 quantities add up to the new total.
                    For SNRow As Integer = 1 To frm.flxSerialNumbers.Rows.Count - 1
                        totalQty = totalQty + CDec(frm.flxSerialNumbers.Item(SNRow, 4))
                        'add to serialnumbers class
                        Dim osn As New clSerialNumber
                        ' LastDoc is taken only when column 0 holds a value.
                        If frm.flxSerialNumbers.Item(SNRow, 0) IsNot Nothing Then
                            osn.LastDoc = frm.flxSerialNumbers.Item(SNRow, 0)
                        End If
                        osn.SerialNumber = frm.flxSerialNumbers.Item(SNRow, 3)
                        osn.Location = frm.flxSerialNumbers.Item(SNRow, 1)
                        osn.Quantity = frm.flxSerialNumbers.Item(SNRow, 4)
                        osn.Unit = frm.flxSerialNumbers.Item(SNRow, 5)
                        osn.ExpiryDateExists = bitTrackExpiryDate
                        osn.ExpiryDate = frm.flxSerialNumbers.Item(SNRow, 7)
                        osn.SerialLotType = frm.flxSerialNumbers.Item(SNRow, 12)
                        osn.LineNumber = frm.flxSerialNumbers.Item(SNRow, 13)
                        osn.DimensionExists = IsChecked
                        osn.Dimension = frm.flxSerialNumbers.Item(SNRow, 15)
                        ' The Old* fields are filled only when column 8 is non-empty and differs
                        ' from the serial in column 3 under a case-insensitive comparison.
                        ' Otherwise they get an empty string, zero and the current time.
                        If CStr(frm.flxSerialNumbers.Item(SNRow, 8)).Length > 0 And StrComp(frm.flxSerialNumbers.Item(SNRow, 3), frm.flxSerialNumbers.Item(SNRow, 8), vbTextCompare) <> 0 Then
                            osn.OldSerialNumber = frm.flxSerialNumbers.Item(SNRow, 8)
                            osn.OldQuantity = CStr(frm.flxSerialNumbers.Item(SNRow, 9))
                            osn.OldExpiryDate = frm.flxSerialNumbers.Item(SNRow, 10)
                        Else
                            osn.OldSerialNumber = ""
                            osn.OldQuantity = 0.0
                            osn.OldExpiryDate = Date.Now
                        End If
                        osn.Bin = frm.flxSerialNumbers.Item(SNRow, 2)
                        osn.BinID = CLng(frm.flxSerialNumbers.Item(SNRow, 17))
                        osn.InvSerialType = strInvSerialType
                        ' Column 19 is set only on rows with a generated number; rows where it is
                        ' empty get False.
                        osn.IsNewLotNumber = IIf(IsNothing(frm.flxSerialNumbers.Item(SNRow, 19)), False, frm.flxSerialNumbers.Item(SNRow, 19))
                        oSerialNumbers.Add(osn)

                    Next

                    'insert SNs into serial number class
                    flxBOM.Rows(Row).UserData = oSerialNumbers
                    ' Marking the row Assigned also adds its serials to the list that dialogs
                    ' opened on other rows receive through lstSerialNum.
                    flxBOM.Item(Row, 10) = "Assigned"
                    'If grid quantity <> total serials qty then change grid quantity
                    If decQuantity <> totalQty Then
                        ' When the dialog total differs, column 6 and column 19 both take the new
                        ' total, and FlxAfterEditBOM then reruns the column 6 edit logic. Its
                        ' third argument is True for type 1 or dimension mode and False otherwise.
                        flxBOM.Item(Row, 6) = totalQty
                        'set unassigned to column 19 of row
                        flxBOM.Item(Row, 19) = totalQty
                        'call txt change event
                        If intSerialType = 1 Then
                            Call FlxAfterEditBOM(6, Row, True)
                        Else
                            If IsChecked = True Then
                                Call FlxAfterEditBOM(6, Row, True)
                            Else
                                Call FlxAfterEditBOM(6, Row, False)
                            End If
                        End If
                    End If

                Else
                    'abort - no serial numbers returned

                    Dim grp As clSerialNumbers = flxBOM.Rows(Row).UserData
                    ' On cancel, UserData is not changed; only the quantity column is brought back
                    ' to what the stored serials cover.
                    Dim totalQty As Decimal = 0

                    ' A row with no stored serials is left as it is. Type 1 and dimension-mode
                    ' serials carry quantities, so these are summed; other serials count one unit
                    ' each, so the total is the number of entries.
                    If Not grp Is Nothing Then
                        'add up grid SN quantities
                        'and compare with grid quantity
                        If intSerialType = 1 Then
                            For index As Integer = 1 To grp.Count
                                totalQty = totalQty + grp(index - 1).Quantity
                            Next
                        Else
                            If IsChecked = True Then
                                For index As Integer = 1 To grp.Count
                                    totalQty = totalQty + grp(index - 1).Quantity
                                Next
                            Else
                                totalQty = grp.Count
                            End If
                        End If

                        ' For example, grid quantity 6 with 4 stored per-unit serials resets
                        ' column 6 to 4. On this path FlxAfterEditBOM is always called with False.
                        If decQuantity <> totalQty Then
                            flxBOM.Item(Row, 6) = totalQty
                            'call txt change event
                            Call FlxAfterEditBOM(6, Row, False)
                        End If
                    End If

                End If

            End If


errExit:
            Exit Function


        Catch ex As Exception
            ' Any failure, including a part with no matching row, is shown to the user, and the
            ' function still returns False.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The state is tested as a number. Closed is 0, so any other state closes the
                ' connection, and errors during the close are ignored so that they cannot escape
                ' the function.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try

    End Function
End Class
End Namespace
