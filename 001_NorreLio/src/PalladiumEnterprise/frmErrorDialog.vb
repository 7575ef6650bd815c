Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The main program's error dialog (mSystemVariables.ErrorDialog). It logs the error, shows the
''' title, message and advice of the program's own exceptions (PalladiumUserException) or the
''' message of any other one, and waits for the user. One instance is shared, so it is only ever
''' shown modally: closing a modal dialog hides it and keeps it for the next error.
''' </summary>
Public Class frmErrorDialog

    Public Overloads Sub Show(ByVal ErrorObject As Exception, ByVal OwnerForm As Object, Optional ByVal ShowCancelButton As Boolean = False)
        ShowDialog(ErrorObject, OwnerForm, ShowCancelButton)
    End Sub

    Public Overloads Function ShowDialog(ByVal ErrorObject As Exception, ByVal OwnerForm As Object, Optional ByVal ShowCancelButton As Boolean = False) As DialogResult
        Global.Palladium.Controls.InteropHelper.LogError(ErrorObject)
        If TypeOf ErrorObject Is PalladiumUserException Then
            Dim oUserError As PalladiumUserException = DirectCast(ErrorObject, PalladiumUserException)
            lblErrorTitle.Text = oUserError.ErrorTitle
            txtErrorResolve.Text = oUserError.Resolve
        Else
            lblErrorTitle.Text = "Error"
            txtErrorResolve.Text = ErrorObject.GetType.FullName
        End If
        lblErrorMessage.Text = ErrorObject.Message
        Cancel_Button.Visible = ShowCancelButton
        ' An owner that is not a Windows Forms window (or Nothing) leaves the dialog without one.
        Dim oOwner As IWin32Window = TryCast(OwnerForm, IWin32Window)
        If oOwner IsNot Nothing AndAlso TypeOf oOwner Is Form AndAlso DirectCast(oOwner, Form).IsDisposed Then oOwner = Nothing
        Return MyBase.ShowDialog(oOwner)
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
