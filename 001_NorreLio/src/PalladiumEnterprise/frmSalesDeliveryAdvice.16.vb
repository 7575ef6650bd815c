' Builds the typed delivery-advice dataset that a printed delivery advice is filled from, for the
' document number, customer and options currently on the form. Eight SQL commands share the form's
' connection and load the header, detail lines, customer, location stock, dimensions, company
' logo, bins and bill-of-materials components into named tables. The method then walks the sales
' grid and adds one serial row per captured serial for each part whose serial type is marked for
' printing. Each serial row carries a barcode string built from that serial type's segment layout.
' Finally, HTML extended descriptions are converted to plain text before the dataset is returned.
Imports System.IO
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.ImageHelper
Imports Microsoft.Office.Interop

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads txtDocNumber, txtCustNumber, chkPrint, flxSales and the form-level flags
    ''' blnShowPricesDAPrint and blnCustStockCodes, so those must be set before the call.
    ''' blnDisplayLogo is not used to decide anything here; it only travels into the company rows as
    ''' a column. Per-row ExecuteScalar and ExecuteReader calls, unlike adapter Fill, need
    ''' mSystemVariables.cn to be open already.
    ''' </summary>
    Private Function uFillData(ByVal blnDisplayLogo As Boolean) As dsDeliveryAdvice
        Try
            ' A new, empty dataset on every call, so each Fill below starts from no rows and the
            ' serial table holds only the rows added in the grid loop.
            Dim DSPickingSlips As New dsDeliveryAdvice

            ' The two option flags are selected as constant columns, so every header row carries
            ' them and the report can read them from the header rather than from the form.
            Dim cmdGetDeliveryAdviceData As New SqlCommand("SELECT *, @SQPrintAI AS bitPrintAddInfo, @SQShowPricesDAPrint AS bitShowPricesDAPrint " & _
                                                            "FROM tblOrderDocDA " & _
                                                            "WHERE strOrdDADocID = @SQDocNumber", _
                                                            mSystemVariables.cn)
            ' The same document number text is bound separately to every command that filters by
            ' document.
            cmdGetDeliveryAdviceData.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdGetDeliveryAdviceData.Parameters.AddWithValue("@SQPrintAI", chkPrint.Checked)
            cmdGetDeliveryAdviceData.Parameters.AddWithValue("@SQShowPricesDAPrint", blnShowPricesDAPrint)

            'Changed table used to wider query because of extended description.
            Dim cmdGetDeliveryAdviceDataDetails As New SqlCommand()
            cmdGetDeliveryAdviceDataDetails.Connection = mSystemVariables.cn
            ' Both branches return the same column set, with strItemCode and strItemDesc present
            ' either way. The detail table's shape therefore does not depend on the flag.
            If blnCustStockCodes Then
                ' The left join on part number plus the header's customer name picks up a
                ' customer-specific code and description, and ISNULL turns a missing one into an
                ' empty string. Because tblInv is an inner join, a line whose part has no tblInv
                ' row is dropped. Lines with bitDelCost set are excluded as well.
                cmdGetDeliveryAdviceDataDetails.CommandText = "SELECT tblOrderDocDADT.*, tblInv.strBarCode, tblInv.strBarCode2, ISNULL(tblInvCustomer.strItemCode, '') AS strItemCode, ISNULL(tblInvCustomer.strItemDesc, '') AS strItemDesc " & _
                                                              "FROM tblOrderDocDADT " & _
                                                              "INNER JOIN tblOrderDocDA ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDA.strOrdDADocID " & _
                                                              "INNER JOIN tblInv ON tblOrderDocDADT.strPartNumber = tblInv.strPartNumber " & _
                                                              "LEFT JOIN tblInvCustomer ON tblInvCustomer.strPartNumber = tblInv.strPartNumber AND tblOrderDocDA.strCustName = tblInvCustomer.strCustName " & _
                                                              "WHERE tblOrderDocDADT.strOrdDADocID = @SQDocNumber AND tblOrderDocDADT.bitDelCost = 0 " & _
                                                              "ORDER BY tblOrderDocDADT.intLineNo"

            Else
                ' Without customer stock codes, empty strings stand in for the two customer
                ' columns, and no header join is needed.
                cmdGetDeliveryAdviceDataDetails.CommandText = "SELECT tblOrderDocDADT.*, tblInv.strBarCode, tblInv.strBarCode2, '' AS strItemCode, '' AS strItemDesc " & _
                                                              "FROM tblOrderDocDADT " & _
                                                              "INNER JOIN tblInv ON tblOrderDocDADT.strPartNumber = tblInv.strPartNumber " & _
                                                              "WHERE tblOrderDocDADT.strOrdDADocID = @SQDocNumber AND tblOrderDocDADT.bitDelCost = 0 " & _
                                                              "ORDER BY tblOrderDocDADT.intLineNo"
            End If

            cmdGetDeliveryAdviceDataDetails.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' Matches tblCustomers.strCustName against the customer textbox. If nothing matches,
            ' tblCustomers is simply left with no rows.
            Dim cmdGetCustomerData As New SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustomer", mSystemVariables.cn)
            cmdGetCustomerData.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)

            ' Returns the rows of the table-valued function for the computed location criteria,
            ' limited to parts on any line of this document. This subquery has no bitDelCost
            ' filter, so parts on delivery-cost lines are included too.
            Dim cmdGetInventoryLocationData As New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblOrderDocDADT WHERE strOrdDADocID = @SQDocNumber)", mSystemVariables.cn)
            cmdGetInventoryLocationData.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' The location criteria string comes from GetLocationCriteria, which is given the
            ' detail table, the document column, this document number and the location column. It
            ' is passed as a single parameter value.
            cmdGetInventoryLocationData.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblOrderDocDADT", "strOrdDADocID ", txtDocNumber.Text, "strLocation", mSystemVariables.cn))

            ' strInvDocID is aliased to strOrdDADocID so the rows land in the column the
            ' dimensions table uses for the document number. The query filters by the delivery
            ' advice number.
            Dim cmdGetAddInfo As New SqlCommand("SELECT strInvDocID AS strOrdDADocID, intDocLineNo, intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible " & _
                                                "FROM tblInvoiceDocDimensions " & _
                                                "WHERE strInvDocID = @SQDocNumber", mSystemVariables.cn)
            cmdGetAddInfo.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' Returns every tblCompany row, each tagged with the blnDisplayLogo value, and the
            ' logo bytes are reworked after the fills.
            Dim cmdGetCompanyData As New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", mSystemVariables.cn)
            cmdGetCompanyData.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)
            ' The correlated subquery looks up the bin code for each bin row and yields NULL when
            ' no tblInvLocBin row has that id.
            Dim cmdGetDeliveryAdviceBins As New SqlCommand("SELECT strOrdDADocID,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblOrderDocDADTBin.lngBinId),decQty FROM tblOrderDocDADTBin WHERE strOrdDADocID = @SQDocNumber", mSystemVariables.cn)
            cmdGetDeliveryAdviceBins.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            Dim cmdMBOM As SqlCommand

            ' The first half of the union reads active manufacturing BOMs that match the line's
            ' part and location and are flagged to print on orders, skipping parts that have a
            ' tblInvBOM entry. Each component quantity is scaled to the line quantity, for example
            ' a BOM for 2 units using 3 of a component on a line of 5 gives ROUND(3 * (5 / 2), 4)
            ' = 7.5. The second half sums the stored per-line BOM quantities for auto-build parts
            ' flagged to print components. Union column names come from the first SELECT, so
            ' intQtyToUse and strUnitOfMeasure arrive as decQty and strUnit. The ORDER BY sorts
            ' the whole result.
            cmdMBOM = New SqlCommand("SELECT BOM.strPartNumber,INV2.strDesc,COMP.strPartNumber AS strCompNumber,INV.strDesc AS strCompDesc,DTL.intLineNo,ROUND((COMP.decQty * (DTL.decQty / BOM.decQty)), 4) AS decQty,INV.strStockUnit AS strUnit " & _
                            "FROM tblOrderDocDA HDR INNER JOIN tblOrderDocDADT DTL ON HDR.strOrdDADocID = DTL.strOrdDADocID INNER JOIN tblManBOM BOM ON DTL.strPartNumber = BOM.strPartNumber AND DTL.strLocation = BOM.strLocation " & _
                            "INNER JOIN tblManBOMCompInv COMP ON BOM.lngManBOMID = COMP.lngManBOMID INNER JOIN tblInv INV ON COMP.strPartNumber = INV.strPartNumber INNER JOIN tblInv INV2 ON BOM.strPartNumber = INV2.strPartNumber " & _
                            "LEFT JOIN tblInvBOM ON tblInvBOM.strPartNumber = DTL.strPartNumber WHERE (DTL.strOrdDADocID = @SQDocNumber) AND (BOM.bitInactive = 0) AND (BOM.bitPrintSO = 1) AND tblInvBOM.strPartNumber IS NULL " & _
                            " UNION ALL SELECT tblOrderDocDADT.strPartNumber,Inv2.strDesc,tblOrderDocDADTBOM.strPartItemNumber AS strCompNumber,tblInv.strDesc AS strCompDesc,tblOrderDocDADT.intLineNo,SUM(tblOrderDocDADTBOM.decQty) AS intQtyToUse,tblInv.strUnitOfMeasure " & _
                            "FROM tblOrderDocDADTBOM INNER JOIN tblOrderDocDADT ON tblOrderDocDADTBOM.strOrdDocDAID = tblOrderDocDADT.strOrdDADocID AND tblOrderDocDADTBOM.intMainLineNo = tblOrderDocDADT.intLineNo " & _
                            "INNER JOIN tblInv ON tblOrderDocDADTBOM.strPartItemNumber = tblInv.strPartNumber INNER JOIN tblInv Inv2 ON tblOrderDocDADT.strPartNumber = Inv2.strPartNumber WHERE tblOrderDocDADT.strOrdDADocID = @SQDocNumber AND Inv2.bitAutoBuild = 1 AND Inv2.bitPrintComp = 1 " & _
                            "GROUP BY tblOrderDocDADT.strPartNumber,Inv2.strDesc,tblOrderDocDADTBOM.strPartItemNumber,tblInv.strDesc,tblOrderDocDADT.intLineNo,tblInv.strUnitOfMeasure ORDER BY BOM.strPartNumber ,COMP.strPartNumber", mSystemVariables.cn)

            cmdMBOM.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' There is one adapter per command. SqlDataAdapter.Fill opens the connection itself
            ' when it is closed and leaves it as it found it.
            Dim adapCommand As SqlDataAdapter = New SqlDataAdapter(cmdGetDeliveryAdviceData)
            Dim adapCommandDetails As SqlDataAdapter = New SqlDataAdapter(cmdGetDeliveryAdviceDataDetails)
            Dim adapCustomer As SqlDataAdapter = New SqlDataAdapter(cmdGetCustomerData)
            Dim adapLocations As SqlDataAdapter = New SqlDataAdapter(cmdGetInventoryLocationData)
            Dim adapCompany As SqlDataAdapter = New SqlDataAdapter(cmdGetCompanyData)
            Dim adapAddInfo As SqlDataAdapter = New SqlDataAdapter(cmdGetAddInfo)
            Dim adapBins As SqlDataAdapter = New SqlDataAdapter(cmdGetDeliveryAdviceBins)
            Dim adapManBOM As SqlDataAdapter = New SqlDataAdapter(cmdMBOM)

            ' Each Fill loads its command's rows into the dataset table with the given name.
            adapCustomer.Fill(DSPickingSlips, "tblCustomers")
            adapCommand.Fill(DSPickingSlips, "tblOrderDocDA")
            adapCommandDetails.Fill(DSPickingSlips, "tblOrderDocDADT")
            adapLocations.Fill(DSPickingSlips, "tblInv")
            adapAddInfo.Fill(DSPickingSlips, "tblOrderDocDADimensions")
            adapCompany.Fill(DSPickingSlips, "tblCompany")
            adapBins.Fill(DSPickingSlips, "tblOrderDocDADTBin")
            adapManBOM.Fill(DSPickingSlips, "tblManBOMCompInv")
            'adding logo
            '===================== start logo field assign to variable ===================================

            Try
                ' Loading logo image 
                Dim rowCompany As DataRow
                ' Each company row that has a logo gets its stored bytes replaced by
                ' ConvertImage's output. The surrounding empty Catch means any failure leaves that
                ' row, and any rows after it, holding the bytes as loaded, without stopping the
                ' method.
                For Each rowCompany In DSPickingSlips.tblCompany
                    If Not IsDBNull(rowCompany("imgLogo")) Then
                        ' The nested Using blocks keep the memory stream alive for as long as the
                        ' Bitmap built on it is in use, then dispose both once the converted value
                        ' has been stored.
                        Using msLogo As New System.IO.MemoryStream(CType(rowCompany("imgLogo"), Byte()))
                            Using imgLogo As New Bitmap(msLogo)
                                rowCompany("imgLogo") = ConvertImage(imgLogo, 120, 120, 100, "")
                            End Using
                        End Using
                    End If
                Next
            Catch
            End Try
            '===================== End logo field assign to variable ===================================

            Dim intDocLineNo As Integer = 0

            ' Grid row 0 is skipped and column 1 is read as the part number. intDocLineNo counts
            ' serials across the whole grid, so it is unique per serial row. For example, two
            ' serials on grid row 1 and three on grid row 3 get 1, 2 and then 3, 4, 5.
            For i As Integer = 1 To flxSales.Rows.Count - 1

                ' Counts the part's tblInv rows whose serial type has bitPrintInv set. A part with
                ' no serial type, or with a non-printing one, counts 0.
                Dim cmdSerialCheck As New SqlCommand("SELECT COUNT(tblInv.strPartNumber) " &
                                                    "FROM tblInv " &
                                                    "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                                    "WHERE tblInv.strPartNumber = @SQPartNumber AND tblInvSerialTypes.bitPrintInv = 1", mSystemVariables.cn)
                cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(i, 1)))

                ' Only parts with a print-enabled serial type go on to produce serial rows; every
                ' other grid row takes the Continue For branch.
                If CInt(cmdSerialCheck.ExecuteScalar) > 0 Then

                    ' The grid row's UserData holds the captured serials for that line. When it is
                    ' Nothing, a serial part adds no rows.
                    If Not flxSales.Rows(i).UserData Is Nothing Then
                        Dim clSerialNumbers = DirectCast(flxSales.Rows(i).UserData, clSerialNumbers)
                        ' v1.0.0.4
                        Dim serialIn As String = ""
                        ' Set from bitBCFormat whenever a serial type row is found. It picks
                        ' between the delimited and the fixed-width barcode layout.
                        Dim serialBCBreakdown As Boolean = False


                        ' invSerial runs from 1 up to Count, so each item is read at invSerial -
                        ' 1. A Count of 0 adds no rows.
                        For invSerial = 1 To clSerialNumbers.Count

                            ' The counter is bumped before the row is built, so the first serial
                            ' gets 1.
                            intDocLineNo += 1

                            ' v1.0.0.4
                            serialIn = ""
                            ' Only serial types with bitBCBreakdown set return a row. The ordinals
                            ' read below depend on this column order: 0 is the flag, each barcode
                            ' segment N takes four columns (enabled, type, start, end) from 4N-3
                            ' to 4N, and 21 is bitBCFormat.
                            Dim cmdSerialTypes As New SqlCommand("SELECT strBCFlag, bitBC1Enabled, strBC1Type, intBC1StartPos, intBC1EndPos, bitBC2Enabled, strBC2Type, intBC2StartPos, intBC2EndPos, bitBC3Enabled, strBC3Type, intBC3StartPos, intBC3EndPos, bitBC4Enabled, strBC4Type, intBC4StartPos, intBC4EndPos, bitBC5Enabled, strBC5Type, intBC5StartPos, intBC5EndPos, bitBCFormat " &
                             "FROM tblInvSerialTypes " &
                             "WHERE bitBCBreakdown = 1 AND strInvSerialType = @SQstrInvSerialType", mSystemVariables.cn)
                            cmdSerialTypes.Parameters.AddWithValue("@SQstrInvSerialType", clSerialNumbers.Item(invSerial - 1).InvSerialType)
                            ' The reader is closed at the end of each pass, before the next
                            ' command runs on the same connection.
                            Using sdrSerialTypes As SqlDataReader = cmdSerialTypes.ExecuteReader()
                                ' When the serial type has no breakdown row, serialIn stays empty
                                ' and the serial row still gets added with an empty barcode
                                ' string.
                                If sdrSerialTypes.HasRows Then

                                    sdrSerialTypes.Read()

                                    ' The barcode string always starts with the type's flag text,
                                    ' and the enabled segments are appended to it in order from 1
                                    ' to 5.
                                    serialIn = sdrSerialTypes(0) 'BC Flag
                                    serialBCBreakdown = sdrSerialTypes(21) ' Is format active?

                                    ' Segment types other than the five handled here add nothing.
                                    ' "Lot Number" and "Serial Number" both take the serial's
                                    ' SerialNumber.
                                    If sdrSerialTypes(1) Then 'BC1 Enabled
                                        ' In delimited form each segment is appended after a "|"
                                        ' at its natural length. For example, flag F, segment 1
                                        ' Serial Number "ab1" and segment 2 Quantity 2.456 give
                                        ' "F|ab1|2.46", which becomes "F|AB1|2.46" once
                                        ' upper-cased.
                                        If serialBCBreakdown = True Then    ' START Serial Format Active
                                            Select Case CStr(sdrSerialTypes(2))
                                                Case "Expiry Date" 'Expiry Date
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & "|" & CStr(Me.flxSales(i, 1))
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).SerialNumber
                                                Case "Quantity" 'Quantity
                                                    ' Quantity is rounded to 2 decimal places before
                                                    ' being converted to text.
                                                    serialIn = serialIn & "|" & (Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2))
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).Unit
                                            End Select
                                        Else                       ' ELSE Serial Format unActive
                                            ' In fixed-width form there is no separator. Each
                                            ' segment is cut or left-padded with spaces to a width
                                            ' of end - start + 1, so the start position sets only
                                            ' the width, not where in the value reading begins.
                                            Select Case CStr(sdrSerialTypes(2))
                                                Case "Expiry Date"  'Expiry Date
                                                    ' Worked case: start 3 and end 10 give width 8.
                                                    ' "AB12" becomes four spaces then "AB12", and
                                                    ' "ABCDEFGHIJ" is cut to "ABCDEFGH". An end below
                                                    ' the start makes the length negative, which Mid
                                                    ' rejects with an exception.
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1).PadLeft(CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1, " "c)
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & Mid(CStr(Me.flxSales(i, 1)), 1, CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1).PadLeft(CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1, " "c)
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).SerialNumber, 1, CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1).PadLeft(CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1, " "c)
                                                Case "Quantity" 'Quantity
                                                    serialIn = serialIn & Mid(CStr(Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2)), 1, CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1).PadLeft(CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1, " "c)
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).Unit, 1, CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1).PadLeft(CInt(sdrSerialTypes(4)) - CInt(sdrSerialTypes(3)) + 1, " "c)
                                            End Select
                                        End If                       ' END Serial Format unActive

                                    End If

                                    ' Segment 2 follows the same rules as segment 1, reading type
                                    ' from ordinal 6 and width from ordinals 7 and 8.
                                    If sdrSerialTypes(5) Then 'BC2 Enabled
                                        If serialBCBreakdown = True Then    ' START Serial Format Active
                                            Select Case CStr(sdrSerialTypes(6))
                                                Case "Expiry Date" 'Expiry Date
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & "|" & CStr(Me.flxSales(i, 1))
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).SerialNumber
                                                Case "Quantity" 'Quantity
                                                    serialIn = serialIn & "|" & (Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2))
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).Unit
                                            End Select
                                        Else                       ' ELSE Serial Format unActive
                                            Select Case CStr(sdrSerialTypes(6))
                                                Case "Expiry Date"  'Expiry Date
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1).PadLeft(CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1, " "c)
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & Mid(CStr(Me.flxSales(i, 1)), 1, CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1).PadLeft(CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1, " "c)
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).SerialNumber, 1, CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1).PadLeft(CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1, " "c)
                                                Case "Quantity" 'Quantity
                                                    serialIn = serialIn & Mid(CStr(Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2)), 1, CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1).PadLeft(CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1, " "c)
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).Unit, 1, CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1).PadLeft(CInt(sdrSerialTypes(8)) - CInt(sdrSerialTypes(7)) + 1, " "c)
                                            End Select
                                        End If                       ' END Serial Format unActive

                                    End If
                                    ' Segment 3 follows the same rules, reading type from ordinal
                                    ' 10 and width from ordinals 11 and 12.
                                    If sdrSerialTypes(9) Then 'BC3 Enabled
                                        If serialBCBreakdown = True Then    ' START Serial Format Active
                                            Select Case CStr(sdrSerialTypes(10))
                                                Case "Expiry Date" 'Expiry Date
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & "|" & CStr(Me.flxSales(i, 1))
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).SerialNumber
                                                Case "Quantity" 'Quantity
                                                    serialIn = serialIn & "|" & (Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2))
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).Unit
                                            End Select
                                        Else                       ' ELSE Serial Format unActive
                                            Select Case CStr(sdrSerialTypes(10))
                                                Case "Expiry Date"  'Expiry Date
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1).PadLeft(CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1, " "c)
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & Mid(CStr(Me.flxSales(i, 1)), 1, CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1).PadLeft(CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1, " "c)
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).SerialNumber, 1, CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1).PadLeft(CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1, " "c)
                                                Case "Quantity" 'Quantity
                                                    serialIn = serialIn & Mid(CStr(Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2)), 1, CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1).PadLeft(CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1, " "c)
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).Unit, 1, CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1).PadLeft(CInt(sdrSerialTypes(12)) - CInt(sdrSerialTypes(11)) + 1, " "c)
                                            End Select
                                        End If                       ' END Serial Format unActive

                                    End If
                                    ' Segment 4 follows the same rules, reading type from ordinal
                                    ' 14 and width from ordinals 15 and 16.
                                    If sdrSerialTypes(13) Then 'BC4 Enabled
                                        If serialBCBreakdown = True Then    ' START Serial Format Active
                                            Select Case CStr(sdrSerialTypes(14))
                                                Case "Expiry Date" 'Expiry Date
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & "|" & CStr(Me.flxSales(i, 1))
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).SerialNumber
                                                Case "Quantity" 'Quantity
                                                    serialIn = serialIn & "|" & (Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2))
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).Unit
                                            End Select
                                        Else                       ' ELSE Serial Format unActive
                                            Select Case CStr(sdrSerialTypes(14))
                                                Case "Expiry Date"  'Expiry Date
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1).PadLeft(CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1, " "c)
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & Mid(CStr(Me.flxSales(i, 1)), 1, CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1).PadLeft(CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1, " "c)
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).SerialNumber, 1, CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1).PadLeft(CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1, " "c)
                                                Case "Quantity" 'Quantity
                                                    serialIn = serialIn & Mid(CStr(Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2)), 1, CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1).PadLeft(CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1, " "c)
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).Unit, 1, CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1).PadLeft(CInt(sdrSerialTypes(16)) - CInt(sdrSerialTypes(15)) + 1, " "c)
                                            End Select
                                        End If                       ' END Serial Format unActive

                                    End If
                                    ' Segment 5 follows the same rules, reading type from ordinal
                                    ' 18 and width from ordinals 19 and 20.
                                    If sdrSerialTypes(17) Then 'BC5 Enabled
                                        If serialBCBreakdown = True Then    ' START Serial Format Active
                                            Select Case CStr(sdrSerialTypes(18))
                                                Case "Expiry Date" 'Expiry Date
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & "|" & CStr(Me.flxSales(i, 1))
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).SerialNumber
                                                Case "Quantity" 'Quantity
                                                    serialIn = serialIn & "|" & (Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2))
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & "|" & clSerialNumbers.Item(invSerial - 1).Unit
                                            End Select
                                        Else                       ' ELSE Serial Format unActive
                                            Select Case CStr(sdrSerialTypes(18))
                                                Case "Expiry Date"  'Expiry Date
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1).PadLeft(CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1, " "c)
                                                Case "Item Number" 'Item Number
                                                    serialIn = serialIn & Mid(CStr(Me.flxSales(i, 1)), 1, CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1).PadLeft(CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1, " "c)
                                                Case "Lot Number", "Serial Number" 'Serial Number
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).SerialNumber, 1, CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1).PadLeft(CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1, " "c)
                                                Case "Quantity" 'Quantity
                                                    serialIn = serialIn & Mid(CStr(Math.Round(clSerialNumbers.Item(invSerial - 1).Quantity, 2)), 1, CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1).PadLeft(CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1, " "c)
                                                Case "Unit" 'Unit
                                                    serialIn = serialIn & Mid(clSerialNumbers.Item(invSerial - 1).Unit, 1, CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1).PadLeft(CInt(sdrSerialTypes(20)) - CInt(sdrSerialTypes(19)) + 1, " "c)
                                            End Select
                                        End If                       ' END Serial Format unActive

                                    End If

                                End If
                                sdrSerialTypes.Close()
                            End Using

                            ' Rows.Add with no values creates a row with default values and
                            ' appends it to the table at once. The columns are then set by
                            ' ordinal, so this code depends on the typed serial table's column
                            ' order.
                            Dim rowSerialsDA As DataRow = DSPickingSlips.tblOrderDocDADTSerial.Rows.Add

                            rowSerialsDA(0) = txtDocNumber.Text
                            ' The second column receives the grid row index i, not the detail
                            ' line's intLineNo.
                            rowSerialsDA(1) = i
                            rowSerialsDA(2) = clSerialNumbers.Item(invSerial - 1).SerialNumber
                            rowSerialsDA(3) = clSerialNumbers.Item(invSerial - 1).Quantity
                            rowSerialsDA(4) = clSerialNumbers.Item(invSerial - 1).Unit
                            ' The running counter gives every serial row its own sequence number
                            ' across the whole document.
                            rowSerialsDA(5) = intDocLineNo
                            rowSerialsDA(6) = clSerialNumbers.Item(invSerial - 1).ExpiryDateExists
                            rowSerialsDA(7) = clSerialNumbers.Item(invSerial - 1).ExpiryDate
                            rowSerialsDA(8) = clSerialNumbers.Item(invSerial - 1).BinID
                            ' The barcode string is stored upper-cased, so letters in serials,
                            ' units or the flag always print as capitals.
                            rowSerialsDA(9) = UCase(serialIn)
                            rowSerialsDA(10) = clSerialNumbers.Item(invSerial - 1).DimensionExists
                            rowSerialsDA(11) = clSerialNumbers.Item(invSerial - 1).Dimension
                        Next


                    End If
                Else
                    Continue For
                End If

            Next

            Dim rowOrderDADT As DataRow
            ' Extended descriptions are stored as HTML. Loading them into a RichEditControl and
            ' reading back Text leaves plain text, so the report shows no markup. Null
            ' descriptions are left as they are.
            For Each rowOrderDADT In DSPickingSlips.tblOrderDocDADT
                If Not IsDBNull(rowOrderDADT("strPartExtendedDesc")) Then
                    Using TempRichEdit As New DevExpress.XtraRichEdit.RichEditControl
                        TempRichEdit.HtmlText = rowOrderDADT("strPartExtendedDesc")
                        rowOrderDADT("strPartExtendedDesc") = TempRichEdit.Text
                    End Using
                End If
            Next

            Dim rowInventory As DataRow
            ' The inventory table's extended descriptions get the same HTML to plain text
            ' conversion.
            For Each rowInventory In DSPickingSlips.tblInv
                If Not IsDBNull(rowInventory("strExtendedDesc")) Then
                    Using TempRichEdit As New DevExpress.XtraRichEdit.RichEditControl
                        TempRichEdit.HtmlText = rowInventory("strExtendedDesc")
                        rowInventory("strExtendedDesc") = TempRichEdit.Text
                    End Using
                End If
            Next

            ' Returns the filled dataset. It is only reached if every query and serial row above
            ' succeeded.
            uFillData = DSPickingSlips
        Catch ex As Exception
            ' Any failure from the queries, the grid walk or the text conversion is thrown on to
            ' the caller, and no partial dataset is returned.
            Throw ex
        End Try
    End Function

End Class
End Namespace
