' Builds and shows the open quotes report for the customers and sales persons picked in a settings
' dialog. It reads uncleared quotes from SQL Server into a typed dataset that feeds an
' ActiveReports section report. Control starts at Load, which calls RefreshForm. With no settings
' yet, RefreshForm clicks Redo, whose dialog stores the settings in OptionsForm on OK and calls
' RefreshForm again to run the queries. RefreshForm runs one query per selected customer on the
' shared connection cn, collects all rows in one dataset, and passes that dataset both to the
' viewer's report and to LoadReportToExport, which builds a second no-wrap copy that only the
' Excel items use.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptOpenQU
    ''' <summary>
    ''' Settings dialog from the last accepted run. It stays Nothing until the first OK and is then
    ''' reused, so earlier choices reappear when Redo opens it again.
    ''' </summary>
    Dim OptionsForm As frmRptOpenQUSet
    ''' <summary>
    ''' Report shown in Viewer1, replaced with a new instance on every RefreshForm.
    ''' </summary>
    Dim aReport As arOpenQU
    ''' <summary>
    ''' Pages started so far by the current run of the export report; LoadReportToExport resets it
    ''' and RemovePageHeader counts it up.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Copy of the report with wrapping turned off, built by LoadReportToExport and read by both
    ''' Excel menu items; it stays Nothing until a report has loaded.
    ''' </summary>
    Dim aReportExport As arOpenQU

    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Drops the report reference, disposes the viewer and forces a collection; any exception is
    ''' swallowed so the form still closes.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'Dipose of objects used to Create the report
            If aReport IsNot Nothing Then aReport = Nothing

            Viewer1.Dispose()

            ' Finalizers are run before the collection so that objects they release can be
            ' reclaimed by it.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimized and brings it forward, leaving this report open
    ''' behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the settings dialog, reusing the stored one when there is one, and reruns the report
    ''' only when the user confirms with OK.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim dlg As frmRptOpenQUSet
        If OptionsForm Is Nothing Then
            dlg = New frmRptOpenQUSet
        Else
            dlg = OptionsForm
        End If

        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes if no settings were ever accepted or the viewer has no
            ' pages, so no empty window is left; otherwise the previous report stays on screen.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            ' The old report is released before the new run creates a fresh one.
            Try
                'Dipose of objects used to Create the report
                If aReport IsNot Nothing Then aReport = Nothing

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch ex As Exception
            End Try

            ' The dialog becomes OptionsForm only after OK, so RefreshForm always reads settings
            ' the user confirmed.
            OptionsForm = dlg
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The first load finds OptionsForm still Nothing, so RefreshForm opens the settings dialog
    ''' before any query runs.
    ''' </summary>
    Private Sub frmRptOpenQU_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Queries each selected customer into dsRep, then fills the viewer and export reports. The SQL
    ''' depends on three settings: the source (optAll unions type 2 documents from tblOrderDoc with
    ''' tblOrderDocQ, the other two options take one table), the level (line level sums detail lines
    ''' per document and line sales person, header level takes header totals and sales person), and
    ''' an optional total filter.
    ''' </summary>
    Sub RefreshForm()
        ' With no settings yet, Redo shows the dialog and on OK calls RefreshForm again, so this
        ' call must stop here instead of reading a Nothing OptionsForm.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' cn is shared; it is opened here if needed and closed again in Finally whatever the
            ' outcome.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' One command serves every customer; its text and parameters are rebuilt on each pass
            ' of the loop below.
            Dim cm As New SqlCommand
            cm.CommandTimeout = PL_ReportTimeout
            cm.Connection = cn

            ' A new report object per run, so rows from an earlier run are not merged in twice.
            aReport = New arOpenQU
            Dim dsRep As New dsOpenQU
            Dim strSQL As String

            ' Each selected customer gets its own query, and every row goes into the same table,
            ' so the report lists all chosen customers together.
            For Each lvwItemNames As ListViewItem In OptionsForm.lvwNames.SelectedItems
                ' Clearing drops the previous customer's parameters, which would otherwise collide
                ' with the names added again below.
                cm.Parameters.Clear()
                strSQL = ""
                If OptionsForm.optAll.Checked = True Then
                    'Quote Documents
                    If OptionsForm.optSPLineLevel.Checked = True Then
                        'Line level
                        strSQL = "SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.strReference, tblOrderDoc.dteJournalDate, " &
                                   "tblOrderDoc.bitIsForeign, " &
                                   "SUM(tblOrderDocDT.decLineTotExc), SUM(tblOrderDocDT.decLineTaxAmt), " &
                                   "SUM(tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt), " &
                                   "SUM(tblOrderDocDT.decLineTotExcF), SUM(tblOrderDocDT.decLineTaxAmtF), " &
                                   "SUM(tblOrderDocDT.decLineTotExcF + tblOrderDocDT.decLineTaxAmtF), tblOrderDoc.strCurrency, " &
                                   "ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') AS [strSalesName] " &
                                   "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " &
                                   "WHERE tblOrderDoc.intDocType = 2 AND tblOrderDoc.bitCleared = 0 AND tblOrderDoc.strCustName = @SQCustName AND ("
                    Else
                        'Header level
                        strSQL = "SELECT strOrdDocID, strReference, dteJournalDate, " &
                            "bitIsForeign, " &
                            "decSubTotal, decVAT, decTotal, " &
                            "decSubTotalF, decVATF, decTotalF, strCurrency, " &
                            "ISNULL(strSalesName, '<< No Sales Person >>') AS [strSalesName] " &
                            "FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 AND strCustName = @SQCustName AND ("
                    End If

                    ' Each selected sales person adds one OR'd equality test whose parameter is
                    ' named from the item's list index. The 'a' suffix keeps these names apart
                    ' from the 'b' ones in the second half of the UNION. ISNULL matches rows
                    ' without a sales person against the same placeholder text.
                    For Each lvwItemSPName As ListViewItem In OptionsForm.lvwSalesPersons.SelectedItems
                        If OptionsForm.optSPLineLevel.Checked = True Then
                            strSQL = strSQL & "ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') = @SQstrSalesNamea" & lvwItemSPName.Index & " OR "
                        Else
                            strSQL = strSQL & "ISNULL(strSalesName, '<< No Sales Person >>') = @SQstrSalesNamea" & lvwItemSPName.Index & " OR "
                        End If
                        cm.Parameters.AddWithValue("@SQstrSalesNamea" & lvwItemSPName.Index, lvwItemSPName.Text)
                    Next

                    ' Cuts the trailing ' OR ' (four characters) before the bracket is closed,
                    ' e.g. '... = @SQstrSalesNamea0 OR ' becomes '... = @SQstrSalesNamea0'.
                    strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    strSQL = strSQL & ") "
                    ' Operator index 0 means no amount filter; 1, 2 and 3 give >=, = and <=,
                    ' compared with the header total in local or foreign currency as bitIsForeign
                    ' chooses.
                    If OptionsForm.cboFilterOperator.SelectedIndex <> 0 Then
                        If OptionsForm.optSPLineLevel.Checked = True Then
                            ' At line level the amount test uses the quote's header total, so a
                            ' quote passes or fails as a whole and all its lines are summed.
                            strSQL = strSQL & "AND (CASE WHEN tblOrderDoc.bitIsForeign = 0 THEN tblOrderDoc.decTotal ELSE tblOrderDoc.decTotalF END"
                        Else
                            strSQL = strSQL & "AND (CASE WHEN bitIsForeign = 0 THEN decTotal ELSE decTotalF END"
                        End If
                        If OptionsForm.cboFilterOperator.SelectedIndex = 1 Then
                            strSQL = strSQL & " >= "
                        ElseIf OptionsForm.cboFilterOperator.SelectedIndex = 2 Then
                            strSQL = strSQL & " = "
                        ElseIf OptionsForm.cboFilterOperator.SelectedIndex = 3 Then
                            strSQL = strSQL & " <= "
                        End If
                        ' The amount parameter is not added here; the second half adds it once and
                        ' both halves of the UNION read that single value.
                        strSQL = strSQL & "@SQdecFilterAmount) "
                    End If
                    ' Line level groups by document and line sales person, so a quote yields one
                    ' row per sales person with that person's lines summed. The UNION ALL that
                    ' follows keeps the same column order, so the reader's column indexes fit rows
                    ' from both tables.
                    If OptionsForm.optSPLineLevel.Checked = True Then strSQL = strSQL & " GROUP BY tblOrderDoc.strOrdDocID, tblOrderDoc.strReference, tblOrderDoc.dteJournalDate, tblOrderDoc.bitIsForeign, tblOrderDoc.strCurrency, tblOrderDocDT.strSalesName "

                    'Quote Document Freehand
                    If OptionsForm.optSPLineLevel.Checked = True Then
                        'Line level
                        strSQL = strSQL & "UNION ALL SELECT tblOrderDocQ.strOrdDocID, tblOrderDocQ.strReference, tblOrderDocQ.dteJournalDate, " &
                            "tblOrderDocQ.bitIsForeign, " &
                            "SUM(tblOrderDocQDT.decLineTotExc), SUM(tblOrderDocQDT.decLineTaxAmt), " &
                            "SUM(tblOrderDocQDT.decLineTotExc + tblOrderDocQDT.decLineTaxAmt), " &
                            "SUM(tblOrderDocQDT.decLineTotExcF), SUM(tblOrderDocQDT.decLineTaxAmtF), " &
                            "SUM(tblOrderDocQDT.decLineTotExcF + tblOrderDocQDT.decLineTaxAmtF), tblOrderDocQ.strCurrency, " &
                            "ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') AS [strSalesName] " &
                            "FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID " &
                            "WHERE tblOrderDocQ.strCustName = @SQCustName AND tblOrderDocQ.bitCleared = 0 AND ("
                    Else
                        'Header level
                        strSQL = strSQL & "UNION ALL SELECT strOrdDocID, strReference, dteJournalDate, " &
                            "bitIsForeign, " &
                            "decSubTotal, decVAT, decTotal, " &
                            "decSubTotalF, decVATF, decTotalF, strCurrency, " &
                            "ISNULL(strSalesName, '<< No Sales Person >>') AS [strSalesName] " &
                            "FROM tblOrderDocQ WHERE strCustName = @SQCustName AND bitCleared = 0 AND ("
                    End If

                    ' Same sales person tests for the second table, with 'b' names so they don't
                    ' clash with the 'a' parameters of the first half.
                    For Each lvwItemSPName As ListViewItem In OptionsForm.lvwSalesPersons.SelectedItems
                        If OptionsForm.optSPLineLevel.Checked = True Then
                            strSQL = strSQL & "ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') = @SQstrSalesNameb" & lvwItemSPName.Index & " OR "
                        Else
                            strSQL = strSQL & "ISNULL(strSalesName, '<< No Sales Person >>') = @SQstrSalesNameb" & lvwItemSPName.Index & " OR "
                        End If
                        cm.Parameters.AddWithValue("@SQstrSalesNameb" & lvwItemSPName.Index, lvwItemSPName.Text)
                    Next

                    ' Same trimming of the last ' OR ' as in the first half.
                    strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    strSQL = strSQL & ") "
                    If OptionsForm.cboFilterOperator.SelectedIndex <> 0 Then
                        If OptionsForm.optSPLineLevel.Checked = True Then
                            strSQL = strSQL & "AND (CASE WHEN tblOrderDocQ.bitIsForeign = 0 THEN tblOrderDocQ.decTotal ELSE tblOrderDocQ.decTotalF END"
                        Else
                            strSQL = strSQL & "AND (CASE WHEN bitIsForeign = 0 THEN decTotal ELSE decTotalF END"
                        End If
                        If OptionsForm.cboFilterOperator.SelectedIndex = 1 Then
                            strSQL = strSQL & " >= "
                        ElseIf OptionsForm.cboFilterOperator.SelectedIndex = 2 Then
                            strSQL = strSQL & " = "
                        ElseIf OptionsForm.cboFilterOperator.SelectedIndex = 3 Then
                            strSQL = strSQL & " <= "
                        End If
                        strSQL = strSQL & "@SQdecFilterAmount) "
                        ' Added only in this half because the name is shared across the UNION, so
                        ' the command carries one parameter of that name.
                        cm.Parameters.AddWithValue("@SQdecFilterAmount", OptionsForm.nudValueFilter.Value)
                    End If
                    ' Grouping for the second table, matching the first half's grouping column for
                    ' column.
                    If OptionsForm.optSPLineLevel.Checked = True Then strSQL = strSQL & " GROUP BY tblOrderDocQ.strOrdDocID, tblOrderDocQ.strReference, tblOrderDocQ.dteJournalDate, tblOrderDocQ.bitIsForeign, tblOrderDocQ.strCurrency, tblOrderDocQDT.strSalesName "

                ElseIf OptionsForm.optQuotes.Checked = True Then
                    'Quote Documents
                    If OptionsForm.optSPLineLevel.Checked = True Then
                        'Line level
                        strSQL = "SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.strReference, tblOrderDoc.dteJournalDate, " &
                                   "tblOrderDoc.bitIsForeign, " &
                                   "SUM(tblOrderDocDT.decLineTotExc), SUM(tblOrderDocDT.decLineTaxAmt), " &
                                   "SUM(tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt), " &
                                   "SUM(tblOrderDocDT.decLineTotExcF), SUM(tblOrderDocDT.decLineTaxAmtF), " &
                                   "SUM(tblOrderDocDT.decLineTotExcF + tblOrderDocDT.decLineTaxAmtF), tblOrderDoc.strCurrency, " &
                                   "ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') AS [strSalesName] " &
                                   "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " &
                                   "WHERE tblOrderDoc.intDocType = 2 AND tblOrderDoc.bitCleared = 0 AND tblOrderDoc.strCustName = @SQCustName AND ("
                    Else
                        'Header level
                        strSQL = "SELECT strOrdDocID, strReference, dteJournalDate, " &
                                   "bitIsForeign, " &
                                   "decSubTotal, decVAT, decTotal, " &
                                   "decSubTotalF, decVATF, decTotalF, strCurrency, " &
                                   "ISNULL(strSalesName, '<< No Sales Person >>') AS [strSalesName] " &
                            "FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 AND strCustName = @SQCustName AND ("
                    End If

                    ' A single SELECT here, so the sales person parameters need no suffix to stay
                    ' distinct.
                    For Each lvwItemSPName As ListViewItem In OptionsForm.lvwSalesPersons.SelectedItems
                        If OptionsForm.optSPLineLevel.Checked = True Then
                            strSQL = strSQL & "ISNULL(tblOrderDocDT.strSalesName, '<< No Sales Person >>') = @SQstrSalesName" & lvwItemSPName.Index & " OR "
                        Else
                            strSQL = strSQL & "ISNULL(strSalesName, '<< No Sales Person >>') = @SQstrSalesName" & lvwItemSPName.Index & " OR "
                        End If
                        cm.Parameters.AddWithValue("@SQstrSalesName" & lvwItemSPName.Index, lvwItemSPName.Text)
                    Next

                    strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    strSQL = strSQL & ") "
                    If OptionsForm.cboFilterOperator.SelectedIndex <> 0 Then
                        If OptionsForm.optSPLineLevel.Checked = True Then
                            strSQL = strSQL & "AND (CASE WHEN tblOrderDoc.bitIsForeign = 0 THEN tblOrderDoc.decTotal ELSE tblOrderDoc.decTotalF END"
                        Else
                            strSQL = strSQL & "AND (CASE WHEN bitIsForeign = 0 THEN decTotal ELSE decTotalF END"
                        End If
                        If OptionsForm.cboFilterOperator.SelectedIndex = 1 Then
                            strSQL = strSQL & " >= "
                        ElseIf OptionsForm.cboFilterOperator.SelectedIndex = 2 Then
                            strSQL = strSQL & " = "
                        ElseIf OptionsForm.cboFilterOperator.SelectedIndex = 3 Then
                            strSQL = strSQL & " <= "
                        End If
                        strSQL = strSQL & "@SQdecFilterAmount) "
                        ' With no second half, the amount parameter is added right where it is
                        ' used.
                        cm.Parameters.AddWithValue("@SQdecFilterAmount", OptionsForm.nudValueFilter.Value)
                    End If
                    ' Line level grouping as in the combined query, one row per document and sales
                    ' person.
                    If OptionsForm.optSPLineLevel.Checked = True Then strSQL = strSQL & " GROUP BY tblOrderDoc.strOrdDocID, tblOrderDoc.strReference, tblOrderDoc.dteJournalDate, tblOrderDoc.bitIsForeign, tblOrderDoc.strCurrency, tblOrderDocDT.strSalesName "

                ElseIf OptionsForm.optQuotesFreehand.Checked = True Then
                    'Quote Document Freehand
                    If OptionsForm.optSPLineLevel.Checked = True Then
                        'Line level
                        strSQL = "SELECT tblOrderDocQ.strOrdDocID, tblOrderDocQ.strReference, tblOrderDocQ.dteJournalDate, " &
                                   "tblOrderDocQ.bitIsForeign, " &
                                   "SUM(tblOrderDocQDT.decLineTotExc), SUM(tblOrderDocQDT.decLineTaxAmt), " &
                                   "SUM(tblOrderDocQDT.decLineTotExc + tblOrderDocQDT.decLineTaxAmt), " &
                                   "SUM(tblOrderDocQDT.decLineTotExcF), SUM(tblOrderDocQDT.decLineTaxAmtF), " &
                                   "SUM(tblOrderDocQDT.decLineTotExcF + tblOrderDocQDT.decLineTaxAmtF), tblOrderDocQ.strCurrency, " &
                                   "ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') AS [strSalesName] " &
                                   "FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID " &
                                   "WHERE tblOrderDocQ.strCustName = @SQCustName AND tblOrderDocQ.bitCleared = 0 AND ("
                    Else
                        'Header level
                        strSQL = "SELECT strOrdDocID, strReference, dteJournalDate, " &
                                   "bitIsForeign, " &
                                   "decSubTotal, decVAT, decTotal, " &
                                   "decSubTotalF, decVATF, decTotalF, strCurrency, " &
                                   "ISNULL(strSalesName, '<< No Sales Person >>') AS [strSalesName] " &
                            "FROM tblOrderDocQ WHERE strCustName = @SQCustName AND bitCleared = 0 AND ("
                    End If

                    ' Single-table query on tblOrderDocQ, built the same way as the standard
                    ' quotes branch.
                    For Each lvwItemSPName As ListViewItem In OptionsForm.lvwSalesPersons.SelectedItems
                        If OptionsForm.optSPLineLevel.Checked = True Then
                            strSQL = strSQL & "ISNULL(tblOrderDocQDT.strSalesName, '<< No Sales Person >>') = @SQstrSalesName" & lvwItemSPName.Index & " OR "
                        Else
                            strSQL = strSQL & "ISNULL(strSalesName, '<< No Sales Person >>') = @SQstrSalesName" & lvwItemSPName.Index & " OR "
                        End If
                        cm.Parameters.AddWithValue("@SQstrSalesName" & lvwItemSPName.Index, lvwItemSPName.Text)
                    Next

                    strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    strSQL = strSQL & ") "
                    If OptionsForm.cboFilterOperator.SelectedIndex <> 0 Then
                        If OptionsForm.optSPLineLevel.Checked = True Then
                            strSQL = strSQL & "AND (CASE WHEN tblOrderDocQ.bitIsForeign = 0 THEN tblOrderDocQ.decTotal ELSE tblOrderDocQ.decTotalF END"
                        Else
                            strSQL = strSQL & "AND (CASE WHEN bitIsForeign = 0 THEN decTotal ELSE decTotalF END"
                        End If
                        If OptionsForm.cboFilterOperator.SelectedIndex = 1 Then
                            strSQL = strSQL & " >= "
                        ElseIf OptionsForm.cboFilterOperator.SelectedIndex = 2 Then
                            strSQL = strSQL & " = "
                        ElseIf OptionsForm.cboFilterOperator.SelectedIndex = 3 Then
                            strSQL = strSQL & " <= "
                        End If
                        strSQL = strSQL & "@SQdecFilterAmount) "
                        ' Added once for the single SELECT.
                        cm.Parameters.AddWithValue("@SQdecFilterAmount", OptionsForm.nudValueFilter.Value)
                    End If
                    If OptionsForm.optSPLineLevel.Checked = True Then strSQL = strSQL & " GROUP BY tblOrderDocQ.strOrdDocID, tblOrderDocQ.strReference, tblOrderDocQ.dteJournalDate, tblOrderDocQ.bitIsForeign, tblOrderDocQ.strCurrency, tblOrderDocQDT.strSalesName "

                End If

                ' ORDER BY after the last SELECT sorts the whole combined result by journal date;
                ' every branch ends its text with a space so the clauses don't run together.
                strSQL = strSQL & "ORDER BY dteJournalDate"
                cm.CommandText = strSQL
                ' Customer name is added last and only once, although every SELECT in the text
                ' filters on it.
                cm.Parameters.AddWithValue("@SQCustName", lvwItemNames.Text)

                Dim dr As DataRow = Nothing
                ' Column order in every branch: 0 document ID, 1 reference, 2 journal date, 3
                ' foreign flag, 4 to 6 local subtotal, tax and total, 7 to 9 the foreign ones, 10
                ' currency, 11 sales person.
                Using rdr As SqlDataReader = cm.ExecuteReader
                    While rdr.Read
                        dr = dsRep.tblOpenQuotes.Rows.Add()
                        ' Column 0 takes the text of the customer item's second list column, not
                        ' the name used in the query.
                        dr(0) = lvwItemNames.SubItems(1).Text
                        dr(1) = CStr(rdr(0))
                        dr(2) = CStr(rdr(1))
                        dr(3) = CDate(rdr(2))
                        dr(7) = CStr(rdr(10))   'Currency
                        dr(8) = CStr(rdr(11))   'Sales Person
                        ' The foreign flag picks which amount set fills columns 4 to 6, stored as
                        ' text with two decimals and group separators; e.g. a foreign total of
                        ' 1234.5 in rdr(9) becomes '1,234.50' in dr(6) under a culture with comma
                        ' groups and a dot decimal.
                        If CBool(rdr(3)) = False Then
                            'Inland Quote or Non-FC doc
                            dr(4) = Format(CDec(rdr(4)), "#,##0.00")
                            dr(5) = Format(CDec(rdr(5)), "#,##0.00")
                            dr(6) = Format(CDec(rdr(6)), "#,##0.00")
                        Else
                            'Foreign Quote 
                            dr(4) = Format(CDec(rdr(7)), "#,##0.00")
                            dr(5) = Format(CDec(rdr(8)), "#,##0.00")
                            dr(6) = Format(CDec(rdr(9)), "#,##0.00")
                        End If
                    End While
                    rdr.Close()
                End Using

            Next

            ' An empty table raises NoDataFoundException, which the Catch below shows before the
            ' settings dialog is reopened.
            If dsRep.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Report Options
            Dim strOptions As String = ""
            ' The report heading shows the caption of whichever source option is checked.
            If OptionsForm.optAll.Checked Then
                strOptions = OptionsForm.optAll.Text
            ElseIf OptionsForm.optQuotes.Checked Then
                strOptions = OptionsForm.optQuotes.Text
            ElseIf OptionsForm.optQuotesFreehand.Checked Then
                strOptions = OptionsForm.optQuotesFreehand.Text
            End If

            'Sales Persons
            Dim strSalesReps As String = ""
            ' Selected sales persons are joined with ', ' and the last two characters cut, e.g.
            ' 'Ann, Bob, ' becomes 'Ann, Bob'.
            For Each lvwItemHDR As ListViewItem In OptionsForm.lvwSalesPersons.SelectedItems
                strSalesReps = strSalesReps & lvwItemHDR.Text & ", "
            Next
            strSalesReps = Mid(strSalesReps, 1, Len(strSalesReps) - 2)

            ' The export copy is built from the same dataset before the viewer's report is filled
            ' and loaded.
            LoadReportToExport(dsRep)

            aReport.DsOpenQU1.Merge(dsRep)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.RptOptions.Value = strOptions
            aReport.RptSalesReps.Value = strSalesReps
            ' Decimal places go to the report as text.
            aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReport.ReportFooter.Value = PL_ReportFooter

            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' After the error is shown, Redo reopens the settings; an OK there reruns RefreshForm
            ' from inside this Catch, and this Finally closes cn once that inner call has
            ' returned.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Errors while closing are swallowed so they cannot replace the outcome of the report
            ' run.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Email items pass True as the third argument and the Export items pass False. PDF and Word
    ''' take the viewer's document, titled with the company name and the form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Excel takes the no-wrap export copy rather than the viewer's document.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' A link whose first two characters are 'QU' opens in frmSales set to quote mode, and one
    ''' starting 'QS' opens in frmSalesQuote; other links are ignored. Each form is shown first and
    ''' then receives the full link text as the document to load.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        If e.HyperLink.Substring(0, 2) = "QU" Then
            Dim frmDoc As New frmSales(frmSales.SalesType.Quote, False, False, False, "", "")
            frmDoc.Show()
            frmDoc.LoadDocument(e.HyperLink)
        ElseIf e.HyperLink.Substring(0, 2) = "QS" Then
            Dim frmDoc As New frmSalesQuote
            frmDoc.Show()
            frmDoc.LoadDocument(e.HyperLink)
        End If
    End Sub

    ''' <summary>
    ''' Builds a second arOpenQU from the same dataset and headings as the viewer's report, sets
    ''' every TextBox and Label to no wrap, and runs it at once so the Excel items have rendered
    ''' pages to export.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset before Run so RemovePageHeader counts from this run's first page.
        reportPageCount = 0

        'Report Options
        Dim strOptions As String = ""
        If OptionsForm.optAll.Checked Then
            strOptions = OptionsForm.optAll.Text
        ElseIf OptionsForm.optQuotes.Checked Then
            strOptions = OptionsForm.optQuotes.Text
        ElseIf OptionsForm.optQuotesFreehand.Checked Then
            strOptions = OptionsForm.optQuotesFreehand.Text
        End If

        'Sales Persons
        Dim strSalesReps As String = ""
        For Each lvwItemHDR As ListViewItem In OptionsForm.lvwSalesPersons.SelectedItems
            strSalesReps = strSalesReps & lvwItemHDR.Text & ", "
        Next
        strSalesReps = Mid(strSalesReps, 1, Len(strSalesReps) - 2)

        aReportExport = New arOpenQU()
        aReportExport.DsOpenQU1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.RptOptions.Value = strOptions
        aReportExport.RptSalesReps.Value = strSalesReps
        aReportExport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
        aReportExport.ReportFooter.Value = PL_ReportFooter

        Dim textBoxControl As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim labelControl As New GrapeCity.ActiveReports.SectionReportModel.Label
        'Change properties of text boxes to ensure text is displayed correctly during the export process.
        For sectionIndex As Integer = 0 To aReportExport.Sections.Count - 1
            For controlIndex As Integer = 0 To aReportExport.Sections(sectionIndex).Controls.Count - 1
                ' Matching is on the exact type name, so only controls whose class is named
                ' TextBox or Label get the new wrap mode.
                If aReportExport.Sections(sectionIndex).Controls(controlIndex).[GetType]().Name = "TextBox" Then
                    CType(aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(sectionIndex).Controls(controlIndex).[GetType]().Name = "Label" Then
                    CType(aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        'Add function to remove page header on certain conditions
        AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader

        ' Run renders the pages now, raising PageStart once for each page.
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' PageStart handler for the export copy. Section5 and the ReportInfo1 control in Section2 are
    ''' hidden on every page, and Section2 is hidden from page two on; e.g. page 1 makes the count 1
    ''' and keeps Section2, while page 2 makes it 2 and hides it.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then TryCast(sender, arOpenQU).Sections("Section2").Visible = False
        TryCast(sender, arOpenQU).Sections("Section5").Visible = False
        TryCast(sender, arOpenQU).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub


End Class
End Namespace
