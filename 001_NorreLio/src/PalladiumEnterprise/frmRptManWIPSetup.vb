' Collects the options for a manufacturing WIP report in a modal dialog: a date range, the
' optSummary/optDetail choice, and four filters over items, jobs, customers and work centres. Each
' filter has a list view filled by its own RefreshForm routine. That routine opens the shared
' connection in mSystemVariables.cn, builds a query from the filter's radio buttons, inactive
' check box and search text, reloads the list and closes the connection again. Option, check box,
' search box and date changes all lead to those routines, and each routine and each selection
' change ends in GoodToGo, which decides whether OK is enabled. OK checks the date order, selects
' every row of any list whose All option is set, and closes with DialogResult.OK.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManWIPSetup

    ''' <summary>
    ''' Puts the configured customer wording into the customer filter's captions, applies defaults,
    ''' then rescales fonts on one display setting.
    ''' </summary>
    Private Sub frmRptManWIPSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' PL_NameCustomer is used as a singular noun with "s" appended, so a value of "Client"
        ' gives captions such as "Filter Clients" and "All Clients".
        GroupBox3.Text = "Filter " & mSystemVariables.PL_NameCustomer & "s"
        optAllCust.Text = "All " & mSystemVariables.PL_NameCustomer & "s"
        optSelectedCust.Text = "Selected " & mSystemVariables.PL_NameCustomer & "s"

        'Defaulting proccess
        If optSummary.Checked = False And optDetail.Checked = False Then
            'Set Defaults

            'Dates
            dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
            ' Defaults are applied only while neither optSummary nor optDetail is checked, so
            ' choices already on the form are not overwritten. MaxDate stops either picker from
            ' going past the end of the current year, and each Value assignment that changes a
            ' picker raises dtp_ValueChanged, which loads jobs for the session date.
            dtpStart.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds

            'Radio Buttons 
            optSummary.Checked = True 'summary
            ' Each of these assignments that changes an option raises that option's CheckedChanged
            ' handler, so the item, job, customer and work centre lists are filled from here
            ' rather than by a separate load call.
            optAssets.Checked = True 'Filter Items
            optAllJobs.Checked = True 'Filter Jobs
            optAllCust.Checked = True 'Customer
            optAllWC.Checked = True 'Filter WC
        End If

        ' DPI is read through a temporary Graphics object that the Using block disposes at once.
        Dim dpiX As Integer, dpiY As Integer
        Using oGraphics As Graphics = Me.CreateGraphics()
            dpiX = CInt(oGraphics.DpiX)
            dpiY = CInt(oGraphics.DpiY)
        End Using
        'Only apply when font scale is large or extra large
        If (dpiX > 100 And dpiX < 125) Then
            ' The range is exclusive at both ends: 120 DPI passes, while 96 and 144 do not, so
            ' ChangeFontSize runs for that one scaling step only.
            Dim lblTemp As List(Of String) = New List(Of String)
            Dim oFontResize As New FontResize
            FontResize.ChangeFontSize(Me, lblTemp)
        End If

    End Sub

    ''' <summary>
    ''' Validates the dates, makes each All filter's list fully selected, then closes with OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' If start date is after end date, show message,
        '  and do not set DialogResult to OK.
        If dtpStart.Value > dtpFinish.Value Then
            ' The dialog stays open with its DialogResult unchanged, so the user can correct the
            ' dates and press OK again.
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' When a filter is set to All, its list is disabled and may hold no selection, so
            ' every row is selected here to make SelectedItems match the All choice. Items have no
            ' All option, so lvwItems keeps the user's own selection.
            If optAllJobs.Checked = True Then
                Dim Item As ListViewItem
                For Each Item In lvwJobs.Items
                    Item.Selected = True
                Next
            End If
            If optAllCust.Checked = True Then
                Dim Item As ListViewItem
                For Each Item In lvwCust.Items
                    Item.Selected = True
                Next
            End If
            If optAllWC.Checked = True Then
                Dim Item As ListViewItem
                For Each Item In lvwWC.Items
                    Item.Selected = True
                Next
            End If

            ' Reached only when the start date is on or before the finish date; equal dates pass.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes with Cancel and leaves every selection as it was.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#Region "Date Options"

    ''' <summary>
    ''' Only the job query depends on the date range, so a change to either picker reloads jobs
    ''' alone. Because the list is rebuilt, any job selection is lost.
    ''' </summary>
    Private Sub dtp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged, dtpFinish.ValueChanged
        RefreshFormJobs()
    End Sub

#End Region

#Region "Item Filter Options"

    ''' <summary>
    ''' Toggles the whole item list. When every row is already selected it clears them all,
    ''' otherwise it selects them all: 2 of 5 selected becomes 5 of 5, and a second click gives 0 of
    ''' 5. An empty list returns at once without calling GoodToGo.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each oItem As ListViewItem In lvwItems.Items
                oItem.Selected = False
            Next
        Else
            For Each oItem As ListViewItem In lvwItems.Items
                oItem.Selected = True
            Next
            lvwItems.Focus()
        End If
        ' Called directly as well as through SelectedIndexChanged, so the OK state is current once
        ' the loop ends.
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Reloads whichever item source is active, now with or without inactive rows.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the option being cleared and for the one being set, so the Checked
    ''' guard makes a switch between item sources reload the list once rather than twice.
    ''' </summary>
    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub txtSearchItems_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchItems.TextChanged
        ' Search text shorter than three characters is ignored. Typing "a" or "ab" leaves the list
        ' as it is, "abc" runs the filtered query, and clearing the box to empty reloads the
        ' unfiltered list.
        If txtSearchItems.Text.Length > 0 And txtSearchItems.Text.Length < 3 Then
            'do nothing 
        Else
            RefreshFormItems()
        End If
    End Sub

#End Region

#Region "Job Filter Options"
    ''' <summary>
    ''' Runs on every keystroke; RefreshFormJobs decides whether the text is long enough to search.
    ''' </summary>
    Private Sub txtSearchJobs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchJobs.TextChanged
        RefreshFormJobs()
    End Sub

    ''' <summary>
    ''' Same toggle as the item list: all selected becomes none, anything less becomes all.
    ''' </summary>
    Private Sub cmdSelectAllJobs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllJobs.Click
        If lvwJobs.Items.Count = 0 Then Exit Sub
        If lvwJobs.SelectedItems.Count = lvwJobs.Items.Count Then
            For Each oItem As ListViewItem In lvwJobs.Items
                oItem.Selected = False
            Next
        Else
            For Each oItem As ListViewItem In lvwJobs.Items
                oItem.Selected = True
            Next
            lvwJobs.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwJobs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwJobs.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The search box can be used only while search mode is on. On entering the mode the list is
    ''' reloaded with any text already in the box, and focus moves there for typing.
    ''' </summary>
    Private Sub optSearchJobs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearchJobs.CheckedChanged
        txtSearchJobs.Enabled = optSearchJobs.Checked
        If optSearchJobs.Checked = True Then
            RefreshFormJobs()
            txtSearchJobs.Focus()
        End If
    End Sub

    ''' <summary>
    ''' With All chosen, the list and its toggle button are disabled because OK selects every row
    ''' anyway. The list is still reloaded so that it holds the jobs for the current dates.
    ''' Unchecking only re-enables the controls and leaves the reload to the handler of the newly
    ''' checked option.
    ''' </summary>
    Private Sub optAllJobs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllJobs.CheckedChanged
        If optAllJobs.Checked = True Then
            lvwJobs.Enabled = False
            cmdSelectAllJobs.Enabled = False
            RefreshFormJobs()

        Else
            lvwJobs.Enabled = True
            cmdSelectAllJobs.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads without a text filter, since RefreshFormJobs applies search text only while
    ''' optSearchJobs is checked.
    ''' </summary>
    Private Sub optSelectedJobs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelectedJobs.CheckedChanged
        If optSelectedJobs.Checked = True Then
            RefreshFormJobs()
        End If
    End Sub

#End Region

#Region "Customer Filter options"

    ''' <summary>
    ''' Runs on every keystroke; in search mode, one or two characters leave the list empty rather
    ''' than showing the previous rows.
    ''' </summary>
    Private Sub txtSearchCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchCust.TextChanged
        RefreshFormCustomers()
    End Sub

    ''' <summary>
    ''' Same toggle as the other lists; the placeholder row added by RefreshFormCustomers counts as
    ''' a row here.
    ''' </summary>
    Private Sub cmdSelectAllCust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllCust.Click
        If lvwCust.Items.Count = 0 Then Exit Sub
        If lvwCust.SelectedItems.Count = lvwCust.Items.Count Then
            For Each oItem As ListViewItem In lvwCust.Items
                oItem.Selected = False
            Next
        Else
            For Each oItem As ListViewItem In lvwCust.Items
                oItem.Selected = True
            Next
            lvwCust.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwCust_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCust.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Same pattern as the job search option: the box is enabled only in search mode, and entering
    ''' the mode reloads the list and focuses the box.
    ''' </summary>
    Private Sub optSearchCust_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearchCust.CheckedChanged
        txtSearchCust.Enabled = optSearchCust.Checked
        If optSearchCust.Checked = True Then
            RefreshFormCustomers()
            txtSearchCust.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Besides the list and its toggle button, the inactive check box is also disabled under All,
    ''' though its current value still shapes the reload.
    ''' </summary>
    Private Sub optAllCust_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllCust.CheckedChanged
        If optAllCust.Checked = True Then
            lvwCust.Enabled = False
            cmdSelectAllCust.Enabled = False
            chkInactiveCust.Enabled = False
            RefreshFormCustomers()
        Else
            lvwCust.Enabled = True
            cmdSelectAllCust.Enabled = True
            chkInactiveCust.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Guarded so that only the option being set triggers a reload.
    ''' </summary>
    Private Sub optSelectedCust_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelectedCust.CheckedChanged
        If optSelectedCust.Checked = True Then
            RefreshFormCustomers()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the customer list with or without inactive customers under the current option and
    ''' search text.
    ''' </summary>
    Private Sub chkInactiveCust_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveCust.CheckedChanged
        RefreshFormCustomers()
    End Sub

#End Region

#Region "Work Centre Filter Options"

    ''' <summary>
    ''' Runs on every keystroke; RefreshFormWorkCentres empties the list until the text reaches
    ''' three characters.
    ''' </summary>
    Private Sub txtSearchWC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchWC.TextChanged
        RefreshFormWorkCentres()
    End Sub

    ''' <summary>
    ''' Same all-or-none toggle as the other lists.
    ''' </summary>
    Private Sub cmdSelectAllWC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllWC.Click

        If lvwWC.Items.Count = 0 Then Exit Sub
        If lvwWC.SelectedItems.Count = lvwWC.Items.Count Then
            For Each oItem As ListViewItem In lvwWC.Items
                oItem.Selected = False
            Next
        Else
            For Each oItem As ListViewItem In lvwWC.Items
                oItem.Selected = True
            Next
            lvwWC.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwWC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwWC.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The search box is enabled only in search mode; entering the mode reloads the list and moves
    ''' focus to the box.
    ''' </summary>
    Private Sub optSearchWC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearchWC.CheckedChanged
        txtSearchWC.Enabled = optSearchWC.Checked
        If optSearchWC.Checked = True Then
            RefreshFormWorkCentres()
            txtSearchWC.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Disables the list, its toggle button and the inactive check box under All, and reloads;
    ''' unchecking only re-enables them.
    ''' </summary>
    Private Sub optAllWC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllWC.CheckedChanged
        If optAllWC.Checked = True Then
            lvwWC.Enabled = False
            cmdSelectAllWC.Enabled = False
            chkInactiveWC.Enabled = False
            RefreshFormWorkCentres()

        Else
            lvwWC.Enabled = True
            cmdSelectAllWC.Enabled = True
            chkInactiveWC.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Guarded so that only the option being set triggers a reload.
    ''' </summary>
    Private Sub optSelectedWC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelectedWC.CheckedChanged
        If optSelectedWC.Checked = True Then
            RefreshFormWorkCentres()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the work centre list with or without inactive rows.
    ''' </summary>
    Private Sub chkInactiveWC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveWC.CheckedChanged
        RefreshFormWorkCentres()
    End Sub


#End Region

#Region "Form Management"
    ''' <summary>
    ''' Enables OK only when at least one item row is selected and each of the job, customer and
    ''' work centre filters is either set to All or has at least one selected row. For example, one
    ''' item selected, All jobs, and Selected customers with none chosen keeps OK disabled until a
    ''' customer row is picked.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        ElseIf lvwJobs.SelectedItems.Count = 0 And optAllJobs.Checked = False Then
            OK_Button.Enabled = False
        ElseIf lvwCust.SelectedItems.Count = 0 And optAllCust.Checked = False Then
            OK_Button.Enabled = False
        ElseIf lvwWC.SelectedItems.Count = 0 And optAllWC.Checked = False Then
            OK_Button.Enabled = False
        Else : OK_Button.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds lvwItems from one of four sources chosen by the item options: account sets,
    ''' inventory GL accounts, inventory parts of type 1 that are not marked bitOtherCmp, or
    ''' inventory categories. Each query returns a key and a description, which become the row text
    ''' and its first sub-item.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            ' The connection is shared state. It is opened here only if it is not already open,
            ' and Finally closes it again, so each refresh leaves it closed.
            With mSystemVariables.cn
                If .State <> ConnectionState.Open Then .Open()
            End With

            ' BeginUpdate stops repainting while rows are cleared and added. The matching
            ' EndUpdate sits in Finally, so the list repaints even if the query fails.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            ' One command collects the parameters of whichever branch runs; each parameter is
            ' added only when its placeholder is added to the SQL.
            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn
            Dim strSQL As String = ""

            If optAcctSets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0)"
                    ' Search text is passed as a parameter and wrapped in wildcards inside the
                    ' SQL, so it matches anywhere in the code or description. It is applied only
                    ' from three characters on, in step with the guard in
                    ' txtSearchItems_TextChanged.
                    If txtSearchItems.Text.Length > 2 Then
                        strSQL = strSQL & " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                    End If
                Else
                    ' With inactive rows included there is no WHERE clause yet, so the search
                    ' clause has to open one.
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets"
                    If txtSearchItems.Text.Length > 2 Then
                        strSQL = strSQL & " WHERE (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                    End If
                End If

                strSQL = strSQL & " ORDER BY strAcctSet"
            ElseIf optAssets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    ' Both account variants already carry a WHERE clause, so the search clause can
                    ' always start with AND.
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) "
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1)"
                End If
                If txtSearchItems.Text.Length > 2 Then
                    strSQL = strSQL & " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                End If
                strSQL = strSQL & " ORDER BY intGLNumber"
            ElseIf optItem.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    ' Parts are limited to intType 1 and exclude rows with bitOtherCmp set; the
                    ' inactive check only decides whether bitInactive is also tested.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearchItems.Text.Length > 2 Then
                    strSQL = strSQL & " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                End If
                'begin edit 11/20/2009 add user function feature

                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    'dont show items with cats not in sec
                    strSQL = strSQL & IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    ' The clause just added keeps only parts whose category has no rows in
                    ' tblInvCatSec, or has a row for the current user name. It starts with WHERE
                    ' or AND depending on whether " WHERE " already appears in the SQL. When
                    ' blnBPToolsMode is set, the restriction is not added.
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' end edit
                If mSystemVariables.PL_InvSortDescription = False Then
                    ' PL_InvSortDescription switches part ordering from part number to
                    ' description.
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else : strSQL = strSQL & " ORDER BY strDesc"
                End If
            ElseIf optCategory.Checked = True Then
                ' As with account sets, the inactive choice decides whether the search clause
                ' starts with AND or opens the WHERE clause.
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearchItems.Text.Length > 2 Then
                        strSQL = strSQL & " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                    End If
                Else
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearchItems.Text.Length > 2 Then
                        strSQL = strSQL & " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearchItems.Text)
                    End If
                End If

                'begin edit 11/20/2009 add user function feature

                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    'dont show items with cats not in sec
                    strSQL = strSQL & IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    ' Same category restriction as for parts, applied here to the category list
                    ' itself, with the same WHERE-or-AND choice.
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' end edit 11/20/2009

                strSQL = strSQL & " ORDER BY strCategory"
            End If

            ' Exactly one ORDER BY has been appended in every branch, so it is the last clause of
            ' the finished query.
            cmd.CommandText = strSQL

            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' Column 0 becomes the row text and column 1 its first sub-item; the third
                    ' column of the parts query is read but not shown.
                    lvwItems.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                Loop

                dr.Close()
            End Using

        Catch ex As Exception
            ' Errors go to the application's error dialog, and the list keeps whatever rows were
            ' added before the failure.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs after success, failure or early exit alike, so the list always leaves update
            ' mode and the OK state is always recomputed.
            lvwItems.EndUpdate()
            GoodToGo()

            Try
                ' A failure while closing is swallowed so it cannot escape the event handler that
                ' started the refresh.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Lists jobs whose journal date lies in the picked range and whose intType equals the Closed
    ''' value of PL_JobCloseType, optionally narrowed by search text on document ID or reference.
    ''' </summary>
    Private Sub RefreshFormJobs()
        Try
            With mSystemVariables.cn
                If .State <> ConnectionState.Open Then .Open()
            End With
            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn

            lvwJobs.BeginUpdate()
            lvwJobs.Items.Clear()

            ' Search applies only when search mode is on and the box has text. With one or two
            ' characters, Exit Sub leaves the list empty, yet Finally still ends the update, runs
            ' GoodToGo and closes the connection. An empty box in search mode lists every job in
            ' the range.
            If optSearchJobs.Checked = True And txtSearchJobs.Text.Length > 0 Then
                If Len(txtSearchJobs.Text) > 2 Then
                    cmd.CommandText = "SELECT strJBDocID, strReference FROM tblManJob WHERE (strJBDocID LIKE @SQSearchBy OR strReference LIKE @SQSearchBy) AND (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblManJob.intType = @SQType)"
                    ' Here the wildcards are added in code rather than in SQL; either way "abc"
                    ' matches any value containing abc.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchJobs.Text & "%")
                Else : Exit Sub
                End If
            Else : cmd.CommandText = "SELECT strJBDocID, strReference FROM tblManJob WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblManJob.intType = @SQType)"
            End If

            cmd.CommandText = cmd.CommandText & " ORDER BY strJBDocID"
            ' Date and type parameters are added after the branch, so both query forms receive
            ' them. BETWEEN includes both ends, and the picker values are passed as they are,
            ' including any time of day they hold.
            cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", dtpFinish.Value)
            ' The enum value is sent as the intType to match, so only jobs of that type are
            ' listed.
            cmd.Parameters.AddWithValue("@SQType", NorreLio.Palladium.Common.Settings.mEntEnums.PL_JobCloseType.Closed)

            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    lvwJobs.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                Loop

                dr.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwJobs.EndUpdate()
            GoodToGo()

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Lists customers by name with their description, optionally narrowed by search text and by
    ''' category security, behind a placeholder row for "no customer".
    ''' </summary>
    Private Sub RefreshFormCustomers()
        Try
            With mSystemVariables.cn
                If .State <> ConnectionState.Open Then .Open()
            End With
            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn

            lvwCust.BeginUpdate()
            lvwCust.Items.Clear()

            ' As with jobs, an empty box in search mode lists all customers, while one or two
            ' characters exit with the list cleared.
            If optSearchCust.Checked = True And txtSearchCust.Text.Length > 0 Then
                If Len(txtSearchCust.Text) > 2 Then
                    If chkInactiveCust.Checked = True Then
                        cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    Else
                        cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    End If
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchCust.Text & "%")
                    ' A placeholder row with no key text and a "<<No ...>>" description is added
                    ' before the query rows in both branches. It therefore leads the list and can
                    ' be selected like any customer.
                    lvwCust.Items.Add("").SubItems.Add("<<No " & mSystemVariables.PL_NameCustomer & ">>")
                Else : Exit Sub
                End If
            Else
                If chkInactiveCust.Checked = True Then
                    cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                Else : cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0"
                End If
                ' Same placeholder as in the search branch, so it is present whenever the query
                ' runs.
                lvwCust.Items.Add("").SubItems.Add("<<No " & mSystemVariables.PL_NameCustomer & ">>")
            End If

            ' Restricts customers to categories that have no rows in tblCustomerCatSec or have a
            ' row for the current user, unless blnBPToolsMode is set. " WHERE " is checked so that
            ' the unfiltered query gains a WHERE and the others an AND.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                'dont show cust with cats not in sec
                cmd.CommandText = cmd.CommandText & IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            'end edit
            cmd.CommandText = cmd.CommandText & " ORDER BY strCustName"

            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' The customer key becomes the row text and the description its sub-item,
                    ' after the placeholder row.
                    lvwCust.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                Loop

                dr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwCust.EndUpdate()
            GoodToGo()

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Lists work centres by code, with no category security filter, unlike items and customers.
    ''' </summary>
    Private Sub RefreshFormWorkCentres()
        Try
            With mSystemVariables.cn
                If .State <> ConnectionState.Open Then .Open()
            End With
            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn

            lvwWC.BeginUpdate()
            lvwWC.Items.Clear()

            ' Unlike jobs and customers, search mode with an empty box also exits, so the list
            ' stays empty until at least three characters are typed.
            If optSearchWC.Checked = True Then
                If Len(txtSearchWC.Text) > 2 And txtSearchWC.Text.Length > 0 Then
                    If chkInactiveWC.Checked = True Then
                        cmd.CommandText = "SELECT strWCCode, strDesc FROM tblManWorkCentre WHERE (strWCCode LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy)"
                    Else
                        cmd.CommandText = "SELECT strWCCode, strDesc FROM tblManWorkCentre WHERE bitInactive = 0 AND (strWCCode LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy)"
                    End If
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearchWC.Text & "%")
                Else : Exit Sub
                End If
            Else
                ' Outside search mode the inactive check alone decides between all work centres
                ' and active ones only.
                If chkInactiveWC.Checked = True Then
                    cmd.CommandText = "SELECT strWCCode, strDesc FROM tblManWorkCentre"
                Else : cmd.CommandText = "SELECT strWCCode, strDesc FROM tblManWorkCentre WHERE bitInactive = 0"
                End If
            End If

            cmd.CommandText = cmd.CommandText & " ORDER BY strWCCode"

            ' Each row shows the work centre code with its description as the sub-item.
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    lvwWC.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                Loop

                dr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwWC.EndUpdate()
            GoodToGo()

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

#End Region

End Class
End Namespace
