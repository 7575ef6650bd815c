' Fills the splash form's release label from the application's assembly version as the form loads.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSplash
    Private Sub frmSplash_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' A version of 3.2.1045.0 shows as "Version 3.2 Release 1045"; the revision number is left
        ' out.
        Me.lblRelease.Text = "Version " & CStr(My.Application.Info.Version.Major) & "." & CStr(My.Application.Info.Version.Minor) & " Release " & CStr(My.Application.Info.Version.Build)

    End Sub

End Class
End Namespace
