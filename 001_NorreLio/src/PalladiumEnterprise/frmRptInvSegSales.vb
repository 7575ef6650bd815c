' Builds a sales report of inventory items filtered by four item segments, customers, item type
' and a date range, showing either a per-part summary or one row per invoice line. On load,
' RefreshForm finds no accepted setup dialog yet, so it clicks Redo; on OK, Redo stores the dialog
' and calls RefreshForm again. RefreshForm opens the shared connection and builds SQL from the
' dialog's choices. It fills a typed dataset, builds a second export copy through
' LoadReportToExport, shows the on-screen report in the viewer, and closes the connection in its
' Finally block. PDF and Word output take the viewer's document, while Excel output takes the
' export copy, whose sections RemovePageHeader hides page by page.
Imports GrapeCity.ActiveReports
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Fields carry state between handlers: the accepted setup dialog, the report instances for screen
''' and export, and the page counter read during the export run.
''' </summary>
Public Class frmRptInvSegSales
    ''' <summary>
    ''' Stays Nothing until the first OK in btnRedo_Click. RefreshForm reads every filter and date
    ''' from it, so it must be set before a report is built.
    ''' </summary>
    Private OptionsForm As frmRptInvSegSalesSetup
    ''' <summary>
    ''' Only one of the two on-screen reports is built per refresh, chosen by the summary option.
    ''' The other keeps whatever it held before.
    ''' </summary>
    Private aReport As arInvSegSalesSum
    Private aReportDT As arInvSegSales
    ''' <summary>
    ''' Counts PageStart events of the export run. LoadReportToExport resets it to zero so each run
    ''' starts counting from page one.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Built apart from the on-screen reports so that word wrap and hidden sections apply only to
    ''' exported output. It is Public, so other code can reach the last export copy.
    ''' </summary>
    Public aReportExport As arInvSegSalesSum
    Public aReportDTExport As arInvSegSales
    ''' <summary>
    ''' Holds the summary option as it was when the export copy was built, so the Excel handlers
    ''' pick the matching copy even if the dialog changes later.
    ''' </summary>
    Private blnExportSummary As Boolean
    ''' <summary>
    ''' Drops the report references, disposes the viewer, and forces a collection. Any exception is
    ''' swallowed so that closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then aReport = Nothing
            If aReportDT IsNot Nothing Then aReportDT = Nothing
            Me.Viewer1.Dispose()
            ' Finalizers are allowed to run before Collect so that objects they release can be
            ' reclaimed in the same pass.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

#Region "Standard Report Buttons"
    ''' <summary>
    ''' Brings the main application window forward, first restoring it if it is minimised, without
    ''' closing this report.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If (mSystemVariables.MainForm.WindowState = FormWindowState.Minimized) Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Shows the setup dialog again. If a dialog was accepted before, the same instance is reused
    ''' so the user sees the last choices; otherwise a fresh one is made.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim PreviousOptionsForm As frmRptInvSegSalesSetup
        If OptionsForm Is Nothing Then
            PreviousOptionsForm = New frmRptInvSegSalesSetup
        Else
            PreviousOptionsForm = OptionsForm
        End If
        If PreviousOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the window closes only when there is nothing to show: no setup was ever
            ' accepted, or the viewer holds zero pages. Cancelling after a good report keeps it on
            ' screen.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            ' Old report references are released before rebuilding; any failure here is ignored so
            ' the refresh still goes ahead.
            Try
                If aReport IsNot Nothing Then aReport = Nothing
                If aReportDT IsNot Nothing Then aReportDT = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored only after OK, so a cancelled first dialog leaves OptionsForm
            ' as Nothing and RefreshForm will ask again.
            OptionsForm = PreviousOptionsForm
            RefreshForm()
        End If
    End Sub
    ''' <summary>
    ''' Tints the viewer's toolbars, then triggers the first report build.
    ''' </summary>
    Private Sub frmRptInvSegSales_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            For Each ctrl As Control In Me.Viewer1.Controls
                If TypeOf ctrl Is ToolStrip Then
                    ' Each ToolStrip inside the viewer gets a fixed RGB colour. Errors are ignored
                    ' because the tint is cosmetic.
                    ctrl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch
        End Try
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Rebuilds the report from the stored setup. With no setup yet, it clicks Redo, which on OK
    ''' calls this method again, and then exits so this outer call does nothing more.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            ' The connection is shared program-wide, so it is opened only when not already open.
            ' The Finally block closes it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' The typed dataset has one table per mode: the summary branch fills tblInvSegSalesSum
            ' and the detail branch fills tblInvSegSales.
            Dim ds As New dsInvSegSales
            If OptionsForm.optSummary.Checked = True Then
                aReport = New arInvSegSalesSum
                Dim cmd As New SqlClient.SqlCommand
                cmd.CommandTimeout = PL_ReportTimeout
                cmd.Connection = mSystemVariables.cn
                ' Links tracking headers to their detail rows, to inventory, and to invoice lines
                ' by source document id and part number. Customers are left-joined by matching the
                ' header comment to the customer name. Per part it sums quantity and line total
                ' and takes the highest price each.
                Dim sqlstr As String = "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, SUM(tblInvoiceDocDT.decQty), MAX(tblInvoiceDocDT.decPriceEaInc), SUM(tblInvoiceDocDT.decLineTotInc) " _
                & "FROM tblInvTracking " _
                & "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " _
                & "INNER JOIN tblInv ON tblInv.strPartNumber = tblInvTrackingDT.strPartNumber " _
                & "INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDT.strInvDocID = tblInvTracking.strSource AND tblInvTrackingDT.strPartNumber = tblInvoiceDocDT.strPartNumber " _
                & "LEFT JOIN tblCustomers ON tblCustomers.strCustName = tblInvTracking.strComment"
                With OptionsForm
                    ' A filter is added only when not every list item is selected; selecting all,
                    ' or an empty list (0 = 0), counts as no restriction. Each segment joins
                    ' tblInv again under its own alias, and the join is INNER, so a part must pass
                    ' all four segment filters.
                    If Not .lvwSegment1.Items.Count = .lvwSegment1.SelectedItems.Count Then
                        ' The selected values travel as one comma-joined parameter split on the
                        ' server, so the SQL text does not change with how many items are picked.
                        sqlstr = sqlstr + " INNER JOIN tblInv T1 ON tblInvTrackingDT.strPartNumber = T1.strPartNumber AND T1.strItemSegment1 IN (SELECT strItemSegment1 FROM tblInv WHERE (T1.strItemSegment1 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment1, ','))))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwSegment1.SelectedItems
                            lstSelectedCriteria.Add(LVI.Text)
                        Next
                        ' Item type filter on the alias: the buyout option keeps only intType 11,
                        ' the all-items option adds nothing, and any other choice excludes 11.
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T1.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T1.intType <> 11"
                        End If
                        ' For example, five items in the list with "A" and "B" selected gives
                        ' @SQItemSegment1 = "A,B".
                        cmd.Parameters.AddWithValue("@SQItemSegment1", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        ' With every segment value selected, an unchecked inactive box keeps only
                        ' segment values found on inventory rows with bitInactive = 0. A checked
                        ' box accepts any value present in tblInv.
                        If Not .chkInactiveSeg1.Checked = True Then
                            sqlstr = sqlstr + " INNER JOIN tblInv T1 ON tblInvTrackingDT.strPartNumber = T1.strPartNumber AND T1.strItemSegment1 IN (SELECT strItemSegment1 FROM tblInv WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " INNER JOIN tblInv T1 ON tblInvTrackingDT.strPartNumber = T1.strPartNumber AND T1.strItemSegment1 IN (SELECT strItemSegment1 FROM tblInv)"
                        End If
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T1.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T1.intType <> 11"
                        End If
                    End If
                    ' Segment 2 follows the same pattern under alias T2, with parameter
                    ' @SQItemSegment2 and checkbox chkInactiveSeg2.
                    If Not .lvwSegment2.Items.Count = .lvwSegment2.SelectedItems.Count Then
                        sqlstr = sqlstr + " INNER JOIN tblInv T2 ON tblInvTrackingDT.strPartNumber = T2.strPartNumber AND T2.strItemSegment2 IN (SELECT strItemSegment2 FROM tblInv WHERE (T2.strItemSegment2 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment2, ','))))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwSegment2.SelectedItems
                            lstSelectedCriteria.Add(LVI.Text)
                        Next
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T2.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T2.intType <> 11"
                        End If
                        cmd.Parameters.AddWithValue("@SQItemSegment2", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        If Not .chkInactiveSeg2.Checked = True Then
                            sqlstr = sqlstr + " INNER JOIN tblInv T2 ON tblInvTrackingDT.strPartNumber = T2.strPartNumber AND T2.strItemSegment2 IN (SELECT strItemSegment2 FROM tblInv WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " INNER JOIN tblInv T2 ON tblInvTrackingDT.strPartNumber = T2.strPartNumber AND T2.strItemSegment2 IN (SELECT strItemSegment2 FROM tblInv)"
                        End If
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T2.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T2.intType <> 11"
                        End If
                    End If
                    ' Segment 3 follows the same pattern under alias T3 with @SQItemSegment3.
                    If Not .lvwSegment3.Items.Count = .lvwSegment3.SelectedItems.Count Then
                        sqlstr = sqlstr + " INNER JOIN tblInv T3 ON tblInvTrackingDT.strPartNumber = T3.strPartNumber AND T3.strItemSegment3 IN (SELECT strItemSegment3 FROM tblInv WHERE (T3.strItemSegment3 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment3, ','))))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwSegment3.SelectedItems
                            lstSelectedCriteria.Add(LVI.Text)
                        Next
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T3.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T3.intType <> 11"
                        End If
                        cmd.Parameters.AddWithValue("@SQItemSegment3", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        If Not .chkInactiveSeg3.Checked = True Then
                            sqlstr = sqlstr + " INNER JOIN tblInv T3 ON tblInvTrackingDT.strPartNumber = T3.strPartNumber AND T3.strItemSegment3 IN (SELECT strItemSegment3 FROM tblInv WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " INNER JOIN tblInv T3 ON tblInvTrackingDT.strPartNumber = T3.strPartNumber AND T3.strItemSegment3 IN (SELECT strItemSegment3 FROM tblInv)"
                        End If
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T3.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T3.intType <> 11"
                        End If
                    End If
                    ' Segment 4 uses alias T4, parameter @SQItemSegment4 and checkbox
                    ' chkInactiveSeg4, with the same item type rules.
                    If Not .lvwSegment4.Items.Count = .lvwSegment4.SelectedItems.Count Then
                        sqlstr = sqlstr + " INNER JOIN tblInv T4 ON tblInvTrackingDT.strPartNumber = T4.strPartNumber AND T4.strItemSegment4 IN (SELECT strItemSegment4 FROM tblInv WHERE (T3.strItemSegment4 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment4, ','))))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwSegment4.SelectedItems
                            lstSelectedCriteria.Add(LVI.Text)
                        Next
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T4.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T4.intType <> 11"
                        End If
                        cmd.Parameters.AddWithValue("@SQItemSegment4", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        If Not .chkInactiveSeg4.Checked = True Then
                            sqlstr = sqlstr + " INNER JOIN tblInv T4 ON tblInvTrackingDT.strPartNumber = T4.strPartNumber AND T4.strItemSegment4 IN (SELECT strItemSegment4 FROM tblInv WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " INNER JOIN tblInv T4 ON tblInvTrackingDT.strPartNumber = T4.strPartNumber AND T4.strItemSegment4 IN (SELECT strItemSegment4 FROM tblInv)"
                        End If
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T4.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T4.intType <> 11"
                        End If
                    End If
                    ' Both branches add the query's only WHERE clause, which the date clause
                    ' appended later relies on because it starts with AND. Since the test is on
                    ' tblCustomers.strCustName, rows whose comment matches no customer give NULL
                    ' and drop out in every branch.
                    If Not .lvwNames.Items.Count = .lvwNames.SelectedItems.Count Then
                        sqlstr = sqlstr + " WHERE tblCustomers.strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCustName, ','))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwNames.SelectedItems
                            ' Commas inside a name are swapped for "@;@" so the comma split keeps
                            ' the name whole, and the SQL swaps them back. For example, "Smith, J"
                            ' is sent as "Smith@;@ J" and compared as "Smith, J".
                            lstSelectedCriteria.Add(LVI.Text.Replace(",", "@;@"))
                        Next
                        cmd.Parameters.AddWithValue("@SQCustName", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        ' With every customer selected, an unchecked inactive box limits rows to
                        ' active customers; a checked box allows any customer.
                        If Not .chkInactive.Checked = True Then
                            sqlstr = sqlstr + " WHERE tblCustomers.strCustName IN (SELECT strCustName FROM tblCustomers WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " WHERE tblCustomers.strCustName IN (SELECT strCustName FROM tblCustomers)"
                        End If
                    End If
                End With
                ' BETWEEN includes both dates. The intModule and bitItemNumConvUsed conditions
                ' apply in every run. Grouping by part number and description yields one row per
                ' part, ordered by part number.
                sqlstr = sqlstr + " AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND tblInvTracking.intModule = 2 AND tblInv.bitItemNumConvUsed = 1 GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strDesc ORDER BY tblInvTrackingDT.strPartNumber"
                cmd.CommandText = sqlstr
                ' SqlClient binds parameters by name, so adding them after CommandText is set
                ' works.
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                ' Columns are read by position in SELECT order: part, description, summed
                ' quantity, highest price, summed total. The reader is disposed by Using even when
                ' a conversion throws.
                Using dbrData As SqlDataReader = cmd.ExecuteReader
                    While dbrData.Read()
                        Dim dr As DataRow = ds.tblInvSegSalesSum.Rows.Add()
                        dr.Item(0) = CStr(dbrData.Item(0))
                        dr.Item(1) = CStr(dbrData.Item(1))
                        dr.Item(2) = CDec(dbrData.Item(2))
                        dr.Item(3) = CDec(dbrData.Item(3))
                        dr.Item(4) = CDec(dbrData.Item(4))
                    End While
                    dbrData.Close()
                End Using
                ' An empty result raises NoDataFoundException, which the Catch below reports
                ' before reopening the setup dialog.
                If ds.tblInvSegSalesSum.Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The export copy is built from the same dataset before the on-screen report,
                ' which records the mode in blnExportSummary and runs that copy.
                LoadReportToExport(ds)
                ' Rows are merged into the report's own dataset instance, and the header values
                ' are set before the viewer runs the report.
                aReport.DsInvSegSales1.Merge(ds)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = PL_ReportFooter
                aReport.StartDate.Value = OptionsForm.dtpStart.Value
                aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
                Me.Viewer1.LoadDocument(aReport)
            Else
                ' The detail branch returns one row per invoice line with source document, journal
                ' date and customer description. ISNULL turns a missing description into an empty
                ' string.
                aReportDT = New arInvSegSales
                Dim cmd As New SqlClient.SqlCommand
                cmd.CommandTimeout = PL_ReportTimeout
                cmd.Connection = mSystemVariables.cn
                ' Same joins as the summary query but without aggregates, so no GROUP BY is
                ' appended later.
                Dim sqlstr As String = "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.strSource, tblInvTracking.dteJournalDate, tblInvoiceDocDT.decQty, tblInvoiceDocDT.decPriceEaInc, tblInvoiceDocDT.decLineTotInc, ISNULL(tblCustomers.strCustDesc, '') " _
                & "FROM tblInvTracking " _
                & "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " _
                & "INNER JOIN tblInv ON tblInv.strPartNumber = tblInvTrackingDT.strPartNumber " _
                & "INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDT.strInvDocID = tblInvTracking.strSource AND tblInvTrackingDT.strPartNumber = tblInvoiceDocDT.strPartNumber " _
                & "LEFT JOIN tblCustomers ON tblCustomers.strCustName = tblInvTracking.strComment"
                With OptionsForm
                    ' The segment, item type and customer filters below repeat the summary
                    ' branch's rules unchanged, so any change to one branch must be mirrored here.
                    If Not .lvwSegment1.Items.Count = .lvwSegment1.SelectedItems.Count Then
                        sqlstr = sqlstr + " INNER JOIN tblInv T1 ON tblInvTrackingDT.strPartNumber = T1.strPartNumber AND T1.strItemSegment1 IN (SELECT strItemSegment1 FROM tblInv WHERE (T1.strItemSegment1 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment1, ','))))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwSegment1.SelectedItems
                            lstSelectedCriteria.Add(LVI.Text)
                        Next
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T1.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T1.intType <> 11"
                        End If
                        cmd.Parameters.AddWithValue("@SQItemSegment1", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        If Not .chkInactiveSeg1.Checked = True Then
                            sqlstr = sqlstr + " INNER JOIN tblInv T1 ON tblInvTrackingDT.strPartNumber = T1.strPartNumber AND T1.strItemSegment1 IN (SELECT strItemSegment1 FROM tblInv WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " INNER JOIN tblInv T1 ON tblInvTrackingDT.strPartNumber = T1.strPartNumber AND T1.strItemSegment1 IN (SELECT strItemSegment1 FROM tblInv)"
                        End If
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T1.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T1.intType <> 11"
                        End If
                    End If
                    If Not .lvwSegment2.Items.Count = .lvwSegment2.SelectedItems.Count Then
                        sqlstr = sqlstr + " INNER JOIN tblInv T2 ON tblInvTrackingDT.strPartNumber = T2.strPartNumber AND T2.strItemSegment2 IN (SELECT strItemSegment2 FROM tblInv WHERE (T2.strItemSegment2 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment2, ','))))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwSegment2.SelectedItems
                            lstSelectedCriteria.Add(LVI.Text)
                        Next
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T2.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T2.intType <> 11"
                        End If
                        cmd.Parameters.AddWithValue("@SQItemSegment2", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        If Not .chkInactiveSeg2.Checked = True Then
                            sqlstr = sqlstr + " INNER JOIN tblInv T2 ON tblInvTrackingDT.strPartNumber = T2.strPartNumber AND T2.strItemSegment2 IN (SELECT strItemSegment2 FROM tblInv WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " INNER JOIN tblInv T2 ON tblInvTrackingDT.strPartNumber = T2.strPartNumber AND T2.strItemSegment2 IN (SELECT strItemSegment2 FROM tblInv)"
                        End If
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T2.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T2.intType <> 11"
                        End If
                    End If
                    If Not .lvwSegment3.Items.Count = .lvwSegment3.SelectedItems.Count Then
                        sqlstr = sqlstr + " INNER JOIN tblInv T3 ON tblInvTrackingDT.strPartNumber = T3.strPartNumber AND T3.strItemSegment3 IN (SELECT strItemSegment3 FROM tblInv WHERE (T3.strItemSegment3 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment3, ','))))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwSegment3.SelectedItems
                            lstSelectedCriteria.Add(LVI.Text)
                        Next
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T3.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T3.intType <> 11"
                        End If
                        cmd.Parameters.AddWithValue("@SQItemSegment3", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        If Not .chkInactiveSeg3.Checked = True Then
                            sqlstr = sqlstr + " INNER JOIN tblInv T3 ON tblInvTrackingDT.strPartNumber = T3.strPartNumber AND T3.strItemSegment3 IN (SELECT strItemSegment3 FROM tblInv WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " INNER JOIN tblInv T3 ON tblInvTrackingDT.strPartNumber = T3.strPartNumber AND T3.strItemSegment3 IN (SELECT strItemSegment3 FROM tblInv)"
                        End If
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T3.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T3.intType <> 11"
                        End If
                    End If
                    If Not .lvwSegment4.Items.Count = .lvwSegment4.SelectedItems.Count Then
                        sqlstr = sqlstr + " INNER JOIN tblInv T4 ON tblInvTrackingDT.strPartNumber = T4.strPartNumber AND T4.strItemSegment4 IN (SELECT strItemSegment4 FROM tblInv WHERE (T3.strItemSegment4 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment4, ','))))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwSegment4.SelectedItems
                            lstSelectedCriteria.Add(LVI.Text)
                        Next
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T4.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T4.intType <> 11"
                        End If
                        cmd.Parameters.AddWithValue("@SQItemSegment4", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        If Not .chkInactiveSeg4.Checked = True Then
                            sqlstr = sqlstr + " INNER JOIN tblInv T4 ON tblInvTrackingDT.strPartNumber = T4.strPartNumber AND T4.strItemSegment4 IN (SELECT strItemSegment4 FROM tblInv WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " INNER JOIN tblInv T4 ON tblInvTrackingDT.strPartNumber = T4.strPartNumber AND T4.strItemSegment4 IN (SELECT strItemSegment4 FROM tblInv)"
                        End If
                        If OptionsForm.optBuyoutItems.Checked = True Then
                            sqlstr = sqlstr + " AND T4.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            sqlstr = sqlstr + " AND T4.intType <> 11"
                        End If
                    End If
                    ' This is again the only WHERE clause, which the date clause that follows
                    ' depends on.
                    If Not .lvwNames.Items.Count = .lvwNames.SelectedItems.Count Then
                        sqlstr = sqlstr + " WHERE tblCustomers.strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCustName, ','))"
                        Dim lstSelectedCriteria As New List(Of String)
                        For Each LVI As ListViewItem In .lvwNames.SelectedItems
                            lstSelectedCriteria.Add(LVI.Text.Replace(",", "@;@"))
                        Next
                        cmd.Parameters.AddWithValue("@SQCustName", String.Join(",", lstSelectedCriteria.ToArray))
                    Else
                        If Not .chkInactive.Checked = True Then
                            sqlstr = sqlstr + " WHERE tblCustomers.strCustName IN (SELECT strCustName FROM tblCustomers WHERE (bitInactive = 0))"
                        Else
                            sqlstr = sqlstr + " WHERE tblCustomers.strCustName IN (SELECT strCustName FROM tblCustomers)"
                        End If
                    End If
                End With
                ' Same fixed conditions as the summary query. Rows are ordered by part number
                ' only, so lines of one part keep no set order among themselves.
                sqlstr = sqlstr + " AND (tblInvTracking.dteJournalDate BETWEEN @SQStart and @SQEnd) AND tblInvTracking.intModule = 2 AND tblInv.bitItemNumConvUsed = 1 ORDER BY tblInvTrackingDT.strPartNumber"
                cmd.CommandText = sqlstr
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                ' Eight positional columns: part, description, source, journal date, quantity,
                ' price each, line total and customer description.
                Using dbrData As SqlDataReader = cmd.ExecuteReader
                    While dbrData.Read()
                        Dim dr As DataRow = ds.tblInvSegSales.Rows.Add()
                        dr.Item(0) = CStr(dbrData.Item(0))
                        dr.Item(1) = CStr(dbrData.Item(1))
                        dr.Item(2) = CStr(dbrData.Item(2))
                        dr.Item(3) = CDate(dbrData.Item(3))
                        dr.Item(4) = CDec(dbrData.Item(4))
                        dr.Item(5) = CDec(dbrData.Item(5))
                        dr.Item(6) = CDec(dbrData.Item(6))
                        dr.Item(7) = CStr(dbrData.Item(7))
                    End While
                    dbrData.Close()
                End Using
                ' A blank detail result is treated like a blank summary result and cancels the
                ' build.
                If ds.tblInvSegSales.Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                LoadReportToExport(ds)
                aReportDT.DsInvSegSales1.Merge(ds)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.ReportFooter.Value = PL_ReportFooter
                aReportDT.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDT.FinishDate.Value = OptionsForm.dtpFinish.Value
                Me.Viewer1.LoadDocument(aReportDT)
            End If
        Catch ex As Exception
            ' Any failure, including a blank result, is shown and then Redo reopens the setup
            ' dialog. If the user cancels there and the viewer holds no pages, the window closes.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' The shared connection is closed whatever happened above, and errors from closing
                ' are ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' PDF and Word output use the document already rendered in the viewer. The email handlers pass
    ''' True as the third argument, and the matching export handlers pass False.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel output uses the separately run export copy, with wrapped text and hidden sections,
    ''' instead of the viewer's document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim FileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If blnExportSummary Then
            ' The copy is chosen by the type last built, not by the setup's current option.
            clExportReports.arSectionExportToExcel(FileName, Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            ' The detail export copy is read here; it is filled only when the last build ran in
            ' detail mode.
            clExportReports.arSectionExportToExcel(FileName, Me.aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Same call as the email PDF handler but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Picks the export copy the same way as the email Excel handler, passing False as the third
    ''' argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim FileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If blnExportSummary Then
            clExportReports.arSectionExportToExcel(FileName, Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(FileName, Me.aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    ''' <summary>
    ''' Same call as the email Word handler but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region
    ''' <summary>
    ''' Designer setup runs first, then the form is centred on the screen.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Builds a second instance of the report chosen by the current summary option, fills it from
    ''' the given dataset, and sets header values. Every TextBox and Label in every section is set
    ''' to word wrap. It runs synchronously, so its document is complete before the Excel handlers
    ''' read it.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        ' Records the mode that this copy was built in; the Excel handlers choose a copy by this
        ' flag.
        blnExportSummary = OptionsForm.optSummary.Checked
        If OptionsForm.optSummary.Checked = True Then
            aReportExport = New arInvSegSalesSum
            aReportExport.DsInvSegSales1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.ReportFooter.Value = PL_ReportFooter
            aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value
            Dim s1 As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim s2 As New GrapeCity.ActiveReports.SectionReportModel.Label
            For i As Integer = 0 To aReportExport.Sections.Count - 1
                For ii As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                    ' Controls are matched by the runtime type's Name string, so only controls
                    ' whose type is named exactly TextBox or Label are changed.
                    If aReportExport.Sections(i).Controls(ii).[GetType]().Name = "TextBox" Then
                        CType(aReportExport.Sections(i).Controls(ii), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                    If aReportExport.Sections(i).Controls(ii).[GetType]().Name = "Label" Then
                        CType(aReportExport.Sections(i).Controls(ii), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next ii
            Next i
            ' The handler is attached before Run so that it fires at the start of every page of
            ' this export run.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        Else
            ' The detail copy gets the same treatment, with header values set in a different order
            ' that has no effect on the result.
            aReportDTExport = New arInvSegSales
            aReportDTExport.DsInvSegSales1.Merge(dataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportDTExport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReportDTExport.ReportFooter.Value = PL_ReportFooter
            Dim s1 As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim s2 As New GrapeCity.ActiveReports.SectionReportModel.Label
            For i As Integer = 0 To aReportDTExport.Sections.Count - 1
                For ii As Integer = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                    If aReportDTExport.Sections(i).Controls(ii).[GetType]().Name = "TextBox" Then
                        CType(aReportDTExport.Sections(i).Controls(ii), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                    If aReportDTExport.Sections(i).Controls(ii).[GetType]().Name = "Label" Then
                        CType(aReportDTExport.Sections(i).Controls(ii), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next ii
            Next i
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        End If
    End Sub
    ''' <summary>
    ''' Called at the start of each export page. It hides Section5 and the ReportInfo1 control of
    ''' Section2 on every page, and hides all of Section2 from the second page on. For example, in a
    ''' three-page run, page one keeps Section2 without ReportInfo1, while pages two and three drop
    ''' it.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount += 1
        ' The cast follows the dialog's current option. This matches the report being run because
        ' the handler fires during Run, right after LoadReportToExport chose the type from that
        ' same option.
        If OptionsForm.optSummary.Checked = True Then
            If reportPageCount > 1 Then
                TryCast(sender, arInvSegSalesSum).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvSegSalesSum).Sections("Section5").Visible = False
            TryCast(sender, arInvSegSalesSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arInvSegSales).Sections("Section2").Visible = False
            End If
            TryCast(sender, arInvSegSales).Sections("Section5").Visible = False
            TryCast(sender, arInvSegSales).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub
End Class
End Namespace
