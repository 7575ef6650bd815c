' Fills the document picker grid with one row per sales-side document that matches the form's
' filters. RefreshForm picks one SELECT according to invToFind and the cboShowQuotes index. It
' then appends shared customer, category-security and sort clauses and binds the date-range and
' search parameters by name. Finally it reads the rows into flxPicker by column alias. Every
' branch must return the same set of aliases, because the reader loop reads each one by name
' whatever the document type is. The method shares the connection cn with the rest of the form,
' opening it when needed and closing it in Finally.
Namespace NorreLio.PalladiumEnterprise
Partial Class frmSalesDocPicker
    Inherits System.Windows.Forms.Form

#Region "Flexgrids Methods"

    ''' <summary>
    ''' Rebuilds the grid from the database each time it is called. blnCreditNote only matters for
    ''' TypeToFind.Invoices, where True keeps invoices whose number does not start with CN. Every
    ''' other case ignores it, so existing callers can omit it.
    ''' </summary>
    Private Sub RefreshForm(Optional ByVal blnCreditNote As Boolean = False)

        ' While blnFormLoading is True the whole method does nothing. Events raised by combos and
        ' pickers during setup therefore run no query until loading has finished and the filters
        ' hold their final values.
        If blnFormLoading = False Then
            Try
                Dim strSQL As String
                Dim cmd As SqlClient.SqlCommand

                ' The connection is shared with the rest of the form and may already be open. It
                ' is opened here only when it is not, and the Finally block closes it again
                ' whatever happened.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Setting the row count to 1 keeps only the first row and drops every data row
                ' from the previous load. The header stays and the grid starts empty, even if the
                ' query that follows fails.
                flxPicker.Rows.Count = 1
                ' Repainting is suspended while rows are added one by one. The Finally block sets
                ' Redraw back to True, so an exception part-way through cannot leave the grid
                ' frozen.
                flxPicker.Redraw = False

                ' Parameters are added to this command as each clause is appended, so the SQL text
                ' and its parameters are assembled together. SqlClient binds them by name, which
                ' is why @SQStart, @SQEnd and @SQSearch can be added only after the whole
                ' statement has been built.
                cmd = New SqlClient.SqlCommand
                cmd.Connection = cn

                ' Each Case below replaces this value with its own SELECT. The shared clauses
                ' further down then append to whatever the chosen Case produced.
                strSQL = ""

                ' Every branch aliases its columns to the same names: strCustName, strCustDesc,
                ' dteJournalDate, strDocID, strReference, decAmount, bitIsForeign, decAmountF,
                ' strCurrency, bitExcluded, strLocation, strDepartment, strTerm, strSalesName,
                ' decDiscPerc, strDelMethodCode, decDeliveryCost, decDeliveryCostF and
                ' bitApproved. A table that lacks a value supplies a literal 0, '' or 'None', so
                ' the reader loop can treat every document type the same way.
                Select Case invToFind
                    ' Both credit-request modes run the same query. Within it, cboShowQuotes
                    ' chooses the cleared state: index 0 keeps uncleared rows, 1 keeps cleared
                    ' rows, 2 keeps both, and any other index, including -1 for no selection,
                    ' falls back to uncleared.
                    Case TypeToFind.CreditRequests, TypeToFind.CreditRequestsConvert
                        If cboShowQuotes.SelectedIndex = 0 Then
                            ' Credit requests are order documents whose number starts with CR,
                            ' with intDocType 1 and bitIsFromWorkshop 0. The search compares the
                            ' currency-selected total, decTotalF when bitIsForeign is 1 and
                            ' decTotal otherwise. For example, a foreign document with decTotalF
                            ' 980.50 matches a search for 80.5 even when its local total does not.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                        "tblCustomers.strCustDesc, " & _
                                        "tblOrderDoc.dteJournalDate, " & _
                                        "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                        "tblOrderDoc.strReference, " & _
                                        "tblOrderDoc.decTotal AS decAmount, " & _
                                        "tblOrderDoc.bitIsForeign, " & _
                                        "tblOrderDoc.decTotalF AS decAmountF, " & _
                                        "tblOrderDoc.strCurrency, " & _
                                        "0 AS bitExcluded, " & _
                                        "'' AS strLocation, " & _
                                        "'' AS strDepartment, " & _
                                        "'' AS strTerm, 'None' AS strSalesName, " & _
                                        "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                        "0 AS decDeliveryCost, " & _
                                        "0 AS decDeliveryCostF, " & _
                                        "0 AS bitApproved " & _
                                "FROM tblOrderDoc INNER JOIN " & _
                                "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                "WHERE tblOrderDoc.strOrdDocID LIKE 'CR%' AND tblOrderDoc.bitIsFromWorkshop = 0 AND tblOrderDoc.bitCleared = 0 AND tblOrderDoc.intDocType = 1 AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch)"
                        ElseIf cboShowQuotes.SelectedIndex = 1 Then
                            ' Same statement as the uncleared branch except that bitCleared = 1,
                            ' so only credit requests that have already been cleared are listed.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                    "tblCustomers.strCustDesc, " & _
                                    "tblOrderDoc.dteJournalDate, " & _
                                    "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                    "tblOrderDoc.strReference, " & _
                                    "tblOrderDoc.decTotal AS decAmount, " & _
                                    "tblOrderDoc.bitIsForeign, " & _
                                    "tblOrderDoc.decTotalF AS decAmountF, " & _
                                    "tblOrderDoc.strCurrency, " & _
                                    "0 AS bitExcluded, " & _
                                    "'' AS strLocation, " & _
                                    "'' AS strDepartment, " & _
                                    "'' AS strTerm, 'None' AS strSalesName, " & _
                                    "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                    "0 AS decDeliveryCost, " & _
                                    "0 AS decDeliveryCostF, " & _
                                    "0 AS bitApproved " & _
                                "FROM tblOrderDoc INNER JOIN " & _
                                "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                "WHERE tblOrderDoc.strOrdDocID LIKE 'CR%' AND tblOrderDoc.bitIsFromWorkshop = 0 AND tblOrderDoc.bitCleared = 1 AND tblOrderDoc.intDocType = 1 AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch)"
                        ElseIf cboShowQuotes.SelectedIndex = 2 Then
                            ' The bitCleared condition is left out entirely, so cleared and
                            ' uncleared credit requests both appear within the date range.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                    "tblCustomers.strCustDesc, " & _
                                    "tblOrderDoc.dteJournalDate, " & _
                                    "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                    "tblOrderDoc.strReference, " & _
                                    "tblOrderDoc.decTotal AS decAmount, " & _
                                    "tblOrderDoc.bitIsForeign, " & _
                                    "tblOrderDoc.decTotalF AS decAmountF, " & _
                                    "tblOrderDoc.strCurrency, " & _
                                    "0 AS bitExcluded, " & _
                                    "'' AS strLocation, " & _
                                    "'' AS strDepartment, " & _
                                    "'' AS strTerm, 'None' AS strSalesName, " & _
                                    "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                    "0 AS decDeliveryCost, " & _
                                    "0 AS decDeliveryCostF, " & _
                                    "0 AS bitApproved " & _
                                "FROM tblOrderDoc INNER JOIN " & _
                                "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                "WHERE tblOrderDoc.strOrdDocID LIKE 'CR%' AND tblOrderDoc.bitIsFromWorkshop = 0 AND tblOrderDoc.intDocType = 1 AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch)"
                        Else
                            ' Reached for any index other than 0, 1 or 2, including -1 when
                            ' nothing is selected. It repeats the index 0 statement so the picker
                            ' still shows only uncleared credit requests.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                    "tblCustomers.strCustDesc, " & _
                                    "tblOrderDoc.dteJournalDate, " & _
                                    "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                    "tblOrderDoc.strReference, " & _
                                    "tblOrderDoc.decTotal AS decAmount, " & _
                                    "tblOrderDoc.bitIsForeign, " & _
                                    "tblOrderDoc.decTotalF AS decAmountF, " & _
                                    "tblOrderDoc.strCurrency, " & _
                                    "0 AS bitExcluded, " & _
                                    "'' AS strLocation, " & _
                                    "'' AS strDepartment, " & _
                                    "'' AS strTerm, 'None' AS strSalesName, " & _
                                    "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                    "0 AS decDeliveryCost, " & _
                                    "0 AS decDeliveryCostF, " & _
                                    "0 AS bitApproved " & _
                                "FROM tblOrderDoc INNER JOIN " & _
                                "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                "WHERE tblOrderDoc.strOrdDocID LIKE 'CR%' AND tblOrderDoc.bitIsFromWorkshop = 0 AND tblOrderDoc.bitCleared = 0 AND tblOrderDoc.intDocType = 1 AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch)"
                        End If

                        ' A non-empty strCustomerNumber restricts the list to one customer. The
                        ' property is read without a Nothing check, so it must hold at least an
                        ' empty string. If it were Nothing, .Length would throw and the Catch
                        ' would show the error dialog.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblOrderDoc.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If
                    ' Quotes are order documents with intDocType 2, where sales orders use 1.
                    ' Index 0 of cboShowQuotes keeps uncleared quotes and every other index keeps
                    ' all of them.
                    Case TypeToFind.Quotes
                        If cboShowQuotes.SelectedIndex = 0 Then
                            ' Uncleared quotes only. Apart from intDocType 2 and the absence of
                            ' the CR and workshop tests, the column list and search clause match
                            ' those of the credit-request queries.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                "tblCustomers.strCustDesc, " & _
                                "tblOrderDoc.dteJournalDate, " & _
                                "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                "tblOrderDoc.strReference, " & _
                                "tblOrderDoc.decTotal AS decAmount, " & _
                                "tblOrderDoc.bitIsForeign, " & _
                                "tblOrderDoc.decTotalF AS decAmountF, " & _
                                "tblOrderDoc.strCurrency, " & _
                                "0 AS bitExcluded, " & _
                                "'' AS strLocation, " & _
                                "'' AS strDepartment, " & _
                                "'' AS strTerm, 'None' AS strSalesName, " & _
                                "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                "0 AS decDeliveryCost, " & _
                                "0 AS decDeliveryCostF, " & _
                                "0 AS bitApproved " & _
                            "FROM tblOrderDoc INNER JOIN " & _
                            "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                            "WHERE tblOrderDoc.bitCleared = 0 AND tblOrderDoc.intDocType = 2 AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch)"
                        Else
                            ' The bitCleared test is dropped, so quotes are listed regardless of
                            ' cleared state, still limited by type, date and search.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                "tblCustomers.strCustDesc, " & _
                                "tblOrderDoc.dteJournalDate, " & _
                                "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                "tblOrderDoc.strReference, " & _
                                "tblOrderDoc.decTotal AS decAmount, " & _
                                "tblOrderDoc.bitIsForeign, " & _
                                "tblOrderDoc.decTotalF AS decAmountF, " & _
                                "tblOrderDoc.strCurrency, " & _
                                "0 AS bitExcluded, " & _
                                "'' AS strLocation, " & _
                                "'' AS strDepartment, " & _
                                "'' AS strTerm, 'None' AS strSalesName, " & _
                                "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                "0 AS decDeliveryCost, " & _
                                "0 AS decDeliveryCostF, " & _
                                "0 AS bitApproved " & _
                            "FROM tblOrderDoc INNER JOIN " & _
                            "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                            "WHERE tblOrderDoc.intDocType = 2 AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch)"
                        End If

                        ' Same single-customer restriction as in the other cases, bound to its own
                        ' @SQstrCustName parameter. Only one Case runs, so the parameter is never
                        ' added twice.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblOrderDoc.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If

                        ' When blnBookmarks is True, only bookmarked rows remain. The column is
                        ' unqualified and resolves against the joined tables.
                        If blnBookmarks Then
                            strSQL += " AND bitBookmark = 1"
                        End If
                    ' Sales orders use intDocType 1 with no CR prefix test, so credit requests
                    ' stored with the same type also satisfy this filter. Index 0 keeps uncleared
                    ' orders and any other index keeps all of them.
                    Case TypeToFind.SalesOrders
                        If cboShowQuotes.SelectedIndex = 0 Then
                            ' Uncleared sales orders within the date range whose customer,
                            ' description, date, number, reference, currency-selected total or
                            ' currency contains the search text.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                "tblCustomers.strCustDesc, " & _
                                "tblOrderDoc.dteJournalDate, " & _
                                "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                "tblOrderDoc.strReference, " & _
                                "tblOrderDoc.decTotal AS decAmount, " & _
                                "tblOrderDoc.bitIsForeign, " & _
                                "tblOrderDoc.decTotalF AS decAmountF, " & _
                                "tblOrderDoc.strCurrency, " & _
                                "0 AS bitExcluded, " & _
                                "'' AS strLocation, " & _
                                "'' AS strDepartment, " & _
                                "'' AS strTerm, 'None' AS strSalesName, " & _
                                "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                "0 AS decDeliveryCost, " & _
                                "0 AS decDeliveryCostF, " & _
                                "0 AS bitApproved " & _
                            "FROM tblOrderDoc INNER JOIN " & _
                            "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                            "WHERE tblOrderDoc.bitCleared = 0 AND tblOrderDoc.intDocType = 1 AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch)"
                        Else
                            ' All sales orders of type 1 in the date range regardless of
                            ' bitCleared, with the same search columns as the uncleared branch.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                                            "tblCustomers.strCustDesc, " & _
                                                            "tblOrderDoc.dteJournalDate, " & _
                                                            "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                                            "tblOrderDoc.strReference, " & _
                                                            "tblOrderDoc.decTotal AS decAmount, " & _
                                                            "tblOrderDoc.bitIsForeign, " & _
                                                            "tblOrderDoc.decTotalF AS decAmountF, " & _
                                                            "tblOrderDoc.strCurrency, " & _
                                                            "0 AS bitExcluded, " & _
                                                            "'' AS strLocation, " & _
                                                            "'' AS strDepartment, " & _
                                                            "'' AS strTerm, 'None' AS strSalesName, " & _
                                                           "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                                           "0 AS decDeliveryCost, " & _
                                                           "0 AS decDeliveryCostF, " & _
                                                           "0 AS bitApproved " & _
                                                        "FROM tblOrderDoc INNER JOIN " & _
                                                        "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                                        "WHERE tblOrderDoc.intDocType = 1 AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch)"
                        End If

                        ' Restricts sales orders to the single customer in strCustomerNumber when
                        ' it is non-empty.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblOrderDoc.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If

                        ' Bookmark restriction as for quotes, applied only when blnBookmarks is
                        ' True.
                        If blnBookmarks Then
                            strSQL += " AND (bitBookmark = 1)"
                        End If

                        ' When blnCriteriaWorkflow is True, only orders flagged with
                        ' bitInvWorkflowDA = 1 are offered. This is evaluated in addition to the
                        ' bookmark test, so both can narrow the list together.
                        If blnCriteriaWorkflow Then
                            strSQL += " AND (bitInvWorkflowDA = 1)"
                        End If
                    ' Delivery advices come from tblOrderDocDA and, unlike most cases, return real
                    ' salesperson, term, department, discount, delivery method and delivery cost
                    ' values. Index 0 keeps uncleared documents and any other index keeps all of
                    ' them.
                    Case TypeToFind.DeliveryAdvice
                        'change condition to reflect sale amount if bit is foreign
                        If cboShowQuotes.SelectedIndex = 0 Then
                            ' The department column is built by a correlated subquery as the
                            ' number, a space and the description. For example, intDept 12 with
                            ' description Sales gives "12 Sales", and ISNULL turns a missing
                            ' department into ''. Those derived values, and both delivery cost
                            ' columns, are also searched, so a search can hit a department's name
                            ' or a cost.
                            strSQL = "SELECT tblOrderDocDA.strCustName, " & _
                                                        "tblCustomers.strCustDesc, " & _
                                                        "tblOrderDocDA.dteJournalDate, " & _
                                                        "tblOrderDocDA.strOrdDADocID AS strDocID, " & _
                                                        "tblOrderDocDA.strReference, " & _
                                                        "tblOrderDocDA.decTotal AS decAmount, " & _
                                                        "tblOrderDocDA.bitIsForeign, " & _
                                                        "tblOrderDocDA.decTotalF AS decAmountF, " & _
                                                        "tblOrderDocDA.strCurrency, " & _
                                                        "tblOrderDocDA.strSalesName, " & _
                                                        "tblOrderDocDA.strTerm, " & _
                                                        "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDocDA.intDept)),'') AS strDepartment, " & _
                                                        "tblOrderDocDA.decDiscPerc, ISNULL(tblOrderDocDA.strDelMethodCode,'') AS strDelMethodCode, " & _
                                                        "tblOrderDocDA.decDeliveryCost, " & _
                                                        "tblOrderDocDA.decDeliveryCostF, " & _
                                                        "0 AS bitExcluded, " & _
                                                        "'' AS strLocation, " & _
                                                        "0 AS bitApproved " & _
                                                      "FROM tblOrderDocDA INNER JOIN " & _
                                                       "tblCustomers ON tblOrderDocDA.strCustName = tblCustomers.strCustName " & _
                                                       "WHERE (tblOrderDocDA.bitCleared = 0) AND (tblOrderDocDA.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDocDA.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDocDA.dteJournalDate LIKE @SQSearch OR tblOrderDocDA.strOrdDADocID LIKE @SQSearch OR tblOrderDocDA.strReference LIKE @SQSearch OR CASE WHEN tblOrderDocDA.bitIsForeign = 1 THEN tblOrderDocDA.decTotalF ELSE tblOrderDocDA.decTotal END LIKE @SQSearch OR tblOrderDocDA.strCurrency LIKE @SQSearch OR tblOrderDocDA.strSalesName LIKE @SQSearch OR tblOrderDocDA.strTerm LIKE @SQSearch OR ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDocDA.intDept)),'') LIKE @SQSearch OR tblOrderDocDA.decDiscPerc LIKE @SQSearch OR ISNULL(tblOrderDocDA.strDelMethodCode,'') LIKE @SQSearch OR tblOrderDocDA.decDeliveryCost LIKE @SQSearch OR tblOrderDocDA.decDeliveryCostF LIKE @SQSearch)"
                        Else
                            ' Same columns and search as the uncleared delivery-advice branch,
                            ' without the bitCleared condition.
                            strSQL = "SELECT tblOrderDocDA.strCustName, " & _
                                       "tblCustomers.strCustDesc, " & _
                                       "tblOrderDocDA.dteJournalDate, " & _
                                       "tblOrderDocDA.strOrdDADocID AS strDocID, " & _
                                       "tblOrderDocDA.strReference, " & _
                                       "tblOrderDocDA.decTotal AS decAmount, " & _
                                       "tblOrderDocDA.bitIsForeign, " & _
                                       "tblOrderDocDA.decTotalF AS decAmountF, " & _
                                       "tblOrderDocDA.strCurrency, " & _
                                       "tblOrderDocDA.strSalesName, " & _
                                       "tblOrderDocDA.strTerm, " & _
                                       "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDocDA.intDept)),'') AS strDepartment, " & _
                                       "tblOrderDocDA.decDiscPerc, ISNULL(tblOrderDocDA.strDelMethodCode,'') AS strDelMethodCode, " & _
                                       "tblOrderDocDA.decDeliveryCost, " & _
                                       "tblOrderDocDA.decDeliveryCostF, " & _
                                       "0 AS bitExcluded, " & _
                                       "'' AS strLocation, " & _
                                       "0 AS bitApproved " & _
                                     "FROM tblOrderDocDA INNER JOIN " & _
                                      "tblCustomers ON tblOrderDocDA.strCustName = tblCustomers.strCustName " & _
                                      "WHERE (tblOrderDocDA.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDocDA.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDocDA.dteJournalDate LIKE @SQSearch OR tblOrderDocDA.strOrdDADocID LIKE @SQSearch OR tblOrderDocDA.strReference LIKE @SQSearch OR CASE WHEN tblOrderDocDA.bitIsForeign = 1 THEN tblOrderDocDA.decTotalF ELSE tblOrderDocDA.decTotal END LIKE @SQSearch OR tblOrderDocDA.strCurrency LIKE @SQSearch OR tblOrderDocDA.strSalesName LIKE @SQSearch OR tblOrderDocDA.strTerm LIKE @SQSearch OR ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDocDA.intDept)),'') LIKE @SQSearch OR tblOrderDocDA.decDiscPerc LIKE @SQSearch OR ISNULL(tblOrderDocDA.strDelMethodCode,'') LIKE @SQSearch OR tblOrderDocDA.decDeliveryCost LIKE @SQSearch OR tblOrderDocDA.decDeliveryCostF LIKE @SQSearch)"
                        End If

                        ' The customer restriction names tblOrderDocDA explicitly, because this
                        ' case reads that table rather than tblOrderDoc.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblOrderDocDA.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If
                    ' Invoices come from tblInvoiceDoc, excluding history rows (bitHistoryTrans =
                    ' 0) and workshop documents. Whether credit notes, numbers starting with CN,
                    ' are included depends on blnCreditNote and the PL_ARCreateReturn setting.
                    Case TypeToFind.Invoices
                        ' Picking for a credit note: only documents whose number does not start
                        ' with CN are listed, so existing credit notes cannot be picked as the
                        ' source.
                        If blnCreditNote Then
                            strSQL = "SELECT tblInvoiceDoc.strCustName, " & _
                            "tblCustomers.strCustDesc, " & _
                            "tblInvoiceDoc.dteJournalDate, " & _
                            "tblInvoiceDoc.strInvDocID AS strDocID, " & _
                            "tblInvoiceDoc.strReference, " & _
                            "tblInvoiceDoc.decTotal AS decAmount, " & _
                            "tblInvoiceDoc.bitIsForeign, " & _
                            "tblInvoiceDoc.decTotalF AS decAmountF, " & _
                            "tblInvoiceDoc.strCurrency, " & _
                            "0 AS bitExcluded, " & _
                            "'' AS strLocation, " & _
                            "'' AS strDepartment, " & _
                            "'' AS strTerm, 'None' AS strSalesName, " & _
                            "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                            "0 AS decDeliveryCost, " & _
                            "0 AS decDeliveryCostF, " & _
                            "0 AS bitApproved " & _
                        "FROM tblInvoiceDoc INNER JOIN " & _
                        "tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                            "WHERE tblInvoiceDoc.strInvDocID NOT LIKE 'CN%' AND tblInvoiceDoc.bitIsFromWorkshop = 0 AND tblInvoiceDoc.bitHistoryTrans = 0 AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblInvoiceDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblInvoiceDoc.dteJournalDate LIKE @SQSearch OR tblInvoiceDoc.strInvDocID LIKE @SQSearch OR tblInvoiceDoc.strReference LIKE @SQSearch OR CASE WHEN tblInvoiceDoc.bitIsForeign = 1 THEN tblInvoiceDoc.decTotalF ELSE tblInvoiceDoc.decTotal END LIKE @SQSearch OR tblInvoiceDoc.strCurrency LIKE @SQSearch)"
                        ElseIf mSystemVariables.PL_ARCreateReturn = 1 Then
                            ' When PL_ARCreateReturn equals 1 the statement is identical to the
                            ' credit-note branch, so CN documents are excluded here as well.
                            strSQL = "SELECT tblInvoiceDoc.strCustName, " & _
                    "tblCustomers.strCustDesc, " & _
                    "tblInvoiceDoc.dteJournalDate, " & _
                    "tblInvoiceDoc.strInvDocID AS strDocID, " & _
                    "tblInvoiceDoc.strReference, " & _
                    "tblInvoiceDoc.decTotal AS decAmount, " & _
                    "tblInvoiceDoc.bitIsForeign, " & _
                    "tblInvoiceDoc.decTotalF AS decAmountF, " & _
                    "tblInvoiceDoc.strCurrency, " & _
                    "0 AS bitExcluded, " & _
                    "'' AS strLocation, " & _
                    "'' AS strDepartment, " & _
                    "'' AS strTerm, 'None' AS strSalesName, " & _
                    "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                    "0 AS decDeliveryCost, " & _
                    "0 AS decDeliveryCostF, " & _
                    "0 AS bitApproved " & _
                "FROM tblInvoiceDoc INNER JOIN " & _
                "tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                    "WHERE tblInvoiceDoc.strInvDocID NOT LIKE 'CN%' AND tblInvoiceDoc.bitIsFromWorkshop = 0 AND tblInvoiceDoc.bitHistoryTrans = 0 AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblInvoiceDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblInvoiceDoc.dteJournalDate LIKE @SQSearch OR tblInvoiceDoc.strInvDocID LIKE @SQSearch OR tblInvoiceDoc.strReference LIKE @SQSearch OR CASE WHEN tblInvoiceDoc.bitIsForeign = 1 THEN tblInvoiceDoc.decTotalF ELSE tblInvoiceDoc.decTotal END LIKE @SQSearch OR tblInvoiceDoc.strCurrency LIKE @SQSearch)"
                        Else
                            ' In every other case CN documents are not filtered out, so invoices
                            ' and credit notes are listed together, still excluding history and
                            ' workshop rows.
                            strSQL = "SELECT tblInvoiceDoc.strCustName, " & _
                            "tblCustomers.strCustDesc, " & _
                            "tblInvoiceDoc.dteJournalDate, " & _
                            "tblInvoiceDoc.strInvDocID AS strDocID, " & _
                            "tblInvoiceDoc.strReference, " & _
                            "tblInvoiceDoc.decTotal AS decAmount, " & _
                            "tblInvoiceDoc.bitIsForeign, " & _
                            "tblInvoiceDoc.decTotalF AS decAmountF, " & _
                            "tblInvoiceDoc.strCurrency, " & _
                            "0 AS bitExcluded, " & _
                            "'' AS strLocation, " & _
                            "'' AS strDepartment, " & _
                            "'' AS strTerm, 'None' AS strSalesName, " & _
                            "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                            "0 AS decDeliveryCost, " & _
                            "0 AS decDeliveryCostF, " & _
                            "0 AS bitApproved " & _
                        "FROM tblInvoiceDoc INNER JOIN " & _
                        "tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                            "WHERE tblInvoiceDoc.bitHistoryTrans = 0 AND tblInvoiceDoc.bitIsFromWorkshop = 0 AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblInvoiceDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblInvoiceDoc.dteJournalDate LIKE @SQSearch OR tblInvoiceDoc.strInvDocID LIKE @SQSearch OR tblInvoiceDoc.strReference LIKE @SQSearch OR CASE WHEN tblInvoiceDoc.bitIsForeign = 1 THEN tblInvoiceDoc.decTotalF ELSE tblInvoiceDoc.decTotal END LIKE @SQSearch OR tblInvoiceDoc.strCurrency LIKE @SQSearch)"
                        End If

                        ' Single-customer restriction on tblInvoiceDoc, added only when
                        ' strCustomerNumber is non-empty.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblInvoiceDoc.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If

                        ' Bookmark restriction applies to whichever of the three invoice
                        ' statements was chosen.
                        If blnBookmarks Then
                            strSQL += " AND bitBookmark = 1"
                        End If
                    ' Contract bills come from tblContractBill. cboShowQuotes is not consulted
                    ' here; only the PL_ARCreateReturn setting changes the statement.
                    Case TypeToFind.ContractBillInvoice
                        If mSystemVariables.PL_ARCreateReturn = 1 Then
                            ' With PL_ARCreateReturn equal to 1, contract bills numbered with a CN
                            ' prefix are left out. There is no cleared or history condition, so
                            ' the date range and search alone decide the rest.
                            strSQL = "SELECT tblContractBill.strCustName, " & _
                            "tblCustomers.strCustDesc, " & _
                            "tblContractBill.dteJournalDate, " & _
                            "tblContractBill.strContDocID AS strDocID, " & _
                            "tblContractBill.strReference, " & _
                            "tblContractBill.decTotal AS decAmount, " & _
                            "tblContractBill.bitIsForeign, " & _
                            "tblContractBill.decTotalF AS decAmountF, " & _
                            "tblContractBill.strCurrency, " & _
                            "0 AS bitExcluded, " & _
                            "'' AS strLocation, " & _
                            "'' AS strDepartment, " & _
                            "'' AS strTerm, 'None' AS strSalesName, " & _
                            "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                            "0 AS decDeliveryCost, " & _
                            "0 AS decDeliveryCostF, " & _
                            "0 AS bitApproved " & _
                        "FROM tblContractBill INNER JOIN " & _
                        "tblCustomers ON tblContractBill.strCustName = tblCustomers.strCustName " & _
                            "WHERE tblContractBill.strContDocID NOT LIKE 'CN%' " & _
                                " AND (tblContractBill.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                "AND " & _
                                    "(tblContractBill.strCustName LIKE @SQSearch " & _
                                    "OR tblCustomers.strCustDesc LIKE @SQSearch " & _
                                    "OR tblContractBill.dteJournalDate LIKE @SQSearch " & _
                                    "OR tblContractBill.strContDocID LIKE @SQSearch " & _
                                    "OR tblContractBill.strReference LIKE @SQSearch " & _
                                    "OR CASE WHEN tblContractBill.bitIsForeign = 1 THEN tblContractBill.decTotalF ELSE tblContractBill.decTotal END LIKE @SQSearch " & _
                                    "OR tblContractBill.strCurrency LIKE @SQSearch)"
                        Else
                            ' Without that setting, every contract bill in the date range that
                            ' matches the search is listed, CN-prefixed ones included.
                            strSQL = "SELECT tblContractBill.strCustName, " & _
                            "tblCustomers.strCustDesc, " & _
                            "tblContractBill.dteJournalDate, " & _
                            "tblContractBill.strContDocID AS strDocID, " & _
                            "tblContractBill.strReference, " & _
                            "tblContractBill.decTotal AS decAmount, " & _
                            "tblContractBill.bitIsForeign, " & _
                            "tblContractBill.decTotalF AS decAmountF, " & _
                            "tblContractBill.strCurrency, " & _
                            "0 AS bitExcluded, " & _
                            "'' AS strLocation, " & _
                            "'' AS strDepartment, " & _
                            "'' AS strTerm, 'None' AS strSalesName, " & _
                            "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                            "0 AS decDeliveryCost, " & _
                            "0 AS decDeliveryCostF, " & _
                            "0 AS bitApproved " & _
                        "FROM tblContractBill INNER JOIN " & _
                        "tblCustomers ON tblContractBill.strCustName = tblCustomers.strCustName " & _
                            "WHERE (tblContractBill.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblContractBill.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblContractBill.dteJournalDate LIKE @SQSearch OR tblContractBill.strContDocID LIKE @SQSearch OR tblContractBill.strReference LIKE @SQSearch OR CASE WHEN tblContractBill.bitIsForeign = 1 THEN tblContractBill.decTotalF ELSE tblContractBill.decTotal END LIKE @SQSearch OR tblContractBill.strCurrency LIKE @SQSearch)"
                        End If

                        ' Single-customer restriction qualified with tblContractBill.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblContractBill.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If
                    ' Credit notes are the reverse of the invoice filter: only tblInvoiceDoc rows
                    ' whose number starts with CN, outside history and workshop. cboShowQuotes and
                    ' the PL_ARCreateReturn setting do not affect this case.
                    Case TypeToFind.CreditNotes
                        ' Each field tested against the search is joined by OR inside one
                        ' parenthesised group. A credit note therefore needs to match the text in
                        ' only one of those fields to stay in the list.
                        strSQL = "SELECT tblInvoiceDoc.strCustName, " & _
                            "tblCustomers.strCustDesc, " & _
                            "tblInvoiceDoc.dteJournalDate, " & _
                            "tblInvoiceDoc.strInvDocID AS strDocID, " & _
                            "tblInvoiceDoc.strReference, " & _
                            "tblInvoiceDoc.decTotal AS decAmount, " & _
                            "tblInvoiceDoc.bitIsForeign, " & _
                            "tblInvoiceDoc.decTotalF AS decAmountF, " & _
                            "tblInvoiceDoc.strCurrency, " & _
                            "0 AS bitExcluded, " & _
                            "'' AS strLocation, " & _
                            "'' AS strDepartment, " & _
                            "'' AS strTerm, 'None' AS strSalesName, " & _
                            "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                            "0 AS decDeliveryCost, " & _
                            "0 AS decDeliveryCostF, " & _
                            "0 AS bitApproved " & _
                        "FROM tblInvoiceDoc INNER JOIN " & _
                        "tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                            "WHERE tblInvoiceDoc.strInvDocID LIKE 'CN%' AND tblInvoiceDoc.bitHistoryTrans = 0 AND tblInvoiceDoc.bitIsFromWorkshop = 0" & _
                            "AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                            "(tblInvoiceDoc.strCustName LIKE @SQSearch OR " & _
                            "tblCustomers.strCustDesc LIKE @SQSearch OR " & _
                            "tblInvoiceDoc.dteJournalDate LIKE @SQSearch OR " & _
                            "tblInvoiceDoc.strInvDocID LIKE @SQSearch OR " & _
                            "tblInvoiceDoc.strReference LIKE @SQSearch OR " & _
                            "CASE WHEN tblInvoiceDoc.bitIsForeign = 1 THEN tblInvoiceDoc.decTotalF ELSE tblInvoiceDoc.decTotal END LIKE @SQSearch OR " & _
                            "tblInvoiceDoc.strCurrency LIKE @SQSearch)"

                        ' Single-customer restriction on credit notes when strCustomerNumber is
                        ' non-empty.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblInvoiceDoc.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If

                        ' Bookmark restriction on credit notes when blnBookmarks is True.
                        If blnBookmarks Then
                            strSQL += " AND bitBookmark = 1"
                        End If
                    ' Quotes and sales orders together: no intDocType condition is applied, so
                    ' both types appear. Rows are limited to uncleared documents whose customer
                    ' has bitInvWorkflowSO = 1. With PL_ARCreateReturn equal to 1, CR-numbered
                    ' documents are also excluded.
                    Case TypeToFind.QuotesAndSalesOrders
                        If mSystemVariables.PL_ARCreateReturn = 1 Then
                            ' The WHERE clause holds two search groups joined by AND, so a row
                            ' must match @SQSearch in both. The first compares decTotal, decTotalF
                            ' and both delivery costs separately. The second compares the
                            ' currency-selected total and delivery cost. For example, a foreign
                            ' row with decTotalF 500 and decTotal 9000 matches a search for 500 in
                            ' both groups, through decTotalF in each.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                "tblCustomers.strCustDesc, " & _
                                "tblOrderDoc.dteJournalDate, " & _
                                "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                "tblOrderDoc.strReference, " & _
                                "tblOrderDoc.decTotal AS decAmount, " & _
                                "tblOrderDoc.bitIsForeign, " & _
                                "tblOrderDoc.decTotalF AS decAmountF, " & _
                                "tblOrderDoc.strCurrency, " & _
                                "tblOrderDoc.strSalesName, " & _
                                "tblOrderDoc.strTerm, " & _
                                "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept)),'') AS strDepartment, " & _
                                "tblOrderDoc.decDiscPerc, ISNULL(tblOrderDoc.strDelMethodCode,'') AS strDelMethodCode, " & _
                                "tblOrderDoc.decDeliveryCost, " & _
                                "tblOrderDoc.decDeliveryCostF, " & _
                                "0 AS bitExcluded, " & _
                                "'' AS strLocation, " & _
                                "0 AS bitApproved " & _
                      "FROM tblOrderDoc INNER JOIN " & _
                       "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                       "WHERE tblOrderDoc.strOrdDocID NOT LIKE 'CR%' AND tblOrderDoc.bitCleared = 0 " & _
                            "AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblCustomers.bitInvWorkflowSO = 1) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch " & _
                            "OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR tblOrderDoc.decTotal LIKE @SQSearch OR tblOrderDoc.bitIsForeign LIKE @SQSearch OR " & _
                            "tblOrderDoc.decTotalF LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch OR tblOrderDoc.strSalesName LIKE @SQSearch OR " & _
                            "tblOrderDoc.strTerm LIKE @SQSearch OR " & _
                            "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept)),'') LIKE @SQSearch OR " & _
                            "tblOrderDoc.decDiscPerc LIKE @SQSearch OR " & _
                            "ISNULL(tblOrderDoc.strDelMethodCode,'') LIKE @SQSearch OR " & _
                            "tblOrderDoc.decDeliveryCost LIKE @SQSearch OR " & _
                            "tblOrderDoc.decDeliveryCostF LIKE @SQSearch" & _
                            ")" & _
                      " AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch OR tblOrderDoc.strSalesName LIKE @SQSearch OR " & _
                            "tblOrderDoc.strTerm LIKE @SQSearch OR " & _
                            "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept)),'') LIKE @SQSearch OR " & _
                            "tblOrderDoc.decDiscPerc LIKE @SQSearch OR " & _
                            "ISNULL(tblOrderDoc.strDelMethodCode,'') LIKE @SQSearch OR " & _
                            "CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decDeliveryCostF ELSE tblOrderDoc.decDeliveryCost END LIKE @SQSearch" & _
                            ")"
                        Else
                            ' The same statement without the CR prefix test, used when
                            ' PL_ARCreateReturn is not 1, so credit requests of either type can
                            ' appear if uncleared and workflow-enabled.
                            strSQL = "SELECT tblOrderDoc.strCustName, " & _
                                       "tblCustomers.strCustDesc, " & _
                                       "tblOrderDoc.dteJournalDate, " & _
                                       "tblOrderDoc.strOrdDocID AS strDocID, " & _
                                       "tblOrderDoc.strReference, " & _
                                       "tblOrderDoc.decTotal AS decAmount, " & _
                                       "tblOrderDoc.bitIsForeign, " & _
                                       "tblOrderDoc.decTotalF AS decAmountF, " & _
                                       "tblOrderDoc.strCurrency, " & _
                                       "tblOrderDoc.strSalesName, " & _
                                       "tblOrderDoc.strTerm, " & _
                                       "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept)),'') AS strDepartment, " & _
                                       "tblOrderDoc.decDiscPerc, ISNULL(tblOrderDoc.strDelMethodCode,'') AS strDelMethodCode, " & _
                                       "tblOrderDoc.decDeliveryCost, " & _
                                       "tblOrderDoc.decDeliveryCostF, " & _
                                       "0 AS bitExcluded, " & _
                                       "'' AS strLocation, " & _
                                       "0 AS bitApproved " & _
                                     "FROM tblOrderDoc INNER JOIN " & _
                                     "tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                              "WHERE tblOrderDoc.bitCleared = 0 AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblCustomers.bitInvWorkflowSO = 1) AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch " & _
                            "OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR tblOrderDoc.decTotal LIKE @SQSearch OR tblOrderDoc.bitIsForeign LIKE @SQSearch OR " & _
                            "tblOrderDoc.decTotalF LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch OR tblOrderDoc.strSalesName LIKE @SQSearch OR " & _
                            "tblOrderDoc.strTerm LIKE @SQSearch OR " & _
                            "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept)),'') LIKE @SQSearch OR " & _
                            "tblOrderDoc.decDiscPerc LIKE @SQSearch OR " & _
                            "ISNULL(tblOrderDoc.strDelMethodCode,'') LIKE @SQSearch OR " & _
                            "tblOrderDoc.decDeliveryCost LIKE @SQSearch OR " & _
                            "tblOrderDoc.decDeliveryCostF LIKE @SQSearch" & _
                            ")" & _
                            " AND (tblOrderDoc.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblOrderDoc.dteJournalDate LIKE @SQSearch OR tblOrderDoc.strOrdDocID LIKE @SQSearch OR tblOrderDoc.strReference LIKE @SQSearch OR CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decTotalF ELSE tblOrderDoc.decTotal END LIKE @SQSearch OR tblOrderDoc.strCurrency LIKE @SQSearch OR tblOrderDoc.strSalesName LIKE @SQSearch OR " & _
                            "tblOrderDoc.strTerm LIKE @SQSearch OR " & _
                            "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept)),'') LIKE @SQSearch OR " & _
                            "tblOrderDoc.decDiscPerc LIKE @SQSearch OR " & _
                            "ISNULL(tblOrderDoc.strDelMethodCode,'') LIKE @SQSearch OR " & _
                            "CASE WHEN tblOrderDoc.bitIsForeign = 1 THEN tblOrderDoc.decDeliveryCostF ELSE tblOrderDoc.decDeliveryCost END LIKE @SQSearch" & _
                            ")"
                        End If

                        ' Single-customer restriction on tblOrderDoc for the combined quote and
                        ' order list.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblOrderDoc.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If

                        ' Bookmark restriction on the combined list when blnBookmarks is True.
                        If blnBookmarks Then
                            strSQL += " AND bitBookmark = 1"
                        End If

                    ' The quote system reads tblOrderDocQ, where declined quotes are always
                    ' hidden. Index 0 of cboShowQuotes additionally hides cleared quotes; any
                    ' other index shows cleared and uncleared quotes alike.
                    Case TypeToFind.QuoteSystem
                        If cboShowQuotes.SelectedIndex = 0 Then
                            ' strSoldTo and strShipTo are returned under the strCustName and
                            ' strCustDesc aliases, so the grid's customer columns show them. The
                            ' LEFT JOIN keeps quotes with no matching customer. This is the only
                            ' case that returns real bitApproved, strApprovedBy and
                            ' dteApprovedDate values, and approval fields are searchable too.
                            strSQL = "SELECT tblOrderDocQ.strSoldTo AS strCustName, " & _
                                   "tblOrderDocQ.strShipTo AS strCustDesc, " & _
                                   "tblOrderDocQ.dteJournalDate, " & _
                                   "tblOrderDocQ.strOrdDocID AS strDocID, " & _
                                   "tblOrderDocQ.strReference, " & _
                                   "tblOrderDocQ.decTotal AS decAmount, " & _
                                   "tblOrderDocQ.bitIsForeign, " & _
                                   "tblOrderDocQ.decTotalF AS decAmountF, " & _
                                   "tblOrderDocQ.strCurrency, " & _
                                   "tblOrderDocQ.bitApproved, " & _
                                   "tblOrderDocQ.strApprovedBy, " & _
                                   "tblOrderDocQ.dteApprovedDate, " & _
                                   "0 AS bitExcluded, " & _
                                   "'' AS strLocation, " & _
                                   "'' AS strDepartment, " & _
                                   "'' AS strTerm, 'None' AS strSalesName, " & _
                                   "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                   "0 AS decDeliveryCost, " & _
                                   "0 AS decDeliveryCostF " & _
                                   "FROM tblOrderDocQ " & _
                                   "LEFT JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName " & _
                                   "WHERE tblOrderDocQ.bitCleared = 0 AND tblOrderDocQ.bitDeclined = 0 AND (tblOrderDocQ.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDocQ.strSoldTo LIKE @SQSearch OR tblOrderDocQ.strShipTo LIKE @SQSearch OR tblOrderDocQ.dteJournalDate LIKE @SQSearch OR tblOrderDocQ.strOrdDocID LIKE @SQSearch OR tblOrderDocQ.strReference LIKE @SQSearch OR CASE WHEN tblOrderDocQ.bitIsForeign = 1 THEN tblOrderDocQ.decTotalF ELSE tblOrderDocQ.decTotal END LIKE @SQSearch OR tblOrderDocQ.strCurrency LIKE @SQSearch OR tblOrderDocQ.bitApproved LIKE @SQSearch OR tblOrderDocQ.strApprovedBy LIKE @SQSearch OR tblOrderDocQ.dteApprovedDate LIKE @SQSearch) "

                        Else
                            ' Identical to the previous branch except that bitCleared is not
                            ' tested, so cleared quotes are listed as long as they are not
                            ' declined.
                            strSQL = "SELECT tblOrderDocQ.strSoldTo AS strCustName, " & _
                                   "tblOrderDocQ.strShipTo AS strCustDesc, " & _
                                   "tblOrderDocQ.dteJournalDate, " & _
                                   "tblOrderDocQ.strOrdDocID AS strDocID, " & _
                                   "tblOrderDocQ.strReference, " & _
                                   "tblOrderDocQ.decTotal AS decAmount, " & _
                                   "tblOrderDocQ.bitIsForeign, " & _
                                   "tblOrderDocQ.decTotalF AS decAmountF, " & _
                                   "tblOrderDocQ.strCurrency, " & _
                                   "tblOrderDocQ.bitApproved, " & _
                                   "tblOrderDocQ.strApprovedBy, " & _
                                   "tblOrderDocQ.dteApprovedDate, " & _
                                   "0 AS bitExcluded, " & _
                                   "'' AS strLocation, " & _
                                   "'' AS strDepartment, " & _
                                   "'' AS strTerm, 'None' AS strSalesName, " & _
                                   "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                   "0 AS decDeliveryCost, " & _
                                   "0 AS decDeliveryCostF " & _
                                   "FROM tblOrderDocQ " & _
                                   "LEFT JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName " & _
                                   "WHERE tblOrderDocQ.bitDeclined = 0 AND (tblOrderDocQ.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDocQ.strSoldTo LIKE @SQSearch OR tblOrderDocQ.strShipTo LIKE @SQSearch OR tblOrderDocQ.dteJournalDate LIKE @SQSearch OR tblOrderDocQ.strOrdDocID LIKE @SQSearch OR tblOrderDocQ.strReference LIKE @SQSearch OR CASE WHEN tblOrderDocQ.bitIsForeign = 1 THEN tblOrderDocQ.decTotalF ELSE tblOrderDocQ.decTotal END LIKE @SQSearch OR tblOrderDocQ.strCurrency LIKE @SQSearch OR tblOrderDocQ.bitApproved LIKE @SQSearch OR tblOrderDocQ.strApprovedBy LIKE @SQSearch OR tblOrderDocQ.dteApprovedDate LIKE @SQSearch) "
                        End If
                        ' The single-customer filter compares tblOrderDocQ.strCustName, the linked
                        ' customer, not the strSoldTo value shown in the grid.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblOrderDocQ.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If

                    ' New pick tickets: uncleared and not yet picked. The order document is joined
                    ' so that its department can be shown and filtered. This is also the only case
                    ' whose bitExcluded value can be 1, which makes the reader skip the row after
                    ' the query returns.
                    Case TypeToFind.PickTicketsNew
                        ' strLocation counts the distinct locations on the ticket's detail lines
                        ' and shows <MULTIPLE> when there are more than one, otherwise the single
                        ' location or ''. For bitExcluded, when @SQLocation is '%%' the inner
                        ' value is 1 and nothing is excluded. Otherwise a ticket with no line at
                        ' that location has no row in the grouped count, ISNULL gives 0, and
                        ' bitExcluded becomes 1.
                        strSQL = "SELECT tblPickTickets.strCustName, " & _
                                            "tblCustomers.strCustDesc, " & _
                                            "tblPickTickets.dteJournalDate, " & _
                                            "tblPickTickets.strPkTkDocID AS strDocID, " & _
                                            "tblPickTickets.strReference, " & _
                                            "CASE WHEN (SELECT COUNT(Z.strLocation) FROM (SELECT strLocation FROM tblPickTicketsDT WHERE (strPkTkDocID = tblPickTickets.strPkTkDocID) GROUP BY strLocation) Z) > 1 THEN '<MULTIPLE>' ELSE ISNULL((SELECT strLocation FROM tblPickTicketsDT WHERE (strPkTkDocID = tblPickTickets.strPkTkDocID) GROUP BY strLocation),'') END AS strLocation, " & _
                                            "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept)),'') AS strDepartment, " & _
                                            "CASE WHEN CASE WHEN @SQLocation = '%%' THEN 1 ELSE ISNULL((SELECT COUNT(strLocation) FROM tblPickTicketsDT WHERE (strPkTkDocID = tblPickTickets.strPkTkDocID) AND (strLocation = @SQLocation) GROUP BY strLocation),0) END = 0 THEN 1 ELSE 0 END AS bitExcluded, " & _
                                            "0 AS decAmount, " & _
                                            "0 AS bitIsForeign, " & _
                                            "0 AS decAmountF, " & _
                                            "'' AS strCurrency, " & _
                                            "'' AS strTerm, 'None' AS strSalesName, " & _
                                            "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                            "0 AS decDeliveryCost, " & _
                                            "0 AS decDeliveryCostF, " & _
                                            "0 AS bitApproved, " & _
                                            "tblPickTickets.strOrdDocID " & _
                                          "FROM tblPickTickets INNER JOIN " & _
                                          "tblOrderDoc ON tblPickTickets.strOrdDocID = tblOrderDoc.strOrdDocID INNER JOIN " & _
                                           "tblCustomers ON tblPickTickets.strCustName = tblCustomers.strCustName " & _
                                           "WHERE tblPickTickets.bitCleared = 0 AND tblPickTickets.bitPicked = 0 AND (tblPickTickets.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblPickTickets.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblPickTickets.dteJournalDate LIKE @SQSearch " & _
                                            "OR tblPickTickets.strPkTkDocID LIKE @SQSearch OR tblPickTickets.strReference LIKE @SQSearch OR " & _
                                            "CASE WHEN (SELECT COUNT(Z.strLocation) FROM (SELECT strLocation FROM tblPickTicketsDT WHERE (strPkTkDocID = tblPickTickets.strPkTkDocID) GROUP BY strLocation) Z) > 1 THEN '<MULTIPLE>' ELSE ISNULL((SELECT strLocation FROM tblPickTicketsDT WHERE (strPkTkDocID = tblPickTickets.strPkTkDocID) GROUP BY strLocation),'') END LIKE @SQSearch OR " & _
                                            "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept)),'') LIKE @SQSearch)"

                        ' Here the single-customer test is applied to the joined tblOrderDoc row
                        ' rather than to the pick ticket itself.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblOrderDoc.strCustName = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If

                        ' Index 0 of cboLocation means no location filter. Any higher index passes
                        ' the displayed location text as the value the exclusion test compares
                        ' against.
                        If cboLocation.SelectedIndex > 0 Then
                            cmd.Parameters.AddWithValue("@SQLocation", cboLocation.Text)
                        Else
                            ' '%%' is the marker the bitExcluded expression compares with equality
                            ' to mean all locations. It is not used with LIKE here.
                            cmd.Parameters.AddWithValue("@SQLocation", "%%")
                        End If

                        ' Index 0 of cboDepartment means all departments; a higher index adds an
                        ' exact match on the order's intDept.
                        If cboDepartment.SelectedIndex > 0 Then
                            ' The department entry is taken to have the same "number space
                            ' description" shape that strDepartment is built with. For example,
                            ' "12 Sales" splits to "12" and binds 12.
                            strSQL += " AND tblOrderDoc.intDept = @SQDept"
                            ' The department text up to the first space must convert with CInt.
                            ' If it does not, CInt throws before the query runs and the Catch
                            ' reports it.
                            cmd.Parameters.AddWithValue("@SQDept", CInt(Split(cboDepartment.Text, " ")(0)))
                        End If

                    ' Picked pick tickets: uncleared with bitPicked = 1. No order join is made
                    ' here, so no location, department, customer-number or amount filters apply in
                    ' this case.
                    Case TypeToFind.PickTicketsPicked
                        ' strOrdDocID is selected as an extra column because the reader fills grid
                        ' column 5 from it for both pick-ticket cases.
                        strSQL = "SELECT tblPickTickets.strCustName, " & _
                                            "tblCustomers.strCustDesc, " & _
                                            "tblPickTickets.dteJournalDate, " & _
                                            "tblPickTickets.strPkTkDocID AS strDocID, " & _
                                            "tblPickTickets.strReference, " & _
                                       "0 AS decAmount, " & _
                                        "0 AS bitIsForeign, " & _
                                    "0 AS decAmountF, " & _
                                    "'' AS strCurrency, " & _
                                    "0 AS bitExcluded, " & _
                                    "'' AS strLocation, " & _
                                    "'' AS strDepartment, " & _
                                    "'' AS strTerm, 'None' AS strSalesName, " & _
                                    "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                    "0 AS decDeliveryCost, " & _
                                    "0 AS decDeliveryCostF, " & _
                                    "0 AS bitApproved, " & _
                                    "tblPickTickets.strOrdDocID " & _
                                   "FROM tblPickTickets INNER JOIN " & _
                                   "tblCustomers ON tblPickTickets.strCustName = tblCustomers.strCustName " & _
                                   "WHERE tblPickTickets.bitCleared = 0 AND tblPickTickets.bitPicked = 1 AND (tblPickTickets.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblPickTickets.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblPickTickets.dteJournalDate LIKE @SQSearch OR tblPickTickets.strPkTkDocID LIKE @SQSearch OR tblPickTickets.strReference LIKE @SQSearch)"

                    ' Shipments outside history with zero amounts and empty currency. Column 14
                    ' therefore receives a plain 0, and sorting by amount falls back to journal
                    ' date.
                    Case TypeToFind.Shipments
                        ' Only customer, description, date, shipment number and reference are
                        ' searched, since every other column is a literal.
                        strSQL = "SELECT tblShipments.strCustName, " & _
                                           "tblCustomers.strCustDesc, " & _
                                           "tblShipments.dteJournalDate, " & _
                                           "tblShipments.strShpDocID AS strDocID, " & _
                                           "tblShipments.strReference, " & _
                                       "0 AS decAmount, " & _
                                        "0 AS bitIsForeign, " & _
                                    "0 AS decAmountF, " & _
                                    "'' AS strCurrency, " & _
                                    "0 AS bitExcluded, " & _
                                    "'' AS strLocation, " & _
                                    "'' AS strDepartment, " & _
                                    "'' AS strTerm, 'None' AS strSalesName, " & _
                                    "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                    "0 AS decDeliveryCost, " & _
                                    "0 AS decDeliveryCostF, " & _
                                    "0 AS bitApproved " & _
                                   "FROM tblShipments INNER JOIN " & _
                                   "tblCustomers ON tblShipments.strCustName = tblCustomers.strCustName " & _
                                   "WHERE tblShipments.bitHistoryTrans = 0 AND (tblShipments.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblShipments.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblShipments.dteJournalDate LIKE @SQSearch OR tblShipments.strShpDocID LIKE @SQSearch OR tblShipments.strReference LIKE @SQSearch)"
                    ' Containers are listed either for one delivery route, when txtDeliveryRoute
                    ' has text, or for all routes.
                    Case TypeToFind.Containers
                        If Len(txtDeliveryRoute.Text) > 0 Then
                            ' With a route, a container qualifies when any of its detail lines
                            ' refers to a shipment whose strDelRouteCode equals the route. A
                            ' container with bitCustMultiple = 1 shows <MULTIPLE> as its customer.
                            ' Because of the LEFT OUTER JOIN, containers without a customer record
                            ' still appear, with strCustDesc ''.
                            strSQL = "SELECT CASE WHEN tblContainers.bitCustMultiple = 1 THEN '<MULTIPLE>' ELSE tblContainers.strCustName END AS strCustName, " & _
                                               "ISNULL(tblCustomers.strCustDesc, '') AS strCustDesc, " & _
                                               "tblContainers.dteJournalDate, " & _
                                               "tblContainers.strCntDocID AS strDocID, " & _
                                               "tblContainers.strReference, " & _
                                           "0 AS decAmount, " & _
                                            "0 AS bitIsForeign, " & _
                                        "0 AS decAmountF, " & _
                                        "'' AS strCurrency, " & _
                                        "0 AS bitExcluded, " & _
                                        "'' AS strLocation, " & _
                                        "'' AS strDepartment, " & _
                                        "'' AS strTerm, 'None' AS strSalesName, " & _
                                        "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                        "0 AS decDeliveryCost, " & _
                                        "0 AS decDeliveryCostF, " & _
                                        "0 AS bitApproved " & _
                                       "FROM tblContainers LEFT OUTER JOIN " & _
                                       "tblCustomers ON tblContainers.strCustName = tblCustomers.strCustName " & _
                                       "WHERE tblContainers.bitHistoryTrans = 0 AND (tblContainers.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (strCntDocID IN (SELECT DISTINCT tblContainersDT.strCntDocID FROM tblContainersDT INNER JOIN tblShipments ON tblContainersDT.strShpDocID = tblShipments.strShpDocID WHERE (tblShipments.strDelRouteCode = @SQDelRouteID))) " & _
                                       "AND (CASE WHEN tblContainers.bitCustMultiple = 1 THEN '<MULTIPLE>' ELSE tblContainers.strCustName END LIKE @SQSearch OR ISNULL(tblCustomers.strCustDesc, '') LIKE @SQSearch OR tblContainers.dteJournalDate LIKE @SQSearch OR tblContainers.strCntDocID LIKE @SQSearch OR tblContainers.strReference LIKE @SQSearch)"
                            ' The route parameter is bound only in this branch, because only this
                            ' statement refers to @SQDelRouteID.
                            cmd.Parameters.AddWithValue("@SQDelRouteID", txtDeliveryRoute.Text)
                        Else
                            ' Without a route every non-history container in range is listed, but
                            ' the INNER JOIN here drops containers whose strCustName has no
                            ' customer record, such as multi-customer containers.
                            strSQL = "SELECT tblContainers.strCustName, " & _
                                               "tblCustomers.strCustDesc, " & _
                                               "tblContainers.dteJournalDate, " & _
                                               "tblContainers.strCntDocID AS strDocID, " & _
                                               "tblContainers.strReference, " & _
                                           "0 AS decAmount, " & _
                                            "0 AS bitIsForeign, " & _
                                        "0 AS decAmountF, " & _
                                        "'' AS strCurrency, " & _
                                        "0 AS bitExcluded, " & _
                                        "'' AS strLocation, " & _
                                        "'' AS strDepartment, " & _
                                        "'' AS strTerm, 'None' AS strSalesName, " & _
                                        "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                                        "0 AS decDeliveryCost, " & _
                                        "0 AS decDeliveryCostF, " & _
                                        "0 AS bitApproved " & _
                                       "FROM tblContainers INNER JOIN " & _
                                       "tblCustomers ON tblContainers.strCustName = tblCustomers.strCustName " & _
                                       "WHERE tblContainers.bitHistoryTrans = 0 AND (tblContainers.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblContainers.strCustName LIKE @SQSearch OR tblCustomers.strCustDesc LIKE @SQSearch OR tblContainers.dteJournalDate LIKE @SQSearch OR tblContainers.strCntDocID LIKE @SQSearch OR tblContainers.strReference LIKE @SQSearch)"
                        End If

                    ' Credit notes that can still be applied: numbered with a CN- prefix, with no
                    ' linked order (strOrdDocID IS NULL) and not raised from a sales order
                    ' (bitFromSO = 0).
                    Case TypeToFind.ApplyToCreditNote
                        ' No customer, cleared or history filter is added in this case. The date
                        ' range, search text, txtCustName and category security alone narrow it.
                        strSQL = "SELECT tblInvoiceDoc.strCustName, " & _
                             "tblCustomers.strCustDesc, " & _
                             "tblInvoiceDoc.dteJournalDate, " & _
                             "tblInvoiceDoc.strInvDocID AS strDocID, " & _
                             "tblInvoiceDoc.strReference, " & _
                             "tblInvoiceDoc.decTotal AS decAmount, " & _
                             "tblInvoiceDoc.bitIsForeign, " & _
                             "tblInvoiceDoc.decTotalF AS decAmountF, " & _
                             "tblInvoiceDoc.strCurrency, " & _
                             "0 AS bitExcluded, " & _
                             "'' AS strLocation, " & _
                             "'' AS strDepartment, " & _
                             "'' AS strTerm, 'None' AS strSalesName, " & _
                             "0 AS decDiscPerc, '' AS strDelMethodCode, " & _
                             "0 AS decDeliveryCost, " & _
                             "0 AS decDeliveryCostF, " & _
                             "0 AS bitApproved " & _
                             "FROM tblInvoiceDoc INNER JOIN " & _
                             "tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                             "WHERE tblInvoiceDoc.strInvDocID LIKE 'CN-%' AND tblInvoiceDoc.strOrdDocID IS NULL AND tblInvoiceDoc.bitFromSO = 0 " & _
                             "AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblInvoiceDoc.strCustName LIKE @SQSearch OR " & _
                             "tblCustomers.strCustDesc LIKE @SQSearch OR " & _
                             "tblInvoiceDoc.dteJournalDate LIKE @SQSearch OR " & _
                             "tblInvoiceDoc.strInvDocID LIKE @SQSearch OR " & _
                             "tblInvoiceDoc.strReference LIKE @SQSearch OR " & _
                             "CASE WHEN tblInvoiceDoc.bitIsForeign = 1 THEN tblInvoiceDoc.decTotalF ELSE tblInvoiceDoc.decTotal END LIKE @SQSearch OR " & _
                             "tblInvoiceDoc.strCurrency LIKE @SQSearch" & _
                             ")"

                    ' Internal issues link each document to an employee and, through the
                    ' employee's strCustNumber, to a customer. The customer columns therefore
                    ' describe the employee's account.
                    Case TypeToFind.InternalIssues
                        ' Reference is fixed to '', bitIsForeign to 0 and the currency to the
                        ' literal ZAR. The reader therefore always takes the local branch and
                        ' passes decAmount with that code to the currency formatter. strEmpNumber
                        ' and strComment are extra columns used only for this case.
                        strSQL = "SELECT tblEmployees.strCustNumber AS strCustName," & _
                         "tblCustomers.strCustDesc," & _
                         "tblInvIssReqDoc.dteJournalDate," & _
                         "tblInvIssReqDoc.strInvIssReqDocID AS strDocID," & _
                         "strReference = ''," & _
                         "tblInvIssReqDoc.decTotal AS decAmount," & _
                         "bitIsForeign = 0," & _
                         "strCurrency = 'ZAR'," & _
                         "0 AS bitExcluded," & _
                         "'' AS strLocation," & _
                         "'' AS strDepartment," & _
                         "'' AS strTerm,'None' AS strSalesName," & _
                         "0 AS decDiscPerc,'' AS strDelMethodCode," & _
                         "0 AS decDeliveryCost," & _
                         "0 AS decDeliveryCostF,0 AS bitApproved," & _
                         "tblEmployees.strEmpNumber,tblInvIssReqDoc.strComment " & _
                        "FROM tblInvIssReqDoc INNER JOIN tblEmployees ON tblInvIssReqDoc.strEmpNumber = tblEmployees.strEmpNumber INNER JOIN " & _
                        "tblCustomers ON tblEmployees.strCustNumber = tblCustomers.strCustName " & _
                        "WHERE tblInvIssReqDoc.bitCleared = 0 AND " & _
                        "(tblInvIssReqDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                        "(tblEmployees.strCustNumber LIKE @SQSearch OR " & _
                        "tblCustomers.strCustDesc LIKE @SQSearch OR " & _
                        "tblInvIssReqDoc.dteJournalDate LIKE @SQSearch OR " & _
                        "tblInvIssReqDoc.strInvIssReqDocID LIKE @SQSearch OR " & _
                        "tblInvIssReqDoc.decTotal LIKE @SQSearch)"
                        ' Single-customer restriction compares the employee's strCustNumber, the
                        ' value shown as the customer in this case.
                        If strCustomerNumber.Length > 0 Then
                            strSQL += " AND tblEmployees.strCustNumber = @SQstrCustName"
                            cmd.Parameters.AddWithValue("@SQstrCustName", strCustomerNumber)
                        End If
                End Select

                ' Applied after whichever Case ran, so a customer typed in txtCustName narrows
                ' every document type. For quote-system rows with no linked customer,
                ' tblCustomers.strCustName is NULL and the equality fails, so those rows drop out
                ' while a customer is entered.
                If Len(txtCustName.Text) > 0 Then
                    strSQL += " AND (tblCustomers.strCustName = @SQCust)"
                    cmd.Parameters.AddWithValue("@SQCust", txtCustName.Text)
                End If

                ' Category security is enforced unless MainForm.blnBPToolsMode is True. A category
                ' with no tblCustomerCatSec rows is visible to everyone. A category with rows is
                ' visible only to user names listed in them, so a category restricted to other
                ' users hides that customer's documents.
                If MainForm.blnBPToolsMode = False Then
                    If invToFind = TypeToFind.QuoteSystem Then
                        ' For quote-system rows a NULL tblOrderDocQ.strCustName also passes.
                        ' Quotes not linked to any customer record are therefore shown to every
                        ' user.
                        strSQL += " AND (tblOrderDocQ.strCustName IS NULL OR strCustCategory IN " & _
                                 "(SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " & _
                                  "LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " & _
                                  "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " & _
                                  "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 " & _
                                  "AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                             ")"
                    Else
                        ' For every other case, a row passes only when its customer's category is
                        ' in the allowed set described above.
                        strSQL += " AND (strCustCategory IN " & _
                                 "(SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " & _
                                  "LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " & _
                                  "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " & _
                                  "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 " & _
                                  "AND tblCustomerCatSec.strUserName = @SQUserName))" & _
                             ")"
                    End If

                    ' Bound only inside this block, because only the security clauses refer to
                    ' @SQUserName.
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If

                ' cboSort's index picks the ORDER BY. With index -1, meaning nothing selected, no
                ' clause is added and the database returns rows in any order.
                Select Case cboSort.SelectedIndex
                    Case 0 ' Cust#
                        ' For the quote system the visible customer columns hold strSoldTo and
                        ' strShipTo, so sorting by customer number or name uses those instead of
                        ' tblCustomers.
                        If invToFind = TypeToFind.QuoteSystem Then
                            strSQL += " ORDER BY strSoldTo ASC"
                        Else
                            strSQL += " ORDER BY tblCustomers.strCustName ASC"
                        End If
                    Case 1 ' Cust Name
                        If invToFind = TypeToFind.QuoteSystem Then
                            strSQL += " ORDER BY strShipTo ASC"
                        Else
                            strSQL += " ORDER BY tblCustomers.strCustDesc ASC"
                        End If
                    Case 2 ' Journal Date
                        ' The date sort is newest first and unqualified, because every statement
                        ' exposes dteJournalDate from exactly one document table.
                        strSQL += " ORDER BY dteJournalDate DESC"
                    Case 3 ' Doc #
                        ' Document number sorts use each table's own key column, descending so the
                        ' highest numbers come first. The Else covers every case read from
                        ' tblOrderDoc or tblOrderDocQ, which both have strOrdDocID.
                        If invToFind = TypeToFind.PickTicketsNew Or invToFind = TypeToFind.PickTicketsPicked Then
                            strSQL += " ORDER BY tblPickTickets.strPkTkDocID DESC"
                        ElseIf invToFind = TypeToFind.Invoices Or invToFind = TypeToFind.CreditNotes Or invToFind = TypeToFind.ApplyToCreditNote Then
                            strSQL += " ORDER BY strInvDocID DESC"
                        ElseIf invToFind = TypeToFind.ContractBillInvoice Then
                            strSQL += " ORDER BY strContDocID DESC"
                        ElseIf invToFind = TypeToFind.DeliveryAdvice Then
                            strSQL += " ORDER BY strOrdDADocID DESC"
                        ElseIf invToFind = TypeToFind.Shipments Then
                            strSQL += " ORDER BY tblShipments.strShpDocID DESC"
                        ElseIf invToFind = TypeToFind.Containers Then
                            strSQL += " ORDER BY tblContainers.strCntDocID DESC"
                        ElseIf invToFind = TypeToFind.InternalIssues Then
                            strSQL += " ORDER BY tblInvIssReqDoc.strInvIssReqDocID DESC"
                        Else
                            strSQL += " ORDER BY strOrdDocID DESC"
                        End If
                    Case 4 ' Reference
                        strSQL += " ORDER BY strReference ASC"
                    Case 5 ' Total Amount
                        ' Pick tickets, shipments and containers carry no amount, so an amount
                        ' sort orders them by journal date, newest first, instead.
                        If ((invToFind = TypeToFind.PickTicketsNew) Or (invToFind = TypeToFind.PickTicketsPicked) Or (invToFind = TypeToFind.Shipments) Or (invToFind = TypeToFind.Containers)) Then
                            strSQL += " ORDER BY dteJournalDate DESC"
                        Else
                            strSQL += " ORDER BY decTotal DESC"
                        End If
                End Select

                ' The date bounds take whatever time of day the pickers hold. BETWEEN includes
                ' both ends, so a document timed later on the end date than dtpEnd's time part
                ' falls outside the range.
                cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)
                ' The search box is wrapped in % so it matches anywhere inside a field. An empty
                ' box becomes '%%', which matches any non-null value and leaves the other filters
                ' to decide. Dates and decimals are compared through SQL Server's implicit
                ' conversion to text, so typing 250 finds an amount of 1250.00.
                cmd.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text & "%")

                ' The text is assigned last, after every clause has been appended.
                cmd.CommandText = strSQL

                ' The reader is scoped with Using so it is disposed even when a conversion below
                ' throws and control jumps to the Catch.
                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    With rdr
                        Do While .Read
                            ' Rows the query marked with bitExcluded are skipped here rather than
                            ' in SQL. Only new pick tickets can set it: a ticket with no line at
                            ' the chosen location comes back with bitExcluded 1 and never reaches
                            ' the grid.
                            If Not CBool(.Item("bitExcluded")) Then
                                Dim flxRow As C1.Win.C1FlexGrid.Row
                                ' Rows.Add appends after the header row kept by the earlier reset,
                                ' so data rows start at index 1.
                                flxRow = flxPicker.Rows.Add

                                ' Column 0 starts False for every row.
                                flxRow.Item(0) = False
                                flxRow.Item(1) = CStr(.Item("strCustName"))
                                flxRow.Item(2) = CStr(.Item("strCustDesc"))
                                flxRow.Item(3) = CDate(.Item("dteJournalDate"))
                                flxRow.Item(4) = CStr(.Item("strDocID"))

                                ' Only the pick-ticket statements return strOrdDocID as its own
                                ' column. Reading it for other cases would fail, so they get an
                                ' empty column 5.
                                If invToFind = TypeToFind.PickTicketsNew Or invToFind = TypeToFind.PickTicketsPicked Then
                                    flxRow.Item(5) = CStr(.Item("strOrdDocID"))
                                Else
                                    flxRow.Item(5) = ""
                                End If

                                ' Reference, location, department and term are read without a
                                ' DBNull check. Each statement supplies these either as literals
                                ' or through ISNULL, apart from the reference and term values
                                ' taken from the tables.
                                flxRow.Item(6) = CStr(.Item("strReference"))

                                flxRow.Item(7) = CStr(.Item("strLocation"))
                                flxRow.Item(8) = CStr(.Item("strDepartment"))
                                flxRow.Item(9) = CStr(.Item("strTerm"))

                                ' strSalesName comes from tblOrderDoc or tblOrderDocDA in the
                                ' order and delivery-advice cases and may be NULL there. A NULL is
                                ' shown as "None", the same text the literal-only cases return.
                                If IsDBNull(.Item("strSalesName")) = False Then
                                    flxRow.Item(10) = CStr(.Item("strSalesName"))
                                Else
                                    flxRow.Item(10) = "None"
                                End If

                                ' The discount percentage is converted with CDec; cases without a
                                ' discount return the literal 0.
                                flxRow.Item(11) = CDec(.Item("decDiscPerc"))
                                flxRow.Item(12) = CStr(.Item("strDelMethodCode"))

                                ' bitIsForeign decides which pair of values is shown. Local
                                ' documents show decDeliveryCost and decAmount; foreign ones show
                                ' the F columns. For example, a foreign order with decTotalF 120
                                ' and decTotal 2160 shows 120 in column 14.
                                If CBool(.Item("bitIsForeign")) = False Then
                                    flxRow.Item(13) = CDec(.Item("decDeliveryCost"))
                                    ' With a currency code, column 14 holds the value returned by
                                    ' oCurrencyFormat.FormatNumberToCurrency for the amount and
                                    ' code. With an empty code, as for pick tickets, shipments and
                                    ' containers, the raw decimal is stored.
                                    If CStr(.Item("strCurrency")).Length > 0 Then
                                        flxRow.Item(14) = oCurrencyFormat.FormatNumberToCurrency(CDec(.Item("decAmount")), CStr(.Item("strCurrency")))
                                    Else
                                        flxRow.Item(14) = CDec(.Item("decAmount"))
                                    End If
                                Else
                                    flxRow.Item(13) = CDec(.Item("decDeliveryCostF"))
                                    ' The foreign branch applies the same rule to decAmountF:
                                    ' formatted with the row's currency when one is given,
                                    ' otherwise stored as a plain decimal.
                                    If CStr(.Item("strCurrency")).Length > 0 Then
                                        flxRow.Item(14) = oCurrencyFormat.FormatNumberToCurrency(CDec(.Item("decAmountF")), CStr(.Item("strCurrency")))
                                    Else
                                        flxRow.Item(14) = CDec(.Item("decAmountF"))
                                    End If
                                End If

                                ' Only quote-system rows can have bitApproved set, and only those
                                ' statements select strApprovedBy and dteApprovedDate. Every other
                                ' statement returns a literal 0, so those two columns are never
                                ' read for them.
                                If CBool(.Item("bitApproved")) Then
                                    flxRow.Item(15) = CStr(.Item("strApprovedBy"))
                                    flxRow.Item(16) = CStr(.Item("dteApprovedDate"))
                                Else
                                    flxRow.Item(15) = "Not Approved"
                                    flxRow.Item(16) = Nothing
                                End If

                                ' Only the internal-issue statement selects strEmpNumber and
                                ' strComment; other cases leave columns 17 and 18 unset.
                                If invToFind = TypeToFind.InternalIssues Then
                                    flxRow.Item(17) = .Item("strEmpNumber")
                                    flxRow.Item(18) = .Item("strComment")
                                End If
                            End If
                        Loop
                        .Close()
                    End With
                End Using

                ' After a successful reload the OK button is left disabled. On failure the Catch
                ' hides it instead, so a failed load cannot be confirmed either.
                OK_Button.Enabled = False
            Catch ex As Exception
                ' Any failure, from opening the connection to converting a column, ends the load.
                ' The grid keeps whatever rows were added before the error, and the exception goes
                ' to ErrorDialog with the form as owner.
                OK_Button.Visible = False
                ErrorDialog.Show(ex, Me)
            Finally
                ' Repainting is restored on every path, including after an exception.
                flxPicker.Redraw = True
                ' cn.State converts to Boolean, so any state other than Closed, which is 0, counts
                ' as True and the connection is closed. Errors while closing are swallowed so they
                ' cannot replace an error already being reported.
                Try : If cn.State Then cn.Close()
                Catch : End Try
            End Try
        End If
    End Sub

#End Region

End Class
End Namespace
