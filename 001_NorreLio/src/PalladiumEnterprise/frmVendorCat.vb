' Runs a dialog for editing a vendor category: a code, a description, an inactive flag and an
' optional access list split between a no-access list and an allowed list. Every edit to the code,
' description, inactive flag, security flag or either list goes through GoodToGo, which decides
' whether OK is enabled. The add and remove buttons move entries between the two lists and then
' reselect a neighbour, so repeated clicks keep moving items. OK and Cancel only set DialogResult
' and close, leaving the control values for the caller to read.
Namespace NorreLio.PalladiumEnterprise
Public Class frmVendorCat

    Private Sub frmVendorCat_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = PL_NameVendors + " Category"

        'FONT SIZE
        Dim win32DpiX As Integer = 0
        Dim win32DpiY As Integer = 0

        Using graphicsObject = Me.CreateGraphics
            win32DpiX = graphicsObject.DpiX
            win32DpiY = graphicsObject.DpiY
        End Using

        ' Resizes fonts only when horizontal DPI is strictly between 100 and 125; for example, 120
        ' passes, while 96 and 144 do not.
        If 100 < win32DpiX And win32DpiX < 125 Then
            Dim ignoreControls As List(Of String) = New List(Of String)
            Dim fontDefinition = New FontResize
            FontResize.ChangeFontSize(Me, ignoreControls)
        End If

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtItem_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyDown
        ' Typed spaces are swallowed with a beep, so the category code cannot get a space from the
        ' keyboard.
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    Private Sub txtItem_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtItem.TextChanged

        GoodToGo()

    End Sub

    Private Sub txtDesc_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDesc.TextChanged

        GoodToGo()

    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' OK needs a non-empty code, and when security is on it also needs at least one allowed entry;
    ''' for example, code "A" with security checked and an empty allowed list leaves OK disabled.
    ''' </summary>
    Private Sub GoodToGo()

        If chkEnableSecurity.Checked And lstAllowed.Items.Count = 0 Then
            OK_Button.Enabled = False
        ElseIf Len(txtItem.Text) > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The list, button and label controls follow the checkbox, and OK is rechecked because turning
    ''' security on can invalidate the current state.
    ''' </summary>
    Private Sub chkEnableSecurity_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableSecurity.CheckedChanged

        lstAllowed.Enabled = chkEnableSecurity.Checked
        lstNoAccess.Enabled = chkEnableSecurity.Checked

        cmdSecAdd.Enabled = chkEnableSecurity.Checked
        cmdSecAddAll.Enabled = chkEnableSecurity.Checked
        cmdSecRemove.Enabled = chkEnableSecurity.Checked
        cmdSecRemoveAll.Enabled = chkEnableSecurity.Checked

        lblNoAccess.Enabled = chkEnableSecurity.Checked
        lblAllowed.Enabled = chkEnableSecurity.Checked

        GoodToGo()

    End Sub

    Private Sub cmdSecAdd_Click(sender As Object, e As EventArgs) Handles cmdSecAdd.Click

        If lstNoAccess.SelectedItem Is Nothing = False Then

            Dim previousIndex As Integer
            lstAllowed.Items.Add(lstNoAccess.SelectedItem)
            ' The index is read before removal so a neighbour can be reselected; for example,
            ' removing index 2 of three items leaves two, 2 <= 1 fails and 2 <= 2 holds, so index
            ' 1, the new last item, is selected.
            previousIndex = lstNoAccess.SelectedIndex
            lstNoAccess.Items.Remove(lstNoAccess.SelectedItem)

            If lstNoAccess.Items.Count > 0 Then

                If previousIndex <= lstNoAccess.Items.Count - 1 Then
                    lstNoAccess.SelectedIndex = previousIndex
                ElseIf previousIndex <= lstNoAccess.Items.Count Then
                    lstNoAccess.SelectedIndex = previousIndex - 1
                Else
                    lstNoAccess.SelectedIndex = 0
                End If

            End If

            GoodToGo()

        End If

    End Sub

    Private Sub cmdSecAddAll_Click(sender As Object, e As EventArgs) Handles cmdSecAddAll.Click

        ' Walking backwards keeps RemoveAt from shifting items not yet visited; for example, A, B,
        ' C are appended to the allowed list as C, B, A.
        For i = lstNoAccess.Items.Count - 1 To 0 Step -1
            lstAllowed.Items.Add(lstNoAccess.Items.Item(i))
            lstNoAccess.Items.RemoveAt(i)
        Next

        GoodToGo()

    End Sub

    Private Sub cmdSecRemove_Click(sender As Object, e As EventArgs) Handles cmdSecRemove.Click

        If lstAllowed.SelectedItem Is Nothing = False Then

            Dim previousIndex As Integer
            lstNoAccess.Items.Add(lstAllowed.SelectedItem)
            previousIndex = lstAllowed.SelectedIndex
            lstAllowed.Items.Remove(lstAllowed.SelectedItem)

            If lstAllowed.Items.Count > 0 Then

                ' Same reselection rule as cmdSecAdd, applied to the allowed list.
                If previousIndex <= lstAllowed.Items.Count - 1 Then
                    lstAllowed.SelectedIndex = previousIndex
                ElseIf previousIndex <= lstAllowed.Items.Count Then
                    lstAllowed.SelectedIndex = previousIndex - 1
                Else
                    lstAllowed.SelectedIndex = 0
                End If

            End If

            GoodToGo()

        End If

    End Sub

    Private Sub cmdSecRemoveAll_Click(sender As Object, e As EventArgs) Handles cmdSecRemoveAll.Click

        For i = lstAllowed.Items.Count - 1 To 0 Step -1
            lstNoAccess.Items.Add(lstAllowed.Items.Item(i))
            lstAllowed.Items.RemoveAt(i)
        Next

        GoodToGo()

    End Sub

    Private Sub lstNoAccess_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstNoAccess.MouseDoubleClick
        cmdSecAdd.PerformClick()
        ' Clearing the selection drops the neighbour that the button handler reselected after the
        ' move.
        lstNoAccess.SelectedIndex = -1
    End Sub

    Private Sub lstAllowed_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstAllowed.MouseDoubleClick
        cmdSecRemove.PerformClick()
        lstAllowed.SelectedIndex = -1
    End Sub

End Class
End Namespace
