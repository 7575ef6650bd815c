' Collects the settings for a requisition report: a date range, the requisition kind (optOpenReq
' or optIssueReq), a filter dimension and either all names or a chosen subset in lvwNames.
' Option-button, search-text and date events all lead into RefreshFormOpenRequisitions, which
' refills lvwNames from SQL for the checked dimension. For profit centers on issue requisitions it
' hands off to RefreshForm, which browses a backslash-separated path in txtLevel that btnOpen
' extends and btnLevelBack shortens. Both refresh routines end in GoodToGo, which decides whether
' OK is enabled; isRedo must be set before Load runs.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvOpenReqSetup
    ''' <summary>
    ''' Created on the first RefreshForm call from the current connection string, then reused for
    ''' every later call.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' When True, Load skips the default dates, the default options and the approver-visibility
    ''' query, so a reshown dialog keeps its earlier choices.
    ''' </summary>
    Public isRedo As Boolean = False
    Private Sub frmRptInvOpenReqSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If isRedo = False Then
            dtpStart.Value = mSysVariables.dteSessionDate
            ' Both pickers are capped at the current year end, so neither date can go past it.
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            ' If these options were not already checked, checking them raises their CheckedChanged
            ' handlers, which relabel the filter group and fill lvwNames during Load.
            optFilterByLocation.Checked = True
            optAll.Checked = True

            Try
                If Not cn.State = ConnectionState.Open Then cn.Open()
                Dim cmdReadCoOpts As New SqlClient.SqlCommand("SELECT blnIRApprovalsEnable FROM tblCoOpts", cn)
                ' ExecuteScalar returns the first column of the first row, which is converted to
                ' Boolean, so the approver filter is offered only when that setting is on; an
                ' empty table yields Nothing, which converts to False.
                optFilterByApprover.Visible = cmdReadCoOpts.ExecuteScalar()
            Catch emsg As Exception
                ErrorDialog.Show(emsg, Me, False)
            Finally
                Try
                    ' Any error while closing is swallowed so that it cannot replace an error
                    ' already shown.
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
        ' Only the horizontal DPI decides the font change below.
        Dim iDPI As Integer
        Using g As Graphics = CreateGraphics
            iDPI = g.DpiX  'just gets the horizontal DPI
            Dim iDPIvert As Int32 = g.DpiY 'the vertical DPI
        End Using

        ' Fonts are resized only for a horizontal DPI strictly between 100 and 125, e.g. 120; 96
        ' and 144 both leave the fonts unchanged.
        If iDPI > 100 And iDPI < 125 Then
            Dim newfontList As List(Of String) = New List(Of String)()
            Dim fr = New FontResize
            FontResize.ChangeFontSize(Me, newfontList)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' This check runs even when optAll is checked, where GoodToGo ignores the dates; equal
        ' dates pass.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' With optAll checked, OK is always enabled; otherwise it needs finish on or after start and
    ''' at least one selected name. E.g. optSelected with valid dates and nothing selected leaves OK
    ''' disabled.
    ''' </summary>
    Private Sub GoodToGo()
        If optAll.Checked = False Then
            If dtpFinish.Value < dtpStart.Value Then
                OK_Button.Enabled = False
                Exit Sub
            End If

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
    ''' Rebuilds lvwNames for the first checked filter option, using a search pattern when optSearch
    ''' is checked, and reopens cn for the duration.
    ''' </summary>
    Private Sub RefreshFormOpenRequisitions()
        Try
            Dim cmdRead As SqlClient.SqlCommand
            If Not cn.State = ConnectionState.Open Then cn.Open()
            ' These profit-center controls are reset on every refresh; only the profit-center
            ' branch shows them again and disables the budget boxes.
            btnOpen.Visible = False
            pnlProfitCenter.Visible = False
            chkBudgetQty.Enabled = True
            chkOverBudgetItems.Enabled = True
            If optFilterByLocation.Checked = True Then

                cmdRead = New SqlClient.SqlCommand
                cmdRead.Connection = cn

                ' Each branch suspends redrawing here; the Finally block resumes it even when a
                ' branch leaves through Exit Sub.
                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150

                If optSearch.Checked = True Then
                    ' Searches need at least three characters; with "ab", Exit Sub leaves the list
                    ' empty and the Finally block still runs GoodToGo and closes cn.
                    If Len(txtSearch.Text) > 2 Then
                        ' Only the first two columns are read below; the count and user-name
                        ' columns come from the security table joined for the current user.
                        cmdRead.CommandText = "SELECT tblInvLoc.strLocName,tblInvLoc.strDesc, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 AND (tblInvLoc.strLocName LIKE @SQSearchBy) "
                        ' The search text is wrapped in % so it matches anywhere in the name, and
                        ' it is passed as a parameter rather than built into the SQL string.
                        cmdRead.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmdRead.CommandText = "SELECT tblInvLoc.strLocName,tblInvLoc.strDesc, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 "
                End If
                ' Added after the If because both location queries reference @SQUserName.
                cmdRead.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                ' ORDER BY is appended after the WHERE clause, so the search and full variants
                ' sort alike.
                cmdRead.CommandText &= "  ORDER BY tblInvLoc.strLocName"

                Using dr As SqlClient.SqlDataReader = cmdRead.ExecuteReader
                    Do While dr.Read()
                        ' Column 0 becomes the item text and column 1 its subitem; a NULL in
                        ' either makes CStr throw, which ends the load through the Catch block
                        ' with a partial list.
                        lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                    Loop
                    dr.Close()
                End Using
            ElseIf optFilterByDept.Checked = True Then
                cmdRead = New SqlClient.SqlCommand
                cmdRead.Connection = cn

                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150

                If optSearch.Checked = True Then
                    If Len(txtSearch.Text) > 2 Then
                        ' Matching intDept with LIKE lets the search hit a department number as
                        ' well as its description.
                        cmdRead.CommandText = "Select intDept, strDesc FROM tblDepartments WHERE bitInactive = 0 AND ((strDesc LIKE @SQSearchBy) OR (intDept LIKE @SQSearchBy)) "
                        cmdRead.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmdRead.CommandText = "Select intDept, strDesc FROM tblDepartments WHERE bitInactive = 0 "
                End If
                cmdRead.CommandText &= "  ORDER BY strDesc"

                Using dr As SqlClient.SqlDataReader = cmdRead.ExecuteReader
                    Do While dr.Read()
                        lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                    Loop
                    dr.Close()
                End Using
            ElseIf optFilterByEmp.Checked = True Then
                cmdRead = New SqlClient.SqlCommand
                cmdRead.Connection = cn

                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150

                If optSearch.Checked = True Then
                    If Len(txtSearch.Text) > 2 Then
                        cmdRead.CommandText = "SELECT strEmpNumber,strEmpName FROM tblEmployees WHERE bitInactive = 0 AND ((strEmpNumber LIKE @SQSearchBy) OR (strEmpName LIKE @SQSearchBy)) "
                        cmdRead.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmdRead.CommandText = "SELECT strEmpNumber,strEmpName FROM tblEmployees WHERE bitInactive = 0 "
                End If
                cmdRead.CommandText &= "  ORDER BY strEmpName"
                ' The placeholder is added before the query rows, so it heads the list and has no
                ' subitem; a search under three characters exits before it is added.
                lvwNames.Items.Add("<< No Employee >>")
                Using dr As SqlClient.SqlDataReader = cmdRead.ExecuteReader
                    Do While dr.Read()
                        lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                    Loop
                    dr.Close()
                End Using
            ElseIf optFilterByApprover.Checked = True Then
                cmdRead = New SqlClient.SqlCommand
                cmdRead.Connection = cn

                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150

                If optSearch.Checked Then
                    If Len(txtSearch.Text) > 2 Then
                        cmdRead.CommandText = "Select strUSername from tblApprovalsDocLimit where intApproverType = 1 AND (strUSername LIKE @SQSearchBy)"
                        cmdRead.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    cmdRead.CommandText = "Select strUSername from tblApprovalsDocLimit where intApproverType = 1"
                End If
                cmdRead.CommandText &= "  ORDER BY strUSername"

                Using dr As SqlClient.SqlDataReader = cmdRead.ExecuteReader
                    Do While dr.Read()
                        ' Approvers have a single column, so the user name fills both the item
                        ' text and the subitem.
                        lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(0)))
                    Loop
                    dr.Close()
                End Using
            ElseIf optFilterByItems.Checked = True Then
                cmdRead = New SqlClient.SqlCommand
                cmdRead.Connection = cn

                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                lvwNames.Columns(0).Width = 150

                If optSearch.Checked = True Then
                    If Len(txtSearch.Text) > 2 Then
                        ' optOpenReq chooses the tblInvIntReqDocDT detail table and optIssueReq
                        ' tblInvIssReqDocDT; only items on at least one detail row appear, and
                        ' DISTINCT removes join duplicates.
                        If optOpenReq.Checked = True Then
                            cmdRead.CommandText = "SELECT distinct tblInv.strPartNumber,tblInv.strDesc FROM tblInv inner join tblInvIntReqDocDT on tblInv.strPartNumber = tblInvIntReqDocDT.strPartNumber WHERE tblInv.bitInactive = 0 AND ((tblInv.strPartNumber LIKE @SQSearchBy) OR (strDesc LIKE @SQSearchBy)) AND tblInv.bitOtherCmp = 0  "
                        Else
                            cmdRead.CommandText = "SELECT distinct tblInv.strPartNumber,tblInv.strDesc FROM tblInv inner join tblInvIssReqDocDT on tblInv.strPartNumber = tblInvIssReqDocDT.strPartNumber WHERE tblInv.bitInactive = 0 AND ((tblInv.strPartNumber LIKE @SQSearchBy) OR (strDesc LIKE @SQSearchBy)) AND tblInv.bitOtherCmp = 0  "
                        End If

                        cmdRead.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    If optOpenReq.Checked = True Then
                        cmdRead.CommandText = "SELECT distinct tblInv.strPartNumber,tblInv.strDesc FROM tblInv inner join tblInvIntReqDocDT on tblInv.strPartNumber = tblInvIntReqDocDT.strPartNumber WHERE tblInv.bitInactive = 0 AND tblInv.bitOtherCmp = 0 "
                    Else
                        cmdRead.CommandText = "SELECT distinct tblInv.strPartNumber,tblInv.strDesc FROM tblInv inner join tblInvIssReqDocDT on tblInv.strPartNumber = tblInvIssReqDocDT.strPartNumber WHERE tblInv.bitInactive = 0 AND tblInv.bitOtherCmp = 0 "
                    End If

                End If
                cmdRead.CommandText &= "  ORDER BY tblInv.strPartNumber"

                Using dr As SqlClient.SqlDataReader = cmdRead.ExecuteReader
                    Do While dr.Read()
                        lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                    Loop
                    dr.Close()
                End Using
            ElseIf optFilterByProfitCenter.Checked = True And optIssueReq.Checked = True Then
                ' The budget boxes are cleared and disabled while profit centers are browsed.
                chkBudgetQty.Checked = False
                chkOverBudgetItems.Checked = False
                chkBudgetQty.Enabled = False
                chkOverBudgetItems.Enabled = False
                btnOpen.Visible = True
                pnlProfitCenter.Visible = True
                ' RefreshForm reads through dal, not cn, and does its own BeginUpdate, EndUpdate
                ' and GoodToGo.
                RefreshForm()
            End If
        Catch emsg As Exception
            ErrorDialog.Show(emsg, Me, False)
        Finally
            ' Runs on every exit, including each Exit Sub, so the list redraws and the OK state
            ' matches the new list.
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Lists the profit-center names under the path in txtLevel, which holds up to four
    ''' backslash-separated levels, using dal rather than cn.
    ''' </summary>
    Private Sub RefreshForm()
        Try

            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim strSelectedName() As String
            Dim dataName As DataTable
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            lvwNames.Columns(0).Width = 150
            ' Split of "A\B" gives two parts, so Level1 = "A" and Level2 = "B"; an empty txtLevel
            ' gives one empty part, so Level1 stays empty.
            strSelectedName = Split(Trim(txtLevel.Text), "\", -1, vbBinaryCompare)
            Dim Level1 = String.Empty : Dim Level2 = String.Empty : Dim Level3 = String.Empty : Dim Level4 = String.Empty
            If strSelectedName.Length > 0 Then
                ' Five or more parts match no Case, leaving all four levels empty; btnOpen stops
                ' extending the path at four.
                Select Case strSelectedName.Length
                    Case 1
                        Level1 = strSelectedName(0)
                        Exit Select
                    Case 2
                        Level1 = strSelectedName(0)
                        Level2 = strSelectedName(1)
                        Exit Select
                    Case 3
                        Level1 = strSelectedName(0)
                        Level2 = strSelectedName(1)
                        Level3 = strSelectedName(2)
                        Exit Select
                    Case 4
                        Level1 = strSelectedName(0)
                        Level2 = strSelectedName(1)
                        Level3 = strSelectedName(2)
                        Level4 = strSelectedName(3)
                        Exit Select
                End Select
            End If
            If optSearch.Checked = True Then
                ' Unlike RefreshFormOpenRequisitions, no minimum length applies here; the search
                ' text is sent as typed, and an empty string is sent when optSearch is off.
                dataName = dal.RptGetCenterLogicOnLoaded(True, False, strSelectedName.Length, txtLevel.Text, Level1, Level2, Level3, Level4, txtSearch.Text)
                For i As Integer = 0 To dataName.Rows.Count - 1
                    ' Only column 0 is used, so profit-center items have no subitem.
                    lvwNames.Items.Add(CStr(dataName.Rows(i)(0)))
                Next
            Else
                dataName = dal.RptGetCenterLogicOnLoaded(True, False, strSelectedName.Length, txtLevel.Text, Level1, Level2, Level3, Level4, "")
                For i As Integer = 0 To dataName.Rows.Count - 1
                    lvwNames.Items.Add(CStr(dataName.Rows(i)(0)))
                Next
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
        End Try
    End Sub
    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        ' Moving start past finish drags finish along: start 10th with finish 5th sets finish to
        ' the 10th, which raises dtpFinish_ValueChanged.
        If dtpStart.Value > dtpFinish.Value Then dtpFinish.Value = dtpStart.Value
    End Sub

    ''' <summary>
    ''' The handler reads which option is checked instead of using sender, so it behaves the same
    ''' whichever of the six buttons raised the event.
    ''' </summary>
    Private Sub optFilters_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFilterByApprover.CheckedChanged, optFilterByLocation.CheckedChanged, optFilterByEmp.CheckedChanged, optFilterByDept.CheckedChanged, optFilterByItems.CheckedChanged, optFilterByProfitCenter.CheckedChanged
        If optFilterByLocation.Checked = True Then
            grpFilter.Text = "Filter Locations"
            optAll.Text = "All Locations"
            optSelected.Text = "Selected Locations"
        ElseIf optFilterByEmp.Checked = True Then
            grpFilter.Text = "Filter Employees"
            optAll.Text = "All Employees"
            optSelected.Text = "Selected Employees"
        ElseIf optFilterByDept.Checked = True Then
            grpFilter.Text = "Filter Departments"
            optAll.Text = "All Departments"
            optSelected.Text = "Selected Departments"
        ElseIf optFilterByApprover.Checked = True Then
            grpFilter.Text = "Filter Approvers "
            optAll.Text = "All Approvers"
            optSelected.Text = "Selected Approvers"
        ElseIf optFilterByItems.Checked = True Then
            grpFilter.Text = "Filter Items "
            optAll.Text = "All Items"
            optSelected.Text = "Selected Items"
        ElseIf optFilterByProfitCenter.Checked = True Then
            grpFilter.Text = "Filter Center "
            optAll.Text = "All Center"
            optSelected.Text = "Selected Center"
        End If
        ' Clearing non-empty text also raises txtSearch_TextChanged, which refreshes once before
        ' the explicit call below.
        txtSearch.Text = ""
        RefreshFormOpenRequisitions()
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        ' Only the newly checked state refreshes; the unchecked side does nothing here.
        If optSelected.Checked = True Then RefreshFormOpenRequisitions()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' With all names reported, the list and select-all are disabled but still refreshed, so
        ' they are current if the user switches back to a subset.
        If optAll.Checked = True Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshFormOpenRequisitions()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' Leaving search mode only disables the box; the list is not requeried from here.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshFormOpenRequisitions()
        End If
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then
            Exit Sub
        End If
        ' Toggles the selection: with 5 of 5 selected all are cleared, with 3 of 5 all 5 become
        ' selected.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each Name As ListViewItem In lvwNames.Items
                Name.Selected = False
            Next
        Else
            For Each Name As ListViewItem In lvwNames.Items
                Name.Selected = True
            Next
            lvwNames.Focus()
        End If
        ' Selection changes also raise SelectedIndexChanged; this final call makes OK match the
        ' finished state.
        GoodToGo()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every keystroke requeries, and in search mode fewer than three characters empty the
        ' list.
        RefreshFormOpenRequisitions()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub dtpFinish_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged
        ' Dates out of order disable OK. Otherwise GoodToGo also checks the selection.
        If dtpFinish.Value < dtpStart.Value Then
            OK_Button.Enabled = False
        Else
            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Handles both requisition options, so it runs for the button being unchecked as well as the
    ''' checked one; it reads optIssueReq, not sender.
    ''' </summary>
    Private Sub optIssueReq_CheckedChanged(sender As Object, e As EventArgs) Handles optIssueReq.CheckedChanged, optOpenReq.CheckedChanged
        If optIssueReq.Checked = True Then
            ' The issue layout shows the budget boxes and the profit-center option and moves the
            ' lower groups down to make room.
            chkBudgetQty.Visible = True
            chkOverBudgetItems.Visible = True
            chkBudgetQty.Enabled = True
            chkOverBudgetItems.Enabled = True
            GroupBox2.Height = 93
            Me.Height = 557
            grpFilter.Top = 167
            grpFilterBy.Top = 167
            optFilterByProfitCenter.Visible = True
            pnlMainGrid.Top = 262
        Else
            chkBudgetQty.Visible = False
            chkOverBudgetItems.Visible = False
            GroupBox2.Height = 70
            Me.Height = 535
            grpFilter.Top = 145
            grpFilterBy.Top = 145
            ' Unchecking profit centers here means the profit-center branch never runs for open
            ' requisitions; the change also raises optFilters_CheckedChanged.
            optFilterByProfitCenter.Checked = False
            optFilterByProfitCenter.Visible = False
            pnlProfitCenter.Visible = False
            pnlMainGrid.Top = 240
        End If
        ' The item query depends on the requisition kind, so only the item filter needs a requery.
        If optFilterByItems.Checked = True Then RefreshFormOpenRequisitions()
    End Sub

    ''' <summary>
    ''' Drills into the first selected name: with txtLevel "A" and "B" selected, the path becomes
    ''' "A\B"; with an empty path it becomes "B".
    ''' </summary>
    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        If lvwNames.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        If Len(txtLevel.Text) = 0 Then
            txtLevel.Text = lvwNames.SelectedItems(0).Text
        Else
            txtLevel.Text &= "\" & lvwNames.SelectedItems(0).Text
        End If
        Dim strCheck As String() = Split(txtLevel.Text, "\", -1, vbBinaryCompare)
        ' At four parts Open is disabled, matching the four levels RefreshForm fills.
        If strCheck.Length = 4 Then btnOpen.Enabled = False
        RefreshForm()
    End Sub

    Private Sub btnLevelBack_Click(sender As Object, e As EventArgs) Handles btnLevelBack.Click
        ' Going back always leaves fewer than four levels, so Open becomes usable again.
        If btnOpen.Enabled = False Then btnOpen.Enabled = True
        Dim strSelectedName() As String
        ' Drops the last level: "A\B\C" becomes "A\B", and a one-part or empty path is cleared,
        ' listing the top level.
        strSelectedName = Split(txtLevel.Text, "\", -1, vbBinaryCompare)
        If strSelectedName.Length = 0 Then
            txtLevel.Clear()
        ElseIf strSelectedName.Length = 1 Then
            txtLevel.Clear()
        ElseIf strSelectedName.Length = 2 Then
            txtLevel.Text = strSelectedName(0)
        ElseIf strSelectedName.Length = 3 Then
            txtLevel.Text = strSelectedName(0) & "\" & strSelectedName(1)
        ElseIf strSelectedName.Length = 4 Then
            txtLevel.Text = strSelectedName(0) & "\" & strSelectedName(1) & "\" & strSelectedName(2)
        End If
        RefreshForm()
    End Sub

    Private Sub lvwNames_DoubleClick(sender As Object, e As EventArgs) Handles lvwNames.DoubleClick
        ' Double-click drills down only in profit-center browsing, reusing btnOpen's handler
        ' through PerformClick.
        If optFilterByProfitCenter.Checked = True And optIssueReq.Checked = True Then
            btnOpen.PerformClick()
        End If
    End Sub
End Class
End Namespace
