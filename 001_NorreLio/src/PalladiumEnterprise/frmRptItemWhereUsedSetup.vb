' Shows a selection dialog whose list comes from one of six sources: account sets, inventory
' accounts, inventory categories, or inventory rows of type 1, of type 4, or of any type but 5.
' The source option, the inactive checkbox and the search box all call RefreshFormItems. That
' method builds a parameterized query on the shared connection cn, refills lvwItems and then calls
' GoodToGo. GoodToGo enables OK only while at least one row is selected. OK closes the form with
' DialogResult.OK and leaves the chosen rows selected in lvwItems.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptItemWhereUsedSetup

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        ' The checkbox is copied into optAllItems and optActiveItems only for the three inventory
        ' sources. Their handlers disable those buttons, so this is the only thing that keeps them
        ' matched to the checkbox. For the other sources the user sets those buttons directly.
        If optItem.Checked Or optService.Checked Or optAll.Checked Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If
        Call RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on every call. Each branch has the same pattern: with the
    ''' inactive box unchecked it adds an inactive-flag filter; checked, it drops that filter, so
    ''' active and inactive rows both appear. Search text goes in as a parameter and is wrapped in %
    ''' wildcards inside the SQL.
    ''' </summary>
    Private Sub RefreshFormItems()

        Try
            ' The connection is opened here only if needed and closed again in the Finally block,
            ' so cn is left closed between refreshes.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate is paired with EndUpdate in Finally, so the list repaints even when the
            ' query throws.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim SQCM As New SqlClient.SqlCommand
            SQCM.Connection = cn

            Dim SQstrCommandText As String = ""

            If optAcctSets.Checked Then
                If chkInactiveItems.Checked = False Then
                    SQstrCommandText = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) "
                    If txtSearch.Text.Length > 0 Then
                        ' Example: account sets, active only, search "AB" gives "... WHERE
                        ' (blnInactive = 0) AND (strAcctSet LIKE '%' + @SQstrSearch + '%'
                        ' ...)ORDER BY strAcctSet". Without the search, the trailing space after
                        ' the first clause separates ORDER BY.
                        SQstrCommandText &= "AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    SQstrCommandText = "SELECT strAcctSet, strDesc FROM tblAccountSets "
                    If txtSearch.Text.Length > 0 Then
                        ' With inactive rows included there is no WHERE yet, so the search clause
                        ' has to open one itself.
                        SQstrCommandText &= "WHERE (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                SQstrCommandText &= "ORDER BY strAcctSet"
            ElseIf optAssets.Checked Then
                If chkInactiveItems.Checked = False Then
                    SQstrCommandText = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    SQstrCommandText = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                SQstrCommandText &= "ORDER BY intGLNumber"
            ElseIf optCategory.Checked Then
                If chkInactiveItems.Checked = False Then
                    SQstrCommandText = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    SQstrCommandText = "SELECT strCategory, strDesc FROM tblInvCat "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                ' Adds a category access filter unless blnBPToolsMode is set. A category with no
                ' tblInvCatSec rows is visible to everyone. A category with rows is visible only
                ' if one of them names the current user. Example: category A with no rows is
                ' listed; category B with a row only for user X is listed only when X is signed
                ' in.
                If Not MainForm.blnBPToolsMode Then
                    ' The Contains test picks AND or WHERE. With inactive rows included and no
                    ' search, the query has no WHERE yet, so one is started here.
                    SQstrCommandText &= IIf(SQstrCommandText.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    SQCM.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                SQstrCommandText &= "ORDER BY strCategory"
            ElseIf optItem.Checked Then
                If chkInactiveItems.Checked = False Then
                    ' Type 1 rows only, and bitOtherCmp must be 0. The service and all branches
                    ' differ only in the intType test (4, or anything but 5).
                    SQstrCommandText = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    SQstrCommandText = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                If Not MainForm.blnBPToolsMode Then
                    SQstrCommandText &= IIf(SQstrCommandText.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    SQCM.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                ' Inventory sources sort by part number unless PL_InvSortDescription asks for
                ' description order. The other sources always sort by their code column.
                If Not PL_InvSortDescription Then
                    SQstrCommandText &= " ORDER BY strPartNumber"
                Else
                    SQstrCommandText &= " ORDER BY strDesc"
                End If
            ElseIf optService.Checked Then
                If chkInactiveItems.Checked = False Then
                    SQstrCommandText = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    SQstrCommandText = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                If Not MainForm.blnBPToolsMode Then
                    SQstrCommandText &= IIf(SQstrCommandText.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    SQCM.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If Not PL_InvSortDescription Then
                    SQstrCommandText &= " ORDER BY strPartNumber"
                Else
                    SQstrCommandText &= " ORDER BY strDesc"
                End If
            ElseIf optAll.Checked Then
                If chkInactiveItems.Checked = False Then
                    SQstrCommandText = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    SQstrCommandText = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        SQstrCommandText &= "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        SQCM.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                If Not MainForm.blnBPToolsMode Then
                    SQstrCommandText &= IIf(SQstrCommandText.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    SQCM.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If Not PL_InvSortDescription Then
                    SQstrCommandText &= " ORDER BY strPartNumber"
                Else
                    SQstrCommandText &= " ORDER BY strDesc"
                End If
            End If
            SQCM.CommandText = SQstrCommandText
            Using SQDR As SqlClient.SqlDataReader = SQCM.ExecuteReader
                While SQDR.Read
                    ' Column 0 becomes the row text and column 1 a subitem. The intType column
                    ' selected for inventory sources is not displayed.
                    With lvwItems.Items.Add(CStr(SQDR.Item(0)))
                        .SubItems.Add(CStr(SQDR.Item(1)))
                    End With
                End While
                SQDR.Close()
            End Using

            ' Clearing the list removed any selection, so this normally disables OK until the user
            ' picks again.
            Call GoodToGo()

        Catch Ex As Exception
            ' On failure the list keeps whatever rows were added before the error.
            ErrorDialog.Show(Ex, Me, False)
        Finally
            Me.lvwItems.EndUpdate()
            Try
                ' A ConnectionState value used as a Boolean is true for any state but Closed (0).
                ' Errors from Close are swallowed so they do not mask the original one.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the selection. Example: with 5 rows and all 5 selected, every row is cleared; with 3
    ''' of 5 selected, all 5 become selected. Focus moves to the list so the highlight shows.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each Item As ListViewItem In lvwItems.Items
                Item.Selected = False
            Next
        Else
            For Each Item As ListViewItem In lvwItems.Items
                Item.Selected = True
            Next
            lvwItems.Focus()
        End If
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Keeps OK's enabled state in step with every click in the list.
    ''' </summary>
    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is the only way the form closes with DialogResult.OK, so an empty selection can never be
    ''' returned.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the button being cleared and the one being set. The guard
    ''' makes only the newly checked source act.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked Then
            ' If the box held text, clearing it raises TextChanged, which refreshes once before
            ' the explicit refresh below. If it was already empty, no event fires.
            txtSearch.Text = ""
            ' Non-inventory sources let the user work the active/inactive/all buttons directly.
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            Call RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Handles optItem, the type 1 inventory source, despite its name.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then
            txtSearch.Text = ""
            ' For inventory sources these buttons are locked and instead follow chkInactiveItems,
            ' matching what the query filters on.
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            Call RefreshFormItems()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            Call RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke reruns the full query against the database.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Call RefreshFormItems()
    End Sub

    Private Sub frmRptItemWhereUsedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If any source is already checked when the form loads, it is kept. Otherwise inventory
        ' accounts with active rows become the default. Setting optAssets here fires its handler,
        ' which loads the first list.
        If optAcctSets.Checked = False And _
            optAll.Checked = False And _
            optAssets.Checked = False And _
            optCategory.Checked = False And _
            optItem.Checked = False And _
            optService.Checked = False Then
            optAssets.Checked = True
            optActiveItems.Checked = True
        End If

        'HIGH DPI SUPPORT
        Dim DPI As Integer
        ' Only the horizontal DPI is used below; DPIy is read but not used.
        Using gfx As Graphics = Me.CreateGraphics()
            DPI = CType(gfx.DpiX, Integer)
            Dim DPIy As Integer = CType(gfx.DpiY, Integer)
        End Using

        ' Only scaling strictly between 100 and 125 DPI resizes the fonts. For example, 120 DPI
        ' (125% scaling) triggers it, while 96 and 144 do not. The form itself is passed to
        ' ChangeFontSize together with an empty list.
        If DPI > 100 And DPI < 125 Then
            Dim FNotinclude As List(Of String) = New List(Of String)
            Dim CLC As New FontResize
            FontResize.ChangeFontSize(Me, FNotinclude)
        End If
        'HIGH DPI SUPPORT
    End Sub
End Class
End Namespace
