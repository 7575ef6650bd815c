' Sets up a vendor purchases report: it fills a vendor list and an item list from SQL Server, lets
' the user filter and select in each, and closes with OK only when the choices pass its checks.
' The Load handler sets captions, default dates and options, and changing the options fires their
' CheckedChanged handlers, which refill the lists through RefreshForm (vendors) and
' RefreshFormItems (items). Both fill routines open the shared connection mSystemVariables.cn and
' close it again in Finally. After each refill and each selection change, GoodToGo runs to enable
' or disable OK. OK_Button_Click then checks the date range and the total selection count before
' setting DialogResult.OK.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptVendorPurchSetup

    ''' <summary>
    ''' True only while cmdSelectAll_Click is toggling the vendor selection and refilling the item
    ''' list; it is reset to False before that handler returns.
    ''' </summary>
    Private blnVendorSelectAll As Boolean = False

    ''' <summary>
    ''' Captions are built from PL_NameVendors, so a value of "Supplier" gives "Supplier Purchases"
    ''' and "Filter Suppliers". Defaults are applied only when neither report type is checked, so a
    ''' form whose options are already set keeps them.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = mSystemVariables.PL_NameVendors & " Purchases"
        Me.GroupBox3.Text = "Filter " & mSystemVariables.PL_NameVendors & "s"
        Me.optAll.Text = "All " & mSystemVariables.PL_NameVendors & "s"
        Me.optSelected.Text = "Selected " & mSystemVariables.PL_NameVendors & "s"

        If Me.optSummary.Checked = False And Me.optDetail.Checked = False Then
            ' Both pickers start at the session date and cannot go past the current year end.
            Me.dtpStart.Value = Settings.mSysVariables.dteSessionDate
            Me.dtpStart.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            Me.dtpFinish.Value = Settings.mSysVariables.dteSessionDate
            Me.dtpFinish.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            Me.optSummary.Checked = True
            Me.optAll.Checked = True
            Me.optAssets.Checked = True
            ' Fills the vendor list directly, on top of any refill that the option changes above
            ' have already triggered through their handlers.
            Call RefreshForm()
        End If

        '---DPI checks.
        Dim dpiX As Integer
        Using g As Graphics = Me.CreateGraphics
            dpiX = CInt(g.DpiX)
            Dim dpiY As Integer = CInt(g.DpiY)
        End Using

        ' The check is strict on both sides: 120 DPI (125% scaling) passes, while 96 and 125 do
        ' not. An empty button list is passed to ChangeFontSize.
        If 100 < dpiX And dpiX < 125 Then
            '125% (Vista/Windows 7)
            Dim buttons As New List(Of String)
            Dim fontRes As New FontResize
            FontResize.ChangeFontSize(Me, buttons)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates are accepted; only a start later than the finish is
        ' refused.
        If Me.dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim lngOverall As Long = 0
        ' A list whose rows are all selected adds nothing to the count. For example, 3000 of 3000
        ' vendors plus 50 items gives 50; 2000 vendors plus 150 items gives 2150, which is
        ' refused.
        If Me.lvwNames.Items.Count <> Me.lvwNames.SelectedItems.Count Then
            lngOverall += Me.lvwNames.SelectedItems.Count
        End If

        If Me.lvwItems.Items.Count <> Me.lvwItems.SelectedItems.Count Then
            lngOverall += Me.lvwItems.SelectedItems.Count
        End If

        ' The limit applies to the sum of both lists, not to each list on its own.
        If lngOverall >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & _
                            "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The caller reads DialogResult to tell a confirmed setup from a cancel.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInactiveItems.CheckedChanged
        Call RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Rebuilds the vendor list from tblVendors. The query depends on whether search mode is on,
    ''' whether inactive vendors are shown, and whether category security applies. Because the list
    ''' is cleared first, any previous vendor selection is lost.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            ' The connection is shared, so it is only opened when it is not already open, and it
            ' is closed again in Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Me.lvwNames.BeginUpdate()
            Me.lvwNames.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn
            If Me.optSearch.Checked = True Then
                ' Searching needs at least 3 characters. Exiting here still runs Finally, so the
                ' cleared list has its update ended and the connection is closed, and GoodToGo is
                ' re-run first.
                If Len(Me.txtSearch.Text) > 2 Then
                    If Me.chkInactive.Checked = True Then
                        cmd.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors WHERE (strVendName LIKE @SQSearchBy OR" & _
                              " strVendDesc LIKE @SQSearchBy)"
                    Else
                        cmd.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors WHERE bitInactive = 0 AND (strVendName LIKE @SQSearchBy OR" & _
                              " strVendDesc LIKE @SQSearchBy)"
                    End If

                    ' Wrapping the text in % matches it anywhere in the name or description; "abc"
                    ' becomes "%abc%". It is sent as a parameter, not spliced into the SQL.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & Me.txtSearch.Text & "%")
                Else
                    Call GoodToGo()
                    Exit Sub
                End If
            Else
                If Me.chkInactive.Checked = True Then
                    cmd.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors"
                Else
                    cmd.CommandText = "SELECT strVendName, strVendDesc FROM tblVendors WHERE bitInactive = 0"
                End If
            End If

            'This is dealing with the BP Tool User Specific categories, while BP Center is the opposite (only input category that doesn't have any security assigned or the user has access to everything with the ones that have the security.
            '   This is completely backwards.
            'Category Field is required, unlike most other places where it is located. (There's no blank Category)
            If mSystemVariables.MainForm.blnBPToolsMode = False Then 'User Specific Categories. (Restrictions can only be on Add.)
                ' Appends with AND when the query already has a WHERE, otherwise with WHERE; with
                ' no search and inactive vendors shown, the base query has none. The subquery
                ' keeps a vendor category when it has no security rows at all, or when one of its
                ' security rows names the current user.
                cmd.CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN " & _
                                    "tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec" & _
                                    " WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec" & _
                                    " WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            ' ORDER BY must come last, after every filter has been appended.
            cmd.CommandText &= " ORDER BY strVendName"

            Using dr As SqlDataReader = cmd.ExecuteReader()
                While dr.Read
                    ' Column 0 (name) becomes the item text and column 1 (description) its first
                    ' subitem.
                    Me.lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                End While
                dr.Close()
            End Using

            ' The list was cleared, so OK must be re-evaluated against the new, empty selection.
            Call GoodToGo()
        Catch ex As Exception
            ' Any failure, in opening, querying or reading, is reported here instead of
            ' propagating to the event that called this routine.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs even after an error, so the BeginUpdate above is always matched and the list
            ' repaints.
            Me.lvwNames.EndUpdate()
            Try
                ' Errors while closing are swallowed so the Finally block itself cannot throw.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the item list from one of five sources chosen by the option buttons: account sets,
    ''' all inventory rows whose type is not 5, inventory GL accounts, type 1 rows or type 4 rows.
    ''' Only the three tblInv sources get the category filter and the configurable sort; the other
    ''' two carry a fixed ORDER BY.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Me.lvwItems.BeginUpdate()
            Me.lvwItems.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn

            ' Stays empty only when none of the five options is checked; the command then fails
            ' and the Catch reports it.
            Dim strSQL As String = ""
            If Me.optAcctSets.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                Else
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                End If
            ElseIf Me.optAllItems.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0"
                End If

                'This is dealing with the BP Tool User Specific categories, while BP Center is the opposite (only input category that doesn't have any security assigned or the user has access to everything with the ones that have the security.
                '   This is completely backwards.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then 'User Specific Categories. (Restrictions can only be on Add.)
                    ' Both base queries for this option already contain " WHERE ", so this always
                    ' appends with AND. The category rule matches the vendor one: unsecured
                    ' categories, or secured ones that list the current user.
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN " & _
                                      "tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" & _
                                      " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" & _
                                      " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' The sort is appended after the category filter so ORDER BY ends the statement;
                ' PL_InvSortDescription switches between part number and description.
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            ElseIf Me.optAssets.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf Me.optItem.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If

                'This is dealing with the BP Tool User Specific categories, while BP Center is the opposite (only input category that doesn't have any security assigned or the user has access to everything with the ones that have the security.
                '   This is completely backwards.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then 'User Specific Categories. (Restrictions can only be on Add.)
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN " & _
                                      "tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" & _
                                      " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" & _
                                      " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            ElseIf Me.optService.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                End If

                'This is dealing with the BP Tool User Specific categories, while BP Center is the opposite (only input category that doesn't have any security assigned or the user has access to everything with the ones that have the security.
                '   This is completely backwards.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then 'User Specific Categories. (Restrictions can only be on Add.)
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN " & _
                                      "tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" & _
                                      " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" & _
                                      " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            End If
            ' The parameter is added to cmd only in the three inventory branches, and it matches
            ' the @SQUserName in their SQL.
            cmd.CommandText = strSQL

            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Only the first two columns are shown; intType is selected but not read here.
                    Me.lvwItems.Items.Add(CStr(dr(0))).SubItems.Add(CStr(dr(1)))
                End While
                dr.Close()
            End Using

            ' Refilling clears any item selection, so OK is re-evaluated.
            Call GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.lvwItems.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Acts as a toggle: when every vendor is already selected it clears them all, otherwise it
    ''' selects them all. An empty list leaves everything unchanged.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click
        If Me.lvwNames.Items.Count = 0 Then Exit Sub

        blnVendorSelectAll = True

        If Me.lvwNames.SelectedItems.Count = Me.lvwNames.Items.Count Then
            For Each li As ListViewItem In Me.lvwNames.Items
                li.Selected = False
            Next
        Else
            For Each li As ListViewItem In Me.lvwNames.Items
                li.Selected = True
            Next
            Me.lvwNames.Focus()
        End If
        ' Refilling the item list clears its selection, so choosing all vendors also resets the
        ' chosen items.
        Call RefreshFormItems()
        Call GoodToGo()

        blnVendorSelectAll = False
    End Sub

    ''' <summary>
    ''' Same toggle as for vendors, but the vendor list is not refilled afterwards.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAllItems.Click
        If Me.lvwItems.Items.Count = 0 Then Exit Sub

        If Me.lvwItems.SelectedItems.Count = Me.lvwItems.Items.Count Then
            For Each li As ListViewItem In Me.lvwItems.Items
                li.Selected = False
            Next
        Else
            For Each li As ListViewItem In Me.lvwItems.Items
                li.Selected = True
            Next
            Me.lvwItems.Focus()
        End If
        Call GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwNames.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwItems.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' OK needs at least one vendor unless All is chosen, and always at least one item. For
    ''' example, All checked with 0 vendors and 1 item enables it; Selected checked with 0 vendors
    ''' disables it.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.lvwNames.SelectedItems.Count = 0 And Me.optAll.Checked = False Then
            Me.OK_Button.Enabled = False
            Exit Sub
        ElseIf Me.lvwItems.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        Me.OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the button losing its check and the one gaining it, so
    ''' refilling only on the gaining side keeps it to one refill per switch.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAssets.CheckedChanged
        If Me.optAssets.Checked = True Then
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAcctSets.CheckedChanged
        If Me.optAcctSets.Checked = True Then
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optItem.CheckedChanged
        If Me.optItem.Checked = True Then
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optService.CheckedChanged
        If Me.optService.Checked = True Then
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optAllItems_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAllItems.CheckedChanged
        If Me.optAllItems.Checked = True Then
            Call RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' The search box can be typed in only while search mode is on. Leaving search mode does not
    ''' refill here; the newly checked option's own handler does.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSearch.CheckedChanged
        Me.txtSearch.Enabled = Me.optSearch.Checked
        If Me.optSearch.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' With All chosen the vendor list cannot be used, and GoodToGo skips the vendor check, so no
    ''' vendor needs to be selected.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAll.CheckedChanged
        If Me.optAll.Checked = True Then
            Me.lvwNames.Enabled = False
            Me.cmdSelectAll.Enabled = False
            Call RefreshForm()
        Else
            Me.lvwNames.Enabled = True
            Me.cmdSelectAll.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Refilling here drops the search filter, because RefreshForm checks only optSearch.
    ''' </summary>
    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSelected.CheckedChanged
        If Me.optSelected.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Each change re-queries. Under 3 characters the list is just cleared, so typing "ab" empties
    ''' it and "abc" fills it.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' A double-click on either list counts as OK only when GoodToGo has enabled it, so the same
    ''' date and count checks still run.
    ''' </summary>
    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwNames.DoubleClick, lvwItems.DoubleClick
        If OK_Button.Enabled = True Then Call OK_Button_Click(sender, e)
    End Sub
End Class
End Namespace
