' Modal dialog that collects a reason's name and inactive flag. ShowDialog returns True only when
' a non-empty name was entered, and the caller then reads txtName, chkInactive and lngId from the
' dialog.
Imports System.Windows

Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class winVendorReconReason


    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        Me.DialogResult = False
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnSave.Click
        Try
            ' An empty name throws InvalidUserOperationException, which the catch below shows;
            ' DialogResult stays unset, so the dialog remains open for correction.
            If txtName.Text.Length = 0 Then
                Throw _
                    New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please enter Name.")
            End If
            Me.DialogResult = True
            Me.Close()
        Catch ex As Exception
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub
End Class
End Namespace
