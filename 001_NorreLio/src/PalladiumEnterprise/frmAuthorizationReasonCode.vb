' Collects a code and description in a dialog that returns OK or Cancel through DialogResult, with
' OK enabled only while both text boxes hold text. GoodToGo re-checks that rule on load and after
' each edit or checkbox change.
Namespace NorreLio.PalladiumEnterprise
Public Class frmAuthorizationReasonCode

    Private Sub frmAuthorizationReasonCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dpiY, dpiX As Integer
        ' Runs before any edit, so a blank form opens with OK disabled.
        GoodToGo()

        Using graphics As Graphics = Me.CreateGraphics
            dpiX = graphics.DpiX
            dpiY = graphics.DpiY
        End Using
        ' Only a DPI strictly between 100 and 125 triggers resizing: 120 does, while 96 and 125 do
        ' not.
        If 100 < dpiX And 125 > dpiX Then
            Dim elements As New List(Of String)
            Dim ReturnSize As New FontResize
            ReturnSize.ChangeFontSize(Me, elements)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub txtCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown
        ' Swallowing the key keeps typed spaces out of the code.
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If

    End Sub
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged, txtDesc.TextChanged
        GoodToGo()

    End Sub
    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()

    End Sub
    Private Sub GoodToGo()
        ' A description of only spaces has a length above zero, so it counts as filled in.
        If Len(txtCode.Text) > 0 And Len(txtDesc.Text) > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If

    End Sub
End Class
End Namespace
