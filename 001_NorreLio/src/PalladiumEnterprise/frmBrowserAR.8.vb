' Fills, totals and prints the grids of a customer browser form. The day-and-time refresh builds a
' seven-row table indexed Sunday to Saturday from the customer's trading-time records and binds it
' to the trading times grid. Each total routine does nothing until blDoneLoading is set. The
' group-control routines pass lists of column captions to one shared routine, which clears the
' subtotals and rebuilds them as a grand total or as one level per grouping field. The print
' handler requires a customer number and then previews the grid of the selected tab.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the trading and delivery times table for the customer in txtCustNumber and binds it
    ''' to fgTradingTimes, one row per weekday.
    ''' </summary>
    Public Sub RefreshCustomerEnquiryDayAndTimeInformation()

        Dim ldDayAndTime As New DataTable
        Dim ldRow As DataRow
        Dim llDay As Integer

        Try
            ldDayAndTime.Columns.Add("Day")
            ldDayAndTime.Columns.Add("Trading")
            ldDayAndTime.Columns.Add("Trading From")
            ldDayAndTime.Columns.Add("Trading To")
            ldDayAndTime.Columns.Add("Delivery")
            ldDayAndTime.Columns.Add("Delivery From")
            ldDayAndTime.Columns.Add("Delivery To")

            ' Seven blank rows are added before any data so that each record can be written
            ' straight into row 0 (Sunday) to 6 (Saturday); a day with no record stays blank in
            ' the grid.
            ldRow = ldDayAndTime.NewRow
            ldDayAndTime.Rows.Add(ldRow)
            ldRow = ldDayAndTime.NewRow
            ldDayAndTime.Rows.Add(ldRow)
            ldRow = ldDayAndTime.NewRow
            ldDayAndTime.Rows.Add(ldRow)
            ldRow = ldDayAndTime.NewRow
            ldDayAndTime.Rows.Add(ldRow)
            ldRow = ldDayAndTime.NewRow
            ldDayAndTime.Rows.Add(ldRow)
            ldRow = ldDayAndTime.NewRow
            ldDayAndTime.Rows.Add(ldRow)
            ldRow = ldDayAndTime.NewRow
            ldDayAndTime.Rows.Add(ldRow)

            ' Marks the blank rows as Unchanged before their values are filled in below.
            ldDayAndTime.AcceptChanges()

            ' Records are looked up by the trimmed customer number; if Find returns Nothing, the
            ' blank seven-row table is still bound.
            Dim llstTradingTimes As List(Of clCustomerTradingTimes) = clCustomerTradingTimes.Find(txtCustNumber.Text.Trim)
            If Not llstTradingTimes Is Nothing Then
                For Each ldTimes As clCustomerTradingTimes In llstTradingTimes
                    ' Only the hours, minutes and seconds of the stored times are used, put onto
                    ' today's date so ToShortTimeString can format them; 08:30:00 shows as the
                    ' short time for 08:30 in the current culture. An out-of-range part makes the
                    ' constructor throw, which the Catch below reports.
                    Dim ldFromDateTime As DateTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, ldTimes.dteFromTime.Hours, ldTimes.dteFromTime.Minutes, ldTimes.dteFromTime.Seconds)
                    Dim ldToDateTime As DateTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, ldTimes.dteToTime.Hours, ldTimes.dteToTime.Minutes, ldTimes.dteToTime.Seconds)

                    ' Maps the day text to its row index. Text that matches no case leaves llDay
                    ' at its previous value, which is 0 for the first record, so that record
                    ' writes into that row.
                    Select Case ldTimes.strDay
                        Case EnquiryDays.SUNDAY.ToString : llDay = 0
                        Case EnquiryDays.MONDAY.ToString : llDay = 1
                        Case EnquiryDays.TUESDAY.ToString : llDay = 2
                        Case EnquiryDays.WEDNESDAY.ToString : llDay = 3
                        Case EnquiryDays.THURSDAY.ToString : llDay = 4
                        Case EnquiryDays.FRIDAY.ToString : llDay = 5
                        Case EnquiryDays.SATURDAY.ToString : llDay = 6
                    End Select

                    ' StrConv turns upper-case day text such as "MONDAY" into "Monday".
                    ldDayAndTime.Rows.Item(llDay).Item("Day") = StrConv(ldTimes.strDay, vbProperCase)
                    ' A disabled record writes "N/A" into all three columns of its type; a record
                    ' of neither type sets only the Day column.
                    If ldTimes.strEnqType.Equals(EnquiryType.TRADING.ToString) Then
                        ldDayAndTime.Rows.Item(llDay).Item("Trading") = IIf(ldTimes.blnEnabled = True, "Yes", "N/A")
                        ldDayAndTime.Rows.Item(llDay).Item("Trading From") = IIf(ldTimes.blnEnabled = True, ldFromDateTime.ToShortTimeString, "N/A")
                        ldDayAndTime.Rows.Item(llDay).Item("Trading To") = IIf(ldTimes.blnEnabled = True, ldToDateTime.ToShortTimeString, "N/A")

                    ElseIf ldTimes.strEnqType.Equals(EnquiryType.DELIVERY.ToString) Then
                        ldDayAndTime.Rows.Item(llDay).Item("Delivery") = IIf(ldTimes.blnEnabled = True, "Yes", "N/A")
                        ldDayAndTime.Rows.Item(llDay).Item("Delivery From") = IIf(ldTimes.blnEnabled = True, ldFromDateTime.ToShortTimeString, "N/A")
                        ldDayAndTime.Rows.Item(llDay).Item("Delivery To") = IIf(ldTimes.blnEnabled = True, ldToDateTime.ToShortTimeString, "N/A")

                    End If

                Next
            End If

            fgTradingTimes.DataSource = ldDayAndTime

        Catch ex As Exception
            ' Any failure while building or binding is shown in the error dialog without closing
            ' the form.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' State is read as a Boolean, so any state other than Closed (zero) closes the
                ' shared connection; errors raised while closing are ignored.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Adds a grand TOTAL row below the age analysis data for columns 7 to 12. Passing -1 as the
    ''' group column means a single total over the whole grid rather than one per group.
    ''' </summary>
    Private Sub RefreshAgeAnalisisTotal()
        If blDoneLoading Then

            Dim ctgCellStyle As CellStyle

            ' Existing subtotal rows are removed first so repeated calls do not pile up extra
            ' TOTAL rows.
            fgAgeAnalisis.Subtotal(AggregateEnum.Clear)
            fgAgeAnalisis.Subtotal(AggregateEnum.Sum, 0, -1, 7, "TOTAL")
            fgAgeAnalisis.SubtotalPosition = SubtotalPositionEnum.BelowData
            fgAgeAnalisis.Subtotal(AggregateEnum.Sum, 0, -1, 8, "TOTAL")
            fgAgeAnalisis.SubtotalPosition = SubtotalPositionEnum.BelowData
            fgAgeAnalisis.Subtotal(AggregateEnum.Sum, 0, -1, 9, "TOTAL")
            fgAgeAnalisis.SubtotalPosition = SubtotalPositionEnum.BelowData
            fgAgeAnalisis.Subtotal(AggregateEnum.Sum, 0, -1, 10, "TOTAL")
            fgAgeAnalisis.SubtotalPosition = SubtotalPositionEnum.BelowData
            fgAgeAnalisis.Subtotal(AggregateEnum.Sum, 0, -1, 11, "TOTAL")
            fgAgeAnalisis.SubtotalPosition = SubtotalPositionEnum.BelowData
            fgAgeAnalisis.Subtotal(AggregateEnum.Sum, 0, -1, 12, "TOTAL")
            fgAgeAnalisis.SubtotalPosition = SubtotalPositionEnum.BelowData


            ' Subtotal0 is the style of the level-0 total rows added above, so they appear light
            ' grey and bold.
            ctgCellStyle = fgAgeAnalisis.Styles.Item(CellStyleEnum.Subtotal0)
            ctgCellStyle.BackColor = Color.LightGray
            ctgCellStyle.ForeColor = Color.Black
            ctgCellStyle.Font = New Drawing.Font(Me.Font, FontStyle.Bold)

        End If
    End Sub
    Private Sub RefreshQuotesTotal()
        If blDoneLoading Then
            ' These captions must match column names in the group control's grid, because
            ' RefreshGroupTotal looks each one up by name.
            Dim qrytotvalue As String() = New String() {"Quote Value Incl (Local)", "Quote Value Incl (Foreign)"}

            RefreshGroupTotal(fgcQuotes, qrytotvalue)
        End If
    End Sub
    Private Sub RefreshProfitabilityTotal()
        If blDoneLoading Then
            ' Cost and gross profit are totalled only when the current user may see item cost;
            ' otherwise only Revenue is summed.
            If mSystemVariables.PL_oCurrentUser.InvShowItemCost Then
                Dim qrytotvalue As String() = New String() {"Revenue", "Cost", "Gross Profit"}
                RefreshGroupTotal(fgcProfitibility, qrytotvalue)
            Else
                Dim qrytotvalue As String() = New String() {"Revenue"}
                RefreshGroupTotal(fgcProfitibility, qrytotvalue)
            End If
        End If
    End Sub

    Private Sub RefreshOrdersTotal()
        If blDoneLoading Then
            Dim qrytotvalue As String() = New String() {"Order Qty", "Qty Remaining", "Unit Price", "Value Remaining Incl"}

            RefreshGroupTotal(fgcOrders, qrytotvalue)
        End If
    End Sub

    Private Sub RefreshSalesTotal()
        If blDoneLoading Then
            If mSystemVariables.PL_oCurrentUser.InvShowItemCost Then
                Dim qrytotvalue As String() = New String() {"Qty", "Revenue", "Cost", "Profit"}
                RefreshGroupTotal(fgcSales, qrytotvalue)
            Else
                Dim qrytotvalue As String() = New String() {"Qty", "Revenue"}
                RefreshGroupTotal(fgcSales, qrytotvalue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a single TOTAL row under the targets grid that sums column 1, styled like the age
    ''' analysis total.
    ''' </summary>
    Private Sub RefreshTargetsTotal()
        If blDoneLoading Then
            Dim ctgCellStyle As CellStyle

            fgTargets.Subtotal(AggregateEnum.Clear)
            fgTargets.Subtotal(AggregateEnum.Sum, 0, -1, 1, "TOTAL")
            fgTargets.SubtotalPosition = SubtotalPositionEnum.BelowData
            fgTargets.Refresh()

            ctgCellStyle = fgTargets.Styles.Item(CellStyleEnum.Subtotal0)
            ctgCellStyle.BackColor = Color.LightGray
            ctgCellStyle.ForeColor = Color.Black
            ctgCellStyle.Font = New Drawing.Font(Me.Font, FontStyle.Bold)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds subtotals on a group control's grid. Groups holds the grouping columns as
    ''' comma-separated captions. With no grouping there is one grand total per column in sTotals,
    ''' placed below the data. Otherwise grouping field X becomes subtotal level X for every total
    ''' column, placed above each group. In the caption, {0} takes the group's value.
    ''' </summary>
    Private Sub RefreshGroupTotal(ByVal FlexGroup As FlexGroupControl, ByVal sTotals() As String)
        Dim sGroupFields() As String
        Dim X As Integer
        Dim n As Integer

        FlexGroup.Grid.Subtotal(AggregateEnum.Clear)

        ' An empty Groups string splits into one empty element, which selects the grand-total
        ' branch below.
        sGroupFields = FlexGroup.Groups.Split(",")

        If sGroupFields(0).ToString = "" Then
            For X = 0 To sTotals.Length - 1
                FlexGroup.Grid.Subtotal(AggregateEnum.Sum, 0, -1, FlexGroup.Grid.Cols(sTotals(X).ToString).Index, "Total for {0}")
                FlexGroup.Grid.SubtotalPosition = SubtotalPositionEnum.BelowData
            Next
        Else
            For n = 0 To sGroupFields.Length - 1
                ' Strips one leading space left by the split, so "Customer, Month" gives
                ' "Customer" and "Month" before the column lookup; more than one leading space is
                ' not trimmed.
                If Mid(sGroupFields(n).ToString, 1, 1) = " " Then sGroupFields(n) = Mid(sGroupFields(n).ToString, 2, sGroupFields(n).ToString.Length)
            Next
            For X = 0 To sGroupFields.Length - 1
                For n = 0 To sTotals.Length - 1
                    FlexGroup.Grid.Subtotal(AggregateEnum.Sum, X, FlexGroup.Grid.Cols(sGroupFields(X).ToString).Index, FlexGroup.Grid.Cols(sTotals(n).ToString).Index, "Total for {0}")
                    FlexGroup.Grid.SubtotalPosition = SubtotalPositionEnum.AboveData
                Next
            Next
        End If

        FlexGroup.Refresh()

    End Sub

    ''' <summary>
    ''' Previews the grid of the selected tab for printing, provided a customer number has been
    ''' entered.
    ''' </summary>
    Private Sub tsPrint_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPrint.ButtonClick
        Try

            ' Only an empty box is rejected; text made of spaces passes this check.
            If Len(txtCustNumber.Text) = 0 Then
                ' The exception is thrown and caught at once so the standard error dialog shows
                ' the message before the handler exits.
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please select a " & mSystemVariables.PL_NameCustomer & " to continue.")
            End If

        Catch frmEx As Exception
            ErrorDialog.Show(frmEx, Me, False)
            Exit Sub
        End Try

        ' The selected index is compared with each tab's position in the tab control, so the check
        ' still holds if tabs are reordered; a tab not listed here prints nothing.
        Select Case tcCustomerBrowser.SelectedIndex

            Case tcCustomerBrowser.TabPages.IndexOf(tpCustomerInfo)
                Dim frmPrint As New frmC1PrintPreview(fgCustomerInfo)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpCustContacts)
                Dim frmPrint As New frmC1PrintPreview(fgCustContacts)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpDelLocation)
                Dim frmPrint As New frmC1PrintPreview(fgDelLocation)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpAccountAge)
                Dim frmPrint As New frmC1PrintPreview(fgAgeAnalisis)
                frmPrint.ShowDialog()


            Case tcCustomerBrowser.TabPages.IndexOf(tpQuotes)
                ' For group controls the inner Grid is previewed, which includes the subtotal rows
                ' built by RefreshGroupTotal.
                Dim frmPrint As New frmC1PrintPreview(fgcQuotes.Grid)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpCustProfability)
                Dim frmPrint As New frmC1PrintPreview(fgcProfitibility.Grid)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpOrders)
                Dim frmPrint As New frmC1PrintPreview(fgcOrders.Grid)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpTransactions)
                Dim frmPrint As New frmC1PrintPreview(fgTransactions)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpSales)
                Dim frmPrint As New frmC1PrintPreview(fgcSales.Grid)
                frmPrint.ShowDialog()


            ' The Trends tab has no grid to preview, so only an information message is shown.
            Case tcCustomerBrowser.TabPages.IndexOf(tpTrends)
                MessageBox.Show("Trends cannot be Printed.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)


            Case tcCustomerBrowser.TabPages.IndexOf(tpTargets)
                Dim frmPrint As New frmC1PrintPreview(fgTargets)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpNotes)
                Dim frmPrint As New frmC1PrintPreview(fgNotes)
                frmPrint.ShowDialog()


            Case tcCustomerBrowser.TabPages.IndexOf(tpLinkCust)
                Dim frmPrint As New frmC1PrintPreview(fgLinkCust)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpManJobs)
                Dim frmPrint As New frmC1PrintPreview(fgManJobs)
                frmPrint.ShowDialog()

            ' The Customer Enquiries tab prints fgContractBillingInfo.
            Case tcCustomerBrowser.TabPages.IndexOf(tpCustomerEnquiries)
                Dim frmPrint As New frmC1PrintPreview(fgContractBillingInfo)
                frmPrint.ShowDialog()

            Case tcCustomerBrowser.TabPages.IndexOf(tpTradingTimes)
                Dim frmPrint As New frmC1PrintPreview(fgTradingTimes)
                frmPrint.ShowDialog()

        End Select
    End Sub
End Class
End Namespace
