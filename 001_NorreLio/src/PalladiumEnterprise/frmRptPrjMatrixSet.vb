' A Windows Forms dialog that lets the user pick projects from tblProjects for a report: all of
' them, hand-picked ones, or those matching a search text. Each option or filter change calls
' RefreshForm, which reloads the list from the shared connection cn and then calls GoodToGo to
' enable or disable OK. The selection left in lvwNames when OK closes the dialog carries the
' user's choice.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjMatrixSet
    Private Sub frmRptPrjSalesMatrixSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' With no option checked yet, the date picker and option default only once; checking
        ' optAll fires optAll_CheckedChanged, which locks the list and loads it.
        If optAll.Checked = False And optSelected.Checked = False And optSearch.Checked = False Then
            dtpAsAt.Value = mSysVariables.dteSessionDate
            dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
            optAll.Checked = True
        End If
        Dim ScreenDPI As Integer
        Using e1 = Me.CreateGraphics
            ScreenDPI = CInt(e1.DpiX)
            Dim vDpiY As Integer = CInt(e1.DpiY)
        End Using
        ' Fonts are resized only for a DPI strictly between 100 and 125, so 120 resizes while 96
        ' and 144 do not.
        If 100 < ScreenDPI And ScreenDPI < 125 Then
            Dim arrFontControls As New List(Of String)
            Dim fRc As New FontResize
            FontResize.ChangeFontSize(Me, arrFontControls)
        End If
    End Sub
    Private Sub RefreshForm()
        Try
            ' The connection is opened only if needed and closed again in Finally, so it is left
            ' closed after each reload.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            ' BeginUpdate pairs with EndUpdate in Finally, so drawing resumes even after an error
            ' or the early exit below.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked = True Then
                ' With two characters or fewer the sub exits after the list was cleared, so a
                ' short search shows an empty list; Finally still runs.
                If Len(txtSearch.Text) <= 2 Then Exit Sub
                ' When checked, inactive projects are included; otherwise only rows with intStatus
                ' below 20 are read.
                If chkInactive.Checked = True Then
                    cmd.CommandText = "SELECT strProjNumber, strProjName " _
                                    & "FROM tblProjects " _
                                    & "WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) ORDER BY strProjNumber"
                Else
                    cmd.CommandText = "SELECT strProjNumber, strProjName " _
                                    & "FROM tblProjects " _
                                    & "WHERE ((strProjNumber LIKE @SQSearchBy) OR (strProjName LIKE @SQSearchBy)) " _
                                    & "AND (intStatus < 20) ORDER BY strProjNumber"
                End If
                ' Wrapping the text in % matches it anywhere in the number or name, e.g. "abc"
                ' becomes "%abc%".
                cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
            Else

                If chkInactive.Checked = True Then
                    cmd.CommandText = "SELECT strProjNumber, strProjName " _
                                    & "FROM tblProjects " _
                                    & "ORDER BY strProjNumber"
                Else
                    cmd.CommandText = "SELECT strProjNumber, strProjName " _
                                    & "FROM tblProjects " _
                                    & "WHERE intStatus < 20 ORDER BY strProjNumber"
                End If
            End If

            Using r1 As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While r1.Read
                    ' Column 0 becomes the item text and column 1 its first subitem, in project
                    ' number order.
                    lvwNames.Items.Add(CStr(r1(0))).SubItems.Add(CStr(r1(1)))
                Loop
                r1.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '//User has clicked on "OK" button, set it to Me.DialogResult and save settings
        If optAll.Checked Then
            ' Under optAll the list is disabled, so every loaded item is selected here for the
            ' selection to hold them all.
            For Each r As ListViewItem In lvwNames.Items
                r.Selected = True
            Next
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        '//User has clicked on "Cancel" button, just exit.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub
    Private Sub cmdSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: if all are selected it clears them, otherwise it selects every item,
        ' e.g. 3 of 5 selected becomes 5 of 5.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each r As ListViewItem In lvwNames.Items
                r.Selected = False
            Next
        Else
            For Each r As ListViewItem In lvwNames.Items
                r.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub
    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' OK needs at least one selected item, except under optAll, which needs none.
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
        ' A radio change fires CheckedChanged on both the old and the new option; only the newly
        ' checked one reloads, so a switch reloads once.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then RefreshForm()
    End Sub
    ''' <summary>
    ''' Leaving optAll only re-enables the list; the reload comes from the newly checked option's
    ''' own handler.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub
    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then RefreshForm()
    End Sub
    ''' <summary>
    ''' Toggling inactive projects reloads at once under whichever option is active.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub
End Class
End Namespace
