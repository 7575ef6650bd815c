' Collects the options for a run: a start and finish date, one of three status options, a list
' mode (categories, stock items, service items or all items), whether inactive records show, and a
' selection in lvwItems. Choosing a list mode or toggling inactive records calls RefreshFormItems,
' which rebuilds the list from the shared connection in mSystemVariables, opening it and then
' closing it again. Every selection change goes through GoodToGo, so OK is enabled only while
' something is selected. OK checks the dates and the selection size before closing with
' DialogResult.OK; Cancel closes with DialogResult.Cancel.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBulkRFQSetup

    Private Sub frmRptBulkRFQSetup_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Defaults apply only while no status option is checked, so a form that already holds a
        ' choice keeps it. Checking optCategory here raises its CheckedChanged handler, which
        ' fills the list for the first time.
        If optBoth.Checked = False And optOutstanding.Checked = False And optApproved.Checked = False Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            optBoth.Checked = True
            optCategory.Checked = True
        End If

        Dim DPI As Integer
        Dim DPIY As Integer
        Using g As Graphics = Me.CreateGraphics()
            DPI = g.DpiX
            DPIY = g.DpiY
        End Using

        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 qualifies, while 96, 125 and 144 do not.
        If 100 < DPI And 125 > DPI Then
            Dim newFonts As List(Of String) = New List(Of String)
            Dim FR As New FontResize
            FR.ChangeFontSize(Me, newFonts)
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking the list runs the same checks as the OK button, so it cannot bypass the date
    ''' or size limits.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, lvwItems.DoubleClick

        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim lngLineCount As Long = 0

        ' The selection is counted only when it is not the whole list. If all 3000 of 3000 items
        ' are selected, the count stays 0 and the check passes. If 2100 of 3000 are selected, the
        ' dialog is refused, which is why the message points to Select All.
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
            lngLineCount = lngLineCount + lvwItems.SelectedItems.Count
        End If

        If lngLineCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbNewLine & vbNewLine & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' For a modal dialog, setting DialogResult is what the caller receives once the form
        ' closes.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The list is rebuilt in whichever mode is active, whether the box was checked or cleared.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Acts as a toggle. When every row is already selected, all rows are deselected; otherwise all
    ''' rows are selected. An empty list leaves without touching the OK button.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then
            Exit Sub
        End If

        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each Product As ListViewItem In lvwItems.Items
                Product.Selected = False
            Next
        Else
            For Each Product As ListViewItem In lvwItems.Items
                Product.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Switching options raises CheckedChanged on both the old and the new button. The Checked test
    ''' limits the refresh to the newly chosen mode, so the list loads only once.
    ''' </summary>
    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then RefreshFormItems()
    End Sub
    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked = True Then RefreshFormItems()
    End Sub
    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked = True Then RefreshFormItems()
    End Sub
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Each mode starts from a query that leaves out inactive rows unless chkInactiveItems is
    ''' checked. The item modes filter by intType: 1 for optItems, 4 for optService, and anything
    ''' but 5 for optAll; each also requires bitOtherCmp = 0. Outside blnBPToolsMode, a security
    ''' filter is appended. Categories are always ordered by code, while items are ordered by part
    ''' number or description according to PL_InvSortDescription.
    ''' </summary>
    Private Sub RefreshFormItems()

        Dim cmdTemp As SqlCommand
        Dim strSQL As String

        Try
            ' Opens the shared connection only if needed; the Finally block closes it whatever the
            ' outcome.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' BeginUpdate suspends repainting; EndUpdate in the Finally block is what restores it,
            ' even after an error.
            lvwItems.BeginUpdate()
            ' Clearing the rows also clears the selection, which is why GoodToGo runs again after
            ' the reload.
            lvwItems.Items.Clear()

            cmdTemp = New SqlCommand
            cmdTemp.Connection = mSystemVariables.cn

            strSQL = ""
            If optCategory.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"
                Else
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat"
                End If
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' A category passes the filter if it has no tblInvCatSec rows at all, or if
                    ' one of its rows names the current user. Every base query here already
                    ' contains " WHERE ", so the filter is joined with AND. The user name goes in
                    ' as a parameter rather than being spliced into the text.
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmdTemp.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                strSQL &= " ORDER BY strCategory"

            ElseIf optItems.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"
                End If
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' In item modes the same category test is applied to each item's strCategory,
                    ' so hidden categories also hide their items.
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmdTemp.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If

            ElseIf optService.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND tblInv.bitOtherCmp = 0"
                End If
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmdTemp.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If

            ElseIf optAll.Checked Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5) AND tblInv.bitOtherCmp = 0"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5) AND tblInv.bitOtherCmp = 0"
                End If
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    strSQL &= IIf(strSQL.Contains(" WHERE "), " AND", " WHERE") & " strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                    cmdTemp.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If

            End If

            cmdTemp.CommandText = strSQL

            ' Column 0 (category code or part number) becomes the row text and column 1 the
            ' description sub-item. intType is selected but never read.
            Using drTemp As SqlDataReader = cmdTemp.ExecuteReader()
                While drTemp.Read()
                    lvwItems.Items.Add(CStr(drTemp(0))).SubItems.Add(CStr(drTemp(1)))
                End While
                drTemp.Close()
            End Using

            GoodToGo()

        Catch ex As Exception

            ' Any failure, including in building or reading the query, is shown through the shared
            ' error dialog. The list may then be empty or partly filled.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally

            lvwItems.EndUpdate()
            Try
                ' The ConnectionState value is tested as a Boolean, so any state other than Closed
                ' (zero) leads to Close. Errors from closing are swallowed so they cannot hide the
                ' earlier outcome.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch ex As Exception
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Called after every reload, toggle and selection change, so the OK button always reflects the
    ''' current selection.
    ''' </summary>
    Private Sub GoodToGo()

        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

    End Sub

End Class
End Namespace
