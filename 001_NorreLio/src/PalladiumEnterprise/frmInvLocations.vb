Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The inventory locations form as the location multi-picker drives it: its New button opens the
''' add form of the locations view model (008's InvLocationsViewModel, which saves to tblInvLoc).
''' </summary>
Public Class frmInvLocations

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Try
            Dim oViewModel As New Global.Palladium.ViewModels.InvLocationsViewModel()
            oViewModel.OpenAddFormInvLocationCommand.Execute(False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
