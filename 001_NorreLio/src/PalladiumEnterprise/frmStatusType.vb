' A dialog for entering a code and a description that keeps the OK button disabled until both
' boxes hold text, re-checks this on every edit, and closes with OK or Cancel as its DialogResult.
Namespace NorreLio.PalladiumEnterprise
Public Class frmStatusType

#Region "INITIALIZATION"

    Private Sub frmStatusType_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'GoodToGo

        GoodToGo()

        'get screen resolution
        Dim dpiX As Integer
        Dim dpiY As Integer

        Using g As Graphics = Me.CreateGraphics
            dpiX = g.DpiX
            dpiY = g.DpiY
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 triggers resizing: 120 qualifies, but
        ' 96 and 125 do not.
        If dpiX > 100 And dpiX < 125 Then
            'list containing the ControlNames of the controls to increase
            Dim listtoIncrease As New List(Of String)
            Dim fr As New FontResize

            'pass the list in the method
            fr.ChangeFontSize(Me, listtoIncrease)
        End If

    End Sub


#End Region

#Region "ButtonEvents"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ''''close form
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ''''close form
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "TextBoxEvent"
    Private Sub txtCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown
        ' Typed spaces are swallowed with a beep, so the code cannot contain spaces from the
        ' keyboard.
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged, txtDesc.TextChanged
        GoodToGo()
    End Sub
#End Region

#Region "CheckboxEvent"

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' The checkbox does not affect the result of GoodToGo, so this just re-runs the same text
        ' check.
        GoodToGo()
    End Sub

#End Region

#Region "Method"

    Private Sub GoodToGo()
        ''''check that all required fields have values
        If Len(txtCode.Text) > 0 And Len(txtDesc.Text) > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub

#End Region

End Class
End Namespace
