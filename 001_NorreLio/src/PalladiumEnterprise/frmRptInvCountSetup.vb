' Sets up an inventory count report by letting the user choose a location and then pick account
' sets, inventory GL accounts, categories or items from a searchable list. On load, the location
' box is filled with the locations the current user may see, and the Assets view is selected,
' which fills the list. Each option button, the search box, the inactive checkbox and the location
' box rebuild the list through RefreshFormItems. That method opens the shared connection `cn`,
' builds one query for the chosen view and closes the connection again. GoodToGo enables OK only
' while at least one list entry and a location are selected, and `blnLoadForm` stops location
' changes from refreshing the list while the form is still loading.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvCountSetup
    ''' <summary>
    ''' True only while the load handler fills and preselects `cboLocation`, so
    ''' cboLocation_SelectedIndexChanged skips its refresh during that time.
    ''' </summary>
    Private blnLoadForm As Boolean = False

    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Filling only happens while nothing is selected, so a second Load on the same instance
        ' with a location already chosen keeps the existing entries instead of adding duplicates.
        If Me.cboLocation.SelectedIndex < 0 Then
            Me.blnLoadForm = True
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' The LEFT JOIN keeps every location and matches only the current user's security
                ' row, so column 2 is that user's name or an empty string; column 1 counts all
                ' security rows for the location.
                Dim cmd As New SqlClient.SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", cn)
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

                Using rs As SqlClient.SqlDataReader = cmd.ExecuteReader
                    Do While rs.Read
                        ' And binds tighter than Or, so a location is listed when it has no
                        ' security rows at all, or when it has some and one of them is the current
                        ' user's. For example, a location with 3 rows and no row for this user
                        ' gives count 3 and '' and is skipped.
                        If CInt(rs(1)) = 0 Or CInt(rs(1)) > 0 And CStr(rs(2)) <> "" Then Me.cboLocation.Items.Add(CStr(rs(0)))
                    Loop
                    rs.Close()
                End Using

                ' FindStringExact returns -1 when the default location is not listed, which leaves
                ' the box empty and keeps OK disabled until the user picks a location.
                Me.cboLocation.SelectedIndex = Me.cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)

                If Me.optActiveItems.Checked = False And Me.optInactiveItems.Checked = False And Me.optAllItems.Checked = False Then
                    Me.optActiveItems.Checked = True
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
            Me.blnLoadForm = False
            ' This runs after `blnLoadForm` is cleared. Checking the option raises
            ' optAssets_CheckedChanged, which gives the first list fill; if the option was already
            ' checked, no event fires.
            Me.optAssets.Checked = True
        End If

        Dim iDPI As Integer
        Using g As System.Drawing.Graphics = Me.CreateGraphics
            iDPI = g.DpiX
            Dim iDpiYNotUsed As Integer = g.DpiY
        End Using
        ' Fonts are resized only for a horizontal DPI strictly between 100 and 124, so the
        ' standard 96 and 125 and above are left alone. The empty list is passed to
        ' ChangeFontSize.
        If 100 < iDPI And 125 > iDPI Then
            Dim lstControls As New Generic.List(Of String)
            Dim FR As New FontResize
            FontResize.ChangeFontSize(Me, lstControls)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        ' In item mode, the Active/All options are disabled and just mirror this checkbox, so they
        ' are kept in step here.
        If Me.optItems.Checked Then
            Me.optAllItems.Checked = Me.chkInactiveItems.Checked
            Me.optActiveItems.Checked = Not Me.chkInactiveItems.Checked
        End If
        Me.RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Rebuilds `lvwItems` from the view chosen by the option buttons. Each query returns code and
    ''' description as its first two columns, which become the item text and its single subitem. The
    ''' inactive checkbox drops the active-only condition, and a non-empty search adds a contains
    ''' match on both columns.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate is paired with EndUpdate in Finally, so the list view repaints even when
            ' the query throws.
            Me.lvwItems.BeginUpdate()
            Me.lvwItems.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            Dim strCmd As String = ""
            If Me.optAcctSets.Checked Then
                If Me.chkInactiveItems.Checked = False Then
                    strCmd = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0) AND (blnBuyout = 0)"
                Else
                    strCmd = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnService = 0) AND (blnBuyout = 0)"
                End If
                If Me.txtSearch.Text.Length > 0 Then
                    strCmd = strCmd & " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                End If
                strCmd = strCmd & " ORDER BY strAcctSet"
            ElseIf Me.optAssets.Checked Then
                If Me.chkInactiveItems.Checked = False Then
                    strCmd = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0)"
                Else
                    strCmd = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1)"
                End If
                If Me.txtSearch.Text.Length > 0 Then
                    strCmd = strCmd & " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                End If
                strCmd = strCmd & " ORDER BY intGLNumber"
            ElseIf Me.optCategory.Checked Then
                If Me.chkInactiveItems.Checked = False Then
                    strCmd = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If Me.txtSearch.Text.Length > 0 Then
                        strCmd = strCmd & " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                    End If
                Else
                    strCmd = "SELECT strCategory, strDesc FROM tblInvCat"
                    If Me.txtSearch.Text.Length > 0 Then
                        strCmd = strCmd & " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                    End If
                End If
                If MainForm.blnBPToolsMode = False Then
                    ' The security clause needs WHERE or AND depending on what is already there.
                    ' With inactive entries included and no search text, the query has no WHERE,
                    ' so " WHERE" is used. The clause keeps categories that have no security rows,
                    ' or that have rows including one for the current user. It is skipped in
                    ' `blnBPToolsMode`.
                    strCmd = strCmd & IIf(strCmd.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                strCmd = strCmd & " ORDER BY strCategory"
            ElseIf Me.optItems.Checked Then
                If Me.chkInactiveItems.Checked = False Then
                    ' Lists only items of type 1 that are not flagged `bitOtherCmp` and that have
                    ' an active extension row at the selected location. The inactive checkbox
                    ' removes only the item-level inactive test.
                    strCmd = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.intType = 1) AND tblInv.bitOtherCmp = 0 AND (tblInv.bitInactive = 0) AND (tblInvExt.strLocName = @SQstrLocName) AND (tblInvExt.bitInactive = 0)"
                Else
                    strCmd = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.intType = 1) AND tblInv.bitOtherCmp = 0 AND (tblInvExt.strLocName = @SQstrLocName) AND (tblInvExt.bitInactive = 0)"
                End If
                If Me.txtSearch.Text.Length > 0 Then
                    strCmd = strCmd & " AND (tblInv.strPartNumber LIKE '%' + @SQstrSearch + '%' OR tblInv.strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                End If
                If MainForm.blnBPToolsMode = False Then
                    ' Here the base query always contains " WHERE ", so the category security
                    ' clause is always joined with AND.
                    strCmd = strCmd & IIf(strCmd.Contains(" WHERE "), " AND", " WHERE") & " tblInv.strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    strCmd = strCmd & " ORDER BY tblInv.strPartNumber"
                Else
                    strCmd = strCmd & " ORDER BY tblInv.strDesc"
                End If
                ' The location parameter comes from the combo text, so an empty location matches
                ' no extension rows and the list stays empty.
                cmd.Parameters.AddWithValue("@SQstrLocName", Me.cboLocation.Text)
            End If

            cmd.CommandText = strCmd

            Using rs As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While rs.Read
                    Me.lvwItems.Items.Add(CStr(rs(0))).SubItems.Add(CStr(rs(1)))
                Loop
                rs.Close()
            End Using
            ' The old selection is gone after Clear, so the OK button state is worked out again.
            Me.GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Me.lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        ' Acts as a toggle: if every entry is already selected, all are deselected; otherwise all
        ' are selected and focus moves to the list so the selection stays visible.
        If Me.lvwItems.Items.Count = 0 Then
            Exit Sub
        ElseIf Me.lvwItems.SelectedItems.Count = Me.lvwItems.Items.Count Then
            For Each itmX As ListViewItem In Me.lvwItems.Items
                itmX.Selected = False
            Next
        Else
            For Each itmX As ListViewItem In Me.lvwItems.Items
                itmX.Selected = True
            Next
            Me.lvwItems.Focus()
        End If
        Me.GoodToGo()
    End Sub

Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        Me.GoodToGo()
    End Sub

    ''' <summary>
    ''' OK needs both a list selection and a location from the combo list. A location typed in
    ''' without a match leaves SelectedIndex at -1.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.lvwItems.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If

        If Me.cboLocation.SelectedIndex < 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If

        Me.OK_Button.Enabled = True
    End Sub

    Private Sub optAssets_CheckedChanged(sender As Object, e As EventArgs) Handles optAssets.CheckedChanged
        If Me.optAssets.Checked Then
            ' Clearing a non-empty search box raises txtSearch_TextChanged, which refreshes once
            ' before the explicit refresh on the next line; the same applies to the other option
            ' handlers.
            Me.txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(sender As Object, e As EventArgs) Handles optAcctSets.CheckedChanged
        If Me.optAcctSets.Checked Then
            Me.txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(sender As Object, e As EventArgs) Handles optCategory.CheckedChanged
        If Me.optCategory.Checked Then
            Me.txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Handles `optItems`. Item mode locks the Active/Inactive/All options and drives them from
    ''' `chkInactiveItems`; leaving item mode unlocks them without changing their values.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(sender As Object, e As EventArgs) Handles optItems.CheckedChanged
        If Me.optItems.Checked Then
            Me.txtSearch.Text = ""
            Me.optActiveItems.Enabled = False
            Me.optInactiveItems.Enabled = False
            Me.optAllItems.Enabled = False
            Me.optAllItems.Checked = Me.chkInactiveItems.Checked
            Me.optActiveItems.Checked = Not Me.chkInactiveItems.Checked
            RefreshFormItems()
        Else
            Me.optActiveItems.Enabled = True
            Me.optInactiveItems.Enabled = True
            Me.optAllItems.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke runs a full database query with the current text.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshFormItems()
    End Sub

    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        ' The location filters only the item query, but a refresh runs whatever view is chosen,
        ' once loading has finished.
        If Me.blnLoadForm = False Then RefreshFormItems()
    End Sub

End Class
End Namespace
