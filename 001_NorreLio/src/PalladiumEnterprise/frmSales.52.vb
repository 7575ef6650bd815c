' Builds the per-row bin allocation list listInvBinExtRowId for the sales grid flxSales from bins
' recorded on another document: the invoice being edited, a DA or requisition being converted, a
' GRV, or pick tickets. The first four builders clear that list and walk the grid rows from 1
' upward. They match source bin lines to rows by row id or by line number and document id, then
' copy the available quantity from the matching listInvBinExt entry, keyed by row id, part,
' location and bin code. The pick-ticket builder works on one row, appends instead of clearing,
' deducts picked quantities from listInvBinExt and writes bin codes and ids back into the grid.
' CheckOldInvoiceQty reads the stock quantity already stored for an invoice line.
Imports NorreLio.PalladiumEnterprise
Imports Palladium.DAL
Imports System.Data.SqlClient
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form

    ''' <summary>
    ''' Replaced with a fresh instance each time PrepareBinForAdjustStockPick runs.
    ''' </summary>
    Private oSerialNumbers As clSerialNumbers
    ''' <summary>
    ''' Requisition number read by PrepareBinForReqConversion, which strips single quotes from it
    ''' before the lookup.
    ''' </summary>
    Dim strExistingReqNumber As String

    ''' <summary>
    ''' Rebuilds listInvBinExtRowId from the bins already saved for the invoice in txtDocNumber,
    ''' with one lookup per grid row keyed by the row id in column 82. An error is shown in a dialog
    ''' and leaves the list partly filled.
    ''' </summary>
    Private Sub PrepareBinForAdjust()
        Try
            ' Clearing first means the list holds only bins from this rebuild, with no entries
            ' left over from an earlier document.
            listInvBinExtRowId.Clear()
            ' Starting at 1 skips the first grid row, so a grid with only that row yields an empty
            ' list.
            For row As Integer = 1 To flxSales.Rows.Count - 1
                Dim ListInvDocDTBin = dal.GetInvoiceDocBin(txtDocNumber.Text, flxSales.Item(row, 82))
                If ListInvDocDTBin IsNot Nothing Then
                    For Each invDTbin In ListInvDocDTBin
                        Dim oInvBinExt As New InvBinExt
                        oInvBinExt.intRowId = flxSales.Item(row, 82)
                        oInvBinExt.strPartNumber = flxSales.Item(row, 1)
                        oInvBinExt.strLocName = flxSales.Item(row, 3)
                        oInvBinExt.intRowId = flxSales.Item(row, 82)
                        oInvBinExt.strPartNumber = flxSales.Item(row, 1)
                        oInvBinExt.strLocName = flxSales.Item(row, 3)
                        oInvBinExt.strBinCode = invDTbin.strBinCode
                        oInvBinExt.lngBinId = invDTbin.lngBinId
                        ' Credit notes negate the stored bin quantity, so a stored 5 becomes an
                        ' issue quantity of -5.
                        If TransactionType = SalesType.CreditNote Then
                            oInvBinExt.decIssueQty = invDTbin.decQty * -1
                        Else
                            oInvBinExt.decIssueQty = invDTbin.decQty
                        End If
                        ' The match needs row id, part number, location and bin code to agree. A
                        ' bin with no entry in listInvBinExt keeps the default decAvail of a new
                        ' InvBinExt.
                        Dim index = listInvBinExt.FindIndex(Function(p) p.intRowId = oInvBinExt.intRowId And p.strPartNumber = oInvBinExt.strPartNumber And p.strLocName = oInvBinExt.strLocName And p.strBinCode = oInvBinExt.strBinCode)
                        If index > -1 Then
                            oInvBinExt.decAvail = listInvBinExt(index).decAvail
                        End If
                        listInvBinExtRowId.Add(oInvBinExt)
                    Next
                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Same as PrepareBinForAdjust, but the source is the DA in strExistingDANumber. All its bin
    ''' lines are fetched once, and each grid row takes those whose line number equals column 90 and
    ''' whose document id equals column 88.
    ''' </summary>
    Private Sub PrepareBinForDAConversion()
        Try
            listInvBinExtRowId.Clear()
            ' Single quotes are stripped from the number before it is passed to the lookup.
            Dim ListDocuBinNo = dal.ListOrderDocDADTBin(strExistingDANumber.Replace("'", ""))
            For rowIterator As Integer = 1 To flxSales.Rows.Count - 1
                Dim ListInvDocDTBin = New List(Of InvDocDTBin)
                ' Filtering in memory avoids a query per row. A row whose column 90 matches no
                ' line gets no bins.
                ListInvDocDTBin = ListDocuBinNo.Where(Function(p) p.intLineNo = flxSales.Item(rowIterator, 90)).ToList
                If ListInvDocDTBin IsNot Nothing Then
                    For Each invDTbin In ListInvDocDTBin
                        ' Only bins whose document id equals the id held in column 88 for this row
                        ' are taken, even if other bins share the line number.
                        If invDTbin.strDocId = CStr(flxSales.Item(rowIterator, 88)) Then
                            Dim oInvBinExt As New InvBinExt
                            oInvBinExt.intRowId = flxSales.Item(rowIterator, 82)
                            oInvBinExt.strPartNumber = flxSales.Item(rowIterator, 1)
                            oInvBinExt.strLocName = flxSales.Item(rowIterator, 3)
                            oInvBinExt.intRowId = flxSales.Item(rowIterator, 82)
                            oInvBinExt.strPartNumber = flxSales.Item(rowIterator, 1)
                            oInvBinExt.strLocName = flxSales.Item(rowIterator, 3)
                            oInvBinExt.strBinCode = invDTbin.strBinCode
                            oInvBinExt.lngBinId = invDTbin.lngBinId

                            ' As in PrepareBinForAdjust, credit notes flip the sign of the stored
                            ' quantity.
                            If TransactionType = SalesType.CreditNote Then
                                oInvBinExt.decIssueQty = invDTbin.decQty * -1
                            Else
                                oInvBinExt.decIssueQty = invDTbin.decQty
                            End If
                            Dim index = listInvBinExt.FindIndex(Function(p) p.intRowId = oInvBinExt.intRowId And p.strPartNumber = oInvBinExt.strPartNumber And p.strLocName = oInvBinExt.strLocName And p.strBinCode = oInvBinExt.strBinCode)
                            If index > -1 Then
                                oInvBinExt.decAvail = listInvBinExt(index).decAvail
                            End If
                            listInvBinExtRowId.Add(oInvBinExt)
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Requisition variant of PrepareBinForDAConversion that reads bins through
    ''' dal.ListInvIssReqDTBin for strExistingReqNumber.
    ''' </summary>
    Private Sub PrepareBinForReqConversion()
        Try
            listInvBinExtRowId.Clear()
            Dim ListDocuBinNo = dal.ListInvIssReqDTBin(strExistingReqNumber.Replace("'", ""))
            For rowIterator As Integer = 1 To flxSales.Rows.Count - 1
                Dim ListInvDocDTBin = New List(Of InvDocDTBin)
                ListInvDocDTBin = ListDocuBinNo.Where(Function(p) p.intLineNo = flxSales.Item(rowIterator, 90)).ToList
                If ListInvDocDTBin IsNot Nothing Then
                    For Each invDTbin In ListInvDocDTBin
                        If invDTbin.strDocId = CStr(flxSales.Item(rowIterator, 88)) Then
                            Dim oInvBinExt As New InvBinExt
                            oInvBinExt.intRowId = flxSales.Item(rowIterator, 82)
                            oInvBinExt.strPartNumber = flxSales.Item(rowIterator, 1)
                            oInvBinExt.strLocName = flxSales.Item(rowIterator, 3)
                            oInvBinExt.intRowId = flxSales.Item(rowIterator, 82)
                            oInvBinExt.strPartNumber = flxSales.Item(rowIterator, 1)
                            oInvBinExt.strLocName = flxSales.Item(rowIterator, 3)
                            oInvBinExt.strBinCode = invDTbin.strBinCode
                            oInvBinExt.lngBinId = invDTbin.lngBinId
                            ' Only this builder copies the source document id onto the entry.
                            oInvBinExt.strDocId = invDTbin.strDocId

                            If TransactionType = SalesType.CreditNote Then
                                oInvBinExt.decIssueQty = invDTbin.decQty * -1
                            Else
                                oInvBinExt.decIssueQty = invDTbin.decQty
                            End If
                            Dim index = listInvBinExt.FindIndex(Function(p) p.intRowId = oInvBinExt.intRowId And p.strPartNumber = oInvBinExt.strPartNumber And p.strLocName = oInvBinExt.strLocName And p.strBinCode = oInvBinExt.strBinCode)
                            If index > -1 Then
                                oInvBinExt.decAvail = listInvBinExt(index).decAvail
                            End If
                            listInvBinExtRowId.Add(oInvBinExt)
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the bin lines for GRVDocNumber directly from tblOrderDocPGDTBin and maps them to grid
    ''' rows as the DA builder does. It differs in two ways: quantities are never negated, and the
    ''' document id must equal GRVDocNumber instead of column 88.
    ''' </summary>
    Private Sub PrepareBinForGRVConversion(GRVDocNumber As String)
        Try
            listInvBinExtRowId.Clear()
            ' Opens the shared connection only when it is not already open.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim ListDocuBinNo As New List(Of InvDocDTBin)
            Dim docdtBin As InvDocDTBin
            ' The subquery fetches the bin code from tblInvLocBin, and ISNULL turns a missing bin
            ' into an empty code so the CStr conversion below gets a string instead of DBNull. The
            ' IN clause splits the parameter on commas through dbo.fnSplitStringAsTable.
            Dim sqlCommandBin As New System.Data.SqlClient.SqlCommand("SELECT *, ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngId = tblOrderDocPGDTBin.lngBinId),'') AS strBinCode FROM tblOrderDocPGDTBin WHERE strOrdPGDocID IN (SELECT VALUE FROM dbo.fnSplitStringAsTable(@SQstrOrdDADocID,','))", cn)
            sqlCommandBin.Parameters.AddWithValue("@SQstrOrdDADocID", GRVDocNumber.Replace("'", ""))
            Using sqlReaderItems As SqlDataReader = sqlCommandBin.ExecuteReader
                If sqlReaderItems.HasRows Then
                    Do While (sqlReaderItems.Read())
                        docdtBin = New InvDocDTBin()
                        docdtBin.lngId = CLng(sqlReaderItems("lngId"))
                        docdtBin.strDocId = CStr(sqlReaderItems("strOrdPGDocID"))
                        docdtBin.intLineNo = CInt(sqlReaderItems("intLineNo"))
                        docdtBin.lngBinId = CLng(sqlReaderItems("lngBinId"))
                        docdtBin.strBinCode = CStr(sqlReaderItems("strBinCode"))
                        docdtBin.decQty = CDec(sqlReaderItems("decQty"))
                        ListDocuBinNo.Add(docdtBin)
                    Loop
                End If
                sqlReaderItems.Close()
            End Using

            For rowIterator As Integer = 1 To flxSales.Rows.Count - 1
                Dim ListInvDocDTBin = New List(Of InvDocDTBin)
                ListInvDocDTBin = ListDocuBinNo.Where(Function(p) p.intLineNo = flxSales.Item(rowIterator, 90)).ToList
                If ListInvDocDTBin IsNot Nothing Then
                    For Each invDTbin In ListInvDocDTBin
                        If invDTbin.strDocId = GRVDocNumber Then
                            Dim oInvBinExt As New InvBinExt
                            oInvBinExt.intRowId = flxSales.Item(rowIterator, 82)
                            oInvBinExt.strPartNumber = flxSales.Item(rowIterator, 1)
                            oInvBinExt.strLocName = flxSales.Item(rowIterator, 3)
                            oInvBinExt.intRowId = flxSales.Item(rowIterator, 82)
                            oInvBinExt.strPartNumber = flxSales.Item(rowIterator, 1)
                            oInvBinExt.strLocName = flxSales.Item(rowIterator, 3)
                            oInvBinExt.strBinCode = invDTbin.strBinCode

                            oInvBinExt.lngBinId = invDTbin.lngBinId

                            ' The quantity is taken as stored for every transaction type, with no
                            ' credit-note sign change.
                            oInvBinExt.decIssueQty = invDTbin.decQty

                            Dim index = listInvBinExt.FindIndex(Function(p) p.intRowId = oInvBinExt.intRowId And p.strPartNumber = oInvBinExt.strPartNumber And p.strLocName = oInvBinExt.strLocName And p.strBinCode = oInvBinExt.strBinCode)
                            If index > -1 Then
                                oInvBinExt.decAvail = listInvBinExt(index).decAvail
                            End If
                            listInvBinExtRowId.Add(oInvBinExt)
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ' The connection is closed after the dialog only on this error path; the success path
            ' leaves it as it is.
            ErrorDialog.Show(ex, Me, False)
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' For grid row intRow, totals the picked quantity per bin across the pick tickets in
    ''' strPkTkDocID for line intLineNo. It appends one entry per bin to listInvBinExtRowId without
    ''' clearing the list, deducts each quantity from listInvBinExt, and writes the bin codes and
    ''' ids back to the row.
    ''' </summary>
    Private Sub PrepareBinForAdjustStockPick(strPkTkDocID As String, intLineNo As Integer, intRow As Integer)
        Try
            Dim BlnHavePickBin As Boolean = False
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Joins pick ticket lines to their bin lines on document id and line number, and to
            ' tblInvLocBin for the bin code. The base query ends in a WHERE clause so further
            ' filters can be appended.
            Dim strStockString As String = "SELECT lngBinId,Sum(tblPickTicketsDTBin.decQty) AS decQty,strBinCode FROM tblPickTicketsDT" _
                & " INNER JOIN tblPickTicketsDTBin ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTBin.strPkTkDocID" _
                & " AND tblPickTicketsDT.intLineNo = tblPickTicketsDTBin.intLineNo" _
                & " INNER JOIN tblInvLocBin ON tblInvLocBin.lngId=tblPickTicketsDTBin.lngBinId" _
                & " WHERE (tblPickTicketsDT.strPkTkDocID IN (SELECT Value From dbo.fnSplitStringAsTable(@SQDocNumber,','))) AND tblPickTicketsDT.intLineNo = @SQLineNo"

            ' Checks whether the row's location in column 3 has an active picking bin. If it does,
            ' only pick lines booked to picking bins are totalled.
            Dim sqlCommandPickingBin As New SqlCommand("SELECT * FROM tblInvLocBin WHERE strLocName=@SQstrLocName AND bitPickingBin=1 AND bitInactive=0", cn)
            sqlCommandPickingBin.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(intRow, 3)))
            Using readerPick As DataTableReader = JSqlCommand.ExecuteReader(sqlCommandPickingBin)
                If readerPick.HasRows Then
                    ' This filter is appended before GROUP BY so it lands in the WHERE clause;
                    ' reversing the order would produce invalid SQL.
                    strStockString = strStockString & " AND tblPickTicketsDTBin.bitPickingBin=1"
                    BlnHavePickBin = True
                End If
            End Using
            strStockString = strStockString & " GROUP BY lngBinId,strBinCode"

            Dim sqlCommandGetBin As New SqlCommand(strStockString, cn)
            ' The document ids go in as one comma-separated parameter that fnSplitStringAsTable
            ' splits on the server.
            sqlCommandGetBin.Parameters.AddWithValue("@SQDocNumber", String.Join(",", strPkTkDocID))
            sqlCommandGetBin.Parameters.AddWithValue("@SQLineNo", intLineNo)


            Me.oSerialNumbers = New clSerialNumbers
            Dim ListDocuBinNo As New List(Of InvDocDTBin)

            Dim strBinCodeList As String = ""
            Dim strBinIDList As String = ""
            Using readerBin As DataTableReader = JSqlCommand.ExecuteReader(sqlCommandGetBin)
                If readerBin.HasRows Then
                    Do While (readerBin.Read())
                        If ListDocuBinNo IsNot Nothing Then
                            Dim oInvBinExt As New InvBinExt
                            oInvBinExt.intRowId = flxSales.Item(intRow, 82)
                            oInvBinExt.strPartNumber = flxSales.Item(intRow, 1)
                            oInvBinExt.strLocName = flxSales.Item(intRow, 3)
                            oInvBinExt.strBinCode = readerBin("strBinCode")
                            oInvBinExt.lngBinId = readerBin("lngBinId")

                            If BlnHavePickBin = True Then
                                oInvBinExt.decIssueQty = CDec(readerBin("decQty"))
                            Else
                                oInvBinExt.decIssueQty = CDec(readerBin("decQty"))
                            End If

                            ' Unlike the other builders, this one changes shared state: the
                            ' matched listInvBinExt entry loses the issued quantity, and the new
                            ' entry takes the reduced figure. For example, decAvail 10 with 3
                            ' picked leaves 7 in both. Running it twice for the same row deducts
                            ' twice.
                            Dim index = listInvBinExt.FindIndex(Function(p) p.intRowId = oInvBinExt.intRowId And p.strPartNumber = oInvBinExt.strPartNumber And p.strLocName = oInvBinExt.strLocName And p.strBinCode = oInvBinExt.strBinCode)
                            If index > -1 Then
                                listInvBinExt(index).decAvail = listInvBinExt(index).decAvail - oInvBinExt.decIssueQty
                                oInvBinExt.decAvail = listInvBinExt(index).decAvail
                            End If

                            listInvBinExtRowId.Add(oInvBinExt)

                            ' Codes and ids are collected in the same reader order, so the two
                            ' lists stay aligned position by position.
                            strBinCodeList = strBinCodeList & CStr(readerBin("strBinCode")) & ","
                            strBinIDList = strBinIDList & CStr(readerBin("lngBinId")) & ","
                        End If
                    Loop
                    ' Removes the trailing comma, so "A1,B2," becomes "A1,B2".
                    strBinCodeList = strBinCodeList.Trim(",")
                    strBinIDList = strBinIDList.Trim(",")
                    ' Column 86 receives the bin codes and column 84 the matching bin ids.
                    flxSales.Item(intRow, 86) = strBinCodeList
                    flxSales.Item(intRow, 84) = strBinIDList
                    ' A comma left after trimming means more than one bin, which column 5 shows as
                    ' "<Multiple>"; a single bin shows its own code. If the query returns no rows,
                    ' all three columns keep their previous values.
                    If strBinCodeList.Contains(",") Then
                        flxSales.Item(intRow, 5) = "<Multiple>"
                    Else
                        flxSales.Item(intRow, 5) = strBinCodeList.Trim(",")
                    End If
                End If
                readerBin.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Resets blnLoadingOrConverting so a failed pick lookup does not leave the form
            ' flagged as loading or converting.
            Me.blnLoadingOrConverting = False
        Finally
            Try
                ' The connection is closed on both success and failure, even when it was already
                ' open before the call.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Returns the total decStockQty already stored on invoice strDocNum for the line number held
    ''' in column 0 of grid row Row.
    ''' </summary>
    Public Function CheckOldInvoiceQty(strDocNum As String, Row As Integer) As Decimal
        CheckOldInvoiceQty = 0
        Dim blnIsOpen As Boolean = False
        Try
            ' A blank document number or an empty line number returns 0 without touching the
            ' database.
            If String.IsNullOrWhiteSpace(strDocNum) OrElse Len(CStr(flxSales.Item(Row, 0))) <= 0 Then Return 0
            ' blnIsOpen records whether the caller already had the connection open, so that only a
            ' connection opened here is closed afterwards.
            If cn.State = ConnectionState.Open Then
                blnIsOpen = True
            Else
                cn.Open()
            End If
            Dim sqlCmd As New SqlClient.SqlCommand("Select SUM(decStockQty) from tblInvoiceDocDT Where strInvDocID=@SQstrInvDocID and intLineNo = @SQintLineNo", cn)
            sqlCmd.Parameters.AddWithValue("@SQstrInvDocID", strDocNum)
            sqlCmd.Parameters.AddWithValue("@SQintLineNo", CStr(flxSales.Item(Row, 0)))
            ' When no lines match, SUM returns NULL and converting it to Decimal throws. The catch
            ' then leaves the 0 set at the start, so a missing line reads as 0.
            CheckOldInvoiceQty = sqlCmd.ExecuteScalar
        Catch ex As Exception
            Try
                If blnIsOpen = False Then
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                End If
            Catch
            End Try
        Finally
            Try
                ' A connection the caller opened stays open, and the caller can keep using it.
                If blnIsOpen = False Then
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function
End Class
End Namespace
