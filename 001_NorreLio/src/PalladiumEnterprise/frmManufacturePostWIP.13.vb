' Lets the user assign serial or lot numbers to one line of the manufacturing WIP inventory grid
' through the frmSerialNumbers dialog, then writes the result back to that line.
' RefreshSerialNumbers reads the part's serial-type settings over the form's connection cn. It
' gathers the serials already assigned on other grid lines. It then prefills the dialog's grid
' either from scratch, using the quantity and the bin allocations in listInvBinExtRowId, or from
' the clSerialNumbers collection kept in the row's UserData. On OK the dialog rebuilds that
' collection and marks the line Assigned; on Cancel only the line's quantity is reconciled with
' the serials already saved, and any change of quantity is passed to FlxAfterEdit.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on grid row Row, whose columns are used as follows: 2 holds the part number, 4 is
    ''' copied into the dialog's column 1, 8 is the issue quantity and 9 the return quantity, 14 the
    ''' assignment status, 16 the dimension flag, 18 the bin id (comma-separated when there are
    ''' several bins), 22 the bin code, and 19 receives the assigned total.
    ''' </summary>
    Friend Function RefreshSerialNumbers(Row As Integer, Optional ByVal Quantity As Integer = 1) As Boolean

        Try
            ' cn is opened here only when it is not already open, and the Finally block closes it
            ' on every exit, including the early Exit Function and errors.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' These defaults survive when the part is not found, so blnSerial stays False and the
            ' method only opens and closes the connection.
            Dim blnSerial As Boolean = False
            Dim blnLot As Boolean = False
            Dim incSerials As Integer = 0
            Dim intExpiry As Integer = 0
            Dim intFormat As Integer = 0
            Dim intSLType As Integer = 0
            Dim intStoreSetting As Integer = 0
            Dim blnTrackExpiryDate As Boolean = False
            Dim strBuyUnit As String = ""
            Dim strInvSerialType As String = ""
            Dim strDimProCode As String = ""
            ' Column 16 says whether the item carries dimensions; it decides how many dialog rows
            ' are created and whether each bin gets its own row.
            Dim blnHasDimension As Boolean = flxInventory(Row, 16)
            Dim bolContainBin As Boolean = False
            Dim intLotNumberStartsFrom As Integer = 0
            Dim intNextLotNumber As Integer = 0
            Dim intMinMaxType As Integer = 0

            ' The LEFT JOIN keeps parts that have no serial type, and ISNULL turns the missing
            ' type fields into 0, '' or 1, so reads of tblInvSerialTypes columns never see DBNull.
            ' tblInv.bitInvSerialType and strBuyUnit are not wrapped, so they must hold values for
            ' the Boolean and String assignments below.
            Dim cmdSearch As New SqlCommand("SELECT tblInv.bitInvSerialType, " &
                                              "ISNULL(tblInvSerialTypes.bitMethod,0), " &
                                              "ISNULL(tblInvSerialTypes.intMin,0), " &
                  "ISNULL(tblInvSerialTypes.intMax,0), " &
                  "ISNULL(tblInvSerialTypes.intFormat,0), " &
                  "ISNULL(tblInvSerialTypes.intType,0), " &
                  "ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), " &
                  "tblInv.strBuyUnit, " &
                  "ISNULL(tblInvSerialTypes.intExpiryDateAuthAD,0), " &
                  "ISNULL(tblInvSerialTypes.strInvSerialType,''), " &
                  "ISNULL(tblInvSerialTypes.strDimProCode,''), " &
                  "ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber,0) AS bitAutoCreateLotNumber, " &
                  "ISNULL(tblInvSerialTypes.intLotNumberStartsFrom, 0) AS intLotNumberStartsFrom, " &
                  "ISNULL(tblInvSerialTypes.intNextLotNumber, 1) AS intNextLotNumber, " &
                  "ISNULL(tblInvSerialTypes.intDaysExpire, 0) AS intDaysExpire " &
                  "FROM tblInv LEFT JOIN tblInvSerialTypes ON " &
                  "tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                  "WHERE tblInv.strPartNumber = @SQPart", cn)

            cmdSearch.Parameters.AddWithValue("@SQPart", flxInventory(Row, 2))
            Using dtrSearch As SqlDataReader = cmdSearch.ExecuteReader

                ' Only the first matching row is read; any further rows for the same part number
                ' are ignored.
                If dtrSearch.HasRows Then
                    dtrSearch.Read()
                    ' Reads go by ordinal in SELECT order: 0 serial flag, 1 bitMethod, 2 intMin
                    ' into incSerials, 3 intMax into intExpiry, 4 format, 5 type, 6 expiry
                    ' tracking, 7 buy unit, 8 intExpiryDateAuthAD into intStoreSetting, 9 type
                    ' name. The SELECT list and these lines must therefore change together.
                    blnSerial = dtrSearch(0)
                    blnLot = dtrSearch(1)
                    incSerials = dtrSearch(2)
                    intExpiry = dtrSearch(3)
                    intFormat = dtrSearch(4)
                    intSLType = dtrSearch(5)
                    blnTrackExpiryDate = dtrSearch(6)

                    strBuyUnit = dtrSearch(7)
                    intStoreSetting = dtrSearch(8)
                    strInvSerialType = dtrSearch(9)
                    If blnHasDimension = True Then
                        ' The dimension code is read only for dimensioned rows and stays empty
                        ' otherwise.
                        strDimProCode = dtrSearch(10)
                    End If
                    ' intDaysExpire is held in intMinMaxType. It is passed to the dialog and,
                    ' together with the document date, to clInvLotNumber.GetDefaultExpiryDate for
                    ' new rows when expiry is tracked.
                    intMinMaxType = dtrSearch("intDaysExpire")
                    ' The SQL already replaces NULL for these aliases, so these fallbacks give the
                    ' same defaults: no auto lot creation, a start of 0 and a next lot number of
                    ' 1.
                    bolContainBin = IIf(IsDBNull(dtrSearch("bitAutoCreateLotNumber")), False, CBool(dtrSearch("bitAutoCreateLotNumber")))
                    intLotNumberStartsFrom = IIf(IsDBNull(dtrSearch("intLotNumberStartsFrom")), 0, CInt(dtrSearch("intLotNumberStartsFrom")))
                    intNextLotNumber = IIf(IsDBNull(dtrSearch("intNextLotNumber")), 1, CInt(dtrSearch("intNextLotNumber")))
                End If
                dtrSearch.Close()
            End Using

            ' Only parts whose serial flag is set go further; for every other part the method ends
            ' after the lookup.
            If blnSerial = True Then

                ' Collects the serials assigned on all other Assigned lines of the grid, each
                ' paired with its part number, and hands them to the dialog through lstSerialNum.
                ' Grid row 0 is skipped, and so is Row itself, whose serials are loaded separately
                ' below.
                Dim lstSerialNum As New List(Of KeyValuePair(Of String, String))

                For RowIndex = 1 To flxInventory.Rows.Count - 1
                    If RowIndex <> Row And CStr(flxInventory(RowIndex, 14)) = "Assigned" Then
                        ' A line marked Assigned is expected to carry a clSerialNumbers in
                        ' UserData, which the OK branch of this method stores.
                        Dim m_serialNumbers As clSerialNumbers = DirectCast(flxInventory.Rows(RowIndex).UserData, clSerialNumbers)
                        For c = 1 To m_serialNumbers.Count
                            lstSerialNum.Add(New KeyValuePair(Of String, String)(m_serialNumbers(c - 1).SerialNumber, flxInventory(RowIndex, 2)))
                        Next
                    End If
                Next

                Dim blnReturn As Boolean = False
                Dim decIssue As Decimal = Nothing
                Dim ofrmSerialNumbers As frmSerialNumbers
                ' These are the bin allocations recorded for this row. They go to the dialog and
                ' are used to spread newly created rows across bins.
                Dim listInvBinExt = listInvBinExtRowId.Where(Function(e) e.intRowId = Row).ToList

                ' A positive return quantity in column 9 makes this a WIP return. The dialog is
                ' then driven by the return quantity, and blnReturn later sends any quantity
                ' change back to column 9 instead of column 8.
                If CDec(flxInventory(Row, 9)) > 0 Then
                    decIssue = flxInventory(Row, 9)
                    blnReturn = True

                    ' The two constructor calls differ only in the transaction type (assembly for
                    ' returns, components for issues) and in the first Boolean after
                    ' blnHasDimension, which is True only for returns.
                    ofrmSerialNumbers = New frmSerialNumbers(False, txtDocNumber.Text, Row, flxInventory(Row, 2), flxInventory(Row, 4),
                                                              decIssue, incSerials, intExpiry, intFormat, blnLot, intSLType, blnTrackExpiryDate, intStoreSetting,
                                                               frmSerialNumbers.TranType.InvManufactureAssembly, "", "", strDimProCode, blnHasDimension, True, False, False, False, flxInventory(Row, 18),
                                                               False, listInvBinExt, False, False, bolContainBin, "", intLotNumberStartsFrom, False, intNextLotNumber, dtpDocDate.Value, intMinMaxType)
                    ofrmSerialNumbers.blnWIPReturn = True
                Else
                    decIssue = flxInventory(Row, 8)

                    ofrmSerialNumbers = New frmSerialNumbers(False, txtDocNumber.Text, Row, flxInventory(Row, 2), flxInventory(Row, 4),
                                                              decIssue, incSerials, intExpiry, intFormat, blnLot, intSLType, blnTrackExpiryDate, intStoreSetting,
                                                               frmSerialNumbers.TranType.InvManufactureComponents, "", "", strDimProCode, blnHasDimension, False, False, False, False, flxInventory(Row, 18),
                                                               False, listInvBinExt, False, False, bolContainBin, "", intLotNumberStartsFrom, False, intNextLotNumber, dtpDocDate.Value, intMinMaxType)
                End If

                ofrmSerialNumbers.lstSerialNum = lstSerialNum
                ofrmSerialNumbers.strManRevJobNumber = txtJobNumber.Text
                ' Redraw stays off while the dialog grid is filled cell by cell and is turned back
                ' on just before the dialog is shown.
                ofrmSerialNumbers.flxSerialNumbers.Redraw = False

                ' With no saved serials, the dialog grid is built from the quantity and the bins,
                ' and decUnassigned starts at the whole quantity.
                If flxInventory.Rows(Row).UserData Is Nothing Then
                    ofrmSerialNumbers.decUnassigned = decIssue
                    ' For intSLType 1 the grid gets one zero-quantity row per bin rather than one
                    ' row per unit.
                    If intSLType = 1 Then
                        ofrmSerialNumbers.flxSerialNumbers.Rows.Count = 2
                        ' A single bin id in column 18 fills row 1 with that id and the bin code
                        ' from column 22. A comma-separated list instead gives one row per
                        ' listInvBinExt entry; for example, "5,7" with two entries yields rows 1
                        ' and 2.
                        If flxInventory(Row, 18) IsNot Nothing Then
                            If Not flxInventory(Row, 18).ToString().Contains(",") Then
                                ofrmSerialNumbers.flxSerialNumbers(1, 2) = CStr(flxInventory(Row, 22))
                                ofrmSerialNumbers.flxSerialNumbers(1, 17) = CStr(flxInventory(Row, 18))
                            Else
                                For Index As Integer = 0 To listInvBinExt.Count - 1
                                    If Index = 0 Then
                                        ofrmSerialNumbers.flxSerialNumbers(1, 2) = listInvBinExt(Index).strBinCode
                                        ofrmSerialNumbers.flxSerialNumbers(1, 17) = CStr(listInvBinExt(Index).lngBinId)
                                    Else
                                        ofrmSerialNumbers.flxSerialNumbers.Rows.Count += 1
                                        ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 2) = listInvBinExt(Index).strBinCode
                                        ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 17) = CStr(listInvBinExt(Index).lngBinId)
                                    End If
                                Next
                            End If
                        End If
                        ' Sets the defaults for every row created above: empty serial, zero
                        ' quantity and the buy unit. Column 7 gets the default expiry when expiry
                        ' is tracked, otherwise the current time. Columns 8 to 10 get blank
                        ' originals, column 12 the type and column 13 the inventory row number.
                        For Index As Integer = 1 To ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1
                            ofrmSerialNumbers.flxSerialNumbers(Index, 1) = CStr(flxInventory(Row, 4))
                            ofrmSerialNumbers.flxSerialNumbers(Index, 3) = ""
                            ofrmSerialNumbers.flxSerialNumbers(Index, 4) = 0D
                            ofrmSerialNumbers.flxSerialNumbers(Index, 5) = strBuyUnit
                            If blnTrackExpiryDate = True Then
                                ofrmSerialNumbers.flxSerialNumbers(Index, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDocDate.Value, intMinMaxType)
                            Else
                                ofrmSerialNumbers.flxSerialNumbers(Index, 7) = Date.Now
                            End If
                            ofrmSerialNumbers.flxSerialNumbers(Index, 8) = ""
                            ofrmSerialNumbers.flxSerialNumbers(Index, 9) = 0D
                            ofrmSerialNumbers.flxSerialNumbers(Index, 10) = Date.Now
                            ofrmSerialNumbers.flxSerialNumbers(Index, 12) = intSLType
                            ofrmSerialNumbers.flxSerialNumbers(Index, 13) = Row
                        Next
                    Else
                        ' Otherwise a dimensioned item gets one row per bin allocation and a plain
                        ' serial item one row per unit. For example, decIssue 3 gives Rows.Count
                        ' 4, the header plus three rows; a fractional quantity is rounded by VB's
                        ' Decimal-to-Integer conversion.
                        If blnHasDimension Then
                            ofrmSerialNumbers.flxSerialNumbers.Rows.Count = listInvBinExt.Count + 1
                        Else
                            ofrmSerialNumbers.flxSerialNumbers.Rows.Count = decIssue + 1
                        End If
                        For Index As Integer = 1 To ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1
                            ofrmSerialNumbers.flxSerialNumbers(Index, 1) = CStr(flxInventory(Row, 4))
                            ofrmSerialNumbers.flxSerialNumbers(Index, 3) = ""
                            ' Each plain serial row stands for exactly one unit, while dimensioned
                            ' rows start at 0 for the user to fill in.
                            If blnHasDimension Then
                                ofrmSerialNumbers.flxSerialNumbers(Index, 4) = 0D
                            Else
                                ofrmSerialNumbers.flxSerialNumbers(Index, 4) = 1D
                            End If

                            ofrmSerialNumbers.flxSerialNumbers(Index, 5) = strBuyUnit
                            ofrmSerialNumbers.flxSerialNumbers(Index, 2) = ""
                            ofrmSerialNumbers.flxSerialNumbers(Index, 17) = ""

                            ' A single bin on the inventory line is copied to every row; lines
                            ' with several bins are spread by the loop that follows.
                            If flxInventory(Row, 18) IsNot Nothing Then
                                If Not flxInventory(Row, 18).ToString().Contains(",") Then
                                    ofrmSerialNumbers.flxSerialNumbers(Index, 2) = CStr(flxInventory(Row, 22))
                                    ofrmSerialNumbers.flxSerialNumbers(Index, 17) = CStr(flxInventory(Row, 18))
                                End If
                            End If

                            ofrmSerialNumbers.flxSerialNumbers(Index, 7) = Date.Now
                            ofrmSerialNumbers.flxSerialNumbers(Index, 8) = ""
                            ofrmSerialNumbers.flxSerialNumbers(Index, 9) = 0D
                            ofrmSerialNumbers.flxSerialNumbers(Index, 10) = Date.Now
                            ofrmSerialNumbers.flxSerialNumbers(Index, 12) = intSLType
                            ofrmSerialNumbers.flxSerialNumbers(Index, 13) = Row
                        Next

                        Dim decTotalQty As Decimal = Nothing

                        ' Dimensioned items take one bin per row. Plain serial rows are filled in
                        ' consecutive blocks of each bin's decIssueQty, with decTotalQty as the
                        ' running offset: for example, bin A with 2 and bin B with 3 fill rows 1-2
                        ' with A and rows 3-5 with B. The blocks are expected to fit within the
                        ' rows created from decIssue.
                        For intEx = 0 To listInvBinExt.Count - 1
                            If blnHasDimension Then
                                ofrmSerialNumbers.flxSerialNumbers(intEx + 1, 2) = listInvBinExt(intEx).strBinCode
                                ofrmSerialNumbers.flxSerialNumbers(intEx + 1, 17) = CStr(listInvBinExt(intEx).lngBinId)
                            Else
                                If intEx = 0 Then
                                    For Index As Integer = 1 To listInvBinExt(intEx).decIssueQty
                                        ofrmSerialNumbers.flxSerialNumbers(Index, 2) = listInvBinExt(intEx).strBinCode
                                        ofrmSerialNumbers.flxSerialNumbers(Index, 17) = CStr(listInvBinExt(intEx).lngBinId)
                                    Next

                                    decTotalQty += listInvBinExt(intEx).decIssueQty
                                Else
                                    For Index As Integer = decTotalQty + 1 To listInvBinExt(intEx).decIssueQty + decTotalQty
                                        ofrmSerialNumbers.flxSerialNumbers(Index, 2) = listInvBinExt(intEx).strBinCode
                                        ofrmSerialNumbers.flxSerialNumbers(Index, 17) = CStr(listInvBinExt(intEx).lngBinId)
                                    Next
                                    decTotalQty += listInvBinExt(intEx).decIssueQty
                                End If
                            End If
                        Next
                    End If
                Else
                    ' Saved serials exist, so each one is reloaded in order into its own row,
                    ' keeping its bin, unit, type and line number.
                    Dim m_serialNumbers As clSerialNumbers = DirectCast(flxInventory.Rows(Row).UserData, clSerialNumbers)
                    ofrmSerialNumbers.decUnassigned = decIssue
                    ofrmSerialNumbers.flxSerialNumbers.Rows.Count = m_serialNumbers.Count + 1
                    ' dblQuantity totals the saved quantities so the code below can tell whether
                    ' the issue quantity now needs more rows.
                    Dim dblQuantity As Decimal = 0
                    For c1 As Integer = 1 To m_serialNumbers.Count
                        dblQuantity = dblQuantity + m_serialNumbers(c1 - 1).Quantity
                        ofrmSerialNumbers.flxSerialNumbers(c1, 1) = CStr(flxInventory(Row, 4))
                        If m_serialNumbers(c1 - 1).LastDoc.Length > 0 Then
                            ofrmSerialNumbers.flxSerialNumbers(c1, 0) = m_serialNumbers(c1 - 1).LastDoc
                        End If
                        ofrmSerialNumbers.flxSerialNumbers(c1, 3) = m_serialNumbers(c1 - 1).SerialNumber
                        ofrmSerialNumbers.flxSerialNumbers(c1, 4) = m_serialNumbers(c1 - 1).Quantity
                        ofrmSerialNumbers.flxSerialNumbers(c1, 5) = m_serialNumbers(c1 - 1).Unit
                        ofrmSerialNumbers.flxSerialNumbers(c1, 2) = m_serialNumbers(c1 - 1).Bin
                        ofrmSerialNumbers.flxSerialNumbers(c1, 17) = m_serialNumbers(c1 - 1).BinID

                        If blnTrackExpiryDate = True Then
                            ofrmSerialNumbers.flxSerialNumbers(c1, 7) = m_serialNumbers(c1 - 1).ExpiryDate
                        Else
                            ofrmSerialNumbers.flxSerialNumbers(c1, 7) = Date.Now
                        End If

                        ' Columns 8 to 10 keep copies of the loaded serial, quantity and expiry,
                        ' so that after OK an edited serial can be told apart from its original.
                        ofrmSerialNumbers.flxSerialNumbers(c1, 8) = ofrmSerialNumbers.flxSerialNumbers(c1, 3)
                        ofrmSerialNumbers.flxSerialNumbers(c1, 9) = ofrmSerialNumbers.flxSerialNumbers(c1, 4)
                        ofrmSerialNumbers.flxSerialNumbers(c1, 10) = ofrmSerialNumbers.flxSerialNumbers(c1, 7)
                        ofrmSerialNumbers.flxSerialNumbers(c1, 12) = m_serialNumbers(c1 - 1).SerialLotType
                        ofrmSerialNumbers.flxSerialNumbers(c1, 13) = m_serialNumbers(c1 - 1).LineNumber
                        If m_serialNumbers(c1 - 1).DimensionExists = True Then
                            ofrmSerialNumbers.flxSerialNumbers(c1, 15) = m_serialNumbers(c1 - 1).Dimension
                        End If
                    Next
                    ' If the quantity now exceeds the saved total and the item has no dimensions,
                    ' blank rows are added. intSLType 1 gets a single zero-quantity row; other
                    ' types get decIssue minus the saved count, each with quantity 1. For example,
                    ' decIssue 5 with 3 saved serials adds 2 rows.
                    If decIssue > dblQuantity And blnHasDimension = False Then
                        If intSLType = 1 Then
                            ofrmSerialNumbers.flxSerialNumbers.Rows.Count += 1
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxInventory(Row, 4))
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 3) = ""
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 5) = strBuyUnit

                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 2) = ""
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 17) = ""

                            If flxInventory(Row, 18) IsNot Nothing Then
                                If Not flxInventory(Row, 18).ToString().Contains(",") Then
                                    ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxInventory(Row, 22))
                                    ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxInventory(Row, 18))
                                End If
                            End If

                            If blnTrackExpiryDate = True Then
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDocDate.Value, intMinMaxType)
                            Else
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                            End If
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 12) = intSLType
                            ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 13) = Row
                        Else
                            ' This subtracts the number of saved entries, not their summed
                            ' quantity, which matches one unit per plain serial row.
                            For Incr As Integer = 1 To decIssue - m_serialNumbers.Count
                                ofrmSerialNumbers.flxSerialNumbers.Rows.Count += 1
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxInventory(Row, 4))
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                If blnHasDimension Then
                                    ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                Else
                                    ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 4) = 1D
                                End If

                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 5) = strBuyUnit
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 2) = ""
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 17) = ""
                                If flxInventory(Row, 18) IsNot Nothing Then
                                    If Not flxInventory(Row, 18).ToString().Contains(",") Then
                                        ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxInventory(Row, 22))
                                        ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxInventory(Row, 18))
                                    End If
                                End If

                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 12) = intSLType
                                ofrmSerialNumbers.flxSerialNumbers(ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Next
                        End If
                    End If
                End If

                ofrmSerialNumbers.flxSerialNumbers.Redraw = True
                ' On OK the row's collection is replaced wholesale by the dialog's rows, and
                ' decSerials sums their quantities from column 4.
                If ofrmSerialNumbers.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    Dim decSerials As Decimal = Nothing
                    oSerialNumbers = New clSerialNumbers()
                    For Index As Integer = 1 To ofrmSerialNumbers.flxSerialNumbers.Rows.Count - 1
                        decSerials += CDec(ofrmSerialNumbers.flxSerialNumbers(Index, 4))
                        Dim oSerialNumber As New clSerialNumber()
                        With oSerialNumber
                            ' LastDoc is copied only when the dialog row holds a value.
                            If Not ofrmSerialNumbers.flxSerialNumbers(Index, 0) Is Nothing Then
                                .LastDoc = ofrmSerialNumbers.flxSerialNumbers(Index, 0)
                            End If

                            .SerialNumber = ofrmSerialNumbers.flxSerialNumbers(Index, 3)
                            .Quantity = ofrmSerialNumbers.flxSerialNumbers(Index, 4)
                            .Unit = ofrmSerialNumbers.flxSerialNumbers(Index, 5)
                            .ExpiryDateExists = blnTrackExpiryDate
                            .ExpiryDate = ofrmSerialNumbers.flxSerialNumbers(Index, 7)
                            .SerialLotType = ofrmSerialNumbers.flxSerialNumbers(Index, 12)
                            .LineNumber = ofrmSerialNumbers.flxSerialNumbers(Index, 13)
                            .DimensionExists = blnHasDimension
                            .Dimension = ofrmSerialNumbers.flxSerialNumbers(Index, 15)

                            ' Old values are kept only when the row had an original serial in
                            ' column 8 and the current serial differs from it, compared
                            ' case-insensitively. For example, "ab1" edited to "AB1" counts as
                            ' unchanged and gets blank old values, just as new rows do.
                            If CStr(ofrmSerialNumbers.flxSerialNumbers(Index, 8)).Length > 0 And StrComp(ofrmSerialNumbers.flxSerialNumbers(Index, 3), ofrmSerialNumbers.flxSerialNumbers(Index, 8), CompareMethod.Text) <> 0 Then
                                .OldSerialNumber = ofrmSerialNumbers.flxSerialNumbers(Index, 8)
                                .OldQuantity = CDec(CStr(ofrmSerialNumbers.flxSerialNumbers(Index, 9)))
                                .OldExpiryDate = ofrmSerialNumbers.flxSerialNumbers(Index, 10)
                            Else
                                .OldSerialNumber = ""
                                .OldQuantity = 0
                                .OldExpiryDate = Date.Now
                            End If

                            .InvSerialType = strInvSerialType
                            .Bin = ofrmSerialNumbers.flxSerialNumbers(Index, 2)
                            .BinID = ofrmSerialNumbers.flxSerialNumbers(Index, 17)
                        End With

                        oSerialNumbers.Add(oSerialNumber)
                    Next

                    ' The stored collection and the Assigned status are what the next call and the
                    ' scan of other lines above read back.
                    flxInventory.Rows(Row).UserData = oSerialNumbers

                    flxInventory(Row, 14) = "Assigned"
                    ' For intSLType 0 dimensioned items, column 19 always takes the dialog total
                    ' here. For other types it is only set below, when the total differs from the
                    ' quantity.
                    If intSLType = 0 Then
                        If blnHasDimension Then
                            flxInventory(Row, 19) = decSerials
                        End If
                    End If

                    ' When the dialog total differs from the quantity the dialog was opened with,
                    ' the return or issue column and column 19 are overwritten, and FlxAfterEdit
                    ' is called for that column so the form's after-edit handling runs.
                    If decIssue <> decSerials Then
                        If blnReturn Then
                            flxInventory(Row, 9) = decSerials
                            flxInventory(Row, 19) = decSerials
                            FlxAfterEdit(9, flxInventory.Rows.Count - 1, False)
                        Else
                            flxInventory(Row, 8) = decSerials
                            flxInventory(Row, 19) = decSerials
                            FlxAfterEdit(8, flxInventory.Rows.Count - 1, False)
                        End If
                    End If
                Else
                    ' On cancel nothing new is saved. A line that already has serials has its
                    ' quantity brought back into line with them; a line with none is left
                    ' untouched.
                    Dim m_serialNumbers As clSerialNumbers = DirectCast(flxInventory.Rows(Row).UserData, clSerialNumbers)

                    If m_serialNumbers Is Nothing Then
                        Exit Function
                    End If

                    Dim decAddedSerials As Decimal = Nothing

                    ' intSLType 1 and dimensioned items count the summed quantities; plain serial
                    ' items count one unit per entry, so 3 saved serials give 3.
                    If intSLType = 1 Then
                        For c As Integer = 1 To m_serialNumbers.Count
                            decAddedSerials += m_serialNumbers(c - 1).Quantity
                        Next
                    Else
                        If blnHasDimension Then

                            For Index As Integer = 1 To m_serialNumbers.Count
                                decAddedSerials += m_serialNumbers(Index - 1).Quantity
                            Next
                        Else
                            decAddedSerials = m_serialNumbers.Count
                        End If
                        ' Column 19 is refreshed here for every type except 1.
                        flxInventory(Row, 19) = decAddedSerials
                    End If

                    ' For example, an issue quantity of 5 with 3 saved serials sets column 8, or
                    ' column 9 for a return, to 3.
                    If decIssue <> decAddedSerials Then
                        If blnReturn Then
                            flxInventory(Row, 9) = decAddedSerials
                            FlxAfterEdit(9, flxInventory.Rows.Count - 1, False)
                        Else
                            flxInventory(Row, 8) = decAddedSerials
                            FlxAfterEdit(8, flxInventory.Rows.Count - 1, False)
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            ' Any error is shown through the shared error dialog, and the grid keeps whatever
            ' changes were made before the error.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Failures while closing the connection are swallowed, so they cannot replace the
            ' outcome of the main block.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

    End Function
End Class

End Namespace
