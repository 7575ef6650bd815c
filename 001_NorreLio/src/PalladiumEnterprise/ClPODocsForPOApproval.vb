' Reads and updates the approval state of purchase requisitions, inventory requisitions, credit
' requests and journal entries. The two query builders put together SQL text and pass it, with the
' user name as the @UserName parameter, to GetDBRecordFromDB, which fills a DataTable through a
' SqlDataAdapter. The TurnBitCleared methods send parameterised UPDATE statements through
' executeNonSelectQuery. Each call opens its own connection from
' mSysVariables.PL_CurrentConnectionString, so calls share no connection state. A failed read is
' shown and then swallowed, while a failed write is shown and then rethrown.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class ClPODocsForPOApproval
    ''' <summary>
    ''' Returns the rows of a SELECT. If anything fails, the error message is shown in a message box
    ''' and the function ends without a Return, so the caller gets Nothing and must allow for it.
    ''' Any parameters given are attached to the adapter's select command before the fill.
    ''' </summary>
    Private Function GetDBRecordFromDB(ByVal sqlString As String, Optional ByVal parameters As SqlParameter() = Nothing) As DataTable
        Dim connectionString As String
        Dim sqlConnection1 As SqlConnection
        Dim dataAdapter As SqlDataAdapter
        Dim dataTable As New DataTable
        Try
            connectionString = mSysVariables.PL_CurrentConnectionString
            sqlConnection1 = New SqlConnection(connectionString)
            sqlConnection1.Open()
            dataAdapter = New SqlDataAdapter(sqlString, sqlConnection1)
            If parameters IsNot Nothing Then dataAdapter.SelectCommand.Parameters.AddRange(parameters)
            ' The connection is closed before Fill runs. SqlDataAdapter.Fill opens a closed
            ' connection by itself and closes it again when it is done, so the query still runs.
            sqlConnection1.Close()
            dataAdapter.Fill(dataTable)
            Return dataTable
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dataTable.Dispose()
            If sqlConnection1 IsNot Nothing Then sqlConnection1.Dispose()
            connectionString = ""
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose()
            sqlString = ""
        End Try
    End Function

    ''' <summary>
    ''' Public entry point for statements that take no parameters. It passes Nothing, so the private
    ''' overload adds no parameters to the command.
    ''' </summary>
    Public Sub executeNonSelectQuery(ByVal sqlstring As String)
        executeNonSelectQuery(sqlstring, Nothing)
    End Sub

    ''' <summary>
    ''' Errors are shown in a message box and then rethrown, so the caller knows the statement
    ''' did not run.
    ''' </summary>
    Private Sub executeNonSelectQuery(ByVal sqlstring As String, ByVal parameters As SqlParameter())
        Dim connectionString As String
        Dim connection As SqlConnection
        Dim command As System.Data.SqlClient.SqlCommand

        command = New System.Data.SqlClient.SqlCommand
        Try
            connectionString = mSysVariables.PL_CurrentConnectionString
            connection = New System.Data.SqlClient.SqlConnection(connectionString)
            command.CommandText = sqlstring
            If parameters IsNot Nothing Then command.Parameters.AddRange(parameters)
            command.Connection = connection
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        Finally
            command.Dispose()
            connection.Dispose()
            connectionString = ""
        End Try
    End Sub
    ''' <summary>
    ''' Returns one table that covers four document types, built as a UNION with shared columns:
    ''' docType, strDocID, date, user, vendor or employee number and name, the total as text,
    ''' reference, extra info and approval group name. Passing "all" lists every uncleared or
    ''' unposted document. Any other value lists only the documents that wait on that user.
    ''' </summary>
    Public Function GetAllDocsForApproval(ByVal username As String) As DataTable
        Dim sqlstring As String
        ' In the "all" query, each UNION arm is switched on by putting a setting's text into the
        ' SQL and comparing it with 'True'. An arm returns no rows unless that setting's text is
        ' True. The inner join to tblPQApprovalsGroup keeps only documents whose approval row
        ' links to a group.
        If (username = "all") Then
            ' A UNION takes its column names from its first SELECT, so the inventory arm's money
            ' alias still comes out as decTotal. The journal total adds the credit sum and the
            ' debit sum through an inner UNION, which removes duplicate rows. With credits 500 and
            ' debits 400 the total is 900. With both at 500 only one row is left, so the total is
            ' 500.
            sqlstring = "SELECT distinct 'Purchase Requisition' AS docType, tblOrderDocP.[strOrdPDocID] as strDocID " & _
                    ",[dteSystemDate] ,[strUserName] ,[strVendName] as strVendEmpNumber ,[strBoughtFrom] as strVendEmpName " & _
                    ",CAST(strTotFormatted as varchar(50))  as decTotal, strReference, strAddInfo,tblPQApprovalsGroup.strGroupName as strGroupName" & _
                    " FROM tblOrderDocP(NOLOCK)" & _
                    " Left Join tblOrdersDocP_POApprovals on tblOrderDocP.strOrdPDocID = tblOrdersDocP_POApprovals.strOrdPDocID" & _
                    " Inner join tblPQApprovalsGroup on tblPQApprovalsGroup.ID=  tblOrdersDocP_POApprovals.intGroupId" & _
                    " WHERE bitCleared = 0 and intDocType = 2 and '" & mSystemVariables.PL_oCurrentUser.ApprovePurchaseOrders & "' ='True'" & _
                    " union Select distinct 'Inventory Requisition' AS docType, strInvIntReqDocID  as strDocID,dteSystemDate,strUserName,ISNULL(tblInvIntReqDoc.strEmpNumber,'') as strVendEmpNumber,ISNULL(strEmpName,'') as strVendEmpName, CAST(dectotal as varchar(50)) as money,'' AS strReference, '' AS strAddInfo,'' as strGroupName FROM tblInvIntReqDoc(NOLOCK) LEFT OUTER JOIN tblEmployees(NOLOCK) on tblEmployees.strEmpNumber=tblInvIntReqDoc.strEmpNumber WHERE bitCleared = 0 and '" & mSystemVariables.PL_oCurrentUser.ApproveInventoryRequistions & "' ='True'" & _
                    " union Select DISTINCT 'Credit Request' AS docType ,tblOrderDoc.[strOrdDocID] AS strDocID ,[dteSystemDate] ,[strUserName] ,strCustName AS strVendEmpNumber ,[strSoldTo] AS strVendEmpName ,CAST(strTotFormatted AS VARCHAR(50)) AS decTotal ,strReference ,strAddInfo,tblPQApprovalsGroup.strGroupName as strGroupName" & _
                    " FROM tblOrderDoc(NOLOCK)" & _
                    " Left Join tblOrdersDoc_CNApprovals on tblOrderDoc.strOrdDocID = tblOrdersDoc_CNApprovals.strOrdDocID" & _
                    " Inner join tblPQApprovalsGroup on tblPQApprovalsGroup.ID=  tblOrdersDoc_CNApprovals.intGroupId" & _
                    " WHERE bitCleared = 0 AND intDocType = 1 and tblOrderDoc.strOrdDocID like 'CR-%' and '" & Global.Palladium.Common.Shared.SystemVariables.PL_IsCreditNoteApprovalsActivated & "' ='True'" & _
                    " union  SELECT DISTINCT 'Journal Entry' AS docType ,odp.strJENo AS strDocID ,ODP.dteJournalDate ,ODP.strUserName ,'' AS strVendEmpNumber ,'' AS strVendEmpName " & vbNewLine & _
               "           ,CAST((" & vbTab & vbNewLine & _
                "            SELECT SUM(z.temp ) from(select SUM(DT.decCredits) as temp from tblJournalEntryDocApprovalPendingDT DT where strJENo = odp.strJENo" & vbNewLine & _
                vbTab & "        UNION " & vbNewLine & _
                "            SELECT SUM(DT.decDebits) as temp from tblJournalEntryDocApprovalPendingDT DT where strJENo = odp.strJENo" & vbNewLine & _
                "            ) z)  AS VARCHAR(50)) AS decTotal" & vbNewLine & _
                "           ,ODP.strComment ,'' AS strAddInfo,tblPQApprovalsGroup.strGroupName as strGroupName" & _
                " FROM tblJournalEntryDocApprovalPending(NOLOCK) as ODP" & _
                " Left Join tblJournalEntryDoc_GLApprovals on ODP.strJENo = tblJournalEntryDoc_GLApprovals.strJEno" & _
                " Inner join tblPQApprovalsGroup on tblPQApprovalsGroup.ID=  tblJournalEntryDoc_GLApprovals.intGroupId" & _
                " WHERE bitPosted = 0 AND '" & Global.Palladium.Common.Shared.SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated & "' = 'True'"
        Else
            ' A purchase requisition reaches the user only through a tracking row with
            ' intApprovalStatus 0 that matches the document, the group and the user's limit row.
            ' With intNotificationOrder 1, every such user sees it. With 2, only users whose
            ' priorityLevel equals the lowest level still at status 0 on that document see it. For
            ' example, with levels 1, 2 and 3 where level 1 is no longer at 0, the minimum is 2.
            ' Journal entries follow the same rule. Credit requests always use the lowest-level
            ' test. Inventory requisitions match only on strSelectedApproverUserName.
            sqlstring = "SELECT distinct 'Purchase Requisition' AS docType, odp.[strOrdPDocID] as strDocID " & _
                        ", ODP.dteSystemDate , ODP.strUserName , odp.strVendName as strVendEmpNumber , ODP.strBoughtFrom as strVendEmpName" & _
                        ", CAST(ODP.strTotFormatted as varchar(50)) as decTotal, ODP.strReference, ODP.strAddInfo,g.strGroupName as strGroupName" & _
                        " FROM tblOrderDocP(NOLOCK) ODP" & _
                        " INNER JOIN tblOrdersDocP_POApprovals(NOLOCK) poa ON odp.strOrdPDocID = poa.strOrdPDocID" & _
                        " INNER JOIn tblPQApprovalsGroup(NOLOCK) g on poa.intGroupId = g.ID" & _
                        " INNER JOIn tblApprovalsDocLimit(NOLOCK) dl on g.ID = dl.intApproverGroupId" & _
                        " INNER JOIN tblPQApprovalsUserTracking(NOLOCK) ut on poa.strOrdPDocID = ut.strOrdPDocID and g.ID=ut.intGroupId and dl.strUserName = ut.strUserName" & _
                        " where odp.bitCleared = 0 and ODP.intDocType = 2 AND ut.strUserName = @UserName and '" & mSystemVariables.PL_oCurrentUser.ApprovePurchaseOrders & "' ='True'" & _
                        " AND ut.intApprovalStatus = 0 AND (g.intNotificationOrder = 2 AND dl.priorityLevel =(Select MIN(priorityLevel)" & _
                        " from tblApprovalsDocLimit(NOLOCK) l" & _
                        " inner join tblPQApprovalsUserTracking(NOLOCK) t on l.strUserName = t.strUserName and l.intApproverGroupId = t.intGroupId and poa.strOrdPDocID = t.strOrdPDocID" & _
                        " where t.intApprovalStatus = 0) OR g.intNotificationOrder = 1)" & _
                        " union Select distinct 'Inventory Requisition' AS docType, odp.strInvIntReqDocID as strDocID ,ODP.dteSystemDate ,ODP.strUserName ,ISNULL(ODP.strEmpNumber,'') as strVendEmpNumber ,ISNULL(tblEmployees.strEmpName,'') as strVendEmpName" & _
                        " ,CAST(ODP.decTotal as varchar(50)) as decTotal,'' AS strReference, '' AS strAddInfo,'' as strGroupName" & _
                        " FROM  tblInvIntReqDoc(NOLOCK) ODP" & _
                        " INNER JOIN  tblInvIntReqDoc_IRApprovals(NOLOCK) poa ON odp.strInvIntReqDocID = poa.strInvIntReqDocID" & _
                        " LEFT OUTER JOIN tblEmployees(NOLOCK) on tblEmployees.strEmpNumber=ODP.strEmpNumber" & _
                        " where odp.bitCleared = 0 and poa.strSelectedApproverUserName = @UserName and '" & mSystemVariables.PL_oCurrentUser.ApproveInventoryRequistions & "' ='True'" & _
                        " union SELECT DISTINCT 'Credit Request' AS docType" & _
                        " ,odp.[strOrdDocID] AS strDocID ,ODP.dteSystemDate ,ODP.strUserName ,odp.strCustName AS strVendEmpNumber" & _
                        " ,ODP.strSoldTo AS strVendEmpName" & _
                        " ,CAST(ODP.strTotFormatted AS VARCHAR(50)) AS decTotal ,ODP.strReference ,ODP.strAddInfo,g.strGroupName as strGroupName" & _
                        " FROM tblOrderDoc(NOLOCK) ODP" & _
                        " INNER JOIN tblOrdersDoc_CNApprovals(NOLOCK) poa ON odp.strOrdDocID = poa.strOrdDocID" & _
                        " INNER JOIN tblPQApprovalsGroup(NOLOCK) g ON poa.intGroupId = g.ID" & _
                        " INNER JOIN tblApprovalsDocLimit(NOLOCK) dl ON g.ID = dl.intApproverGroupId" & _
                        " INNER JOIN tblCNApprovalsUserTracking(NOLOCK) ut ON poa.strOrdDocID = ut.strOrdDocID AND g.ID = ut.intGroupId AND dl.strUserName = ut.strUserName" & _
                        " WHERE odp.bitCleared = 0 and odp.strOrdDocID like 'CR-%' AND ODP.intDocType = 1 AND ut.strUserName = @UserName" & _
                        " AND '" & Global.Palladium.Common.Shared.SystemVariables.PL_IsCreditNoteApprovalsActivated & "' = 'True'" & _
                        " AND ut.intApprovalStatus = 0 AND dl.priorityLevel =(" & _
                        " SELECT MIN(priorityLevel) FROM tblApprovalsDocLimit(NOLOCK) l" & _
                        " INNER JOIN tblCNApprovalsUserTracking(NOLOCK) t ON l.strUserName = t.strUserName AND l.intApproverGroupId = t.intGroupId AND poa.strOrdDocID = t.strOrdDocID" & _
                        " WHERE t.intApprovalStatus = 0)" & _
                       " union Select DISTINCT 'Journal Entry' AS docType ,odp.strJENo AS strDocID ,ODP.dteJournalDate ,ODP.strUserName ,'' AS strVendEmpNumber ,'' AS strVendEmpName " & vbNewLine & _
                        "            ,CAST((" & vbTab & vbNewLine & _
                        "            SELECT SUM(z.temp ) from(select SUM(DT.decCredits) as temp from tblJournalEntryDocApprovalPendingDT DT where strJENo = odp.strJENo" & vbNewLine & _
                        vbTab & "        UNION " & vbNewLine & _
                        "            SELECT SUM(DT.decDebits) as temp from tblJournalEntryDocApprovalPendingDT DT where strJENo = odp.strJENo" & vbNewLine & _
                        "            ) z)  AS VARCHAR(50)) AS decTotal " & vbNewLine & _
                        "            ,ODP.strComment ,'' AS strAddInfo,g.strGroupName as strGroupName" & _
                        " FROM tblJournalEntryDocApprovalPending(NOLOCK) ODP" & _
                        " INNER JOIN tblJournalEntryDoc_GLApprovals(NOLOCK) poa ON odp.strJENo = poa.strJEno" & _
                         " INNER JOIN tblPQApprovalsGroup(NOLOCK) g ON poa.intGroupId = g.ID" & _
                         " INNER JOIN tblApprovalsDocLimit(NOLOCK) dl ON g.ID = dl.intApproverGroupId" & _
                        " INNER JOIN tblGLApprovalsUserTracking(NOLOCK) ut ON poa.strJEno = ut.strOrdGLDocID AND g.ID = ut.intGroupId AND dl.strUserName = ut.strUserName" & _
                         " WHERE odp.bitPosted = 0 AND ut.strUserName =  @UserName" & _
                         " AND '" & Global.Palladium.Common.Shared.SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated & "' = 'True' AND ut.intApprovalStatus = 0 " & _
                         "AND (intNotificationOrder  = 1 OR ((intNotificationOrder = 2) AND (dl.priorityLevel = (SELECT MIN(priorityLevel) FROM tblApprovalsDocLimit(NOLOCK) l " & _
                         "INNER JOIN tblGLApprovalsUserTracking(NOLOCK) t ON l.strUserName = t.strUserName AND l.intApproverGroupId = t.intGroupId AND poa.strJEno = t.strOrdGLDocID " & _
                         "WHERE t.intApprovalStatus = 0)))) "
        End If

        ' Both branches send the same @UserName parameter, though the "all" query never refers to
        ' it. A Nothing user name compares unequal to "all", so it takes the per-user branch and
        ' is sent as an empty string.
        Return GetDBRecordFromDB(sqlstring, New SqlParameter() {New SqlParameter("@UserName", If(username, ""))})
    End Function
    ''' <summary>
    ''' Inventory-only form of the lookup above. "all" returns every uncleared inventory requisition
    ''' and does not check the current user's approval flag. Any other name returns only the
    ''' requisitions whose selected approver is that user. Here decTotal stays numeric and is not
    ''' cast to text.
    ''' </summary>
    Public Function GetAllDocsForApprovalofIR(ByVal username As String) As DataTable
        Dim sqlstring As String
        If (username = "all") Then
            sqlstring = "Select distinct strInvIntReqDocID  As strDocID,dteSystemDate,strUserName,ISNULL(tblInvIntReqDoc.strEmpNumber,'') as strVendEmpNumber,ISNULL(strEmpName,'') as strVendEmpName,dectotal FROM tblInvIntReqDoc(NOLOCK) LEFT OUTER JOIN tblEmployees(NOLOCK) on tblEmployees.strEmpNumber=tblInvIntReqDoc.strEmpNumber WHERE bitCleared = 0"
        Else
            sqlstring = "SELECT distinct odp.strInvIntReqDocID as strDocID ,ODP.dteSystemDate ,ODP.strUserName ,ISNULL(ODP.strEmpNumber,'') as strVendEmpNumber ,ISNULL(tblEmployees.strEmpName,'') as strVendEmpName ,ODP.decTotal as decTotal FROM  tblInvIntReqDoc(NOLOCK) ODP INNER JOIN  tblInvIntReqDoc_IRApprovals(NOLOCK) poa ON odp.strInvIntReqDocID = poa.strInvIntReqDocID LEFT OUTER JOIN tblEmployees(NOLOCK) on tblEmployees.strEmpNumber=ODP.strEmpNumber where odp.bitCleared = 0 and poa.strSelectedApproverUserName = @UserName"
        End If
        Return GetDBRecordFromDB(sqlstring, New SqlParameter() {New SqlParameter("@UserName", If(username, ""))})
    End Function
    ''' <summary>
    ''' Marks a purchase requisition as cleared. Both approval queries select only bitCleared = 0,
    ''' so the document drops out of them, and TurnBitClearedOff brings it back. A database error is
    ''' shown and then rethrown to the caller.
    ''' </summary>
    Public Sub TurnBitClearedON(ByVal docid As String)
        executeNonSelectQuery("Update tblOrderDocP set  [bitCleared] = 'true' where strOrdPdocID = @DocId", New SqlParameter() {New SqlParameter("@DocId", If(docid, ""))})
    End Sub
    Public Sub TurnBitClearedOff(ByVal docid As String)
        executeNonSelectQuery("Update tblOrderDocP set  [bitCleared] = 'false' where strOrdPdocID = @DocId", New SqlParameter() {New SqlParameter("@DocId", If(docid, ""))})
    End Sub
    ''' <summary>
    ''' Journal entries use bitPosted where the other documents use bitCleared. Setting it to false
    ''' keeps the entry inside the bitPosted = 0 filter of the approval query.
    ''' </summary>
    Public Sub TurnBitClearedOffGL(ByVal docid As String)
        executeNonSelectQuery("Update tblJournalEntryDocApprovalPending set  [bitPosted] = 'false' where strJEno = @DocId", New SqlParameter() {New SqlParameter("@DocId", If(docid, ""))})

    End Sub
    ''' <summary>
    ''' Credit-request versions of the purchase requisition pair. They act on tblOrderDoc and match
    ''' the document by strOrdDocID.
    ''' </summary>
    Public Sub TurnBitClearedONCN(ByVal docid As String)
        executeNonSelectQuery("Update tblOrderDoc set  [bitCleared] = 'true' where strOrddocID = @DocId", New SqlParameter() {New SqlParameter("@DocId", If(docid, ""))})
    End Sub
    Public Sub TurnBitClearedOffCN(ByVal docid As String)
        executeNonSelectQuery("Update tblOrderDoc set  [bitCleared] = 'false' where strOrddocID = @DocId", New SqlParameter() {New SqlParameter("@DocId", If(docid, ""))})
    End Sub

End Class
End Namespace
