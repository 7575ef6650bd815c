' Builds the data behind the purchase document report and looks up revision numbers and stock
' locations. GetRevisionNumber maps the transaction type to a module number and reads or derives a
' document's revisions from tblInvoiceDocREV, falling back to the document tables. LoadQuery fills
' the typed dataset's header and detail tables through the DAL, appends a marked row for each line
' dropped between revisions, and re-sorts the detail table. FetchInvLocation resolves the stock
' location for a part number or barcode. All of them use the shared mSystemVariables.cn.
' GetRevisionNumber leaves it open, and LoadQuery's Finally closes it.
#Region "Imports"

Imports System.Data.SqlClient
Imports Palladium.Common.Helpers
Imports PalSettings = NorreLio.Palladium.Common.Settings

#End Region


Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Fields"
    '/* PAL-4635 Performance - frmPurchases - opening inv docs - re-write "opening" SQL for new layouts
#End Region

#Region "Properties"

    '/ PAL-4635 - Redeveloped Purchases with completely new reports and tables

    '/ PAL-4635 - Redeveloped Purchases with completely new reports and tables


#End Region

#Region "Subroutines"

    'purpoose: temporary function to query the max revision in PDT
    'returns: lstRevision, list of string. revision numbers
    Private Function GetRevisionNumber(Optional ByVal DocNumber As String = "") As List(Of String)
        Dim intCount As Integer
        Dim lstRevision As New List(Of String)
        ' The module number selects which revision rows belong to the document. Invoices whose
        ' number starts with "DN" share module 9 with returns, other invoices use 4, orders 5 and
        ' requisitions 6. Any other type leaves intModule at its previous value.
        Select Case TransactionType
            Case PurchaseType.PurchaseInvoice
                If DocNumber.Substring(0, 2) = "DN" Then
                    intModule = 9
                Else
                    intModule = 4
                End If
            Case PurchaseType.PurchaseOrder
                intModule = 5
            Case PurchaseType.Requisition
                intModule = 6
            Case PurchaseType.PurchaseReturns
                intModule = 9
        End Select
        ' A Nothing DocNumber falls back to the number typed in txtDocNumber for the queries
        ' below.
        If DocNumber Is Nothing Then
            DocNumber = txtDocNumber.Text
        End If
        '/ PAL-4635 (patch) use new module numbers for return invoice process/ query
        If mSystemVariables.cn.State <> ConnectionState.Open Then
            mSystemVariables.cn.Open()
        End If

        ' Collects every revision recorded for this document under the module. The integers become
        ' strings because the list is List(Of String).
        Dim objCmd As New SqlClient.SqlCommand("SELECT intRevisionNumber FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID AND intModule = @SQintModule", mSystemVariables.cn)
        objCmd.Parameters.AddWithValue("@SQDocID", DocNumber)
        objCmd.Parameters.AddWithValue("@SQintModule", intModule)
        Using dr As SqlClient.SqlDataReader = objCmd.ExecuteReader
            While dr.Read()
                lstRevision.Add(CInt(dr.GetValue(0)))
            End While
            dr.Close()
        End Using

        ' With no revision rows yet, the answer comes from the document table instead.
        If lstRevision.Count = 0 Then

            Dim objCmd_ As New SqlCommand
            Select Case TransactionType
                Case PurchaseType.PurchaseInvoice
                    ' Only invoices count rows in tblInvoiceDocP; orders, requisitions and returns
                    ' all count rows in tblOrderDocP.
                    objCmd_.CommandText = "SELECT count(strInvPDocID) FROM tblInvoiceDocP where strInvPDocID = @SQDocID"
                Case PurchaseType.PurchaseOrder
                    objCmd_.CommandText = "SELECT count(strOrdPDocID) FROM tblOrderDocP where strOrdPDocID = @SQDocID"
                Case PurchaseType.Requisition
                    objCmd_.CommandText = "SELECT count(strOrdPDocID) FROM tblOrderDocP where strOrdPDocID = @SQDocID"
                Case PurchaseType.PurchaseReturns
                    objCmd_.CommandText = "SELECT count(strOrdPDocID) FROM tblOrderDocP where strOrdPDocID = @SQDocID"
            End Select
            objCmd_.Connection = mSystemVariables.cn
            objCmd_.Parameters.AddWithValue("@SQDocID", DocNumber)
            Using drr As SqlDataReader = objCmd_.ExecuteReader
                While drr.Read()
                    intCount = CInt(drr.GetValue(0))
                End While
                drr.Close()
                ' A positive count is returned as the only revision, e.g. three stored document
                ' rows give {"3"}.
                If intCount > 0 Then
                    lstRevision.Add(intCount)
                    Return lstRevision
                ElseIf intCount = 0 Then
                    ' With no document rows either, MAX over nothing is NULL. ISNULL turns it into
                    ' 0, so the result is {"1"}, the first revision.
                    Dim objCmd2 As New SqlClient.SqlCommand("SELECT ISNULL(MAX(intRevisionNumber),0) + 1 FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID AND intModule = @SQintModule", mSystemVariables.cn)
                    objCmd2.Parameters.AddWithValue("@SQDocID", DocNumber)
                    objCmd2.Parameters.AddWithValue("@SQintModule", intModule)
                    Using dr As SqlClient.SqlDataReader = objCmd2.ExecuteReader
                        While dr.Read()
                            lstRevision.Add(CInt(dr.GetValue(0)))
                        End While
                        dr.Close()
                    End Using
                    Return lstRevision
                End If
            End Using

            Return lstRevision
        ElseIf blnRevAdjust Then
            ' When revisions exist and blnRevAdjust is set, the next number is appended after the
            ' stored ones, e.g. stored revisions 1 and 2 give {"1","2","3"}. The flag is then
            ' cleared, so the next call returns only the stored revisions.
            Dim objCmd2 As New SqlClient.SqlCommand("SELECT ISNULL(MAX(intRevisionNumber),0) + 1 FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID AND intModule = @SQModule", mSystemVariables.cn)
            objCmd2.Parameters.AddWithValue("@SQDocID", DocNumber)
            objCmd2.Parameters.AddWithValue("@SQModule", intModule)
            Using dr As SqlClient.SqlDataReader = objCmd2.ExecuteReader
                While dr.Read()
                    lstRevision.Add(CInt(dr.GetValue(0)))
                End While
                dr.Close()
            End Using
            blnRevAdjust = False
            Return lstRevision
        Else
            ' Without the flag the stored revisions are returned as read.
            Return lstRevision
        End If
    End Function
    '/ PAL-4635 - Redeveloped Purchases with completely new reports and tables
    '/ Fetched queries from stream into data tables, to perform processing in dataset

#Region "LoadQuery"
    'VISUAL STOCK - PAL-2081
    'get the report content from database
    Private Sub LoadQuery()
        '/ PAL-4635 - Redeveloped Purchases with completely new reports and tables

        Try

            '/ PAL-4635 - provisions for data tables to hold reporting data
            If dal Is Nothing Then
                ' The DAL is created on the first load and reused on later ones.
                dal = New Global.Palladium.DAL.DAL(PalSettings.mSysVariables.PL_CurrentConnectionString)
            End If


            Dim queryString As String = ""
            cReport = New crOrigInv
            ' The header word follows the transaction type; a type not listed keeps the previous
            ' value.
            If Me.TransactionType = PurchaseType.PurchaseOrder Then
                strHeaderRpt = "Order"
            ElseIf Me.TransactionType = PurchaseType.PurchaseInvoice Then
                strHeaderRpt = "Invoice"
            ElseIf Me.TransactionType = PurchaseType.Requisition Then
                strHeaderRpt = "Requisition"
            ElseIf Me.TransactionType = PurchaseType.PurchaseReturns Then
                strHeaderRpt = "Return" '/ PAL-5749 Chinese Translations
            End If

            ' Builds the comma-separated module list passed to both stored procedures, e.g.
            ' modules 4 and 9 give "4, 9". An empty lstModule gives an empty string.
            For i As Integer = 0 To Me.lstModule.Count - 1 'get the module id's to pass to the query
                If i = Me.lstModule.Count - 1 Then
                    queryString += Me.lstModule.Item(i).ToString
                ElseIf i < Me.lstModule.Count - 1 Then
                    queryString += Me.lstModule.Item(i).ToString & ", "
                End If
            Next

            'get the query for each datatable
            Dim dtInvDoc As New DataTable
            'PAL-5017 Performance - frmPurchases - opening inv docs - create spout for ActiveReports
            'Creates db object that represents the stored procedure
            dtInvDoc = dal.ucRptOrigInvNewP(queryString, mSystemVariables.MainForm.blnBPToolsMode, mSystemVariables.PL_oCurrentUser.UserName, txtDocNumber.Text)

            ' Header rows are copied into tblInvDoc by column position, so the dataset's column
            ' order must match these indexes. A null journal id becomes 0. A customer description,
            ' when present, is appended to the name after a space and is also stored alone in
            ' column 8.
            If dtInvDoc.Rows.Count > 0 Then
                For Each dr As DataRow In dtInvDoc.Rows
                    Dim newRow As DataRow = myDataSet.tblInvDoc.Rows.Add()
                    newRow.Item(0) = CLng(dr("lngEntID"))
                    newRow.Item(1) = CStr(dr("strInvDocID"))
                    If Not IsDBNull(dr("lngJourID")) Then
                        newRow.Item(2) = CLng(dr("lngJourID"))
                    Else
                        newRow.Item(2) = 0
                    End If
                    newRow.Item(3) = CDate(dr("dteSystemDate"))
                    newRow.Item(4) = CDate(dr("dteJournalDate"))
                    newRow.Item(5) = CStr(dr("strUserName"))
                    If Not IsDBNull(dr("strCustDesc")) Then
                        newRow.Item(6) = CStr(dr("strCustName")) & " " & CStr(dr("strCustDesc"))
                    Else
                        newRow.Item(6) = CStr(dr("strCustName"))
                    End If
                    newRow.Item(7) = CDec(dr("decTotal"))
                    If Not IsDBNull(dr("strCustDesc")) Then
                        newRow.Item(8) = CStr(dr("strCustDesc"))
                    End If
                    newRow.Item(9) = CInt(dr("intRevisionNumber"))
                    newRow.Item(10) = CInt(dr("intModule"))
                Next
            End If


            ' The check is on the dataset table rather than on dtInvDoc. The exception is caught
            ' below and shown in the error dialog after blnFlagNoData is set.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                blnFlagNoData = True
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' daterange is rebuilt on each load and gets one revision date per detail row, in row
            ' order.
            daterange = New List(Of Date) 'catch the date range

            'PAL-5017 Performance - frmPurchases - opening inv docs - create spout for ActiveReports
            'Creates db object that represents the stored procedure
            Dim dtInvDocDT As New DataTable
            dtInvDocDT = dal.ucRptOrigInvNewPDT(queryString, txtDocNumber.Text)


            If dtInvDocDT.Rows.Count > 0 Then

                ' Detail rows are also copied by position. Amounts are rounded to two decimals and
                ' column 9 is left unset. Column 15 is False, marking a line read from the
                ' database rather than one added as removed.
                For Each dr As DataRow In dtInvDocDT.Rows

                    Dim newRow As DataRow = myDataSet.tblInvDocDT.Rows.Add()

                    newRow.Item(0) = CLng(dr("lngEntID"))
                    newRow.Item(1) = CInt(dr("intLineNo"))
                    newRow.Item(2) = CStr(dr("strPartNumber"))
                    newRow.Item(3) = CStr(dr("strLocation"))
                    newRow.Item(4) = CStr(dr("strPartDesc"))
                    newRow.Item(5) = CDec(dr("decQty"))
                    newRow.Item(6) = CStr(dr("Unit"))
                    newRow.Item(7) = Math.Round(CDec(dr("Price")), 2)
                    newRow.Item(8) = Math.Round(CDec(dr("Discount")), 2)
                    newRow.Item(10) = CStr(dr("TaxCode"))
                    newRow.Item(11) = Math.Round(CDec(dr("TaxAmount")), 2)
                    newRow.Item(12) = Math.Round(CDec(dr("decLineTotInc")), 2)
                    newRow.Item(13) = CInt(dr("intRevisionNumber"))
                    daterange.Add(CDate(dr("dteRevisionDate")))
                    newRow.Item(14) = dr("uidTransactionID")
                    newRow.Item(15) = False
                    newRow.Item(16) = CStr(dr("strInvDocID"))
                Next
            End If

            ' listRevCheck and intArray are parallel lists: entry a holds a dropped line's
            ' uidTransactionFieldID and the revision in which it was last seen.
            Dim listRevCheck As New List(Of String)

            Dim intArray As New List(Of Integer)

            Dim intUpperCounter As Integer = 1
            Dim intLineCounter As Integer = 1

            'get the unique lines to upper counter.
            For Each s As String In (From row In myDataSet.tblInvDocDT Select row.Invoice).Distinct.ToList
                intLineCounter = 1
                querymaxrevision = (From row In myDataSet.tblInvDocDT Where row.Invoice = s Select CInt(row.RevisionNumber)).Max

                While querymaxrevision > intUpperCounter And intLineCounter < querymaxrevision 'declare a loop, select them from the data table based on the max revision reached

                    ' querydata holds this invoice's lines at the current revision. querydataMain
                    ' holds all lines of the next revision and is not filtered by invoice.
                    Dim querydata As List(Of dsOrigInv.tblInvDocDTRow) = (From row In myDataSet.tblInvDocDT Where row.Invoice = s And CInt(row.RevisionNumber) = intLineCounter).ToList
                    Dim querydataMain As List(Of dsOrigInv.tblInvDocDTRow) = (From row In myDataSet.tblInvDocDT Where CInt(row.RevisionNumber) = intLineCounter + 1).ToList
                    intLineCounter = intLineCounter + 1

                    For Each t As dsOrigInv.tblInvDocDTRow In querydata 'declare a loop

                        'check if the uidTransactioinFieldID exist in querydataMain, if not that item is removed
                        If (From row In querydataMain Where row.uidTransactionFieldID = t.uidTransactionFieldID Select row).ToList.Count = 0 Then

                            If listRevCheck.Count > 0 Then 'create list

                                'do not add to list if it already exists
                                If Not listRevCheck.Exists(Function(str) str = t.uidTransactionFieldID) Then
                                    listRevCheck.Add(t.uidTransactionFieldID)
                                    intArray.Add(CInt(t.RevisionNumber))
                                End If
                            Else
                                listRevCheck.Add(t.uidTransactionFieldID)
                                intArray.Add(CInt(t.RevisionNumber))
                            End If

                        End If


                    Next

                End While

            Next

            Dim a As Integer = 0
            ' One extra row is appended to tblInvDocDT for each recorded dropped line.
            While a <= listRevCheck.Count - 1

                ' querymain cannot be empty because the id was taken from this table. Its first
                ' matching row supplies the copied values.
                Dim querymain As DataTable = (From row In myDataSet.tblInvDocDT Where row.uidTransactionFieldID = listRevCheck(a) _
                                              Select row).CopyToDataTable

                '/ PAL-5016 change :: get the distinct lngEntID. Highest revision, with highest entid
                Dim intLineID As Integer = (From row In myDataSet.tblInvDocDT Where CStr(row.Invoice) = CStr(querymain.Rows(0)("Invoice")) Select CInt(row.LineNo)).Max
                Dim intRevisionNo As Integer = CInt(intLineID.ToString) + 1
                '/ PAL-5815 change :: get the lngEntID of the invoice
                Dim longEntID As Long = (From row In myDataSet.tblInvDocDT Where CStr(row.Invoice) = CStr(querymain.Rows(0)("Invoice")) Select CLng(row.lngEntID)).FirstOrDefault
                Dim intEntId As Integer = CInt(longEntID.ToString)
                '/ Add to data
                Dim newRow As DataRow = myDataSet.tblInvDocDT.Rows.Add()
                newRow.Item(0) = intEntId
                newRow.Item(1) = intRevisionNo
                newRow.Item(2) = CStr(querymain.Rows(0)("Part"))
                newRow.Item(3) = CStr(querymain.Rows(0)("Location"))
                newRow.Item(4) = CStr(querymain.Rows(0)("Description"))
                newRow.Item(5) = CDec(querymain.Rows(0)("Qty"))
                newRow.Item(6) = CStr(querymain.Rows(0)("Unit"))
                newRow.Item(7) = Math.Round(CDec(querymain.Rows(0)("Price")), 2)
                newRow.Item(8) = Math.Round(CDec(querymain.Rows(0)("DiscountAmount")), 2)
                newRow.Item(10) = CStr(querymain.Rows(0)("TaxCode"))
                newRow.Item(11) = Math.Round(CDec(querymain.Rows(0)("TaxAmount")), 2)
                newRow.Item(12) = Math.Round(CDec(querymain.Rows(0)("LineTotal")), 2)
                ' The removed line is shown in the revision one above the last revision recorded
                ' as holding it (intArray), which is the revision that dropped it.
                newRow.Item(13) = intArray(a) + 1
                newRow.Item(14) = querymain.Rows(0)("uidTransactionFieldID")
                ' True marks the row as a removed line, the counterpart of the False set on
                ' database rows.
                newRow.Item(15) = True
                newRow.Item(16) = querymain.Rows(0)("Invoice") '/ PAL-5016 change

                a += 1
            End While

            '---------------
            'PAL-5631-unsquished original invoice reports
            myDataSet.Tables(1).DefaultView.Sort = "Invoice ASC, RevisionNumber ASC, lngEntID ASC, LineNo ASC" '/ PAL-5815 change '/ PAL-5016 change :: order by lngEntID. Highest revision, with highest entid

            'PAL-5631 create new temp table
            Dim temp As DataTable = myDataSet.Tables(1).DefaultView.ToTable
            'PAL-5631 empty my table
            myDataSet.Tables(1).Clear()
            For Each row As DataRow In temp.Rows
                'PAL-5631 insert sorted data into my table
                myDataSet.tblInvDocDT.Rows.Add(row.ItemArray)
            Next
            '---------------

        Catch ex As Exception
            ' Any error, including the no-data case, is shown in the dialog and not rethrown. For
            ' the no-data case, blnFlagNoData is the signal that remains afterwards.
            Dim dialogExp As New DXChildErrorDialog
            dialogExp.Show(ex, False)
            dialogExp.ShowDialog()
        Finally
            Try
                ' The shared connection is closed whoever opened it, including when
                ' GetRevisionNumber left it open. Errors while closing are ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch sx As Exception
            End Try
        End Try

    End Sub

#End Region
    'determine the inv location
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String

        ' The query chooses the location as follows. A part with intType 5 gets the default
        ' location name. Otherwise, when tblUsers has no rows or the part's extension row at the
        ' default location is inactive, it gets the part's default extension location. Otherwise
        ' it gets the extension row at the default location. A missing row yields NULL, which the
        ' outer ISNULL turns into an empty string.
        Const q As String = "SELECT ISNULL(CASE WHEN INV.intType = 5 THEN @SQDefLocName ELSE " &
                            "CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers(NOLOCK)),0) = 0 THEN " &
                            "ISNULL((SELECT EXT.strLocName FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " & 'rev2013 transition team enhancement
                            "ELSE " &
                            "CASE WHEN ISNULL(IE.bitInactive,0) = 1 THEN " &
                            "ISNULL((SELECT EXT.strLocName FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " &
                            "ELSE " &
                            "IE.strLocName " &
                            "END " &
                            "END " &
                            "END,'') " &
                            "FROM tblInv (NOLOCK) INV " &
                            "LEFT JOIN tblInvExt (NOLOCK) IE " &
                            "ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName " &
                            "WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.bitInactive = 0)"
        Dim strRes As String = ""
        ' blnDBOpen records whether the connection was already open, so Finally closes it only
        ' when this function opened it.
        Dim blnDBOpen As Boolean = False
        Try
            If (mSystemVariables.cn.State = ConnectionState.Open) Then
                blnDBOpen = True
            Else
                mSystemVariables.cn.Open()
            End If
            Dim objCmd As New SqlClient.SqlCommand(q, mSystemVariables.cn)
            ' The one parameter is matched against the part number and both barcodes, and only
            ' active parts qualify. If several parts match, ExecuteScalar keeps the first row's
            ' value.
            objCmd.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            objCmd.Parameters.AddWithValue("@SQDefLocName", strDefaultInvLocation)
            ' With no matching part, ExecuteScalar returns Nothing and that becomes the result. A
            ' query error is swallowed, and the initial empty string is returned instead.
            strRes = objCmd.ExecuteScalar
        Catch
        Finally
            Try
                If Not (blnDBOpen) Then
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
        Return strRes
    End Function

#End Region

End Class
End Namespace
