' Builds the pending orders report from open customer sales orders and open stock transfer orders,
' in a summary layout or a per-line layout, and shows it in a viewer. On load, RefreshForm finds
' no saved options and clicks btnRedo, which shows the setup dialog; on OK it stores the dialog in
' OptionsForm and calls RefreshForm again. RefreshForm reads the chosen scope, copies query
' results into a typed dataset and checks that rows were returned. It then builds a second report
' copy through LoadReportToExport before loading the viewer. That copy is used only for Excel
' output; PDF and Word output use the viewer's document.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Setup is read from OptionsForm on every run, so all report building depends on btnRedo having
''' stored a confirmed dialog first.
''' </summary>
Public Class frmRptPendingSO

#Region "Global Variables"

    ''' <summary>
    ''' The same dialog instance is reused by btnRedo, so a redo reopens it with the previous run's
    ''' choices still set.
    ''' </summary>
    Private OptionsForm As frmRptPendingSOSetup
    ''' <summary>
    ''' Summary report shown in the viewer; set only when the summary option was chosen on the last
    ''' run.
    ''' </summary>
    Private aReport As arPendingSOSummary
    ''' <summary>
    ''' Per-line report shown in the viewer; set only when the summary option was not chosen.
    ''' </summary>
    Private aReportDT As arPendingSO
    ''' <summary>
    ''' Pages seen by RemovePageHeader during an export run; LoadReportToExport resets it to 0
    ''' before each run so the first page of every run counts as 1.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Export copy of the summary report, with non-wrapping text and headers trimmed by
    ''' RemovePageHeader; Excel output reads its Document.
    ''' </summary>
    Public aReportExport As arPendingSOSummary
    ''' <summary>
    ''' Export copy of the per-line report, built the same way as aReportExport when the summary
    ''' option is off.
    ''' </summary>
    Public aReportDTExport As arPendingSO
    ''' <summary>
    ''' Records which export copy the last LoadReportToExport call built, so the Excel handlers read
    ''' a report that was actually run.
    ''' </summary>
    Private exportIsSummary As Boolean

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Drops the report references and disposes the viewer as the form closes; any exception is
    ''' swallowed so closing is never blocked by this cleanup.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            ' Clearing the fields lets the collection below reclaim the report objects, which are
            ' otherwise held for the life of the form.
            If Not aReport Is Nothing Then aReport = Nothing
            If Not aReportDT Is Nothing Then aReportDT = Nothing

            ' The viewer is disposed before the forced collection so the document it holds can
            ' also be reclaimed.
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch ex As Exception
        Finally

        End Try


    End Sub

    ''' <summary>
    ''' Restores MainForm if it is minimized and brings it in front, leaving this form open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        'Created:   11/05/2007

        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If

        MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Shows the setup dialog and either reruns the report or, when the user cancels with nothing
    ''' to show, closes the form.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        'Created:   06/12/2007

        Dim frmOpt As frmRptPendingSOSetup

        ' On first use a new dialog is made; it is stored in OptionsForm only after OK, so a
        ' cancelled first dialog leaves OptionsForm Nothing.
        If Me.OptionsForm Is Nothing Then
            frmOpt = New frmRptPendingSOSetup
        Else
            frmOpt = Me.OptionsForm
        End If

        ' On cancel, the form closes when no options were ever confirmed or the viewer has no
        ' pages; otherwise the report already on screen stays.
        If Not frmOpt.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Or is not short-circuiting, so the page count is read even when OptionsForm is
            ' Nothing.
            If Me.OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        Else

            ' The old reports are released before RefreshForm builds new ones, so two full report
            ' objects are not held at once.
            Try
                If Not aReport Is Nothing Then aReport = Nothing
                If Not aReportDT Is Nothing Then aReportDT = Nothing

                GC.WaitForPendingFinalizers()
                GC.Collect()

            Catch ex As Exception
            Finally

            End Try

            'Kick off the main routine
            Me.OptionsForm = frmOpt
            ' RefreshForm is called only after OptionsForm is set, so its Nothing check passes and
            ' the report is built with the new choices.
            Me.RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' The first call finds OptionsForm Nothing and goes through btnRedo, which prompts for options
    ''' before any query runs.
    ''' </summary>
    Private Sub frmRptPendingSO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Kick off the main routine
        Me.RefreshForm()

    End Sub

    ''' <summary>
    ''' Chooses summary or per-line layout, then one of three scopes: all orders, selected
    ''' customers, or transfer orders for all or selected locations. Any failure, including an empty
    ''' result, is shown in ErrorDialog and the setup dialog is offered again.
    ''' </summary>
    Public Sub RefreshForm()

        ' btnRedo ends by calling RefreshForm itself on OK, so this call exits to avoid building
        ' the report twice.
        If Me.OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        ' Every query below reads through cn; the State check opens it only when needed, and the
        ' Finally closes it whether or not the run succeeds.
        Try

            If Not cn.State = ConnectionState.Open Then cn.Open()

            ' Summary layout: one row per document, holding document-level totals and no part
            ' lines.
            If Me.OptionsForm.optSummary.Checked Then

                aReport = New arPendingSOSummary

                Dim ds As New dsPendingSOSummary

                ' All orders combines sales orders, document type 1 and not cleared, with
                ' uncleared transfer orders in one UNION ALL sorted by name, journal date and
                ' document ID.
                If Me.OptionsForm.rbtAllOrders.Checked Then

                    Dim dr As New SqlCommand
                    ' Remain is the part of each line still open: when decQty equals
                    ' decQtyRemaining the full decLineTotExc is used, otherwise the unit price
                    ' times the remaining quantity. For example, line total 250, qty 10 and
                    ' remaining 4 give 250 / 10 * 4 = 100. The transfer half fills the amount
                    ' columns with '' placeholders.
                    Dim drAll As New SqlCommand("SELECT tblOrderDoc.strOrdDocID AS strDocID,tblOrderDoc.dteJournalDate,tblOrderDoc.dteRequired,tblOrderDoc.decTotal," & _
                                                "SUM(ISNULL(( CASE tblOrderDocDT.decQty WHEN tblOrderDocDT.decQtyRemaining THEN " & _
                                                "(tblOrderDocDT.decLineTotExc) ELSE ((tblOrderDocDT.decLineTotExc) / tblOrderDocDT.decQty) * tblOrderDocDT.decQtyRemaining END), 0)) AS Remain," & _
                                                "SUM(tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineDiscAmt) AS Remain,SUM(tblOrderDocDT.decLineDiscAmt) AS DocumentDisc,SUM(tblOrderDocDT.decLineTaxAmt) AS Tax,tblOrderDoc.strCustName AS CustLocName," & _
                                                "tblCustomers.strCustDesc FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID INNER JOIN tblCustomers ON tblCustomers.strCustName = tblOrderDoc.strCustName" & _
                                                " WHERE (tblOrderDoc.intDocType = 1) AND (tblOrderDoc.bitCleared = 0) GROUP BY tblOrderDoc.strOrdDocID,tblOrderDoc.dteJournalDate,tblOrderDoc.dteRequired,tblOrderDoc.decTotal,tblOrderDoc.strCustName,tblCustomers.strCustDesc" & _
                                                " UNION ALL SELECT strInvTrfOrdDocID AS strDocID,dteJournalDate,dteReceivingDate,'','','','','',tblInvTrfOrdDoc.strLocName AS CustLocName,'' FROM tblInvTrfOrdDoc WHERE bitCleared = 0 ORDER BY CustLocName,dteJournalDate,strDocID", cn)
                    ' PL_ReportTimeout is applied to every report query in this method.
                    drAll.CommandTimeout = PL_ReportTimeout
                    Dim sRow As DataRow = Nothing
                    With drAll

                        Using readerAll As SqlDataReader = drAll.ExecuteReader
                            While readerAll.Read()
                                ' Copy the information to the data set
                                sRow = ds.tblPendingSO.Rows.Add
                                ' Reader columns 8 and 9 are the customer or location name and the
                                ' customer description; joining them gives the row's group
                                ' heading. Transfer rows add '' for the description.
                                sRow.Item(0) = CType(readerAll(8), String) & " " & CType(readerAll(9), String)
                                sRow.Item(1) = CType(readerAll(0), String)
                                sRow.Item(2) = CType(readerAll(1), Date)
                                sRow.Item(3) = CType(readerAll(2), Date)

                                ' Rows whose document ID contains BTO- leave columns 4 to 8 unset,
                                ' because the transfer half of the query has no amounts. Only
                                ' sales order rows receive decTotal, remaining value, line total
                                ' plus discount, discount and tax.
                                If Not CType(readerAll(0), String).Contains("BTO-") Then
                                    sRow.Item(4) = CType(readerAll(3), Decimal)
                                    sRow.Item(5) = CType(readerAll(4), Decimal)
                                    sRow.Item(6) = CType(readerAll(5), Decimal)
                                    sRow.Item(7) = CType(readerAll(6), Decimal)
                                    sRow.Item(8) = CType(readerAll(7), Decimal)
                                End If

                            End While
                            readerAll.Close()
                        End Using

                    End With

                ElseIf Me.OptionsForm.rbtCustomerOrders.Checked Then

                    ' One query runs per selected customer, with the ListView item's Text as the
                    ' customer name. No selection gives no rows, which is reported as a blank
                    ' report below.
                    For Each itm As ListViewItem In Me.OptionsForm.lvwNames.SelectedItems

                        ' Same totals as the all-orders query, limited to one customer, so the
                        ' name and description come from the ListView rather than from the query.
                        Dim adjItem As New SqlCommand("SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, SUM(ISNULL((CASE tblOrderDocDT.decQty WHEN tblOrderDocDT.decQtyRemaining THEN " & _
                                                      "(tblOrderDocDT.decLineTotExc) ELSE ((tblOrderDocDT.decLineTotExc) / tblOrderDocDT.decQty) * tblOrderDocDT.decQtyRemaining END),0)) AS Remain,SUM(tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineDiscAmt) AS Remain,SUM(tblOrderDocDT.decLineDiscAmt) AS DocumentDisc,SUM(tblOrderDocDT.decLineTaxAmt) AS Tax" & _
                                                      " FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE (tblOrderDoc.intDocType = 1) AND (tblOrderDoc.bitCleared = 0) AND (strCustName = @SQCustomer)" & _
                                                      " GROUP BY tblOrderDoc.strOrdDocID, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal ORDER BY tblOrderDoc.dteJournalDate,strOrdDocID", cn)
                        adjItem.CommandTimeout = PL_ReportTimeout
                        adjItem.Parameters.AddWithValue("@SQCustomer", itm.Text)

                        Dim sRow As DataRow = Nothing

                        Using reader As SqlDataReader = adjItem.ExecuteReader

                            While reader.Read()
                                ' The heading is the item's Text joined to SubItems(1), so each
                                ' selected item needs a second column.
                                sRow = ds.tblPendingSO.Rows.Add

                                ' Copy the information to the data set
                                sRow.Item(0) = CType(itm.Text & " " & itm.SubItems(1).Text, String)
                                sRow.Item(1) = CType(reader(0), String)
                                sRow.Item(2) = CType(reader(1), Date)
                                sRow.Item(3) = CType(reader(2), Date)
                                sRow.Item(4) = CType(reader(3), Decimal)
                                sRow.Item(5) = CType(reader(4), Decimal)
                                sRow.Item(6) = CType(reader(5), Decimal)
                                sRow.Item(7) = CType(reader(6), Decimal)
                                sRow.Item(8) = CType(reader(7), Decimal)

                            End While
                            reader.Close()
                        End Using

                    Next

                ElseIf Me.OptionsForm.rbtIBTOrders.Checked Then

                    Dim dr As New SqlCommand

                    ' Transfer orders only: for all locations in one query, or one query per
                    ' location selected in lvwNames.
                    If Me.OptionsForm.rbtAll.Checked Then

                        ' Only ID, dates and location are selected, so amount columns 4 to 8 stay
                        ' unset for every row.
                        Dim drAll As New SqlCommand("SELECT strInvTrfOrdDocID,dteJournalDate,dteReceivingDate,tblInvTrfOrdDoc.strLocName FROM tblInvTrfOrdDoc WHERE bitCleared = 0 ORDER BY strLocName,strInvTrfOrdDocID", cn)
                        drAll.CommandTimeout = PL_ReportTimeout
                        With drAll

                            ' Open the data set reader

                            Using readerAll As SqlDataReader = drAll.ExecuteReader

                                ' Display the data from each row

                                While readerAll.Read()
                                    ' Copy the information to the data set
                                    Dim sRow As DataRow = ds.tblPendingSO.Rows.Add

                                    ' For transfer rows the heading is the location name alone,
                                    ' with no description appended.
                                    sRow.Item(0) = CType(readerAll(3), String)
                                    sRow.Item(1) = CType(readerAll(0), String)
                                    sRow.Item(2) = CType(readerAll(1), Date)
                                    sRow.Item(3) = CType(readerAll(2), Date)

                                End While
                                readerAll.Close()
                            End Using

                        End With

                    Else

                        ' No ORDER BY is given here, so rows within a location come in whatever
                        ' order the server returns them.
                        For Each itm As ListViewItem In Me.OptionsForm.lvwNames.SelectedItems

                            Dim strSQL As String = ""
                            strSQL = "SELECT strInvTrfOrdDocID,dteJournalDate,dteReceivingDate FROM tblInvTrfOrdDoc WHERE bitCleared = 0 AND strLocName = @SQstrLocation "
                            Dim adjItem As New SqlCommand(strSQL, cn)
                            adjItem.CommandTimeout = PL_ReportTimeout
                            adjItem.Parameters.AddWithValue("@SQstrLocation", itm.Text)

                            ' Open the data set reader
                            Using reader As SqlDataReader = adjItem.ExecuteReader

                                ' Display the data from each row

                                While reader.Read()
                                    ' Copy the information to the data set
                                    Dim sRow As DataRow = ds.tblPendingSO.Rows.Add

                                    ' The heading is taken from the ListView item, because this
                                    ' query does not return the location name.
                                    sRow.Item(0) = CType(itm.Text, String)
                                    sRow.Item(1) = CType(reader(0), String)
                                    sRow.Item(2) = CType(reader(1), Date)
                                    sRow.Item(3) = CType(reader(2), Date)
                                End While
                                reader.Close()
                            End Using

                        Next

                    End If

                End If

                ' An empty dataset is raised as NoDataFoundException, so the Catch below shows the
                ' message and reopens the setup dialog instead of showing an empty report.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built from the same dataset before the viewer's report, and
                ' only when rows exist.
                Me.LoadReportToExport(ds)

                ' The rows are merged into the report's own typed dataset, and company name,
                ' decimal places (as text) and footer are passed as report values.
                aReport.DsPendingSOSummary1.Merge(ds)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                aReport.ReportFooter.Value = PL_ReportFooter

                ' The viewer shows aReport; export handlers other than Excel read whatever
                ' document the viewer holds.
                Viewer1.LoadDocument(aReport)


            Else

                If Not cn.State = ConnectionState.Open Then cn.Open()


                aReportDT = New arPendingSO

                Dim ds As New dsPendingSO

                ' Per-line layout: one row per order line, with part number, ordered and remaining
                ' quantity, description and total on hand.
                If Me.OptionsForm.rbtAllOrders.Checked Then
                    Dim dr As New SqlCommand
                    ' Each sales line joins tblInv on part number, so a line whose part has no
                    ' tblInv row is left out. The remaining-value CASE is the same per-line rule
                    ' as in the summary query, but here it is not summed.
                    Dim drAll As New SqlCommand("SELECT tblOrderDoc.strOrdDocID AS strDocID," & _
                                                        "tblOrderDoc.dteJournalDate,tblOrderDoc.dteRequired," & _
                                                        "tblOrderDoc.decSubTotal," & _
                                                        "CASE tblOrderDocDT.decQty WHEN tblOrderDocDT.decQtyRemaining THEN " & _
                                                            "tblOrderDocDT.decLineTotExc ELSE " & _
                                                            "(tblOrderDocDT.decLineTotExc / tblOrderDocDT.decQty) * tblOrderDocDT.decQtyRemaining END," & _
                                                        "tblOrderDocDT.strPartNumber," & _
                                                        "tblOrderDocDT.decQty," & _
                                                        "tblOrderDocDT.decQtyRemaining," & _
                                                        "tblOrderDocDT.strPartDesc," & _
                                                        "tblInv.decSumOnHand," & _
                                                        "tblOrderDoc.strCustName AS CustLocName," & _
                                            "tblCustomers.strCustDesc FROM " & _
                                                "tblOrderDoc INNER JOIN " & _
                                                "tblOrderDocDT ON " & _
                                                "tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID INNER JOIN " & _
                                            "tblInv ON tblInv.strPartNumber = tblOrderDocDT.strPartNumber INNER JOIN tblCustomers ON " & _
                                                "tblCustomers.strCustName = tblOrderDoc.strCustName WHERE " & _
                                                "(tblOrderDoc.intDocType = 1) AND " & _
                                                "(tblOrderDoc.bitCleared = 0) " & _
                                            "UNION ALL SELECT tblInvTrfOrdDoc.strInvTrfOrdDocID AS strDocID," & _
                                                "tblInvTrfOrdDoc.dteJournalDate," & _
                                                "tblInvTrfOrdDoc.dteReceivingDate,'','',tblInvTrfOrdDocDT.strPartNumber," & _
                                                "tblInvTrfOrdDocDT.decQty," & _
                                                "tblInvTrfOrdDocDT.decQtyRemaining," & _
                                                "tblInv.strDesc,tblInv.decSumOnHand,tblInvTrfOrdDoc.strLocName AS CustLocName,'' FROM " & _
                                                    "tblInvTrfOrdDoc INNER JOIN " & _
                                                    "tblInvTrfOrdDocDT ON " & _
                                                    "tblInvTrfOrdDoc.strInvTrfOrdDocID = tblInvTrfOrdDocDT.strInvTrfOrdDocID INNER JOIN " & _
                                            "tblInv ON tblInv.strPartNumber = tblInvTrfOrdDocDT.strPartNumber WHERE bitCleared = 0 ORDER BY CustLocName, dteJournalDate, strDocID", cn)

                    drAll.CommandTimeout = PL_ReportTimeout

                    With drAll
                        Dim sRow As DataRow = Nothing

                        ' Open the data set reader
                        Using readerAll As SqlDataReader = drAll.ExecuteReader

                            ' Display the data from each row
                            While readerAll.Read()
                                ' Copy the information to the data set
                                sRow = ds.tblPendingSO.Rows.Add
                                ' Columns 10 and 11 are name and description in this query, two
                                ' places further on than in the summary query, because the part
                                ' columns come first.
                                sRow.Item(0) = CType(readerAll(10), String) & " " & CType(readerAll(11), String)

                                sRow.Item(1) = CType(readerAll(0), String)
                                sRow.Item(2) = CType(readerAll(1), Date)
                                sRow.Item(3) = CType(readerAll(2), Date)

                                ' BTO- rows skip only subtotal and remaining value; part,
                                ' quantities, description and on-hand are filled for both order
                                ' kinds.
                                If Not CType(readerAll(0), String).Contains("BTO-") Then
                                    sRow.Item(4) = CType(readerAll(3), Decimal)
                                    sRow.Item(5) = CType(readerAll(4), Decimal)
                                End If

                                ' Item 6 is the part number, 9 the description and 10 the on-hand
                                ' quantity stored as text; the transfer queries below fill the
                                ' same slots.
                                sRow.Item(6) = CType(readerAll(5), String)
                                sRow.Item(7) = CType(readerAll(6), Decimal)
                                sRow.Item(8) = CType(readerAll(7), Decimal)
                                sRow.Item(9) = CType(readerAll(8), String)
                                sRow.Item(10) = CType(readerAll(9), String)

                            End While
                            readerAll.Close()
                        End Using

                    End With


                ElseIf Me.OptionsForm.rbtCustomerOrders.Checked Then

                    ' One query per selected customer, filtered by the parameter; the heading
                    ' again comes from the item's Text and SubItems(1).
                    For Each itm As ListViewItem In Me.OptionsForm.lvwNames.SelectedItems
                        ' Same line-level columns as the all-orders query minus name and
                        ' description, so reader indexes 0 to 9 map to items 1 to 10.
                        Dim adjItem As New SqlCommand("SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, " & _
                                                           "tblOrderDoc.decSubTotal, " & _
                                                           "CASE tblOrderDocDT.decQty WHEN tblOrderDocDT.decQtyRemaining THEN " & _
                                                               "tblOrderDocDT.decLineTotExc ELSE " & _
                                                               "(tblOrderDocDT.decLineTotExc / tblOrderDocDT.decQty) * tblOrderDocDT.decQtyRemaining END, " & _
                                                           "tblOrderDocDT.strPartNumber, " & _
                                                           "tblOrderDocDT.decQty, " & _
                                                           "tblOrderDocDT.decQtyRemaining, " & _
                                                           "tblOrderDocDT.strPartDesc, " & _
                                                           "tblInv.decSumOnHand" & _
                                                   " FROM tblOrderDoc INNER JOIN tblOrderDocDT ON" & _
                                                   " tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID INNER JOIN" & _
                                                   " tblInv ON tblInv.strPartNumber = tblOrderDocDT.strPartNumber" & _
                                                   " WHERE (tblOrderDoc.intDocType = 1) AND" & _
                                                   " (tblOrderDoc.bitCleared = 0) AND" & _
                                                   " (strCustName = @SQCustomer)" & _
                                                   " ORDER BY tblOrderDoc.dteJournalDate,tblOrderDoc.strOrdDocID", cn)
                        adjItem.CommandTimeout = PL_ReportTimeout
                        adjItem.Parameters.AddWithValue("@SQCustomer", itm.Text)

                        Dim sRow As DataRow = Nothing

                        ' Open the data set reader
                        Using reader As SqlDataReader = adjItem.ExecuteReader

                            ' Display the data from each row
                            While reader.Read()
                                ' Copy the information to the data set
                                sRow = ds.tblPendingSO.Rows.Add
                                ' The ListView heading is used because this query does not select
                                ' the customer name.
                                sRow.Item(0) = CType(itm.Text & " " & itm.SubItems(1).Text, String)

                                sRow.Item(1) = CType(reader(0), String)
                                sRow.Item(2) = CType(reader(1), Date)
                                sRow.Item(3) = CType(reader(2), Date)
                                sRow.Item(4) = CType(reader(3), Decimal)
                                sRow.Item(5) = CType(reader(4), Decimal)
                                sRow.Item(6) = CType(reader(5), String)
                                sRow.Item(7) = CType(reader(6), Decimal)
                                sRow.Item(8) = CType(reader(7), Decimal)
                                sRow.Item(9) = CType(reader(8), String)
                                sRow.Item(10) = CType(reader(9), String)

                            End While
                            reader.Close()
                        End Using

                    Next

                ElseIf Me.OptionsForm.rbtIBTOrders.Checked Then

                    Dim dr As New SqlCommand

                    ' Transfer lines only; subtotal and remaining value, items 4 and 5, are never
                    ' set in either case.
                    If Me.OptionsForm.rbtAll.Checked Then

                        ' Column order is part, qty, remaining, on-hand, description, location,
                        ' which differs from the sales queries; the copying below reorders it.
                        Dim drAllIBT As New SqlCommand("SELECT tblInvTrfOrdDoc.strInvTrfOrdDocID,tblInvTrfOrdDoc.dteJournalDate," & _
                                                        "tblInvTrfOrdDoc.dteReceivingDate,tblInvTrfOrdDocDT.strPartNumber," & _
                                                        "tblInvTrfOrdDocDT.decQty," & _
                                                        "tblInvTrfOrdDocDT.decQtyRemaining,tblInv.decSumOnHand,tblInv.strDesc," & _
                                                        "tblInvTrfOrdDoc.strLocName FROM " & _
                                                            "tblInvTrfOrdDoc INNER JOIN " & _
                                                            "tblInvTrfOrdDocDT ON " & _
                                                            "tblInvTrfOrdDoc.strInvTrfOrdDocID = tblInvTrfOrdDocDT.strInvTrfOrdDocID INNER JOIN " & _
                                                            "tblInv ON tblInv.strPartNumber = tblInvTrfOrdDocDT.strPartNumber " & _
                                                        "WHERE bitCleared = 0 ORDER BY tblInvTrfOrdDoc.strLocName,tblInvTrfOrdDoc.dteJournalDate,tblInvTrfOrdDoc.strInvTrfOrdDocID", cn)
                        drAllIBT.CommandTimeout = PL_ReportTimeout
                        ' Open the data set reader

                        Using readerall As SqlDataReader = drAllIBT.ExecuteReader

                            ' Display the data from each row
                            While readerall.Read()
                                ' Copy the information to the data set
                                Dim sRow As DataRow = ds.tblPendingSO.Rows.Add
                                ' Column 8 is the location name, used alone as the heading.
                                sRow.Item(0) = CType(readerall(8), String)

                                sRow.Item(1) = CType(readerall(0), String)
                                sRow.Item(2) = CType(readerall(1), Date)
                                sRow.Item(3) = CType(readerall(2), Date)
                                ' Reader columns 3 to 5 go to items 6 to 8; 7 and 6 are then
                                ' swapped into items 9 and 10 so description and on-hand land
                                ' where the sales rows put them.
                                sRow.Item(6) = CType(readerall(3), String)
                                sRow.Item(7) = CType(readerall(4), Decimal)
                                sRow.Item(8) = CType(readerall(5), Decimal)
                                sRow.Item(9) = CType(readerall(7), String)
                                sRow.Item(10) = CType(readerall(6), String)
                            End While
                            readerall.Close()
                        End Using
                    Else

                        ' One query per selected location, ordered by journal date and document ID
                        ' within that location.
                        For Each itm As ListViewItem In Me.OptionsForm.lvwNames.SelectedItems
                            Dim strSQL As String = ""

                            ' Selects the same columns as the all-locations query without
                            ' strLocName, which comes from the ListView instead.
                            strSQL = "SELECT tblInvTrfOrdDoc.strInvTrfOrdDocID,tblInvTrfOrdDoc.dteJournalDate,tblInvTrfOrdDoc.dteReceivingDate,tblInvTrfOrdDocDT.strPartNumber,tblInvTrfOrdDocDT.decQty,tblInvTrfOrdDocDT.decQtyRemaining,tblInv.decSumOnHand,tblInv.strDesc " & _
                                                                 "FROM tblInvTrfOrdDoc INNER JOIN tblInvTrfOrdDocDT ON tblInvTrfOrdDoc.strInvTrfOrdDocID = tblInvTrfOrdDocDT.strInvTrfOrdDocID INNER JOIN tblInv ON tblInv.strPartNumber = tblInvTrfOrdDocDT.strPartNumber WHERE bitCleared=0 AND strLocName = @SQstrLocation ORDER BY tblInvTrfOrdDoc.dteJournalDate, tblInvTrfOrdDoc.strInvTrfOrdDocID "
                            Dim adjItem As New SqlCommand(strSQL, cn)
                            adjItem.CommandTimeout = PL_ReportTimeout
                            adjItem.Parameters.AddWithValue("@SQstrLocation", itm.Text)

                            ' Open the data set reader
                            Using reader As SqlDataReader = adjItem.ExecuteReader

                                ' Display the data from each row

                                While reader.Read()
                                    ' Copy the information to the data set
                                    Dim sRow As DataRow = ds.tblPendingSO.Rows.Add

                                    ' Heading is the selected location's Text; the remaining items
                                    ' follow the all-locations mapping, with description and
                                    ' on-hand swapped into 9 and 10.
                                    sRow.Item(0) = CType(itm.Text, String)
                                    sRow.Item(1) = CType(reader(0), String)
                                    sRow.Item(2) = CType(reader(1), Date)
                                    sRow.Item(3) = CType(reader(2), Date)
                                    sRow.Item(6) = CType(reader(3), String)
                                    sRow.Item(7) = CType(reader(4), Decimal)
                                    sRow.Item(8) = CType(reader(5), Decimal)
                                    sRow.Item(9) = CType(reader(7), String)
                                    sRow.Item(10) = CType(reader(6), String)
                                End While
                                reader.Close()
                            End Using

                        Next
                    End If
                End If

                ' Same empty-result rule as the summary branch: nothing is exported or shown, and
                ' the user is prompted again.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' Builds the per-line export copy; optSummary is off here, so LoadReportToExport
                ' takes its second branch.
                Me.LoadReportToExport(ds)

                aReportDT.DsPendingSO1.Merge(ds)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
                aReportDT.ReportFooter.Value = PL_ReportFooter

                Viewer1.LoadDocument(aReportDT)

            End If

        Catch r As Exception
            ' Errors from queries, casts or the no-data check all end here; the form stays open
            ' and the user can change options.
            ErrorDialog.Show(r, Me, False)
            ' btnRedo reopens the setup dialog; if the user cancels and the viewer has no pages,
            ' the form closes.
            btnRedo.PerformClick()
        Finally
            ' Closing cn is guarded by its own Try so a failure here does not replace the error
            ' already reported.
            Try
                With cn
                    If Not .State = ConnectionState.Closed Then
                        cn.Close()
                    End If
                End With
            Catch ex As Exception
            Finally
            End Try

        End Try


    End Sub

#End Region

#Region "Exporting"

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' PDF output uses the viewer's current document and names the file from the company name
        ' and the form caption. The email handlers differ from the export handlers only by passing
        ' True as the third argument.
        clExportReports.arSectionExportToPDF($"{NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        ' File name is company name, a dash, then the form caption, the same as for PDF and Word.
        Dim FileName As String = $"{NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName} - {Me.Text}"
        ' aReportExport is only built when the summary option was chosen, so this checks
        ' exportIsSummary, the option used for the last run.
        If exportIsSummary Then
            ' The summary export copy, with wrapping off and repeated headers hidden, is sent
            ' instead of the viewer's document.
            clExportReports.arSectionExportToExcel(FileName, Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Exit Sub
        End If
        ' Reached when the last run used the per-line layout, so aReportDTExport was the copy
        ' built.
        clExportReports.arSectionExportToExcel(FileName, Me.aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        ' Word output, like PDF, takes the viewer's document as shown, without the changes made to
        ' the export copy.
        clExportReports.arSectionExportToWord($"{NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        ' Same as the email PDF handler except that False is passed as the third argument.
        clExportReports.arSectionExportToPDF($"{NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Chooses the export copy by exportIsSummary, like the email Excel handler, passing False as
    ''' the third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Dim FileName As String = $"{NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName} - {Me.Text}"
        If exportIsSummary Then
            clExportReports.arSectionExportToExcel(FileName, Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Exit Sub
        End If
        clExportReports.arSectionExportToExcel(FileName, Me.aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord($"{NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName} - {Me.Text}", Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#End Region

    ''' <summary>
    ''' Opens the document behind a clicked link, passing the hyperlink text as the document ID to
    ''' load. The SO- test comes first, so a link containing both SO- and BTO- opens the sales form;
    ''' other links do nothing.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        If e.HyperLink.Contains("SO-") Then
            Dim salesOrder As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
            salesOrder.Show()
            salesOrder.LoadDocument(e.HyperLink)
        ElseIf e.HyperLink.Contains("BTO-") Then
            ' BTO- links open the adjustments form set to the BackToOrder type before the form is
            ' shown and the document is loaded.
            Dim backToOrder As New frmInvAdjustments
            backToOrder.SetAdjustmentType(NorreLio.Palladium.Common.Settings.mEnums.PL_AdjustmentDocType.BackToOrder)
            backToOrder.Show()
            backToOrder.LoadDocument(e.HyperLink)
        End If

    End Sub

#Region "Page Counting"

    ''' <summary>
    ''' CenterToParent runs after InitializeComponent so the form's designed size is known when it
    ''' is centred.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToParent()

    End Sub

    ''' <summary>
    ''' Builds and runs a separate report for Excel output from the dataset just filled, using the
    ''' layout chosen in OptionsForm. Every TextBox and Label in every section is set to NoWrap, and
    ''' RemovePageHeader trims headers page by page while the report runs.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        ' The count restarts at 0 so RemovePageHeader treats this run's first page as page 1, even
        ' after earlier runs.
        reportPageCount = 0

        ' The branch matches the one RefreshForm took, so the dataset passed in has the schema
        ' this report expects.
        If OptionsForm.optSummary.Checked Then
            aReportExport = New arPendingSOSummary
            aReportExport.DsPendingSOSummary1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReportExport.ReportFooter.Value = PL_ReportFooter

            Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label
            ' Controls are matched by type name, so only those whose type is named exactly TextBox
            ' or Label are changed; other controls keep their wrap setting.
            For i = 0 To aReportExport.Sections.Count - 1
                For j = 0 To aReportExport.Sections(i).Controls.Count - 1
                    If aReportExport.Sections(i).Controls.Item(j).GetType.Name = "TextBox" Then
                        CType(aReportExport.Sections(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(i).Controls.Item(j).GetType.Name = "Label" Then
                        CType(aReportExport.Sections(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next


            ' A new report object is made on each call, so the handler is attached once per
            ' instance and is not added twice.
            AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader
            ' Run lays out the pages here, firing PageStart for each page, so the export document
            ' is ready before any export menu is used.
            aReportExport.Run()
        Else
            ' Per-line copy, built and changed exactly as the summary copy above but with the
            ' arPendingSO schema and dataset.
            aReportDTExport = New arPendingSO
            aReportDTExport.DsPendingSO1.Merge(dataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReportDTExport.ReportFooter.Value = PL_ReportFooter

            Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label
            For i = 0 To aReportDTExport.Sections.Count - 1
                For j = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                    If aReportDTExport.Sections(i).Controls.Item(j).GetType.Name = "TextBox" Then
                        CType(aReportDTExport.Sections(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportDTExport.Sections(i).Controls.Item(j).GetType.Name = "Label" Then
                        CType(aReportDTExport.Sections(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' Same page handler for the per-line report; RemovePageHeader chooses the type to cast
            ' to by optSummary.
            AddHandler aReportDTExport.PageStart, AddressOf Me.RemovePageHeader
            aReportDTExport.Run()
        End If
        ' Set after the run so the Excel handlers choose the copy that was just built.
        exportIsSummary = OptionsForm.optSummary.Checked
    End Sub

    ''' <summary>
    ''' Called at the start of every page of an export run: Section5 and the ReportInfo1 control in
    ''' Section2 are hidden on every page, and Section2 as a whole from page 2 on. For a three-page
    ''' run the count goes 1, 2, 3 and Section2 shows only on page 1.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        ' Counted before the test, so the first page sees 1 and keeps Section2 visible.
        reportPageCount += 1

        If OptionsForm.optSummary.Checked Then
            ' The sender is cast to the summary report type when optSummary is checked, matching
            ' the report LoadReportToExport built for that choice.
            If reportPageCount > 1 Then
                TryCast(sender, arPendingSOSummary).Sections.Item("Section2").Visible = False
            End If
            ' Section5 and ReportInfo1 are hidden on every page, including the first.
            TryCast(sender, arPendingSOSummary).Sections.Item("Section5").Visible = False
            TryCast(sender, arPendingSOSummary).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arPendingSO).Sections.Item("Section2").Visible = False
            End If
            TryCast(sender, arPendingSO).Sections.Item("Section5").Visible = False
            TryCast(sender, arPendingSO).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
        End If

    End Sub

#End Region

End Class
End Namespace
