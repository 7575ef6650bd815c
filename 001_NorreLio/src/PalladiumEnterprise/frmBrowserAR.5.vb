' Loads three customer enquiry views on this form from SQL Server through the shared connection
' cn, each keyed by the customer number in txtCustNumber. The first view is an age analysis grid
' of open transaction lines and uncleared sales orders, each amount placed in one ageing bucket.
' The second is a contract billing grid filled from a stored procedure, and the third is a combo
' box of payment plan contracts. Each method opens cn only if it is not already open and closes it
' in its Finally block, so cn is left closed on return. Exceptions are shown through ErrorDialog
' rather than raised to the caller.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

#Region " Declarations & Constants "

    ' Variable for if the form is done loading or not

    ' Create the PaymentPlan variables

#End Region

#Region " Methods "

    ''' <summary>
    ''' Queries the customer's open items, turns each result row into a display row and binds the
    ''' rows to fgAgeAnalisis. Each display row gets a transaction description and its amount in
    ''' Total and in exactly one ageing column. The Finally block sets blDoneLoading and calls
    ''' RefreshAgeAnalisisTotal even when the query or row conversion failed.
    ''' </summary>
    Private Sub RefreshAgeAnalysis(ByVal isAllowReceiptToSalesOrder As Boolean)
        Dim bliscurrency As Boolean = False

        Dim decAnalTot As Decimal = 0
        Dim decAnalCurr As Decimal = 0
        Dim decAnal1 As Decimal = 0
        Dim decAnal2 As Decimal = 0
        Dim decAnal3 As Decimal = 0
        Dim decAnal4 As Decimal = 0

        Try
            'open the connection if it's closed
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Check if the invoice type is foreigh or home currency
            If StrComp(txtCurrency.Text, PL_HomeCurrencyCode, vbTextCompare) = 0 Then
                bliscurrency = False
            Else
                bliscurrency = True
            End If


            ' Settlement cut-off date: the session date moved back by nudDays days, e.g. a session
            ' date of 31 March with nudDays at 30 gives 1 March.
            Dim invEndDate = DateAdd(DateInterval.Day, Convert.ToInt32((nudDays.Value * -1)), mSysVariables.dteSessionDate)

            'Declarations

            ' String To Hold The Query
            Dim strQuery As String = String.Empty

            ' DataTable For Inital Select
            Dim tmpTable As New DataTable

            ' Three UNION ALL parts. The first covers transactions with no order document, or with
            ' both an order and an invoice document. The second covers order-only transactions,
            ' falling back to strOrdDocID instead of strInvDocID for the reference. The third
            ' covers uncleared type 1 order documents that have no customer transaction yet, shown
            ' with type 1/1, their totals and dteRequired as due date. In the first two parts a
            ' payment's strSource wins over the document IDs, and transactions whose unreversed
            ' lines net to zero in both currencies by the cut-off date are dropped. A transaction
            ' settled after the cut-off therefore still appears.
            strQuery = " SELECT ISNULL(T1.strInvDepNumber, '') AS strInvDepNumber " &
                " ,CASE ISNULL(T3.strSource, '') " &
                    "WHEN '' THEN CASE WHEN T1.intTransType = @SQintTransType THEN ISNULL(T1.strJEDocID, '') ELSE ISNULL(T1.strInvDocID, '') END " &
                    "ELSE T3.strSource " &
                "END AS SalesOrder, T2.dteJournalDate AS DTTransDate " &
                " ,T1.intTransType AS TransType,T2.intTransType,T2.decAmount,T2.decAmountF,T1.dteDueDate, ISNULL(INV.strSalesName, '') AS strSalesName, ISNULL(CAST(INV.intDept AS nvarchar), '') AS intDept " &
                " FROM tblCustTrans T1 " &
                " INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID " &
                " LEFT JOIN tblCustPay T3 ON T2.lngCustPayID = T3.lngCustPayID" &
                " LEFT JOIN tblInvoiceDoc INV ON T1.strInvDocID = INV.strInvDocID" &
                " WHERE (T1.strCustName = @SQCustNumber) " &
                " AND (T2.bitReversed = 0) " &
                " AND (T1.strOrdDocID IS NULL OR (T1.strInvDocID IS NOT NULL AND T1.strOrdDocID IS NOT NULL))" &
                " AND (T2.dteJournalDate <= @SQYearEnd) " &
                " AND (T2.lngCustTrID NOT IN " &
                " (SELECT T2.lngCustTrID " &
                " FROM tblCustTrans T1 " &
                " INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID " &
                " WHERE (T2.bitReversed = 0) " &
                " AND (T2.dteJournalDate <= @SQInvEndDate) " &
                " GROUP BY T2.lngCustTrID " &
                " HAVING SUM(T2.decAmount) = 0 " &
                " AND SUM(T2.decAmountF) = 0)) " &
                "UNION ALL " &
                "SELECT ISNULL(T1.strInvDepNumber, '') AS strInvDepNumber " &
                " ,CASE ISNULL(T3.strSource, '') " &
                    "WHEN '' THEN CASE WHEN T1.intTransType = @SQintTransType THEN ISNULL(T1.strJEDocID, '') ELSE ISNULL(T1.strOrdDocID, '') END " &
                    "ELSE T3.strSource " &
                "END AS SalesOrder, T2.dteJournalDate AS DTTransDate " &
                " ,T1.intTransType AS TransType,T2.intTransType,T2.decAmount,T2.decAmountF,T1.dteDueDate, ISNULL(INV.strSalesName, '') AS strSalesName, ISNULL(CAST(INV.intDept AS nvarchar), '') AS intDept " &
                " FROM tblCustTrans T1 " &
                " INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID " &
                " LEFT JOIN tblCustPay T3 ON T2.lngCustPayID = T3.lngCustPayID" &
                " LEFT JOIN tblInvoiceDoc INV ON T1.strInvDocID = INV.strInvDocID" &
                " WHERE (T1.strCustName = @SQCustNumber) " &
                " AND (T2.bitReversed = 0) " &
                " AND (T1.strOrdDocID IS NOT NULL) AND (T1.strInvDocID IS NULL) " &
                " AND (T2.dteJournalDate <= @SQYearEnd) " &
                " AND (T2.lngCustTrID NOT IN " &
                " (SELECT T2.lngCustTrID " &
                " FROM tblCustTrans T1 " &
                " INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID " &
                " WHERE (T2.bitReversed = 0) " &
                " AND (T2.dteJournalDate <= @SQInvEndDate) " &
                " GROUP BY T2.lngCustTrID " &
                " HAVING SUM(T2.decAmount) = 0 " &
                " AND SUM(T2.decAmountF) = 0)) " &
                "UNION ALL " &
                "SELECT '' AS strInvDepNumber " &
                " ,strOrdDocID AS SalesOrder " &
                " ,dteJournalDate AS DTTransDate " &
                " ,1 AS TransType " &
                " ,1 AS intTransType " &
                " ,decTotal AS decAmount " &
                " ,decTotalF AS decAmountF " &
                " ,dteRequired AS dteDueDate, ISNULL(strSalesName, '') AS strSalesName, ISNULL(CAST(intDept AS nvarchar), '') AS intDept " &
                " FROM tblOrderDoc " &
                " WHERE intDocType = 1 " &
                " AND bitCleared = 0 " &
                " AND tblOrderDoc.strCustName = @SQCustNumber" &
                " AND tblOrderDoc.strOrdDocID NOT IN (SELECT strOrdDocID FROM tblCustTrans WHERE strOrdDocID IS NOT NULL)" &
                " AND (tblOrderDoc.dteJournalDate <= @SQYearEnd) " &
                " ORDER BY T2.dteJournalDate, SalesOrder"

            Dim command As New SqlCommand()
            command.CommandText = strQuery
            command.Connection = cn

            ' Add The Customer Number Param
            command.Parameters.AddWithValue("@SQCustNumber", txtCustNumber.Text.Trim)
            ' Journal-type transactions take their reference from strJEDocID in the query's CASE;
            ' all other types use the invoice or order ID.
            command.Parameters.AddWithValue("@SQintTransType", PL_CustTransType.Journal)
            command.Parameters.AddWithValue("@SQYearEnd", mSysVariables.dteCurrentYearEnds.Date)
            command.Parameters.AddWithValue("@SQInvEndDate", invEndDate.Date)

            ' The adapter runs the command as its SelectCommand, so the timeout set on the next
            ' line (900 seconds, i.e. 15 minutes) applies to this query.
            Dim da = New SqlDataAdapter(command)

            ' Set The Time Out To Longer To Avoid Time Out Errors
            da.SelectCommand.CommandTimeout = 900
            da.Fill(tmpTable)
            da.Dispose()

            'Create Datatable For Grid & Report
            Dim myTable As New DataTable

            ' Column captions double as the keys used when filling rows and formatting grid
            ' columns, so any rename must be made in all three places.
            myTable.Columns.Add("Invoice")
            myTable.Columns.Add("Reference")
            myTable.Columns.Add("Sales Person")
            myTable.Columns.Add("Department")
            myTable.Columns.Add("Doc Date", Type.GetType("System.DateTime"))
            myTable.Columns.Add("Due Date", Type.GetType("System.DateTime"))
            myTable.Columns.Add("Transaction")
            myTable.Columns.Add("Total", Type.GetType("System.Decimal"))
            myTable.Columns.Add("Current", Type.GetType("System.Decimal"))
            ' Bucket captions come from intPeriod1..3, e.g. 30, 60 and 90 give "1 - 30 Over", "31
            ' - 60 Over", "61 - 90 Over" and "90+ Over".
            myTable.Columns.Add("1 - " & intPeriod1 & " Over", Type.GetType("System.Decimal"))
            myTable.Columns.Add((intPeriod1 + 1) & " - " & intPeriod2 & " Over", Type.GetType("System.Decimal"))
            myTable.Columns.Add((intPeriod2 + 1) & " - " & intPeriod3 & " Over", Type.GetType("System.Decimal"))
            myTable.Columns.Add(intPeriod3 & "+ Over", Type.GetType("System.Decimal"))

            For intCount As Integer = 0 To tmpTable.Rows.Count - 1
                Dim dRow As DataRow = myTable.NewRow

                dRow("Invoice") = tmpTable.Rows(intCount)("SalesOrder").ToString
                dRow("Reference") = tmpTable.Rows(intCount)("strInvDepNumber").ToString
                dRow("Sales Person") = tmpTable.Rows(intCount)("strSalesName").ToString
                dRow("Department") = tmpTable.Rows(intCount)("intDept").ToString
                dRow("Doc Date") = Format(tmpTable.Rows(intCount)("DTTransDate").ToString, "SHORT DATE")
                dRow("Due Date") = Format(tmpTable.Rows(intCount)("dteDueDate").ToString, "SHORT DATE")

                ' The query's TransType and intTransType pair drives the description chosen below.
                Dim TransType As PL_VendTransType = CType(tmpTable.Rows(intCount)("TransType"), PL_VendTransType)
                Dim DTtransType As PL_VendTransDTType = CType(tmpTable.Rows(intCount)("intTransType"), PL_VendTransDTType)

                Dim decAmt As Decimal = 0

                If Not bliscurrency Then
                    decAmt = CType(tmpTable.Rows(intCount)("decAmount"), Decimal)
                Else
                    decAmt = CType(tmpTable.Rows(intCount)("decAmountF"), Decimal)
                End If

                ' A null due date cannot be cast to Date, so the exception jumps to the Catch and
                ' the remaining rows are not added or bound.
                Dim dteDueDate As Date = CType(tmpTable.Rows(intCount)("dteDueDate"), Date)
                Dim strTransDesc As String = ""

                ' Branches are tested in order and the first match wins. Invoice lines are split
                ' by amount sign and then by reference prefix; for example, an amount of -50 with
                ' reference "CR-12" becomes "Credit Request". A type pair that no branch covers is
                ' shown as "UNKNOWN".
                If TransType = PL_VendTransType.Invoice And DTtransType = PL_VendTransDTType.Invoice And decAmt >= 0 Then
                    If tmpTable.Rows(intCount)("SalesOrder").ToString.StartsWith("SO-") Then
                        strTransDesc = "Sales Order"
                    ElseIf tmpTable.Rows(intCount)("SalesOrder").ToString.StartsWith("LB-") Then
                        strTransDesc = "Lay-By"
                    Else
                        strTransDesc = "Invoice"
                    End If
                ElseIf TransType = PL_VendTransType.Invoice And DTtransType = PL_VendTransDTType.Invoice And decAmt < 0 Then
                    If tmpTable.Rows(intCount)("SalesOrder").ToString.StartsWith("CR-") Then
                        strTransDesc = "Credit Request"
                    Else
                        strTransDesc = "Credit Note"
                    End If
                ElseIf TransType = PL_VendTransType.Invoice And DTtransType = PL_VendTransDTType.Payment Then
                    If tmpTable.Rows(intCount)("SalesOrder").ToString.StartsWith("SO-") Then
                        strTransDesc = "Deposit"
                    Else
                        strTransDesc = "Receipt"
                    End If
                ElseIf TransType = PL_VendTransType.Invoice And DTtransType = PL_VendTransDTType.Discount Then
                    strTransDesc = "Discount"
                ElseIf TransType = PL_VendTransType.Deposit And DTtransType = PL_VendTransDTType.Invoice Then
                    strTransDesc = "Deposit"
                ElseIf TransType = PL_VendTransType.Deposit And DTtransType = PL_VendTransDTType.Payment Then
                    strTransDesc = "Applied"
                ElseIf TransType = PL_VendTransType.Journal And DTtransType = PL_VendTransDTType.Journal Then
                    strTransDesc = "Journal"
                ElseIf TransType = PL_VendTransType.Journal And DTtransType = PL_VendTransDTType.Payment Then
                    strTransDesc = "Receipt"
                Else
                    strTransDesc = "UNKNOWN"
                End If

                dRow("Transaction") = strTransDesc

                'period totals
                decAnalTot += decAmt
                ' Total always receives the amount; only one of the ageing columns below is also
                ' filled, and the others stay DBNull.
                dRow("Total") = decAmt

                ' Anything due on or after the session date is current. Otherwise the ageing age
                ' is the number of days between the due date and the session date.
                If dteDueDate >= mSysVariables.dteSessionDate Then
                    decAnalCurr += decAmt
                    dRow("Current") = decAmt
                Else
                    ' Select Case takes the first matching bound, so the buckets need intPeriod1 <
                    ' intPeriod2 < intPeriod3. With 30/60/90, an item 45 days overdue goes to "31
                    ' - 60 Over" and one 120 days overdue goes to "90+ Over".
                    Select Case DateDiff(DateInterval.Day, dteDueDate, mSysVariables.dteSessionDate)
                        Case Is <= intPeriod1
                            decAnal1 += decAmt
                            dRow("1 - " & intPeriod1 & " Over") = decAmt
                        Case Is <= intPeriod2
                            decAnal2 += decAmt
                            dRow((intPeriod1 + 1) & " - " & intPeriod2 & " Over") = decAmt
                        Case Is <= intPeriod3
                            decAnal3 += decAmt
                            dRow((intPeriod2 + 1) & " - " & intPeriod3 & " Over") = decAmt
                        Case Else
                            decAnal4 += decAmt
                            dRow(intPeriod3 & "+ Over") = decAmt
                    End Select
                End If

                myTable.Rows.Add(dRow)
                ' Marks every added row as unchanged, so the table is bound with no pending
                ' changes.
                myTable.AcceptChanges()
            Next

            'set up flexgrid
            fgAgeAnalisis.DataSource = myTable
            ' Each amount column is looked up by the same caption built earlier and gets thousands
            ' separators, two decimals and right alignment for both data and header cells.
            fgAgeAnalisis.Cols("Total").TextAlign = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols("Total").Format = "#,##0.00"
            fgAgeAnalisis.Cols("Total").TextAlignFixed = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols("Current").TextAlign = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols("Current").Format = "#,##0.00"
            fgAgeAnalisis.Cols("Current").TextAlignFixed = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols("1 - " & intPeriod1 & " Over").TextAlign = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols("1 - " & intPeriod1 & " Over").Format = "#,##0.00"
            fgAgeAnalisis.Cols("1 - " & intPeriod1 & " Over").TextAlignFixed = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols((intPeriod1 + 1) & " - " & intPeriod2 & " Over").TextAlign = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols((intPeriod1 + 1) & " - " & intPeriod2 & " Over").Format = "#,##0.00"
            fgAgeAnalisis.Cols((intPeriod1 + 1) & " - " & intPeriod2 & " Over").TextAlignFixed = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols((intPeriod2 + 1) & " - " & intPeriod3 & " Over").TextAlign = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols((intPeriod2 + 1) & " - " & intPeriod3 & " Over").Format = "#,##0.00"
            fgAgeAnalisis.Cols((intPeriod2 + 1) & " - " & intPeriod3 & " Over").TextAlignFixed = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols(intPeriod3 & "+ Over").TextAlign = TextAlignEnum.RightCenter

            fgAgeAnalisis.Cols(intPeriod3 & "+ Over").Format = "#,##0.00"
            fgAgeAnalisis.Cols(intPeriod3 & "+ Over").TextAlignFixed = TextAlignEnum.RightCenter


        Catch ex As Exception
            ' A failure here leaves the grid with whatever it was last bound to; Finally still
            ' recalculates the totals from it.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            'Set The Loading Go On 
            blDoneLoading = True

            'Get Totals
            RefreshAgeAnalisisTotal()

            'Close The Connection
            Try
                ' Closing is wrapped in its own empty Catch so a close failure cannot replace the
                ' error already reported.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try
    End Sub
    ''' <summary>
    ''' Runs prContractBillEnquiries_Select for the customer and copies each returned row into a
    ''' table with display captions, bound to fgContractBillingInfo. On error the grid keeps its
    ''' previous binding. The Finally block sets blDoneLoading and closes cn whichever way the
    ''' method exits.
    ''' </summary>
    Private Sub RefreshCustomEnquiries()

        Try
            'open the connection if it's closed
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' The Using block disposes the command when the grid has been bound or an exception
            ' leaves the block.
            Using cmd As New SqlCommand("prContractBillEnquiries_Select", cn)
                cmd.CommandType = System.Data.CommandType.StoredProcedure

                'Add Parameters To The Stored Procedures
                cmd.Parameters.AddWithValue("@strCustName", txtCustNumber.Text.Trim)

                Dim da = New SqlDataAdapter(cmd)
                Dim tmpTable As New DataTable
                da.Fill(tmpTable)

                'Create Datatable For Grid & Report
                Dim myTable As New DataTable

                myTable.Columns.Add("Contract Number")
                myTable.Columns.Add("Contract Type")
                myTable.Columns.Add("Item Code")
                myTable.Columns.Add("Item Description")
                myTable.Columns.Add("Item Location")
                myTable.Columns.Add("Contract Price", Type.GetType("System.Decimal"))
                myTable.Columns.Add("Contract StartDate", Type.GetType("System.DateTime"))
                myTable.Columns.Add("Frequency")
                myTable.Columns.Add("Increase Date", Type.GetType("System.DateTime"))
                ' Kept as a text column, so the percentage is shown exactly as the procedure's
                ' ToString output.
                myTable.Columns.Add("Increase %")
                myTable.Columns.Add("Next InvoiceDate", Type.GetType("System.DateTime"))
                myTable.Columns.Add("Last InvoiceDate", Type.GetType("System.DateTime"))
                myTable.Columns.Add("Status")
                myTable.Columns.Add("Note")

                For intCount As Integer = 0 To tmpTable.Rows.Count - 1
                    Dim dRow As DataRow = myTable.NewRow

                    dRow("Contract Number") = tmpTable.Rows(intCount)("ContractNumber").ToString
                    dRow("Contract Type") = tmpTable.Rows(intCount)("ContractType").ToString
                    dRow("Item Code") = tmpTable.Rows(intCount)("ItemCode").ToString
                    dRow("Item Description") = tmpTable.Rows(intCount)("ItemDescription").ToString
                    dRow("Item Location") = tmpTable.Rows(intCount)("ItemLocation").ToString
                    ' The price goes through its string form, so a null ContractPrice becomes an
                    ' empty string and Convert.ToDecimal throws, abandoning the grid update.
                    dRow("Contract Price") = Convert.ToDecimal(tmpTable.Rows(intCount)("ContractPrice").ToString)
                    dRow("Contract StartDate") = Format(tmpTable.Rows(intCount)("ContractStartDate").ToString, "SHORT DATE")
                    dRow("Frequency") = tmpTable.Rows(intCount)("Frequency").ToString
                    dRow("Increase Date") = Format(tmpTable.Rows(intCount)("IncreaseDate").ToString, "SHORT DATE")
                    dRow("Increase %") = tmpTable.Rows(intCount)("IncreasePercentage").ToString
                    dRow("Next InvoiceDate") = Format(tmpTable.Rows(intCount)("NextInvoiceDate").ToString, "SHORT DATE")
                    dRow("Last InvoiceDate") = Format(tmpTable.Rows(intCount)("LastInvoiceDate").ToString, "SHORT DATE")
                    dRow("Status") = tmpTable.Rows(intCount)("Status").ToString
                    dRow("Note") = tmpTable.Rows(intCount)("Note").ToString

                    myTable.Rows.Add(dRow)
                    myTable.AcceptChanges()
                Next

                'set up flexgrid
                fgContractBillingInfo.DataSource = myTable
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            'Set The Loading Go On 
            blDoneLoading = True

            'Close The Connection
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Resets the payment plan state and lists the customer's payment plan contracts. cboHPContract
    ''' holds a "Select Contract" placeholder at index 0 followed by the invoice IDs. pmntPlanList
    ''' holds the same IDs in the same order, so combo index i (from 1) matches pmntPlanList(i - 1).
    ''' </summary>
    Private Sub RefreshHPEnq()
        'Clear&Reset PaymentPlan Variables
        paymentPlan = New clPaymentPlan
        ' Both lists are emptied before reading so their positions stay aligned with each other.
        pmntPlanList.Clear()
        cboHPContract.Items.Clear()
        cboHPContract.Items.Add("Select Contract")
        ' Shows a zero amount due until a contract is chosen.
        txtAmountDue.Text = Format(0D, "#,##0.00")
        Try
            ' open the connection if it's closed
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Get Payment Plan Contract
            Dim command2 As New SqlCommand()
            ' One entry per tblPaymentPlan row whose invoice belongs to an unsettled transaction
            ' of this customer. A null strInvDocID never passes the IN test, so CStr below never
            ' receives DBNull.
            command2.CommandText = "SELECT strInvDocID FROM tblPaymentPlan WHERE strInvDocID IN (select strInvDocID from tblcusttrans WHERE strCustName = @SQstrCustName AND bitSettled = 0)"
            command2.Connection = cn
            command2.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text.Trim)

            Using reader2 As SqlDataReader = command2.ExecuteReader
                While reader2.Read
                    ' Combo and list are appended together in the same loop, keeping the offset of
                    ' one between them.
                    cboHPContract.Items.Add(CStr(reader2(0)))
                    pmntPlanList.Add(CType(reader2(0), String))
                End While
                reader2.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Leaving here skips selecting the placeholder below, though the Finally block still
            ' closes cn. The combo keeps the placeholder and any IDs read before the error.
            Exit Sub
        Finally
            'Close The Connection
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        ' Reached only after a successful read; selects the placeholder so no contract is
        ' preselected.
        cboHPContract.SelectedIndex = 0
    End Sub

#End Region

End Class
End Namespace
