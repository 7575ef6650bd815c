Imports System.Windows

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The asset list's New and Edit (the grid's double-click goes to Edit): the
''' asset card frmAsset opens empty or with the selected asset, and what it holds is saved when it
''' closes with OK (its own OK only closes it).
''' </summary>
Partial Public Class ucAssets

    Private Sub mnuNew_Click(sender As Object, e As RoutedEventArgs) Handles mnuNew.Click
        Try
            mSystemVariables.PL_IsEditing = False
            Dim frm As New frmAsset()
            If frm.ShowDialog(parentForm) = Forms.DialogResult.OK Then frm.ucAsset.IsAssetSaved()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            RefreshForm(False)
        End Try
    End Sub

    Private Sub mnuEdit_Click(sender As Object, e As RoutedEventArgs) Handles mnuEdit.Click
        If dgItems.SelectedItems.Count = 0 Then Exit Sub
        Try
            Dim asset As Global.Palladium.DAL.Asset = dal.Assets_Select(TryCast(dgItems.SelectedItem, Global.Palladium.DAL.Asset).strAssetCode, Nothing, Nothing)
            mSystemVariables.PL_IsEditing = True
            Dim frm As New frmAsset()
            frm.ucAsset.LoadAsset(asset)
            If frm.ShowDialog(parentForm) = Forms.DialogResult.OK Then frm.ucAsset.IsAssetSaved()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            RefreshForm(False)
        End Try
    End Sub

End Class
End Namespace
