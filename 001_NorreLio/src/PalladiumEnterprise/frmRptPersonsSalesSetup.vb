' A report setup dialog that collects a date range, a set of sales persons and a set of items
' (asset accounts, account sets, stock items, services or all inventory) before the report runs.
' Loading sets defaults and fills the sales-person list through RefreshForm, while checking an
' item-type option refills the item list through RefreshFormItems. Both loaders open the shared
' connection from mSystemVariables and close it again in their Finally block. GoodToGo is called
' after each reload, selection change and select-all toggle, and enables OK only while both lists
' have at least one selected row.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPersonsSalesSetup

#Region "Page Load & Unload"
    ''' <summary>
    ''' Defaults are applied only when neither summary nor detail is checked, so a form shown again
    ''' keeps its earlier choices. Setting optAssets.Checked raises optAssets_CheckedChanged, which
    ''' fills the item list before RefreshForm fills the names.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If optSummary.Checked = False And optDetail.Checked = False Then
            'Load and refresh the data
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            optSummary.Checked = True
            optAssets.Checked = True
            optSPDocLevel.Checked = True
            RefreshForm()
        End If

#Region "High DPI Resolution"
        Dim iDPI As Integer
        Dim iDPIy As Integer
        Using g As System.Drawing.Graphics = Me.CreateGraphics
            iDPI = CInt(g.DpiX)
            iDPIy = CInt(g.DpiY)
        End Using
        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125. For example,
        ' 120 qualifies, while 96 and 144 do not. An empty exception list means no control is
        ' skipped.
        If iDPI > 100 And iDPI < 125 Then
            Dim strControlExceptions As New List(Of String)
            Dim frmFont As New FontResize
            frmFont.ChangeFontSize(Me, strControlExceptions)
        End If
#End Region
    End Sub
#End Region

#Region "Procedures"
    ''' <summary>
    ''' Rebuilds lvwNames from tblSalesPersons, enables the level group from a company option, then
    ''' re-evaluates OK. Clearing the list drops any selection, so OK is disabled until the user
    ''' picks again.
    ''' </summary>
    Private Sub RefreshForm()
        Dim cmd As New SqlClient.SqlCommand
        Dim retCmd As SqlClient.SqlCommand
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            cmd.Connection = mSystemVariables.cn
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            ' A checked chkInactive means inactive persons are included. Workshop technicians are
            ' left out either way.
            If chkInactive.Checked Then
                cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0  ORDER BY strSalesName"
            Else
                cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName"
            End If
            ' The placeholder row is added before reading, so it sits first and is present even
            ' when the table returns no rows.
            lvwNames.Items.Add("<< No Sales Person >>")
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While reader.Read
                    lvwNames.Items.Add(CStr(reader.Item(0)))
                End While
                reader.Close()
            End Using
            'S.P.s level chose
            retCmd = New SqlCommand("SELECT bitARSalesPersonLevel FROM tblCoOpts", mSystemVariables.cn)
            ' ExecuteScalar returns the flag from the first row of tblCoOpts. If that is DBNull or
            ' there is no row, CBool throws, and the Catch below reports the error.
            gbSPLevel.Enabled = CBool(retCmd.ExecuteScalar())
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate runs even after an error so the list view resumes painting.
            lvwNames.EndUpdate()
            ' Errors while closing are swallowed so they cannot replace an error already shown.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Chooses one query from whichever item-type option is checked and the inactive filter, loads
    ''' the code and description into lvwItems, then re-evaluates OK. The three inventory branches
    ''' share the same category filter and sort rules.
    ''' </summary>
    Private Sub RefreshFormItems()
        Dim cmd As New SqlClient.SqlCommand
        Dim strSQL As String = ""

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            cmd.Connection = mSystemVariables.cn
            If optAcctSets.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                Else
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                End If
            ElseIf optAll.Checked Then
                If chkInactiveItems.Checked = False Then
                    ' Both inventory queries drop intType 5 and rows with bitOtherCmp set.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0"
                End If

                ' Outside blnBPToolsMode, items are kept only if their category has no rows in
                ' tblInvCatSec or has a row for the current user. Every base query here already
                ' contains " WHERE ", so the IIf appends " AND".
                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                ' The order depends on the PL_InvSortDescription setting: part number by default,
                ' description when it is true.
                If Not mSystemVariables.PL_InvSortDescription Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            ElseIf optAssets.Checked Then
                If chkInactiveItems.Checked = False Then
                    ' Lists general ledger accounts flagged as inventory, ordered by account
                    ' number.
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf optItem.Checked Then
                If chkInactiveItems.Checked = False Then
                    ' Only intType 1 rows are listed for this option.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If

                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                If Not mSystemVariables.PL_InvSortDescription Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            ElseIf optService.Checked Then
                If chkInactiveItems.Checked = False Then
                    ' Only intType 4 rows are listed for this option.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                End If

                If Not mSystemVariables.MainForm.blnBPToolsMode Then
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If

                If Not mSystemVariables.PL_InvSortDescription Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            End If

            ' If no option is checked, strSQL is still the empty string. Executing it raises an
            ' error that the Catch reports.
            cmd.CommandText = strSQL
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While reader.Read
                    ' Column 0 becomes the row text and column 1 its first subitem. Any third
                    ' column is not displayed.
                    lvwItems.Items.Add(CStr(reader.Item(0))).SubItems.Add(CStr(reader.Item(1)))
                End While
                reader.Close()
            End Using
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwItems.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub
#End Region

#Region "Buttons Clicks"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates pass, so a single-day range is allowed.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' With optAll, every row is marked selected, so the report receives the whole list rather
        ' than whatever the user clicked.
        If optAll.Checked Then
            For Each itm As ListViewItem In lvwItems.Items
                itm.Selected = True
            Next
        End If

        ' Setting DialogResult before closing lets the caller tell OK from Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the sales-person list, which clears its selection.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub


    ''' <summary>
    ''' Toggles the selection. With 5 rows and 3 selected it selects all 5, and with 5 of 5 selected
    ''' it clears them all. The placeholder row counts as a row.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim itm As ListViewItem

        If lvwNames.Items.Count <> 0 Then
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                For Each itm In lvwNames.Items
                    itm.Selected = False
                Next itm
            Else
                For Each itm In lvwNames.Items
                    itm.Selected = True
                Next itm
                lvwNames.Focus()
            End If
            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle rule as the sales-person list, applied to the item list.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        Dim itm As ListViewItem

        If lvwItems.Items.Count <> 0 Then
            If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
                For Each itm In lvwItems.Items
                    itm.Selected = False
                Next itm
            Else
                For Each itm In lvwItems.Items
                    itm.Selected = True
                Next itm
                lvwItems.Focus()
            End If
            GoodToGo()
        End If
    End Sub
#End Region

#Region "LVW Changes"
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK stays disabled unless both lists have a selection. The first empty list found exits
    ''' early.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub
#End Region

#Region "Checkstate changes"
    ''' <summary>
    ''' Reloading the names discards the current name selection.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads items with the inactive filter flipped, discarding the current item selection.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub


    ''' <summary>
    ''' CheckedChanged fires for both the option being cleared and the one being set. The Checked
    ''' guard stops the item list from being loaded twice per switch.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            RefreshFormItems()
        End If
    End Sub
#End Region

#Region "Double clicking the grids"
    ''' <summary>
    ''' A double-click on either list acts as OK, but only when GoodToGo has enabled the button, so
    ''' validation still applies.
    ''' </summary>
    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.DoubleClick, lvwItems.DoubleClick
        If OK_Button.Enabled Then
            Call OK_Button_Click(sender, e)
        End If
    End Sub
#End Region

End Class
End Namespace
