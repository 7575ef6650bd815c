' A WPF user control, hosted in a WinForms ElementHost, that lists cost types from the data layer,
' filtered by the search box and the inactive toggle. New and Edit show the modal frmCostType
' dialog, copy its fields into a CostType and save it. Delete removes the selected record. After
' each successful change, MainForm.RefreshAllForms runs before this grid reloads. Loaded must run
' first, because it creates dataLayer and finds parentForm, which every other handler uses.
Imports System.Windows
Imports System.Windows.Input
Imports Palladium.DAL
Imports System.Windows.Forms.Integration

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucCostTypes

    ''' <summary>
    ''' Owner form for error dialogs; it stays Nothing when the control has no HwndSource.
    ''' </summary>
    Dim parentForm As Form
    Dim dataLayer As Global.Palladium.DAL.DAL

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles MyBase.Loaded
        ' A new data layer is built from the current connection string on every load.
        dataLayer = New Global.Palladium.DAL.DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        'Find parent form
        Dim w As Windows.Interop.HwndSource = TryCast(PresentationSource.FromVisual(Me), Windows.Interop.HwndSource)
        If Not w Is Nothing Then
            ' Control.FromChildHandle resolves the WPF window handle to the WinForms control that
            ' hosts it.
            Dim eh As ElementHost = TryCast(Control.FromChildHandle(w.Handle), ElementHost)
            parentForm = TryCast(eh.Parent, Form)
        End If

        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            ' Passes the trimmed search text and the toggle's nullable IsChecked unchanged, then
            ' replaces the grid's whole item source with the returned list.
            Dim cols As List(Of CostType) = dataLayer.CostTypes_Search(txtSearch.Text.Trim(), btnInactive.IsChecked)
            dgItems.ItemsSource = cols
        Catch ex As Exception
            ' On failure the grid keeps whatever items it showed before.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub mnuNew_Click(sender As Object, e As RoutedEventArgs) Handles mnuNew.Click

        ' A single dialog instance is reused on every pass of the loop, so after a failed save it
        ' reopens with the user's entries still filled in.
        Dim ctp As New frmCostType
        Do
            Try
100:
                ' Cancel, or any other result than OK, ends the loop without saving.
                If ctp.ShowDialog <> Forms.DialogResult.OK Then
                    Exit Do
                End If
                Dim newCostType As New CostType
                newCostType.strCode = ctp.ucCostType.txtCode.Text
                newCostType.strDescription = ctp.ucCostType.txtDescription.Text
                newCostType.strUOM = ctp.ucCostType.txtUOM.Text
                newCostType.bitInactive = ctp.ucCostType.chkInactive.IsChecked
                dataLayer.CostTypes_Save(newCostType)
                mSystemVariables.MainForm.RefreshAllForms()
                RefreshForm()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                ' Reopens the dialog; the Exit Do below is reached only after a save and both
                ' refreshes succeed.
                Continue Do
            End Try
            Exit Do
        Loop

    End Sub


    ''' <summary>
    ''' Opens the selected cost type in the cost type dialog and saves the changes, retrying after
    ''' a failed save as New does.
    ''' </summary>
    Private Sub mnuEdit_Click(sender As Object, e As RoutedEventArgs) Handles mnuEdit.Click

        If dgItems.SelectedItems.Count = 0 Then Exit Sub

        Dim ctp As New frmCostType
        Try
            ' The record is reloaded by its code rather than taken from the grid row, so the
            ' dialog shows the stored values. If loading fails, the dialog never opens.
            Dim item As CostType = dataLayer.CostTypes_Select(TryCast(dgItems.SelectedItem, CostType).strCode)
            ctp.ucCostType.txtCode.Text = item.strCode
            ctp.ucCostType.txtDescription.Text = item.strDescription
            ctp.ucCostType.txtUOM.Text = item.strUOM
            ctp.ucCostType.chkInactive.IsChecked = item.bitInactive
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Exit Sub
        End Try
        Do
            Try
                If ctp.ShowDialog <> Forms.DialogResult.OK Then
                    Exit Do
                End If
                Dim editedCostType As New CostType
                ' The code is read back from the dialog like the other fields, so an edited code
                ' is what CostTypes_Save receives.
                editedCostType.strCode = ctp.ucCostType.txtCode.Text
                editedCostType.strDescription = ctp.ucCostType.txtDescription.Text
                editedCostType.strUOM = ctp.ucCostType.txtUOM.Text
                editedCostType.bitInactive = ctp.ucCostType.chkInactive.IsChecked
                dataLayer.CostTypes_Save(editedCostType)
                mSystemVariables.MainForm.RefreshAllForms()
                RefreshForm()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                Continue Do
            End Try
            Exit Do
        Loop

    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As RoutedEventArgs) Handles mnuDelete.Click

        If dgItems.SelectedItems.Count = 0 Then Exit Sub

        Try

            ' SelectedItem is the first selected row, so only one cost type is deleted even when
            ' several are selected.
            Dim item As CostType = dataLayer.CostTypes_Select(TryCast(dgItems.SelectedItem, CostType).strCode)
            dataLayer.CostTypes_Delete(item.strCode)
            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' The grid reloads whether the delete succeeded or failed.
            RefreshForm()
        End Try
    End Sub

    Private Sub dgItems_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
        ' Goes through the Edit handler, so an empty selection does nothing.
        mnuEdit_Click(mnuEdit, New RoutedEventArgs())
    End Sub

    Private Sub dgItems_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles dgItems.KeyDown
        ' A confirmation prompt exists only on this keyboard path; the Delete menu item deletes
        ' without asking.
        If e.Key = Key.Delete And mnuDelete.IsEnabled Then
            If dgItems.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then Exit Sub
            mnuDelete_Click(mnuDelete, New RoutedEventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Every filter change (toggle on or off, search button, edit value change) reloads through
    ''' RefreshForm, which queries the data layer each time.
    ''' </summary>
    Private Sub btnInactive_Checked(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub

    Private Sub btnInactive_Unchecked(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub

    Private Sub txtSearch_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        RefreshForm()
    End Sub
End Class
End Namespace
