' Part of the sales form that moves line data between the sales grid and other objects, reading
' cells by fixed column indices. It builds Kenya tax line entities from grid rows, writes
' recalculated tax fields from sales entities back onto the grid, checks an item's tax flags, and
' renumbers auto-created lot numbers so that new lots on different rows of the same part don't
' overlap. The grid code shares the form's flxSales grid, its cn connection, which each query
' opens when needed, and nudExchange, whose value converts foreign amounts. It also turns a string
' into a PNG QR code image and sends files dropped on the two panels to a shared attachment
' helper.
Imports System.Collections.ObjectModel
Imports Palladium.Entities
Imports NorreLio.Palladium.Common.Tax


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns one entity for each data row whose part-number cell is set. When blnIsForeign is
    ''' True, money values (amount, price, line tax, discount amount) are multiplied by
    ''' nudExchange.Value, but the discount percentage is not: a price of 10 with a rate of 130
    ''' becomes 1300, while a 5 percent discount stays 5. The tax object and the part number for the
    ''' HS lookup are read from flxSales at the same row index, so rows of the passed grid and
    ''' flxSales are paired by position.
    ''' </summary>
    Private Function CreateListOfDataConverionModelKenya(ByVal flxGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal blnIsForeign As Boolean) As List(Of KenyaLinesEntity)


        Dim intRow As Integer = 0
        Dim lstKenyaLines As New List(Of KenyaLinesEntity)

        ' Starts at row 1, so row 0 is never read; a grid with only row 0 gives an empty list.
        For intRow = 1 To flxGrid.Rows.Count - 1

            ' A row with no part number is skipped entirely: it adds no entity and runs no
            ' database query.
            If Not IsNothing(flxGrid.Item(intRow, 1)) Then

                Dim objKenyaLine As New KenyaLinesEntity

                objKenyaLine.PartNumber = flxGrid.Item(intRow, 1)
                objKenyaLine.Description = flxGrid.Item(intRow, 2)
                objKenyaLine.TaxCode = flxGrid.Item(intRow, 11)
                objKenyaLine.Qty = flxGrid.Item(intRow, 4)
                objKenyaLine.LineNo = flxGrid.Item(intRow, 82)
                objKenyaLine.Unit = flxGrid.Item(intRow, 7)
                objKenyaLine.Type = flxGrid.Item(intRow, 15)
                objKenyaLine.IsDiscountTax = flxGrid.Item(intRow, 37)

                If blnIsForeign Then
                    objKenyaLine.Amount = flxGrid.Item(intRow, 13) * nudExchange.Value
                    objKenyaLine.Price = flxGrid.Item(intRow, 8) * nudExchange.Value
                    objKenyaLine.LineTaxAmount = flxGrid.Item(intRow, 12) * nudExchange.Value
                    ' The percentage needs no currency conversion, so both branches copy it as it
                    ' is.
                    objKenyaLine.LineDiscPer = flxGrid.Item(intRow, 9)
                    objKenyaLine.LineDiscAmount = flxGrid.Item(intRow, 36) * nudExchange.Value
                Else
                    objKenyaLine.Amount = flxGrid.Item(intRow, 13)
                    objKenyaLine.Price = flxGrid.Item(intRow, 8)
                    objKenyaLine.LineTaxAmount = flxGrid.Item(intRow, 12)
                    objKenyaLine.LineDiscPer = flxGrid.Item(intRow, 9)
                    objKenyaLine.LineDiscAmount = flxGrid.Item(intRow, 36)
                End If

                ' Column 14 holds a clTaxLine object. Its total rate and tax-included flag become
                ' the entity's TaxRate and IsInclusive.
                Dim tl As clTaxLine = flxSales.Item(intRow, 14)
                objKenyaLine.TaxRate = tl.ReturnTotalRate
                objKenyaLine.IsInclusive = tl.ReturnTaxIncluded

                ' The connection is opened and closed once per row, so a grid with N filled rows
                ' makes N separate round trips.
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' ISNULL turns missing HS fields into empty strings. If the part has no inventory
                ' row, HSCode and HSDesc keep the entity's default values.
                Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(strHSCode,'') AS strHSCode,ISNULL(strHSDesc,'') AS strHSDesc FROM tblInv (nolock) WHERE strPartNumber=@SQPartNumber", cn)
                cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(intRow, 1)))
                Using dr = cmd.ExecuteReader
                    If dr.HasRows Then
                        ' Only the first matching inventory row is used.
                        dr.Read()
                        objKenyaLine.HSCode = dr("strHSCode")
                        objKenyaLine.HSDesc = dr("strHSDesc")
                        dr.Close()
                    End If

                End Using

                ' Closes the connection after each row so the next row's check at the top of the
                ' loop reopens it.
                If cn.State <> ConnectionState.Closed Then cn.Close()

                lstKenyaLines.Add(objKenyaLine)

            End If

        Next

        Return lstKenyaLines

    End Function
    ''' <summary>
    ''' Writes the six tax-related fields of one entity into one grid row: 11 tax code, 14 tax
    ''' object, 12 tax, 95 MTV flag, 96 minimum tax amount, 13 amount. The list overload below
    ''' writes the same columns.
    ''' </summary>
    Private Sub FromEntityToFlxGrid(salesEntity As SalesEntity, flxGridRow As C1.Win.C1FlexGrid.Row)
        flxGridRow.Item(11) = salesEntity.TaxCode
        flxGridRow.Item(14) = salesEntity.TaxObject
        flxGridRow.Item(12) = salesEntity.Tax
        flxGridRow.Item(95) = salesEntity.IsUseMTV
        flxGridRow.Item(96) = salesEntity.MinTaxAmount
        flxGridRow.Item(13) = salesEntity.Amount
    End Sub

    ''' <summary>
    ''' Passes in an observable collection of sales entity
    ''' Updates the relevant amounts from the entity onto the grid
    ''' </summary>
    Private Sub FromEntityToFlxGrid(ByVal lstSalesEntity As ObservableCollection(Of SalesEntity))
        ' Entities are matched to grid rows by position, not by key: entity 0 goes to row 1,
        ' entity 1 to row 2, and so on. The collection is therefore expected in grid row order,
        ' one entry per data row.
        Dim intRow As Integer = 0

        For intRow = 0 To lstSalesEntity.Count - 1
            flxSales.Item(intRow + 1, 11) = lstSalesEntity(intRow).TaxCode
            flxSales.Item(intRow + 1, 14) = lstSalesEntity(intRow).TaxObject
            flxSales.Item(intRow + 1, 12) = lstSalesEntity(intRow).Tax
            flxSales.Item(intRow + 1, 95) = lstSalesEntity(intRow).IsUseMTV
            flxSales.Item(intRow + 1, 96) = lstSalesEntity(intRow).MinTaxAmount
            flxSales.Item(intRow + 1, 13) = lstSalesEntity(intRow).Amount
        Next
    End Sub

    ''' <summary>
    ''' Returns True when the item's tax record has either the override-tax bit or the use-MTV bit
    ''' set. It returns False when no record exists or when any error occurs; errors are first shown
    ''' through ErrorDialog. A DBNull in either column fails the Boolean conversion and ends up in
    ''' the catch block as False.
    ''' </summary>
    Private Function CheckIsMTVorOverrideTaxItem(strPartNumber As String) As Boolean
        Try
            Dim blnUseMTV As Boolean = False
            Dim blnOverrideTax As Boolean = False

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("Select bitOverrideTax, bitUseMTV from tblInvItemTax (NOLOCK) where strPartNumber = @SQPart", cn)
            ' The part number is passed as a typed NVarChar parameter rather than being built into
            ' the SQL text.
            cmd.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar

            Using dr = cmd.ExecuteReader
                If dr.HasRows Then

                    ' Only the first record for the part is read, even if several exist.
                    dr.Read()

                    blnOverrideTax = dr.Item(0)

                    blnUseMTV = dr.Item(1)
                End If
            End Using

            If blnUseMTV = True Or blnOverrideTax = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' For rows flagged in column 43 with status "Assigned" in column 42, rewrites the auto-created
    ''' lot numbers of lot-type-1 serials into consecutive runs. Row 1 starts from the stored next
    ''' lot number. A later row continues after the last new lot of an earlier row with the same
    ''' part, or falls back to the stored next number when no such row has new lots.
    ''' </summary>
    Private Sub UpdateSerialNumbersIfRequired()
        For intRow As Integer = 1 To flxSales.Rows.Count - 1
            If flxSales.Item(intRow, 43) = True AndAlso CStr(flxSales.Item(intRow, 42)) = "Assigned" Then

                If intRow = 1 Then
                    Dim serials As clSerialNumbers = flxSales.Rows(intRow).UserData
                    If serials(0).SerialLotType = 1 Then
                        ' The lookup uses the InvSerialType of the last serial in the row and
                        ' assumes the returned table has at least one row.
                        Dim dtLot As DataTable = clInvLotNumber.GetLatestNextLotNumber(serials(serials.Count - 1).InvSerialType, Nothing, CStr(flxSales.Item(intRow, 1)))
                        If dtLot.Rows(0)("bitAutoCreateLotNumber") = True Then
                            Dim lstNew As List(Of clSerialNumber) = serials.GetNewLotNumbers
                            If Not IsNothing(lstNew) AndAlso lstNew.Count > 0 Then
                                Dim intFirstNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstNew(0).SerialNumber, CInt(dtLot.Rows(0)("intFormat")))
                                ' Renumbers only when the stored next number is above the first
                                ' new lot's number. Example: next 105 with new lots 100, 101, 102
                                ' gives 105, 106, 107; if the first new lot is already 105 or
                                ' more, nothing changes.
                                If Not dtLot.Rows(0)("intNextLotNumber") <= intFirstNumber Then
                                    For intIndex As Integer = 0 To lstNew.Count - 1
                                        Dim intNextNumber As Integer
                                        If intIndex = 0 Then
                                            intNextNumber = CInt(dtLot.Rows(0)("intNextLotNumber"))
                                        Else
                                            ' Each later lot is set to the previous lot's number
                                            ' plus one. The previous lot was rewritten in the
                                            ' iteration before, so the run stays consecutive.
                                            intNextNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstNew(intIndex - 1).SerialNumber, CInt(dtLot.Rows(0)("intFormat")))
                                            intNextNumber += 1
                                        End If
                                        ' Finds the entry in the row's collection by its current
                                        ' serial text; a negative index leaves that entry
                                        ' untouched.
                                        Dim intPos As Integer = serials.GetIndexOfLotNumber(lstNew(intIndex).SerialNumber)
                                        If Not IsNothing(intPos) AndAlso intPos >= 0 Then
                                            serials(intPos).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtLot.Rows(0)("intFormat")), intNextNumber)
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If

                If intRow > 1 Then
                    Dim strPartNumber As String = CStr(flxSales.Item(intRow, 1))
                    Dim intLastLotNumber As Integer = 0
                    Dim currentSerials As clSerialNumbers

                    ' Scans every earlier row with the same part and "Assigned" status. Each match
                    ' with new lots overwrites intLastLotNumber, so the last such row decides
                    ' where this row continues.
                    For intPrevRow As Integer = 1 To intRow - 1
                        If strPartNumber = flxSales.Item(intPrevRow, 1) AndAlso CStr(flxSales.Item(intPrevRow, 42)) = "Assigned" Then
                            Dim prevSerials As clSerialNumbers = flxSales.Rows(intPrevRow).UserData
                            If prevSerials(0).SerialLotType = 1 Then
                                ' Looks up lot settings using the current row's part number, which
                                ' equals the earlier row's part because of the match above.
                                Dim dtDetails As DataTable = clInvLotNumber.GetLotNumberDetails(prevSerials(prevSerials.Count - 1).InvSerialType, Nothing, CStr(flxSales.Item(intRow, 1)))
                                If dtDetails.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim intFormat As Integer = CInt(dtDetails.Rows(0)("intFormat"))
                                    Dim lstPrevNew As List(Of clSerialNumber) = prevSerials.GetNewLotNumbers
                                    If Not IsNothing(lstPrevNew) AndAlso lstPrevNew.Count > 0 Then
                                        intLastLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstPrevNew(lstPrevNew.Count - 1).SerialNumber, intFormat)
                                    End If
                                End If
                            End If
                        End If
                    Next

                    currentSerials = flxSales.Rows(intRow).UserData
                    If currentSerials(0).SerialLotType = 1 Then

                        ' A nonzero value means an earlier row of the same part already has new
                        ' lots, so this row must continue after them.
                        If intLastLotNumber <> 0 Then
                            Dim dtCurrent As DataTable = clInvLotNumber.GetLotNumberDetails(currentSerials(0).InvSerialType, Nothing, CStr(flxSales.Item(intRow, 1)))
                            If dtCurrent.Rows(0)("bitAutoCreateLotNumber") = True Then
                                Dim intCurrentFormat As Integer = CInt(dtCurrent.Rows(0)("intFormat"))
                                Dim lstCurrentNew As List(Of clSerialNumber) = currentSerials.GetNewLotNumbers
                                ' Renumbers only when this row's first new lot would overlap: with
                                ' a last earlier lot of 107 and current new lots 103, 104, the
                                ' result is 108, 109.
                                If Not IsNothing(lstCurrentNew) AndAlso lstCurrentNew.Count > 0 AndAlso clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstCurrentNew(0).SerialNumber, intCurrentFormat) <= intLastLotNumber Then
                                    For intIndex As Integer = 0 To lstCurrentNew.Count - 1
                                        Dim intNextNumber As Integer
                                        If intIndex = 0 Then
                                            intNextNumber = intLastLotNumber + 1
                                        Else
                                            intNextNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstCurrentNew(intIndex - 1).SerialNumber, intCurrentFormat)
                                            intNextNumber += 1
                                        End If
                                        Dim intPos As Integer = currentSerials.GetIndexOfLotNumber(lstCurrentNew(intIndex).SerialNumber)
                                        If Not IsNothing(intPos) AndAlso intPos >= 0 Then
                                            currentSerials(intPos).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(intCurrentFormat, intNextNumber)
                                        End If
                                    Next
                                End If
                            End If
                        End If

                        ' No earlier row supplied a number, so this row is handled like row 1,
                        ' starting from the stored next lot number.
                        If intLastLotNumber = 0 Then
                            Dim rowSerials As clSerialNumbers = flxSales.Rows(intRow).UserData
                            If rowSerials(0).SerialLotType = 1 Then
                                Dim dtNext As DataTable = clInvLotNumber.GetLatestNextLotNumber(rowSerials(rowSerials.Count - 1).InvSerialType, Nothing, CStr(flxSales.Item(intRow, 1)))
                                If dtNext.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim lstRowNew As List(Of clSerialNumber) = rowSerials.GetNewLotNumbers
                                    If Not IsNothing(lstRowNew) AndAlso lstRowNew.Count > 0 Then
                                        Dim intFirstNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstRowNew(0).SerialNumber, CInt(dtNext.Rows(0)("intFormat")))
                                        If Not dtNext.Rows(0)("intNextLotNumber") <= intFirstNumber Then
                                            For intIndex As Integer = 0 To lstRowNew.Count - 1
                                                Dim intNextNumber As Integer
                                                If intIndex = 0 Then
                                                    intNextNumber = CInt(dtNext.Rows(0)("intNextLotNumber"))
                                                Else
                                                    intNextNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(lstRowNew(intIndex - 1).SerialNumber, CInt(dtNext.Rows(0)("intFormat")))
                                                    intNextNumber += 1
                                                End If
                                                Dim intPos As Integer = rowSerials.GetIndexOfLotNumber(lstRowNew(intIndex).SerialNumber)
                                                If Not IsNothing(intPos) AndAlso intPos >= 0 Then
                                                    rowSerials(intPos).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtNext.Rows(0)("intFormat")), intNextNumber)
                                                End If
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

    ''' <summary>
    ''' Does the same renumbering as UpdateSerialNumbersIfRequired, but walks every serial in the
    ''' row and acts on those flagged IsNewLotNumber. Lot settings are looked up for each new
    ''' serial, and the SerialLotType check is made only when reading earlier rows.
    ''' </summary>
    Private Sub AdjustSerialNumbersIfRequired()
        For intRow As Integer = 1 To flxSales.Rows.Count - 1
            If flxSales.Item(intRow, 43) = True AndAlso CStr(flxSales.Item(intRow, 42)) = "Assigned" Then

                If intRow = 1 Then
                    Dim serials As clSerialNumbers = flxSales.Rows(intRow).UserData
                    Dim intNewCount As Integer = 0
                    For intIndex As Integer = 0 To serials.Count - 1
                        ' Only serials marked as new lots take part; existing lot numbers are
                        ' never changed.
                        If serials(intIndex).IsNewLotNumber Then
                            Dim dtLot As DataTable = clInvLotNumber.GetLatestNextLotNumber(serials(intIndex).InvSerialType, Nothing, CStr(flxSales.Item(intRow, 1)))
                            If dtLot.Rows(0)("bitAutoCreateLotNumber") = True Then
                                intNewCount += 1
                                ' The first new serial is renumbered only when the stored next
                                ' number is higher than its own. Every later new serial is then
                                ' set to the preceding entry's number plus one.
                                If intNewCount = 1 Then
                                    Dim intNumberPart As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(serials(intIndex).SerialNumber, CInt(dtLot.Rows(0)("intFormat")))
                                    If Not dtLot.Rows(0)("intNextLotNumber") <= intNumberPart Then
                                        Dim intNextNumber As Integer = CInt(dtLot.Rows(0)("intNextLotNumber"))
                                        serials(intIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtLot.Rows(0)("intFormat")), intNextNumber)
                                    End If
                                Else
                                    ' Uses the entry just before this one in the collection
                                    ' (intIndex - 1), whether or not that entry is a new lot.
                                    Dim intNextNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(serials(intIndex - 1).SerialNumber, CInt(dtLot.Rows(0)("intFormat")))
                                    intNextNumber += 1
                                    serials(intIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtLot.Rows(0)("intFormat")), intNextNumber)
                                End If
                            End If
                        End If
                    Next
                Else
                    Dim strPartNumber As String = CStr(flxSales.Item(intRow, 1))
                    Dim intLastLotNumber As Integer = 0
                    Dim currentSerials As clSerialNumbers

                    For intPrevRow As Integer = 1 To intRow - 1
                        If strPartNumber = flxSales.Item(intPrevRow, 1) AndAlso CStr(flxSales.Item(intPrevRow, 42)) = "Assigned" Then
                            Dim prevSerials As clSerialNumbers = flxSales.Rows(intPrevRow).UserData
                            If prevSerials(0).SerialLotType = 1 Then
                                Dim dtDetails As DataTable = clInvLotNumber.GetLotNumberDetails(prevSerials(prevSerials.Count - 1).InvSerialType, Nothing, CStr(flxSales.Item(intRow, 1)))
                                If dtDetails.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim intFormat As Integer = CInt(dtDetails.Rows(0)("intFormat"))
                                    ' Only the last serial of an earlier row counts, and only if
                                    ' it is a new lot; otherwise that row leaves intLastLotNumber
                                    ' unchanged.
                                    If prevSerials(prevSerials.Count - 1).IsNewLotNumber Then
                                        intLastLotNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(prevSerials(prevSerials.Count - 1).SerialNumber, intFormat)
                                    End If
                                End If
                            End If
                        End If
                    Next

                    currentSerials = flxSales.Rows(intRow).UserData

                    ' Each new serial whose number is at or below the earlier row's last lot is
                    ' moved past it. Example: last 107 with current new lots 104 and 105 gives 108
                    ' and 109.
                    If intLastLotNumber <> 0 Then
                        Dim dtCurrent As DataTable = clInvLotNumber.GetLotNumberDetails(currentSerials(0).InvSerialType, Nothing, CStr(flxSales.Item(intRow, 1)))
                        If dtCurrent.Rows(0)("bitAutoCreateLotNumber") = True Then
                            Dim intCurrentFormat As Integer = CInt(dtCurrent.Rows(0)("intFormat"))
                            Dim intNewCount As Integer = 0
                            For intIndex As Integer = 0 To currentSerials.Count - 1
                                If currentSerials(intIndex).IsNewLotNumber Then
                                    intNewCount += 1
                                    If intNewCount = 1 Then
                                        Dim intNumberPart As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerials(intIndex).SerialNumber, CInt(dtCurrent.Rows(0)("intFormat")))
                                        If intLastLotNumber >= intNumberPart Then
                                            Dim intNextNumber As Integer = intLastLotNumber + 1
                                            currentSerials(intIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtCurrent.Rows(0)("intFormat")), intNextNumber)
                                        End If
                                    Else
                                        Dim intNumberPart As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerials(intIndex).SerialNumber, CInt(dtCurrent.Rows(0)("intFormat")))
                                        ' A new serial that is already above intLastLotNumber
                                        ' keeps its number, so only overlapping lots are moved.
                                        If intLastLotNumber >= intNumberPart Then
                                            Dim intNextNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerials(intIndex - 1).SerialNumber, CInt(dtCurrent.Rows(0)("intFormat")))
                                            intNextNumber += 1
                                            currentSerials(intIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtCurrent.Rows(0)("intFormat")), intNextNumber)
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If

                    ' With no earlier same-part lot to follow, falls back to the stored next
                    ' number, exactly as the row 1 branch does.
                    If intLastLotNumber = 0 Then
                        Dim rowSerials As clSerialNumbers = flxSales.Rows(intRow).UserData
                        Dim intNewCount As Integer = 0
                        For intIndex As Integer = 0 To rowSerials.Count - 1
                            If rowSerials(intIndex).IsNewLotNumber Then
                                Dim dtNext As DataTable = clInvLotNumber.GetLatestNextLotNumber(rowSerials(intIndex).InvSerialType, Nothing, CStr(flxSales.Item(intRow, 1)))
                                If dtNext.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    intNewCount += 1
                                    If intNewCount = 1 Then
                                        Dim intNumberPart As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(rowSerials(intIndex).SerialNumber, CInt(dtNext.Rows(0)("intFormat")))
                                        If Not dtNext.Rows(0)("intNextLotNumber") <= intNumberPart Then
                                            Dim intNextNumber As Integer = CInt(dtNext.Rows(0)("intNextLotNumber"))
                                            rowSerials(intIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtNext.Rows(0)("intFormat")), intNextNumber)
                                        End If
                                    Else
                                        Dim intNextNumber As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(rowSerials(intIndex - 1).SerialNumber, CInt(dtNext.Rows(0)("intFormat")))
                                        intNextNumber += 1
                                        rowSerials(intIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtNext.Rows(0)("intFormat")), intNextNumber)
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Encodes value as a QR code and returns the image as PNG bytes. Module size and margins are
    ''' fixed, so every code comes out at the same scale.
    ''' </summary>
    Private Function createQRCode(ByVal value As String) As Byte()
        Dim barcode As New KeepAutomation.Barcode.Crystal.BarCode With {
            .Symbology = KeepAutomation.Barcode.Symbology.QRCode,
            .X = 6,
            .Y = 6,
            .LeftMargin = 24,
            .RightMargin = 24,
            .TopMargin = 24,
            .BottomMargin = 24,
            .ImageFormat = System.Drawing.Imaging.ImageFormat.Png,
            .CodeToEncode = value
        }
        Return barcode.generateBarcodeToByteArray()
    End Function

#Region " File Attachments "

    ''' <summary>
    ''' Both panels share this handler. Dropped files go to the shared helper together with the
    ''' form's strTempGuid and btnFiles.
    ''' </summary>
    Private Sub Panel1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragDrop, Panel2.DragDrop
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    ''' <summary>
    ''' In Windows Forms, DragDrop is raised only when the effect set on DragEnter allows a drop, so
    ''' this handler is needed for the drop handler above to run.
    ''' </summary>
    Private Sub Panel1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragEnter, Panel2.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

#End Region

End Class
End Namespace
