' Dialog that gathers report settings: a date range, a summary or detail choice, a set of stock
' records in one list, and a set of warehouses or departments in a second list. Each radio
' button's CheckedChanged handler clears the matching search box and calls RefreshFormItems or
' RefreshWDItems. Those methods build a parameterised SQL query from the current options, run it
' on the shared connection mSystemVariables.cn and reload their ListView. The refreshes, the
' selection handlers and the select-all buttons all end in GoodToGo, which keeps OK disabled until
' both lists have a selection. OK then checks the date order before returning DialogResult.OK.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvSalesSetup

    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Defaults are applied only while neither summary nor detail is chosen. If the form loads
        ' with either one already checked, the earlier dates and options are kept as they are.
        If optSummary.Checked = False And optDetail.Checked = False Then
            ' Both pickers open on the session date and cannot go past the end of the current
            ' year.
            dtpStart.Value = Settings.mSysVariables.dteSessionDate
            dtpStart.MaxDate = Settings.mSysVariables.dteCurrentYearEnds

            dtpFinish.Value = Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = Settings.mSysVariables.dteCurrentYearEnds

            ' Checking these radio buttons raises their CheckedChanged handlers. optDepartment
            ' fills the department list through RefreshWDItems, and optAssets fills the item list
            ' through RefreshFormItems, so both lists are loaded before the form is shown.
            ' optDepartment is set first, so when optAssets' handler sets it again nothing changes
            ' and no second refresh runs.
            optSummary.Checked = True
            optDepartment.Checked = True
            optAssets.Checked = True
            optActiveItems.Checked = True
        End If

        'To handle different DPI
        Dim iDPI As Integer
        ' The Graphics object is created only to read the screen resolution and is disposed at
        ' once by the Using block.
        Using current As Graphics = CreateGraphics()
            iDPI = CInt(current.DpiX)
            Dim iDPIY As Integer = CInt(current.DpiY) '96 is the default pixel per inch
        End Using
        ' Both bounds are exclusive: 120 DPI (125% scaling) takes this branch, while the 96 DPI
        ' default and 144 DPI do not.
        If iDPI > 100 And iDPI < 125 Then
            Dim arr As New List(Of String)
            Dim fr As New FontResize
            ' The shared ChangeFontSize is called with this form and a new, empty list.
            FontResize.ChangeFontSize(Me, arr)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A start date later than the finish date keeps the dialog open and leaves DialogResult
        ' unset, so the user can correct the range.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Assigning OK here is what ShowDialog returns to the code that opened the dialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel closes without any date check; ShowDialog returns Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only Items, Services, Buyouts and All mirror the checkbox into the display options here; the list is
    ''' refreshed in every case.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactiveItems.CheckedChanged
        If optItems.Checked = True Or optService.Checked = True Or optBuyout.Checked = True Or optAll.Checked = True Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If
        ' RefreshFormItems reads chkInactiveItems directly, so in every mode the list switches
        ' between active-only rows and all rows.
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwItems from whichever of the seven source options is checked, narrowed by
    ''' txtSearch. A NULL in either displayed column makes CStr throw, so the Catch shows the error
    ''' and the list keeps only the rows read before it. If no option is checked, the command text
    ''' stays empty and ExecuteReader throws into the same Catch.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            ' The connection is shared across the application. It is opened only when needed and
            ' closed in Finally, whether the query succeeds or fails.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' BeginUpdate stops the ListView redrawing for every added row. The matching EndUpdate
            ' sits in Finally so the control never stays frozen after an error.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim cmdSearchItems As New SqlCommand
            cmdSearchItems.Connection = mSystemVariables.cn
            Dim sCommand As String = ""

            If optAcctSets.Checked = True Then
                '+++++++++++++++ ACCOUNT SETS +++++++++++++++
                If chkInactiveItems.Checked = False Then
                    ' With the inactive box clear, the query already has a WHERE clause, so the
                    ' search is joined with AND. In the other branch the search has to start its
                    ' own WHERE.
                    sCommand = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        ' The search text goes in as a parameter and is wrapped in % on both
                        ' sides. It matches anywhere in the code or the description, and any % or
                        ' _ typed by the user still acts as a SQL wildcard.
                        sCommand = sCommand & " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmdSearchItems.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    sCommand = "SELECT strAcctSet, strDesc FROM tblAccountSets"
                    If txtSearch.Text.Length > 0 Then
                        sCommand = sCommand & " WHERE (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmdSearchItems.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                sCommand = sCommand & " ORDER BY strAcctSet"
                '***************************
            ElseIf optAssets.Checked = True Then
                '+++++++++++++++ INVENTORY ACCOUNTS +++++++++++++++
                If chkInactiveItems.Checked = False Then
                    ' Only inventory GL accounts are listed. Accounts used as the asset account of
                    ' any account set with blnBuyout = 1 are left out, whether that set is active
                    ' or not.
                    sCommand = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) AND (intGLNumber NOT IN (SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1))"
                Else
                    sCommand = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (intGLNumber NOT IN (SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1))"
                End If
                ' Both asset queries already contain WHERE, so one shared search clause with AND
                ' serves the active and inactive cases alike.
                If txtSearch.Text.Length > 0 Then
                    ' intGLNumber is matched through LIKE, so SQL Server compares it as text. A
                    ' search of 12 matches account 1200 as well as 4120.
                    sCommand = sCommand & " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmdSearchItems.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                sCommand = sCommand & " ORDER BY intGLNumber"
                '***************************
            ElseIf optCategory.Checked = True Then
                '+++++++++++++++ CATEGORIES +++++++++++++++
                If chkInactiveItems.Checked = False Then
                    sCommand = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        sCommand = sCommand & " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmdSearchItems.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    sCommand = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearch.Text.Length > 0 Then
                        sCommand = sCommand & " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmdSearchItems.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                ' Outside blnBPToolsMode, only categories the current user may see are kept. These
                ' are categories with no rows in tblInvCatSec, plus restricted categories that
                ' have a tblInvCatSec row for this user name.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' IIf checks the query built so far for " WHERE ". For example, with inactive
                    ' rows shown and an empty search, the query is a bare SELECT, so the filter
                    ' must open with WHERE instead of AND.
                    sCommand = sCommand & IIf(sCommand.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                    "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " & _
                            "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND " & _
                            "tblInvCatSec.strUserName = @SQUserName))"
                    cmdSearchItems.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                sCommand = sCommand & " ORDER BY strCategory"
                '***************************
            ElseIf optItems.Checked = True Then
                '+++++++++++++++ ITEMS +++++++++++++++
                If chkInactiveItems.Checked = False Then
                    ' Each inventory branch selects intType as a third column, but only the first
                    ' two columns reach the list. Rows with bitOtherCmp set are always left out.
                    sCommand = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    sCommand = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
                ' Every item query already has a WHERE clause, so the search is always added with
                ' AND.
                If txtSearch.Text.Length > 0 Then
                    sCommand = sCommand & " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmdSearchItems.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                ' Items are limited to those whose strCategory passes the same per-user category
                ' check as the category list.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    sCommand = sCommand & IIf(sCommand.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                    "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " & _
                            "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND " & _
                            "tblInvCatSec.strUserName = @SQUserName))"
                    cmdSearchItems.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                ' The global PL_InvSortDescription setting decides the sort: by description when
                ' True, by part number otherwise.
                If mSystemVariables.PL_InvSortDescription = False Then
                    sCommand = sCommand & " ORDER BY strPartNumber"
                Else
                    sCommand = sCommand & " ORDER BY strDesc"
                End If
                '***************************
            ElseIf optService.Checked = True Then
                '+++++++++++++++ SERVICES +++++++++++++++
                If chkInactiveItems.Checked = False Then
                    ' This branch differs from the Items branch only in the intType value it
                    ' keeps.
                    sCommand = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    sCommand = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearch.Text.Length > 0 Then
                    sCommand = sCommand & " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmdSearchItems.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    sCommand = sCommand & IIf(sCommand.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                    "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " & _
                            "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND " & _
                            "tblInvCatSec.strUserName = @SQUserName))"
                    cmdSearchItems.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                If mSystemVariables.PL_InvSortDescription = False Then
                    sCommand = sCommand & " ORDER BY strPartNumber"
                Else
                    sCommand = sCommand & " ORDER BY strDesc"
                End If
                '***************************
            ElseIf optBuyout.Checked = True Then
                '+++++++++++++++ BUYOUTS +++++++++++++++
                If chkInactiveItems.Checked = False Then
                    ' This branch differs from the Items branch only in the intType value it
                    ' keeps.
                    sCommand = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 11) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    sCommand = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 11) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearch.Text.Length > 0 Then
                    sCommand = sCommand & " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmdSearchItems.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    sCommand = sCommand & IIf(sCommand.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                    "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " & _
                            "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND " & _
                            "tblInvCatSec.strUserName = @SQUserName))"
                    cmdSearchItems.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                If mSystemVariables.PL_InvSortDescription = False Then
                    sCommand = sCommand & " ORDER BY strPartNumber"
                Else
                    sCommand = sCommand & " ORDER BY strDesc"
                End If
                '***************************
            ElseIf optAll.Checked = True Then
                '+++++++++++++++ ALL ITEMS +++++++++++++++
                If chkInactiveItems.Checked = False Then
                    ' Unlike the three branches above, this one does not keep a single type. It
                    ' takes every intType except 5.
                    sCommand = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0"
                Else
                    sCommand = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearch.Text.Length > 0 Then
                    sCommand = sCommand & " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmdSearchItems.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    sCommand = sCommand & IIf(sCommand.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                    "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " & _
                            "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND " & _
                            "tblInvCatSec.strUserName = @SQUserName))"
                    cmdSearchItems.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                If mSystemVariables.PL_InvSortDescription = False Then
                    sCommand = sCommand & " ORDER BY strPartNumber"
                Else
                    sCommand = sCommand & " ORDER BY strDesc"
                End If
                '***************************
            End If

            cmdSearchItems.CommandText = sCommand
            ' Column 0 becomes the item text and column 1 its first subitem. These are the values
            ' the selection in lvwItems holds.
            Using results As SqlDataReader = cmdSearchItems.ExecuteReader()
                While results.Read()
                    lvwItems.Items.Add(CStr(results.Item(0))).SubItems.Add(CStr(results.Item(1)))
                End While
                results.Close()
            End Using
            ' The list was just cleared and refilled, so any earlier selection is gone. GoodToGo
            ' re-checks whether OK may stay enabled.
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                ' Errors while closing are swallowed so that a failed close cannot hide the error
                ' already shown or escape the Finally.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the selection. If every row is already selected, all are cleared; otherwise all are
    ''' selected, so 3 of 5 selected becomes 5 of 5. An empty list does nothing.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(sender As Object, e As EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each item As ListViewItem In lvwItems.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwItems.Items
                item.Selected = True
            Next
            ' Focus is moved to the list so the new selection is drawn as active.
            lvwItems.Focus()
        End If
        ' Each change to Selected also raises SelectedIndexChanged, but the final call makes sure
        ' the OK state matches the end result.
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwWD_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwWD.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when both lists have at least one selected row, so an empty selection in
    ''' either list can never reach OK_Button_Click.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Or lvwWD.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' RadioButtons raise CheckedChanged both when they turn off and when they turn on. The Checked
    ''' test makes the refresh run once, for the newly chosen option only.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(sender As Object, e As EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked = True Then
            ' If the search box held text, clearing it raises txtSearch_TextChanged, which
            ' refreshes before the explicit call below.
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True

            ' Warehouses are offered only in the Items mode. Here the second list is forced back
            ' to departments, which refreshes it through optDepartment_CheckedChanged if the value
            ' changes.
            optDepartment.Checked = True
            optWarehouse.Enabled = False

            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(sender As Object, e As EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True

            optDepartment.Checked = True
            optWarehouse.Enabled = False

            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(sender As Object, e As EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True

            optDepartment.Checked = True
            optWarehouse.Enabled = False

            RefreshFormItems()
        End If
    End Sub

    Private Sub optItems_CheckedChanged(sender As Object, e As EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked = True Then
            txtSearch.Text = ""
            ' In this mode the three display options cannot be edited. They follow
            ' chkInactiveItems, here and again in chkInactiveItems_CheckedChanged.
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            ' Only this mode enables the warehouse option. The current warehouse or department
            ' choice is kept instead of being reset.
            optWarehouse.Enabled = True


            RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(sender As Object, e As EventArgs) Handles optService.CheckedChanged
        If optService.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked

            ' As in the other non-Items modes, the second list is forced to departments and the
            ' warehouse option is disabled.
            optDepartment.Checked = True
            optWarehouse.Enabled = False

            RefreshFormItems()
        End If
    End Sub

    Private Sub optBuyout_CheckedChanged(sender As Object, e As EventArgs) Handles optBuyout.CheckedChanged
        If optBuyout.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked

            optDepartment.Checked = True
            optWarehouse.Enabled = False

            RefreshFormItems()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked

            optDepartment.Checked = True
            optWarehouse.Enabled = False

            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke re-runs the full query against the database.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshFormItems()
    End Sub

    Private Sub optWarehouse_CheckedChanged(sender As Object, e As EventArgs) Handles optWarehouse.CheckedChanged
        ' The handler fires for the option being unchecked as well, so only the newly checked
        ' option reloads the list.
        If optWarehouse.Checked = True Then
            txtWDSearch.Text = ""
            RefreshWDItems()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwWD with warehouses or departments, narrowed by txtWDSearch. It uses the same
    ''' shared connection handling, BeginUpdate pairing and error path as RefreshFormItems. If
    ''' neither option is checked, the empty command text makes ExecuteReader throw into the Catch.
    ''' </summary>
    Private Sub RefreshWDItems()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            lvwWD.BeginUpdate()
            lvwWD.Items.Clear()
            Dim cmdSearchWD As New SqlCommand
            cmdSearchWD.Connection = mSystemVariables.cn
            Dim sCommand As String = ""

            If optWarehouse.Checked = True Then
                '+++++++++++++++ WAREHOUSE +++++++++++++++
                sCommand = "SELECT strLocName, strDesc FROM tblInvLoc"
                ' Warehouse rows have no inactive filter. This query has no WHERE until a search
                ' is typed, so the search starts one.
                If txtWDSearch.Text.Length > 0 Then
                    sCommand = sCommand & " WHERE (strLocName LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmdSearchWD.Parameters.AddWithValue("@SQstrSearch", txtWDSearch.Text)
                End If
                sCommand = sCommand & " ORDER BY strLocName"
                '***************************
            ElseIf optDepartment.Checked = True Then
                '+++++++++++++++ DEPARTMENT +++++++++++++++
                lvwWD.Items.Add("0").SubItems.Add("<<No Department>>")

                ' Only active departments are listed; chkInactiveItems has no effect on this list.
                sCommand = "SELECT intDept, strDesc FROM tblDepartments WHERE (bitInactive = 0)"
                If txtWDSearch.Text.Length > 0 Then
                    ' intDept is matched as text through LIKE, so a search of 1 matches
                    ' departments 1, 10 and 21.
                    sCommand = sCommand & " AND (intDept LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmdSearchWD.Parameters.AddWithValue("@SQstrSearch", txtWDSearch.Text)
                End If
                sCommand = sCommand & " ORDER BY intDept"
                '***************************
            End If

            cmdSearchWD.CommandText = sCommand
            Using results As SqlDataReader = cmdSearchWD.ExecuteReader()
                While results.Read()
                    lvwWD.Items.Add(CStr(results.Item(0))).SubItems.Add(CStr(results.Item(1)))
                End While
                results.Close()
            End Using
            ' Refilling the list drops the previous selection, so the OK state is re-evaluated.
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwWD.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub optDepartment_CheckedChanged(sender As Object, e As EventArgs) Handles optDepartment.CheckedChanged
        If optDepartment.Checked = True Then
            ' If the search box held text, clearing it raises txtWDSearch_TextChanged, which
            ' already reloads the list once before this call does it again.
            txtWDSearch.Text = ""
            RefreshWDItems()
        End If
    End Sub

    Private Sub txtWDSearch_TextChanged(sender As Object, e As EventArgs) Handles txtWDSearch.TextChanged
        RefreshWDItems()
    End Sub

    ''' <summary>
    ''' Works like cmdSelectAllItems_Click on the second list. It clears the selection when every
    ''' row is selected and otherwise selects every row, including the fixed &lt;&lt;No
    ''' Department&gt;&gt; row.
    ''' </summary>
    Private Sub cmdSelectAllWD_Click(sender As Object, e As EventArgs) Handles cmdSelectAllWD.Click
        If lvwWD.Items.Count = 0 Then Exit Sub
        If lvwWD.SelectedItems.Count = lvwWD.Items.Count Then
            For Each item As ListViewItem In lvwWD.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwWD.Items
                item.Selected = True
            Next
            lvwWD.Focus()
        End If
        GoodToGo()
    End Sub
End Class
End Namespace
