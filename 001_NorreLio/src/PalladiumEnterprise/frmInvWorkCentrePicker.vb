Namespace NorreLio.PalladiumEnterprise
Public Class frmInvWorkCentrePicker
    Private Sub frmInvWorkCentrePicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Open database connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Always add the unassigned option
            lvwWorkCentre.Items.Add("<< None >>").SubItems.Add("")
            ' Get the list of valid work centres
            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strInvWCCode, strDesc FROM tblInvWorkCentre WHERE bitInactive = 0 ORDER BY strInvWCCode", cn)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                Do While dr.Read()
                    ' CStr throws on a NULL code, which aborts the load and clears
                    ' the whole list. A NULL description is shown as blank.
                    lvwWorkCentre.Items.Add(CStr(dr.Item(0))).SubItems.Add(If(dr.IsDBNull(1), "", CStr(dr.Item(1))))
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Clearing also removes the None row, so nothing can be selected and only Cancel can
            ' close the dialog.
            lvwWorkCentre.Items.Clear()
        Finally
            Try
                ' Close errors are swallowed so they cannot hide the error already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Route double-click through the OK button so it closes the dialog exactly as clicking OK
    ''' does.
    ''' </summary>
    Private Sub lvwWorkCentre_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwWorkCentre.ItemActivate
        ' An item has been selected - send click to OK button
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwWorkCentre_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwWorkCentre.SelectedIndexChanged
        ' OK is enabled only while a row is selected.
        If lvwWorkCentre.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

End Class
End Namespace
