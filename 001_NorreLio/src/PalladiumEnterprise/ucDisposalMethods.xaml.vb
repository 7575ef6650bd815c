' Hosts a WPF grid of disposal methods inside a Windows Forms window and handles creating,
' editing, deleting and searching them through the data-access layer. Loaded builds the shared dal
' and finds the owning form, so every other handler depends on Loaded having run first. New and
' Edit fill and save from the frmDisposalMethod dialog. Delete refuses methods that assets still
' use. Each change ends by reloading this grid through RefreshForm and calling
' MainForm.RefreshAllForms.
Imports System.Windows
Imports DevExpress.Xpf
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDisposalMethods
    Inherits System.Windows.Controls.UserControl
#Region "Declarations"
    ''' <summary>
    ''' Owner for error dialogs, found once at load; it stays Nothing when the control is not shown
    ''' in an HwndSource or the host's direct parent is not a Form.
    ''' </summary>
    Private parentForm As Windows.Forms.Form
    ''' <summary>
    ''' Created in Loaded and used by every handler below.
    ''' </summary>
    Private dal As DAL.DAL
#End Region

#Region "Methods and Functions"
    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        dal = New DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        ' Walks from this WPF visual to its window handle, then to the Windows Forms ElementHost
        ' that owns that handle, to reach the hosting form.
        Dim myWindow = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If myWindow IsNot Nothing Then
            Dim myElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(myWindow.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(myElementHost.Parent, System.Windows.Forms.Form)
        End If
        ' Fills the grid as soon as the connection exists.
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            ' Search text is trimmed, and the inactive toggle's nullable IsChecked is passed as
            ' is; the returned list replaces the grid source entirely.
            Dim result As List(Of DAL.DisposalMethod) = dal.DisposalMethods_Search(txtSearch.Text.Trim, btnInactive.IsChecked)
            dgItems.ItemsSource = result
        Catch ex As Exception
            ' On failure the grid keeps whatever it showed before.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub mnuNew_Click(sender As Object, e As RoutedEventArgs) Handles mnuNew.Click
        ' A single dialog instance is reused across retries, so after a failed save the user's
        ' entries are still there when it reopens.
        Dim frmNew As New frmDisposalMethod
        ' Leaves only on Cancel or after a successful save; an exception shows the error and shows
        ' the dialog again.
        Do
            Try
100:            If frmNew.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Do
                Dim item As New DAL.DisposalMethod
                item.strCode = frmNew.ucDisposalMethod.txtCode.Text
                item.strDescription = frmNew.ucDisposalMethod.txtDescription.Text
                item.bitInactive = frmNew.ucDisposalMethod.chkInactive.IsChecked
                dal.DisposalMethods_Save(item)
                ' Other open forms are refreshed too, so lists that show disposal methods pick up
                ' the new code.
                MainForm.RefreshAllForms()
                RefreshForm()
                Exit Do
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        Loop
    End Sub
    ''' <summary>
    ''' No confirmation is asked here; the Delete-key handler confirms before calling this.
    ''' </summary>
    ''' <summary>
    ''' Opens the selected disposal method in the dialog and saves the changes, reopening the
    ''' dialog after a failed save as New does.
    ''' </summary>
    Private Sub mnuEdit_Click(sender As Object, e As RoutedEventArgs) Handles mnuEdit.Click
        ' With no selection, Edit and a double-click do nothing.
        If dgItems.SelectedItems.Count = 0 Then Exit Sub
        Dim frmEdit As New frmDisposalMethod
        Try
            ' Reloads the row from the database by its code, so the dialog shows stored values
            ' rather than the possibly stale grid row.
            Dim selected = dal.DisposalMethods_Select((TryCast(dgItems.SelectedItem, DAL.DisposalMethod)).strCode)
            frmEdit.ucDisposalMethod.txtCode.Text = selected.strCode
            frmEdit.ucDisposalMethod.txtDescription.Text = selected.strDescription
            frmEdit.ucDisposalMethod.chkInactive.IsChecked = selected.bitInactive
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            ' Stops here so the dialog is never shown after a failed load.
            Exit Sub
        End Try
        Do
            Try
                If frmEdit.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Do
                Dim item As New DAL.DisposalMethod
                item.strCode = frmEdit.ucDisposalMethod.txtCode.Text
                item.strDescription = frmEdit.ucDisposalMethod.txtDescription.Text
                item.bitInactive = frmEdit.ucDisposalMethod.chkInactive.IsChecked
                dal.DisposalMethods_Save(item)
                MainForm.RefreshAllForms()
                RefreshForm()
                Exit Do
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        Loop
    End Sub
    Private Sub mnuDelete_Click(sender As Object, e As RoutedEventArgs) Handles mnuDelete.Click
        If dgItems.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' Reloads the record by code before checking whether it is in use.
            Dim item = dal.DisposalMethods_Select((TryCast(dgItems.SelectedItem, DAL.DisposalMethod)).strCode)
            ' A method that assets still name stays, as in the disposal picker.
            If dal.Assets_Search(New DAL.Asset With {.strDisposalCode = item.strCode}).Count > 0 Then Throw New InvalidUserOperationException(Global.Palladium.Common.Shared.ExceptionMessage.DisposalMethodAlreasyUse)
            ' Reached only when no asset names this code; the in-use exception above goes to the
            ' same error dialog.
            dal.DisposalMethods_Delete(item.strCode)
            MainForm.RefreshAllForms()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' Runs after both success and failure, so the grid matches the database either way.
            RefreshForm()
        End Try
    End Sub
#End Region

#Region "Events"
    Private Sub dgItems_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
        ' Double-click reuses the Edit path, including its empty-selection check.
        mnuEdit_Click(mnuEdit, New RoutedEventArgs)
    End Sub

    Private Sub dgItems_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles dgItems.KeyDown
        ' Disabling the Delete menu also blocks the Delete key.
        If e.Key = System.Windows.Input.Key.Delete And mnuDelete.IsEnabled Then
            If dgItems.SelectedItems.Count = 0 Then Exit Sub
            ' YesNo returns only Yes or No, so every answer except No proceeds to delete.
            If System.Windows.MessageBox.Show("Are you sure you want to remove this item?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then Exit Sub
            mnuDelete_Click(mnuDelete, New RoutedEventArgs)
        End If
    End Sub

    Private Sub txtSearch_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
        ' Every change to the search text queries the database again.
        RefreshForm()
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub
    Private Sub btnInactive_Checked(sender As Object, e As RoutedEventArgs)
        ' Checking and unchecking both re-query with the new inactive filter.
        RefreshForm()
    End Sub
    Private Sub btnInactive_Unchecked(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub
#End Region

End Class
End Namespace
