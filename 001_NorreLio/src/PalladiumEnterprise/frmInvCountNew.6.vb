' Builds a dsStockCount dataset for a stock count, either from the on-screen grid when no journal
' is loaded (lngJournalID = 0) or from the saved tracking tables for an existing journal. Both
' paths share the form's connection cn, which the method opens if needed and closes in its Finally
' block. Serial-number rows are always taken from the grid rows' UserData, and only for parts
' whose serial type has bitPrintInv set. The tblInv table is filled with part data from
' fnTblInvLocations, filtered by the location in cboLocation.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports C1.C1Pdf
Imports NorreLio.Palladium.Common.Settings
Imports System.ComponentModel
Imports System.Data
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.DataManagement
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a new dataset on each call; any exception is rethrown, and the connection is closed
    ''' either way.
    ''' </summary>
    Private Function uFillDataCount() As dsStockCount
        Try
            ' Because the Finally block closes cn whenever it is not Closed, a connection the
            ' caller had already opened will also be closed on return.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim ds As New dsStockCount

            ' A journal ID of 0 means the count has not been saved yet, so the grid is the only
            ' source of lines.
            If lngJournalID = 0 Then
                Dim parts As String = ""
                For I = 1 To flxAdjustment.Rows.Count - 1
                    Dim drNew As DataRow = ds.tblStockCount.Rows.Add()
                    drNew.Item(0) = I
                    ' Builds a comma-separated part list, e.g. "A100,B200,", which is trimmed
                    ' later to "A100,B200" and sent as a single parameter.
                    parts += CStr(flxAdjustment(I, 1)) & ","
                    drNew.Item(1) = CStr(flxAdjustment(I, 1))
                    drNew.Item(2) = CStr(flxAdjustment(I, 2))
                    ' The two radio options swap columns 6 and 7 between Item(3) (the count) and
                    ' Item(5) (the variance). With Actual checked, Item(3) takes column 6 and
                    ' Item(5) takes column 7. Otherwise the reverse.
                    If optActual.Checked = True Then
                        drNew.Item(3) = CDec(flxAdjustment(I, 6))
                    Else
                        drNew.Item(3) = CDec(flxAdjustment(I, 7))
                    End If
                    ' An empty variance cell is stored as 0D rather than being converted.
                    If flxAdjustment(I, 5) Is Nothing Then
                        drNew.Item(4) = 0D
                    Else
                        drNew.Item(4) = CDec(flxAdjustment(I, 5))
                    End If
                    If optVariance.Checked = True Then
                        drNew.Item(5) = CDec(flxAdjustment(I, 6))
                    Else
                        drNew.Item(5) = CDec(flxAdjustment(I, 7))
                    End If

                    ' The header values (source label, date, comment, account, user) are repeated
                    ' on every line. The date is formatted as Short Date using the current
                    ' culture.
                    drNew.Item(9) = "Stock Count"
                    drNew.Item(10) = Format(dtpBuildDate.Value, "Short Date")
                    drNew.Item(11) = txtComment.Text
                    drNew.Item(16) = txtAcct1.Text
                    drNew.Item(17) = PL_oCurrentUser.UserName


                    ' This is one query per grid row. A count above zero means the part's serial
                    ' type is flagged bitPrintInv.
                    Dim cmSearchCount As New SqlCommand("SELECT COUNT(tblInv.strPartNumber) " &
                                                        "FROM tblInv INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                                        "WHERE tblInv.strPartNumber = @SQPartNumber AND tblInvSerialTypes.bitPrintInv = 1", cn)
                    cmSearchCount.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment(I, 1)))
                    If CInt(cmSearchCount.ExecuteScalar) > 0 Then
                        ' Rows whose UserData is not set add no serial rows, even when the part is
                        ' flagged.
                        If flxAdjustment.Rows(I).UserData IsNot Nothing Then
                            Dim oSerials As clSerialNumbers = DirectCast(flxAdjustment.Rows(I).UserData, clSerialNumbers)
                            ' The loop runs y from 1 to Count but indexes y - 1 in the zero-based
                            ' collection, so an empty collection adds nothing.
                            For y = 1 To oSerials.Count
                                Dim drNewSerials As DataRow = ds.tblStockCountSerial.Rows.Add()
                                drNewSerials.Item(0) = I
                                drNewSerials.Item(1) = oSerials(y - 1).SerialNumber
                                drNewSerials.Item(2) = oSerials(y - 1).Quantity
                                drNewSerials.Item(3) = oSerials(y - 1).Unit
                                drNewSerials.Item(4) = oSerials(y - 1).ExpiryDateExists
                                drNewSerials.Item(5) = oSerials(y - 1).ExpiryDate
                                drNewSerials.Item(6) = ""
                                drNewSerials.Item(8) = oSerials(y - 1).DimensionExists
                                drNewSerials.Item(9) = oSerials(y - 1).Dimension
                            Next
                        End If
                    End If
                Next

                ' The part query is skipped when the grid has no data rows, which leaves tblInv
                ' empty.
                If parts.Length > 0 Then
                    parts = parts.TrimEnd(","c)

                    ' fnSplitStringAsTable turns the list back into rows, and DISTINCT drops parts
                    ' that appear on several grid lines.
                    Dim cmSearchPart As New SqlCommand("SELECT * FROM  dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT * FROM dbo.fnSplitStringAsTable(@SQCriteria, ','))", cn)
                    cmSearchPart.Parameters.AddWithValue("@SQCriteria", parts)
                    cmSearchPart.Parameters.AddWithValue("@SQLocationCriteria", cboLocation.Text)
                    Dim daComp As New SqlDataAdapter(cmSearchPart)
                    daComp.Fill(ds, "tblInv")
                End If
            Else
                ' Reads the saved lines for this journal ID, the StockCount module and the date in
                ' dtpBuildDate. Available is OnHand + Qty. ValueEa is Value / Qty, with NULLIF
                ' turning a zero quantity into 0. For example, value 50 and qty 5 give 10, and qty
                ' 0 gives 0. Style 103 formats the journal date as dd/mm/yyyy.
                Dim cmSearchInv As New SqlCommand("SELECT tblInvTrackingDT.intLineNo, tblInvTrackingDT.strPartNumber AS PartNumber, tblInv.strDesc AS " &
                                                    "Description, (tblInvTrackingDT.decOnHand + tblInvTrackingDT.decQty) AS Available, tblInvTrackingDT.decOnHand " &
                                                    "AS OnHand, tblInvTrackingDT.decQty AS Variance, ISNULL(tblInvTrackingDT.decValue / NULLIF(tblInvTrackingDT.decQty,0),0) AS ValueEa, " &
                                                    "tblInvTrackingDT.decValue AS ValueTotal, tblInvTracking.lngInvTrackID, tblInvTracking.strSource, " &
                                                    "CONVERT(varchar(20), tblInvTracking.dteJournalDate, 103) AS dteJournalDate, tblInvTracking.strComment, " &
                                                    "tblInvTracking.strUserName " &
                                                    "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " &
                                                    "INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber " &
                                                    "WHERE tblInvTracking.lngJourID = @SQJourID AND tblInvTracking.intModule = @SQModule AND " &
                                                    "tblInvTracking.dteJournalDate = @SQJournalDate " &
                                                    "ORDER BY tblInvTrackingDT.intLineNo", cn)
                cmSearchInv.Parameters.AddWithValue("@SQJourID", lngJournalID)
                cmSearchInv.Parameters.AddWithValue("@SQModule", PL_InvTrackingModuleTypes.StockCount)
                cmSearchInv.Parameters.AddWithValue("@SQJournalDate", dtpBuildDate.Value)
                ' Limits tblInv to parts that appear in the same journal, using the same three
                ' keys as the line query, and filters them by the selected location.
                Dim cmSearchPart As New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN " &
                                                    "(SELECT DISTINCT tblInvTrackingDT.strPartNumber FROM tblInvTracking INNER JOIN tblInvTrackingDT ON " &
                                                    "tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " &
                                                    "WHERE tblInvTracking.lngJourID = @SQJourID AND tblInvTracking.intModule = @SQModule AND " &
                                                    "tblInvTracking.dteJournalDate = @SQJournalDate)", cn)
                cmSearchPart.Parameters.AddWithValue("@SQJourID", lngJournalID)
                cmSearchPart.Parameters.AddWithValue("@SQModule", PL_InvTrackingModuleTypes.StockCount)
                cmSearchPart.Parameters.AddWithValue("@SQJournalDate", dtpBuildDate.Value)
                cmSearchPart.Parameters.AddWithValue("@SQLocationCriteria", cboLocation.Text)
                Dim daComp As New SqlDataAdapter(cmSearchInv)
                Dim daNew As New SqlDataAdapter(cmSearchPart)
                ' The line query fills tblStockCount directly from the database, so the grid
                ' values are not used for the lines on this path.
                daComp.Fill(ds, "tblStockCount")
                daNew.Fill(ds, "tblInv")

                ' Serial rows still come from the grid, so they depend on the grid holding the
                ' journal's lines. They are linked by grid row index I, not by intLineNo.
                For I = 1 To flxAdjustment.Rows.Count - 1
                    ' Rows with an empty part cell are skipped here, whereas the unsaved path
                    ' converts every row.
                    If flxAdjustment(I, 1) IsNot Nothing Then
                        Dim cmSearchCount As New SqlCommand("SELECT COUNT(tblInv.strPartNumber) " &
                                                        "FROM tblInv INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                                        "WHERE tblInv.strPartNumber = @SQPartNumber AND tblInvSerialTypes.bitPrintInv = 1", cn)
                        cmSearchCount.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment(I, 1)))
                        If CInt(cmSearchCount.ExecuteScalar) > 0 Then
                            If flxAdjustment.Rows(I).UserData IsNot Nothing Then
                                Dim oSerials As clSerialNumbers = DirectCast(flxAdjustment.Rows(I).UserData, clSerialNumbers)
                                For y = 1 To oSerials.Count
                                    Dim drNewSerials As DataRow = ds.tblStockCountSerial.Rows.Add()
                                    drNewSerials.Item(0) = I
                                    drNewSerials.Item(1) = oSerials(y - 1).SerialNumber
                                    drNewSerials.Item(2) = oSerials(y - 1).Quantity
                                    drNewSerials.Item(3) = oSerials(y - 1).Unit
                                    drNewSerials.Item(4) = oSerials(y - 1).ExpiryDateExists
                                    drNewSerials.Item(5) = oSerials(y - 1).ExpiryDate
                                    drNewSerials.Item(8) = oSerials(y - 1).DimensionExists
                                    drNewSerials.Item(9) = oSerials(y - 1).Dimension
                                Next
                            End If
                        End If
                    End If
                Next

            End If

            Return ds
        Catch ex As Exception
            ' Rethrows to the caller; the Finally block below still runs first.
            Throw ex
        Finally
            ' Errors while closing are swallowed so that they do not replace the returned dataset
            ' or the exception being rethrown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

End Class
End Namespace
