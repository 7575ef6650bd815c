' Recomputes allocated and available stock quantities for a set of parts, first per location in
' tblInvExt and then per part in tblInv, with every command enlisted in the caller's transaction.
' The set of parts comes from one of two places. In DataSet mode it is the first column of the
' DataSet's first table. Otherwise it is the detail lines of one document, picked by
' allocationSource and IsFromIBT. For each level the code reads outstanding quantities summed over
' four open-document sources into a temporary list, zeroes the allocation of the affected parts,
' writes the sums back one row at a time, and then recomputes available stock. The location level
' must finish before the summary level; in DataSet mode a last pass zeroes listed parts that have
' no outstanding quantity at all.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Holds no state of its own: the work is done by the single Friend method, using the shared
''' connection in mSystemVariables.cn and whatever transaction the caller passes in.
''' </summary>
Public Class clInvAllocated

    ''' <summary>
    ''' Typed list over CollectionBase holding the aggregated rows read back from the database. The
    ''' same variable is filled by the location query and then replaced by a new instance for the
    ''' summary query, so it never mixes rows from the two levels.
    ''' </summary>
    Private Class clInvOnOrderHeader
        Inherits CollectionBase

        ''' <summary>
        ''' Appends without checking for duplicates; each query groups by its key, so every returned
        ''' row is already distinct.
        ''' </summary>
        Public Sub Add(ByVal Entry As clInvOnOrderDet)
            InnerList.Add(Entry)
        End Sub

        ''' <summary>
        ''' Casts back from the untyped InnerList; an index outside the list throws from InnerList.
        ''' </summary>
        Default Public ReadOnly Property Entry(ByVal Index As Integer) As clInvOnOrderDet
            Get
                Return CType(InnerList.Item(Index), clInvOnOrderDet)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One aggregated row: a part, optionally a location, and its total outstanding quantity.
    ''' </summary>
    Private Class clInvOnOrderDet
        Public PartNumber As String
        ''' <summary>
        ''' Left as Nothing for rows from the summary query, which groups by part only.
        ''' </summary>
        Public Location As String
        ''' <summary>
        ''' Sum of the remaining quantities across all open source documents for this key, not just
        ''' the document passed in.
        ''' </summary>
        Public AllocatedQty As Decimal
    End Class

    ''' <summary>
    ''' Every command runs on mSystemVariables.cn with TRANS, so TRANS must belong to that
    ''' connection. When UseDataSet is True, myDataSet must not be Nothing, and its first table must
    ''' hold the part number in column 0 and the location in column 1. When UseDataSet is False,
    ''' DocNumber identifies the document whose lines supply the part list. Only AS_SO and AS_IBT
    ''' add a subquery to that list.
    ''' </summary>
    Friend Sub SyncAllocated(ByRef TRANS As SqlClient.SqlTransaction, ByVal UseDataSet As Boolean, allocationSource As mEnums.PL_AllocationSource, Optional DocNumber As String = "", Optional myDataSet As DataSet = Nothing, Optional ByVal IsFromIBT As Boolean = False)

        '============================================================================================
        ' This process should be called whenever an Order is deleted, and also whenever an Order is
        ' changed (because the original allocated amounts may exist).
        '============================================================================================

        Dim tmpCls As New clInvOnOrderHeader

        Dim SQLSelect As String = ""
        Dim SQLUpdate As String = ""
        Dim SQLUpdateAvail As String = ""

        Dim SQLSelectSum As String = ""
        Dim SQLUpdateSum As String = ""
        Dim SQLUpdateAvailSum As String = ""

        ' Part numbers read from the DataSet, later joined with commas into the @SQCriteria
        ' parameter. Duplicates are harmless because the list is only used inside IN clauses.
        Dim SQList As New List(Of String)

        ' One command per set-based step. CMD1 reads per-location totals, CMD2 zeroes decAlloc,
        ' and CMD4 recomputes decAvail. CMD3 reads per-part totals, CMD5 zeroes decSumAlloc, and
        ' CMD6 recomputes decSumAvail. Each command gets its own parameters, because a parameter
        ' name can be added only once per command.
        Dim CMD1 As New SqlClient.SqlCommand
        Dim CMD2 As New SqlClient.SqlCommand
        Dim CMD3 As New SqlClient.SqlCommand
        Dim CMD4 As New SqlClient.SqlCommand
        Dim CMD5 As New SqlClient.SqlCommand
        Dim CMD6 As New SqlClient.SqlCommand

        CMD1.Connection = mSystemVariables.cn
        CMD2.Connection = mSystemVariables.cn
        CMD3.Connection = mSystemVariables.cn
        CMD4.Connection = mSystemVariables.cn
        CMD5.Connection = mSystemVariables.cn
        CMD6.Connection = mSystemVariables.cn

        ' A SqlCommand on a connection with an open transaction must carry that transaction, or
        ' execution fails, so all six are enlisted up front.
        CMD1.Transaction = TRANS
        CMD2.Transaction = TRANS
        CMD3.Transaction = TRANS
        CMD4.Transaction = TRANS
        CMD5.Transaction = TRANS
        CMD6.Transaction = TRANS

        If UseDataSet = True Then ' intended for Orders Table

            ' A DataSet reader starts on the first table, and Read never moves to the next table,
            ' so only rows of the first table feed the part list.
            Dim DR As DataTableReader = myDataSet.CreateDataReader

            If DR.HasRows = True Then
                Do While DR.Read
                    SQList.Add(CStr(DR.Item(0)))
                Loop
            End If
            DR.Close()

            ' The outer query sums over Z because the same part and location can come back from
            ' several UNION ALL branches. For example, an open order line remaining 5 and a
            ' transfer line remaining 3 for part P at location L give Z rows (P,L,5) and (P,L,3),
            ' which collapse to (P,L,8).
            SQLSelect = "SELECT z.strPartNumber, z.strLocation, SUM(z.decQty) FROM ("

            SQLSelect += "SELECT tblOrderDocDT.strPartNumber, tblOrderDocDT.strLocation, " & _
                "SUM(tblOrderDocDT.decStockQtyRemain) AS decQty " & _
                "FROM tblOrderDoc INNER JOIN " & _
                "tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID "

            ' Order lines count only when the order is not cleared, its intDocType is 1 or 3, and
            ' the part is in tblInv with intType 1 and bitOtherCmp 0. The other three sources have
            ' no tblInv filter.
            SQLSelect += "WHERE (tblOrderDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "AND (tblOrderDoc.bitCleared = 0) AND (tblOrderDoc.intDocType in (1,3)) " & _
                "AND (tblOrderDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv " & _
                "WHERE intType = 1 AND bitOtherCmp = 0)) " & _
                "GROUP BY tblOrderDocDT.strPartNumber, tblOrderDocDT.strLocation "

            ' Requisition lines take their location from the header's strLocName rather than from
            ' the detail line.
            SQLSelect += "UNION ALL SELECT tblInvIntReqDocDT.strPartNumber, tblInvIntReqDoc.strLocName AS strLocation, " & _
                "SUM(tblInvIntReqDocDT.decQty) AS decQty " & _
                "FROM tblInvIntReqDocDT INNER JOIN tblInvIntReqDoc on tblInvIntReqDocDT.strInvIntReqDocID = tblInvIntReqDoc.strInvIntReqDocID "

            SQLSelect += "WHERE (tblInvIntReqDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "AND (tblInvIntReqDoc.bitCleared = 0) " & _
                "GROUP BY tblInvIntReqDocDT.strPartNumber, tblInvIntReqDoc.strLocName "

            SQLSelect += "UNION ALL SELECT tblInvTrfOrdDocDT.strPartNumber, tblInvTrfOrdDoc.strLocName AS strLocation, " & _
                "SUM(tblInvTrfOrdDocDT.decQtyRemaining) AS decQty " & _
                "FROM tblInvTrfOrdDocDT INNER JOIN tblInvTrfOrdDoc on tblInvTrfOrdDocDT.strInvTrfOrdDocID = tblInvTrfOrdDoc.strInvTrfOrdDocID "

            SQLSelect += "WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                " AND (tblInvTrfOrdDoc.bitCleared = 0) " & _
                "GROUP BY tblInvTrfOrdDocDT.strPartNumber, tblInvTrfOrdDoc.strLocName "

            ' Process documents count only when not cleared and JobStatusType is 2. Their columns
            ' are aliased to strLocation so the outer query can group all branches by the same
            ' names.
            SQLSelect += "UNION ALL SELECT tblWSProcessDocDT.PartNumber, tblWSProcessDocDT.Location AS strLocation, " & _
                "SUM(tblWSProcessDocDT.QtyRemaining) AS decQty " & _
                "FROM tblWSProcessDocDT INNER JOIN tblWSProcessDoc on tblWSProcessDocDT.ProcessDocID = tblWSProcessDoc.ProcessDocID "

            SQLSelect += "WHERE (tblWSProcessDocDT.PartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "AND (tblWSProcessDoc.Cleared = 0) AND (tblWSProcessDoc.JobStatusType = 2) " & _
                "GROUP BY tblWSProcessDocDT.PartNumber, tblWSProcessDocDT.Location) Z " & _
                "GROUP BY Z.strPartNumber, Z.strLocation"

            ' The comma-joined list is split again inside SQL by fnSplitStringAsTable with ',' as
            ' the separator, so the whole part set travels as one parameter.
            CMD1.Parameters.AddWithValue("@SQCriteria", String.Join(",", SQList.ToArray))
        Else

            ' Same four-branch union as the DataSet branch, but each branch limits parts to those
            ' on the document's lines. The sums still cover every open document for those parts,
            ' which is why changing or deleting one document can shift totals taken from others.
            SQLSelect = "SELECT z.strPartNumber, z.strLocation, SUM(z.decQty) FROM ("

            SQLSelect += "SELECT tblOrderDocDT.strPartNumber, tblOrderDocDT.strLocation, " & _
                    "SUM(tblOrderDocDT.decStockQtyRemain) AS decQty " & _
                    "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                    "WHERE (tblOrderDocDT.strPartNumber IN ("
            ' AS_SO takes parts from order lines. AS_IBT takes them from transfer order lines when
            ' IsFromIBT is True and from requisition lines otherwise. The same three-way choice is
            ' repeated in every statement below, so all of them must be kept in step.
            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLSelect += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLSelect += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLSelect += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If
            SQLSelect += ")) AND (tblOrderDoc.bitCleared = 0) AND (tblOrderDoc.intDocType in (1,3)) " & _
                "AND (tblOrderDocDT.strPartNumber IN " & _
                "(SELECT strPartNumber FROM tblInv WHERE intType = 1 AND bitOtherCmp = 0)) " & _
                "GROUP BY tblOrderDocDT.strPartNumber, tblOrderDocDT.strLocation "

            SQLSelect += "UNION ALL SELECT tblInvIntReqDocDT.strPartNumber, " & _
                "tblInvIntReqDoc.strLocName AS strLocation, sum(tblInvIntReqDocDT.decQty) AS decQty " & _
                "from tblInvIntReqDocDT INNER JOIN tblInvIntReqDoc on tblInvIntReqDocDT.strInvIntReqDocID = tblInvIntReqDoc.strInvIntReqDocID " & _
                "WHERE (tblInvIntReqDocDT.strPartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLSelect += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLSelect += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLSelect += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLSelect += ")) AND (tblInvIntReqDoc.bitCleared = 0) " & _
                    "GROUP BY tblInvIntReqDocDT.strPartNumber, tblInvIntReqDoc.strLocName "

            SQLSelect += "UNION ALL SELECT tblInvTrfOrdDocDT.strPartNumber, tblInvTrfOrdDoc.strLocName AS strLocation, " & _
                "SUM(tblInvTrfOrdDocDT.decQtyRemaining) AS decQty " & _
                "FROM tblInvTrfOrdDocDT INNER JOIN tblInvTrfOrdDoc ON tblInvTrfOrdDocDT.strInvTrfOrdDocID = tblInvTrfOrdDoc.strInvTrfOrdDocID " & _
                "WHERE (tblInvTrfOrdDocDT.strPartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLSelect += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLSelect += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLSelect += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLSelect += ")) AND (tblInvTrfOrdDoc.bitCleared = 0) " & _
                    "GROUP BY tblInvTrfOrdDocDT.strPartNumber, tblInvTrfOrdDoc.strLocName "

            SQLSelect += "UNION ALL SELECT tblWSProcessDocDT.PartNumber, tblWSProcessDocDT.Location AS strLocation, " & _
                "SUM(tblWSProcessDocDT.QtyRemaining) AS decQty FROM tblWSProcessDocDT INNER JOIN tblWSProcessDoc ON tblWSProcessDoc.ProcessDocID = tblWSProcessDocDT.ProcessDocID " & _
                "WHERE (tblWSProcessDocDT.PartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLSelect += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLSelect += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLSelect += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLSelect += ")) AND (tblWSProcessDoc.Cleared = 0) " & _
                "AND (tblWSProcessDoc.JobStatusType = 2) GROUP BY tblWSProcessDocDT.PartNumber, tblWSProcessDocDT.Location) Z " & _
                "GROUP BY Z.strPartNumber, Z.strLocation"

            ' Every branch refers to the same @SQstrOrdDocID, so a single parameter serves the
            ' whole statement.
            CMD1.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If

        ' This command obtains the detail of the order.
        CMD1.CommandText = SQLSelect

        ' Now retrieve the data from the detail to build a On-Order array.
        Using DR As SqlClient.SqlDataReader = CMD1.ExecuteReader

            ' Each row is one part/location total; the reader is closed before any update runs,
            ' because the connection cannot execute another command while a SqlDataReader is open
            ' on it.
            Do While DR.Read = True

                ' A row whose value fails conversion, such as a DBNull sum or location, is
                ' skipped, so that key is left at the zero written by the reset below.
                Try
                    Dim tmpDet As New clInvOnOrderDet
                    tmpDet.PartNumber = CStr(DR.Item(0))            ' strPartNumber field
                    tmpDet.Location = CStr(DR.Item(1))              ' strLocation field
                    tmpDet.AllocatedQty = CDec(DR.Item(2))          ' OnOrder Qty field
                    tmpCls.Add(tmpDet)

                Catch

                End Try

            Loop

            DR.Close()
        End Using

        ' Set all the On-Order amounts to zero.
        If UseDataSet = True Then
            ' Zeroing comes before the per-row writes so that locations which no longer have any
            ' outstanding quantity drop to zero instead of keeping a stale figure. Only parts that
            ' appear on at least one detail line in the four tables are reset; the final loop
            ' covers listed parts that are not.
            SQLUpdate = "UPDATE tblInvExt SET decAlloc = 0 " & _
                "WHERE strPartNumber IN (SELECT strPartNumber FROM tblOrderDocDT " & _
                "WHERE (tblOrderDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT strPartNumber FROM tblInvIntReqDocDT " & _
                "WHERE (tblInvIntReqDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT strPartNumber FROM tblInvTrfOrdDocDT " & _
                "WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT PartNumber FROM tblWSProcessDocDT " & _
                "WHERE (tblWSProcessDocDT.PartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))))"

            CMD2.Parameters.AddWithValue("@SQCriteria", String.Join(",", SQList.ToArray))
        Else
            ' Resets every location row of each part on the document, not only the locations the
            ' document uses.
            SQLUpdate = "UPDATE tblInvExt SET decAlloc = 0 " & _
                "WHERE strPartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLUpdate += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLUpdate += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLUpdate += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLUpdate += ")"

            CMD2.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)

        End If

        CMD2.CommandText = SQLUpdate

        ' Do the update.
        CMD2.ExecuteNonQuery()

        ' Writes each aggregated total over the zero just set. It updates existing tblInvExt rows
        ' only: a part/location with no row there gets no new row.
        For Each tmpDet As clInvOnOrderDet In tmpCls
            ' Now retrieve each of the file parts and get their on-order values and write them
            ' to the file.

            Dim CMDA As New SqlClient.SqlCommand("UPDATE tblInvExt SET decAlloc = @SQOnSO WHERE strPartNumber = @SQPart AND strLocName = @SQLocation", mSystemVariables.cn, TRANS)
            CMDA.Parameters.AddWithValue("@SQOnSO", tmpDet.AllocatedQty)             ' OnOrder Qty.
            CMDA.Parameters.AddWithValue("@SQPart", tmpDet.PartNumber)            ' strPartNumber field.
            CMDA.Parameters.AddWithValue("@SQLocation", tmpDet.Location)              ' strLocation field
            CMDA.ExecuteNonQuery()

        Next

        ' Now update the Available Column by subtracting the allocated column from the onhand.

        If UseDataSet = True Then
            ' Must run after the allocation writes, since it reads decAlloc. For example,
            ' decOnHand 20, decAlloc 8 and decManuf 2 give decAvail 10.
            SQLUpdateAvail = "UPDATE tblInvExt SET decAvail = (decOnHand - decAlloc) - decManuf " & _
                "WHERE strPartNumber IN (SELECT strPartNumber FROM tblOrderDocDT " & _
                "WHERE (tblOrderDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT strPartNumber FROM tblInvIntReqDocDT " & _
                "WHERE (tblInvIntReqDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT strPartNumber FROM tblInvTrfOrdDocDT " & _
                "WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT PartNumber FROM tblWSProcessDocDT " & _
                "WHERE (tblWSProcessDocDT.PartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))))"
            CMD4.Parameters.AddWithValue("@SQCriteria", String.Join(",", SQList.ToArray))
        Else
            ' Covers the same part set as the reset above, so every row that was zeroed also gets
            ' its available quantity recomputed.
            SQLUpdateAvail = "UPDATE tblInvExt SET decAvail = (decOnHand - decAlloc) - decManuf WHERE strPartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLUpdateAvail += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLUpdateAvail += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLUpdateAvail += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLUpdateAvail += ")"
            CMD4.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If


        CMD4.CommandText = SQLUpdateAvail
        CMD4.ExecuteNonQuery()

        ' Now option to update the Inventory Item for the sum of the allocated.
        tmpCls = New clInvOnOrderHeader

        ' This command obtains the detail of the order.

        If UseDataSet = True Then
            ' Same sources and filters as the location query, but grouped by part only, giving the
            ' company-wide total that is written to tblInv. The list was replaced just before, so
            ' the location rows are gone.
            SQLSelectSum = "SELECT z.strPartNumber, SUM(z.decQty) FROM ("

            SQLSelectSum += "SELECT tblOrderDocDT.strPartNumber, " & _
                "SUM(tblOrderDocDT.decStockQtyRemain) AS decQty " & _
                "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID "

            ' The split literal joins back to @SQCriteria; both halves must stay together when
            ' editing. The same applies at the transfer branch, where the separator literal is
            ' split across two strings.
            SQLSelectSum += "WHERE (tblOrderDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQC" & _
                "riteria, ','))) " & _
                "AND (tblOrderDoc.bitCleared = 0) AND (tblOrderDoc.intDocType in (1,3)) " & _
                "AND (tblOrderDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv " & _
                "WHERE intType = 1 AND bitOtherCmp = 0)) " & _
                "GROUP BY tblOrderDocDT.strPartNumber "

            SQLSelectSum += "UNION ALL SELECT tblInvIntReqDocDT.strPartNumber, " & _
                "SUM(tblInvIntReqDocDT.decQty) AS decQty " & _
                "FROM tblInvIntReqDocDT INNER JOIN tblInvIntReqDoc ON tblInvIntReqDocDT.strInvIntReqDocID = tblInvIntReqDoc.strInvIntReqDocID "

            SQLSelectSum += "WHERE (tblInvIntReqDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQC" & _
                "riteria, ','))) " & _
                "AND (tblInvIntReqDoc.bitCleared = 0) " & _
                "GROUP BY tblInvIntReqDocDT.strPartNumber "

            SQLSelectSum += "UNION ALL SELECT tblInvTrfOrdDocDT.strPartNumber, " & _
                "SUM(tblInvTrfOrdDocDT.decQtyRemaining) AS decQty " & _
                "FROM tblInvTrfOrdDocDT INNER JOIN tblInvTrfOrdDoc ON tblInvTrfOrdDocDT.strInvTrfOrdDocID = tblInvTrfOrdDoc.strInvTrfOrdDocID "

            SQLSelectSum += "WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, '," & _
                "'))) " & _
                "AND (tblInvTrfOrdDoc.bitCleared = 0) " & _
                "GROUP BY tblInvTrfOrdDocDT.strPartNumber "

            SQLSelectSum += "UNION ALL SELECT tblWSProcessDocDT.PartNumber, " & _
                "SUM(tblWSProcessDocDT.QtyRemaining) AS decQty " & _
                "FROM tblWSProcessDocDT INNER JOIN tblWSProcessDoc ON tblWSProcessDoc.ProcessDocID = tblWSProcessDocDT.ProcessDocID "

            SQLSelectSum += "WHERE (tblWSProcessDocDT.PartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "AND (tblWSProcessDoc.Cleared = 0) AND (tblWSProcessDoc.JobStatusType = 2) " & _
                "GROUP BY tblWSProcessDocDT.PartNumber) Z " & _
                "GROUP BY Z.strPartNumber"

            CMD3.Parameters.AddWithValue("@SQCriteria", String.Join(",", SQList.ToArray))
        Else
            ' Document mode mirrors the location query with the location column dropped from every
            ' branch and every grouping.
            SQLSelectSum = "SELECT Z.strPartNumber, SUM(Z.decQty) FROM ("

            SQLSelectSum += "SELECT tblOrderDocDT.strPartNumber, SUM(tblOrderDocDT.decStockQtyRemain) AS decQty FROM tblOrderDoc INNER JOIN " & _
                "tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE (tblOrderDocDT.strPartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLSelectSum += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLSelectSum += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLSelectSum += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLSelectSum += ")) AND (tblOrderDoc.bitCleared = 0) AND (tblOrderDoc.intDocType in (1,3)) " & _
                    "AND (tblOrderDocDT.strPartNumber IN " & _
                    "(SELECT strPartNumber FROM tblInv WHERE intType = 1 AND bitOtherCmp = 0)) " & _
                    "GROUP BY tblOrderDocDT.strPartNumber "

            SQLSelectSum += "UNION ALL SELECT tblInvIntReqDocDT.strPartNumber, sum(tblInvIntReqDocDT.decQty) AS decQty " & _
                    "from tblInvIntReqDocDT INNER JOIN tblInvIntReqDoc on tblInvIntReqDocDT.strInvIntReqDocID = tblInvIntReqDoc.strInvIntReqDocID " & _
                    "WHERE (tblInvIntReqDocDT.strPartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLSelectSum += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLSelectSum += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLSelectSum += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLSelectSum += ")) AND (tblInvIntReqDoc.bitCleared = 0) " & _
                    "GROUP BY tblInvIntReqDocDT.strPartNumber "

            SQLSelectSum += "UNION ALL SELECT tblInvTrfOrdDocDT.strPartNumber, sum(tblInvTrfOrdDocDT.decQtyRemaining) AS decQty " & _
                    "from tblInvTrfOrdDocDT INNER JOIN tblInvTrfOrdDoc ON tblInvTrfOrdDocDT.strInvTrfOrdDocID = tblInvTrfOrdDoc.strInvTrfOrdDocID " & _
                    "WHERE (tblInvTrfOrdDocDT.strPartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLSelectSum += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLSelectSum += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLSelectSum += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLSelectSum += ")) AND (tblInvTrfOrdDoc.bitCleared = 0) " & _
                    "GROUP BY tblInvTrfOrdDocDT.strPartNumber "

            SQLSelectSum += "UNION ALL SELECT tblWSProcessDocDT.PartNumber, sum(tblWSProcessDocDT.QtyRemaining) AS decQty " & _
                    "from tblWSProcessDocDT INNER JOIN tblWSProcessDoc ON tblWSProcessDoc.ProcessDocID = tblWSProcessDocDT.ProcessDocID " & _
                    "WHERE (tblWSProcessDocDT.PartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLSelectSum += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLSelectSum += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLSelectSum += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLSelectSum += ")) AND (tblWSProcessDoc.Cleared = 0) AND (tblWSProcessDoc.JobStatusType = 2) " & _
                    "GROUP BY tblWSProcessDocDT.PartNumber"

            ' Closes the derived table Z and sums the per-branch totals for each part, as in the
            ' location query.
            SQLSelectSum += ") Z GROUP BY Z.strPartNumber"

        End If

        CMD3.CommandText = SQLSelectSum
        ' This is added in both modes, unlike the other commands. The DataSet-mode text never
        ' refers to it, and the document-mode text depends on this line to supply it.
        CMD3.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)

        ' Now retrieve the data from the detail to build a On-Order array.
        Using DR2 As SqlClient.SqlDataReader = CMD3.ExecuteReader

            ' Rows here carry only a part and a quantity; a row that fails conversion is skipped
            ' and that part keeps the zero from the summary reset.
            Do While DR2.Read = True

                Try

                    Dim tmpDet As New clInvOnOrderDet
                    tmpDet.PartNumber = CStr(DR2.Item(0))           ' strPartNumber field.
                    ' Column 1 is the summed quantity, because this query returns no location
                    ' column.
                    tmpDet.AllocatedQty = CDec(DR2.Item(1))         ' OnOrder Qty field
                    tmpCls.Add(tmpDet)

                Catch

                End Try

            Loop

            DR2.Close()
        End Using

        ' Set all the On-Order amounts to zero.
        If UseDataSet = True Then
            ' dteLastUpdated takes the database server's clock through GetDate(), not the
            ' client's.
            SQLUpdateSum = "UPDATE tblInv SET decSumAlloc = 0, dteLastUpdated = GetDate() " & _
                "WHERE strPartNumber IN (SELECT strPartNumber FROM tblOrderDocDT " & _
                "WHERE (tblOrderDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT strPartNumber FROM tblInvIntReqDocDT " & _
                "WHERE (tblInvIntReqDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT strPartNumber FROM tblInvTrfOrdDocDT " & _
                "WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT PartNumber FROM tblWSProcessDocDT " & _
                "WHERE (tblWSProcessDocDT.PartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))))"
            CMD5.Parameters.AddWithValue("@SQCriteria", String.Join(",", SQList.ToArray))
        Else
            SQLUpdateSum = "UPDATE tblInv SET decSumAlloc = 0, dteLastUpdated = GetDate() " & _
                "WHERE strPartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLUpdateSum += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLUpdateSum += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLUpdateSum += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLUpdateSum += ")"

            CMD5.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If

        CMD5.CommandText = SQLUpdateSum
        CMD5.ExecuteNonQuery()

        ' Writes each part's total into tblInv; as at the location level, only existing rows are
        ' updated.
        For Each TMPDET As clInvOnOrderDet In tmpCls
            ' Now retrieve each of the file parts and get their on-order values and write them
            ' to the file.

            Dim CMDA As New SqlClient.SqlCommand("UPDATE tblInv SET decSumAlloc = @SQOnSO, dteLastUpdated = GetDate() " & _
                "WHERE strPartNumber = @SQPart", mSystemVariables.cn, TRANS)
            ' This total is the sum over all locations, so it should equal the sum of the decAlloc
            ' values just written for the part, as long as no row was skipped.
            CMDA.Parameters.AddWithValue("@SQOnSO", TMPDET.AllocatedQty)    ' OnOrder Qty.
            CMDA.Parameters.AddWithValue("@SQPart", TMPDET.PartNumber)      ' strPartNumber field.
            CMDA.ExecuteNonQuery()

        Next


        ' Now update the Available Column by subtracting the allocated column from the onhand.
        If UseDataSet = True Then
            ' Same formula as the location level applied to the summary columns. For example,
            ' decSumOnHand 50, decSumAlloc 12 and decSumManuf 3 give decSumAvail 35.
            SQLUpdateAvailSum = "UPDATE tblInv SET decSumAvail = (decSumOnHand - decSumAlloc) - decSumManuf, " & _
                "dteLastUpdated = GetDate() " & _
                "WHERE strPartNumber IN (SELECT strPartNumber FROM tblOrderDocDT " & _
                "WHERE (tblOrderDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT strPartNumber FROM tblInvIntReqDocDT " & _
                "WHERE (tblInvIntReqDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT strPartNumber FROM tblInvTrfOrdDocDT " & _
                "WHERE (tblInvTrfOrdDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " & _
                "UNION ALL SELECT PartNumber FROM tblWSProcessDocDT " & _
                "WHERE (tblWSProcessDocDT.PartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))))"
            CMD6.Parameters.AddWithValue("@SQCriteria", String.Join(",", SQList.ToArray))
        Else
            SQLUpdateAvailSum = "UPDATE tblInv SET decSumAvail = (decSumOnHand - decSumAlloc) - decSumManuf, " & _
                "dteLastUpdated = GetDate() " & _
                "WHERE strPartNumber IN ("

            If allocationSource = mEnums.PL_AllocationSource.AS_SO Then
                SQLUpdateAvailSum += "SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID"
            ElseIf allocationSource = mEnums.PL_AllocationSource.AS_IBT Then
                If IsFromIBT Then
                    SQLUpdateAvailSum += "SELECT strPartNumber FROM tblInvTrfOrdDocDT WHERE strInvTrfOrdDocID = @SQstrOrdDocID"
                Else
                    SQLUpdateAvailSum += "SELECT strPartNumber FROM tblInvIntReqDocDT WHERE strInvIntReqDocID = @SQstrOrdDocID"
                End If
            End If

            SQLUpdateAvailSum += ")"
            CMD6.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If

        CMD6.CommandText = SQLUpdateAvailSum
        CMD6.ExecuteNonQuery()

        ' Update all of the non zero parts that fall off of this list to be zero.
        If UseDataSet = True Then

            ' A fresh reader over the same DataSet table, because the first one was closed after
            ' building the part list.
            Dim DR3 As DataTableReader = myDataSet.CreateDataReader

            If DR3.HasRows = True Then
                Do While DR3.Read
                    ' Linear search of the summary list, so the cost grows with rows times parts.
                    ' A part with any outstanding quantity at any location counts as found and is
                    ' skipped here.
                    Dim FoundIt As Boolean = False
                    For Each TMPDET As clInvOnOrderDet In tmpCls
                        If CStr(DR3.Item(0)) = TMPDET.PartNumber Then FoundIt = True
                    Next
                    ' A part missing from the summary had no open quantity from any source. Both
                    ' its levels are forced to zero allocation, so available becomes on hand minus
                    ' manufacturing.
                    If FoundIt = False Then
                        ' it was not found, so zero it out.
                        Dim CMDB As New SqlClient.SqlCommand("UPDATE tblInvExt SET decAlloc = @SQOnSO, " & _
                            "decAvail = decOnHand - decManuf " & _
                            "WHERE strPartNumber = @SQPart AND strLocName = @SQLocation", _
                            mSystemVariables.cn, TRANS)
                        CMDB.Parameters.AddWithValue("@SQOnSO", 0D)
                        CMDB.Parameters.AddWithValue("@SQPart", CStr(DR3.Item(0)))  ' strPartNumber field
                        ' Uses column 1 of the DataSet row as the location, so only that one
                        ' location row of the part is corrected here.
                        CMDB.Parameters.AddWithValue("@SQLocation", CStr(DR3.Item(1)))  ' strLocation field
                        CMDB.ExecuteNonQuery()

                        ' Runs once per DataSet row, so a part listed at several locations has its
                        ' summary row zeroed repeatedly. This is harmless because every run writes
                        ' the same values.
                        Dim CMDC As New SqlClient.SqlCommand("UPDATE tblInv SET decSumAlloc = @SQOnSO, " & _
                            "decSumAvail = decSumOnHand - decSumManuf, dteLastUpdated = GetDate() " & _
                            "WHERE strPartNumber = @SQPart", mSystemVariables.cn, TRANS)
                        CMDC.Parameters.AddWithValue("@SQOnSO", 0D)
                        CMDC.Parameters.AddWithValue("@SQPart", CStr(DR3.Item(0)))  ' strPartNumber field
                        CMDC.ExecuteNonQuery()

                    End If
                Loop
            End If

            DR3.Close()

        End If

    End Sub
End Class
End Namespace
