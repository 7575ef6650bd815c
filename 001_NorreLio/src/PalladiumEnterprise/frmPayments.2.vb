' Each time the payments form is activated, it passes its strTempGuid, the current connection
' string, btnFiles and two paperclip bitmaps to SetExistingFiles.
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form

    Private Sub frmPayments_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            ' Any exception is logged and swallowed here, so it does not escape the Activated
            ' handler.
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub
End Class
End Namespace
