' A dialog that gathers a start and finish date, a summary or detail choice, and a set of customer
' names, then closes with DialogResult OK or Cancel. RefreshForm is the single loader for
' lvwNames: the search, selection and inactive controls all call it, and it builds one SELECT from
' their state. It opens the shared connection cn for each load and closes it afterwards. GoodToGo
' runs after every load and selection change to keep OK_Button enabled only when the choice is
' usable.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptGPbyInvSetup

    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.GroupBox3.Text = "Filter " & PL_NameCustomer & "s"
        Me.optAll.Text = "All " & PL_NameCustomer & "s"
        Me.optSelected.Text = "Selected " & PL_NameCustomer & "s"

        ' Defaults are applied only when neither layout option is set, so options set on the form
        ' before it is shown are kept.
        If Not Me.optSummary.Checked And Not Me.optDetail.Checked Then
            Me.dtpStart.Value = Settings.mSysVariables.dteSessionDate
            Me.dtpFinish.Value = Settings.mSysVariables.dteSessionDate
            Me.optSummary.Checked = True
            Me.optSelected.Checked = True
        End If

        Dim dpix As Integer
        Using g As Graphics = Me.CreateGraphics()
            dpix = CInt(g.DpiX)
            Dim dpiy As Integer = CInt(g.DpiY)
        End Using

        ' Only a DPI strictly between 100 and 125 triggers resizing: 120 resizes, while 96 and 125
        ' do not.
        If dpix > 100 And dpix < 125 Then
            Dim excludes = New List(Of String)

            Dim fon = New FontResize()

            FontResize.ChangeFontSize(Me, excludes)
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand
            With cmd
                .Connection = cn
            End With

            Me.lvwNames.BeginUpdate()

            ' The list is cleared before the text-length check, so a search of "ab" (length 2)
            ' leaves it empty.
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' A search needs at least three characters; the early Exit Sub still runs the
                ' Finally block below.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    Else
                        cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    End If

                    ' The term is wrapped in % on both sides, so it matches anywhere in either the
                    ' name or the description.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & Me.txtSearch.Text & "%")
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

            ' Outside blnBPToolsMode, rows are limited to categories that have no
            ' tblCustomerCatSec rows, or that have them and list the current user.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                With cmd
                    ' The keyword depends on the query so far: with inactive names shown and no
                    ' search, there is no WHERE yet, so " WHERE" is appended; otherwise " AND" is.
                    .CommandText += IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") &
                        " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                End With
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            With cmd
                ' The ordering is appended last so that it follows every filter added above.
                .CommandText += " ORDER BY strCustName"
            End With

            Using objReader As SqlDataReader = cmd.ExecuteReader()
                Do While objReader.Read()
                    ' Column 0 becomes the item text and column 1 its first subitem.
                    Me.lvwNames.Items.Add(CStr(objReader.Item(0))).SubItems.Add(CStr(objReader.Item(1)))
                Loop
                objReader.Close()
            End Using
        Catch ex As Exception
            ' Errors are reported through the dialog and not rethrown, so the form stays open.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' The Finally block runs even after the early Exit Sub, so the list update is always
            ' ended, OK_Button is rechecked and the connection is closed.
            Me.lvwNames.EndUpdate()

            Call Me.GoodToGo()

            Try
                ' Any error while closing is swallowed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Me.dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' In All mode every listed item is marked selected, so lvwNames.SelectedItems holds the
        ' full list when the dialog closes.
        If Me.optAll.Checked Then
            For Each lvwItm As ListViewItem In Me.lvwNames.Items
                lvwItm.Selected = True
            Next
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Call RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        ' This toggles the selection: with 5 items and 5 selected it clears them all; with 5 items
        ' and 3 selected it selects all 5.
        If Me.lvwNames.Items.Count Then
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                For Each lvwItm As ListViewItem In lvwNames.Items
                    lvwItm.Selected = False
                Next
            Else
                For Each lvwItm As ListViewItem In lvwNames.Items
                    lvwItm.Selected = True
                Next
                lvwNames.Focus()
            End If
            Call GoodToGo()
        End If
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK is disabled only when nothing is selected and All is not chosen.
        If lvwNames.SelectedItems.Count = 0 And Me.optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(sender As Object, e As EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only in search mode.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then Call RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            ' All mode locks the list, Select All and the inactive checkbox, but the checkbox's
            ' current value still filters the reload.
            Me.lvwNames.Enabled = False

            Me.cmdSelectAll.Enabled = False
            Me.chkInactive.Enabled = False

            Call RefreshForm()
        Else
            Me.lvwNames.Enabled = True

            Me.cmdSelectAll.Enabled = True
            Me.chkInactive.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(sender As Object, e As EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then Call RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub

    Private Sub Grid_Doubleclick(sender As Object, e As EventArgs) Handles lvwNames.DoubleClick
        ' A double-click works as OK only while OK_Button is enabled, so it goes through the same
        ' date check.
        If OK_Button.Enabled Then Call OK_Button_Click(sender, e)
    End Sub
End Class
End Namespace
