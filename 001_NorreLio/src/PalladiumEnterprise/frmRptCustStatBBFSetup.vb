' A dialog for picking customers and statement dates: it fills a list of customer names from
' tblCustomers and enables OK only when the choice is valid. The option buttons, the inactive
' checkbox and the search box all funnel into RefreshForm, which builds one SQL query from the
' current filters, reloads lvwNames and then calls GoodToGo to set OK. The shared connection cn is
' opened for each refresh and closed again in its Finally block. In All mode the list is disabled,
' and OK selects every loaded item before closing.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustStatBBFSetup

    Private Sub frmRptCustStatementsSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Relabel with custom terms
        GroupBox2.Text = "Filter " & PL_NameCustomer & "s"
        optAll.Text = "All " & PL_NameCustomer & "s"
        optSelected.Text = "Selected " & PL_NameCustomer & "s"
        optCustDelMethod.Text = PL_NameCustomer & " Delivery Method"

        ' MinDate and MaxDate are set before Value because a DateTimePicker throws if Value falls
        ' outside its range.
        dtpIncludeOnAfter.MinDate = mSysVariables.dteLYStarted
        dtpIncludeOnAfter.MaxDate = mSysVariables.dteCurrentYearEnds
        dtpIncludeOnAfter.Value = mSysVariables.dteSessionDate

        dtpStatDate.MinDate = mSysVariables.dteLYStarted
        dtpStatDate.MaxDate = mSysVariables.dteCurrentYearEnds
        dtpStatDate.Value = mSysVariables.dteSessionDate

        ' Set radio buttons selected areas
        optSelected.Checked = True

        chkOmit.Checked = True

        ' Look for high DPM display settings
        Dim dpiX As Integer
        Dim dpiY As Integer

        Using g As Graphics = CreateGraphics()
            dpiX = g.DpiX
            dpiY = g.DpiY
        End Using


        ' Only a DPI strictly between 100 and 125 resizes fonts. For example, 120 (125% scaling)
        ' matches, while 96 (100%), 125 and 144 do not.
        If dpiX > 100 And dpiX < 125 Then
            '  If this form is 125% then resize text
            Dim SkipList As New List(Of String)
            Dim MyPropertyResize As New FontResize
            MyPropertyResize.ChangeFontSize(Me, SkipList)
        End If
    End Sub

    ''' <summary>
    ''' Clears and reloads lvwNames from the current search, inactive and category filters. Every
    ''' exit path ends in the Finally block, which re-checks OK and closes the connection.
    ''' </summary>
    Private Sub RefreshForm()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()


            If optSearch.Checked Then
                ' The search needs at least three characters. With "ab", Exit Try leaves the list
                ' empty, but the Finally block still runs.
                If Len(txtSearch.Text) > 2 Then

                    ' Brought chkInactive functionality here. All additional checkboxes can
                    ' be programmed like this so that the SQL String contains as little as
                    ' possible and only when necessary!
                    If chkInactive.Checked = True Then
                        cmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE strCustName LIKE @SQSearchBy"
                        ' The search text goes in as a parameter wrapped in %, so it matches
                        ' anywhere in the name. Any % or _ the user types still acts as a LIKE
                        ' wildcard.
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        cmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 AND strCustName LIKE @SQSearchBy"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")

                    End If
                Else
                    'nothing to search for
                    Exit Try
                End If
            Else
                If chkInactive.Checked = True Then
                    cmd.CommandText = "SELECT strCustName FROM tblCustomers"
                Else
                    cmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0"
                End If
            End If

            ' Apply reporting dimension filter if possible
            If MainForm.blnBPToolsMode = False Then

                ' Only available in Enterprise!
                cmd.CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") _
                & (" strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM " _
                & "tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat." _
                & "strCustCategory = tblCustomerCatSec.strCustCategory WHERE " _
                & "ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM " _
                & "tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = " _
                & "tblCustomerCat.strCustCategory), 0) = 0 OR " _
                & "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM " _
                & "tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = " _
                & "tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName " _
                & "= @SQUserName))")
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            ' ORDER BY is appended last so that it follows every WHERE condition added above.
            cmd.CommandText += " ORDER BY strCustName"

            Using dr As SqlDataReader = cmd.ExecuteReader()
                Do While dr.Read() = True
                    lvwNames.Items.Add(CStr(dr(0)))
                Loop
                dr.Close()
            End Using


        Catch ex As Exception

            ' On failure the list keeps whatever rows were read before the error.
            ErrorDialog.Show(ex, Me)


        Finally

            'Cleanup
            lvwNames.EndUpdate()
            ' GoodToGo runs here so the OK state matches the list even after a short search or a
            ' failed query.
            GoodToGo()
            ' Errors from closing the connection are swallowed so that cleanup never raises.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Select all if all option selected up/during final validation.
        If optAll.Checked Then
            ' The list is disabled in All mode, so the full selection is made in code just before
            ' closing.
            For Each myListItem As ListViewItem In lvwNames.Items
                myListItem.Selected = True
            Next
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every keystroke reruns the query. Below three characters the list simply stays empty.
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        If lvwNames.Items.Count = 0 Then Exit Sub

        ' Works as a toggle. For example, with 5 items and all 5 selected, a click deselects them
        ' all; with 3 of 5 selected, it selects all 5.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            ' Deselect all
            For Each myListItem As ListViewItem In lvwNames.Items
                myListItem.Selected = False
            Next
        Else
            ' Select all
            For Each myListItem As ListViewItem In lvwNames.Items
                myListItem.Selected = True
            Next
            lvwNames.Focus()
        End If

        GoodToGo()

    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' In All mode OK is always enabled; otherwise at least one item must be selected.
    ''' </summary>
    Private Sub GoodToGo()
        ' Check criteria is valid and set OK_Button to enabled:
        If Not optAll.Checked Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is only editable while the search option is checked.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The list is still refreshed in All mode so it holds every matching customer for OK to
    ''' select.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        ' Radio buttons raise CheckedChanged on being unchecked too, so the list is refreshed only
        ' when this option becomes checked.
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Toggling inactive customers reruns the query in whichever mode is active.
        RefreshForm()
    End Sub

End Class
End Namespace
