' Reloads a closed manufacturing job into the form for viewing, either by journal id alone or by
' job document id plus journal id. Each loader opens the shared connection cn if needed and reads
' the closed-job lines joined with by-product, inventory and serial-type data. It fills the header
' controls from the first row and appends one flxBOM row per record. For each grid row flagged as
' tracked, it then loads the stored serial records into a fresh clSerialNumbers, attaches it as
' that row's UserData and sets the status column. Both loaders end by calling LockDownAfterRecord
' and closing cn, whether the load succeeded or not.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

#Region "Declare Variables"

#End Region

#Region "Load Closed Job"

    ''' <summary>
    ''' Appends rows to flxBOM without clearing it first, so a caller that reloads must empty the
    ''' grid beforehand or old rows stay and are revisited by the serial loop below.
    ''' </summary>
    Friend Sub LoadClosedJob(ByVal lngJourID As Long)

        Try

            scJobClose.Panel2Collapsed = True

            ' Opens the shared connection only when it is not already open, but the Finally block
            ' closes it in every case, even if a caller had it open before.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Zero only while reading the first record, which is the only one used to fill the
            ' header controls.
            Dim count As Integer = 0

            ' The two STUFF(... FOR XML PATH('')) subqueries build comma-separated lists of bin
            ' codes and bin ids linked to the job document through tblManJobCloseBin. STUFF
            ' removes the leading comma, and ISNULL turns "no bins" into an empty string. For
            ' example, bins A1 and B2 give "A1,B2". The bins are matched on document id only, so
            ' every line of the same job gets the same lists. The LEFT JOIN keeps items that have
            ' no serial type, and ISNULL then makes their method bit 0.
            Dim cmdGetJob As New SqlCommand("SELECT tblManJobClose.strJBDocID, tblManJobClose.dteJournalDate, " & _
                                            "tblManJobClose.intType, tblManJobClose.strPartNumber, tblInv.strDesc, " & _
                                            "tblManJobByProd.strLocation, tblInv.strStockUnit, tblManJobClose.decManQty, " & _
                                            "tblManJobClose.decManQtyClosed, tblManJobClose.decManUnitCost, " & _
                                            "tblManJobClose.decManAmount, tblManJobClose.lngJourID, tblManJobClose.decLRC, " & _
                                            "tblManJobClose.decActualCost, tblManJobClose.decStandardCost, " & _
                                            "tblManJobClose.bitManStandardCost, tblInv.bitInvSerialType, " & _
                                            "ISNULL(tblInvSerialTypes.bitMethod,0)," & _
                                            "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) " & _
                                            "FROM tblInvLocBin " & _
                                            "WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblManJobCloseBin " & _
                                            "WHERE tblManJobCloseBin.strInvDocID = tblManJobClose.strJBDocID) " & _
                                            "FOR XML PATH('')),1,1,''),'') AS strBinCode, " & _
                                            "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) " & _
                                            "FROM tblInvLocBin " & _
                                            "WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblManJobCloseBin " & _
                                            "WHERE tblManJobCloseBin.strInvDocID = tblManJobClose.strJBDocID) " & _
                                            "FOR XML PATH('')),1,1,''),'') AS lngBinId   " & _
                                            "FROM tblManJobClose INNER JOIN tblManJobByProd ON tblManJobClose.strJBDocID = " & _
                                            "tblManJobByProd.strJBDocID AND tblManJobClose.strPartNumber = " & _
                                            "tblManJobByProd.strPartNumber INNER JOIN tblInv ON tblManJobClose.strPartNumber = " & _
                                            "tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = " & _
                                            "tblInvSerialTypes.strInvSerialType " & _
                                            "WHERE lngJourID = @SQJournalID", cn)
            cmdGetJob.Parameters.AddWithValue("@SQJournalID", lngJourID)

            Using oDR As SqlDataReader = cmdGetJob.ExecuteReader
                While oDR.Read
                    ' Header fields come from the first record only; later records just add grid
                    ' rows.
                    If count = 0 Then
                        txtJobNumber.Text = oDR(0)
                        strTempGuid = oDR(0)
                        ' A DateTimePicker throws if Value is set below MinDate, so MinDate is
                        ' lowered first when the stored journal date is older.
                        If CDate(oDR(1)) < dtpDocDate.MinDate Then
                            dtpDocDate.MinDate = oDR(1)
                        End If
                        dtpDocDate.Value = oDR(1)
                        ' An intType of 2 selects partial close; any other value selects full
                        ' close.
                        If CInt(oDR(2)) = 2 Then
                            optPartClose.Checked = True
                        Else
                            optClose.Checked = True
                        End If
                        lngJournalID = oDR(11)
                    End If
                    ' Column layout: 1 part, 2 description, 3 location (with a copy in 20), 4
                    ' stock unit, 5 quantity, 6 quantity closed, 8 unit cost and 9 amount.
                    Dim r As Row = flxBOM.Rows.Add()
                    r.Item(1) = CStr(oDR(3))
                    r.Item(2) = CStr(oDR(4))
                    r.Item(3) = CStr(oDR(5))
                    r.Item(20) = CStr(oDR(5))
                    r.Item(4) = CStr(oDR(6))
                    r.Item(5) = CDec(oDR(7))
                    r.Item(6) = CDec(oDR(8))
                    r.Item(8) = CDec(oDR(9))
                    r.Item(9) = CDec(oDR(10))
                    ' `And` evaluates both bits. A row counts as tracked only when the item is
                    ' serialised and its serial type's method bit is set. Only then does column 10
                    ' show "Unassigned" and column 11 become True. Otherwise column 11 is False
                    ' and column 10 is left as added.
                    If CBool(oDR(16)) And CBool(oDR(17)) Then
                        r.Item(10) = "Unassigned"
                        r.Item(11) = CBool(oDR(16))
                    Else
                        r.Item(11) = False
                    End If
                    ' Columns 12 to 15 carry the LRC, actual cost, standard cost and standard-cost
                    ' flag.
                    r.Item(12) = CDec(oDR(12))
                    r.Item(13) = CDec(oDR(13))
                    r.Item(14) = CDec(oDR(14))
                    r.Item(15) = CBool(oDR(15))
                    ' Column 21 keeps the full bin-code list while column 7 displays it. For
                    ' example, "A1,B2" shows "<Multiple>", "A1" shows "A1", and an empty list
                    ' shows blank.
                    r.Item(21) = CStr(oDR(18))
                    If CStr(oDR(18)).Contains(",") Then
                        r.Item(7) = "<Multiple>"
                    Else
                        r.Item(7) = CStr(oDR(18))
                    End If
                    ' Column 18 holds the matching comma-separated bin id list.
                    r.Item(18) = CStr(oDR(19))
                    count += 1
                End While
                ' The reader must be closed before the serial queries below run on the same
                ' connection; the Using block also guarantees this.
                oDR.Close()
            End Using

            ' Starts at row 1 to skip the header row, and visits every row now in the grid,
            ' including any that were present before this call.
            For i = 1 To flxBOM.Rows.Count - 1

                If CBool(flxBOM.Item(i, 11)) Then

                    ' Selects all tblManJobByProdSerial columns plus two computed ones, all read
                    ' below by position, so the ordinals depend on that table's column order. The
                    ' correlated subquery returns the item's serial type name, or '' when none
                    ' matches; because of DISTINCT it must yield at most one value or the query
                    ' fails. The LEFT OUTER JOIN keeps serials with no bin, whose bin code becomes
                    ' ''.
                    Dim cmdGetItemSerials As New SqlCommand("SELECT tblManJobByProdSerial.*, " & _
                                            "ISNULL((SELECT DISTINCT TYP.strInvSerialType " & _
                                            "FROM tblManJobByProdSerial SRL " & _
                                            "INNER JOIN tblManJobByProd DTL " & _
                                            "ON SRL.strJBDocID = DTL.strJBDocID " & _
                                            "INNER JOIN tblInv INV " & _
                                            "ON DTL.strPartNumber = INV.strPartNumber " & _
                                            "INNER JOIN tblInvSerialTypes TYP " & _
                                            "ON INV.strInvSerialType = TYP.strInvSerialType " & _
                                            "WHERE SRL.strJBDocID = tblManJobByProdSerial.strJBDocID " & _
                                            "AND DTL.strPartNumber = tblManJobByProdSerial.strPartNumber),''), " & _
                                            "ISNULL(tblInvLocBin.strBinCode,'') AS strBinCode " & _
                                            "FROM tblManJobByProdSerial " & _
                                            "LEFT OUTER JOIN tblInvLocBin ON tblInvLocBin.lngId = tblManJobByProdSerial.lngBinId " & _
                                            "WHERE strJBDocID = @SQDocNumber AND strPartNumber = @SQPartNumber " & _
                                            "ORDER BY lngID", cn)
                    ' Uses the document id shown in txtJobNumber, which came from the first
                    ' record, for every row.
                    cmdGetItemSerials.Parameters.AddWithValue("@SQDocNumber", txtJobNumber.Text)
                    cmdGetItemSerials.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM.Item(i, 1)))

                    ' A new collection per row, so each row's UserData holds only its own serials.
                    oSerialNumbers = New clSerialNumbers

                    Using oDRSerials As SqlDataReader = cmdGetItemSerials.ExecuteReader
                        While oDRSerials.Read
                            Dim oSerial As New clSerialNumber
                            ' LineNumber ties the serial back to its flxBOM row index.
                            oSerial.LineNumber = i
                            oSerial.SerialNumber = oDRSerials.Item(2)
                            oSerial.Location = flxBOM.Item(i, 3)
                            oSerial.Quantity = oDRSerials.Item(3)
                            oSerial.Unit = oDRSerials.Item(4)
                            oSerial.ExpiryDateExists = oDRSerials.Item(6)
                            ' The expiry date is read only when its flag is set, so a missing date
                            ' is never converted.
                            If CBool(oDRSerials.Item(6)) Then
                                oSerial.ExpiryDate = oDRSerials.Item(7)
                            End If
                            ' Column 11 is the joined bin code and column 9 the stored bin id.
                            oSerial.Bin = oDRSerials.Item(11)
                            oSerial.BinID = oDRSerials.Item(9)
                            oSerial.SerialLotType = oDRSerials.Item(8)
                            oSerial.InvSerialType = oDRSerials.Item(10)
                            oSerialNumbers.Add(oSerial)
                        End While
                        oDRSerials.Close()
                    End Using

                    ' With any serial records, the row holds the collection and shows "Assigned";
                    ' with none, it stays "Unassigned" and its UserData is left unchanged.
                    If oSerialNumbers.Count > 0 Then
                        flxBOM.Rows.Item(i).UserData = oSerialNumbers
                        flxBOM.Item(i, 10) = "Assigned"
                    ElseIf CBool(flxBOM.Item(i, 11)) Then
                        flxBOM.Item(i, 10) = "Unassigned"
                    End If

                End If

            Next

            ' Leaves row 1, column 1 selected and scrolled into view. Column 2 is selected first,
            ' so the final call is a move from a different cell.
            flxBOM.Focus()
            flxBOM.Select(1, 2, True)
            flxBOM.Select(1, 1, True)

        Catch ex As Exception
            ' The error is shown to the user, and the Finally block still runs.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs after both success and failure, so the form is locked down even after a partial
            ' load.
            LockDownAfterRecord()
            Try
                ' A state of 0 is ConnectionState.Closed. Errors from closing are swallowed so
                ' they cannot replace an earlier exception.
                If cn.State <> 0 Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Same load as LoadClosedJob, but it selects closed-job records by both document id and
    ''' journal id, and its serial query has no bin join, so loaded serials get no bin data.
    ''' </summary>
    Private Sub LoadClosedJobFromDocId(ByVal strJBDocId As String, ByVal lngJourID As Long)

        Try

            scJobClose.Panel2Collapsed = True

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim count As Integer = 0

            ' Same select list and joins as in LoadClosedJob; only the WHERE clause differs,
            ' filtering on both strJBDocId and lngJourID.
            Dim cmdGetJob As New SqlCommand("SELECT tblManJobClose.strJBDocID, tblManJobClose.dteJournalDate, " & _
                                            "tblManJobClose.intType, tblManJobClose.strPartNumber, tblInv.strDesc, " & _
                                            "tblManJobByProd.strLocation, tblInv.strStockUnit, tblManJobClose.decManQty, " & _
                                            "tblManJobClose.decManQtyClosed, tblManJobClose.decManUnitCost, " & _
                                            "tblManJobClose.decManAmount, tblManJobClose.lngJourID, tblManJobClose.decLRC, " & _
                                            "tblManJobClose.decActualCost, tblManJobClose.decStandardCost, " & _
                                            "tblManJobClose.bitManStandardCost, tblInv.bitInvSerialType, " & _
                                            "ISNULL(tblInvSerialTypes.bitMethod,0)," & _
                                            "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) " & _
                                            "FROM tblInvLocBin " & _
                                            "WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblManJobCloseBin " & _
                                            "WHERE tblManJobCloseBin.strInvDocID = tblManJobClose.strJBDocID) " & _
                                            "FOR XML PATH('')),1,1,''),'') AS strBinCode, " & _
                                            "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) " & _
                                            "FROM tblInvLocBin " & _
                                            "WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblManJobCloseBin " & _
                                            "WHERE tblManJobCloseBin.strInvDocID = tblManJobClose.strJBDocID) " & _
                                            "FOR XML PATH('')),1,1,''),'') AS lngBinId   " & _
                                            "FROM tblManJobClose INNER JOIN tblManJobByProd ON tblManJobClose.strJBDocID = " & _
                                            "tblManJobByProd.strJBDocID AND tblManJobClose.strPartNumber = " & _
                                            "tblManJobByProd.strPartNumber INNER JOIN tblInv ON tblManJobClose.strPartNumber = " & _
                                            "tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = " & _
                                            "tblInvSerialTypes.strInvSerialType " & _
                                            "WHERE tblManJobClose.strJBDocId = @SQstrJBDocId AND tblManJobClose.lngJourID = @SQlngJourID", cn)
            cmdGetJob.Parameters.AddWithValue("@SQstrJBDocId", strJBDocId)
            cmdGetJob.Parameters.AddWithValue("@SQlngJourID", lngJourID)

            Using oDR As SqlDataReader = cmdGetJob.ExecuteReader
                While oDR.Read
                    ' Header fields are filled from the first record only, with the same date,
                    ' close-type and journal id handling as in LoadClosedJob.
                    If count = 0 Then
                        txtJobNumber.Text = oDR(0)
                        strTempGuid = oDR(0)
                        If CDate(oDR(1)) < dtpDocDate.MinDate Then
                            dtpDocDate.MinDate = oDR(1)
                        End If
                        dtpDocDate.Value = oDR(1)
                        If CInt(oDR(2)) = 2 Then
                            optPartClose.Checked = True
                        Else
                            optClose.Checked = True
                        End If
                        lngJournalID = oDR(11)
                    End If
                    ' Fills the same grid columns as LoadClosedJob, including the tracked flag in
                    ' column 11 and the bin lists in columns 7, 18 and 21.
                    Dim r As Row = flxBOM.Rows.Add()
                    r.Item(1) = CStr(oDR(3))
                    r.Item(2) = CStr(oDR(4))
                    r.Item(3) = CStr(oDR(5))
                    r.Item(20) = CStr(oDR(5))
                    r.Item(4) = CStr(oDR(6))
                    r.Item(5) = CDec(oDR(7))
                    r.Item(6) = CDec(oDR(8))
                    r.Item(8) = CDec(oDR(9))
                    r.Item(9) = CDec(oDR(10))
                    If CBool(oDR(16)) And CBool(oDR(17)) Then
                        r.Item(10) = "Unassigned"
                        r.Item(11) = CBool(oDR(16))
                    Else
                        r.Item(11) = False
                    End If
                    r.Item(12) = CDec(oDR(12))
                    r.Item(13) = CDec(oDR(13))
                    r.Item(14) = CDec(oDR(14))
                    r.Item(15) = CBool(oDR(15))
                    r.Item(21) = CStr(oDR(18))
                    If CStr(oDR(18)).Contains(",") Then
                        r.Item(7) = "<Multiple>"
                    Else
                        r.Item(7) = CStr(oDR(18))
                    End If
                    r.Item(18) = CStr(oDR(19))
                    count += 1
                End While
                ' Closed before the serial queries below reuse the connection.
                oDR.Close()
            End Using


            ' Walks every grid row from 1, including rows present before this call, and loads
            ' serials only where column 11 is True.
            For i = 1 To flxBOM.Rows.Count - 1

                If CBool(flxBOM.Item(i, 11)) Then

                    ' Unlike the query in LoadClosedJob, there is no tblInvLocBin join, so the
                    ' serial type subquery is the last column, read below as ordinal 10.
                    Dim cmdGetItemSerials As New SqlCommand("SELECT tblManJobByProdSerial.*, " & _
                                            "ISNULL((SELECT DISTINCT TYP.strInvSerialType " & _
                                            "FROM tblManJobByProdSerial SRL " & _
                                            "INNER JOIN tblManJobByProd DTL " & _
                                            "ON SRL.strJBDocID = DTL.strJBDocID " & _
                                            "INNER JOIN tblInv INV " & _
                                            "ON DTL.strPartNumber = INV.strPartNumber " & _
                                            "INNER JOIN tblInvSerialTypes TYP " & _
                                            "ON INV.strInvSerialType = TYP.strInvSerialType " & _
                                            "WHERE SRL.strJBDocID = tblManJobByProdSerial.strJBDocID " & _
                                            "AND DTL.strPartNumber = tblManJobByProdSerial.strPartNumber),'') " & _
                                            "FROM tblManJobByProdSerial " & _
                                            "WHERE strJBDocID = @SQDocNumber AND strPartNumber = @SQPartNumber " & _
                                            "ORDER BY lngID", cn)
                    ' All rows use the document id taken from the first record.
                    cmdGetItemSerials.Parameters.AddWithValue("@SQDocNumber", txtJobNumber.Text)
                    cmdGetItemSerials.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM.Item(i, 1)))

                    oSerialNumbers = New clSerialNumbers

                    Using oDRSerials As SqlDataReader = cmdGetItemSerials.ExecuteReader
                        While oDRSerials.Read
                            Dim oSerial As New clSerialNumber
                            oSerial.LineNumber = i
                            oSerial.SerialNumber = oDRSerials.Item(2)
                            oSerial.Location = flxBOM.Item(i, 3)
                            oSerial.Quantity = oDRSerials.Item(3)
                            oSerial.Unit = oDRSerials.Item(4)
                            oSerial.ExpiryDateExists = oDRSerials.Item(6)
                            If CBool(oDRSerials.Item(6)) Then
                                oSerial.ExpiryDate = oDRSerials.Item(7)
                            End If
                            ' Bin and BinID are never set here, so these serials keep whatever
                            ' defaults clSerialNumber gives them.
                            oSerial.SerialLotType = oDRSerials.Item(8)
                            oSerial.InvSerialType = oDRSerials.Item(10)
                            oSerialNumbers.Add(oSerial)
                        End While
                        oDRSerials.Close()
                    End Using

                    ' Sets "Assigned" when records exist; otherwise the row stays "Unassigned".
                    If oSerialNumbers.Count > 0 Then
                        flxBOM.Rows.Item(i).UserData = oSerialNumbers
                        flxBOM.Item(i, 10) = "Assigned"
                    ElseIf CBool(flxBOM.Item(i, 11)) Then
                        flxBOM.Item(i, 10) = "Unassigned"
                    End If
                End If
            Next

            ' Ends with row 1, column 1 selected, as in LoadClosedJob.
            flxBOM.Focus()
            flxBOM.Select(1, 2, True)
            flxBOM.Select(1, 1, True)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Locks the form and closes the shared connection whether or not the load failed.
            LockDownAfterRecord()
            Try
                If cn.State <> 0 Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

#End Region

End Class
End Namespace
