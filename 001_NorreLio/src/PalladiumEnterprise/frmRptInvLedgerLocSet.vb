' Collects the settings for an inventory ledger report limited to one location. On load it fills
' the location list with the locations the current user may see. It also sets the date limits and
' the default options, and enlarges fonts at some screen DPI settings. The option buttons, the
' inactive checkbox and the search box all lead to RefreshFormItems, which builds a query for the
' chosen kind of item and refills the list view. GoodToGo keeps OK enabled only while a location
' and at least one item are chosen. Each query method opens the shared connection cn and closes it
' in its Finally block.
Imports NorreLio.Palladium.Common.Settings
Imports System.Runtime.InteropServices

Namespace NorreLio.PalladiumEnterprise

Public Class frmRptInvLedgerLocSet
    ''' <summary>
    ''' Setup runs only while no location is selected, so a form instance whose combo already holds
    ''' a selection keeps its list, dates and options.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If cboLocation.SelectedIndex < 0 Then
            ' get the location names
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' For each location the query returns its name, its number of security rows, and
                ' the current user's name when a security row for that user exists, or '' when
                ' none does. For example, a location with two security rows, neither for this
                ' user, returns 2 and ''.
                Dim cmd As New SqlClient.SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), " &
                                                    "ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName", cn)
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While reader.Read
                        ' load location if there is no security or if it matches the current user
                        If (CType(reader(1), Integer) = 0) Or ((CType(reader(1), Integer) > 0) And (CType(reader(2), String) <> "")) Then
                            ' A location is added when it has no security rows or when one of its
                            ' rows names the current user, so the location in the example above is
                            ' left out.
                            cboLocation.Items.Add(CType(reader(0), String))
                        End If
                    End While
                    reader.Close()
                End Using
                ' FindStringExact returns -1 when the user's default location is not in the list,
                ' which leaves nothing selected and keeps OK disabled through GoodToGo.
                cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' Errors while closing are swallowed so they cannot replace the error already
                    ' shown or raise a new one.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            ' Both dates start at the session date and can never be set past the end of the
            ' current year.
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds

            ' Checking these buttons fires their CheckedChanged handlers: optSummary disables the
            ' sort options, and optAssets clears the search and loads the first item list.
            optSummary.Checked = True
            optAssets.Checked = True
            optSortChrono.Checked = True
            optActiveItems.Checked = True
        End If

        Dim MyResolutionX As Integer
        Dim MyResolutionY As Integer

        Using gfx As Graphics = Me.CreateGraphics
            MyResolutionX = gfx.DpiX
            MyResolutionY = gfx.DpiY
        End Using
        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125, so 120
        ' qualifies but 96 and 144 do not.
        If MyResolutionX > 100 And MyResolutionX < 125 Then
            Dim excludedItems As New Generic.List(Of String)
            Dim fs As New FontResize
            Call FontResize.ChangeFontSize(Me, excludedItems)
        End If

    End Sub

    ''' <summary>
    ''' The start date must not be after the finish date, and equal dates are accepted; only then
    ''' does the dialog close with DialogResult.OK for the caller to read.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' check here for any conditions
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' In item mode the checkbox is mirrored into the option buttons: checked selects All and
    ''' unchecked selects Active. The list is reloaded in every mode because each query depends on
    ''' the checkbox.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactiveItems.CheckedChanged
        If optItem.Checked Then
            optAllItems.Checked = chkInactiveItems.Checked
            optActiveItems.Checked = Not chkInactiveItems.Checked
        End If
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Builds one query from the selected option button, the inactive checkbox and the search text,
    ''' binds the search as a parameter inside a contains-style LIKE, and shows the first two
    ''' columns of each row.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate is matched by EndUpdate in Finally, so the list view redraws again even
            ' when the query fails.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            Dim strsql As String = ""
            If optAcctSets.Checked Then
                If Not chkInactiveItems.Checked Then
                    ' Account sets flagged as buyout are always left out, whether or not inactive
                    ' ones are shown.
                    strsql = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnBuyout = 0)"
                    If txtSearch.Text.Length > 0 Then
                        strsql &= " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    strsql = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnBuyout = 0)"
                    If txtSearch.Text.Length > 0 Then
                        strsql &= " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                strsql &= " ORDER BY strAcctSet"
            ElseIf optAssets.Checked Then
                If Not chkInactiveItems.Checked Then
                    ' An inventory account is left out when it is the asset account of any buyout
                    ' account set.
                    strsql = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) " &
                                "AND (intGLNumber NOT IN (SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1))"
                Else
                    strsql = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) " &
                                "AND (intGLNumber NOT IN (SELECT DISTINCT intGLAsset FROM tblAccountSets WHERE blnBuyout = 1))"
                End If
                If txtSearch.Text.Length > 0 Then
                    strsql &= " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                strsql &= " ORDER BY intGLNumber"
            ElseIf optCategory.Checked Then
                If Not chkInactiveItems.Checked Then
                    strsql = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                    If txtSearch.Text.Length > 0 Then
                        strsql &= " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                Else
                    strsql = "SELECT strCategory, strDesc FROM tblInvCat"
                    If txtSearch.Text.Length > 0 Then
                        strsql &= " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If
                End If
                ' Outside BPTools mode, categories are filtered by security: a category is kept
                ' when it has no security rows or has one for the current user. The connector
                ' depends on whether the query already has a WHERE; for example, showing inactive
                ' categories with an empty search has none, so " WHERE" is appended.
                If Not MainForm.blnBPToolsMode Then
                    strsql &= IIf(strsql.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " &
                              "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " &
                              "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 " &
                              "AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                strsql &= " ORDER BY strCategory"
            ElseIf optItem.Checked Then
                If Not chkInactiveItems.Checked Then
                    ' Only items with intType 1 and bitOtherCmp 0 are listed; intType is selected
                    ' but never displayed.
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
                If txtSearch.Text.Length > 0 Then
                    strsql &= " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If
                If Not MainForm.blnBPToolsMode Then
                    strsql &= IIf(strsql.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " &
                              "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " &
                              "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 " &
                              "AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                End If
                ' The user's sort preference decides whether items are ordered by part number or
                ' by description.
                If PL_InvSortDescription = False Then
                    strsql &= " ORDER BY strPartNumber"
                Else
                    strsql &= " ORDER BY strDesc"
                End If
            End If
            cmd.CommandText = strsql
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                While reader.Read
                    ' The first column becomes the item text and the second its subitem; GL
                    ' numbers are converted to strings here.
                    lvwItems.Items.Add(CType(reader(0), String)).SubItems.Add(CType(reader(1), String))
                End While
                reader.Close()
            End Using

            ' Clearing the list dropped any selection, so the OK state is checked again.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdSelectAllItems_Click(sender As Object, e As EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: when every item is already selected it clears them all, otherwise it
        ' selects them all.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each item As ListViewItem In lvwItems.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwItems.Items
                item.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK stays enabled only while at least one item and a location are selected; the handlers call
    ''' this after each change.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        ElseIf cboLocation.SelectedIndex < 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(sender As Object, e As EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked Then
            ' When the box held text, clearing it also fires txtSearch_TextChanged, which
            ' refreshes the list too.
            txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(sender As Object, e As EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then
            txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(sender As Object, e As EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then
            txtSearch.Text = ""
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' In item mode the Active, Inactive and All buttons are locked and set from the inactive
    ''' checkbox; leaving item mode unlocks them.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(sender As Object, e As EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then
            txtSearch.Text = ""
            optActiveItems.Enabled = False
            optInactiveItems.Enabled = False
            optAllItems.Enabled = False
            optActiveItems.Checked = Not chkInactiveItems.Checked
            optAllItems.Checked = chkInactiveItems.Checked
            RefreshFormItems()
        Else
            optActiveItems.Enabled = True
            optInactiveItems.Enabled = True
            optAllItems.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A summary report hides the omit checkbox and disables both sort choices.
    ''' </summary>
    Private Sub optSummary_CheckedChanged(sender As Object, e As EventArgs) Handles optSummary.CheckedChanged
        If optSummary.Checked Then
            chkOmit.Visible = False
            optSortChrono.Enabled = False
            optSortJDate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A detail report shows the omit checkbox and re-enables the sort choices.
    ''' </summary>
    Private Sub optDetail_CheckedChanged(sender As Object, e As EventArgs) Handles optDetail.CheckedChanged
        If optDetail.Checked Then
            chkOmit.Visible = True
            optSortChrono.Enabled = True
            optSortJDate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each change to the text runs the query again, so the list filters as the user types.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshFormItems()
    End Sub
End Class
End Namespace
