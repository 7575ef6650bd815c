' Code-behind for a dialog window: Cancel closes it with DialogResult False, and OK closes it with
' True only when the name box has text. Otherwise the OK handler throws
' InvalidUserOperationException, catches it, and shows it in a centered ErrorDialog while the
' window stays open.
Imports System
Imports System.Management

Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows
Imports Palladium
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winVendorReconFilter
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        Me.DialogResult = False
        Me.Close()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As RoutedEventArgs) Handles btnOK.Click
        Try
            ' Only an empty name is rejected, so a name made only of spaces still passes.
            If txtName.Text.Length = 0 Then
                Throw New InvalidUserOperationException("Please enter Name.")
            End If

            Me.DialogResult = True
            Me.Close()

        Catch ex As Exception
            ' Any other exception raised in this block is shown the same way.
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub

End Class
End Namespace
