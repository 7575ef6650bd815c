' Code-behind for a parcel type entry window. Cancel closes the window with a false result. Save
' checks the name, the description and four numeric inputs in a fixed order. The first failed
' check throws, is caught, and is shown through the shared error dialog while the window stays
' open. Only when every check passes does Save close the window with a true result.
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise

Public Class winParcelType

    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        ' A false result tells the caller of ShowDialog that the user backed out.
        DialogResult = False
        Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnSave.Click

        Try

            ' Each failed check throws straight to the Catch, so only the first problem found is
            ' reported; text of only spaces passes these length tests.
            If txtName.Text.Length = 0 Then
                Throw New InvalidUserOperationException("Please enter Name.")
            End If

            If txtDescription.Text.Length = 0 Then
                Throw New InvalidUserOperationException("Please enter Description.")
            End If

            ' Only an exact zero is refused by these numeric checks.
            If nudMass.Value = 0 Then
                Throw New InvalidUserOperationException("Weight Cannot Be Zero.")
            End If

            If nudHeight.Value = 0 Then
                Throw New InvalidUserOperationException("Height Cannot Be Zero.")
            End If

            If nudLength.Value = 0 Then
                Throw New InvalidUserOperationException("Length Cannot Be Zero.")
            End If

            If nudWidth.Value = 0 Then
                Throw New InvalidUserOperationException("Width Cannot Be Zero.")
            End If

            ' Reached only after all six checks pass; the true result is how the caller learns the
            ' input was accepted.
            DialogResult = True
            Close()

        Catch ex As Exception

            Dim frmMain As New System.Windows.Forms.Form
            ' The error dialog is shared, so its position is set on each use before showing the
            ' caught exception.
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, frmMain, False)

        End Try

    End Sub


End Class

End Namespace
