' Opens the serial, lot and bin assignment dialog for one line of the original (source) items grid
' in an inventory repacking form, then writes the user's choices back into that grid. The serial
' or lot settings for the line's part number are read from tblInv and tblInvSerialTypes over the
' shared connection cn. Serials already assigned on other original rows and on every repackaged
' row are gathered so the dialog can see them. The dialog grid is then filled either from the
' row's stored clSerialNumbers or with blank rows spread over the bins in listInvBinExtOIRowId. On
' OK the dialog rows become the row's new UserData, and on Cancel the row quantity is reconciled
' with the stored serials; either path may call FlxAfterEditOriginalIItems.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports RennoLia
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a row index of flxOriginalIItems and handles the whole round trip for that row: read
    ''' the part's tracking settings, fill frmSerialNumbers, show it modally and save or reconcile
    ''' the result. Errors are shown through mSystemVariables.ErrorDialog, and the connection is
    ''' closed in Finally on every path, including the early Exit Try.
    ''' </summary>
    Friend Function RefreshSerialNumbersOriginalItems(ByVal Row As Integer) As Boolean


        Try

            ' The class-level connection cn is opened only when needed, because the Finally block
            ' closes it again after each call.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' These locals mirror the columns of the query below and keep their defaults (false,
            ' zero, empty) for any value the reader does not overwrite.
            Dim blnTrack As Boolean = False
            Dim blnMethod As Boolean = False
            Dim intMin As Integer = 0
            Dim intMax As Integer = 0
            Dim intFormat As Integer = 0
            Dim intType As Integer = 0
            Dim blnTrackExpiry As Boolean = False
            Dim strBuyUnit As String = ""
            Dim strDimCode As String = ""
            Dim intExpiryDateAuthAS As Integer = 0
            Dim bitAutoCreateLotNumber As Boolean = False
            Dim intLotNumberStartsFrom As Integer = 0
            Dim intNextLotNumber As Integer = 0
            Dim intDaysBeforeExpire As Integer = 0

            ' Column 14 of the original grid flags a line that carries dimensions, and this flag
            ' changes how rows, quantities and bins are filled throughout the method.
            Dim blnHasDim As Boolean = CBool(flxOriginalIItems.Item(Row, 14))

            ' The LEFT JOIN keeps the part even when it has no serial type, and the ISNULL
            ' defaults then turn off method, expiry and lot settings; intNextLotNumber defaults to
            ' 1, not 0.
            Dim cmd = New SqlClient.SqlCommand("SELECT tblInv.bitInvSerialType, " &
                                            "ISNULL(tblInvSerialTypes.bitMethod,0), " &
                                            "ISNULL(tblInvSerialTypes.intMin,0), " &
                                            "ISNULL(tblInvSerialTypes.intMax,0), " &
                                            "ISNULL(tblInvSerialTypes.intFormat,0), " &
                                            "ISNULL(tblInvSerialTypes.intType,0), " &
                                            "ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), " &
                                            "tblInv.strBuyUnit, " &
                                            "ISNULL(tblInvSerialTypes.intExpiryDateAuthAS,0), " &
                                            "ISNULL(tblInvSerialTypes.strDimProCode,'')" &
                                            ", ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber,0) AS bitAutoCreateLotNumber" &
                                            ", ISNULL(tblInvSerialTypes.intLotNumberStartsFrom, 0) AS intLotNumberStartsFrom" &
                                            ", ISNULL(tblInvSerialTypes.intNextLotNumber, 1) AS intNextLotNumber" &
                                            ", ISNULL(tblInvSerialTypes.intDaysExpire, 0) AS intDaysExpire " &
                                            "FROM tblInv " &
                                            "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                            "WHERE tblInv.strPartNumber = @SQPart", cn)
            ' Column 1 of the original grid holds the part number used to look up the tracking
            ' settings.
            cmd.Parameters.AddWithValue("@SQPart", flxOriginalIItems.Item(Row, 1))
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                ' Only the first row returned for the part number is read, and the fields are
                ' copied out by ordinal position, so the SELECT column order must stay in step
                ' with these indexes.
                reader.Read()
                blnTrack = reader(0)
                blnMethod = reader(1)
                intMin = reader(2)
                intMax = reader(3)
                intFormat = reader(4)
                intType = reader(5)
                blnTrackExpiry = reader(6)
                strBuyUnit = reader(7)
                intExpiryDateAuthAS = reader(8)
                ' The dimension code is taken only for dimension lines, so strDimCode stays empty
                ' otherwise.
                If blnHasDim Then
                    strDimCode = reader(9)
                End If

                intDaysBeforeExpire = CInt(reader("intDaysExpire"))
                ' These columns are already wrapped in ISNULL in the query, so the IsDBNull checks
                ' repeat the same defaults of False, 0 and 1.
                bitAutoCreateLotNumber = IIf(IsDBNull(reader("bitAutoCreateLotNumber")), False, CBool(reader("bitAutoCreateLotNumber")))
                intLotNumberStartsFrom = IIf(IsDBNull(reader("intLotNumberStartsFrom")), 0, CInt(reader("intLotNumberStartsFrom")))
                intNextLotNumber = IIf(IsDBNull(reader("intNextLotNumber")), 1, CInt(reader("intNextLotNumber")))

                reader.Close()

            End Using

            ' Parts without serial tracking skip the dialog entirely, and the method just closes
            ' the connection.
            If blnTrack Then

                ' Each entry pairs a serial number with the part number of the row that holds it,
                ' so the dialog can see serials taken by other lines.
                Dim lstSerials As New List(Of KeyValuePair(Of String, String))
                Dim decQty As Decimal

                For n As Integer = 1 To flxOriginalIItems.Rows.Count - 1
                    ' The current row is skipped so that its own serials are not reported as used
                    ' elsewhere; only rows whose status column 10 reads "Assigned" have a
                    ' clSerialNumbers object in UserData.
                    If n <> Row And flxOriginalIItems.Item(n, 10) = "Assigned" Then
                        Dim SerialNumbers As clSerialNumbers
                        SerialNumbers = flxOriginalIItems.Rows(n).UserData
                        For ii As Integer = 1 To SerialNumbers.Count
                            lstSerials.Add(New KeyValuePair(Of String, String)(SerialNumbers(ii - 1).SerialNumber, flxOriginalIItems.Item(n, 1)))
                        Next
                    End If
                Next

                ' Every assigned repackaged row is included with no exclusion, since the current
                ' row belongs to the original grid.
                For n As Integer = 1 To flxRepackagedItems.Rows.Count - 1
                    If flxRepackagedItems.Item(n, 10) = "Assigned" Then
                        Dim SerialNumbers As clSerialNumbers
                        SerialNumbers = flxRepackagedItems.Rows(n).UserData
                        For ii As Integer = 1 To SerialNumbers.Count
                            lstSerials.Add(New KeyValuePair(Of String, String)(SerialNumbers(ii - 1).SerialNumber, flxRepackagedItems.Item(n, 1)))
                        Next
                    End If
                Next

                ' For a dimension line the quantity is taken only when serial data already exists,
                ' so a first-time dimension row opens with decQty at zero; other lines always use
                ' column 4.
                If blnHasDim Then
                    If flxOriginalIItems.Rows(Row).UserData IsNot Nothing Then decQty = CDec(flxOriginalIItems.Item(Row, 4))
                Else
                    decQty = CDec(flxOriginalIItems.Item(Row, 4))
                End If

                Dim par As System.Collections.Generic.List(Of InvBinExt)
                ' Bin issue entries for this line are picked by comparing each entry's
                ' strPartNumber with the row index, and the result drives the bin rows set up
                ' below.
                par = listInvBinExtOIRowId.Where(Function(i) i.strPartNumber = Row).ToList

                Dim frm As frmSerialNumbers
                ' The dialog gets the document number, row index, part number, location, quantity,
                ' the serial type settings, bin id from column 16, the bin list and the lot
                ' numbering values; expiry defaults are based on the document date in dtpDate.
                frm = New frmSerialNumbers(False, lblDocNumber.Text, Row, flxOriginalIItems.Item(Row, 1), flxOriginalIItems.Item(Row, 3), decQty, _
                     intMin, intMax, intFormat, blnMethod, intType, blnTrackExpiry, intExpiryDateAuthAS, _
                     frmSerialNumbers.TranType.InvRepackOriginal, "", "", strDimCode, blnHasDim, False, False, False, False, _
                     flxOriginalIItems.Item(Row, 16), False, par, False, False, bitAutoCreateLotNumber, "", intLotNumberStartsFrom, _
                     False, intNextLotNumber, dtpDate.Value, intDaysBeforeExpire)


                ' Handing over the collected list lets the dialog compare entered serials against
                ' those already used on other lines.
                frm.lstSerialNum = lstSerials
                ' Repainting is suspended while the grid is filled cell by cell and turned back on
                ' just before the dialog is shown.
                frm.flxSerialNumbers.Redraw = False

                ' No stored serials means a first assignment, so blank rows are built; otherwise
                ' the stored collection is loaded back into the grid.
                If flxOriginalIItems.Rows(Row).UserData Is Nothing Then
                    frm.decUnassigned = decQty
                    ' For lot tracking a single row is prepared with quantity 0, or one row per
                    ' bin when column 19 lists several bins separated by commas.
                    If intType = 1 Then 'Case Lot or Expiry Lot
                        frm.flxSerialNumbers.Rows.Count = 2

                        If Not flxOriginalIItems.Item(Row, 19) Is Nothing Then
                            ' A single bin code in column 19 goes straight into the row with its
                            ' id from column 16; a comma means several bins, so the codes and ids
                            ' come from the bin list instead.
                            If Not flxOriginalIItems.Item(Row, 19).ToString().Contains(",") Then
                                frm.flxSerialNumbers.Item(1, 2) = CStr(flxOriginalIItems.Item(Row, 19))
                                frm.flxSerialNumbers.Item(1, 17) = CStr(flxOriginalIItems.Item(Row, 16))
                            Else
                                For ii As Integer = 0 To par.Count - 1
                                    If ii = 0 Then
                                        frm.flxSerialNumbers.Item(1, 2) = par(ii).strBinCode
                                        frm.flxSerialNumbers.Item(1, 17) = CStr(par(ii).lngBinId)
                                    Else
                                        frm.flxSerialNumbers.Rows.Count += 1
                                        frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = par(ii).strBinCode
                                        frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = CStr(par(ii).lngBinId)
                                    End If
                                Next
                            End If
                        End If

                        ' Each prepared lot row gets the location, an empty lot number, zero
                        ' quantity and the buy unit. Column 12 holds the serial type and column 13
                        ' the source row index.
                        For x As Integer = 1 To frm.flxSerialNumbers.Rows.Count - 1
                            frm.flxSerialNumbers.Item(x, 1) = CStr(flxOriginalIItems.Item(Row, 3))
                            frm.flxSerialNumbers.Item(x, 3) = ""
                            frm.flxSerialNumbers.Item(x, 4) = Decimal.Zero
                            frm.flxSerialNumbers.Item(x, 5) = strBuyUnit

                            ' get default expiry date when entering new lot number
                            If blnTrackExpiry Then
                                ' With expiry tracking the default date comes from the document
                                ' date plus the serial type's days setting, so new lots show a
                                ' proposed expiry instead of today.
                                frm.flxSerialNumbers.Item(x, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDate.Value, intDaysBeforeExpire)
                            Else
                                frm.flxSerialNumbers.Item(x, 7) = Date.Now
                            End If

                            ' Columns 8 to 10 hold the original lot number, quantity and expiry of
                            ' a row; leaving them blank here marks these as new rows when the
                            ' result is read back.
                            frm.flxSerialNumbers.Item(x, 8) = ""
                            frm.flxSerialNumbers.Item(x, 9) = Decimal.Zero
                            frm.flxSerialNumbers.Item(x, 10) = Date.Now
                            frm.flxSerialNumbers.Item(x, 12) = intType
                            frm.flxSerialNumbers.Item(x, 13) = Row
                        Next

                    Else

                        ' Serial tracking uses one row per unit: a quantity of 3 gives Rows.Count
                        ' 4 (header plus three rows, each with quantity 1). A dimension line
                        ' instead gets one row per bin entry, each with quantity 0.
                        If blnHasDim Then
                            frm.flxSerialNumbers.Rows.Count = par.Count + 1
                        Else
                            frm.flxSerialNumbers.Rows.Count = Decimal.Add(decQty, 1)
                        End If

                        For n As Integer = 1 To frm.flxSerialNumbers.Rows.Count - 1
                            frm.flxSerialNumbers.Item(n, 1) = CStr(flxOriginalIItems.Item(Row, 3))
                            frm.flxSerialNumbers.Item(n, 3) = ""
                            If blnHasDim Then
                                frm.flxSerialNumbers.Item(n, 4) = decimal.Zero
                            Else
                                frm.flxSerialNumbers.Item(n, 4) = decimal.One
                            End If
                            frm.flxSerialNumbers.Item(n, 5) = strBuyUnit
                            frm.flxSerialNumbers.Item(n, 2) = ""
                            frm.flxSerialNumbers.Item(n, 17) = ""
                            ' A single bin code in column 19 is copied to every row; several bins
                            ' are spread out by the loop that follows.
                            If Not flxOriginalIItems.Item(Row, 19) Is Nothing Then
                                If Not flxOriginalIItems.Item(Row, 19).ToString().Contains(",") Then
                                    frm.flxSerialNumbers.Item(n, 2) = CStr(flxOriginalIItems.Item(Row, 19))
                                    frm.flxSerialNumbers.Item(n, 17) = CStr(flxOriginalIItems.Item(Row, 16))
                                End If
                            End If

                            frm.flxSerialNumbers.Item(n, 7) = Date.Now

                            frm.flxSerialNumbers.Item(n, 8) = ""
                            frm.flxSerialNumbers.Item(n, 9) = Decimal.Zero
                            frm.flxSerialNumbers.Item(n, 10) = Date.Now
                            frm.flxSerialNumbers.Item(n, 12) = intType
                            frm.flxSerialNumbers.Item(n, 13) = Row
                        Next

                        ' x counts grid rows already given a bin, so each bin fills the next run
                        ' of rows matching its issue quantity.
                        Dim x As Decimal = 0
                        For n As Integer = 0 To par.Count - 1
                            If blnHasDim = True Then
                                frm.flxSerialNumbers.Item(n + 1, 2) = par(n).strBinCode
                                frm.flxSerialNumbers.Item(n + 1, 17) = CStr(par(n).lngBinId)
                            Else
                                ' Example: bins with issue quantities 2 and 3 give rows 1-2 to the
                                ' first bin (x becomes 2) and rows 3-5 to the second (x becomes
                                ' 5).
                                If n = 0 Then
                                    For w As Integer = 1 To CInt(par(n).decIssueQty)
                                        frm.flxSerialNumbers.Item(w, 2) = par(n).strBinCode
                                        frm.flxSerialNumbers.Item(w, 17) = CStr(par(n).lngBinId)
                                    Next
                                    x = Decimal.Add(x, par(n).decIssueQty)
                                Else
                                    For w As Integer = Decimal.Add(x, 1) To Decimal.Add(par(n).decIssueQty, x)
                                        frm.flxSerialNumbers.Item(w, 2) = par(n).strBinCode
                                        frm.flxSerialNumbers.Item(w, 17) = CStr(par(n).lngBinId)
                                    Next
                                    x = Decimal.Add(x, par(n).decIssueQty)
                                End If
                            End If
                        Next
                    End If

                Else
                    ' Existing assignments are reloaded one row per stored serial, and their
                    ' quantities are summed into decAssigned to find any shortfall.
                    Dim SerialNumbers As clSerialNumbers
                    SerialNumbers = flxOriginalIItems.Rows(Row).UserData
                    frm.decUnassigned = decQty
                    frm.flxSerialNumbers.Rows.Count = SerialNumbers.Count + 1
                    Dim decAssigned As Decimal = 0
                    For n As Integer = 1 To SerialNumbers.Count

                        decAssigned = Decimal.Add(decAssigned, SerialNumbers(n - 1).Quantity)

                        frm.flxSerialNumbers.Item(n, 1) = CStr(flxOriginalIItems.Item(Row, 3))
                        ' Column 0 is filled only when the serial carries a last document
                        ' reference.
                        If SerialNumbers(n - 1).LastDoc.Length > 0 Then
                            frm.flxSerialNumbers.Item(n, 0) = SerialNumbers(n - 1).LastDoc
                        End If
                        frm.flxSerialNumbers.Item(n, 3) = SerialNumbers(n - 1).SerialNumber
                        frm.flxSerialNumbers.Item(n, 4) = SerialNumbers(n - 1).Quantity
                        frm.flxSerialNumbers.Item(n, 5) = SerialNumbers(n - 1).Unit
                        frm.flxSerialNumbers.Item(n, 2) = SerialNumbers(n - 1).Bin
                        frm.flxSerialNumbers.Item(n, 17) = SerialNumbers(n - 1).BinID

                        If blnTrackExpiry Then
                            frm.flxSerialNumbers.Item(n, 7) = SerialNumbers(n - 1).ExpiryDate
                        Else
                            frm.flxSerialNumbers.Item(n, 7) = Date.Now
                        End If

                        ' Copying the current serial, quantity and expiry into columns 8-10
                        ' records the values as loaded, so a later edit in the dialog can be
                        ' detected on OK.
                        frm.flxSerialNumbers.Item(n, 8) = frm.flxSerialNumbers.Item(n, 3)
                        frm.flxSerialNumbers.Item(n, 9) = frm.flxSerialNumbers.Item(n, 4)
                        frm.flxSerialNumbers.Item(n, 10) = frm.flxSerialNumbers.Item(n, 7)
                        frm.flxSerialNumbers.Item(n, 12) = SerialNumbers(n - 1).SerialLotType
                        frm.flxSerialNumbers.Item(n, 13) = SerialNumbers(n - 1).LineNumber
                        ' The dimension value goes into column 15 only when the stored serial says
                        ' a dimension exists.
                        If SerialNumbers(n - 1).DimensionExists Then frm.flxSerialNumbers.Item(n, 15) = SerialNumbers(n - 1).Dimension

                    Next n

                    ' Blank rows are added only when the line quantity exceeds what is already
                    ' assigned, and never for dimension lines.
                    If decQty > decAssigned And Not blnHasDim Then
                        ' For lots a single empty row is added for the user to enter a new lot and
                        ' its quantity.
                        If intType = 1 Then 'Case Lot or Expiry Lot
                            frm.flxSerialNumbers.Rows.Count += 1
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxOriginalIItems.Item(Row, 3))
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 3) = ""
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 4) = decimal.Zero
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 5) = strBuyUnit
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = ""
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = ""
                            If Not flxOriginalIItems.Item(Row, 19) Is Nothing Then
                                If Not flxOriginalIItems.Item(Row, 19).ToString().Contains(",") Then
                                    frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxOriginalIItems.Item(Row, 19))
                                    frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxOriginalIItems.Item(Row, 16))
                                End If
                            End If

                            If blnTrackExpiry Then
                                ' get default expiry date when entering new lot number
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpDate.Value, intDaysBeforeExpire)
                            Else
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                            End If

                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 9) = Decimal.Zero
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 12) = intType
                            frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 13) = Row
                        Else

                            ' For serials one row with quantity 1 is added per missing unit,
                            ' counted as decQty minus the number of stored serials; for example,
                            ' quantity 5 with 3 stored serials adds 2 rows.
                            For n As Integer = 1 To CInt(decimal.Subtract(decQty, SerialNumbers.Count))
                                frm.flxSerialNumbers.Rows.Count += 1
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 1) = CStr(flxOriginalIItems.Item(Row, 3))
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                If blnHasDim Then
                                    frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 4) = decimal.Zero
                                Else
                                    frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 4) = decimal.One
                                End If
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 5) = strBuyUnit
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = ""
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = ""
                                If Not flxOriginalIItems.Item(Row, 19) Is Nothing Then
                                    If Not flxOriginalIItems.Item(Row, 19).ToString().Contains(",") Then
                                        frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxOriginalIItems.Item(Row, 19))
                                        frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 17) = CStr(flxOriginalIItems.Item(Row, 16))
                                    End If
                                End If

                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now

                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 9) = Decimal.Zero
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 12) = intType
                                frm.flxSerialNumbers.Item(frm.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Next
                        End If
                    End If
                End If
                frm.flxSerialNumbers.Redraw = True

                ' The grid is read back only on OK; Cancel leads to the reconciliation branch
                ' below.
                If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                    Dim decQTY1 As Decimal = decimal.Zero

                    ' oSerialNumbers is rebuilt from every dialog row, including rows left at zero
                    ' quantity, and the new collection becomes the row's UserData.
                    oSerialNumbers = New clSerialNumbers
                    For n As Integer = 1 To frm.flxSerialNumbers.Rows.Count - 1

                        ' decQTY1 adds up the quantities entered in the dialog and becomes the new
                        ' line quantity if it differs from the old one.
                        decQTY1 = decimal.Add(decQTY1, CDec(frm.flxSerialNumbers.Item(n, 4)))

                        Dim SerialNumber As New clSerialNumber
                        If Not frm.flxSerialNumbers.Item(n, 0) Is Nothing Then SerialNumber.LastDoc = frm.flxSerialNumbers.Item(n, 0)
                        SerialNumber.SerialNumber = frm.flxSerialNumbers.Item(n, 3)
                        SerialNumber.Location = frm.flxSerialNumbers.Item(n, 1)
                        SerialNumber.Quantity = CDec(frm.flxSerialNumbers.Item(n, 4))
                        SerialNumber.Unit = frm.flxSerialNumbers.Item(n, 5)
                        SerialNumber.ExpiryDateExists = blnTrackExpiry
                        SerialNumber.ExpiryDate = frm.flxSerialNumbers.Item(n, 7)
                        SerialNumber.SerialLotType = frm.flxSerialNumbers.Item(n, 12)
                        SerialNumber.LineNumber = frm.flxSerialNumbers.Item(n, 13)
                        SerialNumber.DimensionExists = blnHasDim
                        SerialNumber.Dimension = frm.flxSerialNumbers.Item(n, 15)
                        ' check if the serial number of the line was changed
                        If CStr(frm.flxSerialNumbers.Item(n, 8)).Length > 0 And StrComp(CStr(frm.flxSerialNumbers.Item(n, 3)), CStr(frm.flxSerialNumbers.Item(n, 8)), CompareMethod.Text) <> 0 Then
                            SerialNumber.OldSerialNumber = frm.flxSerialNumbers.Item(n, 8)
                            SerialNumber.OldQuantity = CDec(CStr(frm.flxSerialNumbers.Item(n, 9)))
                            SerialNumber.OldExpiryDate = frm.flxSerialNumbers.Item(n, 10)
                        Else
                            SerialNumber.OldSerialNumber = ""
                            SerialNumber.OldQuantity = 0
                            SerialNumber.OldExpiryDate = Date.Now
                        End If
                        SerialNumber.Bin = frm.flxSerialNumbers.Item(n, 2)
                        SerialNumber.BinID = frm.flxSerialNumbers.Item(n, 17)
                        oSerialNumbers.Add(SerialNumber)

                    Next

                    ' Storing the collection and setting status "Assigned" makes this row's
                    ' serials count as used when another row opens the dialog.
                    flxOriginalIItems.Rows(Row).UserData = oSerialNumbers
                    flxOriginalIItems.Item(Row, 10) = "Assigned"

                    ' When the entered total differs from the line quantity, the new total is
                    ' written to columns 4 and 17 and the edit handler for column 4 runs. Its last
                    ' argument is True for lots and dimension lines and False for plain serials.
                    If decQty <> decQTY1 Then
                        flxOriginalIItems.Item(Row, 4) = decQTY1
                        flxOriginalIItems.Item(Row, 17) = decQTY1

                        If intType = 1 Then 'Case Lot or Expiry Lot
                            FlxAfterEditOriginalIItems(4, Row, False, True)
                        ElseIf blnHasDim Then
                            flxOriginalIItems.Item(Row, 17) = CDec(flxOriginalIItems.Item(Row, 4))
                            FlxAfterEditOriginalIItems(4, Row, False, True)
                        Else
                            FlxAfterEditOriginalIItems(4, Row, False, False)
                        End If

                    End If

                Else
                    ' On Cancel a row with no stored serials needs nothing more, and Exit Try
                    ' still runs the Finally block that closes the connection.
                    Dim SerialNumbers1 As clSerialNumbers = flxOriginalIItems.Rows(Row).UserData
                    If SerialNumbers1 Is Nothing Then Exit Try
                    Dim decSerial As Decimal = decimal.Zero
                    ' Lots and dimension lines count the summed quantities, while plain serials
                    ' count one unit per stored serial; for example, three stored serials give a
                    ' quantity of 3.
                    If intType = 1 Then 'Case Lot or Expiry Lot
                        For n As Integer = 1 To SerialNumbers1.Count
                            decSerial = decimal.Add(decSerial, SerialNumbers1(n - 1).Quantity)
                        Next
                    ElseIf blnHasDim Then
                        For n As Integer = 1 To SerialNumbers1.Count
                            decSerial = decimal.Add(decSerial, SerialNumbers1(n - 1).Quantity)
                        Next
                    Else
                        decSerial = New Decimal(SerialNumbers1.Count)
                    End If

                    ' Only a mismatch rewrites column 4 and runs the edit handler, so the line
                    ' quantity matches the serials still stored.
                    If decQty <> decSerial Then

                        flxOriginalIItems.Item(Row, 4) = decSerial
                        FlxAfterEditOriginalIItems(4, Row, False, False)
                    End If

                End If

            End If

            Exit Try

        Catch ex As Exception 'Error Handler
            ' Any exception, whether from the query, the casts or the dialog, is shown to the user
            ' here, and the grid keeps whatever changes were already made.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state counts as true and closes the
                ' connection; errors from Close are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try



    End Function

End Class
End Namespace
