' Setup dialog for a customer aged call sheet report. It collects an as-at date, three ageing
' periods, a filter type (customers, categories, sales persons or departments) and a list
' selection. Load reads one company option, labels the controls with the configured customer term
' and sets date limits, then runs GoodToGo and RefreshForm. RefreshForm fills lvwNames for the
' active filter and loads the stored periods. Each period is held both as a day count in an
' up-down and as a date that many days before the as-at date, and the handlers keep the two in
' step. All queries share mSystemVariables.cn, which is opened and closed around each block.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustAgedCSSetup
    ''' <summary>
    ''' Gap in days used when a later period is pushed above an earlier one. For example, raising
    ''' period 1 to 75 while period 2 is 60 sets period 2 to 105, unless the up-down maximum is
    ''' lower.
    ''' </summary>
    Private intPeriodDiff As Integer = 30
    ''' <summary>
    ''' Read from tblCoOpts in Load. It stays False when the table has no row.
    ''' </summary>
    Private blnAllowReceiptOnSalesOrder As Boolean = False
    ''' <summary>
    ''' Lets Panel1_MouseMove show the explanatory tooltip once per entry over a child control
    ''' instead of on every mouse move.
    ''' </summary>
    Private blnIsToolTipShown As Boolean = False
    ''' <summary>
    ''' Never reset, so it stays True for the life of the form after the first refresh that reaches
    ''' the period query.
    ''' </summary>
    Private blnPeriodsLoaded As Boolean = False
    ''' <summary>
    ''' True for the body of Load. Setting radio buttons there fires handlers that call RefreshForm,
    ''' and RefreshForm returns at once while this flag is set, so no query runs before labels and
    ''' date limits are ready.
    ''' </summary>
    Private blnFormLoading As Boolean = False

    Private Sub frmRptCustAgedSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim blnRefreshed As Boolean

        blnFormLoading = True

        Try
            ' The connection is opened only if it is not already open. Finally closes it even when
            ' the query fails.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cm As New SqlCommand("SELECT bitARReceiptsOnSalesOrder FROM tblCoOpts", mSystemVariables.cn)
            Using rds As SqlDataReader = cm.ExecuteReader
                ' Every row is read, so with several rows the last value is the one kept.
                While rds.Read
                    blnAllowReceiptOnSalesOrder = rds.Item(0)
                End While
                rds.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
        End Try

        ' The open sales order option is available only when the company allows receipts on sales
        ' orders. Panel1_MouseMove explains the disabled state.
        If blnAllowReceiptOnSalesOrder Then
            chkOpenSalesOrder.Enabled = True
        Else
            chkOpenSalesOrder.Enabled = False
        End If

        optFilterByCategory.Text = String.Format("{0} Categories", mSystemVariables.PL_NameCustomer)
        optFilterByCustomer.Text = String.Format("{0}s", mSystemVariables.PL_NameCustomer)
        optFilterByCustomer.Checked = True
        GroupBox2.Text = "Filter " & mSystemVariables.PL_NameCustomer & "s"
        optAll.Text = "All " & mSystemVariables.PL_NameCustomer & "s"
        optSelected.Text = "Selected " & mSystemVariables.PL_NameCustomer & "s"
        Me.Text = mSystemVariables.PL_NameCustomer & " Aged Call Sheet"
        blnRefreshed = True
        ' Date limits and defaults are applied only when none of the three list-scope options is
        ' checked. If one already is, this block and the closing RefreshForm are both skipped,
        ' because blnRefreshed stays True.
        If optAll.Checked = False And optSelected.Checked = False And optSearch.Checked = False Then
            blnRefreshed = False
            dtpAsAt.MinDate = mSystemVariables.PL_MinDate
            dtpAsAt.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate

            ' Each period picker's earliest date lies as many days before the session date as its
            ' up-down maximum. A picker therefore never implies more days than the up-down can
            ' hold; for example, with a maximum of 365 the earliest date is 365 days back.
            dtpPeriod1.MinDate = DateAdd(DateInterval.Day, nudPeriod1.Maximum * -1, Palladium.Common.Settings.mSysVariables.dteSessionDate)
            dtpPeriod2.MinDate = DateAdd(DateInterval.Day, nudPeriod2.Maximum * -1, Palladium.Common.Settings.mSysVariables.dteSessionDate)
            dtpPeriod3.MinDate = DateAdd(DateInterval.Day, nudPeriod3.Maximum * -1, Palladium.Common.Settings.mSysVariables.dteSessionDate)
            ' The as-at picker and all period pickers are capped at the end of the current year.
            dtpAsAt.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpPeriod1.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpPeriod2.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpPeriod3.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            ' These assignments fire their CheckedChanged handlers. optAll_CheckedChanged calls
            ' RefreshForm, which returns immediately because blnFormLoading is still True.
            optAllocation.Checked = True
            optAll.Checked = True
            optBalanceAll.Checked = True
        End If

        'Size The Fonts *****
        Dim theDPIX As Integer
        Dim theDPIY As Integer
        ' Reads the form's screen DPI through a Graphics object, which Using disposes.
        Using G As Graphics = CreateGraphics()
            theDPIX = G.DpiX
            theDPIY = G.DpiY
        End Using
        ' Fonts are resized only for DPI strictly between 100 and 125. For example, 120 DPI
        ' triggers it, while 96 and 144 do not.
        If 100 < theDPIX And 125 > theDPIX Then
            Dim FontSizeCollection As New List(Of String)
            Dim frf As New FontResize
            FontResize.ChangeFontSize(Me, FontSizeCollection)
        End If
        '*********************
        blnFormLoading = False
        ' The flag is cleared first, so the RefreshForm below actually runs. GoodToGo runs before
        ' it so the OK button matches the optAll state even if the query fails.
        GoodToGo()
        If blnRefreshed = False Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwNames for whichever filter option is checked, then reads the stored ageing
    ''' periods. Finally ends the list update, re-evaluates the OK button and closes the connection,
    ''' so every exit path leaves the list redrawn and the connection closed.
    ''' </summary>
    Private Sub RefreshForm()
        If blnFormLoading Then Exit Sub
        Dim Period1 As Integer
        Dim Period2 As Integer
        Dim Period3 As Integer
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Each branch calls BeginUpdate and clears the list before its search check. An early
            ' Exit Sub therefore leaves an empty list, and the Finally block still calls
            ' EndUpdate.
            If optFilterByCustomer.Checked = True Then
                Dim cmName As New SqlCommand
                cmName.Connection = mSystemVariables.cn
                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150
                If optSearch.Checked = True Then
                    ' Search needs at least three characters. For example, "ab" just empties the
                    ' list and skips the period read, while "abc" queries with %abc%.
                    If Len(txtSearch.Text) > 2 Then
                        cmName.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                        ' The wildcards match the text anywhere in the name or description. The
                        ' parameter keeps user text out of the SQL string.
                        cmName.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmName.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                End If

                ' Unless the main form is in blnBPToolsMode, results are limited to categories the
                ' current user may see. A category with no tblCustomerCatSec rows is open to all
                ' users; one with rows is visible only through a row naming the current user. IIf
                ' chooses AND or WHERE depending on whether the search clause already added a
                ' WHERE.
                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    cmName.CommandText &= IIf(cmName.CommandText.Contains(" WHERE "), " AND", " WHERE") _
                                & " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" _
                                & " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" _
                                & " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" _
                                & " AND tblCustomerCatSec.strUserName = @SQUserName))"
                    cmName.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' ORDER BY is appended last because the security clause may come before it.
                cmName.CommandText &= " ORDER BY strCustName"

                Using rdsName As SqlDataReader = cmName.ExecuteReader
                    While rdsName.Read
                        ' The first column becomes the item text and the second becomes a subitem.
                        lvwNames.Items.Add(CStr(rdsName.Item(0))).SubItems.Add(CStr(rdsName.Item(1)))
                    End While
                    rdsName.Close()
                End Using
            ElseIf optFilterByCategory.Checked = True Then
                Dim cmName As New SqlCommand
                cmName.Connection = mSystemVariables.cn
                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150
                If optSearch.Checked = True Then
                    If Len(txtSearch.Text) > 2 Then
                        ' In search mode only active categories are returned; the plain listing
                        ' below has no bitInactive test.
                        cmName.CommandText = "SELECT strCustCategory, strDesc FROM tblCustomerCat WHERE (strCustCategory LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) AND bitInactive = 0"
                        cmName.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmName.CommandText = "SELECT strCustCategory, strDesc FROM tblCustomerCat"
                End If

                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    ' Same security clause as the customer branch. Here the outer strCustCategory
                    ' is the category table's own key.
                    cmName.CommandText &= IIf(cmName.CommandText.Contains(" WHERE "), " AND", " WHERE") _
                                & " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" _
                                & " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" _
                                & " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" _
                                & " AND tblCustomerCatSec.strUserName = @SQUserName))"
                    cmName.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                cmName.CommandText &= " ORDER BY strCustCategory"

                Using rdsName As SqlDataReader = cmName.ExecuteReader
                    While rdsName.Read
                        lvwNames.Items.Add(CStr(rdsName.Item(0))).SubItems.Add(CStr(rdsName.Item(1)))
                    End While
                    rdsName.Close()
                End Using
            ElseIf optFilterBySalesPersons.Checked = True Then
                Dim cmName As New SqlCommand
                cmName.Connection = mSystemVariables.cn
                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                ' The first column is wider because sales persons have no description column.
                lvwNames.Columns(0).Width = 400
                If optSearch.Checked = True Then
                    If Len(txtSearch.Text) > 2 Then
                        ' ORDER BY is already in the text because no security clause is appended
                        ' for sales persons. Workshop technicians are excluded in both modes.
                        cmName.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE strSalesName LIKE @SQSearchBy AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName"
                        cmName.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmName.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 ORDER BY strSalesName"
                End If
                ' The placeholder row is added before the query runs, so it sits at the top in
                ' both plain and search mode.
                lvwNames.Items.Add("<<No Sales Person>>")

                Using rdsName As SqlDataReader = cmName.ExecuteReader
                    While rdsName.Read
                        lvwNames.Items.Add(CStr(rdsName.Item(0)))
                    End While
                    rdsName.Close()
                End Using
            ElseIf optFilterByDept.Checked = True Then
                Dim cmName As New SqlCommand
                cmName.Connection = mSystemVariables.cn
                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150
                If optSearch.Checked = True Then
                    If Len(txtSearch.Text) > 2 Then
                        ' LIKE against intDept matches the department number as text. For example,
                        ' searching "10" would match 10, 110 and 210.
                        cmName.CommandText = "SELECT intDept, strDesc FROM tblDepartments WHERE (intDept LIKE @SQSearchBy) OR (strDesc LIKE @SQSearchBy) ORDER BY intDept"
                        cmName.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmName.CommandText = "SELECT intDept, strDesc FROM tblDepartments ORDER BY intDept"
                    ' The number-0 "no department" row is added only when the list is not being
                    ' searched.
                    lvwNames.Items.Add(0).SubItems.Add("<<No Department>>")
                End If

                Using rdsName As SqlDataReader = cmName.ExecuteReader
                    While rdsName.Read
                        lvwNames.Items.Add(CStr(rdsName.Item(0))).SubItems.Add(CStr(rdsName.Item(1)))
                    End While
                    rdsName.Close()
                End Using
            End If
            ' These defaults apply when tblCoOpts has no row; with several rows the last one wins.
            ' The stored periods are applied on the first refresh only, so periods the user changed
            ' are kept.
            Period1 = "30"
            Period2 = "60"
            Period3 = "90"
            ' The stored periods are queried on every refresh that gets this far, even after they
            ' have been applied.
            Dim cmPeriods As New SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3 FROM tblCoOpts", mSystemVariables.cn)
            Using rdsPeriods As SqlDataReader = cmPeriods.ExecuteReader
                While rdsPeriods.Read
                    Period1 = rdsPeriods.Item(0)
                    Period2 = rdsPeriods.Item(1)
                    Period3 = rdsPeriods.Item(2)
                End While
                rdsPeriods.Close()
            End Using
            If Not blnPeriodsLoaded Then
                ' Each assignment fires its up-down handler, which moves the matching date picker
                ' and may push later periods up to keep them in order.
                nudPeriod1.Value = Period1
                nudPeriod2.Value = Period2
                nudPeriod3.Value = Period3
                blnPeriodsLoaded = True
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs on success, on error and on the early Exit Sub paths alike.
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                ' Errors from Close are swallowed so they do not follow the error dialog already
                ' shown.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count <> 0 Then
            ' Toggle: if every item is already selected, all are cleared; otherwise all are
            ' selected. Focus keeps the selection highlight visible.
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                For Each lvi As ListViewItem In lvwNames.Items
                    lvi.Selected = False
                Next
            Else
                For Each lvi As ListViewItem In lvwNames.Items
                    lvi.Selected = True
                Next
                lvwNames.Focus()
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled in "All" mode, or in the other modes when at least one list item is selected.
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

    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is editable only in search mode. Leaving search mode needs no refresh
        ' here, because the newly checked option's own handler refreshes.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' In "All" mode the list and the select-all button are disabled, but the list is still
        ' refreshed.
        If optAll.Checked = True Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then RefreshForm()
    End Sub

#Region " Set Dates "

    ''' <summary>
    ''' Calendar ageing disables the days-overdue group; clearing it re-enables the group.
    ''' </summary>
    Private Sub chkUseCalAge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCalAge.CheckedChanged
        If chkUseCalAge.Checked = False Then
            gbxDaysOverdue.Enabled = True
        Else
            gbxDaysOverdue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Re-anchors all three period pickers to the new as-at date. The minima are set before the
    ''' values. Each date is the as-at date minus that period's days; for example, as-at 31 March
    ''' with 30 days gives 1 March.
    ''' </summary>
    Private Sub dtpAsAt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAsAt.ValueChanged
        'Location 3
        dtpPeriod1.MinDate = DateAdd(DateInterval.Day, nudPeriod1.Maximum * -1, dtpAsAt.Value)
        dtpPeriod2.MinDate = DateAdd(DateInterval.Day, nudPeriod2.Maximum * -1, dtpAsAt.Value)
        dtpPeriod3.MinDate = DateAdd(DateInterval.Day, nudPeriod3.Maximum * -1, dtpAsAt.Value)
        'Location 4
        dtpPeriod1.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod1.Value) * -1), dtpAsAt.Value)
        dtpPeriod2.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod2.Value) * -1), dtpAsAt.Value)
        dtpPeriod3.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod3.Value) * -1), dtpAsAt.Value)
    End Sub

    Private Sub dtpPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod1.ValueChanged
        Dim intValue As Integer = 0
        Try
            ' Day count from the picker to the as-at date. For example, 15 March against 31 March
            ' gives 16. A picker after the as-at date gives a negative count, which is clamped to
            ' 0.
            intValue = DateDiff(DateInterval.Day, dtpPeriod1.Value, dtpAsAt.Value)
            'Location 1
            If intValue < 0 Then
                nudPeriod1.Value = 0
            Else
                nudPeriod1.Value = intValue
            End If
        Catch
            'Location 2
            dtpPeriod1.Value = DateAdd(DateInterval.Day, nudPeriod1.Maximum * -1, dtpAsAt.Value)
        End Try
    End Sub

    Private Sub dtpPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod2.ValueChanged
        Dim intValue As Integer = 0
        Try
            ' Same conversion as for period 1, applied to the second period.
            intValue = DateDiff(DateInterval.Day, dtpPeriod2.Value, dtpAsAt.Value)
            'Location 1
            If intValue < 0 Then
                nudPeriod2.Value = 0
            Else
                nudPeriod2.Value = intValue
            End If
        Catch
            'Location 2
            dtpPeriod2.Value = DateAdd(DateInterval.Day, nudPeriod2.Maximum * -1, dtpAsAt.Value)
        End Try
    End Sub

    Private Sub dtpPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod3.ValueChanged
        Dim intValue As Integer = 0
        Try
            ' Same conversion as for period 1, applied to the third period.
            intValue = DateDiff(DateInterval.Day, dtpPeriod3.Value, dtpAsAt.Value)
            'Location 1
            If intValue < 0 Then
                nudPeriod3.Value = 0
            Else
                nudPeriod3.Value = intValue
            End If
        Catch
            'Location 2
            dtpPeriod3.Value = DateAdd(DateInterval.Day, nudPeriod3.Maximum * -1, dtpAsAt.Value)
        End Try
    End Sub

    Private Sub nudPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod1.ValueChanged
        ' Keeps period 1 at or below period 2. For example, period 1 at 75 with period 2 at 60
        ' pushes period 2 to 105. That assignment fires period 2's handler, which can in turn push
        ' period 3.
        If CInt(nudPeriod1.Value) > CInt(nudPeriod2.Value) Then
            nudPeriod2.Value = Math.Min(CInt(nudPeriod1.Value) + intPeriodDiff, CInt(nudPeriod2.Maximum))
        End If
        ' Setting the picker fires dtpPeriod1_ValueChanged, which recomputes the same day count.
        ' The round trip stops once the values agree.
        dtpPeriod1.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod1.Value) * -1), dtpAsAt.Value)
    End Sub

    Private Sub nudPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod2.ValueChanged
        ' Both neighbours are checked. If period 2 falls below period 1 it is pushed back above
        ' it; for example, period 1 at 30 and period 2 set to 20 gives 60. Otherwise period 3 is
        ' pushed up if period 2 now exceeds it.
        If CInt(nudPeriod1.Value) > CInt(nudPeriod2.Value) Then
            nudPeriod2.Value = Math.Min(CInt(nudPeriod1.Value) + intPeriodDiff, CInt(nudPeriod2.Maximum))
        ElseIf CInt(nudPeriod2.Value) > CInt(nudPeriod3.Value) Then
            nudPeriod3.Value = Math.Min(CInt(nudPeriod2.Value) + intPeriodDiff, CInt(nudPeriod3.Maximum))
        End If
        dtpPeriod2.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod2.Value) * -1), dtpAsAt.Value)
    End Sub

    ''' <summary>
    ''' Lowering period 3 below period 2 snaps it to period 2 plus 30, capped at the up-down maximum.
    ''' </summary>
    Private Sub nudPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod3.ValueChanged
        If CInt(nudPeriod2.Value) > CInt(nudPeriod3.Value) Then
            nudPeriod3.Value = Math.Min(CInt(nudPeriod2.Value) + intPeriodDiff, CInt(nudPeriod3.Maximum))
        End If
        dtpPeriod3.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod3.Value) * -1), dtpAsAt.Value)
    End Sub

#End Region

    ''' <summary>
    ''' One handler serves all four filter options. Both the option being cleared and the one being
    ''' set raise CheckedChanged, so this runs twice per switch, and the Checked tests pick
    ''' whichever option is now set.
    ''' </summary>
    Private Sub optFilterByCustomer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFilterByCustomer.CheckedChanged, optFilterByCategory.CheckedChanged, optFilterBySalesPersons.CheckedChanged, optFilterByDept.CheckedChanged
        If optFilterByCustomer.Checked = True Then
            GroupBox2.Text = String.Format("Filter {0}s", mSystemVariables.PL_NameCustomer)
            optAll.Text = String.Format("All {0}s", mSystemVariables.PL_NameCustomer)
            optSelected.Text = String.Format("Selected {0}s", mSystemVariables.PL_NameCustomer)
        ElseIf optFilterByCategory.Checked = True Then
            GroupBox2.Text = "Filter Categories"
            optAll.Text = "All Categories"
            optSelected.Text = "Selected Categories"
        ElseIf optFilterBySalesPersons.Checked = True Then
            GroupBox2.Text = "Filter Sales Persons"
            optAll.Text = "All Sales Persons"
            optSelected.Text = "Selected Sales Persons"
        ElseIf optFilterByDept.Checked = True Then
            GroupBox2.Text = "Filter Departments"
            optAll.Text = "All Departments"
            optSelected.Text = "Selected Departments"
        End If
        ' When the box held text, clearing it raises TextChanged, which refreshes the list before
        ' the explicit call below.
        txtSearch.Text = ""
        RefreshForm()
    End Sub

    Private Sub Panel1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        Dim oControl As Control
        ' The panel's MouseMove finds the child under the pointer so the tooltip can appear over
        ' the disabled checkbox. The message shows over whichever child is under the pointer, and
        ' leaving all children hides it and resets the flag.
        oControl = Panel1.GetChildAtPoint(e.Location)
        If Not oControl Is Nothing Then
            If chkOpenSalesOrder.Enabled = False AndAlso blnIsToolTipShown = False Then
                If Not blnIsToolTipShown Then
                    ttFrmRptCustAgedCallSheetSetup.Show("This feature is only available when you have Allowed Receipt processing to Sales Orders.", oControl, oControl.Width / 2, oControl.Height / 2)
                    blnIsToolTipShown = True
                Else
                    ttFrmRptCustAgedCallSheetSetup.Hide(chkOpenSalesOrder)
                    blnIsToolTipShown = False
                End If
            End If
        Else
            ttFrmRptCustAgedCallSheetSetup.Hide(chkOpenSalesOrder)
            blnIsToolTipShown = False
        End If
    End Sub

    Private Sub optBalanceLesser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBalanceLesser.CheckedChanged
        ' Clearing this option resets its amount to 0 and disables the amount box.
        If optBalanceLesser.Checked Then
            nudBalanceLesser.Enabled = True
        Else
            nudBalanceLesser.Value = 0
            nudBalanceLesser.Enabled = False
        End If
    End Sub

    Private Sub optBalanceGreater_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBalanceGreater.CheckedChanged
        ' Clearing this option resets its amount to 0 and disables the amount box.
        If optBalanceGreater.Checked Then
            nudBalanceGreater.Enabled = True
        Else
            nudBalanceGreater.Value = 0
            nudBalanceGreater.Enabled = False
        End If
    End Sub

    Private Sub Grid_Doubleclick(sender As Object, e As EventArgs) Handles lvwNames.DoubleClick
        ' A double-click acts as OK only when GoodToGo has enabled the button.
        If OK_Button.Enabled = True Then Call OK_Button_Click(sender, e)
    End Sub
End Class
End Namespace
