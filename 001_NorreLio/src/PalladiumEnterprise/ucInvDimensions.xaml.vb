Imports System.Collections.ObjectModel
Imports System.Windows
Imports RennoLia
Imports NorreLio.Palladium

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Interaction logic for ucInvDimensions.xaml
''' </summary>
Partial Public Class ucInvDimensions
    Inherits System.Windows.Controls.UserControl
    Private parentForm As System.Windows.Forms.Form = Nothing

    Public Sub New()
        InitializeComponent()
        AddHandler mnuNew.Click, AddressOf mnuNew_Click
    End Sub

    Private Sub ucInvDimensions_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        lblCompanyName.Text = Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        'get parent form so we can close it later:
        Dim hwndSource = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        ' Outside a window there is no source, so parentForm stays Nothing.
        If hwndSource IsNot Nothing Then
            Dim elementHost As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(elementHost.Parent, System.Windows.Forms.Form)
        End If
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        'Plug data into grid
        Try
            ' Set before the data object is created, so the list is read with the current
            ' company's connection.
            RennoLia.staticSettings.CnnString = Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString
            Dim oDims As New RennoLia.tblDimensionProfilesN
            Dim oObservableCollectionDimensions As New ObservableCollection(Of tblDimensionProfiles)(oDims.GettblDimensionProfiles)
            Me.dgDimensions.ItemsSource = oObservableCollectionDimensions
        Catch ex As Exception
            ' Load errors are shown rather than thrown. The grid keeps its previous contents
            ' because ItemsSource is not reassigned.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens an empty dimension profile; after a save the open lists are refreshed as after an edit.
    ''' </summary>
    Private Sub mnuNew_Click(sender As Object, e As RoutedEventArgs)
        Dim f As New frmInvDimension
        Try
            If f.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                MainForm.RefreshAllForms()
                If Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
        f.Dispose()
    End Sub

    Private Sub mnuEdit_Click(sender As Object, e As RoutedEventArgs) Handles mnuEdit.Click
        Dim f As New frmInvDimension
        ' An exception reopens the same dialog. A normal return, OK or not, leaves the loop.
        Do
            Try
                'launch in Edit mode
100:            If f.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    MainForm.RefreshAllForms()
                    If Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then RefreshForm() 'if there is no vpn mode then when we save a new employee, the form is automatically refreshed. If vpn the form never refreshed on its own so we need to refresh it manually here, on activation
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
                Continue Do
            End Try
            Exit Do
        Loop
        f.Dispose()

    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As RoutedEventArgs) Handles mnuDelete.Click
        If Me.dgDimensions.SelectedItems.Count = 0 Then Return
        Try
            Dim oDims As New RennoLia.tblDimensionProfilesN
            oDims.DeletetblDimensionProfiles(CType(Me.dgDimensions.SelectedItem, tblDimensionProfiles))
            MainForm.RefreshAllForms()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' Runs in VPN mode even when the delete or RefreshAllForms throws; that error is shown first.
            If Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then RefreshForm() 'after delete, even if there is vpn, we need to refresh data in control
        End Try
    End Sub

    Private Sub dgDimensions_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dgDimensions.MouseDoubleClick
        ' Double-click reuses the edit path, including its retry loop.
        mnuEdit_Click(mnuEdit, New RoutedEventArgs())
    End Sub

    Private Sub dgDimensions_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles dgDimensions.KeyDown
        If e.Key = System.Windows.Input.Key.Delete And Me.mnuDelete.IsEnabled Then
            If Me.dgDimensions.SelectedItems.Count = 0 Then Return
            ' The confirmation is only asked here, so calling mnuDelete_Click directly skips it.
            If System.Windows.MessageBox.Show("Are you sure you want to remove this item?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then Exit Sub
            mnuDelete_Click(mnuDelete, New RoutedEventArgs())
        End If

    End Sub

End Class
End Namespace
