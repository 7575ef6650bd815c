' Runs a setup dialog for a sales report on the customers named by PL_NameCustomer: the user picks
' customers in lvwNames and items, account sets or inventory accounts in lvwItems. RefreshForm and
' RefreshFormItems each build a SQL query from the option buttons, check boxes and search boxes,
' then refill their list through the shared connection cn, opening it and closing it again. Nearly
' every option and search change calls one of them, and both end by calling GoodToGo. GoodToGo
' enables OK only when the selections are complete. OK checks the date range, then closes the
' dialog with DialogResult.OK.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustSalesSetup

    ''' <summary>
    ''' Labels and the caption are built from PL_NameCustomer at run time. The defaults are applied
    ''' only while neither optSummary nor optDetail is checked, so a form shown again keeps the
    ''' user's earlier choices. Setting optSelected and optAssets raises their CheckedChanged
    ''' handlers, so both lists are filled here.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GroupBox3.Text = "Filter " & PL_NameCustomer & "s"
        optAll.Text = "All " & PL_NameCustomer & "s"
        optSelected.Text = "Selected " & PL_NameCustomer & "s"
        Me.Text = PL_NameCustomer & " Sales"
        If Not optSummary.Checked And Not optDetail.Checked Then
            ' Both pickers open on the session date and cannot go past the current year end.
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            optSummary.Checked = True
            optSelected.Checked = True
            optAssets.Checked = True
        End If
        
        Dim X As Integer
        Dim Y As Integer
        ' The form's DPI is read once from a temporary Graphics object, which the Using block
        ' disposes.
        Using G As Graphics = Me.CreateGraphics()
            X = G.DpiX
            Y = G.DpiY
        End Using
        ' The font change runs only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 runs it, while 96 or 144 skip it.
        If 100 < X And 125 > X Then
            Dim Forms As New List(Of String)
            Dim FR As New FontResize
            FontResize.ChangeFontSize(Me, Forms)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds lvwNames from tblCustomers, putting the name in the first column and the
    ''' description in the second. The connection cn is opened here if needed and closed in Finally,
    ''' so each call leaves it closed.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            ' BeginUpdate is paired with the EndUpdate in Finally, which also runs after the early
            ' Exit Sub below.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            If optSearch.Checked Then
                ' Search mode needs at least three characters. With "ab", the list has already
                ' been cleared and stays empty; with "abc", both columns are matched against
                ' %abc%.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    Else
                        cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    End If
                    ' The search text is passed as a parameter, with the wildcards wrapped around
                    ' it in client code.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked Then
                    cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                Else
                    cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0"
                End If
            End If
            ' Outside BPTools mode, customers are limited by category. A category qualifies when
            ' tblCustomerCatSec has no rows for it, or when it has a row for the current user. The
            ' IIf picks AND or WHERE depending on whether a filter is already present.
            If MainForm.blnBPToolsMode = False Then
                cmd.CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" & _
                         " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR" & _
                         " (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If
            ' ORDER BY must be appended last, after every optional filter, or the SQL would be
            ' invalid.
            cmd.CommandText &= " ORDER BY strCustName"

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    With lvwNames.Items.Add(CStr(dr(0)))
                        .SubItems.Add(CStr(dr(1)))
                    End With
                Loop
                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            ' GoodToGo runs even on error or early exit, because the selection may have been
            ' cleared.
            GoodToGo()
            Try
                ' Errors while closing are swallowed, so cleanup never raises a second exception.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lvwItems from the table chosen by the checked item option. Account sets and
    ''' inventory accounts come from tblAccountSets and tblAccounts. The other options read tblInv,
    ''' filtered by intType and bitOtherCmp = 0. Only the first two columns are loaded into the
    ''' list.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            ' If no item option is checked, CmdTxt stays empty. ExecuteReader then throws, and the
            ' Catch reports it.
            Dim CmdTxt As String = ""
            If optAcctSets.Checked Then
                If chkInactiveItems.Checked = False Then
                    CmdTxt = "SELECT strAcctSet, strDesc" _
                             & " FROM tblAccountSets" _
                             & " WHERE (blnInactive = 0)"
                Else
                    CmdTxt = "SELECT strAcctSet, strDesc" _
                             & " FROM tblAccountSets"
                End If
                ' Here the wildcards are concatenated inside SQL around the parameter, so any
                ' non-empty search text filters the list, even a single character.
                If txtItemSearch.Text.Length > 0 Then
                    CmdTxt &= IIf(CmdTxt.Contains(" WHERE "), " AND", " WHERE") & " (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtItemSearch.Text)
                End If
                ' Account sets get no category filter and always sort by code.
                CmdTxt &= " ORDER BY strAcctSet"
            ElseIf optAllItems.Checked Then
                If chkInactiveItems.Checked = False Then
                    ' The tblInv base queries always contain WHERE, so the search clause can start
                    ' with AND directly.
                    CmdTxt = "SELECT strPartNumber, strDesc, intType" & _
                        " FROM tblInv" & _
                        " WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0"
                Else
                    CmdTxt = "SELECT strPartNumber, strDesc, intType" & _
                         " FROM tblInv" & _
                         " WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0"
                End If
                If txtItemSearch.Text.Length > 0 Then
                    CmdTxt &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtItemSearch.Text)
                End If
                ' This uses the same category rule as for customers, but on tblInvCat and
                ' tblInvCatSec, and only when not in BPTools mode.
                If MainForm.blnBPToolsMode = False Then
                    CmdTxt &= IIf(CmdTxt.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory" & _
                             " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR" & _
                             " (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                ' PL_InvSortDescription switches inventory lists between sorting by part number
                ' and sorting by description.
                If PL_InvSortDescription = False Then
                    CmdTxt &= " ORDER BY strPartNumber"
                Else
                    CmdTxt &= " ORDER BY strDesc"
                End If
            ElseIf optAssets.Checked Then
                If chkInactiveItems.Checked = False Then
                    ' Only accounts with bitInventory = 1 are listed, and they are sorted by GL
                    ' number, with no category filter.
                    CmdTxt = "SELECT intGLNumber, strDesc" & _
                        " FROM tblAccounts" & _
                        " WHERE (bitInventory = 1) AND (bitInactive = 0)"
                Else
                    CmdTxt = "SELECT intGLNumber, strDesc" & _
                        " FROM tblAccounts" & _
                        " WHERE (bitInventory = 1)"
                End If
                If txtItemSearch.Text.Length > 0 Then
                    CmdTxt &= " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtItemSearch.Text)
                End If
                CmdTxt &= " ORDER BY intGLNumber"
            ElseIf optItem.Checked Then
                If chkInactiveItems.Checked = False Then
                    CmdTxt = "SELECT strPartNumber, strDesc, intType" & _
                        " FROM tblInv" & _
                        " WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    CmdTxt = "SELECT strPartNumber, strDesc, intType" & _
                        " FROM tblInv" & _
                        " WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
                If txtItemSearch.Text.Length > 0 Then
                    CmdTxt &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtItemSearch.Text)
                End If
                If MainForm.blnBPToolsMode = False Then
                    CmdTxt &= IIf(CmdTxt.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory" & _
                             " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR" & _
                             " (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    CmdTxt &= " ORDER BY strPartNumber"
                Else
                    CmdTxt &= " ORDER BY strDesc"
                End If
            ElseIf optService.Checked Then
                If chkInactiveItems.Checked = False Then
                    CmdTxt = "SELECT strPartNumber, strDesc, intType" & _
                        " FROM tblInv" & _
                        " WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    CmdTxt = "SELECT strPartNumber, strDesc, intType" & _
                        " FROM tblInv" & _
                        " WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                End If
                If txtItemSearch.Text.Length > 0 Then
                    CmdTxt &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtItemSearch.Text)
                End If
                If MainForm.blnBPToolsMode = False Then
                    CmdTxt &= IIf(CmdTxt.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory" & _
                             " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR" & _
                             " (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    CmdTxt &= " ORDER BY strPartNumber"
                Else
                    CmdTxt &= " ORDER BY strDesc"
                End If
            ElseIf optBuyout.Checked Then
                If chkInactiveItems.Checked = False Then
                    CmdTxt = "SELECT strPartNumber, strDesc, intType" & _
                        " FROM tblInv" & _
                        " WHERE (intType = 11) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    CmdTxt = "SELECT strPartNumber, strDesc, intType" & _
                        " FROM tblInv" & _
                        " WHERE (intType = 11) AND tblInv.bitOtherCmp = 0"
                End If
                If txtItemSearch.Text.Length > 0 Then
                    CmdTxt &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtItemSearch.Text)
                End If
                If MainForm.blnBPToolsMode = False Then
                    CmdTxt &= IIf(CmdTxt.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory" & _
                             " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR" & _
                             " (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    CmdTxt &= " ORDER BY strPartNumber"
                Else
                    CmdTxt &= " ORDER BY strDesc"
                End If
            End If

            ' The command text is assigned once, after every branch has appended its filters and
            ' ORDER BY.
            cmd.CommandText = CmdTxt
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    With lvwItems.Items.Add(CStr(dr(0)))
                        .SubItems.Add(CStr(dr(1)))
                    End With
                Loop

                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The check is on the full DateTime values, and an equal start and finish is accepted.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' With optAll, every listed customer is marked selected before the dialog closes with OK.
        ' Items are never auto-selected, because GoodToGo already requires at least one.
        If optAll.Checked Then
            For Each objItem As ListViewItem In lvwNames.Items
                objItem.Selected = True
            Next
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every keystroke requeries. In search mode, nothing is loaded until the text reaches three
    ''' characters.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles the selection. If all three of three names are selected, all are cleared; if two of
    ''' three are selected, all become selected.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim objItem As ListViewItem

        If lvwNames.Items.Count = 0 Then Exit Sub
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each objItem In lvwNames.Items
                objItem.Selected = False
            Next
        Else 'select all items
            For Each objItem In lvwNames.Items
                objItem.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Uses the same toggle rule as cmdSelectAll, applied to lvwItems.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        Dim objItem As ListViewItem

        If lvwItems.Items.Count = 0 Then Exit Sub
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each objItem In lvwItems.Items
                objItem.Selected = False
            Next
        Else 'select all items
            For Each objItem In lvwItems.Items
                objItem.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when at least one item is selected and either optAll is checked or at
    ''' least one customer is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If (lvwNames.SelectedItems.Count = 0) And (optAll.Checked = False) Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only in search mode, and entering that mode reloads the list
        ' under the current text.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' In all-customers mode the list, its select-all button and the inactive check box are
        ' disabled. The list is still reloaded so that OK can select every row.
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            chkInactive.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
            chkInactive.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads items whatever option is checked, because the inactive filter applies to every item
    ''' query.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' The reload happens before the search box is cleared. If the box held text, clearing it
    ''' raises TextChanged, which reloads again without the filter. The option being unchecked also
    ''' clears the box.
    ''' </summary>
    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then RefreshFormItems()
        Me.txtItemSearch.Text = ""
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked Then RefreshFormItems()
        Me.txtItemSearch.Text = ""
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked Then RefreshFormItems()
        Me.txtItemSearch.Text = ""
    End Sub

    Private Sub optItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then RefreshFormItems()
        Me.txtItemSearch.Text = ""
    End Sub

    Private Sub optBuyout_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBuyout.CheckedChanged
        If optBuyout.Checked Then RefreshFormItems()
        Me.txtItemSearch.Text = ""
    End Sub

    Private Sub optAllItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAllItems.CheckedChanged
        If optAllItems.Checked Then RefreshFormItems()
        Me.txtItemSearch.Text = ""
    End Sub

    ''' <summary>
    ''' Unlike customer search, item search has no minimum length, so clearing the box reloads the
    ''' unfiltered list.
    ''' </summary>
    Private Sub txtItemSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemSearch.TextChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Double-clicking either list acts as OK only when GoodToGo has enabled it, so the date check
    ''' still applies.
    ''' </summary>
    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As EventArgs) Handles _
        lvwItems.DoubleClick, lvwNames.DoubleClick
        If OK_Button.Enabled = True Then
            OK_Button_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
