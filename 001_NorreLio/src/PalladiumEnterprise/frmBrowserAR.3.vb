' Keeps the customer browser form's tab-dependent layout, grid column widths and data in step with
' the selected tab. When the tab changes, every optional filter control is hidden and reset first,
' and then only the controls the new tab needs are shown and moved. RefreshTabs picks the loader
' for the selected tab and always finishes with ResizeFlexGrids. The refresh button runs the same
' path after checking that a customer number is entered, and then saves the form's XML settings.
' Grid refresh and filter events recompute the totals, and RefreshCustomerItems opens the shared
' connection cn if needed and closes it afterwards.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    Private Sub tcCustomerBrowser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tcCustomerBrowser.SelectedIndexChanged

        ' Everything is hidden first so the Select Case below only has to turn controls on. A tab
        ' with no case, such as customer info, ends with all of them hidden. Unchecking
        ' chkDisplaySalesOrders here means the age analysis loads without sales orders each time
        ' that tab is entered.
        Me.Label2.Visible = False
        Me.chkDisplaySalesOrders.Visible = False
        Me.chkDisplaySalesOrders.Checked = False
        Me.nudDays.Visible = False
        Me.Label3.Visible = False
        Me.pnlFilter.Visible = False
        Me.pnlHPFilter.Visible = False
        Me.pnlDateCriteria.Visible = False
        Me.chkZeroReceipt.Visible = False
        Me.chkOpenSalesOrder.Visible = False
        Me.lblDoubleClick.Visible = False
        Me.lblSelection.Visible = False
        Me.cboShowOrders.Visible = False
        Me.cboShowQuotes.Visible = False
        ' These are the default positions: the refresh button at Y 8 and the filter label and
        ' combo at X 40 and 82. Tabs that show the filter panel move the refresh button down to Y
        ' 35.
        Me.btnRefresh.Location = New Point(btnRefresh.Location.X, 8)
        Me.lblFilter.Location = New Point(40, lblFilter.Location.Y)
        Me.cboTimeFrame.Location = New Point(82, cboTimeFrame.Location.Y)
        Me.lblFrom.Location = New Point(40, lblFrom.Location.Y)
        Me.dtpFrom.Location = New Point(82, dtpFrom.Location.Y)
        Me.tsExport.Enabled = True
        Me.tsPrint.Enabled = True

        ' The case values come from IndexOf at run time, so reordering the tab pages needs no
        ' change here.
        Select Case tcCustomerBrowser.SelectedIndex
            Case tcCustomerBrowser.TabPages.IndexOf(tpAccountAge) 'Account Age
                Me.Label2.Visible = True
                Me.nudDays.Visible = True
                Me.Label3.Visible = True
                Me.lblDoubleClick.Visible = True
                ' The sales-order option is offered only when blnAllowReceiptOnSalesOrder is set;
                ' otherwise it stays hidden and unchecked from the reset above.
                If blnAllowReceiptOnSalesOrder Then
                    Me.chkDisplaySalesOrders.Visible = True
                Else
                    Me.chkDisplaySalesOrders.Visible = False
                End If
            Case tcCustomerBrowser.TabPages.IndexOf(tpQuotes) 'Quotes
                Me.lblDoubleClick.Visible = True
                ' The date filter appears only when the second quotes option (index 1) is chosen.
                ' In that case the filter controls shift 28 pixels left, from X 40 and 82 to 12
                ' and 54.
                If cboShowQuotes.SelectedIndex = 1 Then
                    Me.btnRefresh.Location = New Point(btnRefresh.Location.X, 35)
                    Me.lblFilter.Location = New Point(12, lblFilter.Location.Y)
                    Me.cboTimeFrame.Location = New Point(54, cboTimeFrame.Location.Y)
                    Me.lblFrom.Location = New Point(12, lblFrom.Location.Y)
                    Me.dtpFrom.Location = New Point(54, dtpFrom.Location.Y)
                    Me.pnlFilter.Visible = True
                    Me.pnlDateCriteria.Visible = True
                End If
                Me.lblSelection.Visible = True
                Me.cboShowQuotes.Visible = True
            Case tcCustomerBrowser.TabPages.IndexOf(tpTrends) 'Trends
                Me.btnRefresh.Location = New Point(btnRefresh.Location.X, 35)
                Me.pnlFilter.Visible = True
                Me.pnlDateCriteria.Visible = True
            ' One case serves both tabs, and the inner test adds chkZeroReceipt only for
            ' transactions.
            Case tcCustomerBrowser.TabPages.IndexOf(tpTransactions), tcCustomerBrowser.TabPages.IndexOf(tpSales) 'Transactions / Sales
                Me.btnRefresh.Location = New Point(btnRefresh.Location.X, 35)
                Me.lblDoubleClick.Visible = True
                Me.pnlFilter.Visible = True
                Me.pnlDateCriteria.Visible = True
                Me.chkOpenSalesOrder.Visible = True
                If tcCustomerBrowser.SelectedIndex = tcCustomerBrowser.TabPages.IndexOf(tpTransactions) Then
                    Me.chkZeroReceipt.Visible = True
                End If
            Case tcCustomerBrowser.TabPages.IndexOf(tpOrders) 'Orders
                Me.lblDoubleClick.Visible = True
                ' This mirrors the quotes logic, driven by cboShowOrders instead.
                If cboShowOrders.SelectedIndex = 1 Then
                    Me.btnRefresh.Location = New Point(btnRefresh.Location.X, 35)
                    Me.lblFilter.Location = New Point(12, lblFilter.Location.Y)
                    Me.cboTimeFrame.Location = New Point(54, Me.cboTimeFrame.Location.Y)
                    Me.lblFrom.Location = New Point(12, lblFrom.Location.Y)
                    Me.dtpFrom.Location = New Point(54, dtpFrom.Location.Y)
                    Me.pnlFilter.Visible = True
                    Me.pnlDateCriteria.Visible = True
                End If
                Me.lblSelection.Visible = True
                Me.cboShowOrders.Visible = True
            Case tcCustomerBrowser.TabPages.IndexOf(tpHPEnquiry) 'HP
                ' Export and print are disabled only here; the reset at the top re-enables them
                ' when any other tab is selected.
                Me.tsExport.Enabled = False
                Me.tsPrint.Enabled = False
                Me.pnlHPFilter.Visible = True
        End Select

        ' The grids are resized before loading, and RefreshTabs resizes them again after the new
        ' data arrives.
        ResizeFlexGrids()
        RefreshTabs()

    End Sub

    ''' <summary>
    ''' Most grids split their width evenly across all columns. For example, a 1126-pixel contacts
    ''' grid gives (1126 - 26) / 11 = 100 per column, and then column 0 is forced to 21. Grids
    ''' without that narrow first column subtract 5 instead of 26.
    ''' </summary>
    Private Sub ResizeFlexGrids()

        ' Any exception ends the method silently, so grids after the failing one keep their
        ' previous widths.
        Try
            'tpClientInfo
            Me.fgCustomerInfo.Cols(0).Width = Me.Width / 3

            'tpClientContacts
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgCustContacts.Cols
                ' The loop also sets column 0, which the line after it overwrites with 21.
                C1Column.Width = (Me.fgCustContacts.Width - 26) / 11
            Next
            Me.fgCustContacts.Cols(0).Width = 21

            'tpCustLocationInfo
            If Me.fgDelLocation.Cols.Count = 1 Then
                Me.fgDelLocation.Cols(0).Width = Me.fgDelLocation.Width - 5
            Else
                For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgDelLocation.Cols
                    C1Column.Width = (Me.fgDelLocation.Width - 5) / 4
                Next
            End If

            'tpAccountAge
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgAgeAnalisis.Cols
                ' The width is divided by 12, so it lines up with the column count only when the
                ' grid has 12 columns.
                C1Column.Width = (Me.fgAgeAnalisis.Width - 5) / 12
            Next

            'tpQuotes
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgcQuotes.Grid.Cols
                C1Column.Width = (Me.fgcQuotes.Grid.Width - 26) / 8
            Next
            Me.fgcQuotes.Grid.Cols(0).Width = 21


            'tpCustProfability
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgcProfitibility.Grid.Cols
                C1Column.Width = (Me.fgcProfitibility.Grid.Width - 26) / 6
            Next
            Me.fgcProfitibility.Grid.Cols(0).Width = 21


            'tpOrders
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgcOrders.Grid.Cols
                C1Column.Width = (Me.fgcOrders.Grid.Width - 26) / 10
            Next
            Me.fgcOrders.Grid.Cols(0).Width = 21

            'tpTransactions
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgTransactions.Cols
                C1Column.Width = (Me.fgTransactions.Width - 5) / 7
            Next

            'tpSales
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgcSales.Grid.Cols
                C1Column.Width = (Me.fgcSales.Grid.Width - 26) / 10
            Next
            Me.fgcSales.Grid.Cols(0).Width = 21

            'tPTargets
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgTargets.Cols
                C1Column.Width = (Me.fgTargets.Width - 5) / 2
            Next

            'tpLinkCust
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgLinkCust.Cols
                C1Column.Width = (Me.fgLinkCust.Width - 26) / 2
            Next
            Me.fgLinkCust.Cols(0).Width = 21

            'tpManJobs
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgManJobs.Cols
                C1Column.Width = (Me.fgManJobs.Width - 5) / 8
            Next

            'tpNotes
            Me.fgNotes.AutoSizeCols()
            For Each C1Column As C1.Win.C1FlexGrid.Column In Me.fgNotes.Cols
                C1Column.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftTop
                C1Column.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftTop
            Next
            ' Row 1 is the first data row and is made twice the form's height. The guard skips
            ' this when only the header row exists.
            If Me.fgNotes.Rows.Count > 1 Then
                Me.fgNotes.Rows(1).Height = Me.Height * 2
                Me.fgNotes.Rows(1).HeightDisplay = Me.Height * 2
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The throw routes the validation message through the same ErrorDialog used for other errors.
    ''' Exit Sub then skips both the refresh and the settings write.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click

        Try
            ' Len of an empty string is 0, so this rejects only an empty box; a box holding only
            ' spaces passes.
            If Len(Me.txtCustNumber.Text) = 0 Then
                Throw New InvalidUserOperationException("Please select a " & PL_NameCustomer & " to continue.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

            Exit Sub
        End Try

        RefreshTabs()
        frmBrowserAR_WriteXmlSettings()

    End Sub

    ''' <summary>
    ''' Customer info and notes share RefreshClientInfo. A tab with no case loads nothing, but its
    ''' grids are still resized at the end.
    ''' </summary>
    Private Sub RefreshTabs()
        Select Case tcCustomerBrowser.SelectedIndex
            Case tcCustomerBrowser.TabPages.IndexOf(tpCustomerInfo), tcCustomerBrowser.TabPages.IndexOf(tpNotes) 'tpClientInfo // tpNotes
                RefreshClientInfo()
            Case tcCustomerBrowser.TabPages.IndexOf(tpCustContacts) 'tpClientContacts
                RefreshCustContacts()
            Case tcCustomerBrowser.TabPages.IndexOf(tpDelLocation) 'tpCustLocationInfo
                RefreshCustLocationInfo()
            Case tcCustomerBrowser.TabPages.IndexOf(tpAccountAge) 'tpAccountAge
                ' When chkDisplaySalesOrders is checked, RefreshAgeAnalysis is called with True;
                ' otherwise the overload without an argument is used.
                If chkDisplaySalesOrders.Checked = False Then
                    RefreshAgeAnalysis()
                Else
                    RefreshAgeAnalysis(True)
                End If
            Case tcCustomerBrowser.TabPages.IndexOf(tpQuotes) 'tpQuotes
                RefreshQuoteInfo()
            Case tcCustomerBrowser.TabPages.IndexOf(tpCustProfability) 'tpCustProfability
                RefreshCustProfitability()
            Case tcCustomerBrowser.TabPages.IndexOf(tpOrders) 'tpOrders
                RefreshOrders()
            Case tcCustomerBrowser.TabPages.IndexOf(tpTransactions) 'tpTransactions
                RefreshTransactions()
            Case tcCustomerBrowser.TabPages.IndexOf(tpSales) 'tpSales
                RefreshSales()
            Case tcCustomerBrowser.TabPages.IndexOf(tpTrends) 'tpTrends
                RefreshTrends()
            Case tcCustomerBrowser.TabPages.IndexOf(tpTargets) 'tpTargets
                RefreshTargets()
            Case tcCustomerBrowser.TabPages.IndexOf(tpLinkCust) 'tpLinkCust
                RefreshLinkedCust()
            Case tcCustomerBrowser.TabPages.IndexOf(tpManJobs) 'tpManJobs
                RefreshManJobs()
            Case tcCustomerBrowser.TabPages.IndexOf(tpHPEnquiry) 'tpHPEnquiry
                RefreshHPEnq()
            Case tcCustomerBrowser.TabPages.IndexOf(tpCustomerEnquiries)
                RefreshCustomEnquiries()
            Case tcCustomerBrowser.TabPages.IndexOf(tpCustomerItems)
                RefreshCustomerItems()
            Case tcCustomerBrowser.TabPages.IndexOf(tpTradingTimes)
                RefreshCustomerEnquiryDayAndTimeInformation()
        End Select
        ResizeFlexGrids()
    End Sub

    ''' <summary>
    ''' Setting Rows.Count to 1 leaves only the header row. The reader's five fields then fill
    ''' columns 1 to 5 in query order, and column 0 is left empty.
    ''' </summary>
    Private Sub RefreshCustomerItems()
        Try
            ' The connection is shared, so it is opened only when it is not already open.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Me.fgCustomerItems.Rows.Count = 1
            Me.fgCustomerItems.Redraw = False
            ' The customer number is passed as a parameter after trimming, so surrounding spaces
            ' do not prevent a match on strCustName.
            Dim SQCmd As New SqlClient.SqlCommand("SELECT tblInvCustomer.strPartNumber, tblInv.strDesc, strItemCode, strItemDesc, lngID FROM tblInvCustomer INNER JOIN tblInv ON tblInvCustomer.strPartNumber = tblInv.strPartNumber WHERE strCustName = @SQCustName ORDER BY tblInvCustomer.strPartNumber", cn)
            SQCmd.Parameters.AddWithValue("@SQCustName", Me.txtCustNumber.Text.Trim)
            Using SQDr As SqlClient.SqlDataReader = SQCmd.ExecuteReader
                Dim nextRow As C1.Win.C1FlexGrid.Row
                Do While SQDr.Read
                    nextRow = Me.fgCustomerItems.Rows.Add
                    ' CStr throws on a DBNull field. That jumps to the Catch with the rows added
                    ' so far still in the grid.
                    nextRow.Item(1) = CStr(SQDr.Item(0))
                    nextRow.Item(2) = CStr(SQDr.Item(1))
                    nextRow.Item(3) = CStr(SQDr.Item(2))
                    nextRow.Item(4) = CStr(SQDr.Item(3))
                    nextRow.Item(5) = CStr(SQDr.Item(4))
                Loop
                SQDr.Close()
            End Using
            Me.fgCustomerItems.Redraw = True
        Catch ex As Exception
            ' Redraw is restored here too; otherwise a failed load would leave the grid not
            ' repainting.
            Me.fgCustomerItems.Redraw = True
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                ' cn.State is tested as a Boolean. Closed is 0, so any other state closes the
                ' connection. Close errors are ignored, and this block also runs after the Exit
                ' Sub in the Catch.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub frmBrowserAR_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ResizeFlexGrids()
    End Sub

    Private Sub fgcProfitibility_Grid_AfterDataRefresh(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles fgcProfitibility.AfterDataRefresh
        RefreshProfitabilityTotal()
    End Sub

    Private Sub fgcOrders_Grid_AfterDataRefresh(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles fgcOrders.AfterDataRefresh
        ' Order totals are skipped until blDoneLoading is True, so refreshes made while the form
        ' is still loading do not recompute them.
        If blDoneLoading = True Then
            RefreshOrdersTotal()
        End If
    End Sub

    Private Sub fgcSales_Grid_AfterDataRefresh(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles fgcSales.AfterDataRefresh
        RefreshSalesTotal()
    End Sub

    ''' <summary>
    ''' For age analysis, totals follow filter changes rather than data refreshes.
    ''' </summary>
    Private Sub fgAgeAnalisis_AfterFilter(sender As Object, e As EventArgs) Handles fgAgeAnalisis.AfterFilter
        RefreshAgeAnalisisTotal()
    End Sub

    Private Sub fgcQuotes_Grid_AfterDataRefresh(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles fgcQuotes.AfterDataRefresh
        RefreshQuotesTotal()
    End Sub


End Class
End Namespace
