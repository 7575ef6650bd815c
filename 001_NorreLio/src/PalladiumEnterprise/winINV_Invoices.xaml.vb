' Shows monthly contracts in a grid, filtered by the search text and the inactive toggle, through
' a DAL built from the current connection string when the window loads. New, Edit (button or
' double-click) and Delete each act on a contract and then reload both the main form's views and
' this grid. Edit fetches the contract again by id and copies its fields and detail lines into a
' winMonthlyContract dialog. Failures are reported through ErrorDialog, so the window stays open.
Imports DevExpress.Xpf.Docking
Imports System.Windows.Forms
Imports Palladium.DAL
Imports System.Data.Objects
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.Xpf.Grid
Imports MimeKit
Imports DevExpress.Xpf.Core

Namespace NorreLio.PalladiumEnterprise
Public Class winMonthlyContracts
    Dim dal As Global.Palladium.DAL.DAL
    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            ' dal is assigned only here, so RefreshForm and the button handlers depend on the
            ' window having loaded first.
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            RefreshForm()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form)
        End Try
    End Sub
    Private Sub RefreshForm()
        Try
            ' Each call queries again and replaces the whole ItemsSource, passing the current
            ' search text and inactive toggle state to the DAL.
            Dim lstContracts As List(Of Global.Palladium.DAL.Contracts) = dal.ListMonthlyContracts(txtSearch.Text, btnInactive.IsChecked)
            dgDetails.ItemsSource = lstContracts
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnDelete.Click
        ' When nothing is selected, the handler leaves quietly, before the confirmation prompt.
        If dgDetails.SelectedItems.Count = 0 Then Exit Sub
        Try
            If System.Windows.MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.No Then Exit Sub
            ' The id to delete is read from the focused row's lngId cell.
            dal.Contracts_Delete(dgDetails.GetFocusedRowCellValue("lngId"))
            MainForm.RefreshAllForms()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form)
        Finally
            ' Finally also runs when the user answers No, because Exit Sub inside Try still passes
            ' through Finally, so the grid reloads either way.
            RefreshForm()
        End Try
    End Sub

    Private Sub dgItems_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles dgDetails.MouseDoubleClick
        ' Double-click reuses the edit path, so the same empty-selection guard applies.
        btnEdit_Click(btnEdit, New System.Windows.RoutedEventArgs)
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnNew.Click
        Dim winSalesManAdd As New winMonthlyContract
        ' ShowDialog returns a Nullable Boolean, and only True triggers the refresh; False or
        ' Nothing skips it.
        If winSalesManAdd.ShowDialog Then
            MainForm.RefreshAllForms()
            RefreshForm()
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnEdit.Click
        If dgDetails.SelectedItems.Count = 0 Then Exit Sub
        Dim win As New winMonthlyContract

        Try
            ' Loading by the selected row's lngId brings in lstContractsDT for the dialog. If
            ' SelectedItem is not a Contracts, TryCast yields Nothing and reading lngId throws,
            ' which the Catch below reports.
            Dim contract As Global.Palladium.DAL.Contracts = dal.Contracts_Select(TryCast(dgDetails.SelectedItem, Global.Palladium.DAL.Contracts).lngId)
            win.cboContractType.SelectedItem = contract.strContractType
            win.strContractType = contract.strContractType
            win.txtContractNo.Text = contract.strContractNumber
            win.txtDescription.Text = contract.strDescription
            win.txtintGLNum.Text = contract.intGLNumber
            win.cboContactPerson.SelectedItem = contract.strContactPerson
            win.lngContractId = contract.lngId
            win.chkInactive.IsChecked = contract.bitInactive
            win.lstContractDT = New List(Of Global.Palladium.DAL.ContractsDT)

            win.lstContractDT = contract.lstContractsDT
            win.dgDocItems.ItemsSource = contract.lstContractsDT
            ' Save starts enabled because the dialog is showing an existing contract.
            win.btnSave.IsEnabled = True
100:        If win.ShowDialog Then
                MainForm.RefreshAllForms()
                RefreshForm()
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form)

        End Try
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        RefreshForm()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)
        ' Fires on every keystroke, so each character typed runs a new query.
        RefreshForm()
    End Sub

    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub
End Class
End Namespace
