' Sets up a dialog for the sales trends report, where the user picks a trend filter, whether
' inactive records appear, and either all entries or selected entries from the list. Each trend
' option's CheckedChanged handler calls RefreshForm. RefreshForm builds a SQL query over
' tblCustomers and tblInvoiceDoc that compares invoice totals for two periods, runs it on the
' shared connection cn, and fills lvwNames. GoodToGo runs after every refresh, option change and
' selection change, so OK is enabled only when the choice is complete. OK and Cancel set
' DialogResult and close the form.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.mSystemVariables

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptSalesTrendsCSet
    ''' <summary>
    ''' Builds the captions from PL_NameCustomer, sets default options on first show, and rescales
    ''' fonts for one range of screen DPI.
    ''' </summary>
    Private Sub frmRptCustAgedSetup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = PL_NameCustomer & " Sales Trends"
        GroupBox1.Text = "Filter " & PL_NameCustomer & "s"
        optNoFilter.Text = "All " & PL_NameCustomer & "s (No Filter)"
        GroupBox3.Text = PL_NameCustomer & "s Reporting On"
        optAll.Text = "All " & PL_NameCustomer & "s"
        optSelected.Text = "Selected " & PL_NameCustomer & "s"
        ' Defaults apply only when neither reporting option is set. If optNoFilter changes to
        ' checked here, its CheckedChanged handler runs RefreshForm, which is how the list gets
        ' filled when the form opens.
        If Not optAll.Checked And Not optSelected.Checked Then
            optAll.Checked = True
            optFormatC.Checked = True
            optNoFilter.Checked = True
        End If
        Dim dpiX As Integer
        Dim dpiY As Integer
        ' CreateGraphics gives a Graphics for this form so the screen DPI can be read. The Using
        ' block disposes it straight after.
        Using g As System.Drawing.Graphics = Me.CreateGraphics
            dpiX = CInt(g.DpiX)
            dpiY = CInt(g.DpiY)
        End Using
        ' Both bounds are exclusive. For example, 120 DPI triggers the resize, but 96 and 144 do
        ' not. An empty list is passed as the second argument to ChangeFontSize.
        If dpiX > 100 And dpiX < 125 Then
            Dim cSkip As List(Of String) = New List(Of String)
            Dim cChange As New FontResize
            cChange.ChangeFontSize(Me, cSkip)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwNames from a query chosen by the checked trend option and chkInactive. It adds a
    ''' category restriction unless MainForm.blnBPToolsMode is set, then sorts by name.
    ''' </summary>
    Private Sub RefreshForm()
        Dim dteEnd As DateTime
        Dim dteEnd2 As DateTime
        Try
            ' Opens cn only when it is not already open. The Finally block closes it again
            ' whatever happens, so every refresh leaves the connection closed.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' A new command is created on each call, so parameters added by an earlier refresh
            ' never carry over into this one.
            Dim cmdDisplay As New SqlCommand
            cmdDisplay.Connection = cn
            ' BeginUpdate stops repainting while the list is cleared and refilled. The matching
            ' EndUpdate is in Finally so that a failed query cannot leave the list frozen.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            ' The branches are tested in order and only the first checked option is used. The
            ' no-filter branch adds no date parameters.
            If optNoFilter.Checked Then
                If Not chkInactive.Checked Then
                    ' When chkInactive is unchecked, rows with bitInactive = 1 are left out of
                    ' every variant.
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE " & _
                                       "bitInactive = 0"
                Else
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                End If
            ElseIf optIYTD.Checked Then
                If Not chkInactive.Checked Then
                    ' Increase test: a customer is kept when its total for the first period
                    ' (TOTAL1) is less than its total for the second period (TOTAL2). Each
                    ' subquery is matched to the outer row through the MASTERTABLE alias and
                    ' counts only invoices with bitHistoryTrans = 0. ISNULL turns a period with no
                    ' invoices into 0, so a customer with sales only in the second period
                    ' qualifies, while one with no invoices in either period fails because 0 < 0
                    ' is false.
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0)"
                Else
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0))"
                End If
                ' Year-to-date windows: the first period runs from dteLYStarted to the session
                ' date moved back one year, and the second runs from dteCurrentYearBegan to the
                ' session date. The two periods therefore end exactly one year apart.
                dteEnd = DateAdd(DateInterval.Year, -1, mSysVariables.dteSessionDate)
                cmdDisplay.Parameters.AddWithValue("@SQStart1", mSysVariables.dteLYStarted)
                cmdDisplay.Parameters.AddWithValue("@SQEnd1", dteEnd)
                cmdDisplay.Parameters.AddWithValue("@SQStart2", mSysVariables.dteCurrentYearBegan)
                cmdDisplay.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)
            ElseIf optI90.Checked Then
                If Not chkInactive.Checked Then
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0)"
                Else
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0))"
                End If
                ' BETWEEN includes both ends. With the session date as day D, the periods are
                ' D-180 to D-91 and D-90 to D. For example, if D is day 200, the first period
                ' covers days 20 to 109 and the second covers days 110 to 200. The periods touch
                ' but do not overlap.
                cmdDisplay.Parameters.AddWithValue("@SQStart1", DateAdd(DateInterval.Day, -180, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQEnd1", DateAdd(DateInterval.Day, -91, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQStart2", DateAdd(DateInterval.Day, -90, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)
            ElseIf optI180.Checked Then
                If Not chkInactive.Checked Then
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0)"
                Else
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0))"
                End If
                ' The same pattern over twice the span. For example, if D is day 400, the first
                ' period covers days 40 to 219 and the second covers days 220 to 400.
                cmdDisplay.Parameters.AddWithValue("@SQStart1", DateAdd(DateInterval.Day, -360, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQEnd1", DateAdd(DateInterval.Day, -181, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQStart2", DateAdd(DateInterval.Day, -180, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)
            ElseIf optDYTD.Checked Then
                If Not chkInactive.Checked Then
                    ' Decline test: the same subqueries with the comparison reversed, so the first
                    ' period's total must exceed the second's. A customer with sales only in the
                    ' first period qualifies, because the empty second period counts as 0.
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0)"
                Else
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0))"
                End If
                ' Uses the same year-to-date windows as optIYTD, so the increase and decline
                ' results for a given session date are built from identical totals.
                dteEnd2 = DateAdd(DateInterval.Year, -1, mSysVariables.dteSessionDate)
                cmdDisplay.Parameters.AddWithValue("@SQStart1", mSysVariables.dteLYStarted)
                cmdDisplay.Parameters.AddWithValue("@SQEnd1", dteEnd2)
                cmdDisplay.Parameters.AddWithValue("@SQStart2", mSysVariables.dteCurrentYearBegan)
                cmdDisplay.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)
            ElseIf optD90.Checked Then
                If Not chkInactive.Checked Then
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0)"
                Else
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0))"
                End If
                ' Uses the same windows as optI90; only the direction of the comparison differs.
                cmdDisplay.Parameters.AddWithValue("@SQStart1", DateAdd(DateInterval.Day, -180, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQEnd1", DateAdd(DateInterval.Day, -91, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQStart2", DateAdd(DateInterval.Day, -90, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)
            ElseIf optD180.Checked Then
                If Not chkInactive.Checked Then
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0)"
                Else
                    cmdDisplay.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers AS MASTERTABLE " & _
                                        "WHERE (ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                        "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND (tblInvoiceDoc.strCustName = " & _
                                        "MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) " & _
                                        "AS TOTAL2 FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                        "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND (tblInvoiceDoc.bitHistoryTrans = 0)),0))"
                End If
                ' Uses the same windows as optI180; only the direction of the comparison differs.
                cmdDisplay.Parameters.AddWithValue("@SQStart1", DateAdd(DateInterval.Day, -360, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQEnd1", DateAdd(DateInterval.Day, -181, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQStart2", DateAdd(DateInterval.Day, -180, mSysVariables.dteSessionDate))
                cmdDisplay.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)
            End If

            ' Restricts the list to categories visible to the current user. A category passes when
            ' it has no rows in tblCustomerCatSec, or when it has rows and one of the joined rows
            ' names this user. The LEFT JOIN keeps categories with no security rows in the result.
            If Not MainForm.blnBPToolsMode Then
                ' Adds AND when the text already contains " WHERE ", and WHERE otherwise. Only the
                ' no-filter query with inactive records shown lacks a WHERE, so that is the only
                ' case that gets WHERE here.
                cmdDisplay.CommandText &= IIf(cmdDisplay.CommandText.Contains(" WHERE "), " AND", " WHERE") &
                               " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON " &
                               "tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                               "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM " &
                               "tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                cmdDisplay.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            ' Uses the alias-qualified sort column whenever MASTERTABLE appears in the text, which
            ' is true for all six trend queries, and the plain column for the two no-filter
            ' queries.
            cmdDisplay.CommandText &= IIf(cmdDisplay.CommandText.Contains("MASTERTABLE"), " ORDER BY MASTERTABLE.strCustName", " ORDER BY strCustName")
            Using readerDisplay As SqlDataReader = cmdDisplay.ExecuteReader
                Do While readerDisplay.Read
                    ' Column 0, the name, becomes the item text and column 1, the description,
                    ' becomes its first subitem. CStr is applied to both values.
                    lvwNames.Items.Add(CStr(readerDisplay(0))).SubItems.Add(CStr(readerDisplay(1)))
                Loop
                readerDisplay.Close()
            End Using
            ' Clearing the list drops any selection, so the OK state is worked out again from the
            ' new contents.
            GoodToGo()
        Catch ex As Exception
            ' Any failure while building or running the query is reported through ErrorDialog.
            ' Rows added before the failure stay in the list.
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            Try
                ' Errors while closing the connection are swallowed, so they cannot escape the
                ' Finally block or hide the error already reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sets DialogResult before closing, so the form reports OK when it is closed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets DialogResult to Cancel before closing, the counterpart of OK.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the selection. If every item is selected, all are cleared; otherwise every item is
    ''' selected. For example, with 3 of 5 items selected, one click selects all 5. An empty list
    ''' exits at once without touching the OK state.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each itmX As ListViewItem In lvwNames.Items
                itmX.Selected = False
            Next
        Else
            For Each itmX As ListViewItem In lvwNames.Items
                itmX.Selected = True
            Next
            ' After selecting everything, focus moves to the list.
            lvwNames.Focus()
        End If
        ' Each change to Selected also raises SelectedIndexChanged, which calls GoodToGo. This
        ' last call settles the OK state on the final selection.
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Re-checks OK each time the selection changes, so clearing the last selected item disables OK
    ''' at once.
    ''' </summary>
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled when optAll is checked, or when optAll is unchecked and at least one list item
    ''' is selected. Otherwise it is disabled.
    ''' </summary>
    Private Sub GoodToGo()
        If optAll.Checked = False Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' With optAll checked, the list and the select-all button are disabled because the selection
    ''' is not used. When another option in the group is chosen, optAll becomes unchecked and both
    ''' are enabled again.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' chkInclZeroSales is enabled only with no filter. Leaving no filter also clears it, so its
    ''' value is only ever set together with the no-filter choice.
    ''' </summary>
    Private Sub optNoFilter_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optNoFilter.CheckedChanged
        chkInclZeroSales.Enabled = optNoFilter.Checked
        ' Refreshes only when the option becomes checked. Switching between option buttons raises
        ' CheckedChanged on both the one turning off and the one turning on, so this runs exactly
        ' one query per switch.
        If optNoFilter.Checked Then
            RefreshForm()
        Else
            chkInclZeroSales.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the other trend options: refresh only when this option becomes checked.
    ''' </summary>
    Private Sub optIYTD_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optIYTD.CheckedChanged
        If optIYTD.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Refreshes with the 90-day increase windows when this option becomes checked.
    ''' </summary>
    Private Sub optI90_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optI90.CheckedChanged
        If optI90.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Refreshes with the 180-day increase windows when this option becomes checked.
    ''' </summary>
    Private Sub optI180_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optI180.CheckedChanged
        If optI180.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Refreshes with the year-to-date decline test when this option becomes checked.
    ''' </summary>
    Private Sub optDYTD_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optDYTD.CheckedChanged
        If optDYTD.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Refreshes with the 90-day decline windows when this option becomes checked.
    ''' </summary>
    Private Sub optD90_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optD90.CheckedChanged
        If optD90.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Refreshes with the 180-day decline windows when this option becomes checked.
    ''' </summary>
    Private Sub optD180_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optD180.CheckedChanged
        If optD180.Checked Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Refreshes on both states, because checking and unchecking each change the inactive filter in
    ''' the query.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Double-clicking the list acts as OK, but only while OK is enabled, so the rules in GoodToGo
    ''' still apply.
    ''' </summary>
    Private Sub Grid_Doubleclick(sender As System.Object, e As System.EventArgs) Handles lvwNames.DoubleClick
        If OK_Button.Enabled Then OK_Button_Click(sender, e)
    End Sub
End Class
End Namespace
