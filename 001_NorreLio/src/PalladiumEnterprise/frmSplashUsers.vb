Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports Palladium.Common
Imports System.Data.SqlClient
Imports System.Data

Namespace NorreLio.PalladiumEnterprise
Public Class frmSplashUsers
    ''' <summary>
    ''' Set by CheckMustChange from the user's blnMustChange column. Each password link reads it
    ''' right after calling that method to decide whether to open its dialog.
    ''' </summary>
    Private IsMustChange As Boolean = False
    ''' <summary>
    ''' Ends up True only when the most recent forgot or reset dialog returned True. Each link click
    ''' first clears it, so after a click it reflects only that attempt.
    ''' </summary>
    Public IsPasswordChanged As Boolean = False
    Private Sub cmdLogin_Click(sender As System.Object, e As System.EventArgs) Handles cmdLogin.Click
        ' With no user selected the click does nothing and the form stays open. Otherwise setting
        ' DialogResult closes the modal form with OK.
        If lvwUsers.SelectedItems.Count = 0 Then Exit Sub

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmSplash_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.lblVersion.Text = "Version: " & mSystemVariables.PL_ProductVersion
        Me.txtPassword.Focus()

        Dim dpiX As Integer
        Dim dpiY As Integer
        Using g As Graphics = Me.CreateGraphics()
            dpiX = CInt(g.DpiX)
            dpiY = CInt(g.DpiY)
        End Using
        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 qualifies, while 96 and 144 do not.
        If 100 < dpiX And 125 > dpiX Then
            Dim fResize As New List(Of String)
            Dim fontResizer As New FontResize()
            FontResize.ChangeFontSize(Me, fResize)
        End If
    End Sub

    Private Sub frmSplash_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Recomputes which controls are enabled. It runs when the form is shown, when the user
    ''' selection changes and on every password edit, so the button state follows the current input.
    ''' </summary>
    Private Sub GoodToGo()
        Me.txtPassword.Focus()
        ' With no user selected, Login and both password links are disabled, and the password
        ' check is skipped.
        If lvwUsers.SelectedItems.Count = 0 Then
            Me.cmdLogin.Enabled = False
            Me.lnkForgotPassword.Enabled = False
            Me.lnkResetPassword.Enabled = False
            Return
        Else
            lnkForgotPassword.Enabled = True
            lnkResetPassword.Enabled = True
        End If

        ' A selected user with an empty password can still use the recovery links but cannot log
        ' in.
        If Len(txtPassword.Text) = 0 Then
            Me.cmdLogin.Enabled = False
            Return
        End If
        Me.cmdLogin.Enabled = True
    End Sub

    Private Sub lnkHelpDesk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpDesk.LinkClicked
        ' If the browser cannot be started, the exception is caught and ignored, and the form
        ' carries on unchanged.
        Try
            Process.Start("http://web.softwarevendor.example/helpdesk")
        Catch
        End Try
    End Sub
    Private Sub lnkOnlineDocs_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOnlineDocs.LinkClicked
        Try
            Process.Start("http://web.softwarevendor.example/onlinehelp/2013Enterprise/")
        Catch
        End Try
    End Sub

    Private Sub lnk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked, lnkSubscribe.LinkClicked
        Try
            Process.Start("http://www.softwarevendor.example")
        Catch
        End Try
    End Sub

    Private Sub lvwUsers_Click(sender As System.Object, e As System.EventArgs) Handles lvwUsers.Click
        ' The name shown in txtUserName comes from whichever row was clicked, and focus moves on
        ' so the password can be typed at once.
        Me.txtUserName.Text = lvwUsers.SelectedItems(0).Text
        txtPassword.Focus()
    End Sub

    Private Sub lvwUsers_ItemActivate(sender As System.Object, e As System.EventArgs) Handles lvwUsers.ItemActivate
        GoodToGo()
    End Sub

    Private Sub lvwUsers_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvwUsers.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub txtPassword_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        ' Enter in the password box acts as the Login button. PerformClick raises Click only while
        ' the button is enabled, so Enter logs in only once GoodToGo has allowed it.
        If e.KeyCode = Keys.Return Then
            e.Handled = True
            e.SuppressKeyPress = True
            cmdLogin.PerformClick()
        End If
    End Sub

    Private Sub txtPassword_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPassword.TextChanged
        GoodToGo()
    End Sub

    Private Sub lnkForgotPassword_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkForgotPassword.LinkClicked
        Try
            ' The flag is cleared first, so an early exit, a cancelled dialog or an exception all
            ' leave it False.
            IsPasswordChanged = False
            Dim username As String = ""
            If lvwUsers.SelectedItems.Count > 0 Then
                username = lvwUsers.SelectedItems(0).Text
            End If
            ' If the user must still change their password, CheckMustChange has already shown a
            ' message, and no dialog opens.
            CheckMustChange(username)

            If IsMustChange Then Exit Sub

            Dim frogotPass = New Global.Palladium.LogIn.ForgotPassword(username)
            ' The result is a nullable Boolean, and only an explicit True marks the password as
            ' changed. False or Nothing leave the flag cleared.
            Dim frogotPassResult As Boolean? = frogotPass.ShowDialog()
            If frogotPassResult = True Then
                IsPasswordChanged = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lnkResetPassword_Click(sender As Object, e As EventArgs) Handles lnkResetPassword.Click
        Try
            IsPasswordChanged = False
            Dim username As String = ""
            If lvwUsers.SelectedItems.Count > 0 Then
                username = lvwUsers.SelectedItems(0).Text
            End If
            CheckMustChange(username)

            If IsMustChange Then Exit Sub

            ' Same sequence as the forgot-password link, except that the reset dialog is shown.
            Dim resetPass = New Global.Palladium.LogIn.ResetPassword(username)
            Dim resetPassResult As Boolean? = resetPass.ShowDialog()
            If resetPassResult = True Then
                IsPasswordChanged = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckMustChange(selectedUserName As String)
        Try
            ' Cleared before the query, so a failed connection, failed query or failed conversion,
            ' all swallowed by the catch, leaves it False and the link goes on to its dialog.
            IsMustChange = False
            ' Uses the shared connection cn, opening it only when it is not already open. It is
            ' left open afterwards.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim comm = New System.Data.SqlClient.SqlCommand("select blnMustChange from tblUsers where strUserName = @username", cn)
            comm.Parameters.Add(New SqlParameter("username", selectedUserName))
            ' Only the first matching row is read. An unknown user name, including the empty name
            ' passed when nothing is selected, returns no rows and leaves IsMustChange False.
            Using reader As SqlDataReader = comm.ExecuteReader()
                If reader.HasRows = True Then
                    reader.Read()
                    IsMustChange = CBool(reader(0))
                    reader.Close()
                End If
            End Using
            If IsMustChange = True Then
                MessageBox.Show("Must login once, to reset password", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
End Namespace
