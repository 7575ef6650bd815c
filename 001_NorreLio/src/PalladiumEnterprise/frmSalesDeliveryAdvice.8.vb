' Opens a serial/lot assignment dialog for one line of the sales grid flxSales and writes the
' result back to that line. It first reads the part's serial/lot settings from tblInv joined to
' tblInvSerialTypes. It then gathers serials already assigned on other lines and fills the
' frmSerialNumbers grid, either from scratch using the line quantity and its bins or from the
' clSerialNumbers object kept in the row's UserData. After OK, the dialog rows become a new
' clSerialNumbers in UserData, and the line quantity is recalculated through FlxAfterEdit when it
' no longer matches what was assigned; after Cancel, the same check runs against the earlier
' assignment. The shared connection mSystemVariables.cn is opened on demand and closed in Finally,
' and the form flags blnSNLotCancelled and blnSerialNumberAssigned record the outcome.
Imports NorreLio.PalladiumEnterprise
Imports Palladium.BusinessService
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits Form

#Region "Functions"

    'Sales Delivery Advice Functions Region CONTAIN THE LOGIC BEHING THE FLX CONRTROL
    'INCLUDES FUNCTIONS FOR RETRIEVING TRANSACTIONS THAT DO NOT INVOLVE THE USER
    Friend Function RefreshSerialNumbers(ByVal Row As Integer) As Boolean
        ' These hold the part's serial/lot settings, which come from the query below. They are
        ' reset to neutral values inside the Try before it runs.
        Dim blnBatchTracking As Boolean
        Dim blnSerialNumberTracking As Boolean
        Dim intSerialLength As Integer
        Dim intStartsFrom As Integer
        Dim intSerialType As Integer
        Dim intTranType As Integer
        Dim intAutDA As Integer
        Dim blnExpiryDate As Boolean
        Dim StrDimProCode As String
        Dim blnDimPosInd As Boolean

        With flxSales
            Try
                ' The shared connection is opened only if it is not already open, and the Finally
                ' block closes it again whatever happens.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                blnBatchTracking = False
                blnSerialNumberTracking = False
                intSerialLength = 0
                intStartsFrom = 0
                intSerialType = 0
                intTranType = 0
                intAutDA = 0
                blnExpiryDate = False
                'Set Serial/Lot # Settings
                Dim strInvSerialType As String = ""
                StrDimProCode = ""
                blnDimPosInd = False
                ' Column 54 marks the line as dimensional. That flag changes how many dialog rows
                ' are built, their starting quantities, and how totals are compared later.
                Dim rwIsDimensional As Boolean = .Item(Row, 54)
                Dim blnAutomaticLotNumberCreation As Boolean = False
                Dim intAutoCreateLotFrom As Integer = 0
                ' The starting value of 1 matches the ISNULL default the query uses for
                ' intNextLotNumber.
                Dim intNextLotNumber As Integer = 1
                Dim intDaysExpire As Integer = 0

                ' The LEFT JOIN still returns a row for a part with no serial type, and the ISNULL
                ' wrappers then default its settings to 0, '' or 1. Columns 0 to 10 are read by
                ' position and the last four by alias, so the select list order must not change.
                Dim par As New SqlClient.SqlCommand("SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.intMin,0), ISNULL(tblInvSerialTypes.intMax,0), ISNULL(tblInvSerialTypes.intFormat,0), ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), ISNULL(tblInvSerialTypes.intExpiryDateAuthDA,0), ISNULL(tblInvSerialTypes.strInvSerialType,''), ISNULL(tblInvSerialTypes.strDimProCode,''), ISNULL(tblInvSerialTypes.bitDPSingleSN,0), ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber,0) AS bitAutoCreateLotNumber, ISNULL(tblInvSerialTypes.intLotNumberStartsFrom, 0) AS intLotNumberStartsFrom, ISNULL(tblInvSerialTypes.intNextLotNumber, 1) AS intNextLotNumber, ISNULL(tblInvSerialTypes.intDaysExpire, 0) AS intDaysExpire FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", mSystemVariables.cn)
                ' The lookup key is the part number in column 1 of the sales grid.
                par.Parameters.AddWithValue("@SQPart", .Item(Row, 1))
                Using dr = par.ExecuteReader
                    ' Only one row is read. If no part matches, the dr.Item calls raise an
                    ' exception, which the Catch below reports.
                    dr.Read()
                    blnBatchTracking = dr.Item(0)
                    blnSerialNumberTracking = dr.Item(1)
                    intSerialLength = dr.Item(2)
                    intStartsFrom = dr.Item(3)
                    intSerialType = dr.Item(4)
                    intTranType = dr.Item(5)
                    blnExpiryDate = dr.Item(6)
                    intAutDA = dr.Item(7)
                    strInvSerialType = dr.Item(8)
                    ' The dimensional product code and the single-serial flag are taken only for
                    ' dimensional lines; otherwise they keep "" and False.
                    If rwIsDimensional Then
                        StrDimProCode = dr.Item(9)
                        blnDimPosInd = dr.Item(10)
                    End If
                    intDaysExpire = dr.Item("intDaysExpire")

                    ' The query's ISNULL already supplies False, 0 and 1, so these DBNull
                    ' fallbacks only repeat the same defaults.
                    blnAutomaticLotNumberCreation = IIf(IsDBNull(dr.Item("bitAutoCreateLotNumber")), False, CBool(dr.Item("bitAutoCreateLotNumber")))
                    intAutoCreateLotFrom = IIf(IsDBNull(dr.Item("intLotNumberStartsFrom")), 0, CInt(dr.Item("intLotNumberStartsFrom")))
                    intNextLotNumber = IIf(IsDBNull(dr.Item("intNextLotNumber")), 1, CInt(dr.Item("intNextLotNumber")))

                    dr.Close()
                End Using
                ' Everything below depends on batch tracking. For other parts the function only
                ' runs the settings query and closes the connection.
                If blnBatchTracking Then
                    'Revision List:
                    '40	Serial/Lot#
                    Dim lstLots As New List(Of KeyValuePair(Of String, String))
                    For i As Integer = 1 To .Rows.Count - 1
                        If i <> Row And CStr(.Item(i, 40)) = "Assigned" Then
                            ' An assigned line keeps its clSerialNumbers in UserData, which is
                            ' indexed from zero, hence j - 1.
                            Dim oAssigned As clSerialNumbers = .Rows(i).UserData
                            For j As Integer = 1 To oAssigned.Count
                                lstLots.Add(New KeyValuePair(Of String, String)(oAssigned.Item(j - 1).SerialNumber, .Item(i, 1)))
                            Next
                        End If
                    Next
                    ' decCF is the line quantity from column 8. For a dimensional line it stays 0
                    ' until the row already holds an assignment.
                    Dim decCF As Decimal = 0
                    If rwIsDimensional Then
                        If .Rows(Row).UserData IsNot Nothing Then

                            decCF = .Item(Row, 8)

                        End If
                    Else
                        decCF = .Item(Row, 8)
                    End If
                    '--------------------------------------------------------------------------------------------------
                    'Deal with Sales Bins
                    '--------------------------------------------------------------------------------------------------
                    Dim CurrentListBin As List(Of InvBinExt) = (From p In listInvBinExtRowId
                                      Where p.intRowId = .Item(Row, 49)).ToList
                    Dim cn As New frmSerialNumbers(blnPosted, txtDocNumber.Text, Row, .Item(Row, 1), .Item(Row, 3), decCF, intSerialLength, intStartsFrom, intSerialType, blnSerialNumberTracking, intTranType, blnExpiryDate, intAutDA, frmSerialNumbers.TranType.SalesInvoice, txtSONumber.Text, strInvSerialType, StrDimProCode, rwIsDimensional, False, blnDimPosInd, False, False, .Item(Row, 59), False, CurrentListBin, False, False, blnAutomaticLotNumberCreation, "", intAutoCreateLotFrom, False, intNextLotNumber, dtpDocDate.Value, intDaysExpire)
                    cn.lstSerialNum = lstLots
                    ' Redraw stays off while the dialog grid is filled and is turned back on just
                    ' before the dialog is shown.
                    cn.flxSerialNumbers.Redraw = False
190:
                    ' With no earlier assignment the grid is built from scratch. Otherwise the
                    ' stored serials are loaded back into it.
                    If .Rows(Row).UserData Is Nothing Then
                        'Process
                        'Check if serial/lot has been previously assigned
                        cn.decUnassigned = .Item(Row, 8)
                        cn.decConvertionFactorValue = .Item(Row, 16)
                        ' For serial type 1 the grid starts with the header and one data row, plus
                        ' one more row for each extra bin. Column 59 holds the bin id and column
                        ' 63 the bin code; a comma in column 59 means several bins. For example,
                        ' "12,15" with two CurrentListBin entries gives data rows 1 and 2, one per
                        ' bin.
                        If intTranType = 1 Then
                            cn.flxSerialNumbers.Rows.Count = 2
                            If .Item(Row, 59) IsNot Nothing Then
                                If Not .Item(Row, 59).ToString.Contains(",") Then
                                    cn.flxSerialNumbers.Item(1, 2) = CStr(.Item(Row, 63))
                                    cn.flxSerialNumbers.Item(1, 17) = CStr(.Item(Row, 59))
                                Else
                                    For b As Integer = 0 To CurrentListBin.Count - 1
                                        If b = 0 Then
                                            cn.flxSerialNumbers.Item(1, 2) = CurrentListBin(b).strBinCode
                                            cn.flxSerialNumbers.Item(1, 17) = CStr(CurrentListBin(b).lngBinId)
                                        Else
                                            cn.flxSerialNumbers.Rows.Count += 1
                                            cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 2) = CurrentListBin(b).strBinCode
                                            cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 17) = CStr(CurrentListBin(b).lngBinId)
                                        End If
                                    Next
                                End If
                            End If
                            ' Each data row is seeded as follows: location from column 3, an empty
                            ' serial, quantity 0, unit from column 7, and a default expiry.
                            ' Columns 8 to 10 hold "old" values that are blank or 0 here. Column
                            ' 12 gets the serial type and column 13 this grid row number.
                            For i As Integer = 1 To cn.flxSerialNumbers.Rows.Count - 1
                                cn.flxSerialNumbers.Item(i, 1) = CStr(.Item(Row, 3))
                                cn.flxSerialNumbers.Item(i, 3) = ""
                                cn.flxSerialNumbers.Item(i, 4) = 0D
                                cn.flxSerialNumbers.Item(i, 5) = CStr(.Item(Row, 7))
                                ' With expiry tracking, the default expiry comes from the document
                                ' date and intDaysExpire; otherwise the current time fills the
                                ' cell.
                                If blnExpiryDate Then
                                    cn.flxSerialNumbers.Item(i, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDocDate.Value, intDaysExpire)
                                Else
                                    cn.flxSerialNumbers.Item(i, 7) = Now
                                End If

                                cn.flxSerialNumbers.Item(i, 8) = ""
                                cn.flxSerialNumbers.Item(i, 9) = 0D
                                cn.flxSerialNumbers.Item(i, 10) = Now
                                cn.flxSerialNumbers.Item(i, 12) = intTranType
                                cn.flxSerialNumbers.Item(i, 13) = Row
                            Next
                        Else
                            ' For other serial types there is one data row per bin on a
                            ' dimensional line, or one per unit otherwise. For example, a quantity
                            ' of 3 gives Rows.Count 4, with rows 1 to 3 holding quantity 1 each.
                            If rwIsDimensional Then
                                cn.flxSerialNumbers.Rows.Count = CurrentListBin.Count + 1
                            Else
                                ' CInt rounds a fractional quantity to the nearest integer, with
                                ' halves going to the even number, so 2.5 gives two unit rows.
                                cn.flxSerialNumbers.Rows.Count = CInt(.Item(Row, 8)) + 1  'first row is header
                            End If

                            For i As Integer = 1 To cn.flxSerialNumbers.Rows.Count - 1
                                cn.flxSerialNumbers.Item(i, 1) = CStr(.Item(Row, 3))
                                cn.flxSerialNumbers.Item(i, 3) = ""
                                cn.flxSerialNumbers.Item(i, 2) = ""
                                cn.flxSerialNumbers.Item(i, 17) = 0
                                ' A single bin in column 59 is applied to every row here. Rows on
                                ' multi-bin lines are filled by the loop further down.
                                If .Item(Row, 59) IsNot Nothing Then
                                    If Not .Item(Row, 59).ToString.Contains(",") Then
                                        cn.flxSerialNumbers.Item(i, 2) = CStr(.Item(Row, 63))
                                        cn.flxSerialNumbers.Item(i, 17) = CStr(.Item(Row, 59))
                                    End If
                                End If


                                ' Dimensional rows start at quantity 0 for entry in the dialog,
                                ' while per-unit rows start at 1.
                                If rwIsDimensional Then
                                    cn.flxSerialNumbers.Item(i, 4) = 0D
                                Else
                                    cn.flxSerialNumbers.Item(i, 4) = 1D
                                End If

                                cn.flxSerialNumbers.Item(i, 5) = CStr(.Item(Row, 7))
                                cn.flxSerialNumbers.Item(i, 7) = Now
                                cn.flxSerialNumbers.Item(i, 8) = ""
                                cn.flxSerialNumbers.Item(i, 9) = 0D
                                cn.flxSerialNumbers.Item(i, 10) = Now
                                cn.flxSerialNumbers.Item(i, 12) = intTranType
                                cn.flxSerialNumbers.Item(i, 13) = Row

                            Next
                            ' On a non-dimensional line, the bins are spread over consecutive unit
                            ' rows. Each bin covers decIssueQty times the conversion factor rows,
                            ' and decQty counts the rows already used. For example, bin A with 2
                            ' and bin B with 1 at factor 1 gives rows 1–2 for A and row 3 for B.
                            ' On a dimensional line, bin o simply goes to row o + 1.
                            Dim decQty As Decimal = 0
                            For o As Integer = 0 To CurrentListBin.Count - 1
                                If rwIsDimensional Then
                                    cn.flxSerialNumbers.Item(o + 1, 2) = CurrentListBin(o).strBinCode
                                    cn.flxSerialNumbers.Item(o + 1, 17) = CStr(CurrentListBin(o).lngBinId)

                                Else

                                    Dim decQuantity As Decimal = 0
                                    decQuantity = CurrentListBin(o).decIssueQty * cn.decConvertionFactorValue
                                    If o = 0 Then
                                        For p As Integer = 1 To (decQuantity)
                                            cn.flxSerialNumbers.Item(p, 2) = CurrentListBin(o).strBinCode
                                            cn.flxSerialNumbers.Item(p, 17) = CStr(CurrentListBin(o).lngBinId)
                                        Next
                                        decQty += decQuantity
                                    Else
                                        ' Later bins continue from the row after the ones already
                                        ' filled, so with decQty = 2 and decQuantity = 1 this
                                        ' writes only row 3.
                                        For q As Integer = CInt(decQty + 1) To CInt(decQuantity + decQty)
                                            cn.flxSerialNumbers.Item(q, 2) = CurrentListBin(o).strBinCode
                                            cn.flxSerialNumbers.Item(q, 17) = CStr(CurrentListBin(o).lngBinId)
                                        Next
                                        decQty += decQuantity
                                    End If
                                End If
                            Next

                        End If

                    Else
                        'Already Assigned
                        Dim oSerialNumbers As clSerialNumbers
                        ' The grid is rebuilt with one row per stored serial, and decAssigned adds
                        ' up their stored quantities.
                        oSerialNumbers = .Rows(Row).UserData
                        Dim decAssigned As Decimal = 0
                        For i As Integer = 1 To oSerialNumbers.Count
                            decAssigned += oSerialNumbers.Item(i - 1).Quantity
                        Next
                        cn.decUnassigned = .Item(Row, 8)
                        cn.decConvertionFactorValue = .Item(Row, 16)
                        cn.flxSerialNumbers.Rows.Count = oSerialNumbers.Count + 1  'first row is header
                        For i As Integer = 1 To oSerialNumbers.Count
                            cn.flxSerialNumbers.Item(i, 1) = CStr(.Item(Row, 3))
                            ' The last document and status are copied only when the stored entry
                            ' has a last document.
                            If oSerialNumbers.Item(i - 1).LastDoc.Length > 0 Then
                                cn.flxSerialNumbers.Item(i, 0) = oSerialNumbers.Item(i - 1).LastDoc
                                cn.flxSerialNumbers.Item(i, 11) = oSerialNumbers.Item(i - 1).LastStatus
                            End If
                            cn.flxSerialNumbers.Item(i, 4) = oSerialNumbers.Item(i - 1).Quantity
                            cn.flxSerialNumbers.Item(i, 5) = CStr(.Item(Row, 7))
                            cn.flxSerialNumbers.Item(i, 2) = oSerialNumbers.Item(i - 1).Bin
                            cn.flxSerialNumbers.Item(i, 17) = oSerialNumbers.Item(i - 1).BinID
                            cn.flxSerialNumbers.Item(i, 3) = oSerialNumbers.Item(i - 1).SerialNumber
                            If blnExpiryDate Then
                                cn.flxSerialNumbers.Item(i, 7) = oSerialNumbers.Item(i - 1).ExpiryDate
                            Else
                                cn.flxSerialNumbers.Item(i, 7) = Now
                            End If

                            ' Columns 8 to 10 keep the serial, quantity and expiry as loaded.
                            ' After OK, they are compared with the edited values to fill the Old*
                            ' fields.
                            cn.flxSerialNumbers.Item(i, 8) = cn.flxSerialNumbers.Item(i, 3)
                            cn.flxSerialNumbers.Item(i, 9) = cn.flxSerialNumbers.Item(i, 4)
                            cn.flxSerialNumbers.Item(i, 10) = cn.flxSerialNumbers.Item(i, 7)

                            cn.flxSerialNumbers.Item(i, 12) = oSerialNumbers.Item(i - 1).SerialLotType
                            cn.flxSerialNumbers.Item(i, 13) = oSerialNumbers.Item(i - 1).LineNumber
                            ' The dimension value goes into column 15 only when the stored entry
                            ' has one.
                            If oSerialNumbers.Item(i - 1).DimensionExists Then
                                cn.flxSerialNumbers.Item(i, 15) = oSerialNumbers.Item(i - 1).Dimension
                            End If
                        Next
                        ' When a non-dimensional line's quantity is larger than the stored total,
                        ' blank rows are added. Serial type 1 gets one row with quantity 0; other
                        ' types get one quantity-1 row per missing unit, so a quantity of 5 with 3
                        ' stored serials adds 2 rows.
                        If CDec(.Item(Row, 8)) > decAssigned And Not rwIsDimensional Then
                            If intTranType = 1 Then
                                cn.flxSerialNumbers.Rows.Count += 1
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 1) = CStr(.Item(Row, 3))
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 2) = ""
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 17) = 0
                                If .Item(Row, 59) IsNot Nothing Then
                                    If Not .Item(Row, 59).ToString.Contains(",") Then
                                        cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 2) = CStr(.Item(Row, 63))
                                        cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 17) = CStr(.Item(Row, 59))
                                    End If
                                End If
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 5) = CStr(.Item(Row, 7))
                                If blnExpiryDate Then
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDocDate.Value, intDaysExpire)
                                Else
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 7) = Now
                                End If

                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 10) = Now
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 12) = intTranType
                                cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Else
                                ' The number of missing units is the line quantity minus the
                                ' number of stored serials, so each stored serial counts as one
                                ' unit here.
                                For i As Integer = 1 To CInt(.Item(Row, 8)) - oSerialNumbers.Count
                                    cn.flxSerialNumbers.Rows.Count += 1
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 1) = CStr(.Item(Row, 3))
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 2) = ""
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 17) = 0
                                    If .Item(Row, 59) IsNot Nothing Then
                                        If Not .Item(Row, 59).ToString.Contains(",") Then
                                            cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 2) = CStr(.Item(Row, 63))
                                            cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 17) = CStr(.Item(Row, 59))
                                        Else

                                            ' On a line with several bins, the added row takes its
                                            ' bin from the stored entry at the same position.
                                            cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 17) = oSerialNumbers.Item(i - 1).BinID
                                            cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 2) = oSerialNumbers.Item(i - 1).Bin

                                        End If
                                    Else


                                        cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 17) = oSerialNumbers.Item(i - 1).BinID
                                        cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 2) = oSerialNumbers.Item(i - 1).Bin

                                    End If
                                    If rwIsDimensional Then
                                        cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                    Else
                                        cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 4) = 1D
                                    End If

                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 5) = CStr(.Item(Row, 7))

                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 7) = Now
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 10) = Now
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 12) = intTranType
                                    cn.flxSerialNumbers.Item(cn.flxSerialNumbers.Rows.Count - 1, 13) = Row
                                Next
                            End If
                        End If
                    End If
                    cn.flxSerialNumbers.Redraw = True
                    ' After OK, a new clSerialNumbers is built from every dialog row, and
                    ' decAssigned adds up the quantities in column 4.
                    If cn.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        blnSNLotCancelled = False
                        Dim decAssigned As Decimal = 0
                        Dim oSerialNumbers As clSerialNumbers = New clSerialNumbers
                        For i As Integer = 1 To cn.flxSerialNumbers.Rows.Count - 1
                            decAssigned += CDec(cn.flxSerialNumbers.Item(i, 4))
                            Dim oSerialNumber As New clSerialNumber
                            ' LastDoc and LastStatus are set only when column 0 holds a value.
                            If cn.flxSerialNumbers.Item(i, 0) IsNot Nothing Then
                                oSerialNumber.LastDoc = cn.flxSerialNumbers.Item(i, 0)
                                oSerialNumber.LastStatus = cn.flxSerialNumbers.Item(i, 11)
                            End If
                            oSerialNumber.SerialNumber = cn.flxSerialNumbers.Item(i, 3)
                            oSerialNumber.Bin = cn.flxSerialNumbers.Item(i, 2)
                            oSerialNumber.BinID = cn.flxSerialNumbers.Item(i, 17)
                            oSerialNumber.Location = cn.flxSerialNumbers.Item(i, 1)
                            oSerialNumber.Quantity = cn.flxSerialNumbers.Item(i, 4)
                            oSerialNumber.Unit = cn.flxSerialNumbers.Item(i, 5)
                            oSerialNumber.ExpiryDateExists = blnExpiryDate
                            oSerialNumber.ExpiryDate = cn.flxSerialNumbers.Item(i, 7)
                            oSerialNumber.SerialLotType = cn.flxSerialNumbers.Item(i, 12)
                            oSerialNumber.LineNumber = cn.flxSerialNumbers.Item(i, 13)
                            oSerialNumber.DimensionExists = rwIsDimensional
                            oSerialNumber.Dimension = cn.flxSerialNumbers.Item(i, 15)
                            ' The Old* values are kept only when a serial was loaded into column 8
                            ' and the current serial differs from it, ignoring case. A new row, or
                            ' one whose serial is unchanged, gets "", 0 and Now.
                            If CStr(cn.flxSerialNumbers.Item(i, 8)).Length > 0 And StrComp(cn.flxSerialNumbers.Item(i, 3), cn.flxSerialNumbers.Item(i, 8), CompareMethod.Text) <> 0 Then
                                oSerialNumber.OldSerialNumber = cn.flxSerialNumbers.Item(i, 8)
                                oSerialNumber.OldQuantity = CType(cn.flxSerialNumbers.Item(i, 9), String)
                                oSerialNumber.OldExpiryDate = cn.flxSerialNumbers.Item(i, 10)
                            Else
                                oSerialNumber.OldSerialNumber = ""
                                oSerialNumber.OldQuantity = 0
                                oSerialNumber.OldExpiryDate = Now
                            End If
                            oSerialNumber.InvSerialType = strInvSerialType
                            oSerialNumbers.Add(oSerialNumber)

                        Next
                        ' The new collection replaces whatever UserData held before, and column 39
                        ' is marked "Assigned".
                        .Rows(Row).UserData = oSerialNumbers
                        flxSales.Item(Row, 39) = "Assigned"
                        ' If the assigned total differs from column 8, column 4 becomes the total
                        ' divided by the conversion factor, rounded to 4 places, and is copied to
                        ' column 61. For example, 6 assigned with a factor of 12 gives 0.5.
                        ' FlxAfterEdit then gets True as its third argument for type 1 or
                        ' dimensional lines, and False otherwise.
                        If CDec(.Item(Row, 8)) <> decAssigned Then
                            .Item(Row, 4) = Math.Round((decAssigned / CDec(.Item(Row, 16))), 4)
                            .Item(Row, 61) = .Item(Row, 4)
                            If intTranType = 1 Then
                                FlxAfterEdit(4, Row, True, False)
                            Else
                                If rwIsDimensional Then
                                    FlxAfterEdit(4, Row, True, False)
                                Else
                                    FlxAfterEdit(4, Row, False, False)
                                End If
                            End If
                        End If

                    Else
                        ' Cancel sets the flag and measures the earlier assignment, if there is
                        ' one. A line that never had an assignment leaves through Exit Try, so
                        ' blnSerialNumberAssigned is not set, but Finally still closes the
                        ' connection.
                        blnSNLotCancelled = True
                        'Cancel was pressed
                        Dim oSerialNumbers As clSerialNumbers = .Rows(Row).UserData

                        If Not oSerialNumbers Is Nothing Then
                            Dim decAssigned As Decimal = 0
                            If intTranType = 1 Then
                                For i As Integer = 1 To oSerialNumbers.Count
                                    decAssigned += oSerialNumbers.Item(i - 1).Quantity
                                Next
                            ElseIf rwIsDimensional = True Then
                                For i As Integer = 1 To oSerialNumbers.Count
                                    decAssigned += oSerialNumbers.Item(i - 1).Quantity
                                Next
                            Else
                                ' On a per-unit line, each stored serial counts as one unit, so
                                ' the total is simply the count.
                                decAssigned = oSerialNumbers.Count
                            End If
                            If CDec(.Item(Row, 8)) <> decAssigned Then
                                ' Column 4 is recalculated from the earlier assignment as in the
                                ' OK path. Here column 61 is left alone and FlxAfterEdit always
                                ' receives False.
                                .Item(Row, 4) = Math.Round((decAssigned / CDec(.Item(Row, 16))), 4)
                                FlxAfterEdit(4, Row, False, False)
                            End If
                        Else
                            Exit Try
                        End If
                    End If
                    ' This is reached after OK, or after Cancel on a line that already had an
                    ' assignment.
                    blnSerialNumberAssigned = True
                End If
            Catch ex As Exception
                ' Any exception from the query, the grid or the dialog is shown through the shared
                ' error dialog and is not rethrown.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                ' The close sits in its own Try with an empty Catch, so a failure while closing
                ' cannot escape the Finally block.
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End With
    End Function

#End Region
End Class
End Namespace
