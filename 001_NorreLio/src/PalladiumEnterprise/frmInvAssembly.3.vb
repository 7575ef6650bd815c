' Loads a production job or work order chosen in a picker into the assembly form's two grids,
' flxAssembly and flxComponent. It first moves the job's attached documents onto the form's
' temporary key. It then fills the item being built, or taken apart, and its bill-of-materials
' parts, checks quantities for each row and prices every part from purchase or stock values. Each
' parent row is then given the summed cost of its parts. All queries share the connection in
' mSystemVariables.cn, which is opened on demand and closed in the Finally block. Any error clears
' the form.
Imports C1.Win.C1FlexGrid
Imports Palladium.Controls
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the user picks a job. A work-order number loads every scheduled item of that work
    ''' order. Any other number loads a single production-schedule item, which may be flagged for
    ''' disassembly.
    ''' </summary>
    Private Sub btnLoadProdJob_Click(sender As Object, e As EventArgs) Handles btnLoadProdJob.Click

        ' ClearForm(False) is asked first. When it returns False, the handler stops before the
        ' picker is shown and nothing is changed.
        If ClearForm(False) = False Then Exit Sub

        ' The picker is opened for production jobs and is seeded with the date range remembered
        ' from its last use.
        Dim fPO As New frmInvWorkOrdersPicker(frmInvWorkOrdersPicker.TypeToFind.ProductionJob, dtePickerStartDate, dtePickerEndDate, True)

        Dim dr As DialogResult = fPO.ShowDialog(Me)

        ' The dates the user chose are kept even on cancel, so the next picker opens on the same
        ' range.
        If dr <> Windows.Forms.DialogResult.OK Then
            dtePickerStartDate = fPO.dtpStart.Value
            dtePickerEndDate = fPO.dtpEnd.Value
            Exit Sub
        End If

        dtePickerStartDate = fPO.dtpStart.Value
        dtePickerEndDate = fPO.dtpEnd.Value

        strProdNumber = fPO.strPickedDocNumber

        ' A picked number starting with "WO" is treated as a work order. The flag is only ever set
        ' to True here and is otherwise left as it was.
        If strProdNumber.Substring(0, 2) = "WO" Then blnWorkOrder = True

        ' blnDisa is declared without a value, so it stays False in the work-order branch. Only
        ' the single-job branch reads it from the schedule.
        Dim intItemId As Integer
        Dim totalRows As Integer
        Dim strInvDocID As String
        Dim decQty As Decimal
        Dim strAssLoc As String
        Dim blnDisa As Boolean
        Dim strDesc As String

        Dim flx1 As C1FlexGrid
        Dim flx2 As C1FlexGrid

        intItemId = 0
        totalRows = 0

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' ISNULL turns a null link into an empty string. When no schedule row matches,
            ' ExecuteScalar returns Nothing. The IsNullOrWhiteSpace test below treats both cases
            ' the same way.
            Dim dCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select TOP 1 ISNULL(strInvWODocID,'') AS strInvWODocID from tblProductionSchedule where strProdNumber = @SQstrDocNumber", mSystemVariables.cn)

            dCmd.Parameters.AddWithValue("@SQstrDocNumber", strProdNumber)

            strInvDocID = CType(dCmd.ExecuteScalar, String)

            ' A DAL instance built from PL_CurrentConnectionString is used for attachment records,
            ' not the shared connection.
            Dim oDAL As DAL = New DAL(mSysVariables.PL_CurrentConnectionString)

            Dim doc As Global.Palladium.DAL.Document = New Global.Palladium.DAL.Document()
            doc.strDocumentNumber = strProdNumber

            ' Attachments are looked up under the linked work-order ID when one exists and under
            ' the production number otherwise. The files button icon is set from the same key.
            If Not String.IsNullOrWhiteSpace(strInvDocID) Then
                doc.strDocumentNumber = strInvDocID
                Global.Palladium.Controls.General.SetExistingFiles(strInvDocID, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            Else
                Global.Palladium.Controls.General.SetExistingFiles(strProdNumber, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            End If

            Dim files As List(Of Global.Palladium.DAL.Document) = oDAL.Documents_Search(doc)


            ' Each found document record gets strTempGuid as its document number and its ID reset
            ' to Nothing before being passed to Documents_Save. This ties the records to the
            ' form's temporary key.
            For Each f As Global.Palladium.DAL.Document In files
                f.strDocumentNumber = strTempGuid
                f.lngDocumentID = Nothing
                oDAL.Documents_Save(f)
            Next

            If blnWorkOrder = True Then

                ' Work orders always use the normal orientation: the built items go in flxAssembly
                ' and their parts in flxComponent.
                flx1 = flxComponent
                flx2 = flxAssembly

                ' A row count of 1 leaves only the header row, so every data row below starts at
                ' index 1.
                flx1.Rows.Count = 1
                flx2.Rows.Count = 1

                'Populate Assembly
                Dim dComCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT PS.strPartNumber, PS.strLocName, PS.decReqQty, INV.strDesc, " & _
                                                                                "PS.strProdNumber, INV.intBOMQty, INV.bitInvSerialType, INV.decSumOnHand, " & _
                                                                                "ISNULL(IST.bitDimensionExist,0), INV.decSumAvail " & _
                                                                                "FROM tblInvWorkOrder WO " & _
                                                                                "INNER JOIN tblProductionSchedule PS ON WO.strInvWODocID = PS.strInvWODocID " & _
                                                                                "INNER JOIN tblInv INV ON INV.strPartNumber = PS.strPartNumber " & _
                                                                                "LEFT JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType " & _
                                                                                "WHERE WO.strInvWODocID = @SQstrDocNumber", mSystemVariables.cn)

                ' strProdNumber holds the WO number here, so the query returns one row per
                ' schedule line linked to that work order.
                dComCmd.Parameters.AddWithValue("@SQstrDocNumber", strProdNumber)

                Using dComRead As SqlClient.SqlDataReader = dComCmd.ExecuteReader
                    Dim dComRow As Row

                    While dComRead.Read

                        dComRow = flx2.Rows.Add

                        ' Reader ordinals follow the SELECT list: 0 part, 1 location, 2 required
                        ' quantity, 3 description, 4 production number, 5 BOM quantity, 6 serial
                        ' flag, 7 on hand, 8 dimension flag, 9 available.
                        dComRow("Number") = CStr(dComRead(0))
                        dComRow("Location") = CStr(dComRead(1))
                        dComRow("RequiredQty") = CDec(dComRead(2))
                        dComRow("OnHandQty") = CDec(dComRead(7))
                        dComRow("AvailableQty") = CDec(dComRead(9))
                        dComRow("Quantity") = CDec(dComRead(2))
                        ' Assembling adds stock, so the balance is on hand plus quantity. For
                        ' example, 5 on hand and 3 to build gives 8.
                        dComRow("BalanceQty") = CDec(dComRead(7) + CDec(dComRead(2)))
                        dComRow("Description") = CStr(dComRead(3))

                        ' Serial/lot tracked items start with "Unassigned" until serials or lots
                        ' are given.
                        If CBool(dComRead(6)) = True Then dComRow("SerialLot") = "Unassigned"

                        ' intItemId numbers the assembly rows 1, 2, 3 and so on. The same number
                        ' is stored in RowId and passed to getAllBinItems so bin data can be
                        ' matched back to the row.
                        intItemId = intItemId + 1
                        dComRow("RowId") = intItemId

                        ' OldLocation and OldQty keep the loaded values alongside the editable
                        ' Location and Quantity.
                        dComRow("OldLocation") = CStr(dComRead(1))
                        dComRow("OldQty") = CDec(dComRead(2))

                        getAllBinItems(dComRead(0), dComRead(1), intItemId, "Assembled")


                        dComRow("SerialLotFlag") = CBool(dComRead(6))

                        ' JobNumber is later copied onto each of this row's components and used to
                        ' match parts to their parent when costing.
                        dComRow("JobNumber") = CStr(dComRead(4))
                        ' MultiplyQty is the number of BOM batches. For example, a required
                        ' quantity of 10 and a BOM quantity of 5 gives 2. A BOM quantity of 0
                        ' raises a divide-by-zero, which the Catch handles by clearing the form.
                        dComRow("MultiplyQty") = CDec(dComRead(2)) / CInt(dComRead(5))
                        dComRow("SerialDimFlag") = CBool(dComRead(8))

                    End While

                    dComRead.Close()
                End Using

                'For assembly of work order we are removing components always
                '-----------------------------------------------------------------------------------

                For i1 As Integer = 1 To flx2.Rows.Count - 1

                    ' Dimension-tracked rows go through FlxAfterEditAssembly as if Quantity had
                    ' just been edited. Other rows go through CheckQuantityAvailable. Because
                    ' blnWorkOrder is True here, that check always runs as AssembledItem.
                    If CBool(flx2(i1, "SerialDimFlag")) = True Then
                        FlxAfterEditAssembly(flx2.Cols("Quantity").Index, i1, False, False)
                    Else
                        If blnDisa = False Or blnWorkOrder = True Then CheckQuantityAvailable(i1, GridType.AssembledItem) Else CheckQuantityAvailable(i1, GridType.AssemblyComponent)
                    End If
                Next


                ' The connection state is checked again before the BOM queries, after the helper
                ' calls above have run.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                ' Each assembly row's bill of materials is expanded into component rows, looked up
                ' by the value in that row's first column.
                For i2 As Integer = 1 To flx2.Rows.Count - 1

                    Dim dbCmd As SqlClient.SqlCommand

                    ' The inner join to tblInvExt keeps only BOM lines that have a stock record at
                    ' the BOM location.
                    dbCmd = New SqlClient.SqlCommand("SELECT tblInvBOM.strPartItemNumber, tblInv.strDesc, tblInvBOM.intQtyToUse, " & _
                                                     "tblInv.bitInvSerialType, tblInvBOM.strLocName, tblInvExt.decOnHand, " & _
                                                     "ISNULL(tblInvSerialTypes.bitDimensionExist,0), tblInvExt.decAvail " & _
                                                     "FROM tblInvBOM INNER JOIN tblInv " & _
                                                     "ON tblInvBOM.strPartItemNumber = tblInv.strPartNumber " & _
                                                     "INNER JOIN tblInvExt " & _
                                                     "ON tblInvBOM.strPartItemNumber = tblInvExt.strPartNumber AND tblInvBOM.strLocName = tblInvExt.strLocName " & _
                                                     "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                     "WHERE tblInvBOM.strPartNumber = @SQPart", mSystemVariables.cn)

                    dbCmd.Parameters.AddWithValue("@SQPart", CStr(flx2(i2, 0)))

                    Using dbr As SqlClient.SqlDataReader = dbCmd.ExecuteReader

                        While dbr.Read

                            Dim dRow As Row

                            dRow = flx1.Rows.Add

                            dRow("Number") = CStr(dbr(0))
                            dRow("Location") = CStr(dbr(4))
                            ' Required quantity equals quantity per batch times MultiplyQty,
                            ' rounded to 4 places. For example, 3 per batch times 2 batches gives
                            ' 6.
                            dRow("RequiredQty") = Math.Round(CDec(dbr(2)) * CDec(flx2(i2, "MultiplyQty")), 4)
                            dRow("OnHandQty") = CDec(dbr(5))
                            dRow("AvailableQty") = CDec(dbr(7))
                            dRow("Quantity") = Math.Round(CDec(dbr(2)) * CDec(flx2(i2, "MultiplyQty")), 4)
                            ' Components are consumed, so the balance is on hand minus quantity.
                            ' For example, 10 minus 6 gives 4.
                            dRow("BalanceQty") = CDec(dbr(5) - dRow("Quantity"))
                            dRow("Description") = CStr(dbr(1))
                            If CBool(dbr(3)) = True Then dRow("SerialLot") = "Unassigned"

                            ' totalRows numbers component rows across all assemblies in one
                            ' running sequence, giving each a unique RowId and bin key.
                            totalRows = totalRows + 1

                            getAllBinItems(dbr(0), dbr(4), totalRows, "Component")

                            dRow("SerialLotFlag") = CBool(dbr(3))

                            ' The parent's job number ties this part to its assembly row for the
                            ' costing loop below.
                            dRow("JobNumber") = CStr(flx2(i2, "JobNumber"))
                            dRow("SerialDimFlag") = CBool(dbr(6))

                            dRow("RowId") = totalRows

                            dRow("OldLocation") = CStr(dbr(4))
                            dRow("OldQty") = Math.Round(CDec(dbr(2)) * CDec(flx2(i2, "MultiplyQty")), 4)

                        End While

                        dbr.Close()
                    End Using

                Next

                ' Each component row gets the same quantity check as the assembly rows, here as
                ' AssemblyComponent.
                For i3 As Integer = 1 To flx1.Rows.Count - 1
                    If CBool(flx1(i3, "SerialDimFlag")) = True Then
                        FlxAfterEditComponents(flx2.Cols("Quantity").Index, i3, False, False)
                    Else
                        If blnDisa = False Or blnWorkOrder = True Then CheckQuantityAvailable(i3, GridType.AssemblyComponent) Else CheckQuantityAvailable(i3, GridType.AssembledItem)
                    End If
                Next


                ' For each assembly row, the cost of every component with the same job number
                ' (compared without regard to case) is summed into decAmtTotal.
                For j As Integer = 1 To flx2.Rows.Count - 1

                    Dim decAmtTotal As Decimal = 0

                    For k As Integer = 1 To flx1.Rows.Count - 1

                        If StrComp(CStr(flx1(k, "JobNumber")), CStr(flx2(j, "JobNumber")), CompareMethod.Text) = 0 Then

                            Dim dUnitCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT decValue, decOnHand, decAvail FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", mSystemVariables.cn)
                            Dim dLocCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT decLastPPUnit, decBuyToStock FROM tblInv WHERE strPartNumber = @SQPart", mSystemVariables.cn)

                            ' Rows with an empty part number are skipped and add nothing to the
                            ' total.
                            If Len(CStr(flx1(k, "Number"))) > 0 Then

                                Dim unitcost As Decimal = 0

                                'Populating the Unit Cost from the Part Master record.
                                'We decided to default to the last purchased price.
                                'We may need to default to the average price or the control price in the future
                                dLocCmd.Parameters.AddWithValue("@SQPart", CStr(flx1(k, "Number")))

                                Using drLocCmd As SqlClient.SqlDataReader = dLocCmd.ExecuteReader

                                    drLocCmd.Read()

                                    ' The default unit cost is last purchase price divided by
                                    ' decBuyToStock, rounded to 4 places. For example, 12 divided
                                    ' by 4 gives 3.
                                    unitcost = Math.Round(CDec(drLocCmd(0)) / CDec(drLocCmd(1)), 4)

                                    drLocCmd.Close()
                                End Using

                                dUnitCmd.Parameters.AddWithValue("@SQPart", CStr(flx1(k, "Number"))).SqlDbType = SqlDbType.NVarChar
                                dUnitCmd.Parameters.AddWithValue("@SQLoc", CStr(flx1(k, "Location"))).SqlDbType = SqlDbType.NVarChar

                                ' SingleRow asks for just the stock record at this part and
                                ' location.
                                Using drUnitCmd As SqlClient.SqlDataReader = dUnitCmd.ExecuteReader(CommandBehavior.SingleRow)

                                    drUnitCmd.Read()

                                    Dim decOnHand As Decimal = CDec(drUnitCmd(1))

                                    ' When the location has stock, the location's average value
                                    ' replaces the purchase-based cost. For example, a value of
                                    ' 150 over 30 on hand gives 5. With zero or negative stock,
                                    ' the purchase-based cost stays.
                                    If decOnHand > 0 Then unitcost = Math.Round(CDec(drUnitCmd(0)) / decOnHand, 4)

                                    ' On hand and available are refreshed from the stock record,
                                    ' so the balance below uses current figures.
                                    flx1(k, "OnHandQty") = decOnHand
                                    flx1(k, "AvailableQty") = CDec(drUnitCmd(2))

                                    drUnitCmd.Close()
                                End Using

                                flx1(k, "BalanceQty") = CDec(flx1(k, "OnHandQty") - flx1(k, "Quantity"))

                                Dim decAmount As Decimal = CDec(flx1(k, "Quantity"))

                                flx1(k, "UnitCost") = unitcost
                                ' The amount is rounded to 2 places. For example, 6 units at
                                ' 5.0000 gives 30.00.
                                flx1(k, "Amount") = Math.Round(unitcost * decAmount, 2)

                                decAmtTotal = decAmtTotal + CDec(flx1(k, "Amount"))

                            End If

                        End If

                    Next
                    ' The assembly's unit cost is its parts total over its quantity, rounded to 4
                    ' places. For example, 30.00 over 2 gives 15.0000. A zero quantity raises an
                    ' error that clears the form.
                    flx2(j, "UnitCost") = Math.Round(decAmtTotal / CDec(flx2(j, "Quantity")), 4)
                    flx2(j, "Amount") = decAmtTotal
                Next
            Else

                ' The single-job branch reads one production-schedule row, taking only the first
                ' if several match.
                Dim intRate As Integer = 0
                Dim decPriority As Decimal = 0
                Dim decAvailableQty As Decimal = 0
                Dim blnSerLotTemp As Boolean = False
                Dim blnSerDimTemp As Boolean = False

                ' The subqueries return 0 through ISNULL when the item has no stock record at its
                ' location, so on hand and available never come back null.
                Dim dCmd2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT PS.strPartNumber, PS.decReqQty, PS.strLocName, PS.blnDisassemble, " & _
                                                                            "INV.strDesc, INV.intBOMQty, INV.bitInvSerialType, " & _
                                                                            "ISNULL((SELECT tblInvExt.decOnHand FROM tblInvExt WHERE tblInvExt.strPartNumber = PS.strPartNumber AND tblInvExt.strLocName = PS.strLocName),0) AS decOnHandQty, " & _
                                                                            "ISNULL(IST.bitDimensionExist,0), " & _
                                                                            "ISNULL((SELECT tblInvExt.decAvail FROM tblInvExt WHERE tblInvExt.strPartNumber = PS.strPartNumber AND tblInvExt.strLocName = PS.strLocName),0) AS decAvailableQty " & _
                                                                            "FROM tblProductionSchedule PS " & _
                                                                            "INNER JOIN tblInv INV ON INV.strPartNumber = PS.strPartNumber " & _
                                                                            "LEFT JOIN tblInvSerialTypes IST ON INV.strInvSerialType = IST.strInvSerialType " & _
                                                                            "WHERE strProdNumber = @SQstrDocNumber", mSystemVariables.cn)
                dCmd2.Parameters.AddWithValue("@SQstrDocNumber", strProdNumber)

                Using drSchedule As SqlClient.SqlDataReader = dCmd2.ExecuteReader
                    drSchedule.Read()

                    strAssItem = CStr(drSchedule(0))
                    decQty = CDec(drSchedule(1))
                    strAssLoc = CStr(drSchedule(2))
                    blnDisa = CBool(drSchedule(3))
                    strDesc = CStr(drSchedule(4))
                    intRate = CInt(drSchedule(5))
                    blnSerLotTemp = CBool(drSchedule(6))
                    ' decPriority receives column 7, the on-hand quantity from decOnHandQty, and
                    ' is used below as the row's OnHandQty.
                    decPriority = CDec(drSchedule(7))
                    blnSerDimTemp = CBool(drSchedule(8))
                    decAvailableQty = CDec(drSchedule(9))
                    drSchedule.Close()
                End Using

                ' For disassembly, the grids swap roles. The item taken apart goes into
                ' flxComponent and its parts into flxAssembly. flx2 always holds the parent item
                ' and flx1 its parts.
                If blnDisa = False Or blnWorkOrder = True Then
                    flx1 = flxComponent
                    flx2 = flxAssembly
                Else
                    flx1 = flxAssembly
                    flx2 = flxComponent
                End If

                flx2.Rows.Count = 1
                flx1.Rows.Count = 1

                ' decDivide is the number of BOM batches. For example, 10 to build with a BOM
                ' quantity of 5 gives 2. A BOM quantity of 0 raises an error that clears the form.
                Dim decDivide As Decimal = decQty / intRate

                Dim newRow As Row

                newRow = flx2.Rows.Add

                newRow("Number") = strAssItem
                newRow("Location") = strAssLoc
                newRow("RequiredQty") = decQty
                newRow("OnHandQty") = decPriority
                newRow("AvailableQty") = decAvailableQty
                newRow("Quantity") = decQty
                ' The parent row's balance adds the quantity to on hand, the same way as in the
                ' work-order branch.
                newRow("BalanceQty") = CDec(CDec(decPriority) + CDec(decQty))
                newRow("Description") = strDesc

                If blnSerLotTemp = True Then newRow("SerialLot") = "Unassigned"

                intItemId = intItemId + 1
                ' The parent always gets bin key 1 and the "Assembled" kind, even when it sits in
                ' flxComponent for a disassembly.
                getAllBinItems(strAssItem, strAssLoc, intItemId, "Assembled")

                newRow("RowId") = intItemId
                newRow("OldLocation") = strAssLoc
                newRow("OldQty") = decQty

                newRow("SerialLotFlag") = blnSerLotTemp
                newRow("SerialDimFlag") = blnSerDimTemp

                ' The handler is chosen by which physical grid flx2 is. The assembly handlers are
                ' used when flx2 is flxAssembly, and the component handlers when it is
                ' flxComponent.
                If blnSerDimTemp = True Then
                    If blnDisa = False Or blnWorkOrder = True Then
                        FlxAfterEditAssembly(flx2.Cols("Quantity").Index, flx2.Rows.Count - 1, False, False)
                    Else
                        FlxAfterEditComponents(flx2.Cols("Quantity").Index, flx2.Rows.Count - 1, False, False)
                    End If
                Else
                    If blnDisa = False Or blnWorkOrder = True Then CheckQuantityAvailable(flx2.Rows.Count - 1, GridType.AssembledItem) Else CheckQuantityAvailable(flx2.Rows.Count - 1, GridType.AssemblyComponent)
                End If


                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                ' This BOM query does not join tblInvExt, so parts without a stock record are
                ' still listed. Their stock figures are filled in by the costing loop.
                Dim dCmd4 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT tblInvBOM.strPartItemNumber, tblInv.strDesc, tblInvBOM.intQtyToUse, tblInv.bitInvSerialType, tblInvBOM.strLocName, " &
                                                                                "ISNULL(tblInvSerialTypes.bitDimensionExist,0) " &
                                                                                "FROM tblInvBOM " &
                                                                                "INNER JOIN tblInv ON tblInvBOM.strPartItemNumber = tblInv.strPartNumber " &
                                                                                "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                                                                "WHERE tblInvBOM.strPartNumber = @SQPart", mSystemVariables.cn)
                dCmd4.Parameters.AddWithValue("@SQPart", strAssItem)

                Using dr2 As SqlClient.SqlDataReader = dCmd4.ExecuteReader

                    While dr2.Read

                        Dim newRow1 As Row
                        newRow1 = flx1.Rows.Add

                        newRow1("Number") = CStr(dr2(0))
                        newRow1("Location") = CStr(dr2(4))
                        ' Required quantity equals quantity per batch times decDivide, rounded to
                        ' 4 places. For example, 3 per batch times 2 gives 6.
                        newRow1("RequiredQty") = Math.Round(CDec(dr2(2)) * decDivide, 4)
                        newRow1("Quantity") = Math.Round(CDec(dr2(2)) * decDivide, 4)
                        newRow1("Description") = CStr(dr2(1))

                        If CBool(dr2(3)) = True Then newRow1("SerialLot") = "Unassigned"

                        totalRows = totalRows + 1

                        ' Each part's bin key is its running row number, the same value stored in
                        ' RowId.
                        getAllBinItems(CStr(dr2(0)), CStr(dr2(4)), totalRows, "Component")

                        newRow1("RowId") = totalRows
                        newRow1("OldLocation") = CStr(dr2(4))
                        newRow1("OldQty") = Math.Round(CDec(dr2(2)) * decDivide, 4)
                        newRow1("SerialLotFlag") = CBool(dr2(3))
                        newRow1("SerialDimFlag") = CBool(dr2(5))

                    End While

                    dr2.Close()
                End Using


                ' Each part row is checked using the handler for the grid it actually sits in,
                ' following the same orientation rule as the parent.
                For i5 As Integer = 1 To flx1.Rows.Count - 1
                    If CBool(flx1(i5, "SerialDimFlag")) = True Then
                        If blnDisa = False Or blnWorkOrder = True Then
                            FlxAfterEditComponents(flx1.Cols("Quantity").Index, i5, False, False)
                        Else
                            FlxAfterEditAssembly(flx1.Cols("Quantity").Index, i5, False, False)
                        End If

                    Else
                        If blnDisa = False Or blnWorkOrder = True Then CheckQuantityAvailable(i5, GridType.AssemblyComponent) Else CheckQuantityAvailable(i5, GridType.AssembledItem)
                    End If
                Next

                ' One running total serves the single parent row.
                Dim decAmtTotal As Decimal = 0

                For i6 As Integer = 1 To flx1.Rows.Count - 1


                    Dim dUnitCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT decValue, decOnHand, decAvail FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", mSystemVariables.cn)
                    Dim dLocCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT decLastPPUnit, decBuyToStock FROM tblInv WHERE strPartNumber = @SQPart", mSystemVariables.cn)

                    ' Parts with an empty number are not priced and add nothing to the total.
                    If Len(CStr(flx1(i6, "Number"))) > 0 Then

                        Dim unitcost As Decimal = 0

                        'Populating the Unit Cost from the Part Master record.
                        'We decided to default to the last purchased price.
                        'We may need to default to the average price or the control price in the future
                        dLocCmd.Parameters.AddWithValue("@SQPart", CStr(flx1(i6, "Number")))

                        Using drLocCmd As SqlClient.SqlDataReader = dLocCmd.ExecuteReader

                            drLocCmd.Read()

                            ' The purchase-based cost is last purchase price divided by
                            ' decBuyToStock, rounded to 4 places. It stays as the cost unless the
                            ' location has stock.
                            unitcost = Math.Round(CDec(drLocCmd(0)) / CDec(drLocCmd(1)), 4)

                            drLocCmd.Close()
                        End Using

                        dUnitCmd.Parameters.AddWithValue("@SQPart", CStr(flx1(i6, "Number"))).SqlDbType = SqlDbType.NVarChar
                        dUnitCmd.Parameters.AddWithValue("@SQLoc", CStr(flx1(i6, "Location"))).SqlDbType = SqlDbType.NVarChar

                        Using drUnitCmd As SqlClient.SqlDataReader = dUnitCmd.ExecuteReader(CommandBehavior.SingleRow)

                            ' Read reports whether a stock record exists. Without one, on hand and
                            ' available become 0 and the purchase-based cost is kept.
                            Dim blnHasStock As Boolean = drUnitCmd.Read()

                            Dim decOnHand As Decimal = If(blnHasStock, CDec(drUnitCmd(1)), 0D)

                            If decOnHand > 0 Then unitcost = Math.Round(CDec(drUnitCmd(0)) / decOnHand, 4)

                            ' On hand is first set here for these rows, because the BOM query
                            ' above did not return stock figures.
                            flx1(i6, "OnHandQty") = decOnHand
                            flx1(i6, "AvailableQty") = If(blnHasStock, CDec(drUnitCmd(2)), 0D)

                            drUnitCmd.Close()
                        End Using

                        ' The balance is on hand minus quantity. For example, 0 on hand and 6
                        ' needed gives -6.
                        flx1(i6, "BalanceQty") = CDec(flx1(i6, "OnHandQty") - flx1(i6, "Quantity"))

                        Dim decAmount As Decimal = CDec(flx1(i6, "Quantity"))

                        flx1(i6, "UnitCost") = unitcost
                        ' The amount is rounded to 2 places and added to the parent's total.
                        flx1(i6, "Amount") = Math.Round(unitcost * decAmount, 2)

                        decAmtTotal = decAmtTotal + CDec(flx1(i6, "Amount"))

                    End If

                Next

                ' The parent's unit cost is total over quantity, rounded to 4 places. For example,
                ' 30.00 over 2 gives 15.0000. A zero quantity raises an error that clears the
                ' form.
                newRow("UnitCost") = Math.Round(decAmtTotal / decQty, 4)

                newRow("Amount") = decAmtTotal

            End If

            ' Form totals are worked out only after both grids and all costs are filled in.
            CalcTotals()

            ValidateGridAddNewIfNeeded()

            ' Row counts are checked on the named grids, while selection goes through flx1 and
            ' flx2. Selecting column 2 and then column 0 leaves the cursor on row 1, column 0.
            If flxComponent.Rows.Count > 1 Then
                flx1.Select(1, flxComponent.Cols(2).Index, True)
                flx1.Select(1, flxComponent.Cols(0).Index, True)
            End If

            If flxAssembly.Rows.Count > 1 Then
                flx2.Select(1, flxComponent.Cols(2).Index, True)
                flx2.Select(1, flxComponent.Cols(0).Index, True)
            End If

        Catch ex As Exception
            ' On any failure the form is cleared with ClearForm(True) before the error is shown,
            ' so no half-loaded job stays in the grids.
            ClearForm(True)
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' The shared connection is always closed at the end. Any error from closing it is
            ' ignored so it does not hide the result above.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
