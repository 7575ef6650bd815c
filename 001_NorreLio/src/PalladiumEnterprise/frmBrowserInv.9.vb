' Drives the inventory browser's grids. After a grid's data refreshes, the matching
' Refresh...Total method chooses which named columns to sum and passes them to RefreshGroupTotal,
' which rebuilds the subtotal rows for each grouping level. Cost and value columns are left out of
' those sums unless the current user may see item cost. The time-frame combo sets the date range
' and reloads the tabs, and right-clicking a grid gives a menu that toggles column visibility,
' which is read from and saved to tblEnquiryCols per user as one delimited string with type 2.
' Double-clicking a row opens the document it names, provided the user holds the matching
' permission.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
    Inherits System.Windows.Forms.Form

#Region "Form Level Declarations"


#End Region

#Region "Form Events"

    ''' <summary>
    ''' Recomputes the orders totals each time the grid reports its data was refreshed, so the
    ''' subtotal rows follow the new rows.
    ''' </summary>
    Private Sub fgcOrders_Grid_AfterDataRefresh(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles fgcOrders.AfterDataRefresh
        RefreshOrdersTotal()
    End Sub

    Private Sub fgcTransactions_Grid_AfterDataRefresh(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles fgcTransactions.AfterDataRefresh
        RefreshTransactionTotal()
    End Sub

    Private Sub fgcProfit_Grid_AfterDataRefresh(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles fgcProfit.AfterDataRefresh
        RefreshProfitTotal()
    End Sub

#Region "Totals"

    ''' <summary>
    ''' Quotes get a total only when the user may see item cost; otherwise RefreshGroupTotal is
    ''' never reached, so the grid's subtotals are neither cleared nor rebuilt.
    ''' </summary>
    Private Sub RefreshQuotesTotal()
        If blDoneLoading = True Then
            If PL_oCurrentUser.InvShowItemCost = True Then
                RefreshGroupTotal(fgcQuotes, {"Total Incl Vat"})
            End If
        End If
    End Sub

    Private Sub RefreshSalesOrdersTotal()
        If blDoneLoading = True Then
            Dim totals() As String
            ' Quantity columns are always summed; Total Incl Vat is added only for users allowed
            ' to see cost, so a user without that right sees no money totals.
            If PL_oCurrentUser.InvShowItemCost = True Then
                totals = New String() {"Order Qty", "Remaining Qty", "Shipped Qty", "Total Incl Vat"}
            Else
                totals = New String() {"Order Qty", "Remaining Qty", "Shipped Qty"}
            End If
            RefreshGroupTotal(fgcSalesOrders, totals)
        End If
    End Sub

    Private Sub RefreshBranchTransferOrdersTotal()
        If blDoneLoading = True Then
            Dim totals() As String
            If PL_oCurrentUser.InvShowItemCost = True Then
                ' Same pattern as sales orders, but the money column here is named Total.
                totals = New String() {"Order Qty", "Remaining Qty", "Shipped Qty", "Total"}
            Else
                totals = New String() {"Order Qty", "Remaining Qty", "Shipped Qty"}
            End If
            RefreshGroupTotal(fgcBranchTransferOrders, totals)
        End If
    End Sub

    Private Sub RefreshInternalRequisitionsTotal()
        If blDoneLoading = True Then
            If PL_oCurrentUser.InvShowItemCost = True Then
                RefreshGroupTotal(fgcInternalRequisitions, {"Total"})
            End If
        End If
    End Sub

    Private Sub RefreshStockAgingTotal()
        If blDoneLoading = True Then
            ' Stock aging sums every value bucket whether or not the user may see item cost.
            Dim totals() As String = {"Total Value", "Current Value", "31 to 60 Value", "61 to 90 Value", "90+ Value"}
            RefreshGroupTotal(fgcStockAging, totals)
        End If
    End Sub

    Private Sub RefreshSalesTotal()
        If blDoneLoading = True Then
            Dim totals() As String
            If PL_oCurrentUser.InvShowItemCost = True Then
                totals = New String() {"Qty", "Revenue", "Cost", "Profit"}
            Else
                totals = New String() {"Qty", "Revenue"}
            End If
            RefreshGroupTotal(fgcSales, totals)
        End If
    End Sub

    Private Sub RefreshPurchaseTotal()
        If blDoneLoading = True Then
            Dim totals() As String
            If PL_oCurrentUser.InvShowItemCost = True Then
                ' With cost visible seven columns are summed, including Unit Price, so that figure
                ' is a plain sum across lines rather than an average.
                totals = New String() {"Qty", "Unit Price", "Line Discount Amt", "Unit Price (Discount)", "Tax Amount", "Line Total Exc", "Line Total Inc"}
            Else
                totals = New String() {"Qty"}
            End If
            RefreshGroupTotal(fgcPurchases, totals)
        End If
    End Sub

    Private Sub RefreshOrdersTotal()
        If blDoneLoading = True Then
            Dim totals() As String
            If PL_oCurrentUser.InvShowItemCost = True Then
                totals = New String() {"Order Qty", "Qty Remaining", "Unit Price", "Value Remaining", "Total Order Value"}
            Else
                totals = New String() {"Order Qty", "Qty Remaining"}
            End If
            RefreshGroupTotal(fgcOrders, totals)
        End If
    End Sub

    Private Sub RefreshOpenOrdersTotal()
        If blDoneLoading = True Then
            Dim totals() As String
            If PL_oCurrentUser.InvShowItemCost = True Then
                totals = New String() {"Order Qty", "Qty Remaining", "Unit Price", "Value Remaining", "Total Order Value"}
            Else
                totals = New String() {"Order Qty", "Qty Remaining"}
            End If
            RefreshGroupTotal(fgcOrders, totals)
        End If
    End Sub

    Private Sub RefreshTransactionTotal()
        If blDoneLoading = True Then
            ' Transactions and profit ignore the cost permission and always sum their listed
            ' columns.
            Dim totals() As String = {"Quantity In", "Quantity Out", "Value In", "Value Out"}
            RefreshGroupTotal(fgcTransactions, totals)
        End If
    End Sub

    Private Sub RefreshProfitTotal()
        If blDoneLoading = True Then
            Dim totals() As String = {"Revenue", "Cost", "Gross Profit"}
            RefreshGroupTotal(fgcProfit, totals)
        End If
    End Sub

    Private Sub RefreshTargetsTotal()
        If blDoneLoading = True Then
            ' Targets is a plain grid rather than a FlexGroupControl, so it is handled directly,
            ' and its existing subtotals are cleared first so each call rebuilds the totals from
            ' scratch.
            fgTargets.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
            ' Level 0 with group column -1 yields one grand total row that sums column 1 only and
            ' is captioned TOTAL.
            fgTargets.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, 0, -1, 1, "TOTAL")
            fgTargets.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
            fgTargets.Refresh()
            ' Styles the level-0 subtotal row, the one added above, in bold black on light gray.
            Dim s As C1.Win.C1FlexGrid.CellStyle = fgTargets.Styles(C1.Win.C1FlexGrid.CellStyleEnum.Subtotal0)
            s.BackColor = Color.LightGray
            s.ForeColor = Color.Black
            s.Font = New Font(Me.Font, FontStyle.Bold)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the subtotal rows on a FlexGroupControl's grid. It clears the old ones, then adds
    ''' one Sum aggregate per total column, either as a single grand total or for each grouping
    ''' level read from the control's comma-separated Groups string. Both totals and groups are
    ''' looked up by column name.
    ''' </summary>
    Private Sub RefreshGroupTotal(ByVal FlexGroup As FlexGroupControl, ByVal sTotals() As String)
        Dim sGroups() As String
        Dim i As Integer

        FlexGroup.Grid.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)

        ' Splitting an empty Groups string yields one empty element, which is how the no-grouping
        ' case is detected.
        sGroups = FlexGroup.Groups.Split(",")
        If sGroups(0).ToString = "" Then
            For Each t As String In sTotals
                ' Level 0 with group column -1 gives one grand total per summed column, placed
                ' below the data.
                FlexGroup.Grid.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, 0, -1, FlexGroup.Grid.Cols(t.ToString()).Index, "Total for {0}")
                FlexGroup.Grid.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
            Next
        Else
            ' Removes at most one leading space per name, so Groups written as Branch, Category
            ' resolves to Branch and Category.
            For i = 0 To sGroups.Length - 1
                If Mid(sGroups(i).ToString, 1, 1) = " " Then
                    sGroups(i) = Mid(sGroups(i).ToString, 2, sGroups(i).ToString.Length)
                End If
            Next

            ' Group j becomes subtotal level j, grouping on that column. For example, Groups
            ' Branch, Category with totals Qty and Revenue adds four aggregates: levels 0 and 1
            ' each sum both columns, shown above their groups.
            For j As Integer = 0 To sGroups.Length - 1
                For Each t As String In sTotals
                    FlexGroup.Grid.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, j, FlexGroup.Grid.Cols(sGroups(j).ToString()).Index, FlexGroup.Grid.Cols(t.ToString()).Index, "Total for {0}")
                    FlexGroup.Grid.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.AboveData
                Next
            Next
        End If

        FlexGroup.Refresh()
    End Sub


#End Region

    ''' <summary>
    ''' Maps the time-frame choice to a date range ending on the later of today and the session
    ''' date, then reloads the tabs unless the form is still loading.
    ''' </summary>
    Private Sub cboTimeFrame_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTimeFrame.SelectedIndexChanged
        Try
            ' The date panel is disabled first and re-enabled only for index 4, so manual date
            ' entry is possible only for that choice.
            Me.pnlDateCriteria.Enabled = False
            ' Taking the later date lets a future session date pull the range end forward: today
            ' 10 June with session date 12 June gives dteCheck 12 June.
            Dim dteCheck As Date = If(Date.Today < mSysVariables.dteSessionDate, mSysVariables.dteSessionDate, Date.Today)

            If cboTimeFrame.SelectedIndex = 0 Then dtpFrom.Value = dteCheck : dtpTo.Value = dteCheck
            ' Index 1 spans seven days back, so dteCheck 15 March gives 8 March to 15 March.
            If cboTimeFrame.SelectedIndex = 1 Then dtpFrom.Value = dteCheck.AddDays(-7) : dtpTo.Value = dteCheck
            ' Index 2 runs from the first of dteCheck's month, so 15 March gives 1 March to 15
            ' March; indexes 3 and 4 start at the current year's beginning.
            If cboTimeFrame.SelectedIndex = 2 Then dtpFrom.Value = New Date(dteCheck.Year, dteCheck.Month, 1) : dtpTo.Value = dteCheck
            If cboTimeFrame.SelectedIndex = 3 Then dtpFrom.Value = mSysVariables.dteCurrentYearBegan : dtpTo.Value = dteCheck
            If cboTimeFrame.SelectedIndex = 4 Then dtpFrom.Value = mSysVariables.dteCurrentYearBegan : dtpTo.Value = dteCheck : Me.pnlDateCriteria.Enabled = True
            ' RefreshTabs is skipped while blnFormLoading is True; this is a different flag from
            ' the blDoneLoading that guards the totals.
            If Me.blnFormLoading = False Then RefreshTabs()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' On right-click, lists each named column of the clicked grid as a checkable menu item showing
    ''' its current visibility, so ticking or unticking one shows or hides that column through
    ''' mnuItemClick.
    ''' </summary>
    Private Sub grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcQuotes.MouseClick, fgcSalesOrders.MouseClick, _
                                                                                                                fgcStockAging.MouseClick, fgcSales.MouseClick, fgcPurchases.MouseClick, fgcOrders.MouseClick, _
                                                                                                                fgcTransactions.MouseClick, fgcProfit.MouseClick, fgcInternalRequisitions.MouseClick, fgcBranchTransferOrders.MouseClick
        If e.Button = MouseButtons.Right Then
            ' The menu is shared by all ten grids, so its items are cleared and rebuilt on every
            ' right-click.
            Me.mnuColumns.Items.Clear()
            Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            For Each col As C1.Win.C1FlexGrid.Column In fg.Cols
                If col.Name.Length > 0 Then
                    Dim item As New System.Windows.Forms.ToolStripMenuItem(col.Name)
                    item.CheckOnClick = True
                    item.Checked = col.Visible
                    ' The mnu prefix is exactly three characters, which mnuItemClick strips with
                    ' Substring(3) to recover the column name; the grid travels in Tag.
                    item.Name = String.Format("mnu{0}", col.Name)
                    item.Tag = fg
                    AddHandler item.Click, AddressOf mnuItemClick
                    Me.mnuColumns.Items.Add(item)
                End If
            Next
            Me.mnuColumns.Show(fg, e.Location)
        End If
    End Sub

    Private Sub mnuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tsmi As System.Windows.Forms.ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        Dim colName As String = tsmi.Name.Substring(3)
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = CType(tsmi.Tag, C1.Win.C1FlexGrid.C1FlexGrid)
        ' CheckOnClick has already flipped Checked before Click fires, so the column takes the
        ' item's new state.
        fg.Cols(colName).Visible = tsmi.Checked
    End Sub

    ''' <summary>
    ''' Reads this user's saved column visibility (intType 2) and applies it to the grids. Exactly
    ''' one matching row sets blHasColumnSetting True, which later makes SaveColumnSettings update
    ''' rather than insert.
    ''' </summary>
    Private Sub LoadColumnSettings()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sSQL As String = "select * from tblEnquiryCols where strUserName = @UserName and intType = 2"
            Dim ds As New SqlClient.SqlDataAdapter(sSQL, cn)
            ' A missing user name is sent as an empty string so the parameter is never null.
            ds.SelectCommand.Parameters.AddWithValue("@UserName", If(PL_oCurrentUser.UserName, ""))
            Dim dt As New DataTable
            Dim dtCust As New DataTable
            ds.Fill(dt)
            ds.Dispose()

            ' Zero or several matching rows both count as no setting, so the next save inserts.
            If dt.Rows.Count = 1 Then
                blHasColumnSetting = True
                Dim sCols As String = dt.Rows(0).Item("strValues")

                ' The stored value looks like -fgcQuotes:Document|True;Qty|False;-fgcSales:...
                ' Entries split on -, each entry into a control name and a column list on :, and
                ' each column into a name and a visibility on |.
                For Each col As String In sCols.Split(New Char() {"-"c}, System.StringSplitOptions.RemoveEmptyEntries)
                    Dim sGroup() As String = col.Split(New Char() {":"c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim sGroupName As String = sGroup(0)

                    ' Searches child controls recursively by name, and applies the group only when
                    ' exactly one control matches.
                    Dim ctrls() As Control = Me.Controls.Find(sGroupName, True)
                    Dim cols() As String = sGroup(1).Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                    If ctrls.Length = 1 Then
                        Dim fg As FlexGroupControl = CType(ctrls(0), FlexGroupControl)
                        For Each s As String In cols
                            Try
                                Dim colSplit() As String = s.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                                Dim sCol As String = colSplit(0)
                                ' The text True or False converts to Boolean implicitly; any error
                                ' on one column is skipped by the inner Catch so the remaining
                                ' columns still apply.
                                Dim sVisible As Boolean = colSplit(1)
                                fg.Grid.Cols(sCol).Visible = sVisible
                            Catch ex As Exception

                            End Try
                        Next
                    End If
                Next
            Else
                blHasColumnSetting = False
            End If

        Catch ex As Exception
            '   supress error
        Finally
            ' The connection is closed whether or not loading succeeded, and errors from closing
            ' are ignored.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when txtNumber holds text, since VB treats Len's non-zero count as True. It
    ''' serialises the visibility of every named column of the ten grids into the same
    ''' -group:name|visible; format that LoadColumnSettings parses.
    ''' </summary>
    Private Sub SaveColumnSettings()
        If Len(Me.txtNumber.Text) Then
            Dim trn As SqlClient.SqlTransaction = Nothing
            Try
                ' Each section starts with - and the control's name so LoadColumnSettings can find
                ' the control; col.Visible concatenates as True or False.
                Dim sValues As String = "-fgcQuotes:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcQuotes.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                sValues += "-fgcSalesOrders:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcSalesOrders.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                sValues += "-fgcInternalRequisitions:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcInternalRequisitions.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                sValues += "-fgcStockAging:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcStockAging.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                sValues += "-fgcSales:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcSales.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                sValues += "-fgcPurchases:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcPurchases.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                sValues += "-fgcOrders:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcOrders.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                sValues += "-fgcTransactions:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcTransactions.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                sValues += "-fgcProfit:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcProfit.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                sValues += "-fgcBranchTransferOrders:"
                For Each col As C1.Win.C1FlexGrid.Column In Me.fgcBranchTransferOrders.Grid.Cols
                    If Len(col.Name) > 0 Then sValues += col.Name & "|" & col.Visible & ";"
                Next

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim sSQL As String = ""
                ' blHasColumnSetting comes from the last LoadColumnSettings call; the insert
                ' supplies user name, type 2 and the value in the table's column order.
                If blHasColumnSetting = True Then
                    sSQL = "update tblEnquiryCols set strValues = @Values where strUserName = @UserName and intType = 2"
                Else
                    sSQL = "insert into tblEnquiryCols " & _
                         " select @UserName, 2, @Values"

                End If

                Dim sqlcmd As New SqlClient.SqlCommand(sSQL, cn)
                sqlcmd.Parameters.AddWithValue("@Values", sValues)
                sqlcmd.Parameters.AddWithValue("@UserName", If(PL_oCurrentUser.UserName, ""))
                ' The transaction begins after the connection is open and is attached to the
                ' command before it executes; on any error it is rolled back if it was started.
                trn = cn.BeginTransaction
                sqlcmd.Transaction = trn
                sqlcmd.ExecuteNonQuery()
                trn.Commit()

            Catch ex As Exception
                Try
                    If trn IsNot Nothing Then trn.Rollback()
                Catch ex2 As Exception

                End Try
                ' The original error is shown after the rollback attempt, and a failed rollback is
                ' ignored.
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception

                End Try
            End Try
        End If
    End Sub

#Region "Flex Double Clicks"

    ''' <summary>
    ''' Opens the quote named in the current row's Document cell, with the first two letters
    ''' choosing the form; nothing opens unless the user has the matching quote right. Any error,
    ''' including a document shorter than two characters, is swallowed.
    ''' </summary>
    Private Sub fgcQuotes_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcQuotes.MouseDoubleClick
        Try
            Dim doc As String = fgcQuotes.Grid.GetDataDisplay(fgcQuotes.Grid.Row, fgcQuotes.Grid.Cols("Document").Index)
            If Len(doc) = 0 Then Exit Sub

            ' QS opens frmSalesQuote, QU opens frmSales in quote mode, and any other prefix does
            ' nothing.
            Select Case doc.Substring(0, 2)
                Case "QS"
                    If PL_oCurrentUser.ARSalesQuSystem = True Then
                        Dim frm As New frmSalesQuote()
                        frm.Show()
                        frm.LoadDocument(doc)
                    End If
                Case "QU"
                    If PL_oCurrentUser.ARSalesQuotes = True Then
                        Dim frm As New frmSales(frmSales.SalesType.Quote, False, False, False, "", "")
                        frm.Show()
                        frm.LoadDocument(doc)
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only SO documents open, in frmSales as a sales order, and only when the user has the sales
    ''' order right.
    ''' </summary>
    Private Sub fgcSalesOrders_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcSalesOrders.MouseDoubleClick
        Try
            Dim doc As String = fgcSalesOrders.Grid.GetDataDisplay(fgcSalesOrders.Grid.Row, fgcSalesOrders.Grid.Cols("Document").Index)
            If Len(doc) = 0 Then Exit Sub

            Select Case doc.Substring(0, 2)
                Case "SO"
                    If PL_oCurrentUser.ARSalesOrders = True Then
                        Dim frm As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                        frm.Show()
                        frm.LoadDocument(doc)
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The three-letter prefix BTO opens frmInvAdjustments, whose type is set to IBT before the
    ''' form is shown and loaded.
    ''' </summary>
    Private Sub fgcBranchTransferOrders_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcBranchTransferOrders.MouseDoubleClick
        Try
            Dim doc As String = fgcBranchTransferOrders.Grid.GetDataDisplay(fgcBranchTransferOrders.Grid.Row, fgcBranchTransferOrders.Grid.Cols("Document").Index)
            If Len(doc) = 0 Then Exit Sub

            Select Case doc.Substring(0, 3)
                Case "BTO"
                    If PL_oCurrentUser.IBTBranchTransferOrder = True Then
                        Dim frm As New frmInvAdjustments
                        frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.IBT)
                        frm.Show()
                        frm.LoadDocument(doc)
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like the branch transfer handler, but uses the ICR prefix, the InvIntReq right and
    ''' adjustment type ICR.
    ''' </summary>
    Private Sub fgcInternalRequisitions_Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcInternalRequisitions.MouseDoubleClick
        Try
            Dim doc As String = fgcInternalRequisitions.Grid.GetDataDisplay(fgcInternalRequisitions.Grid.Row, fgcInternalRequisitions.Grid.Cols("Document").Index)
            If Len(doc) = 0 Then Exit Sub

            Select Case doc.Substring(0, 3)
                Case "ICR"
                    If PL_oCurrentUser.InvIntReq = True Then
                        Dim frm As New frmInvAdjustments
                        frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.ICR)
                        frm.Show()
                        frm.LoadDocument(doc)
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

End Class
End Namespace
