' Loads per-item history for the part number typed in txtNumber into three grids on the inventory
' browser: branch transfer orders, internal requisitions and stock aging. Each routine opens the
' shared connection cn if needed, fills a DataTable through a SqlDataAdapter, binds it to its grid
' and formats the numeric columns. It then calls the matching total routine and closes cn in its
' Finally block. The first two copy raw query rows into a display table with friendly headers,
' while the aging routine binds the stored procedure result directly. The user's InvShowItemCost
' flag decides whether cost and value columns appear.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists every transfer order line for the current part, one row per detail line joined to its
    ''' order header.
    ''' </summary>
    Private Sub RefreshBranchTransferOrdersInfo()
        Try
            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If
            ' Shipped Qty is derived in SQL as ordered minus remaining, so a line of 10 with 4
            ' remaining shows 6. When cboShowOrders has index 0 or nothing selected (-1), only
            ' uncleared orders are returned. Any later index adds no status filter.
            Dim strSQL As String = "SELECT " & _
            "T1.strInvTrfOrdDocID AS [Document] " & _
            ",T1.dteJournalDate AS [Order Date] " & _
            ",T1.dteReceivingDate AS [Required Date] " & _
            ",T1.strComment AS Comment " & _
            ",CASE WHEN (T1.bitCleared = 1) THEN 'Cleared'" & vbTab & "ELSE 'Open'" & vbTab & "END AS [Status] " & _
            ",T1.strUserName AS [User Name] " & _
            ",T1.strDelMethodCode AS [Delivery Method] " & _
            ",T1.intDept AS Department " & _
            ",T1.strLocName AS [From Location] " & _
            ",T1.strToLocName AS [To Location] " & _
            ",T2.decQty AS [Quantity] " & _
            ",T2.decQtyRemaining AS [Remaining Qty] " & _
            ",T2.decQty - T2.decQtyRemaining AS [Shipped Qty] " & _
            ",T2.decUnitCost AS [Unit Cost] " & _
            ",T2.decAmount AS Amount " & _
            "FROM tblInvTrfOrdDoc T1 " & _
            "INNER JOIN tblInvTrfOrdDocDT T2 ON T1.strInvTrfOrdDocID = T2.strInvTrfOrdDocID " & _
            "WHERE T2.strPartNumber = @SQPartNumber " & _
            IIf(cboShowOrders.SelectedIndex < 1, " AND T1.bitCleared = 0", "")


            Dim chSQL(strSQL.Length) As Char
            chSQL = strSQL

            Dim sdaTVectors As New SqlCommand
            sdaTVectors.CommandText = chSQL
            sdaTVectors.Connection = cn
            ' The part number is trimmed and passed as a parameter, so leading or trailing spaces
            ' typed in the box do not stop a match.
            sdaTVectors.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim())

            Dim da As New SqlDataAdapter(sdaTVectors)
            Dim tb1 As New DataTable
            da.Fill(tb1)
            da.Dispose()

            ' Columns added without a type hold strings, so the dates copied below are stored as
            ' formatted text rather than as DateTime values.
            Dim tb2 As New DataTable
            tb2.Columns.Add("Document")
            tb2.Columns.Add("Order Date")
            tb2.Columns.Add("Required Date")
            tb2.Columns.Add("Comment")
            tb2.Columns.Add("Status")
            tb2.Columns.Add("User Name")
            tb2.Columns.Add("Delivery Method")
            tb2.Columns.Add("From Location")
            tb2.Columns.Add("To Location")
            tb2.Columns.Add("Order Qty", Type.GetType("System.Decimal"))
            tb2.Columns.Add("Remaining Qty", Type.GetType("System.Decimal"))
            tb2.Columns.Add("Shipped Qty", Type.GetType("System.Decimal"))
            ' The same InvShowItemCost check guards adding, filling and formatting these two
            ' columns. All three checks must stay in step, because writing to or formatting a
            ' column that was never added fails.
            If PL_oCurrentUser.InvShowItemCost Then
                tb2.Columns.Add("Unit Cost", Type.GetType("System.Decimal"))
                tb2.Columns.Add("Total", Type.GetType("System.Decimal"))
            End If

            ' Each query row becomes one display row. An empty result leaves the grid bound to a
            ' table with headers but no rows.
            For i = 0 To tb1.Rows.Count - 1
                Dim dr As DataRow = tb2.NewRow
                dr("Document") = tb1.Rows(i)("Document").ToString
                dr("Order Date") = Format(tb1.Rows(i)("Order Date"), "SHORT DATE")
                dr("Required Date") = Format(tb1.Rows(i)("Required Date").ToString, "SHORT DATE")
                dr("Comment") = tb1.Rows(i)("Comment").ToString
                dr("Status") = tb1.Rows(i)("Status").ToString
                dr("User Name") = tb1.Rows(i)("User Name").ToString
                dr("Delivery Method") = tb1.Rows(i)("Delivery Method").ToString
                ' Null locations are skipped, so the cell stays empty instead of holding converted
                ' text.
                If Not IsDBNull(tb1.Rows(i)("From Location")) Then dr("From Location") = CStr(tb1.Rows(i)("From Location"))
                If Not IsDBNull(tb1.Rows(i)("To Location")) Then dr("To Location") = CStr(tb1.Rows(i)("To Location"))
                dr("Order Qty") = tb1.Rows(i)("Quantity")
                dr("Remaining Qty") = tb1.Rows(i)("Remaining Qty")
                ' The text form of the value is assigned to a Decimal column, and the DataTable
                ' converts it back to a number on assignment.
                dr("Shipped Qty") = tb1.Rows(i)("Shipped Qty").ToString
                If PL_oCurrentUser.InvShowItemCost Then
                    ' CDec on a null cost or amount throws. The Catch below then shows the error,
                    ' and the grid is not rebound.
                    dr("Unit Cost") = CDec(tb1.Rows(i)("Unit Cost"))
                    dr("Total") = CDec(tb1.Rows(i)("Amount"))
                End If
                tb2.Rows.Add(dr)
                ' Marks the new row unchanged, so the bound table carries no pending inserts.
                tb2.AcceptChanges()
            Next

            ' Column formats are looked up by header name after binding, so they must match the
            ' names given to tb2 above.
            fgcBranchTransferOrders.Grid.DataSource = tb2
            fgcBranchTransferOrders.Grid.Cols("Order Qty").Format = "#,##0.00"
            fgcBranchTransferOrders.Grid.Cols("Order Qty").TextAlign = TextAlignEnum.RightCenter
            fgcBranchTransferOrders.Grid.Cols("Remaining Qty").Format = "#,##0.00"
            fgcBranchTransferOrders.Grid.Cols("Remaining Qty").TextAlign = TextAlignEnum.RightCenter
            fgcBranchTransferOrders.Grid.Cols("Shipped Qty").Format = "#,##0.00"
            fgcBranchTransferOrders.Grid.Cols("Shipped Qty").TextAlign = TextAlignEnum.RightCenter
            If PL_oCurrentUser.InvShowItemCost Then
                fgcBranchTransferOrders.Grid.Cols("Unit Cost").TextAlign = TextAlignEnum.RightCenter
                fgcBranchTransferOrders.Grid.Cols("Unit Cost").Format = "#,##0.00"
                fgcBranchTransferOrders.Grid.Cols("Total").TextAlign = TextAlignEnum.RightCenter
                fgcBranchTransferOrders.Grid.Cols("Total").Format = "#,##0.00"
            End If
            ' Runs only after the new table is bound, so the total routine sees the refreshed
            ' rows.
            RefreshBranchTransferOrdersTotal()
        Catch ex As Exception
            ' Errors are reported through the shared dialog and not rethrown, so the caller
            ' carries on with the previous grid contents.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Close failures are swallowed, so cleanup cannot hide the original error. cn ends
            ' each refresh closed whenever closing succeeds.
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Shows every internal requisition line for the part, with the quantity issued against it.
    ''' </summary>
    Private Sub RefreshInternalRequisitionInfo()
        Try
            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If
            ' The query starts from detail lines and LEFT JOINs to the header and to issue lines
            ' matched on both the issue document ID and the line number. ISNULL turns a line with
            ' no matching issue line into an issued quantity of 0. For example, a requisition line
            ' of 5 with nothing issued shows Requisition 5 and Issued 0.
            Dim strSQL As String = "SELECT tblinvintreqdoc.strInvIntReqDocID, " & _
            " tblinvintreqdoc.dteJournalDate, tblinvintreqdocDT.strPartNumber," & _
            "tblinvintreqdoc.strComment, tblinvintreqdoc.bitCleared, tblinvintreqdoc.strUserName, tblinvintreqdoc.strLocName, tblinvintreqdocDT.decQty, ISNULL(tblInvIssReqDocDT.decQty,0) As decIssued, tblinvintreqdocDT.decUnitCost, tblinvintreqdocDT.decAmount " & _
            "FROM tblinvintreqdocdt " & _
            "LEFT JOIN tblinvintreqdoc ON tblinvintreqdocdt.strInvIntReqDocID = tblinvintreqdoc.strInvIntReqDocID " & _
            "LEFT JOIN tblInvIssReqDocDT ON tblInvIntReqDoc.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID AND tblinvintreqdocdt.intLineNo = tblInvIssReqDocDT.intLineNo " & _
            "WHERE tblinvintreqdocDT.strPartNumber = @SQstrPartNumber"
            Dim chSQL(strSQL.Length) As Char
            chSQL = strSQL

            Dim sdaTVectors As New SqlCommand
            sdaTVectors.CommandText = chSQL
            sdaTVectors.Connection = cn
            sdaTVectors.Parameters.AddWithValue("@SQstrPartNumber", txtNumber.Text.Trim())

            Dim da As New SqlDataAdapter(sdaTVectors)
            Dim tb1 As New DataTable
            da.Fill(tb1)
            da.Dispose()

            Dim tb2 As New DataTable
            tb2.Columns.Add("Document")
            ' This column is typed DateTime, so the formatted date string from the loop is parsed
            ' back into a date when assigned.
            tb2.Columns.Add("Requisition Date", Type.GetType("System.DateTime"))
            tb2.Columns.Add("Item")
            tb2.Columns.Add("Location")
            tb2.Columns.Add("Comment")
            tb2.Columns.Add("Requisition Status")
            tb2.Columns.Add("Username")
            tb2.Columns.Add("Requisition Qty", Type.GetType("System.Decimal"))
            tb2.Columns.Add("Issued Qty", Type.GetType("System.Decimal"))
            If PL_oCurrentUser.InvShowItemCost Then
                tb2.Columns.Add("Unit Cost", Type.GetType("System.Decimal"))
                tb2.Columns.Add("Total", Type.GetType("System.Decimal"))
            End If
            Dim tstatus As String


            For i = 0 To tb1.Rows.Count - 1
                Dim dr As DataRow = tb2.NewRow
                dr("Document") = tb1.Rows(i)("strInvIntReqDocID").ToString
                dr("Requisition Date") = Format(tb1.Rows(i)("dteJournalDate"), "SHORT DATE")
                dr("Item") = tb1.Rows(i)("strPartNumber")
                dr("Location") = tb1.Rows(i)("strLocName").ToString
                ' Assigned without ToString, so a null comment is stored as DBNull.
                dr("Comment") = tb1.Rows(i)("strComment")
                ' A cleared requisition is shown as Issued. A header missing from the LEFT JOIN
                ' gives a null flag, which makes CBool throw, and the Catch below handles it.
                If CBool(tb1.Rows(i)("bitCleared")) Then
                    tstatus = "Issued"
                Else
                    tstatus = "Open"
                End If
                dr("Requisition Status") = tstatus
                dr("Username") = tb1.Rows(i)("strUserName").ToString
                ' CDec on decIssued cannot meet a null here, because the query already replaced it
                ' with 0.
                dr("Requisition Qty") = CDec(tb1.Rows(i)("decQty"))
                dr("Issued Qty") = CDec(tb1.Rows(i)("decIssued"))
                If PL_oCurrentUser.InvShowItemCost Then
                    dr("Unit Cost") = CDec(tb1.Rows(i)("decUnitCost"))
                    dr("Total") = CDec(tb1.Rows(i)("decAmount"))
                End If
                tb2.Rows.Add(dr)
                tb2.AcceptChanges()
            Next
            fgcInternalRequisitions.Grid.DataSource = tb2
            fgcInternalRequisitions.Grid.Cols("Requisition Qty").Format = "#,##0.00"
            fgcInternalRequisitions.Grid.Cols("Requisition Qty").TextAlign = TextAlignEnum.RightCenter
            fgcInternalRequisitions.Grid.Cols("Issued Qty").TextAlign = TextAlignEnum.RightCenter
            fgcInternalRequisitions.Grid.Cols("Issued Qty").Format = "#,##0.00"
            If PL_oCurrentUser.InvShowItemCost Then
                fgcInternalRequisitions.Grid.Cols("Unit Cost").TextAlign = TextAlignEnum.RightCenter
                fgcInternalRequisitions.Grid.Cols("Unit Cost").Format = "#,##0.00"
                fgcInternalRequisitions.Grid.Cols("Total").TextAlign = TextAlignEnum.RightCenter
                fgcInternalRequisitions.Grid.Cols("Total").Format = "#,##0.00"
            End If
            ' Called after binding so the totals reflect the refreshed requisition rows.
            RefreshInternalRequisitionsTotal()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills the aging grid from the prGetInvAged stored procedure for the part, as at the date in
    ''' dtpTo and for the current user name.
    ''' </summary>
    Private Sub RefreshStockAgingInfo()
        Try
            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If
            Dim sdaTVectors As New SqlCommand("prGetInvAged", cn)
            sdaTVectors.CommandType = CommandType.StoredProcedure
            sdaTVectors.Parameters.AddWithValue("@SQstrPartNumber", txtNumber.Text.Trim())
            sdaTVectors.Parameters.AddWithValue("@SQAsAt", dtpTo.Value)
            sdaTVectors.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

            Dim da As New SqlDataAdapter(sdaTVectors)
            Dim tb1 As New DataTable
            da.Fill(tb1)
            da.Dispose()

            ' The procedure's result is bound as returned, so its own column names become the grid
            ' headers.
            fgcStockAging.Grid.DataSource = tb1
            ' Every column, including data and fixed header cells, gets right alignment and the
            ' two-decimal number format.
            For Each clm As C1.Win.C1FlexGrid.Column In fgcStockAging.Grid.Cols
                clm.TextAlign = TextAlignEnum.RightCenter
                clm.TextAlignFixed = TextAlignEnum.RightCenter
                clm.Format = "#,##0.00"
            Next
            ' Value columns are hidden rather than removed when the user may not see costs. This
            ' relies on the procedure returning columns with exactly these five names.
            fgcStockAging.Grid.Cols("Total Value").Visible = PL_oCurrentUser.InvShowItemCost
            fgcStockAging.Grid.Cols("Current Value").Visible = PL_oCurrentUser.InvShowItemCost
            fgcStockAging.Grid.Cols("31 to 60 Value").Visible = PL_oCurrentUser.InvShowItemCost
            fgcStockAging.Grid.Cols("61 to 90 Value").Visible = PL_oCurrentUser.InvShowItemCost
            fgcStockAging.Grid.Cols("90+ Value").Visible = PL_oCurrentUser.InvShowItemCost
            ' Recalculates the aging totals from the newly bound rows before the connection is
            ' closed.
            RefreshStockAgingTotal()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
