' Recomputes how much of each part is tied up in manufacturing, both per location in
' tblInvExt.decManuf and as a part total in tblInv.decSumManuf, and then refreshes the matching
' available figures. The set of parts comes either from the first column of a supplied DataSet or
' from the lines of one document, chosen by allocationSource and DocNumber. Every statement runs
' on the shared connection cn inside TRANS, in a fixed order: aggregate per part and location,
' zero the scoped rows, write the aggregates, and recompute decAvail. The same sequence then runs
' for part totals in tblInv. In DataSet mode a last pass zeroes DataSet parts that produced no
' total. The nested clInvManHeader list carries query rows from each read to the updates that
' follow it.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Its single method uses the two private nested types below, which are never exposed outside the
''' class.
''' </summary>
Public Class clInvManufactured

    ''' <summary>
    ''' Typed list over CollectionBase that holds clInvManDet rows. For Each walks InnerList in
    ''' insertion order, which is the order the reader returned the rows.
    ''' </summary>
    Private Class clInvManHeader
        Inherits CollectionBase

        Public Sub Add(ByVal Entry As clInvManDet)
            Me.InnerList.Add(Entry)
        End Sub
        ''' <summary>
        ''' Casts the stored object back to clInvManDet; an index outside 0 to Count - 1 throws from
        ''' InnerList.
        ''' </summary>
        Default Public ReadOnly Property Entry(ByVal Index As Integer) As clInvManDet
            Get
                Return CType(Me.InnerList(Index), clInvManDet)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' One aggregated result row. In the first pass it holds a part, a location and the summed
    ''' quantity; in the second pass it holds a part total, and Location stays Nothing.
    ''' </summary>
    Private Class clInvManDet
        ''' <summary>
        ''' Key for the tblInvExt and tblInv updates, and the value compared against DataSet column
        ''' 0 in the final pass.
        ''' </summary>
        Public PartNumber As String
        Public Location As String
        ''' <summary>
        ''' Can be negative, because the WIP branch of the queries contributes negative amounts for
        ''' posted component lines.
        ''' </summary>
        Public ManufacturedQty As Decimal
    End Class

    ''' <summary>
    ''' When UseDataSet is True, myDataSet must be supplied and DocNumber is not read. When it is
    ''' False, DocNumber identifies a production schedule, job or WIP document according to
    ''' allocationSource. allocationSource must be one of those three values, or nothing is placed
    ''' inside the IN ( ) lists and the statements fail. The caller owns TRANS and decides whether
    ''' to commit or roll back; this method only issues statements inside it.
    ''' </summary>
    Friend Sub SyncManufactured(ByRef TRANS As SqlClient.SqlTransaction, ByVal UseDataSet As Boolean, ByVal allocationSource As mEnums.PL_AllocationSource, Optional ByVal DocNumber As String = "", Optional ByVal myDataSet As DataSet = Nothing)

        ' Filled twice: first with part and location rows for tblInvExt, later replaced by part
        ' totals for tblInv.
        Dim clHead As New clInvManHeader
        Dim strGetQry As String = ""
        ' Part numbers read from the DataSet, later joined with commas into the @SQCriteria value
        ' of each DataSet-mode statement.
        Dim SubstitutePartList As New List(Of String)
        Dim strInit As String = ""
        Dim strGetQrySum As String = ""
        Dim strUpdate As String = ""
        Dim strUpdateSum As String = ""
        Dim strUpdateAvail As String = ""
        Dim strUpdateSumAvail As String = ""

            Dim Cmd1 As New SqlClient.SqlCommand
            Dim Cmd2 As New SqlClient.SqlCommand
            Dim Cmd3 As New SqlClient.SqlCommand

            Dim Cmd4 As New SqlClient.SqlCommand
            Dim Cmd5 As New SqlClient.SqlCommand
            Dim Cmd6 As New SqlClient.SqlCommand

            ' cn must be the connection that TRANS belongs to, since SqlClient rejects a command
            ' whose transaction comes from another connection.
            Cmd1.Connection = cn
            Cmd2.Connection = cn
            Cmd3.Connection = cn
            Cmd4.Connection = cn
            Cmd5.Connection = cn
            Cmd6.Connection = cn

            ' Enlisting every command in TRANS makes the zeroing and rewriting steps commit or
            ' roll back as one unit.
            Cmd1.Transaction = TRANS
            Cmd2.Transaction = TRANS
            Cmd3.Transaction = TRANS
            Cmd4.Transaction = TRANS
            Cmd5.Transaction = TRANS
            Cmd6.Transaction = TRANS

            If UseDataSet = True Then
                Dim dr As DataTableReader
                ' A DataTableReader over a DataSet stops at the end of the first table unless
                ' NextResult is called, so only the first table's rows supply part numbers.
                dr = myDataSet.CreateDataReader
                If dr.HasRows Then
                    While dr.Read
                        ' Column 0 is taken as the part number; duplicates are kept and only
                        ' repeat the value inside the joined list.
                        SubstitutePartList.Add(dr.Item(0))
                    End While
                End If
                dr.Close()

            ' Three sources are stacked with UNION ALL and re-summed per part and location in the
            ' outer query Z. UNION ALL matters here: if a job and a schedule each gave part P at
            ' location A a quantity of 5, UNION would collapse the two identical rows and the
            ' total would be 5 instead of 10.
            strGetQry = "SELECT Z.strPartNumber, Z.strLocation, SUM(Z.decQty) FROM ("
            strGetQry += "SELECT tblManJobCompInv.strPartNumber, tblManJobCompInv.strLocation, SUM(tblManJobCompInv.decManQty) AS decQty FROM tblManJob INNER JOIN " _
                              & "tblManJobCompInv ON tblManJob.strJBDocID = tblManJobCompInv.strJBDocID "
            ' Job component quantities count only for jobs whose intType equals one of the three
            ' close-type values bound on Cmd1 further down.
            strGetQry += "WHERE (tblManJobCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " _
                         & "AND (tblManJob.intType = @SQintTypePartClosed OR tblManJob.intType = @SQintTypeWIP OR tblManJob.intType = @SQintTypeOpen) GROUP BY tblManJobCompInv.strPartNumber, tblManJobCompInv.strLocation "
            strGetQry += "UNION ALL "
            ' Each WIP line yields a signed amount. For eWip lines, when posted exceeds BOM the
            ' amount is (BOM - posted) + return, floored at 0; otherwise it is the return
            ' quantity. For example, BOM 10, posted 12, return 5 gives 3, while return 1 gives 0.
            ' For other lines the amount is 0 once posted exceeds BOM; otherwise it is minus the
            ' post quantity, capped at the BOM remainder. For example, BOM 10, posted 8, post 5
            ' gives -(5 - 3) = -2.
            strGetQry += "SELECT	tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strLocation, " & _
                   "SUM(CASE WHEN tblManWIPCompInv.intType = @SQintTypeWIPReturn THEN " & _
                         "CASE WHEN tblManWIPCompInv.decPostedQty > tblManWIPCompInv.decBOMQty THEN " & _
                              "CASE WHEN ((tblManWIPCompInv.decBOMQty - tblManWIPCompInv.decPostedQty) + tblManWIPCompInv.decReturnQty) <= 0 THEN 0 " & _
                                   "ELSE ((tblManWIPCompInv.decBOMQty - tblManWIPCompInv.decPostedQty) + tblManWIPCompInv.decReturnQty) END " & _
                              "ELSE tblManWIPCompInv.decReturnQty END " & _
                         "ELSE CASE WHEN tblManWIPCompInv.decPostedQty > tblManWIPCompInv.decBOMQty THEN 0 " & _
                               "ELSE CASE WHEN (tblManWIPCompInv.decPostedQty + tblManWIPCompInv.decPostQty) > tblManWIPCompInv.decBOMQty THEN " & _
                                         "(tblManWIPCompInv.decPostQty - ((tblManWIPCompInv.decPostedQty + tblManWIPCompInv.decPostQty) - tblManWIPCompInv.decBOMQty)) * -1 " & _
                                         "ELSE tblManWIPCompInv.decPostQty * -1 END " & _
                               "END " & _
                         "END) AS decQty " & _
               "FROM tblManWIPCompInv " & _
                   "INNER JOIN tblManWIP ON tblManWIPCompInv.strWIPDocID = tblManWIP.strWIPDocID "
            ' WIP lines count only when their WIP header's intType matches one of the same three
            ' values.
            strGetQry += "WHERE (tblManWIPCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " _
          & "AND (tblManWIP.intType = @SQintTypePartClosed OR tblManWIP.intType = @SQintTypeWIP OR tblManWIP.intType = @SQintTypeOpen) GROUP BY tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strLocation "
                strGetQry += "UNION ALL "

                ' Production schedule lines add their required quantity while the schedule is
                ' neither cleared nor completed; the location column comes from strLocName.
                strGetQry += "SELECT tblProductionScheduleDT.strPartNumber, tblProductionScheduleDT.strLocName AS strLocation, SUM(tblProductionScheduleDT.decReqQty) AS decQty FROM tblProductionScheduleDT INNER JOIN tblProductionSchedule ON " & _
                        "tblProductionScheduleDT.strProdNumber = tblProductionSchedule.strProdnumber "
                strGetQry += "WHERE (tblProductionScheduleDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " _
               & "AND (tblProductionSchedule.bitCleared = 0) AND (tblProductionSchedule.blnCompleted = 0) GROUP BY tblProductionScheduleDT.strPartNumber, tblProductionScheduleDT.strLocName) Z GROUP BY Z.strPartNumber, Z.strLocation"
                ' The whole part list travels as one comma-joined parameter value rather than as
                ' one parameter per part.
                Cmd1.Parameters.AddWithValue("@SQCriteria", String.Join(",", SubstitutePartList.ToArray))

            Else

                ' Document mode builds the same three-source query, restricted to the parts listed
                ' on one document. The sources appear in a different order than in the DataSet
                ' branch, which does not change the outer sums.
                strGetQry = "SELECT Z.strPartNumber, Z.strLocation, SUM(Z.decQty) FROM ("
                strGetQry += "SELECT tblProductionScheduleDT.strPartNumber, tblProductionScheduleDT.strLocName AS strLocation, SUM(tblProductionScheduleDT.decReqQty) AS decQty FROM tblProductionScheduleDT INNER JOIN tblProductionSchedule ON " & _
                        "tblProductionScheduleDT.strProdNumber = tblProductionSchedule.strProdnumber WHERE (tblProductionScheduleDT.strPartNumber IN ("

                ' The same three-way choice of subquery is repeated for every IN list in document
                ' mode and always reads @SQstrDocID. These blocks must stay in step, or one step
                ' would touch a different set of parts than another.
                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strGetQry += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strGetQry += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strGetQry += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"

                End If

                strGetQry += ")) AND (tblProductionSchedule.bitCleared = 0) AND (tblProductionSchedule.blnCompleted = 0) GROUP BY tblProductionScheduleDT.strPartNumber, tblProductionScheduleDT.strLocName "
                strGetQry += "UNION ALL "
                strGetQry += "SELECT tblManJobCompInv.strPartNumber, tblManJobCompInv.strLocation, SUM(tblManJobCompInv.decManQty) AS decQty FROM tblManJobCompInv INNER JOIN " _
                                  & "tblManJob ON tblManJobCompInv.strJBDocID = tblManJob.strJBDocID WHERE (tblManJobCompInv.strPartNumber IN ("
                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strGetQry += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"
                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strGetQry += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"
                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strGetQry += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"
                End If

                strGetQry += ")) AND (tblManJob.intType = @SQintTypePartClosed OR tblManJob.intType = @SQintTypeWIP OR tblManJob.intType = @SQintTypeOpen) GROUP BY tblManJobCompInv.strPartNumber, tblManJobCompInv.strLocation "
                strGetQry += "UNION ALL "
                strGetQry += "SELECT	tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strLocation, " & _
                             "SUM(CASE WHEN tblManWIPCompInv.intType = @SQintTypeWIPReturn THEN " & _
                                   "CASE WHEN tblManWIPCompInv.decPostedQty > tblManWIPCompInv.decBOMQty THEN " & _
                                        "CASE WHEN ((tblManWIPCompInv.decBOMQty - tblManWIPCompInv.decPostedQty) + tblManWIPCompInv.decReturnQty) <= 0 THEN 0 " & _
                                             "ELSE ((tblManWIPCompInv.decBOMQty - tblManWIPCompInv.decPostedQty) + tblManWIPCompInv.decReturnQty) END " & _
                                        "ELSE tblManWIPCompInv.decReturnQty END " & _
                                   "ELSE CASE WHEN tblManWIPCompInv.decPostedQty > tblManWIPCompInv.decBOMQty THEN 0 " & _
                                         "ELSE CASE WHEN (tblManWIPCompInv.decPostedQty + tblManWIPCompInv.decPostQty) > tblManWIPCompInv.decBOMQty THEN " & _
                                                   "(tblManWIPCompInv.decPostQty - ((tblManWIPCompInv.decPostedQty + tblManWIPCompInv.decPostQty) - tblManWIPCompInv.decBOMQty)) * -1 " & _
                                                   "ELSE tblManWIPCompInv.decPostQty * -1 END " & _
                                         "END " & _
                                   "END) AS decQty " & _
                         "FROM tblManWIPCompInv " & _
                             "INNER JOIN tblManWIP ON tblManWIPCompInv.strWIPDocID = tblManWIP.strWIPDocID WHERE (tblManWIPCompInv.strPartNumber IN ("

                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strGetQry += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"
                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strGetQry += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"
                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strGetQry += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"
                End If

                strGetQry += ")) AND (tblManWIP.intType = @SQintTypePartClosed OR tblManWIP.intType = @SQintTypeWIP OR tblManWIP.intType = @SQintTypeOpen) GROUP BY tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strLocation "
                strGetQry += ") Z GROUP BY Z.strPartNumber, Z.strLocation"

                ' Only document mode binds @SQstrDocID on Cmd1.
                Cmd1.Parameters.AddWithValue("@SQstrDocID", DocNumber)

            End If

            Cmd1.CommandText = strGetQry
            ' Bound in both modes. Parameter names and values do not line up one to one:
            ' @SQintTypeWIP carries eComplete, and @SQintTypeWIPReturn carries
            ' PL_ManufactureWIP.eWip, which the CASE compares with tblManWIPCompInv.intType.
            Cmd1.Parameters.AddWithValue("@SQintTypePartClosed", mEntEnums.PL_JobCloseType.ePartClosed)
            Cmd1.Parameters.AddWithValue("@SQintTypeWIP", mEntEnums.PL_JobCloseType.eComplete)
            Cmd1.Parameters.AddWithValue("@SQintTypeOpen", mEntEnums.PL_JobCloseType.eOpen)
            Cmd1.Parameters.AddWithValue("@SQintTypeWIPReturn", mEntEnums.PL_ManufactureWIP.eWip)

            ' The reader must be closed before Cmd2 runs on the same connection; the Using block
            ' and the explicit Close both ensure this.
            Using drGetQry As SqlClient.SqlDataReader = Cmd1.ExecuteReader

                While drGetQry.Read
                    ' A row whose values cannot be converted, such as a NULL part, location or sum
                    ' arriving as DBNull, throws inside the Try and is silently skipped. That part
                    ' and location then keeps whatever the reset step left.
                    Try
                        Dim clDet As New clInvManDet
                        clDet.PartNumber = drGetQry.Item(0)
                        clDet.Location = drGetQry.Item(1)
                        clDet.ManufacturedQty = drGetQry.Item(2)
                        clHead.Add(clDet)
                    Catch
                    End Try
                End While

                drGetQry.Close()

            End Using


            ' Every location row of the scoped parts is zeroed before the per-row writes, so a
            ' location that no longer appears in the aggregate drops to 0 instead of keeping a
            ' stale value.
            If UseDataSet = True Then

                strInit = "UPDATE tblInvExt SET decManuf = 0 "
                ' In this path the reset matches parts that appear in tblManJobCompInv or
                ' tblProductionScheduleDT. A part found only on WIP lines is not matched here.
                strInit += "WHERE strPartNumber IN (SELECT strPartNumber FROM tblManJobCompInv WHERE (tblManJobCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                strInit += "UNION ALL SELECT strPartNumber FROM tblProductionScheduleDT WHERE (tblProductionScheduleDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))))"

                Cmd2.Parameters.AddWithValue("@SQCriteria", String.Join(",", SubstitutePartList.ToArray))

            Else

                ' Document mode zeroes all tblInvExt rows, at every location, for each part listed
                ' on the document.
                strInit = "UPDATE tblInvExt SET decManuf = 0 WHERE strPartNumber IN ("

                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strInit += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strInit += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strInit += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"

                End If

                strInit += ")"

                Cmd2.Parameters.AddWithValue("@SQstrDocID", DocNumber)

            End If

            ' Must run after the reader is closed and before the loop below; running the reset
            ' after the loop would wipe the values just written.
            Cmd2.CommandText = strInit
            Cmd2.ExecuteNonQuery()

            ' Writes each aggregated quantity to its matching part and location. A pair with no
            ' tblInvExt row updates nothing, because no row is inserted.
            For Each clDet As clInvManDet In clHead

                Dim Cmd1_1 As New SqlClient.SqlCommand("UPDATE tblInvExt SET decManuf = @SQMan WHERE strPartNumber = @SQPart AND strLocName = @SQLocation", cn, TRANS)
                Cmd1_1.Parameters.AddWithValue("@SQMan", clDet.ManufacturedQty)
                Cmd1_1.Parameters.AddWithValue("@SQPart", clDet.PartNumber)
                Cmd1_1.Parameters.AddWithValue("@SQLocation", clDet.Location)
                Cmd1_1.ExecuteNonQuery()

            Next

            'Update Avail
            If UseDataSet = True Then

                ' Availability is on hand minus allocated minus the decManuf just written. For
                ' example, on hand 100, allocated 30 and decManuf 20 give 50, while a decManuf of
                ' -2 gives 72. Unlike the reset, this list also takes parts from tblManWIPCompInv.
                strUpdateAvail = "UPDATE tblInvExt SET decAvail = (decOnHand - decAlloc) - decManuf WHERE strPartNumber IN ("
                strUpdateAvail += "SELECT strPartNumber FROM tblManJobCompInv WHERE (tblManJobCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                strUpdateAvail += "UNION ALL SELECT strPartNumber FROM tblProductionScheduleDT WHERE (tblProductionScheduleDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                strUpdateAvail += "UNION ALL SELECT strPartNumber FROM tblManWIPCompInv WHERE (tblManWIPCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))))"

                Cmd5.Parameters.AddWithValue("@SQCriteria", String.Join(",", SubstitutePartList.ToArray))

            Else

                ' Document mode recomputes availability for the same part set that was zeroed.
                strUpdateAvail = "UPDATE tblInvExt SET decAvail = (decOnHand - decAlloc) - decManuf WHERE strPartNumber IN ("

                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strUpdateAvail += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strUpdateAvail += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strUpdateAvail += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"

                End If

                strUpdateAvail += ")"

                Cmd5.Parameters.AddWithValue("@SQstrDocID", DocNumber)

            End If

            Cmd5.CommandText = strUpdateAvail
            Cmd5.ExecuteNonQuery()

            ' A fresh list replaces the per-location rows, which are no longer needed once
            ' tblInvExt is updated.
            clHead = New clInvManHeader

            If UseDataSet = True Then

                ' Uses the same three sources and WIP formula as the first query but groups by
                ' part only, giving one total per part across all locations. For example, 6 at
                ' location A and 4 at location B give 10 for tblInv.decSumManuf.
                strGetQrySum = "SELECT z.strPartNumber, SUM(z.decQty) FROM ("

                strGetQrySum += "SELECT tblManJobCompInv.strPartNumber, SUM(tblManJobCompInv.decManQty) AS decQty FROM tblManJob INNER JOIN " & _
                                    "tblManJobCompInv ON tblManJob.strJBDocID = tblManJobCompInv.strJBDocID "
                strGetQrySum += "WHERE (tblManJobCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " _
                              & "AND (tblManJob.intType = @SQintTypePartClosed OR tblManJob.intType = @SQintTypeWIP OR tblManJob.intType = @SQintTypeOpen) GROUP BY tblManJobCompInv.strPartNumber "

                strGetQrySum += "UNION ALL "
                strGetQrySum += "SELECT	tblManWIPCompInv.strPartNumber," & _
                        "SUM(CASE WHEN tblManWIPCompInv.intType = @SQintTypeWIPReturn THEN " & _
                              "CASE WHEN tblManWIPCompInv.decPostedQty > tblManWIPCompInv.decBOMQty THEN " & _
                                   "CASE WHEN ((tblManWIPCompInv.decBOMQty - tblManWIPCompInv.decPostedQty) + tblManWIPCompInv.decReturnQty) <= 0 THEN 0 " & _
                                        "ELSE ((tblManWIPCompInv.decBOMQty - tblManWIPCompInv.decPostedQty) + tblManWIPCompInv.decReturnQty) END " & _
                                   "ELSE tblManWIPCompInv.decReturnQty END " & _
                              "ELSE CASE WHEN tblManWIPCompInv.decPostedQty > tblManWIPCompInv.decBOMQty THEN 0 " & _
                                    "ELSE CASE WHEN (tblManWIPCompInv.decPostedQty + tblManWIPCompInv.decPostQty) > tblManWIPCompInv.decBOMQty THEN " & _
                                              "(tblManWIPCompInv.decPostQty - ((tblManWIPCompInv.decPostedQty + tblManWIPCompInv.decPostQty) - tblManWIPCompInv.decBOMQty)) * -1 " & _
                                              "ELSE tblManWIPCompInv.decPostQty * -1 END " & _
                                    "END " & _
                              "END) AS decQty " & _
                     "FROM tblManWIPCompInv " & _
                         "INNER JOIN tblManWIP ON tblManWIPCompInv.strWIPDocID = tblManWIP.strWIPDocID "
                strGetQrySum += "WHERE (tblManWIPCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " _
                     & "AND (tblManWIP.intType = @SQintTypePartClosed OR tblManWIP.intType = @SQintTypeWIP OR tblManWIP.intType = @SQintTypeOpen) GROUP BY tblManWIPCompInv.strPartNumber "

                strGetQrySum += "UNION ALL "

                strGetQrySum += "SELECT tblProductionScheduleDT.strPartNumber, SUM(tblProductionScheduleDT.decReqQty) AS decQty FROM tblProductionScheduleDT INNER JOIN tblProductionSchedule ON " & _
                        "tblProductionScheduleDT.strProdNumber = tblProductionSchedule.strProdnumber "
                strGetQrySum += "WHERE (tblProductionScheduleDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) " _
               & "AND (tblProductionSchedule.bitCleared = 0) AND (tblProductionSchedule.blnCompleted = 0) GROUP BY tblProductionScheduleDT.strPartNumber) Z GROUP BY Z.strPartNumber"

                Cmd3.Parameters.AddWithValue("@SQCriteria", String.Join(",", SubstitutePartList.ToArray))
            Else
                strGetQrySum = "SELECT Z.strPartNumber, SUM(Z.decQty) FROM ("

                strGetQrySum += "SELECT tblProductionScheduleDT.strPartNumber, SUM(tblProductionScheduleDT.decReqQty) AS decQty FROM tblProductionSchedule INNER JOIN " & _
                        "tblProductionScheduleDT ON tblProductionSchedule.strProdNumber = tblProductionScheduleDT.strProdNumber WHERE (tblProductionScheduleDT.strPartNumber IN ("

                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strGetQrySum += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strGetQrySum += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strGetQrySum += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"

                End If

                strGetQrySum += ")) AND (tblProductionSchedule.bitCleared = 0) AND (tblProductionSchedule.blnCompleted = 0) GROUP BY tblProductionScheduleDT.strPartNumber "
                strGetQrySum += "UNION ALL "
                strGetQrySum += "SELECT tblManJobCompInv.strPartNumber, SUM(tblManJobCompInv.decManQty) AS decQty FROM tblManJobCompInv INNER JOIN " _
                                  & "tblManJob ON tblManJobCompInv.strJBDocID = tblManJob.strJBDocID WHERE (tblManJobCompInv.strPartNumber IN ("
                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strGetQrySum += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"
                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strGetQrySum += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"
                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strGetQrySum += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"
                End If

                strGetQrySum += ")) AND (tblManJob.intType = @SQintTypePartClosed OR tblManJob.intType = @SQintTypeWIP OR tblManJob.intType = @SQintTypeOpen) GROUP BY tblManJobCompInv.strPartNumber "
                strGetQrySum += "UNION ALL "
                strGetQrySum += "SELECT tblManWIPCompInv.strPartNumber, SUM(CASE WHEN tblManWIPCompInv.intType = @SQintTypeWIPReturn THEN " & _
                                   "CASE WHEN tblManWIPCompInv.decPostedQty > tblManWIPCompInv.decBOMQty THEN " & _
                                        "CASE WHEN ((tblManWIPCompInv.decBOMQty - tblManWIPCompInv.decPostedQty) + tblManWIPCompInv.decReturnQty) <= 0 THEN 0 " & _
                                             "ELSE ((tblManWIPCompInv.decBOMQty - tblManWIPCompInv.decPostedQty) + tblManWIPCompInv.decReturnQty) END " & _
                                        "ELSE tblManWIPCompInv.decReturnQty END " & _
                                   "ELSE CASE WHEN tblManWIPCompInv.decPostedQty > tblManWIPCompInv.decBOMQty THEN 0 " & _
                                         "ELSE CASE WHEN (tblManWIPCompInv.decPostedQty + tblManWIPCompInv.decPostQty) > tblManWIPCompInv.decBOMQty THEN " & _
                                                   "(tblManWIPCompInv.decPostQty - ((tblManWIPCompInv.decPostedQty + tblManWIPCompInv.decPostQty) - tblManWIPCompInv.decBOMQty)) * -1 " & _
                                                   "ELSE tblManWIPCompInv.decPostQty * -1 END " & _
                                         "END " & _
                                   "END) AS decQty " & _
                          "FROM tblManWIPCompInv INNER JOIN tblManWIP ON tblManWIPCompInv.strWIPDocID = tblManWIP.strWIPDocID WHERE (tblManWIPCompInv.strPartNumber IN ("

                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strGetQrySum += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strGetQrySum += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strGetQrySum += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"

                End If

                strGetQrySum += ")) AND (tblManWIP.intType = @SQintTypePartClosed OR tblManWIP.intType = @SQintTypeWIP OR tblManWIP.intType = @SQintTypeOpen) GROUP BY tblManWIPCompInv.strPartNumber "
                strGetQrySum += ") Z GROUP BY Z.strPartNumber"

            End If

            Cmd3.CommandText = strGetQrySum

            Cmd3.Parameters.AddWithValue("@SQstrDocID", DocNumber)

            ' The same four values as on Cmd1; each command needs its own copies, since a
            ' parameter belongs to a single SqlCommand.
            Cmd3.Parameters.AddWithValue("@SQintTypePartClosed", mEntEnums.PL_JobCloseType.ePartClosed)
            Cmd3.Parameters.AddWithValue("@SQintTypeWIP", mEntEnums.PL_JobCloseType.eComplete)
            Cmd3.Parameters.AddWithValue("@SQintTypeOpen", mEntEnums.PL_JobCloseType.eOpen)
            Cmd3.Parameters.AddWithValue("@SQintTypeWIPReturn", mEntEnums.PL_ManufactureWIP.eWip)

            Using drGetQrySum As SqlClient.SqlDataReader = Cmd3.ExecuteReader

                ' As in the first read, rows that fail conversion are dropped, and Location is
                ' left unset.
                While drGetQrySum.Read
                    Try
                        Dim clDet As New clInvManDet
                        clDet.PartNumber = drGetQrySum.Item(0)
                        clDet.ManufacturedQty = drGetQrySum.Item(1)
                        clHead.Add(clDet)
                    Catch
                    End Try
                End While

                drGetQrySum.Close()

            End Using

            ' Zeroes part totals and stamps dteLastUpdated for the scoped parts. As with the
            ' tblInvExt reset, DataSet mode matches only parts found on job or schedule lines.
            If UseDataSet = True Then
                strUpdate = "UPDATE tblInv SET decSumManuf = 0, dteLastUpdated = GetDate() WHERE strPartNumber IN ("
                strUpdate += "SELECT strPartNumber FROM tblManJobCompInv WHERE (tblManJobCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                strUpdate += "UNION ALL SELECT strPartNumber FROM tblProductionScheduleDT WHERE (tblProductionScheduleDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))))"

                Cmd4.Parameters.AddWithValue("@SQCriteria", String.Join(",", SubstitutePartList.ToArray))
            Else
                strUpdate = "UPDATE tblInv SET decSumManuf = 0, dteLastUpdated = GetDate() WHERE strPartNumber IN ("
                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strUpdate += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strUpdate += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strUpdate += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"

                End If

                strUpdate += ")"

                Cmd4.Parameters.AddWithValue("@SQstrDocID", DocNumber)
            End If

            Cmd4.CommandText = strUpdate

            Cmd4.ExecuteNonQuery()

            ' One update per part total; here tblInv is matched on part number alone.
            For Each clDet As clInvManDet In clHead

                Dim Cmd3_3 As New SqlClient.SqlCommand("UPDATE tblInv SET decSumManuf = @SQOnManuf, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                Cmd3_3.Parameters.AddWithValue("@SQOnManuf", clDet.ManufacturedQty)
                Cmd3_3.Parameters.AddWithValue("@SQPart", clDet.PartNumber)
                Cmd3_3.ExecuteNonQuery()

            Next

            'Update Avail
            If UseDataSet = True Then

                ' Part-level availability uses the same formula as decAvail, applied to the summed
                ' columns. For example, 400 on hand, 150 allocated and 50 in manufacturing give
                ' 200.
                strUpdateSumAvail = "UPDATE tblInv SET decSumAvail = (decSumOnHand - decSumAlloc) - decSumManuf, dteLastUpdated = GetDate() WHERE strPartNumber IN ("
                strUpdateSumAvail += "SELECT strPartNumber FROM tblManJobCompInv WHERE (tblManJobCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                strUpdateSumAvail += "UNION ALL SELECT strPartNumber FROM tblProductionScheduleDT WHERE (tblProductionScheduleDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))) "
                strUpdateSumAvail += "UNION ALL SELECT strPartNumber FROM tblManWIPCompInv WHERE (tblManWIPCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQCriteria, ','))))"

                Cmd6.Parameters.AddWithValue("@SQCriteria", String.Join(",", SubstitutePartList.ToArray))

            Else

                strUpdateSumAvail = "UPDATE tblInv SET decSumAvail = (decSumOnHand - decSumAlloc) - decSumManuf, dteLastUpdated = GetDate() WHERE strPartNumber IN ("

                If allocationSource = mEnums.PL_AllocationSource.eProdSchedule Then

                    strUpdateSumAvail += "SELECT strPartNumber FROM tblProductionScheduleDT WHERE strProdNumber = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eJob Then

                    strUpdateSumAvail += "SELECT strPartNumber FROM tblManJobCompInv WHERE strJBDocID = @SQstrDocID"

                ElseIf allocationSource = mEnums.PL_AllocationSource.eWIP Then

                    strUpdateSumAvail += "SELECT strPartNumber FROM tblManWIPCompInv WHERE strWIPDocID = @SQstrDocID"

                End If

                strUpdateSumAvail += ")"

                Cmd6.Parameters.AddWithValue("@SQstrDocID", DocNumber)

            End If

            Cmd6.CommandText = strUpdateSumAvail
            Cmd6.ExecuteNonQuery()

            ' Final DataSet pass: each first-table row whose part produced no total in the second
            ' query gets its quantities set to 0 and its availability recomputed without them.
            ' This also reaches parts with no job or schedule lines, which the reset statements
            ' did not match.
            If UseDataSet = True Then
                Dim dr As DataTableReader
                dr = myDataSet.CreateDataReader
                If dr.HasRows Then
                    While dr.Read

                        Dim clFind As Boolean = False

                        ' Matching is by part number only, so a part with a total at any location
                        ' skips the zeroing for every location the DataSet lists. The loop keeps
                        ' scanning after a match, which does not change the result.
                        For Each clDet As clInvManDet In clHead
                            If CStr(dr.Item(0)) = clDet.PartNumber Then
                                clFind = True
                            End If
                        Next

                        If clFind = False Then

                            ' Column 1 of the DataSet row is taken as the location. decAvail
                            ' becomes on hand minus allocated; for example, 100 and 30 give 70.
                            Dim Cmd2_1 As New SqlClient.SqlCommand("UPDATE tblInvExt SET decManuf = @SQOnManuf, decAvail = decOnHand - decAlloc WHERE strPartNumber = @SQPart AND strLocName = @SQLocation", cn, TRANS)
                            Cmd2_1.Parameters.AddWithValue("@SQOnManuf", 0D)
                            Cmd2_1.Parameters.AddWithValue("@SQPart", CStr(dr.Item(0)))
                            Cmd2_1.Parameters.AddWithValue("@SQLocation", CStr(dr.Item(1)))
                            Cmd2_1.ExecuteNonQuery()

                            ' The part total is zeroed and its availability recomputed the same
                            ' way, once per DataSet row, so a part listed at several locations is
                            ' updated repeatedly with identical values.
                            Dim Cmd3_1 As New SqlClient.SqlCommand("UPDATE tblInv SET decSumManuf = @SQOnManuf, decSumAvail = decSumOnHand - decSumAlloc, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                            Cmd3_1.Parameters.AddWithValue("@SQOnManuf", 0D)
                            Cmd3_1.Parameters.AddWithValue("@SQPart", CStr(dr.Item(0)))
                            Cmd3_1.ExecuteNonQuery()

                        End If

                    End While
                End If
                dr.Close()

            End If

    End Sub
End Class
End Namespace
