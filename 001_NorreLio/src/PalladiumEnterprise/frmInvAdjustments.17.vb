' Builds the typed dataset that feeds the printed inventory adjustment document, reading the
' document named by lblDocNumber from SQL Server and adding serial or lot rows taken from the
' form's adjustment grid. AdjustmentType picks one of three line queries (internal requisitions,
' issues or returns, or the classic adjustment) and one of two part-master queries, and the
' results land in the tblStockCount and tblInv tables of dsStockCount. Issues or returns also load
' a per-line bin table. For classic adjustments and issues or returns, each grid row whose part
' prints serials gets one tblStockCountSerial row per serial, with a barcode string built from the
' serial type's breakdown settings. The form connection cn is opened on entry if needed and closed
' in the Finally block, while the serial lookups run on mSystemVariables.cn.
Imports NorreLio.Palladium.DataAccess
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common.BarcodeStructure
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Constants
Imports NorreLio.Palladium.Common
Imports C1.Win.C1FlexGrid

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Linq

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Columns
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region " Functions"
    

    ''' <summary>
    ''' Fills the dataset used to print the adjustment document
    ''' </summary>
    Private Function uFillData() As dsStockCount
        Try
            ' Any state other than Open (Closed or Broken, for example) triggers an Open here, so
            ' the adapters below always receive an open connection. That makes Fill leave cn open
            ' after it returns, and the Finally block is what closes it again.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If


            ' One dsStockCount instance collects every table for the report: tblStockCount,
            ' tblInv, tblInvIssReqDocDTBin for issues or returns, and tblStockCountSerial. It is
            ' returned whole to the caller.
            Dim objData As New dsStockCount

            ' Both commands start with empty SQL because their text depends on AdjustmentType;
            ' cmdStockCount gets the line query and cmdADO the part-master query.
            Dim cmdStockCount As New SqlClient.SqlCommand("", cn)
            Dim cmdADO As New SqlClient.SqlCommand("", cn)

            ' Internal requisitions have no tracking join, so lngInvTrackID is the constant 0 and
            ' Variance is simply the requisition line quantity. Available and OnHand come from
            ' tblInvExt for the document's location through a LEFT JOIN, so a line with no
            ' tblInvExt row still prints, with those columns null. ValueEa is amount divided by
            ' quantity; for example 50 over 5 gives 10. Style 103 formats the journal date as
            ' dd/mm/yyyy.
            If AdjustmentType = mEnums.PL_AdjustmentDocType.InternalRequisitions Then
                cmdStockCount.CommandText = "SELECT tblInvIntReqDocDT.intLineNo, tblInvIntReqDocDT.strPartNumber AS PartNumber, tblInv.strDesc AS [Description], tblInvExt.decAvail AS Available, tblInvExt.decOnhand AS OnHand, tblInvIntReqDocDT.decQty AS Variance, ISNULL(tblInvIntReqDocDT.decAmount / tblInvIntReqDocDT.decQty,0) AS ValueEa, tblInvIntReqDocDT.decAmount AS ValueTotal, 0 As lngInvTrackID, tblInvIntReqDoc.strInvIntReqDocID, CONVERT(varchar(20), tblInvIntReqDoc.dteJournalDate, 103) AS dteJournalDate, @SQComment As strComment, tblInvIntReqDoc.strInvIntReqDocID AS strSource, tblInvIntReqDoc.strLocName AS Location, tblInvIntReqDoc.intAccount, tblInvIntReqDoc.strUserName, tblInvExt.strBinLoc AS BinLocation,strRefNo = '' FROM tblInvIntReqDoc INNER JOIN tblInvIntReqDocDT on tblInvIntReqDoc.strInvIntReqDocID = tblInvIntReqDocDT.strInvIntReqDocID LEFT JOIN tblInv ON tblInvIntReqDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvExt ON tblInvIntReqDocDT.strPartNumber = tblInvExt.strPartNumber AND tblInvIntReqDoc.strLocName = tblInvExt.strLocName WHERE tblInvIntReqDoc.strInvIntReqDocID = @SQDocNumber ORDER BY tblInvIntReqDocDT.intLineNo"
                ' Only this branch binds @SQComment, so the comment printed for a requisition is
                ' whatever is in txtComment at print time, not a stored value.
                cmdStockCount.Parameters.AddWithValue("@SQComment", Me.txtComment.Text)
            ElseIf AdjustmentType = mEnums.PL_AdjustmentDocType.IssuesReturns Then
                ' Issues or returns show the issued quantity as Available and the requested
                ' quantity as OnHand, and Variance is requested minus issued. For example,
                ' requested 5 and issued 3 gives a Variance of 2. The employee name comes from a
                ' subquery that falls back to an empty name when the employee number has no match.
                ' Lines join to tblInvTrackingDT on tracking id and line number, so a document
                ' line without a matching tracking line is dropped.
                cmdStockCount.CommandText = " SELECT tblInvIssReqDocDT.intLineNo, tblInvIssReqDocDT.strPartNumber AS PartNumber, tblInv.strDesc AS [Description], (tblInvIssReqDocDT.decQty) AS Available, tblInvIssReqDocDT.decReqQty AS OnHand, (tblInvIssReqDocDT.decReqQty - tblInvIssReqDocDT.decQty) AS Variance, ISNULL(tblInvIssReqDocDT.decAmount / tblInvIssReqDocDT.decQty,0) AS ValueEa, tblInvIssReqDocDT.decAmount AS ValueTotal, tblInvTrackingDT.lngInvTrackID, tblInvIssReqDoc.strInvIssReqDocID, CONVERT(varchar(20), tblInvIssReqDoc.dteJournalDate, 103) AS dteJournalDate, tblInvTracking.strComment, tblInvIssReqDoc.strInvIssReqDocID AS strSource, tblInvIssReqDoc.strLocName AS Location, tblInvIssReqDoc.intAccount, tblInvIssReqDoc.strUserName, tblInvExt.strBinLoc AS BinLocation,tblInvIssReqDocDT.strNonBudgetRefNo AS strRefNo,tblInvIssReqDoc.strEmpNumber As strEmployee, strEmployeeName = ISNULL((SELECT strEmpName From tblEmployees WHERE strEmpNumber = tblInvIssReqDoc.strEmpNumber),'') FROM tblInvIssReqDoc INNER JOIN tblInvIssReqDocDT ON tblInvIssReqDoc.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID INNER JOIN tblInvTrackingDT ON tblInvIssReqDoc.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvIssReqDocDT.intLineNo = tblInvTrackingDT.intLineNo INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvExt ON tblInvTrackingDT.strPartNumber = tblInvExt.strPartNumber AND tblInvIssReqDoc.strLocName = tblInvExt.strLocName WHERE tblInvIssReqDoc.strInvIssReqDocID = @SQDocNumber ORDER BY tblInvIssReqDocDT.intLineNo"

                ' This query runs only for issues or returns. It loads each line's bin breakdown,
                ' with the bin code looked up from tblInvLocBin by lngBinId, into its own dataset
                ' table keyed by document id and line number. The Fill runs at once, before the
                ' main line query below.
                Dim cmdBins As New SqlClient.SqlCommand("SELECT strInvIssReqDocID,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblInvIssReqDocDTBin.lngBinId),decQty FROM tblInvIssReqDocDTBin WHERE strInvIssReqDocID = @SQDocNumber", cn)
                cmdBins.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
                Dim adBins As New SqlClient.SqlDataAdapter(cmdBins)
                adBins.Fill(objData, "tblInvIssReqDocDTBin")

            Else
                ' Classic adjustments compute Available as tracking on-hand plus the signed
                ' adjustment quantity. For example, on-hand 10 and quantity -3 give an Available
                ' of 7, with Variance -3. The CASE returns 0 when the amount or the quantity is 0,
                ' which keeps the division from running on a zero quantity. Because tblInvExt is
                ' an INNER JOIN here, a line is left out when its part has no tblInvExt row at the
                ' document's location. BinLocation comes from the line's own lngBinId.
                cmdStockCount.CommandText = "SELECT tblInvAdjDocDT.intLineNo, tblInvAdjDocDT.strPartNumber AS PartNumber, tblInv.strDesc AS [Description], (tblInvTrackingDT.decOnHand + tblInvTrackingDT.decQty) AS Available, tblInvTrackingDT.decOnHand AS OnHand, tblInvTrackingDT.decQty AS Variance, ISNULL(CASE WHEN tblInvAdjDocDT.decAmount = 0 OR tblInvAdjDocDT.decQty = 0 THEN 0 ELSE tblInvAdjDocDT.decAmount / tblInvAdjDocDT.decQty END,0) AS ValueEa, tblInvAdjDocDT.decAmount AS ValueTotal, tblInvTrackingDT.lngInvTrackID, tblInvAdjDoc.strAdjDocID, CONVERT(varchar(20), tblInvAdjDoc.dteJournalDate, 103) AS dteJournalDate, tblInvTracking.strComment, tblInvAdjDoc.strAdjDocID AS strSource, tblInvAdjDoc.strLocName AS Location, tblInvAdjDoc.intAccount, tblInvAdjDoc.strUserName, (SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblInvAdjDocDT.lngBinId) AS BinLocation,strRefNo = '' FROM tblInvAdjDoc INNER JOIN tblInvAdjDocDT on tblInvAdjDoc.strAdjDocID = tblInvAdjDocDT.strAdjDocID INNER JOIN tblInvTrackingDT ON tblInvAdjDoc.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND tblInvAdjDocDT.intLineNo = tblInvTrackingDT.intLineNo INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber INNER JOIN tblInvExt ON tblInvAdjDocDT.strPartNumber = tblInvExt.strPartNumber AND tblInvAdjDoc.strLocName = tblInvExt.strLocName WHERE tblInvAdjDoc.strAdjDocID = @SQDocNumber ORDER BY tblInvAdjDocDT.intLineNo"
            End If

            ' @SQDocNumber is bound after the branch so all three line queries share the same
            ' document-number parameter.
            cmdStockCount.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)

            If AdjustmentType = mEnums.PL_AdjustmentDocType.InternalRequisitions Then
                ' For requisitions, part-master rows come from the location-aware function,
                ' matched on both part and the document's location. DISTINCT keeps one row when a
                ' part appears on several lines.
                cmdADO.CommandText = "SELECT DISTINCT tblInv.* FROM tblInvIntReqDoc INNER JOIN tblInvIntReqDocDT ON tblInvIntReqDoc.strInvIntReqDocID = tblInvIntReqDocDT.strInvIntReqDocID INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvIntReqDocDT.strPartNumber = tblInv.strPartNumber AND tblInvIntReqDoc.strLocName = tblInv.strLocName WHERE tblInvIntReqDoc.strInvIntReqDocID = @SQstrSource"
            Else
                ' The other two types select tblInv rows for every part on tracking lines whose
                ' strSource equals the document number. This ties the part list to tracking rather
                ' than to the document's detail table.
                cmdADO.CommandText = "SELECT * FROM tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblInvTrackingDT WHERE strSource = @SQstrSource)"
            End If
            cmdADO.Parameters.AddWithValue("@SQstrSource", lblDocNumber.Text)

            ' The two adapters fill separate tables. tblStockCount must be filled before the
            ' serial section, and tblInv before the HTML loop that rewrites its strExtendedDesc
            ' column.
            Dim adStockCount As New SqlClient.SqlDataAdapter(cmdStockCount)
            Dim adInv As New SqlClient.SqlDataAdapter(cmdADO)

            adStockCount.Fill(objData, "tblStockCount")
            adInv.Fill(objData, "tblInv")
            'To convert Rich text html fields (e.g. Inventory extended description which is stored as html).
            For Each row As DataRow In objData.tblInv
                ' A null description is left as DBNull, since assigning it to HtmlText is not
                ' attempted.
                If Not IsDBNull(row("strExtendedDesc")) Then
                    'Checks if html or simple text. If simple text then extracts the text only.
                    Using mRichText As New DevExpress.XtraRichEdit.RichEditControl
                        mRichText.HtmlText = row("strExtendedDesc")
                        row("strExtendedDesc") = mRichText.Text
                    End Using
                End If
            Next

            ' Serial rows are built only for classic adjustments and issues or returns. They are
            ' read from the on-screen flxAdjustment grid rather than the database, so the grid
            ' must still hold the lines of the document being printed.
            If AdjustmentType = mEnums.PL_AdjustmentDocType.ClassicAdjustment Or AdjustmentType = mEnums.PL_AdjustmentDocType.IssuesReturns Then 'Add Serial Numbers into the data set.

                ' The loop starts at row 1, so grid row 0 is never read as a line. Each later row
                ' is taken as one document line, with column 1 holding the part number.
                For mCurrentAdjustmentLinePosition As Integer = 1 To flxAdjustment.Rows.Count - 1
                    ' Rows with an empty part number cell are skipped, so blank trailing grid rows
                    ' add no serial output.
                    If Len(CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1))) > 0 Then
                        'Get the serial. First determine if this part has serial/lot numbers and, if so, whether there are any serial numbers in the grid.
                        Dim cmdSerialCount As New SqlClient.SqlCommand("SELECT COUNT(tblInv.strPartNumber) FROM tblInv INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPartNumber AND tblInvSerialTypes.bitPrintInv = 1", mSystemVariables.cn)
                        cmdSerialCount.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1)))
                        ' AndAlso stops the UserData check, and the cast below, from running for
                        ' parts that do not print serials. Rows that print serials but carry no
                        ' UserData are skipped rather than failing the cast.
                        If CInt(cmdSerialCount.ExecuteScalar) > 0 AndAlso flxAdjustment.Rows(mCurrentAdjustmentLinePosition).UserData IsNot Nothing Then
                            Dim mSerialNumbers As clSerialNumbers = CType(flxAdjustment.Rows(mCurrentAdjustmentLinePosition).UserData, clSerialNumbers)
                            ' serial_ctr runs from 1 to Count, while clSerialNumbers.Item is
                            ' indexed from 0. That is why every access below uses serial_ctr - 1.
                            For serial_ctr As Integer = 1 To mSerialNumbers.Count
                                'Now check if there is a barcode for the serial.
                                Dim mSerialBreakdownBarcode As String = ""
                                Dim mPrintExpiryYYYYMMDD As Boolean = False
                                ' A row comes back only when the serial's type has bitBCBreakdown
                                ' set. Each serial is looked up by its own InvSerialType, not the
                                ' part's, so serials on one line can follow different layouts.
                                ' Column order matters: the code below reads the flag at 0, the
                                ' five segments at 1-4, 5-8, 9-12, 13-16 and 17-20 (enabled, type,
                                ' start, end), and the format bit at 21.
                                Dim cmdSerialBC As New SqlClient.SqlCommand("SELECT strBCFlag, bitBC1Enabled, strBC1Type, intBC1StartPos, intBC1EndPos, bitBC2Enabled, strBC2Type, intBC2StartPos, intBC2EndPos, bitBC3Enabled, strBC3Type, intBC3StartPos, intBC3EndPos, bitBC4Enabled, strBC4Type, intBC4StartPos, intBC4EndPos, bitBC5Enabled, strBC5Type, intBC5StartPos, intBC5EndPos, bitBCFormat FROM tblInvSerialTypes WHERE bitBCBreakdown = 1 AND strInvSerialType = @SQstrInvSerialType", mSystemVariables.cn)
                                cmdSerialBC.Parameters.AddWithValue("@SQstrInvSerialType", mSerialNumbers.Item(serial_ctr - 1).InvSerialType)
                                Using readerSerialBC As SqlClient.SqlDataReader = cmdSerialBC.ExecuteReader
                                    ' When the type has no breakdown row, the barcode keeps its
                                    ' initial value and the serial row is still added below.
                                    If readerSerialBC.HasRows = True Then
                                        readerSerialBC.Read()
                                        ' The barcode always starts with strBCFlag; each enabled
                                        ' segment is then appended in order, segment 1 through
                                        ' segment 5.
                                        mSerialBreakdownBarcode = readerSerialBC.Item(0)
                                        ' bitBCFormat picks the layout for every segment of this
                                        ' serial. True appends each field after a "|" separator at
                                        ' its natural length; False appends a fixed-width slice
                                        ' sized by the segment's start and end positions.
                                        mPrintExpiryYYYYMMDD = readerSerialBC.Item(21)
                                        ' Segment 1 uses columns 1 to 4. Its type name selects the
                                        ' source value: expiry as yyyyMMdd, the grid's part
                                        ' number, the serial or lot number, quantity rounded to 2
                                        ' places, or unit. A type name matching none of these
                                        ' cases adds nothing.
                                        If CBool(readerSerialBC.Item(1)) = True Then
                                            If mPrintExpiryYYYYMMDD = True Then
                                                Select Case CStr(readerSerialBC.Item(2))
                                                    Case "Expiry Date"
                                                        ' In delimited mode, a serial "ab12" under a "Lot
                                                        ' Number" segment adds "|ab12" to the flag; the
                                                        ' upper-casing happens only when the row is stored.
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd")
                                                    Case "Item Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).SerialNumber
                                                    Case "Quantity"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2)
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).Unit
                                                End Select
                                            Else
                                                Select Case CStr(readerSerialBC.Item(2))
                                                    Case "Expiry Date"
                                                        ' Width is end minus start plus 1, so start 1 and
                                                        ' end 8 give 8. Mid keeps at most the first 8
                                                        ' characters and PadLeft fills shorter values with
                                                        ' leading spaces. For example, an 8-character
                                                        ' yyyyMMdd expiry fits exactly in 8, and the start
                                                        ' position itself only sets the width.
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1).PadLeft(CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1, CType(" ", Char))
                                                    Case "Item Number"
                                                        ' Part number "P7" in a field with start 3 and end 6
                                                        ' (width 4) becomes "  P7". A part number longer
                                                        ' than 4 characters is cut to its first 4.
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1)), 1, CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1).PadLeft(CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1, CType(" ", Char))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).SerialNumber, 1, CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1).PadLeft(CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1, CType(" ", Char))
                                                    Case "Quantity"
                                                        ' The rounded quantity is turned into text by Mid.
                                                        ' For example, 3.14159 becomes "3.14" and, in a
                                                        ' width of 6, "  3.14".
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2), 1, CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1).PadLeft(CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1, CType(" ", Char))
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).Unit, 1, CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1).PadLeft(CInt(readerSerialBC.Item(4)) - CInt(readerSerialBC.Item(3)) + 1, CType(" ", Char))
                                                End Select
                                            End If
                                        End If
                                        ' Segment 2 repeats the same choice using columns 5 to 8:
                                        ' enabled flag, type name, then start and end for the
                                        ' fixed-width slice.
                                        If CBool(readerSerialBC.Item(5)) = True Then
                                            If mPrintExpiryYYYYMMDD = True Then
                                                Select Case CStr(readerSerialBC.Item(6))
                                                    Case "Expiry Date"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd")
                                                    Case "Item Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).SerialNumber
                                                    Case "Quantity"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2)
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).Unit
                                                End Select
                                            Else
                                                Select Case CStr(readerSerialBC.Item(6))
                                                    Case "Expiry Date"
                                                        ' Fixed-width mode appends segments with no
                                                        ' separator, so the total barcode length is the flag
                                                        ' length plus the sum of all enabled segment widths.
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1).PadLeft(CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1, CType(" ", Char))
                                                    Case "Item Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1)), 1, CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1).PadLeft(CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1, CType(" ", Char))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).SerialNumber, 1, CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1).PadLeft(CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1, CType(" ", Char))
                                                    Case "Quantity"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2), 1, CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1).PadLeft(CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1, CType(" ", Char))
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).Unit, 1, CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1).PadLeft(CInt(readerSerialBC.Item(8)) - CInt(readerSerialBC.Item(7)) + 1, CType(" ", Char))
                                                End Select
                                            End If
                                        End If
                                        ' Segment 3 uses columns 9 to 12 in the same way.
                                        If CBool(readerSerialBC.Item(9)) = True Then
                                            If mPrintExpiryYYYYMMDD = True Then
                                                Select Case CStr(readerSerialBC.Item(10))
                                                    Case "Expiry Date"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd")
                                                    Case "Item Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).SerialNumber
                                                    Case "Quantity"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2)
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).Unit
                                                End Select
                                            Else
                                                Select Case CStr(readerSerialBC.Item(10))
                                                    Case "Expiry Date"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1).PadLeft(CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1, CType(" ", Char))
                                                    Case "Item Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1)), 1, CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1).PadLeft(CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1, CType(" ", Char))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).SerialNumber, 1, CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1).PadLeft(CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1, CType(" ", Char))
                                                    Case "Quantity"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2), 1, CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1).PadLeft(CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1, CType(" ", Char))
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).Unit, 1, CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1).PadLeft(CInt(readerSerialBC.Item(12)) - CInt(readerSerialBC.Item(11)) + 1, CType(" ", Char))
                                                End Select
                                            End If
                                        End If
                                        ' Segment 4 uses columns 13 to 16 in the same way.
                                        If CBool(readerSerialBC.Item(13)) = True Then
                                            If mPrintExpiryYYYYMMDD = True Then
                                                Select Case CStr(readerSerialBC.Item(14))
                                                    Case "Expiry Date"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd")
                                                    Case "Item Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).SerialNumber
                                                    Case "Quantity"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2)
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).Unit
                                                End Select
                                            Else
                                                Select Case CStr(readerSerialBC.Item(14))
                                                    Case "Expiry Date"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1).PadLeft(CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1, CType(" ", Char))
                                                    Case "Item Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1)), 1, CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1).PadLeft(CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1, CType(" ", Char))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).SerialNumber, 1, CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1).PadLeft(CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1, CType(" ", Char))
                                                    Case "Quantity"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2), 1, CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1).PadLeft(CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1, CType(" ", Char))
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).Unit, 1, CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1).PadLeft(CInt(readerSerialBC.Item(16)) - CInt(readerSerialBC.Item(15)) + 1, CType(" ", Char))
                                                End Select
                                            End If
                                        End If
                                        ' Segment 5 uses columns 17 to 20 and is the last segment
                                        ' read. Column 21 was already taken as the format bit
                                        ' before segment 1.
                                        If CBool(readerSerialBC.Item(17)) = True Then
                                            If mPrintExpiryYYYYMMDD = True Then
                                                Select Case CStr(readerSerialBC.Item(18))
                                                    Case "Expiry Date"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd")
                                                    Case "Item Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).SerialNumber
                                                    Case "Quantity"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2)
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & "|" & mSerialNumbers.Item(serial_ctr - 1).Unit
                                                End Select
                                            Else
                                                Select Case CStr(readerSerialBC.Item(18))
                                                    Case "Expiry Date"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).ExpiryDate.ToString("yyyyMMdd"), 1, CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1).PadLeft(CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1, CType(" ", Char))
                                                    Case "Item Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(CStr(flxAdjustment.Item(mCurrentAdjustmentLinePosition, 1)), 1, CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1).PadLeft(CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1, CType(" ", Char))
                                                    Case "Lot Number", "Serial Number"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).SerialNumber, 1, CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1).PadLeft(CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1, CType(" ", Char))
                                                    Case "Quantity"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(Math.Round(mSerialNumbers.Item(serial_ctr - 1).Quantity, 2), 1, CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1).PadLeft(CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1, CType(" ", Char))
                                                    Case "Unit"
                                                        mSerialBreakdownBarcode = mSerialBreakdownBarcode & Mid(mSerialNumbers.Item(serial_ctr - 1).Unit, 1, CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1).PadLeft(CInt(readerSerialBC.Item(20)) - CInt(readerSerialBC.Item(19)) + 1, CType(" ", Char))
                                                End Select
                                            End If
                                        End If
                                    End If
                                    readerSerialBC.Close()
                                End Using
                                ' One tblStockCountSerial row is added per serial, after the
                                ' reader is disposed, so the Rows.Add does not run while the
                                ' reader is still open.
                                Dim drSerial As DataRow = objData.tblStockCountSerial.Rows.Add
                                ' The link stored in column 0 is the grid row position, not the
                                ' document's intLineNo. The report can match serials to lines only
                                ' while grid rows follow line order from row 1.
                                drSerial.Item(0) = mCurrentAdjustmentLinePosition
                                drSerial.Item(1) = mSerialNumbers.Item(serial_ctr - 1).SerialNumber
                                drSerial.Item(2) = mSerialNumbers.Item(serial_ctr - 1).Quantity
                                drSerial.Item(3) = mSerialNumbers.Item(serial_ctr - 1).Unit
                                drSerial.Item(4) = mSerialNumbers.Item(serial_ctr - 1).ExpiryDateExists
                                drSerial.Item(5) = mSerialNumbers.Item(serial_ctr - 1).ExpiryDate
                                ' The finished barcode is stored upper-cased, so a lot "ab12"
                                ' prints as "AB12", as does any letter in the flag or unit. Column
                                ' 7 is not written here.
                                drSerial.Item(6) = UCase(mSerialBreakdownBarcode)
                                ' Dimension values go into columns 8 and 9 beside the expiry pair,
                                ' copied straight from the serial object.
                                drSerial.Item(8) = mSerialNumbers.Item(serial_ctr - 1).DimensionExists
                                drSerial.Item(9) = mSerialNumbers.Item(serial_ctr - 1).Dimension
                            Next
                        End If
                    End If
                Next

            End If

            ' The dataset is returned while still inside Try, so the Finally block closes cn after
            ' the return value is fixed and before the caller receives it.
            Return objData
        Catch ex As Exception
            ' Any failure in a query, Fill, cast or conversion goes back to the caller. No
            ' partially filled dataset is returned, and cn is still closed by the Finally block.
            Throw ex
        Finally
            ' The close is wrapped on its own so that a failure while closing cannot replace the
            ' returned dataset or the exception already being thrown.
            Try
                ' A connection that is already Closed is left alone. Any other state, including
                ' one left by a failed command, is closed here, so the function does not hold cn
                ' open after it exits.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch exc As Exception

            End Try
        End Try
    End Function
#End Region


End Class
End Namespace
