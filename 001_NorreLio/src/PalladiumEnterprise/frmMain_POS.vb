Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The Point of Sale panel that frmMain and the landing page show in their main area. Each menu and
''' report item's Tag names the form it opens; Cash Drawers opens the drawer list (005's POSDrawers),
''' where drawers are set up, assigned, cashed out and closed.
''' </summary>
Public Class frmMain_POS
    Private Sub lvwMenu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.DoubleClick
        If Me.lvwMenu.SelectedItems.Count = 0 Then Exit Sub
        Try
            If Global.Palladium.ViewModels.HelperClasses.CommonFunction.UserIsTerminated() Then Exit Sub
            Me.txtFocus.Focus()
            Select Case CType(Me.lvwMenu.SelectedItems(0).Tag, String)
                Case "POSDrawers"
                    Dim view As New Global.Palladium.Views.PointOfSale.POSDrawers(New Global.Palladium.ViewModels.PointOfSale.POSDrawersViewModel)
                    view.Show()
                Case Else
                    OpenModuleForm(CType(Me.lvwMenu.SelectedItems(0).Tag, String))
            End Select
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    Private Sub lvwReports_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwReports.DoubleClick
        If Me.lvwReports.SelectedItems.Count = 0 Then Exit Sub
        Try
            If Global.Palladium.ViewModels.HelperClasses.CommonFunction.UserIsTerminated() Then Exit Sub
            OpenModuleForm(CType(Me.lvwReports.SelectedItems(0).Tag, String))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
End Class
End Namespace
