' A dialog lets the user pick either inventory categories or inventory parts (intType 1,
' bitOtherCmp 0) for a report, filtered by search text, an inactive-items checkbox and per-user
' category security. Every change to the mode options, the checkbox or the search box calls
' RefreshFormItems, which builds a parameterized query on the shared connection cn and refills
' lvwItems with code and description. It then calls GoodToGo, so OK is enabled only while
' something is selected. OK and Cancel just set DialogResult and close, leaving the caller to read
' the selection.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvRepackingSetup

#Region " Form Events "

    ''' <summary>
    ''' Checking optItems fires optFixed_CheckedChanged when it was not already checked, and that
    ''' handler performs the first list load.
    ''' </summary>
    Private Sub frmRptInvRepackingSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        optActiveItems.Checked = True
        optItems.Checked = True

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' In item mode the disabled status options mirror the checkbox so they show the filter in
    ''' effect; in category mode they are left alone. The list is refreshed in both modes.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged

        If optItems.Checked Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If

        RefreshFormItems()

    End Sub

#End Region

#Region " Functions "

    Private Sub RefreshFormItems()

        Try

            ' The connection is opened here and closed in Finally, so every refresh leaves cn
            ' closed whether the query succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate is matched by EndUpdate in Finally, so the list repaints even after an
            ' error.
            Me.lvwItems.BeginUpdate()
            Me.lvwItems.Items.Clear()

            Dim sqcLookup As New SqlClient.SqlCommand
            sqcLookup.Connection = cn
            Dim strsql As String = ""

            If Me.optCategory.Checked Then

                'display items inside of categories
                If Not chkInactiveItems.Checked Then
                    ' Only this branch always starts a WHERE clause. With inactive items included
                    ' and an empty search, the query has no WHERE at all, which the security
                    ' clause below must handle.
                    strsql = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        strsql &= " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        sqcLookup.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                    End If
                Else
                    strsql = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearch.Text.Length > 0 Then
                        strsql &= " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        sqcLookup.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                    End If
                End If

                'show allowed categories
                If (Not MainForm.blnBPToolsMode) Then

                    ' Adds AND or WHERE depending on whether a WHERE already exists. With inactive
                    ' included and no search, this gives "FROM tblInvCat WHERE strCategory IN
                    ' (...)". A category passes if it has no tblInvCatSec rows, or if one of its
                    ' rows names the current user. The filter is skipped in BPTools mode.
                    strsql &= IIf(strsql.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat" _
                            & " LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory" _
                            & " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" _
                            & " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR" _
                            & " (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" _
                            & " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"

                    sqcLookup.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

                End If

                strsql &= " ORDER BY strCategory"

            ElseIf Me.optItems.Checked Then

                'display inventory parts
                If Not chkInactiveItems.Checked Then
                    ' Both item queries already contain WHERE, so the search and security clauses
                    ' can always append AND.
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1 AND tblInv.bitOtherCmp = 0)"
                End If

                'search item numbers
                If txtSearch.Text.Length > 0 Then
                    strsql &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    sqcLookup.Parameters.AddWithValue("@SQstrSearch", Me.txtSearch.Text)
                End If

                'show allowed categories
                If (Not MainForm.blnBPToolsMode) Then

                    ' Here strCategory is the part's category column in tblInv, so parts are
                    ' limited to categories the user may see.
                    strsql &= IIf(strsql.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat" _
                            & " LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory" _
                            & " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" _
                            & " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR" _
                            & " (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec" _
                            & " WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"

                    sqcLookup.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

                End If

                'sort parts
                If Not PL_InvSortDescription Then
                    strsql &= " ORDER BY strPartNumber"
                Else
                    strsql &= " ORDER BY strDesc"
                End If

            End If

            sqcLookup.CommandText = strsql

            ' Column 0 becomes the item text and column 1 its subitem. intType is selected in item
            ' mode but not displayed.
            Using reader As SqlDataReader = sqcLookup.ExecuteReader()

                Do While reader.Read
                    ' Add the item to the ListView.
                    Me.lvwItems.Items.Add(CStr(reader(0))).SubItems.Add(CStr(reader(1)))
                Loop
                reader.Close()

            End Using

            ' Items.Clear dropped any selection, so OK is normally disabled after a refresh.
            Me.GoodToGo()

        Catch ex As Exception

            ' The error is shown and the list keeps whatever rows were added before the failure.
            ErrorDialog.Show(ex, Me, False)

        Finally

            Me.lvwItems.EndUpdate()

            Try

                ' Errors while closing are swallowed so they cannot replace an error already
                ' reported.
                If (cn.State <> ConnectionState.Closed) Then cn.Close()

            Catch
            End Try

        End Try

    End Sub

    Private Sub GoodToGo()

        ' OK requires at least one selected row, so an empty list or empty selection cannot be
        ' confirmed.
        If Me.lvwItems.SelectedItems.Count = 0 Then
            'nothing selected
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If

    End Sub

#End Region

#Region " Controls "

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged

        ' Clearing a non-empty search box fires txtSearch_TextChanged, which refreshes once before
        ' the explicit refresh below.
        If optCategory.Checked Then

            'empty search box
            Me.txtSearch.Text = ""

            ' In category mode the status options are enabled.
            Me.optActiveItems.Enabled = True
            Me.optInactiveItems.Enabled = True
            Me.optAllItems.Enabled = True

            RefreshFormItems()

        End If

    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged

        If optItems.Checked Then

            'empty search box
            Me.txtSearch.Text = ""

            ' In item mode the status options are disabled and only follow chkInactiveItems.
            Me.optActiveItems.Enabled = False
            Me.optInactiveItems.Enabled = False
            Me.optAllItems.Enabled = False

            Me.optActiveItems.Checked = Not chkInactiveItems.Checked
            Me.optAllItems.Checked = chkInactiveItems.Checked

            RefreshFormItems()

        End If

    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Each keystroke reruns the query against the database.
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Acts as a toggle: when every row is selected it clears the selection, otherwise it selects
    ''' all rows. An empty list is ignored.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdSelectAllItems.Click

        If lvwItems.Items.Count <> 0 Then

            If Me.lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
                For Each itm As ListViewItem In Me.lvwItems.Items
                    itm.Selected = False
                Next
            Else
                For Each itm As ListViewItem In Me.lvwItems.Items
                    itm.Selected = True
                Next
                ' Focus moves to the list after selecting all rows.
                lvwItems.Focus()
            End If

            ' Re-evaluates OK, since the selection changed without going through the list's own
            ' event order.
            GoodToGo()

        End If

    End Sub

#End Region

End Class
End Namespace
