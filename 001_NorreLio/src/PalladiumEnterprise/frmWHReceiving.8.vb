' Builds the typed dsGRVDoc dataset behind the goods-received document preview for the document
' number typed in txtDocNumber. The database tables are loaded first through parameterised
' adapters: header, lines, vendor, inventory, dimensions, company and bins. The method then
' reworks them in memory: it converts the company logo, creates one serial row per serial number
' held in the flxPurchases grid, and turns HTML extended descriptions into plain text. It reads
' form state (txtDocNumber, txtVendNumber, chkPrint, blnVendStockCodes, flxPurchases) and the
' shared connection cn. The serial lookups call ExecuteScalar and ExecuteReader directly, which
' need cn to be open already.
Imports DevExpress.XtraEditors
Imports PalladiumControls.SearchLookup
Imports Palladium.MB.Warehouse
Imports Palladium.Warehouse
Imports Palladium.Shared.Extensions
Imports Palladium.Shared.Warehouse
Imports PalladiumControls.Toasts
Imports PalladiumControls.wvPreview
Imports Palladium.Shared.GR.Document
Imports Palladium.MB.Dimensions

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a new dsGRVDoc each call; nothing is cached. blnDisplayLogo is not used to decide
    ''' whether the logo is loaded. It is echoed into the company table as bitDisplayLogo, so the
    ''' report layout reads it as data.
    ''' </summary>
    Private Function uFillData(ByVal blnDisplayLogo As Boolean) As dsGRVDoc
        Try
            Dim dsView As New dsGRVDoc

            ' chkPrint's state is selected as the constant column bitPrintAddInfo. The report can
            ' then read the checkbox from the header row instead of from the form.
            Dim cmdPG As New SqlClient.SqlCommand("SELECT *, @SQPrintAI AS bitPrintAddInfo " _
                        & "FROM tblOrderDocPG " _
                        & "WHERE strOrdPGDocID = @SQDocNumber", cn)
            cmdPG.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdPG.Parameters.AddWithValue("@SQPrintAI", chkPrint.Checked)

            Dim cmdPGDT As New SqlClient.SqlCommand
            cmdPGDT.Connection = cn
            ' Both branches return the same column names (strItemCode, strItemDesc, strBarCode,
            ' strBarCode2), so the line table has one shape whichever way blnVendStockCodes is
            ' set.
            If blnVendStockCodes Then
                ' The LEFT JOIN on part number plus the header's vendor name keeps lines with no
                ' vendor-specific entry; ISNULL turns those missing codes into empty strings. The
                ' INNER JOIN to tblInv drops any line whose part is not in tblInv. Rows come back
                ' in intLineNo order.
                cmdPGDT.CommandText = "SELECT tblOrderDocPGDT.*, ISNULL(tblInvVend.strItemCode,'') AS strItemCode, ISNULL(tblInvVend.strItemDesc,'') AS strItemDesc, tblInv.strBarCode, tblInv.strBarCode2 " _
                        & "FROM tblOrderDocPGDT " _
                        & "INNER JOIN tblOrderDocPG ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPG.strOrdPGDocID " _
                        & "INNER JOIN tblInv ON tblOrderDocPGDT.strPartNumber = tblInv.strPartNumber " _
                        & "LEFT JOIN tblInvVend ON tblOrderDocPGDT.strPartNumber = tblInvVend.strPartNumber AND tblOrderDocPG.strVendName = tblInvVend.strVendName " _
                        & "WHERE tblOrderDocPGDT.strOrdPGDocID = @SQDocNumber " _
                        & "ORDER BY tblOrderDocPGDT.intLineNo"
            Else
                ' With vendor stock codes off, the item code and description are constant empty
                ' strings and tblInvVend is not joined at all.
                cmdPGDT.CommandText = "SELECT tblOrderDocPGDT.*, '' AS strItemCode, '' AS strItemDesc, tblInv.strBarCode, tblInv.strBarCode2 " _
                        & "FROM tblOrderDocPGDT " _
                        & "INNER JOIN tblInv ON tblOrderDocPGDT.strPartNumber = tblInv.strPartNumber " _
                        & "WHERE tblOrderDocPGDT.strOrdPGDocID = @SQDocNumber " _
                        & "ORDER BY tblOrderDocPGDT.intLineNo"
            End If
            cmdPGDT.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' The vendor is matched by strVendName against the text in txtVendNumber.
            Dim cmdVendor As New SqlClient.SqlCommand("SELECT * FROM tblVendors WHERE strVendName = @SQVendor", cn)
            cmdVendor.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)

            ' Inventory rows come from fnTblInvLocations and are limited to the distinct part
            ' numbers that appear on this document's lines.
            Dim cmdInv As New SqlClient.SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblOrderDocPGDT WHERE strOrdPGDocID = @SQDocNumber)", cn)
            cmdInv.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' The location criteria passed to fnTblInvLocations are built by GetLocationCriteria
            ' from the strLocation values of this document's lines.
            cmdInv.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblOrderDocPGDT", "strOrdPGDocID ", txtDocNumber.Text, "strLocation", cn))

            ' Dimension rows are read from tblInvoiceDocPDimensions by strInvPDocID, which is
            ' renamed to strOrdPGDocID. The result therefore carries the same key column name as
            ' the other document tables when filled into tblOrderDocPGDimensions.
            Dim cmdDimensions As New SqlClient.SqlCommand("SELECT strInvPDocID AS strOrdPGDocID, intDocLineNo, intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible " _
            & "FROM tblInvoiceDocPDimensions WHERE strInvPDocID = @SQDocNumber", cn)
            cmdDimensions.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' tblCompany is read without a filter, so every company row is returned, and each row
            ' receives the same bitDisplayLogo value.
            Dim cmdCompany As New SqlClient.SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)
            cmdCompany.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)

            ' The bin code is looked up per row with a correlated subquery on tblInvLocBin.lngId.
            ' A bin id with no match yields a null strBinCode rather than dropping the row.
            Dim cmdBin As New SqlClient.SqlCommand("SELECT strOrdPGDocId,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblOrderDocPGDTBin.lngBinId),decQty " _
                & "FROM tblOrderDocPGDTBin WHERE strOrdPGDocId = @SQDocNumber", cn)
            cmdBin.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim daPG As New SqlClient.SqlDataAdapter(cmdPG)
            Dim daPGDT As New SqlClient.SqlDataAdapter(cmdPGDT)
            Dim daVendor As New SqlClient.SqlDataAdapter(cmdVendor)
            Dim daInv As New SqlClient.SqlDataAdapter(cmdInv)
            Dim daDimensions As New SqlClient.SqlDataAdapter(cmdDimensions)
            Dim daCompany As New SqlClient.SqlDataAdapter(cmdCompany)
            Dim daBin As New SqlClient.SqlDataAdapter(cmdBin)

            ' Each Fill targets a table name in dsGRVDoc. A name that did not match an existing
            ' table would make Fill add a new untyped table, and the report would not see it. Fill
            ' opens and closes cn itself only if cn is closed.
            daVendor.Fill(dsView, "tblVendors")
            daPG.Fill(dsView, "tblOrderDocPG")
            daPGDT.Fill(dsView, "tblOrderDocPGDT")
            daInv.Fill(dsView, "tblInv")
            daDimensions.Fill(dsView, "tblOrderDocPGDimensions")
            daCompany.Fill(dsView, "tblCompany")
            daBin.Fill(dsView, "tblOrderDocPGDTBin")

            Dim intLineSerialNo As Integer

            ' Errors in the logo conversion are swallowed so that a bad or unreadable image does
            ' not stop the preview. In that case the row keeps whatever logo bytes it held at the
            ' point of failure.
            Try
                For Each row As DataRow In dsView.tblCompany
                    If Not IsDBNull(row("imgLogo")) Then
                        Using msImg As New IO.MemoryStream(CType(row("imgLogo"), Byte()))
                            Using objImg As Bitmap = New Bitmap(msImg)
                                ' The stored logo bytes are decoded into a Bitmap and replaced by
                                ' the output of ImageHelper.ConvertImage called with 120, 120,
                                ' 100. The MemoryStream and Bitmap are disposed by the enclosing
                                ' Using blocks.
                                row("imgLogo") = ImageHelper.ConvertImage(CType(objImg, Bitmap), 120, 120, 100, "")
                            End Using
                        End Using
                    End If
                Next
            Catch
            End Try

            ' intLineSerialNo is set to zero only once, before the grid loop. Serial numbering
            ' therefore runs across the whole document: a first line with 2 serials gets 1 and 2,
            ' and a next line with 3 serials gets 3, 4 and 5.
            intLineSerialNo = 0
            ' The loop starts at 1, so grid row 0 is skipped. Column 1 of each remaining row is
            ' read as the part number.
            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                Dim cmdSerial As New SqlClient.SqlCommand("SELECT COUNT(tblInv.strPartNumber) FROM tblInv " &
                    "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                    "WHERE tblInv.strPartNumber = @SQPartNumber AND tblInvSerialTypes.bitPrintInv = 1", cn)
                ' A separate database round trip is made for each grid row to check that part's
                ' serial type.
                cmdSerial.Parameters.AddWithValue("@SQPartNumber", CStr(flxPurchases(intRow, 1)))
                ' The count is above zero only when the part's serial type has bitPrintInv = 1.
                ' Parts with no serial type, or with printing off, produce no serial rows.
                If CInt(cmdSerial.ExecuteScalar) > 0 Then
                    ' The row's UserData must hold a clSerialNumbers collection. A row with no
                    ' UserData is skipped even if its serial type is printable.
                    If flxPurchases.Rows(intRow).UserData IsNot Nothing Then
                        Dim colSerialNo As clSerialNumbers = CType(flxPurchases.Rows(intRow).UserData, clSerialNumbers)
                        ' The loop runs 1 to Count while the collection is indexed from zero,
                        ' hence the intSerialNoIndex - 1 used in every access.
                        For intSerialNoIndex As Integer = 1 To colSerialNo.Count
                            intLineSerialNo = intLineSerialNo + 1
                            Dim strBCPattern As String = ""
                            Dim blnBCFormat As Boolean = False

                            ' Column ordinals matter in the code below. 0 is the prefix flag, and
                            ' 21 is the delimited/fixed switch. Each of the five segments uses
                            ' four ordinals in a row: enabled, type, start position, end position.
                            ' These are 1-4, 5-8, 9-12, 13-16 and 17-20.
                            Dim cmdBCFormat As New SqlClient.SqlCommand("SELECT strBCFlag, bitBC1Enabled, strBC1Type, intBC1StartPos, intBC1EndPos, " _
                                        & "bitBC2Enabled, strBC2Type, intBC2StartPos, intBC2EndPos, " _
                                        & "bitBC3Enabled, strBC3Type, intBC3StartPos, intBC3EndPos, " _
                                        & "bitBC4Enabled, strBC4Type, intBC4StartPos, intBC4EndPos, " _
                                        & "bitBC5Enabled, strBC5Type, intBC5StartPos, intBC5EndPos, bitBCFormat " _
                                        & "FROM tblInvSerialTypes " _
                                        & "WHERE bitBCBreakdown = 1 AND strInvSerialType = @SQstrInvSerialType", cn)
                            ' The format is looked up by the serial entry's own InvSerialType,
                            ' once per serial number. A row is found only when that type has
                            ' bitBCBreakdown = 1.
                            cmdBCFormat.Parameters.AddWithValue("@SQstrInvSerialType", colSerialNo(intSerialNoIndex - 1).InvSerialType)
                            Using drBCFormat As SqlClient.SqlDataReader = cmdBCFormat.ExecuteReader()
                                ' When no format row exists, strBCPattern stays empty and the
                                ' serial row is written with an empty barcode.
                                If drBCFormat.HasRows Then
                                    drBCFormat.Read()
                                    ' The pattern always starts with strBCFlag. Enabled segments
                                    ' are appended after it in fixed order, segment 1 through 5,
                                    ' whatever their start positions are.
                                    strBCPattern = CStr(drBCFormat(0))
                                    ' bitBCFormat chooses between two layouts. When true, each
                                    ' segment is appended as "|" plus its full value. When false,
                                    ' each segment is cut or padded to a fixed width with no
                                    ' separator.
                                    blnBCFormat = CBool(drBCFormat(21))

                                    ' Each segment is skipped when its enabled flag is false. A
                                    ' type string outside the five handled cases appends nothing.
                                    If CBool(drBCFormat(1)) Then
                                        ' Delimited layout: the values are added without trimming.
                                        ' For example, flag "X" with expiry 2024-03-05 and serial
                                        ' "AB12" gives "X|20240305|AB12".
                                        If blnBCFormat Then
                                            Select Case CStr(drBCFormat(2))
                                                Case "Expiry Date"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & "|" & CStr(flxPurchases(intRow, 1))
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).SerialNumber
                                                Case "Quantity"
                                                    strBCPattern = strBCPattern & "|" & CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2))
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).Unit
                                            End Select
                                        Else
                                            ' Fixed layout: the width is end - start + 1, and only
                                            ' that width is used; the start position does not
                                            ' offset anything. Mid keeps the first width
                                            ' characters and PadLeft pads shorter values with
                                            ' leading spaces.
                                            Select Case CStr(drBCFormat(2))
                                                Case "Expiry Date"
                                                    ' For example, start 5 and end 12 give a width of 8.
                                                    ' "ABC123" becomes "  ABC123" and "ABCDEFGHIJ"
                                                    ' becomes "ABCDEFGH". Expiry dates are always 8
                                                    ' characters in yyyyMMdd form, so a width of 8 keeps
                                                    ' them whole. A width of zero adds nothing.
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1).PadLeft(CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1, " "c)
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & Mid(CStr(flxPurchases(intRow, 1)), 1, CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1).PadLeft(CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1, " "c)
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).SerialNumber, 1, CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1).PadLeft(CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1, " "c)
                                                Case "Quantity"
                                                    ' Quantities are rounded to 2 decimals before the
                                                    ' text is cut, so 3.456 becomes "3.46" and, at width
                                                    ' 6, "  3.46".
                                                    strBCPattern = strBCPattern & Mid(CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2)), 1, CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1).PadLeft(CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1, " "c)
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).Unit, 1, CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1).PadLeft(CInt(drBCFormat(4)) - CInt(drBCFormat(3)) + 1, " "c)
                                            End Select
                                        End If
                                    End If

                                    ' Segment 2 follows the same rules, using ordinals 5 to 8 for
                                    ' enabled, type, start and end.
                                    If CBool(drBCFormat(5)) Then
                                        If blnBCFormat Then
                                            Select Case CStr(drBCFormat(6))
                                                Case "Expiry Date"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & "|" & CStr(flxPurchases(intRow, 1))
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).SerialNumber
                                                Case "Quantity"
                                                    strBCPattern = strBCPattern & "|" & CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2))
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).Unit
                                            End Select
                                        Else
                                            Select Case CStr(drBCFormat(6))
                                                Case "Expiry Date"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1).PadLeft(CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1, " "c)
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & Mid(CStr(flxPurchases(intRow, 1)), 1, CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1).PadLeft(CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1, " "c)
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).SerialNumber, 1, CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1).PadLeft(CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1, " "c)
                                                Case "Quantity"
                                                    strBCPattern = strBCPattern & Mid(CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2)), 1, CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1).PadLeft(CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1, " "c)
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).Unit, 1, CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1).PadLeft(CInt(drBCFormat(8)) - CInt(drBCFormat(7)) + 1, " "c)
                                            End Select
                                        End If
                                    End If

                                    ' Segment 3 follows the same rules, using ordinals 9 to 12.
                                    If CBool(drBCFormat(9)) Then
                                        If blnBCFormat Then
                                            Select Case CStr(drBCFormat(10))
                                                Case "Expiry Date"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & "|" & CStr(flxPurchases(intRow, 1))
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).SerialNumber
                                                Case "Quantity"
                                                    strBCPattern = strBCPattern & "|" & CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2))
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).Unit
                                            End Select
                                        Else
                                            Select Case CStr(drBCFormat(10))
                                                Case "Expiry Date"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1).PadLeft(CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1, " "c)
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & Mid(CStr(flxPurchases(intRow, 1)), 1, CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1).PadLeft(CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1, " "c)
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).SerialNumber, 1, CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1).PadLeft(CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1, " "c)
                                                Case "Quantity"
                                                    strBCPattern = strBCPattern & Mid(CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2)), 1, CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1).PadLeft(CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1, " "c)
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).Unit, 1, CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1).PadLeft(CInt(drBCFormat(12)) - CInt(drBCFormat(11)) + 1, " "c)
                                            End Select
                                        End If
                                    End If

                                    ' Segment 4 follows the same rules, using ordinals 13 to 16.
                                    If CBool(drBCFormat(13)) Then
                                        If blnBCFormat Then
                                            Select Case CStr(drBCFormat(14))
                                                Case "Expiry Date"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & "|" & CStr(flxPurchases(intRow, 1))
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).SerialNumber
                                                Case "Quantity"
                                                    strBCPattern = strBCPattern & "|" & CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2))
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).Unit
                                            End Select
                                        Else
                                            Select Case CStr(drBCFormat(14))
                                                Case "Expiry Date"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1).PadLeft(CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1, " "c)
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & Mid(CStr(flxPurchases(intRow, 1)), 1, CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1).PadLeft(CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1, " "c)
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).SerialNumber, 1, CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1).PadLeft(CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1, " "c)
                                                Case "Quantity"
                                                    strBCPattern = strBCPattern & Mid(CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2)), 1, CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1).PadLeft(CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1, " "c)
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).Unit, 1, CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1).PadLeft(CInt(drBCFormat(16)) - CInt(drBCFormat(15)) + 1, " "c)
                                            End Select
                                        End If
                                    End If

                                    ' Segment 5 follows the same rules, using ordinals 17 to 20.
                                    If CBool(drBCFormat(17)) Then
                                        If blnBCFormat Then
                                            Select Case CStr(drBCFormat(18))
                                                Case "Expiry Date"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd")
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & "|" & CStr(flxPurchases(intRow, 1))
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).SerialNumber
                                                Case "Quantity"
                                                    strBCPattern = strBCPattern & "|" & CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2))
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & "|" & colSerialNo(intSerialNoIndex - 1).Unit
                                            End Select
                                        Else
                                            Select Case CStr(drBCFormat(18))
                                                Case "Expiry Date"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1).PadLeft(CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1, " "c)
                                                Case "Item Number"
                                                    strBCPattern = strBCPattern & Mid(CStr(flxPurchases(intRow, 1)), 1, CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1).PadLeft(CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1, " "c)
                                                Case "Lot Number", "Serial Number"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).SerialNumber, 1, CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1).PadLeft(CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1, " "c)
                                                Case "Quantity"
                                                    strBCPattern = strBCPattern & Mid(CStr(Math.Round(colSerialNo(intSerialNoIndex - 1).Quantity, 2)), 1, CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1).PadLeft(CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1, " "c)
                                                Case "Unit"
                                                    strBCPattern = strBCPattern & Mid(colSerialNo(intSerialNoIndex - 1).Unit, 1, CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1).PadLeft(CInt(drBCFormat(20)) - CInt(drBCFormat(19)) + 1, " "c)
                                            End Select
                                        End If
                                    End If
                                End If
                                drBCFormat.Close()
                            End Using

                            ' Values are assigned by column ordinal, so this order must match the
                            ' column order of tblOrderDocPGDTSerial in dsGRVDoc. Adding or
                            ' reordering columns there changes what each slot receives.
                            Dim drSerial As DataRow = dsView.tblOrderDocPGDTSerial.Rows.Add()
                            drSerial(0) = txtDocNumber.Text
                            ' The grid row index is stored as the line number here, not
                            ' tblOrderDocPGDT.intLineNo. Grid row order is what ties serials to
                            ' lines.
                            drSerial(1) = intRow
                            drSerial(2) = colSerialNo(intSerialNoIndex - 1).SerialNumber
                            drSerial(3) = colSerialNo(intSerialNoIndex - 1).Quantity
                            drSerial(4) = colSerialNo(intSerialNoIndex - 1).Unit
                            ' This is the document-wide running serial counter, not the position
                            ' within the line.
                            drSerial(5) = intLineSerialNo
                            drSerial(6) = colSerialNo(intSerialNoIndex - 1).ExpiryDateExists
                            drSerial(7) = colSerialNo(intSerialNoIndex - 1).ExpiryDate
                            drSerial(8) = colSerialNo(intSerialNoIndex - 1).BinID
                            ' The barcode text is stored in upper case, so lower-case serials,
                            ' units or item numbers print in capitals.
                            drSerial(9) = UCase(strBCPattern)
                            drSerial(10) = colSerialNo(intSerialNoIndex - 1).DimensionExists
                            ' The dimension flag and value are copied from the serial entry as
                            ' they are; no dimension table lookup happens here.
                            drSerial(11) = colSerialNo(intSerialNoIndex - 1).Dimension
                        Next
                    End If
                End If
            Next

            ' Extended descriptions are stored as HTML. Loading them into a RichEditControl and
            ' reading Text back leaves only plain text for the report. Null values are left as
            ' null.
            For Each row As DataRow In dsView.tblOrderDocPGDT
                If Not IsDBNull(row("strPartExtendedDesc")) Then
                    Using rt As New DevExpress.XtraRichEdit.RichEditControl
                        ' A new editor control is created and disposed for every row, so the cost
                        ' grows with the number of lines that have descriptions.
                        rt.HtmlText = CStr(row("strPartExtendedDesc"))
                        row("strPartExtendedDesc") = rt.Text
                    End Using
                End If
            Next

            ' Inventory extended descriptions are flattened the same way so both tables print
            ' plain text.
            For Each row As DataRow In dsView.tblInv
                If Not IsDBNull(row("strExtendedDesc")) Then
                    Using rt As New DevExpress.XtraRichEdit.RichEditControl
                        rt.HtmlText = CStr(row("strExtendedDesc"))
                        row("strExtendedDesc") = rt.Text
                    End Using
                End If
            Next

            ' The dataset is returned only after every step has succeeded. Any failure above
            ' reaches the rethrow below and no partial dataset is handed back.
            Return dsView
        Catch ex As Exception
            ' The exception is passed on to the caller unchanged in type. Because it is rethrown
            ' with Throw ex, its stack trace starts again at this method.
            Throw ex
        End Try
    End Function

End Class
End Namespace
