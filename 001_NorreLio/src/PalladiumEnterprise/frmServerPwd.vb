' A dialog that asks for a password twice, checks it as the user types, and rejects it on OK if
' either box contains a single quote. GoodToGo runs whenever either password box changes and shows
' the ok/no labels; it enables OK only when the password has at least 8 characters, a user name is
' present, and both entries match. On load, fonts are resized when the horizontal DPI is between
' 100 and 125.
Namespace NorreLio.PalladiumEnterprise
Public Class frmServerPwd

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Single quote characters are not allowed in passwords
        If txtPassword.Text.Contains("'") Then
            MessageBox.Show("Single quote characters are not allowed in passwords.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Exiting without setting DialogResult keeps the dialog open so the entry can be
            ' corrected.
            Exit Sub
        End If
        If txtAgain.Text.Contains("'") Then
            MessageBox.Show("Single quote characters are not allowed in passwords.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Setting DialogResult lets the caller read OK once ShowDialog returns.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkShow_CheckedChanged(sender As Object, e As EventArgs) Handles chkShow.CheckedChanged
        If chkShow.Checked Then
            ' A null PasswordChar shows the text unmasked.
            txtPassword.PasswordChar = vbNullChar
            txtAgain.PasswordChar = vbNullChar
        Else
            txtPassword.PasswordChar = "*"
            txtAgain.PasswordChar = "*"
        End If
    End Sub

    Private Sub txtPassword_TextChanged(sender As Object, e As EventArgs) Handles txtPassword.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtAgain_TextChanged(sender As Object, e As EventArgs) Handles txtAgain.TextChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        'verify minimum password length
        If Len(txtPassword.Text) >= 8 And Len(txtUser.Text) > 0 Then
            lblPwdOk.Visible = True
            lblPwdNo.Visible = False
        Else
            lblPwdOk.Visible = False
            lblPwdNo.Visible = True
            OK_Button.Enabled = False
            Exit Sub
        End If

        'verify passwords match
        If StrComp(txtPassword.Text, txtAgain.Text) = 0 Then
            lblAgainOk.Visible = True
            lblAgainNo.Visible = False
            OK_Button.Enabled = True
        Else
            lblAgainOk.Visible = False
            lblAgainNo.Visible = True
            OK_Button.Enabled = False
        End If
    End Sub

    Private Sub frmServerPwd_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim dpiX As Integer
        Dim dpiY As Integer
        Using g As Graphics = Me.CreateGraphics()

            dpiX = g.DpiX
            dpiY = g.DpiY

        End Using

        ' For example, 120 DPI triggers the resize, but 96 or 144 does not.
        If dpiX > 100 And dpiX < 125 Then

            Dim strExcludedControls As New List(Of String)
            Dim r As New FontResize

            r.ChangeFontSize(Me, strExcludedControls)

        End If


    End Sub
End Class
End Namespace
