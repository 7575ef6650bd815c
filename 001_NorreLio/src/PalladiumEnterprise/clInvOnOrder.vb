' Recalculates on-order stock quantities inside the caller's SQL transaction, both per location in
' tblInvExt.decOnOrder and per part in tblInv.decSumOnOrder. The parts to recalculate come either
' from the first column of a supplied DataSet or from the lines of one purchase-order or transfer
' document. Open purchase-order lines and open transfer lines are summed for those parts. The
' matching on-order fields are then set to zero and the fresh totals written back. The private
' collection and detail classes hold the query results between each SELECT and its write-back
' loop.
Namespace NorreLio.PalladiumEnterprise
Friend Class clInvOnOrder

    ''' <summary>
    ''' Typed list over CollectionBase holding the rows read by one query; the indexer returns
    ''' InnerList items, so an index outside 0 to Count-1 throws.
    ''' </summary>
    Private Class clInvOnOrderHeader
        Inherits CollectionBase

        Public Sub Add(ByVal Entry As clInvOnOrderDet)

            Me.InnerList.Add(Entry)

        End Sub

        Default Public Readonly Property Entry(ByVal Index As Integer) As clInvOnOrderDet
            Get

                Entry = Me.InnerList.Item(Index)

            End Get
        End Property
    End Class

    ''' <summary>
    ''' One result row: per-location on-order total in the first pass; in the part-level pass
    ''' Location is never set and stays Nothing.
    ''' </summary>
    Private Class clInvOnOrderDet
        Public PartNumber As String
        Public Location As String
        Public OnOrderQty As Decimal
    End Class

    ''' <summary>
    ''' Every command is bound to TRANS, so the caller commits or rolls back all resets and updates
    ''' together; mSystemVariables.cn must be the connection TRANS was opened on. DocNumber is used
    ''' only when UseDataSet is False, and myDataSet only when it is True.
    ''' </summary>
    Friend Sub SyncOnorder(ByRef TRANS As SqlClient.SqlTransaction, ByVal UseDataSet As Boolean, Optional ByVal DocNumber As String = "", Optional ByVal myDataSet As System.Data.DataSet = Nothing, Optional ByVal IsFromIBT As Boolean = False)
        Dim cn As SqlClient.SqlConnection
        Dim cm As SqlClient.SqlCommand
        Dim sQL As String
        Dim UpdateInvExt As clInvOnOrderHeader = New clInvOnOrderHeader
        Dim A As clInvOnOrderDet
        Dim PartArray As List(Of String) = New List(Of String)
        Dim sQL2 As String
        Dim sQL4, sQL5 As String
        Dim cm2, cm4 As SqlClient.SqlCommand
        Dim cm5 As SqlClient.SqlCommand

        sQL = ""
        sQL2 = ""
        sQL4 = ""
        sQL = ""

        'Initialise Database
        cn = mSystemVariables.cn
        cm = New SqlClient.SqlCommand
        cm.Connection = cn
        cm.Transaction = TRANS
        cm2 = New SqlClient.SqlCommand
        cm2.Connection = cn
        cm2.Transaction = TRANS
        cm4 = New SqlClient.SqlCommand
        cm4.Connection = cn
        cm4.Transaction = TRANS
        cm5 = New SqlClient.SqlCommand
        cm5.Connection = cn
        cm5.Transaction = TRANS

        ' DataSet mode: each row read supplies a part number in column 0, and the final block also
        ' reads a location from column 1.
        If UseDataSet = True Then
            Dim dr2 As System.Data.DataTableReader
            dr2 = myDataSet.CreateDataReader()

            If dr2.HasRows Then
                Do While dr2.Read()
                    ' Part numbers are later joined with commas into one parameter, so a list of
                    ' A1 and B2 becomes "A1,B2".
                    PartArray.Add(CStr(dr2.Item(0)))
                Loop
            End If

            dr2.Close()

            'UPDATE ON ORDER DATA 

            'LOAD INVENTORY LINES
            sQL = "SELECT z.strPartNumber, z.strLocation, SUM(z.Expr1) FROM ("
            'PURCHASE ORDER
            sQL = sQL & "SELECT tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strLocation, SUM(tblOrderDocPDT.decStockQtyRemain) AS Expr1 FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID "
            ' fnSplitStringAsTable turns the comma-joined list back into rows, so the whole part
            ' list travels as a single parameter instead of one parameter per part.
            sQL = sQL & "WHERE (tblOrderDocPDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
            ' Only uncleared documents of type 1 count here, and only parts in tblInv with intType
            ' 1 and bitOtherCmp 0.
            sQL = sQL & "AND (tblOrderDocP.bitCleared = 0) AND (tblOrderDocP.intDocType = 1) AND (tblOrderDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 1 AND bitOtherCmp = 0)) GROUP BY tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strLocation "
            sQL = sQL & "UNION ALL "
            'INVENTORY TRANSFER
            sQL = sQL & "SELECT tblInvTrfOrdDocDT.strPartNumber, tblInvTrfOrdDoc.strToLocName AS strLocation, SUM(tblInvTrfOrdDocDT.decQtyRemaining) AS Expr1 FROM tblInvTrfOrdDocDT INNER JOIN tblInvTrfOrdDoc on tblInvTrfOrdDocDT.strInvTrfOrdDocID = tblInvTrfOrdDoc.strInvTrfOrdDocID "
            sQL = sQL & "WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
            ' The outer grouping adds both sources per part and location: 5 remaining on a
            ' purchase order at A plus 3 on a transfer into A gives one row of 8 for A.
            sQL = sQL & "AND (tblInvTrfOrdDoc.bitCleared = 0) GROUP BY tblInvTrfOrdDocDT.strPartNumber, tblInvTrfOrdDoc.strToLocName) Z GROUP BY Z.strPartNumber, Z.strLocation"
            cm.Parameters.AddWithValue("@SQCriteria", String.Join(",", PartArray.ToArray()))
        Else
            sQL = sQL & "SELECT z.strPartNumber, z.strLocation, SUM(z.Expr1) FROM ( "
            sQL = sQL & "SELECT tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strLocation, SUM(tblOrderDocPDT.decStockQtyRemain) AS Expr1 FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID WHERE (tblOrderDocPDT.strPartNumber IN ("
            ' IsFromIBT chooses whether DocNumber names a transfer document or a purchase-order
            ' document; either way only that document's part numbers are recalculated, but across
            ' all open documents.
            If IsFromIBT Then
                sQL = sQL & "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdPDocID"
            Else
                sQL = sQL & "SELECT strPartNumber FROM tblOrderDocPDT WHERE strOrdPDocID = @SQstrOrdPDocID"
            End If
            sQL = sQL & ")) AND (tblOrderDocP.bitCleared = 0) AND (tblOrderDocP.intDocType = 1) AND (tblOrderDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 1 AND bitOtherCmp = 0)) GROUP BY tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strLocation"
            sQL = sQL & " UNION ALL "
            sQL = sQL & "SELECT tblInvTrfOrdDocDT.strPartNumber, tblInvTrfOrdDoc.strToLocName AS strLocation, SUM(tblInvTrfOrdDocDT.decQtyRemaining) AS Expr1 FROM tblInvTrfOrdDocDT INNER JOIN tblInvTrfOrdDoc ON tblInvTrfOrdDocDT.strInvTrfOrdDocID = tblInvTrfOrdDoc.strInvTrfOrdDocID WHERE (tblInvTrfOrdDocDT.strPartNumber IN ("
            If IsFromIBT Then
                sQL = sQL & "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdPDocID"
            Else
                sQL = sQL & "SELECT strPartNumber FROM tblOrderDocPDT WHERE strOrdPDocID = @SQstrOrdPDocID"
            End If
            sQL = sQL & ")) AND (tblInvTrfOrdDoc.bitCleared = 0)	GROUP BY tblInvTrfOrdDocDT.strPartNumber, tblInvTrfOrdDoc.strToLocName) Z GROUP BY Z.strPartNumber, Z.strLocation"
            cm.Parameters.AddWithValue("@SQstrOrdPDocID", DocNumber)
        End If

        cm.CommandText = sQL

        ' Each result row becomes one entry; a part and location with no open quantity gives no
        ' row at all.
        Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
            Do While dr.Read = True
                A = New clInvOnOrderDet
                A.PartNumber = CStr(dr.Item(0))
                A.Location = CStr(dr.Item(1))
                A.OnOrderQty = CDec(dr.Item(2))
                UpdateInvExt.Add(A)
            Loop

            dr.Close()
        End Using

        'RESET ONORDER FIELD TO ZERO FOR ALL PARTS ON DO
        If UseDataSet Then
            ' Sets every location of the selected parts to zero first, so a location whose orders
            ' are all cleared ends at zero. In DataSet mode only parts that appear on some order
            ' or transfer line are reset here; the final block covers the rest.
            sQL2 = "UPDATE tblInvExt SET decOnOrder = 0 WHERE strPartNumber IN (SELECT strPartNumber FROM tblOrderDocPDT WHERE (tblOrderDocPDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
            sQL2 = sQL2 & "UNION ALL SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))))"
            cm2.Parameters.AddWithValue("@SQCriteria", String.Join(",", PartArray.ToArray()))
        Else
            sQL2 = "UPDATE tblInvExt SET decOnOrder = 0 WHERE strPartNumber IN ( "
            If IsFromIBT Then
                sQL2 = sQL2 & "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdPDocID"
            Else
                sQL2 = sQL2 & "SELECT strPartNumber FROM tblOrderDocPDT WHERE strOrdPDocID = @SQstrOrdPDocID"
            End If
            sQL2 = sQL2 & ")"
            cm2.Parameters.AddWithValue("@SQstrOrdPDocID", DocNumber)
        End If
        cm2.CommandText = sQL2
        ' This reset must run before the loop below; run afterwards it would wipe the totals just
        ' written.
        cm2.ExecuteNonQuery()

        'LOOP THROUGH PARTS AND UPDATE STOCK BY ZONE
        For Each A In UpdateInvExt
            ' A new command per row keeps each row's parameters separate; a row whose part and
            ' location have no tblInvExt record updates nothing.
            cm = New SqlClient.SqlCommand("UPDATE tblInvExt SET decOnOrder = @SQOnOrder WHERE strPartNumber = @SQPart AND strLocName = @SQLocation", cn, TRANS)
            cm.Parameters.AddWithValue("@SQOnOrder", A.OnOrderQty)
            cm.Parameters.AddWithValue("@SQPart", A.PartNumber)
            cm.Parameters.AddWithValue("@SQLocation", A.Location)
            cm.ExecuteNonQuery()
        Next

        '---------------------------------------------------------------------------------------------------------------

        UpdateInvExt = New clInvOnOrderHeader

        'UPDATE INVENTORY ON ORDER FIELD 
        'LOAD PARTS
        If UseDataSet Then
            ' Second pass: same two sources and filters as above, grouped by part only, giving the
            ' total across all locations, for example 8 at A plus 2 at B gives 10.
            sQL4 = "SELECT z.strPartNumber, SUM(z.Expr1) FROM ("
            'PURCHASE ORDER
            sQL4 = sQL4 & "SELECT tblOrderDocPDT.strPartNumber, SUM(tblOrderDocPDT.decStockQtyRemain) AS Expr1 FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID "
            sQL4 = sQL4 & "WHERE (tblOrderDocPDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
            sQL4 = sQL4 & "AND (tblOrderDocP.bitCleared = 0) AND (tblOrderDocP.intDocType = 1) AND (tblOrderDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 1 AND bitOtherCmp = 0)) GROUP BY tblOrderDocPDT.strPartNumber "
            sQL4 = sQL4 & "UNION ALL "
            'INVENTORY TRANSFER
            sQL4 = sQL4 & "SELECT tblInvTrfOrdDocDT.strPartNumber, SUM(tblInvTrfOrdDocDT.decQtyRemaining) AS Expr1 FROM tblInvTrfOrdDocDT INNER JOIN tblInvTrfOrdDoc ON tblInvTrfOrdDocDT.strInvTrfOrdDocID = tblInvTrfOrdDoc.strInvTrfOrdDocID "
            sQL4 = sQL4 & "WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
            sQL4 = sQL4 & "AND (tblInvTrfOrdDoc.bitCleared = 0) GROUP BY tblInvTrfOrdDocDT.strPartNumber) Z GROUP BY Z.strPartNumber"
            cm4.Parameters.AddWithValue("@SQCriteria", String.Join(",", PartArray.ToArray()))
        Else
            sQL4 = "SELECT Z.strPartNumber, SUM(Z.Expr1) FROM ("
            'PURCHASE ORDER
            sQL4 = sQL4 & "SELECT tblOrderDocPDT.strPartNumber, SUM(tblOrderDocPDT.decStockQtyRemain) AS Expr1 FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID WHERE (tblOrderDocPDT.strPartNumber IN ("
            If IsFromIBT Then
                sQL4 = sQL4 & "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdPDocID"
            Else
                sQL4 = sQL4 & "SELECT strPartNumber FROM tblOrderDocPDT WHERE strOrdPDocID = @SQstrOrdPDocID"
            End If
            sQL4 = sQL4 & ")) AND (tblOrderDocP.bitCleared = 0) AND (tblOrderDocP.intDocType = 1) AND (tblOrderDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 1 AND bitOtherCmp = 0)) GROUP BY tblOrderDocPDT.strPartNumber "
            sQL4 = sQL4 & "UNION ALL "
            'INVENTORY TRANSFER
            sQL4 = sQL4 & "SELECT tblInvTrfOrdDocDT.strPartNumber, sum(tblInvTrfOrdDocDT.decQtyRemaining) AS Expr1 from tblInvTrfOrdDocDT INNER JOIN tblInvTrfOrdDoc ON tblInvTrfOrdDocDT.strInvTrfOrdDocID = tblInvTrfOrdDoc.strInvTrfOrdDocID WHERE (tblInvTrfOrdDocDT.strPartNumber IN ("
            If IsFromIBT Then
                sQL4 = sQL4 & "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdPDocID"
            Else
                sQL4 = sQL4 & "SELECT strPartNumber FROM tblOrderDocPDT WHERE strOrdPDocID = @SQstrOrdPDocID"
            End If
            sQL4 = sQL4 & ")) AND (tblInvTrfOrdDoc.bitCleared = 0) GROUP BY tblInvTrfOrdDocDT.strPartNumber"
            sQL4 = sQL4 & ") Z GROUP BY Z.strPartNumber"
            cm4.Parameters.AddWithValue("@SQstrOrdPDocID", DocNumber)
        End If

        ' cm4 has only its own parameter, so it does not collide with the names already added to
        ' cm.
        cm4.CommandText = sQL4
        Using dr As SqlClient.SqlDataReader = cm4.ExecuteReader
            Do While dr.Read = True
                A = New clInvOnOrderDet
                A.PartNumber = CStr(dr.Item(0))
                A.OnOrderQty = CDec(dr.Item(1))
                UpdateInvExt.Add(A)
            Loop
            dr.Close()
        End Using

        'RESET ONORDER FOR EACH PURCHASE ORDER ITEM
        If UseDataSet Then
            ' Zeroes the part-level total and stamps dteLastUpdated before the fresh totals are
            ' written, for the same reason as the location-level reset.
            sQL5 = "UPDATE tblInv SET decSumOnOrder = 0, dteLastUpdated = GetDate() WHERE strPartNumber IN (SELECT strPartNumber FROM tblOrderDocPDT WHERE (tblOrderDocPDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
            sQL5 = sQL5 & "UNION ALL SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ',')))) "
            cm5.Parameters.AddWithValue("@SQCriteria", String.Join(",", PartArray.ToArray()))
        Else
            sQL5 = "UPDATE tblInv SET decSumOnOrder = 0, dteLastUpdated = GetDate() WHERE strPartNumber IN ( "
            If IsFromIBT Then
                sQL5 = sQL5 & "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdPDocID"
            Else
                sQL5 = sQL5 & "SELECT strPartNumber FROM tblOrderDocPDT WHERE strOrdPDocID = @SQstrOrdPDocID"
            End If
            sQL5 = sQL5 & ")"
            cm5.Parameters.AddWithValue("@SQstrOrdPDocID", DocNumber)
        End If
        cm5.CommandText = sQL5
        cm5.ExecuteNonQuery()
        'LOOP THROUGH PARTS AND UPDATE ON ORDER
        For Each A In UpdateInvExt
            ' UpdateInvExt now holds the part-level rows, so each part gets one update with its
            ' summed total.
            cm = New SqlClient.SqlCommand("UPDATE tblInv SET decSumOnOrder = @SQOnOrder, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
            cm.Parameters.AddWithValue("@SQOnOrder", A.OnOrderQty)
            cm.Parameters.AddWithValue("@SQPart", A.PartNumber)
            cm.ExecuteNonQuery()
        Next


        ' A part in the DataSet with no open quantity never shows up in the part-level results and
        ' may have been skipped by the resets above, so it is zeroed here explicitly.
        If UseDataSet = True Then

            'Now reset onorder to zero for all parts in the dataset that was not part of the update above
            Dim dr2 As System.Data.DataTableReader
            dr2 = myDataSet.CreateDataReader()

            If dr2.HasRows = True Then
                Dim bHasPart As Boolean

                Do While dr2.Read() = True
                    bHasPart = False
                    ' Linear scan of the part-level results; bHasPart stays False only when no
                    ' open quantity was found for this part.
                    For Each A In UpdateInvExt
                        If CStr(dr2.Item(0)) = A.PartNumber Then
                            bHasPart = True
                        End If
                    Next

                    If bHasPart = False Then
                        ' Only the location named in column 1 of this DataSet row is zeroed, not
                        ' every location of the part.
                        cm = New SqlClient.SqlCommand("UPDATE tblInvExt SET decOnOrder = @SQOnOrder WHERE strPartNumber = @SQPart AND strLocName = @SQLocation", cn, TRANS)
                        cm.Parameters.AddWithValue("@SQOnOrder", 0D)
                        cm.Parameters.AddWithValue("@SQPart", CStr(dr2.Item(0)))
                        cm.Parameters.AddWithValue("@SQLocation", CStr(dr2.Item(1)))
                        cm.ExecuteNonQuery()

                        ' The part-level total is zeroed too, keeping tblInv in line with the
                        ' location rows just cleared.
                        cm = New SqlClient.SqlCommand("UPDATE tblInv SET decSumOnOrder = @SQOnOrder, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                        cm.Parameters.AddWithValue("@SQOnOrder", 0D)
                        cm.Parameters.AddWithValue("@SQPart", CStr(dr2.Item(0)))
                        cm.ExecuteNonQuery()
                    End If
                Loop
            End If

            dr2.Close()
        End If

    End Sub

End Class
End Namespace
