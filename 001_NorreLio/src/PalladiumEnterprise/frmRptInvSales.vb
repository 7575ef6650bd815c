' Builds and shows an inventory sales report from a SQL query assembled out of choices made in a
' reusable setup dialog: either a summary grouped per part, or a detail listing with one row per
' invoice line. Opening the form runs RefreshForm, which clicks btnRedo to show the dialog while
' no options are stored; OK stores the dialog in OptionsForm and calls RefreshForm again, while
' Cancel on the first run closes the form. RefreshForm opens the shared connection, fills a typed
' dataset row by row with an added margin percentage, and throws when nothing comes back. It then
' passes the data to LoadReportToExport and to the on-screen report. LoadReportToExport builds a
' second report copy with word wrap and per-page section hiding, which the Excel menu items
' export, while the PDF and Word items export the viewer's document.
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Report viewer form that keeps the confirmed options dialog and the report objects between
''' refreshes, so a rerun through btnRedo starts from the previous selections.
''' </summary>
Public Class frmRptInvSales
    ''' <summary>
    ''' The last setup dialog confirmed with OK. It stays Nothing until then, which is how
    ''' RefreshForm knows it must ask for options first. It is kept rather than recreated, so its
    ''' selections carry into the next run.
    ''' </summary>
    Private OptionsForm As frmRptInvSalesSetup
    ''' <summary>
    ''' On-screen summary report, recreated on each summary run; its export twin is held separately
    ''' in aReportExport.
    ''' </summary>
    Private aReport As arInvSalesSummary
    ''' <summary>
    ''' On-screen detail report, recreated on each detail run; its export twin is aReportDTExport.
    ''' </summary>
    Private aReportDT As arInvSales

    ''' <summary>
    ''' On close, drops the on-screen report references, disposes the viewer and forces a
    ''' collection. Every exception is swallowed here and e.Cancel is never set, so cleanup failures
    ''' cannot keep the form open.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If aReport IsNot Nothing Then aReport = Nothing
            If aReportDT IsNot Nothing Then aReportDT = Nothing
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main application window forward, restoring it first if it is minimised, and
    ''' leaves this report open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Shows the setup dialog and rebuilds the report on OK. RefreshForm also clicks this in code,
    ''' both when no options exist yet and after any report error, so every choice of options passes
    ''' through here.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim frm As frmRptInvSalesSetup
        ' The first time, a new dialog is created. Later runs reuse OptionsForm, so the user sees
        ' and edits the previous selections.
        If OptionsForm Is Nothing Then frm = New frmRptInvSalesSetup Else frm = OptionsForm
        If frm.ShowDialog(Me) <> DialogResult.OK Then
            ' On Cancel, the form closes if no options were ever confirmed (the first open) or if
            ' the viewer holds no pages, for example when no report has loaded yet. Otherwise the
            ' current report stays on screen.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            ' Releases the previous report objects before new ones are built; errors here are
            ' ignored.
            Try
                If aReport IsNot Nothing Then aReport = Nothing
                If aReportDT IsNot Nothing Then aReportDT = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored only after OK, so a cancelled first dialog leaves OptionsForm
            ' Nothing.
            OptionsForm = frm
            ' OptionsForm is now set, so RefreshForm goes straight to running the query instead of
            ' clicking btnRedo again.
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Tints the viewer's toolbars, then starts the first report. Styling failures are ignored so
    ''' they cannot stop the report from loading.
    ''' </summary>
    Private Sub frmRptInvSales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            For Each c As Control In Me.Viewer1.Controls
                If TypeOf c Is ToolStrip Then c.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch
        End Try
        ' On first load OptionsForm is Nothing, so this call leads to the setup dialog through
        ' btnRedo.
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Builds the SQL for the chosen mode, reads the rows into a typed dataset, and loads both the
    ''' export copy and the on-screen report. With no options yet it hands over to btnRedo, which
    ''' calls back here after OK. Errors, including the no-data exception, are shown and the setup
    ''' dialog is reopened. The shared connection is closed in Finally, whatever its state was on
    ''' entry.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' PerformClick raises btnRedo's Click synchronously, and on OK that handler calls
            ' RefreshForm itself, so this outer call must stop here.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The connection is shared application-wide through mSystemVariables and is opened
            ' only if it is not already open.
            If (mSystemVariables.cn.State <> ConnectionState.Open) Then mSystemVariables.cn.Open()
            ' Summary mode produces one row per part per group, with a count and sums. The Else
            ' branch further down lists each invoice line instead.
            If OptionsForm.optSummary.Checked Then
                'SUMMARY
                aReport = New arInvSalesSummary
                ' Typed dataset whose first table, tblInvSales, receives the rows by column
                ' position below, so the SELECT column order must line up with it.
                Dim Ds As New dsInvSalesSummary
                Dim cm As New SqlCommand
                cm.Connection = mSystemVariables.cn

                ' The text is appended piece by piece: SELECT and FROM, WHERE on the selected
                ' list, date range, active flag, the location or department filter, then GROUP BY
                ' and ORDER BY.
                Dim SQLcommand As String = ""
                ' Warehouse mode applies only when items are the selection type. Rows are then
                ' filtered and grouped by the invoice line location instead of department, and the
                ' ninth column carries strLocation where the other branches carry strDeptName.
                ' Warehouse combined with any other type falls through to the department branch.
                If OptionsForm.optWarehouse.Checked And OptionsForm.optItems.Checked Then
                    With OptionsForm
                        ' OrderByCol is a constant empty string here, so ordering within a
                        ' location falls through to part number or description.
                        SQLcommand += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                            "COUNT(tblInvoiceDocDT.strPartNumber), " & _
                            "SUM(tblInvoiceDocDT.decQty) AS Qty, " & _
                            "SUM(tblInvoiceDocDT.decLineTotExc), " & _
                            "SUM(tblInvoiceDocDT.decCOGS), " & _
                            "SUM(tblInvoiceDocDT.decLineTotExc) - SUM(tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                            "''  AS OrderByCol,tblInvoiceDocDT.strLocation " & _
                            "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                            "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber"
                        ' The selected part numbers travel as one comma-joined parameter, and
                        ' fnSplitStringAsTable splits them back into rows. A value that itself
                        ' contains a comma would therefore be split apart. For example, selecting
                        ' A1 and B2 sends 'A1,B2'.
                        SQLcommand += " WHERE (tblInvoiceDocDT.strPartNumber in (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) "
                        Dim subList1 As New List(Of String)
                        ' In this mode the lvwItems entries are part numbers, and each item's
                        ' display text is what gets sent.
                        For Each item1 As ListViewItem In .lvwItems.SelectedItems
                            subList1.Add(item1.Text)
                        Next
                        cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList1.ToArray))

                        ' BETWEEN includes both ends. @SQStart and @SQEnd are added after the
                        ' branches, from the two date pickers.
                        SQLcommand += " AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                        ' When neither active-only nor inactive-only is checked, no bitInactive
                        ' condition is added and both kinds of item are included.
                        If OptionsForm.optActiveItems.Checked Then
                            SQLcommand += " AND (tblInv.bitInactive = 0)"
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQLcommand += " AND (tblInv.bitInactive = 1)"
                        End If
                        ' Here lvwWD lists locations. In the department branch, the same list
                        ' supplies the department numbers for @SQintDept.
                        SQLcommand += " AND (tblInvoiceDocDT.strLocation IN (SELECT * FROM fnSplitStringAsTable(@SQstrLocName,',')))"
                        Dim subList As New List(Of String)
                        For Each item As ListViewItem In OptionsForm.lvwWD.SelectedItems
                            subList.Add(item.Text)
                        Next
                        cm.Parameters.AddWithValue("@SQstrLocName", String.Join(",", subList.ToArray))
                        ' Grouping by location gives one row per part per location.
                        ' tblInv.strCategory is also a grouping key although it is not selected,
                        ' so a part's rows are split further only if they differ in category.
                        SQLcommand += " GROUP BY tblInvoiceDocDT.strPartNumber, tblInv.strDesc, tblInv.strCategory, tblInvoiceDocDT.strLocation"
                        ' PL_InvSortDescription switches the last sort key from part number to
                        ' description; location and OrderByCol lead in both cases.
                        If Not mSystemVariables.PL_InvSortDescription Then
                            SQLcommand += " ORDER BY tblInvoiceDocDT.strLocation, OrderByCol, tblInvoiceDocDT.strPartNumber"
                        Else
                            SQLcommand += " ORDER BY tblInvoiceDocDT.strLocation, OrderByCol, tblInv.strDesc"
                        End If

                    End With
                Else
                    ' Department mode. The selection type decides the FROM joins, the OrderByCol
                    ' expression, and which parameter carries the lvwItems selection. The date,
                    ' active, department and journal filters after the chain are shared by every
                    ' type.
                    With OptionsForm
                        ' Account sets: OrderByCol is the item's account set. Inventory comes from
                        ' fnTblInvForLocJoin, joined on both part number and the line's location
                        ' rather than on part number alone.
                        If .optAcctSets.Checked Then
                            ' strDeptName joins the department number and its description. An
                            ' invoice with no matching department row becomes '0 <<No
                            ' Department>>' through the ISNULLs on the LEFT JOIN, and department
                            ' 12 described as Parts becomes '12 Parts'.
                            SQLcommand += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                           "COUNT(tblInvoiceDocDT.strPartNumber), " & _
                           "SUM(tblInvoiceDocDT.decQty) AS Qty, " & _
                           "SUM(tblInvoiceDocDT.decLineTotExc), " & _
                           "SUM(tblInvoiceDocDT.decCOGS), " & _
                           "SUM(tblInvoiceDocDT.decLineTotExc) - SUM(tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                           "tblInv.strAcctSet AS OrderByCol," & _
                           "Isnull(Cast(tbldepartments.intdept AS VARCHAR), '0') + ' ' + Isnull(tbldepartments.strdesc, '<<No Department>>') AS strDeptName " & _
                            "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                            "INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber AND tblInvoiceDocDT.strLocation = tblInv.strLocName " & _
                            "LEFT JOIN tbldepartments ON tbldepartments.intdept = tblinvoicedoc.intdept "
                            ' In this mode lvwItems holds account set codes, which are matched
                            ' against tblInv.strAcctSet.
                            SQLcommand += " WHERE (tblInv.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ','))) "
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQAcctSet", String.Join(",", subList.ToArray))
                        ' Assets: each item's account set is followed to its asset GL account
                        ' through tblAccountSets.intGLAsset. OrderByCol becomes the GL number and
                        ' its description, so GL 1400 described as X yields '1400 X'.
                        ElseIf .optAssets.Checked Then
                            SQLcommand += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                           "COUNT(tblInvoiceDocDT.strPartNumber), " & _
                           "SUM(tblInvoiceDocDT.decQty) AS Qty, " & _
                           "SUM(tblInvoiceDocDT.decLineTotExc), " & _
                           "SUM(tblInvoiceDocDT.decCOGS), " & _
                           "SUM(tblInvoiceDocDT.decLineTotExc) - SUM(tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                           "CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc AS OrderByCol," & _
                                "Isnull(Cast(tbldepartments.intdept AS VARCHAR), '0') + ' ' + Isnull(tbldepartments.strdesc, '<<No Department>>') AS strDeptName " & _
                            "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                            "INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber AND tblInvoiceDocDT.strLocation = tblInv.strLocName " & _
                            "INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " & _
                            "LEFT JOIN tbldepartments ON tbldepartments.intdept = tblinvoicedoc.intdept "
                            ' In this mode lvwItems holds GL numbers, which are matched against
                            ' tblAccounts.intGLNumber.
                            SQLcommand += " WHERE (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ','))) "
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQGLNumber", String.Join(",", subList.ToArray))
                        ' Category: OrderByCol is the item category, so rows sort by category
                        ' before part.
                        ElseIf .optCategory.Checked Then
                            SQLcommand += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                           "COUNT(tblInvoiceDocDT.strPartNumber), " & _
                           "SUM(tblInvoiceDocDT.decQty) AS Qty, " & _
                           "SUM(tblInvoiceDocDT.decLineTotExc), " & _
                           "SUM(tblInvoiceDocDT.decCOGS), " & _
                           "SUM(tblInvoiceDocDT.decLineTotExc) - SUM(tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                           "tblInv.strCategory AS OrderByCol," & _
                                "Isnull(Cast(tbldepartments.intdept AS VARCHAR), '0') + ' ' + Isnull(tbldepartments.strdesc, '<<No Department>>') AS strDeptName " & _
                            "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                            "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber " & _
                            "LEFT JOIN tbldepartments ON tbldepartments.intdept = tblinvoicedoc.intdept "
                            ' The selected category names are matched against strCategory.
                            SQLcommand += " WHERE (strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ','))) "
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQCategory", String.Join(",", subList.ToArray))
                        ' Items, Service, Buyout and All build the same query text here, with an
                        ' empty OrderByCol and a filter on the selected part numbers. They differ
                        ' only in which option is checked; the part numbers are whatever lvwItems
                        ' shows.
                        ElseIf .optItems.Checked Then
                            SQLcommand += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                            "COUNT(tblInvoiceDocDT.strPartNumber), " & _
                            "SUM(tblInvoiceDocDT.decQty) AS Qty, " & _
                            "SUM(tblInvoiceDocDT.decLineTotExc), " & _
                            "SUM(tblInvoiceDocDT.decCOGS), " & _
                            "SUM(tblInvoiceDocDT.decLineTotExc) - SUM(tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                            "''  AS OrderByCol," & _
                                 "Isnull(Cast(tbldepartments.intdept AS VARCHAR), '0') + ' ' + Isnull(tbldepartments.strdesc, '<<No Department>>') AS strDeptName " & _
                             "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                             "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber  " & _
                            " LEFT JOIN tbldepartments ON tbldepartments.intdept = tblinvoicedoc.intdept"
                            SQLcommand += " WHERE (tblInvoiceDocDT.strPartNumber in (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) "
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList.ToArray))
                        ' Same text as the Items branch; only the part numbers selected in
                        ' lvwItems change the result.
                        ElseIf .optService.Checked Then
                            SQLcommand += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                            "COUNT(tblInvoiceDocDT.strPartNumber), " & _
                            "SUM(tblInvoiceDocDT.decQty) AS Qty, " & _
                            "SUM(tblInvoiceDocDT.decLineTotExc), " & _
                            "SUM(tblInvoiceDocDT.decCOGS), " & _
                            "SUM(tblInvoiceDocDT.decLineTotExc) - SUM(tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                            "''  AS OrderByCol," & _
                                 "Isnull(Cast(tbldepartments.intdept AS VARCHAR), '0') + ' ' + Isnull(tbldepartments.strdesc, '<<No Department>>') AS strDeptName " & _
                            "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                            "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber " & _
                            "LEFT JOIN tbldepartments ON tbldepartments.intdept = tblinvoicedoc.intdept"
                            SQLcommand += " WHERE (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) "
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList.ToArray))
                        ElseIf .optBuyout.Checked Then
                            SQLcommand += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                           "COUNT(tblInvoiceDocDT.strPartNumber), " & _
                           "SUM(tblInvoiceDocDT.decQty) AS Qty, " & _
                           "SUM(tblInvoiceDocDT.decLineTotExc), " & _
                           "SUM(tblInvoiceDocDT.decCOGS), " & _
                           "SUM(tblInvoiceDocDT.decLineTotExc) - SUM(tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                           "''  AS OrderByCol," & _
                                 "Isnull(Cast(tbldepartments.intdept AS VARCHAR), '0') + ' ' + Isnull(tbldepartments.strdesc, '<<No Department>>') AS strDeptName " & _
                            "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                            "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber " & _
                            "LEFT JOIN tbldepartments ON tbldepartments.intdept = tblinvoicedoc.intdept "
                            SQLcommand += " WHERE (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) "
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList.ToArray))
                        ' Also identical in text to the Items branch.
                        ElseIf .optAll.Checked Then
                            SQLcommand += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                            "COUNT(tblInvoiceDocDT.strPartNumber), " & _
                            "SUM(tblInvoiceDocDT.decQty) AS Qty, " & _
                            "SUM(tblInvoiceDocDT.decLineTotExc), " & _
                            "SUM(tblInvoiceDocDT.decCOGS), " & _
                            "SUM(tblInvoiceDocDT.decLineTotExc) - SUM(tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                            "''  AS OrderByCol," & _
                                       "Isnull(Cast(tbldepartments.intdept AS VARCHAR), '0') + ' ' + Isnull(tbldepartments.strdesc, '<<No Department>>') AS strDeptName " & _
                        "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                        "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber " & _
                        "LEFT JOIN tbldepartments ON tbldepartments.intdept = tblinvoicedoc.intdept "
                            SQLcommand += " WHERE (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ','))) "
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList.ToArray))
                        End If

                        ' The filters shared by every selection type start here. They are appended
                        ' after each type's WHERE clause, so each one begins with AND.
                        SQLcommand += " AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                        If OptionsForm.optActiveItems.Checked Then
                            SQLcommand += " AND (tblInv.bitInactive = 0)"
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQLcommand += " AND (tblInv.bitInactive = 1)"
                        End If
                        ' Invoices without a department count as department 0, so they pass only
                        ' when 0 is in the selected list. This filter uses dbo.Split with its Data
                        ' column, while the journal checks below use fnSplitStringAsTable; both
                        ' receive the same comma-joined @SQintDept.
                        SQLcommand += " AND ISNULL(tblInvoiceDoc.intDept, 0) IN (SELECT Data FROM dbo.Split(@SQintDept, ','))"
                        ' A document whose ID starts with 'IN-' or 'CN-' must also have at least
                        ' one journal entry for it (same journal ID, date and source) in a
                        ' selected department. That entry can be in the current, LY or Hist
                        ' journal tables, because the three CASE tests are ORed. Any other
                        ' document gets ELSE 1 and passes. For example, 'IN-100' with entries only
                        ' in departments 3 and 4 is dropped when only 5 is selected.
                        SQLcommand += " AND (CASE WHEN SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'IN-' OR SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'CN-' THEN " + _
                                     "ISNULL((SELECT COUNT(ISNULL(intDept,0)) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE tblJournal.dteJournalDate = tblInvoiceDoc.dteJournalDate AND tblJournal.lngJourID = tblInvoiceDoc.lngJourID AND tblJournal.strSource = tblInvoiceDoc.strInvDocID AND ISNULL(tblJournalEnt.intDept,0) IN (SELECT * FROM fnSplitStringAsTable(@SQintDept,','))),0) " + _
                                     "ELSE 1 END > 0 " + _
                                     "OR CASE WHEN SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'IN-' OR SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'CN-' THEN " + _
                                     "ISNULL((SELECT COUNT(ISNULL(intDept,0)) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE tblJournalLY.dteJournalDate = tblInvoiceDoc.dteJournalDate AND tblJournalLY.lngJourID = tblInvoiceDoc.lngJourID AND tblJournalLY.strSource = tblInvoiceDoc.strInvDocID AND ISNULL(tblJournalEntLY.intDept,0) IN (SELECT * FROM fnSplitStringAsTable(@SQintDept,','))),0) " + _
                                     "ELSE 1 END > 0 " + _
                                     "OR CASE WHEN SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'IN-' OR SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'CN-' THEN " + _
                                     "ISNULL((SELECT COUNT(ISNULL(intDept,0)) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID WHERE tblJournalHist.dteJournalDate = tblInvoiceDoc.dteJournalDate AND tblJournalHist.lngJourID = tblInvoiceDoc.lngJourID AND tblJournalHist.strSource = tblInvoiceDoc.strInvDocID AND ISNULL(tblJournalEntHist.intDept,0) IN (SELECT * FROM fnSplitStringAsTable(@SQintDept,','))),0) " + _
                                     "ELSE 1 END > 0)"
                        ' In this branch lvwWD supplies department numbers, from the same list
                        ' that holds locations in warehouse mode.
                        Dim subList3 As New List(Of String)
                        For Each item As ListViewItem In OptionsForm.lvwWD.SelectedItems
                            subList3.Add(item.Text)
                        Next
                        cm.Parameters.AddWithValue("@SQintDept", String.Join(",", subList3.ToArray))

                        ' GROUP BY must contain the non-aggregated OrderByCol source for the
                        ' chosen type. Account sets group by strAcctSet, and assets by the same GL
                        ' expression used in the SELECT. Department id and description are also
                        ' grouped, giving one row per part per department.
                        If OptionsForm.optAcctSets.Checked Then
                            SQLcommand += " GROUP BY tblInvoiceDocDT.strPartNumber, tblInv.strDesc, tblInv.strAcctSet,tbldepartments.intdept,tbldepartments.strdesc"
                        ElseIf OptionsForm.optAssets.Checked Then
                            SQLcommand += " GROUP BY tblInvoiceDocDT.strPartNumber, tblInv.strDesc, (CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc),tbldepartments.intdept,tbldepartments.strdesc"
                        Else
                            ' Covers category and the four part-number types. Where OrderByCol is
                            ' empty, strCategory still splits a part's rows only if they differ in
                            ' category.
                            SQLcommand += " GROUP BY tblInvoiceDocDT.strPartNumber, tblInv.strDesc, tblInv.strCategory,tbldepartments.intdept,tbldepartments.strdesc"
                        End If
                        ' Sorts by department number first. Invoices with no department have a
                        ' NULL tbldepartments.intdept, and SQL Server sorts NULL before numbered
                        ' departments in ascending order.
                        If Not mSystemVariables.PL_InvSortDescription Then
                            SQLcommand += " ORDER BY tbldepartments.intdept,OrderByCol, tblInvoiceDocDT.strPartNumber"
                        Else
                            SQLcommand += " ORDER BY tbldepartments.intdept,OrderByCol, tblInv.strDesc"
                        End If


                    End With
                End If

                ' PL_ReportTimeout sets the seconds the query may run before SqlCommand throws;
                ' the Catch then turns the failure into the error dialog.
                cm.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cm.CommandText = SQLcommand

                ' The date parameters are added last because every branch shares them. SqlClient
                ' binds parameters by name, so the order in which they are added does not matter.
                cm.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cm.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' Rows are copied by ordinal: 0 part number, 1 description, 2 count, 3 to 6
                ' quantity, sales, COGS and profit, 7 OrderByCol, and 8 department name or
                ' location. Dataset columns from index 7 on are shifted by one, because the margin
                ' percentage goes into index 7.
                Using dr As SqlDataReader = cm.ExecuteReader()
                    Do While dr.Read()
                        Dim dr2 = Ds.tblInvSales.Rows.Add
                        dr2(0) = CStr(dr(0))
                        dr2(1) = CStr(dr(1))
                        dr2(2) = CLng(dr(2))
                        For n As Integer = 3 To 6 Step 1
                            dr2(n) = CDec(dr(n))
                        Next
                        ' The margin percentage is worked out in .NET from the summed sales in
                        ' column 4 and COGS in column 5.
                        Dim amt, cog As Decimal
                        amt = dr(4)
                        cog = dr(5)
                        Dim PP As Decimal
                        ' Zero sales would make the Decimal division throw, so the margin is
                        ' reported as 0 instead. Sales 200 with COGS 150 gives (1 - 0.75) x 100 =
                        ' 25.00, and sales 300 with COGS 100 gives 66.666..., rounded to 66.67.
                        ' Negative totals still divide normally: -200 and -150 also give 25.00.
                        If amt = 0 Then
                            PP = 0
                        Else
                            PP = (1 - (cog / amt)) * 100
                            ' Math.Round on a Decimal defaults to banker's rounding, so an exact
                            ' midpoint such as 12.345 becomes 12.34.
                            PP = Math.Round(PP, 2)
                        End If

                        dr2(7) = PP
                        dr2(8) = CStr(dr(7)) 'ordercolumn
                        ' Index 8 holds strLocation in warehouse mode and strDeptName otherwise;
                        ' both land in the same dataset column.
                        dr2(9) = CStr(dr(8))
                    Loop
                    dr.Close()
                End Using
                ' An empty result is raised as NoDataFoundException. The Catch then shows the
                ' message and reopens the setup dialog instead of showing a blank report.
                If Ds.Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The export copy is built from the same dataset before the on-screen report, and
                ' this run's mode is recorded for the Excel handlers.
                LoadReportToExport(Ds)
                ' Merge fills the dataset instance that the report owns; the local Ds is not kept
                ' after this method.
                aReport.DsInvSalesSummary1.Merge(Ds)
                aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = OptionsForm.dtpStart.Value.ToString
                aReport.FinishDate.Value = OptionsForm.dtpFinish.Value.ToString
                ' The caption uses VB's default Date to String conversion, which leaves out the
                ' time at midnight. StartDate and FinishDate use DateTime.ToString instead, so the
                ' two forms can differ.
                aReport.ReportPara.Value = "Inventory Sales Summary Report " & OptionsForm.dtpStart.Value & " to " & OptionsForm.dtpFinish.Value
                ' The viewer switches to the new report only here, so a failure at any earlier
                ' step leaves the previous document on screen.
                Viewer1.LoadDocument(aReport)
            Else
                'DETAIL
                aReportDT = New arInvSales
                ' Detail mode gives one row per invoice line with no grouping. It carries the
                ' document date, ID and journal ID so each line can be traced back to its invoice.
                Dim Ds As New dsInvSales

                Dim cm As New SqlCommand
                cm.Connection = mSystemVariables.cn

                Dim SQLcommand3 As String = ""
                If OptionsForm.optWarehouse.Checked And OptionsForm.optItems.Checked Then
                    With OptionsForm
                        ' Warehouse detail filters by location as the summary does, but reports
                        ' each line separately; the last column is strLocation.
                        SQLcommand3 += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID, ISNULL(tblInvoiceDoc.lngJourID,0), tblInvoiceDocDT.decQty, tblInvoiceDocDT.decLineTotExc, tblInvoiceDocDT.decCOGS, (tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS) AS PROFIT, '' AS OrderByCol ,tblInvoiceDocDT.strLocation FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber "
                        SQLcommand3 += " WHERE (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                        Dim subList1 As New List(Of String)
                        For Each item1 As ListViewItem In .lvwItems.SelectedItems
                            subList1.Add(item1.Text)
                        Next
                        cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList1.ToArray))

                        SQLcommand3 += " AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                        If OptionsForm.optActiveItems.Checked Then
                            SQLcommand3 += " AND (tblInv.bitInactive =  0)"
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQLcommand3 += " AND (tblInv.bitInactive = 1)"
                        End If
                        SQLcommand3 += " AND (tblInvoiceDocDT.strLocation IN (SELECT * FROM fnSplitStringAsTable(@SQstrLocName,',')))"
                        Dim subList As New List(Of String)
                        For Each item As ListViewItem In OptionsForm.lvwWD.SelectedItems
                            subList.Add(item.Text)
                        Next
                        cm.Parameters.AddWithValue("@SQstrLocName", String.Join(",", subList.ToArray))

                        ' Within each location and part, lines sort by journal date and then
                        ' document ID. In the description variant, part number follows description
                        ' so that lines of different parts sharing a description are not
                        ' interleaved.
                        If Not mSystemVariables.PL_InvSortDescription Then
                            SQLcommand3 += " ORDER BY tblInvoiceDocDT.strLocation, OrderByCol, tblInvoiceDocDT.strPartNumber, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                        Else
                            SQLcommand3 += " ORDER BY tblInvoiceDocDT.strLocation, OrderByCol, tblInv.strDesc, tblInvoiceDocDT.strPartNumber,tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                        End If

                    End With
                Else
                    ' Department detail reuses the summary's selection-type branches and shared
                    ' filters without a GROUP BY. The joins mirror the summary's, except that the
                    ' Assets joins come after the department LEFT JOIN.
                    With OptionsForm
                        If .optAcctSets.Checked Then
                            ' ISNULL(lngJourID,0) means the CInt conversion below never meets
                            ' DBNull for documents without a journal.
                            SQLcommand3 += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                                  "tblInvoiceDoc.dteJournalDate, " & _
                                  "tblInvoiceDoc.strInvDocID, " & _
                                  "ISNULL(tblInvoiceDoc.lngJourID,0), " & _
                                  "tblInvoiceDocDT.decQty, " & _
                                  "tblInvoiceDocDT.decLineTotExc, " & _
                                  "tblInvoiceDocDT.decCOGS, " & _
                                  "(tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                                  "tblInv.strAcctSet AS OrderByCol,ISNULL(cast(tblDepartments.intDept AS VARCHAR),'0')+' '+ISNULL(tblDepartments.strDesc,'<<No Department>>') AS strDeptName  " & _
                                    "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                                    "INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber AND tblInvoiceDocDT.strLocation = tblInv.strLocName " & _
                                    "LEFT JOIN tblDepartments ON tblDepartments.intDept=tblInvoiceDoc.intDept "
                            SQLcommand3 += " WHERE (tblInv.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQAcctSet", String.Join(",", subList.ToArray))
                        ElseIf .optAssets.Checked Then
                            SQLcommand3 += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                                  "tblInvoiceDoc.dteJournalDate, " & _
                                  "tblInvoiceDoc.strInvDocID, " & _
                                  "ISNULL(tblInvoiceDoc.lngJourID,0), " & _
                                  "tblInvoiceDocDT.decQty, " & _
                                  "tblInvoiceDocDT.decLineTotExc, " & _
                                  "tblInvoiceDocDT.decCOGS, " & _
                                  "(tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                                  "(CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc) AS OrderByCol,ISNULL(cast(tblDepartments.intDept AS VARCHAR),'0')+' '+ISNULL(tblDepartments.strDesc,'<<No Department>>') AS strDeptName  " & _
                                    "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                                    "INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber AND tblInvoiceDocDT.strLocation = tblInv.strLocName " & _
                                    "LEFT JOIN tblDepartments ON tblDepartments.intDept=tblInvoiceDoc.intDept  " & _
                                    "INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber"
                            ' GL numbers from lvwItems are matched through the split list, as in
                            ' the summary Assets branch.
                            SQLcommand3 += " WHERE (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("SQGLNumber", String.Join(",", subList.ToArray))
                        ElseIf .optCategory.Checked Then
                            SQLcommand3 += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                                  "tblInvoiceDoc.dteJournalDate, " & _
                                  "tblInvoiceDoc.strInvDocID, " & _
                                  "ISNULL(tblInvoiceDoc.lngJourID,0), " & _
                                  "tblInvoiceDocDT.decQty, " & _
                                  "tblInvoiceDocDT.decLineTotExc, " & _
                                  "tblInvoiceDocDT.decCOGS, " & _
                                  "(tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                                  "tblInv.strCategory AS OrderByCol,ISNULL(cast(tblDepartments.intDept AS VARCHAR),'0')+' '+ISNULL(tblDepartments.strDesc,'<<No Department>>') AS strDeptName  " & _
                                    "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                                    "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblDepartments ON tblDepartments.intDept=tblInvoiceDoc.intDept "
                            SQLcommand3 += " WHERE (strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQCategory", String.Join(",", subList.ToArray))
                        ' Items, Buyout, Service and All share the same query text and filter on
                        ' the selected part numbers.
                        ElseIf .optItems.Checked Then
                            SQLcommand3 += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                                  "tblInvoiceDoc.dteJournalDate, " & _
                                  "tblInvoiceDoc.strInvDocID, " & _
                                  "ISNULL(tblInvoiceDoc.lngJourID,0), " & _
                                  "tblInvoiceDocDT.decQty, " & _
                                  "tblInvoiceDocDT.decLineTotExc, " & _
                                  "tblInvoiceDocDT.decCOGS, " & _
                                  "(tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS) AS PROFIT, '' AS OrderByCol ,ISNULL(cast(tblDepartments.intDept AS VARCHAR),'0')+' '+ISNULL(tblDepartments.strDesc,'<<No Department>>') AS strDeptName  " & _
                                    "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                                    "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblDepartments ON tblDepartments.intDept=tblInvoiceDoc.intDept "
                            SQLcommand3 += " WHERE (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList.ToArray))
                        ElseIf .optBuyout.Checked Then
                            SQLcommand3 += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                                  "tblInvoiceDoc.dteJournalDate, " & _
                                  "tblInvoiceDoc.strInvDocID, " & _
                                  "ISNULL(tblInvoiceDoc.lngJourID,0), " & _
                                  "tblInvoiceDocDT.decQty, " & _
                                  "tblInvoiceDocDT.decLineTotExc, " & _
                                  "tblInvoiceDocDT.decCOGS, " & _
                                  "(tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                                  "'' AS OrderByCol,ISNULL(cast(tblDepartments.intDept AS VARCHAR),'0')+' '+ISNULL(tblDepartments.strDesc,'<<No Department>>') AS strDeptName   " & _
                                    "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                                    "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblDepartments ON tblDepartments.intDept=tblInvoiceDoc.intDept "
                            SQLcommand3 += " WHERE (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList.ToArray))
                        ElseIf .optService.Checked Then
                            SQLcommand3 += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                                  "tblInvoiceDoc.dteJournalDate, " & _
                                  "tblInvoiceDoc.strInvDocID, " & _
                                  "ISNULL(tblInvoiceDoc.lngJourID,0), " & _
                                  "tblInvoiceDocDT.decQty, " & _
                                  "tblInvoiceDocDT.decLineTotExc, " & _
                                  "tblInvoiceDocDT.decCOGS, " & _
                                  "(tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                                  "'' AS OrderByCol,ISNULL(cast(tblDepartments.intDept AS VARCHAR),'0')+' '+ISNULL(tblDepartments.strDesc,'<<No Department>>') AS strDeptName   " & _
                               "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                               "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblDepartments ON tblDepartments.intDept=tblInvoiceDoc.intDept "
                            SQLcommand3 += " WHERE (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList.ToArray))
                        ElseIf .optAll.Checked Then
                            SQLcommand3 += "SELECT tblInvoiceDocDT.strPartNumber, tblInv.strDesc, " & _
                                  "tblInvoiceDoc.dteJournalDate, " & _
                                  "tblInvoiceDoc.strInvDocID, " & _
                                  "ISNULL(tblInvoiceDoc.lngJourID,0), " & _
                                  "tblInvoiceDocDT.decQty, " & _
                                  "tblInvoiceDocDT.decLineTotExc, " & _
                                  "tblInvoiceDocDT.decCOGS, " & _
                                  "(tblInvoiceDocDT.decLineTotExc - tblInvoiceDocDT.decCOGS) AS PROFIT, " & _
                                  "'' AS OrderByCol,ISNULL(cast(tblDepartments.intDept AS VARCHAR),'0')+' '+ISNULL(tblDepartments.strDesc,'<<No Department>>') AS strDeptName  " & _
                                    "FROM tblInvoiceDocDT INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                                    "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblDepartments ON tblDepartments.intDept=tblInvoiceDoc.intDept "
                            SQLcommand3 += " WHERE (tblInvoiceDocDT.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                            Dim subList As New List(Of String)
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                subList.Add(item.Text)
                            Next
                            cm.Parameters.AddWithValue("@SQPartNumber", String.Join(",", subList.ToArray))
                        End If

                        ' The shared detail filters match the summary's: date range, optional
                        ' active flag, department membership, and the journal-entry department
                        ' check for 'IN-' and 'CN-' documents.
                        SQLcommand3 += " AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                        If OptionsForm.optActiveItems.Checked Then
                            SQLcommand3 += " AND (tblInv.bitInactive =  0)"
                        ElseIf OptionsForm.optInactiveItems.Checked Then
                            SQLcommand3 += " AND (tblInv.bitInactive = 1)"
                        End If
                        SQLcommand3 += " AND  ISNULL(tblInvoiceDoc.intDept,0) in (SELECT Data FROM dbo.Split(@SQintDept,','))"
                        SQLcommand3 += " AND (CASE WHEN SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'IN-' OR SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'CN-' THEN " + _
                                    "ISNULL((SELECT COUNT(ISNULL(intDept,0)) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE tblJournal.dteJournalDate = tblInvoiceDoc.dteJournalDate AND tblJournal.lngJourID = tblInvoiceDoc.lngJourID AND tblJournal.strSource = tblInvoiceDoc.strInvDocID AND ISNULL(tblJournalEnt.intDept,0) IN (SELECT * FROM fnSplitStringAsTable(@SQintDept,','))),0) " + _
                                    "ELSE 1 END > 0 " + _
                                    "OR CASE WHEN SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'IN-' OR SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'CN-' THEN " + _
                                    "ISNULL((SELECT COUNT(ISNULL(intDept,0)) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE tblJournalLY.dteJournalDate = tblInvoiceDoc.dteJournalDate AND tblJournalLY.lngJourID = tblInvoiceDoc.lngJourID AND tblJournalLY.strSource = tblInvoiceDoc.strInvDocID AND ISNULL(tblJournalEntLY.intDept,0) IN (SELECT * FROM fnSplitStringAsTable(@SQintDept,','))),0) " + _
                                    "ELSE 1 END > 0 " + _
                                    "OR CASE WHEN SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'IN-' OR SUBSTRING(tblInvoiceDoc.strInvDocID,1,3) = 'CN-' THEN " + _
                                    "ISNULL((SELECT COUNT(ISNULL(intDept,0)) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID WHERE tblJournalHist.dteJournalDate = tblInvoiceDoc.dteJournalDate AND tblJournalHist.lngJourID = tblInvoiceDoc.lngJourID AND tblJournalHist.strSource = tblInvoiceDoc.strInvDocID AND ISNULL(tblJournalEntHist.intDept,0) IN (SELECT * FROM fnSplitStringAsTable(@SQintDept,','))),0) " + _
                                    "ELSE 1 END > 0)"
                        Dim subList3 As New List(Of String)
                        For Each item As ListViewItem In OptionsForm.lvwWD.SelectedItems
                            subList3.Add(item.Text)
                        Next
                        cm.Parameters.AddWithValue("@SQintDept", String.Join(",", subList3.ToArray))

                        ' Sorts on tblInvoiceDoc.intDept, so invoices with a NULL department come
                        ' before any numbered department under SQL Server ordering.
                        If Not mSystemVariables.PL_InvSortDescription Then
                            SQLcommand3 += " ORDER BY tblInvoiceDoc.intDept,OrderByCol, tblInvoiceDocDT.strPartNumber, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                        Else
                            SQLcommand3 += " ORDER BY tblInvoiceDoc.intDept, OrderByCol, tblInv.strDesc, tblInvoiceDocDT.strPartNumber,tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                        End If
                    End With
                End If

                cm.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cm.CommandText = SQLcommand3
                cm.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cm.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Dim param As String = String.Empty
                For Each item As SqlParameter In cm.Parameters
                    param += item.ParameterName & "='" & item.Value.ToString & "', "
                Next
                param = param.Substring(0, param.Length - 2)

                ' Detail rows are copied by ordinal: 0 part, 1 description, 2 journal date, 3
                ' document ID, 4 journal ID, 5 to 8 quantity, line total, COGS and profit, 9
                ' OrderByCol, and 10 department name or location. Dataset columns from index 9 on
                ' are shifted, because the margin percentage goes into index 9.
                Using dr As SqlDataReader = cm.ExecuteReader()
                    Do While dr.Read()
                        Dim dr2 = Ds.tblInvSales.Rows.Add
                        dr2(0) = CStr(dr(0))
                        dr2(1) = CStr(dr(1))
                        dr2(2) = CDate(dr(2))
                        dr2(3) = CStr(dr(3))
                        dr2(4) = CInt(dr(4))
                        For n As Integer = 5 To 8 Step 1
                            dr2(n) = CDec(dr(n))
                        Next
                        ' Per-line margin percentage from the line total in column 6 and COGS in
                        ' column 7, with the same zero guard and rounding as the summary. A line
                        ' total of 80 with COGS 60 gives 25.00.
                        Dim amt, cog As Decimal
                        amt = dr(6)
                        cog = dr(7)
                        Dim PP As Decimal
                        If amt = 0 Then
                            PP = 0
                        Else
                            PP = (1 - (cog / amt)) * 100
                            PP = Math.Round(PP, 2)
                        End If

                        dr2(9) = PP
                        dr2(10) = CStr(dr(9)) ''Order Column
                        dr2(11) = CStr(dr(10))
                    Loop
                    dr.Close()
                End Using
                ' Same empty-result handling as the summary: the setup dialog reopens with a
                ' message.
                If Ds.Tables(0).Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' As in summary mode, the export copy is built before the on-screen report is
                ' loaded.
                LoadReportToExport(Ds)
                aReportDT.DsInvSales1.Merge(Ds)
                aReportDT.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                aReportDT.StartDate.Value = OptionsForm.dtpStart.Value.ToString
                aReportDT.ReportPara.Value = "Inventory Sales Detail Report " & OptionsForm.dtpStart.Value & " to " & OptionsForm.dtpFinish.Value
                aReportDT.FinishDate.Value = OptionsForm.dtpFinish.Value.ToString
                Viewer1.LoadDocument(aReportDT)

            End If
        Catch ex As Exception
            ' Shows the error, then btnRedo reopens the options dialog. Cancelling there closes
            ' the form only if the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' State 0 is ConnectionState.Closed. The shared connection is closed even if it
                ' was already open when RefreshForm began, and any error from closing is ignored.
                If mSystemVariables.cn.State <> 0 Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The Email handlers pass True as the third argument where the Export handlers pass False. PDF
    ''' and Word export the viewer's document, which is the on-screen report.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel uses the separate export copy, built with word wrap and hidden sections, rather than
    ''' the viewer's document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim sTitle = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Text)
        ' The export copy is chosen by the type last built. aReportExport and aReportDTExport
        ' stay Nothing until LoadReportToExport has run for that mode.
        If blnExportSummary Then
            clExportReports.arSectionExportToExcel(sTitle, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(sTitle, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Same call as the email PDF handler, but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Picks the export copy by blnExportSummary, as the email Excel handler does, but passes
    ''' False.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim sTitle = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Text)
        If blnExportSummary Then
            clExportReports.arSectionExportToExcel(sTitle, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(sTitle, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Centres the form once the designer code has given it its size.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub
    ''' <summary>
    ''' Summary copy used only for Excel output; its page-start handler hides sections as the copy
    ''' runs.
    ''' </summary>
    Public aReportExport As arInvSalesSummary
    ''' <summary>
    ''' Detail counterpart of aReportExport, likewise used only for Excel output.
    ''' </summary>
    Public aReportDTExport As arInvSales
    ''' <summary>
    ''' Mode at the last LoadReportToExport call: True selects aReportExport for Excel, False
    ''' selects aReportDTExport.
    ''' </summary>
    Private blnExportSummary As Boolean
    ''' <summary>
    ''' Page counter advanced by RemovePageHeader. It is reset at each export build, so the first
    ''' page of every run counts as page 1.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Builds the Excel copy for the current mode from the same dataset as the on-screen report,
    ''' switches every text box and label to word wrap, hooks RemovePageHeader to each page start,
    ''' and runs the report. RefreshForm calls it before loading the viewer, and the Excel handlers
    ''' rely on it having run for the chosen mode.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        ' Captured here so the Excel handlers keep exporting the report actually built, even if
        ' the reused options dialog is later changed and then cancelled.
        blnExportSummary = OptionsForm.optSummary.Checked

        If OptionsForm.optSummary.Checked Then
            aReportExport = New arInvSalesSummary
            aReportExport.DsInvSalesSummary1.Merge(dataSet)
            aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = OptionsForm.dtpStart.Value.ToString
            aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value.ToString
            aReportExport.ReportPara.Value = "Inventory Sales Summary Report " & OptionsForm.dtpStart.Value & " to " & OptionsForm.dtpFinish.Value

            Dim aTextBox As New TextBox
            Dim aLabel As New Label
            ' Walks every control in every section. Controls are matched by type name, so any
            ' control class named TextBox or Label gets word wrap.
            For i As Integer = 0 To aReportExport.Sections.Count - 1
                For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                    If aReportExport.Sections(i).Controls(j).GetType().Name = "TextBox" Then
                        DirectCast(aReportExport.Sections(i).Controls(j), TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                    If aReportExport.Sections(i).Controls(j).GetType().Name = "Label" Then
                        DirectCast(aReportExport.Sections(i).Controls(j), Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next
            Next

            ' The handler is attached before Run so that it sees every page start, including the
            ' first.
            AddHandler aReportExport.PageStart, New EventHandler(AddressOf RemovePageHeader)
            ' Runs the copy so that its pages exist by the time an Excel handler asks for its
            ' Document.
            aReportExport.Run()
        Else
            aReportDTExport = New arInvSales
            aReportDTExport.DsInvSales1.Merge(dataSet)
            aReportDTExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = OptionsForm.dtpStart.Value.ToString
            aReportDTExport.ReportPara.Value = "Inventory Sales Detail Report " & OptionsForm.dtpStart.Value & " to " & OptionsForm.dtpFinish.Value
            aReportDTExport.FinishDate.Value = OptionsForm.dtpFinish.Value.ToString

            Dim aTextBox As New TextBox
            Dim aLabel As New Label
            For i As Integer = 0 To aReportDTExport.Sections.Count - 1
                For j As Integer = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                    If aReportDTExport.Sections(i).Controls(j).GetType().Name = "TextBox" Then
                        DirectCast(aReportDTExport.Sections(i).Controls(j), TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If

                    If aReportDTExport.Sections(i).Controls(j).GetType().Name = "Label" Then
                        DirectCast(aReportDTExport.Sections(i).Controls(j), Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next
            Next

            ' Same handler for the detail copy; reportPageCount was reset at the top of this
            ' method.
            AddHandler aReportDTExport.PageStart, New EventHandler(AddressOf RemovePageHeader)
            aReportDTExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' PageStart handler for the export copies. It counts pages and hides the section named
    ''' Section2 from the second page on. On every page it also hides Section5 and the ReportInfo1
    ''' control in Section2. It reads optSummary, the flag LoadReportToExport branched on, to choose
    ''' the cast type; TryCast yields Nothing if sender is the other report type.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1

        If OptionsForm.optSummary.Checked Then
            ' On page 1 the count is 1, so Section2 stays visible with only ReportInfo1 hidden.
            ' From page 2 onward the whole of Section2 is hidden.
            If reportPageCount > 1 Then
                TryCast(sender, arInvSalesSummary).Sections("Section2").Visible = False

            End If
            TryCast(sender, arInvSalesSummary).Sections("Section5").Visible = False
            TryCast(sender, arInvSalesSummary).Sections("Section2").Controls("ReportInfo1").Visible = False


        Else
            If reportPageCount > 1 Then
                TryCast(sender, arInvSales).Sections("Section2").Visible = False

            End If
            TryCast(sender, arInvSales).Sections("Section5").Visible = False
            TryCast(sender, arInvSales).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub
End Class
End Namespace
