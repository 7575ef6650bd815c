' Shows a selection dialog for a where-used report, where the user picks a record kind (account
' sets, inventory accounts, categories, or inventory items of type 1, type 4, or any type but 5)
' and then selects one or more entries from a list view. Every option button, the inactive check
' box and the search box call RefreshFormItems. RefreshFormItems builds a parameterized query on
' the shared connection cn, refills lvwItems and then calls GoodToGo. GoodToGo enables OK only
' while at least one row is selected. OK closes the dialog with DialogResult.OK.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManItemWhereUsedSetup

    ''' <summary>
    ''' Runs when the form loads. If no record kind is checked, it defaults to inventory accounts
    ''' with active items. Checking optAssets here raises optAssets_CheckedChanged, which fills the
    ''' list before the form is shown. If a kind was already checked, the list waits for the next
    ''' change that calls RefreshFormItems.
    ''' </summary>
    Private Sub frmRptManItemWhereUsedSetup_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If optAcctSets.Checked = False And
            optAll.Checked = False And
            optAssets.Checked = False And
            optCategory.Checked = False And
            optItem.Checked = False And
            optService.Checked = False Then
            optAssets.Checked = True
            optActiveItems.Checked = True
        Else
            'Do Nothing
        End If

        'Adjust for High DPI monitors
        Dim x As Integer
        ' DpiX and DpiY are Singles, so they are converted to Integer when stored here.
        Dim y As Integer
        Using g As Graphics = Me.CreateGraphics
            x = g.DpiX
            y = g.DpiY
        End Using
        ' Fonts are resized only for a horizontal DPI strictly between 100 and 125, such as 120.
        ' The standard 96 DPI and 125 or higher leave the designer fonts unchanged.
        If x > 100 And x < 125 Then
            Dim lstString As New List(Of String)
            Dim FormFont As New FontResize

            ' Passes an empty list to the shared FontResize.ChangeFontSize together with the form.
            FontResize.ChangeFontSize(Me, lstString)
        Else
            'Do Nothing
        End If
    End Sub

    ''' <summary>
    ''' Closing with DialogResult.OK is the dialog's only result path in this class. The caller
    ''' reads the selection from the form after it closes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Item, service and all-items modes disable the active/inactive/all option buttons and drive
    ''' them from this check box. For the other modes the buttons are left as the user set them. The
    ''' query itself reads only chkInactiveItems, so the list is reloaded in every mode.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        If optItem.Checked = True Or optService.Checked = True Or optAll.Checked = True Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        Else
            'Do Nothing
        End If
        Call RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Toggles between selecting every row and clearing the selection. When every row is already
    ''' selected it clears them all; any partial or empty selection becomes a full one. A nonzero
    ''' Items.Count converts to True, so an empty list does nothing.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count Then
            If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
                ' Each change of Selected raises SelectedIndexChanged, so GoodToGo also runs once
                ' per row during the loop.
                For Each itmX As ListViewItem In lvwItems.Items
                    itmX.Selected = False
                Next
            Else
                For Each itmX As ListViewItem In lvwItems.Items
                    itmX.Selected = True
                Next
                ' Gives the list focus after selecting, so the highlighted rows show as an active
                ' selection.
                lvwItems.Focus()
            End If
            Call GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the OK button in step with every click or keyboard change of the selection.
    ''' </summary>
    Private Sub lvwItems_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Only the newly checked button reloads the list, because the handler of the button being
    ''' unchecked takes the Else path. In this mode the active/inactive/all buttons stay enabled for
    ''' the user.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(sender As Object, e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked Then
            ' Clearing a non-empty search box first raises txtSearch_TextChanged, which reloads
            ' the list once. The explicit call below then reloads it again with the new mode.
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            Call RefreshFormItems()
        Else
            'Do Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as optAssets_CheckedChanged, but for account sets: clear the search, enable the
    ''' three status buttons, reload.
    ''' </summary>
    Private Sub optAcctSets_CheckedChanged(sender As Object, e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            Call RefreshFormItems()
        Else
            'Do Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the other list modes, for inventory categories. The category security filter
    ''' is applied later in RefreshFormItems.
    ''' </summary>
    Private Sub optCategory_CheckedChanged(sender As Object, e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
            Call RefreshFormItems()
        Else
            'Do Nothing
        End If
    End Sub

    ''' <summary>
    ''' Handles optItem despite its name. The three status buttons are disabled and mirrored from
    ''' chkInactiveItems. For example, with the box checked, optAllItems becomes checked and
    ''' optActiveItems unchecked.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(sender As Object, e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            Call RefreshFormItems()
        Else
            'Do Nothing
        End If
    End Sub

    ''' <summary>
    ''' Service mode follows the same steps as optItem, querying type 4 items instead of type 1.
    ''' </summary>
    Private Sub optService_CheckedChanged(sender As Object, e As System.EventArgs) Handles optService.CheckedChanged

        If optService.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            Call RefreshFormItems()
        Else
            'Do Nothing
        End If
    End Sub

    ''' <summary>
    ''' All-items mode follows the same steps, querying every item type except 5.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As Object, e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            Call RefreshFormItems()
        Else
            'Do Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reloads on every keystroke, so each character typed runs a new query against the database.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        Call RefreshFormItems()
    End Sub

    ''' <summary>
    ''' OK is enabled exactly when one or more rows are selected. After a refresh clears the list,
    ''' this disables it until the user selects again.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds lvwItems from the database for whichever record kind is checked. Each branch starts
    ''' from an active-only or all-rows query depending on chkInactiveItems, then adds a substring
    ''' search on code or description when txtSearch is not empty. The three item modes and
    ''' categories also get the category security filter and a sort order. If no kind is checked,
    ''' strSQL stays empty, and the failed execution is reported through ErrorDialog.
    ''' </summary>
    Private Sub RefreshFormItems()
        ' A fresh command per call means @SQstrSearch and @SQUserName are added at most once each.
        ' Parameters from earlier refreshes never carry over.
        Dim oCmd As New SqlCommand
        Dim strSQL As String = ""
        Try
            ' The shared connection is opened only if needed and is closed again in the Finally
            ' block, so it is open only while this method runs.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            With Me.lvwItems
                ' BeginUpdate suspends drawing while rows are cleared and added. The Finally block
                ' always calls EndUpdate, so the list repaints even after an error.
                .BeginUpdate()
                .Items.Clear()
                oCmd.Connection = cn
            End With

            If optAcctSets.Checked Then
                If Not chkInactiveItems.Checked Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) "
                    If txtSearch.Text.Length > 0 Then
                        ' The search text is sent as a parameter and wrapped in % on the server,
                        ' matching it anywhere in either column. For example, typing 12 matches
                        ' 120 and A12B.
                        strSQL = strSQL & "AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                Else
                    ' With inactive rows included there is no base WHERE clause, so the search
                    ' condition below has to start its own WHERE.
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "WHERE (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                End If
                ' No space is added before ORDER BY. This still parses because the text before it
                ' ends with either a space or a closing parenthesis.
                strSQL = strSQL & "ORDER BY strAcctSet"
            ElseIf optAssets.Checked Then
                If Not chkInactiveItems.Checked Then
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) "
                    If txtSearch.Text.Length > 0 Then
                        ' The account number is compared with LIKE, so the server converts it to
                        ' text and the search matches digits anywhere in the number.
                        strSQL = strSQL & "AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                End If
                strSQL = strSQL & "ORDER BY intGLNumber"
            ElseIf optCategory.Checked Then
                If Not chkInactiveItems.Checked Then
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                Else
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                End If
                'this it show the user the categories they are authorized to see
                If Not MainForm.blnBPToolsMode Then
                    ' A WHERE is added only when the query has none yet. That happens just for
                    ' categories with inactive rows included and an empty search; every other
                    ' query already has one. Example: that case gives "FROM tblInvCat  WHERE
                    ' strCategory IN (...)ORDER BY strCategory".
                    strSQL = strSQL & IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN " & _
                                     "(SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                                     "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " & _
                                     "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    ' The subquery keeps a category if it has no rows in tblInvCatSec, or if one
                    ' of its rows names the current user. For example, a category without security
                    ' rows is visible to everyone, while one with rows for two users is visible
                    ' only to those two.
                    oCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                strSQL = strSQL & "ORDER BY strCategory"

                'Run Active<>Inactive Items by  Invetory
            ElseIf optItem.Checked Then
                If Not chkInactiveItems.Checked Then
                    ' Type 1 items excluding rows flagged bitOtherCmp. intType is selected but not
                    ' shown in the list.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                End If
                'this it show the user the categories they are authorized to see
                If Not MainForm.blnBPToolsMode Then
                    ' Items are filtered on their own strCategory column with the same security
                    ' subquery used for categories. Item queries always contain WHERE, so this
                    ' always appends AND.
                    strSQL = strSQL & IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN " & _
                                     "(SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                                     "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " & _
                                     "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    oCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                ' The user preference PL_InvSortDescription decides whether items are ordered by
                ' part number or by description. This applies to the three item modes only.
                If PL_InvSortDescription = False Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL & " ORDER BY strDesc"
                End If
            ElseIf optService.Checked Then
                If Not chkInactiveItems.Checked Then
                    ' Service mode: type 4 items, with the same inactive, bitOtherCmp, search,
                    ' security and sort handling as type 1.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                End If
                'this it show the user the categories they are authorized to see
                If Not MainForm.blnBPToolsMode Then
                    strSQL = strSQL & IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN " & _
                                    "(SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                                    "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " & _
                                    "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    oCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL & " ORDER BY strDesc"
                End If

            ElseIf optAll.Checked Then
                If Not chkInactiveItems.Checked Then
                    ' All-items mode keeps every type except 5 and otherwise follows the type 1
                    ' branch.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0 "
                    If txtSearch.Text.Length > 0 Then
                        strSQL = strSQL & "AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        oCmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    Else
                        'txtSearch is empty skip
                    End If
                End If
                'this it show the user the categories they are authorized to see
                If Not MainForm.blnBPToolsMode Then
                    strSQL = strSQL & IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN " & _
                                    "(SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                                    "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " & _
                                    "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    oCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                If PL_InvSortDescription = False Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL & " ORDER BY strDesc"
                End If
            Else
            End If
            oCmd.CommandText = strSQL
            ' Every query puts the code in column 0 and the description in column 1. That is all
            ' the fill loop reads, whatever the mode.
            Using oRead As SqlDataReader = oCmd.ExecuteReader
                Do While oRead.Read
                    ' Only the first two columns are shown; intType is read but not displayed.
                    ' CStr throws on a database null in the first column. That ends the fill and
                    ' shows the error dialog with only the rows added so far. A null description
                    ' is shown as an empty string.
                    lvwItems.Items.Add(CStr(oRead.Item(0))).SubItems.Add(oRead.Item(1).ToString())
                Loop
                oRead.Close()
            End Using
            ' Rows were just cleared and re-added, so the selection is empty here and this
            ' disables OK.
            Call GoodToGo()
        Catch ex As Exception
            ' Any failure, including opening the connection or building or running the query, is
            ' shown in the error dialog instead of being thrown to the caller.
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                ' Errors raised while closing are swallowed, so a failed close never hides the
                ' original exception or reaches the user.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
