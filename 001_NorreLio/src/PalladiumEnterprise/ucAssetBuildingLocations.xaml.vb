' A WPF grid listing building locations, with New, Edit and Delete commands. The DAL object is
' created in Loaded, and RefreshForm reloads the grid from it, so every command depends on Loaded
' having run first. New and Edit show frmAssetBuildingLocation, copy its three text boxes into an
' AssetLocationBuilding and save it. They loop so that a failed save reopens the same dialog with
' the user's text intact. Delete asks for confirmation and refuses if any asset location
' references the building. After each change the main form refreshes all forms and the grid is
' reloaded.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAssetBuildingLocations

    '*****
    Private parentForm As System.Windows.Forms.Form
    Private dal As Global.Palladium.DAL.DAL

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Replaces ItemsSource with a freshly loaded list. On error the message is shown and the grid
    ''' keeps its previous items.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            Dim locationBuildings As List(Of AssetLocationBuilding) = dal.AssetLocationBuildings_SelectAll()
            Me.dgItems.ItemsSource = locationBuildings
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        Dim hwndSource As System.Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)

        If Not hwndSource Is Nothing Then
            Dim elemHost As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
            If Not elemHost Is Nothing Then
                parentForm = TryCast(elemHost.Parent, System.Windows.Forms.Form)
            End If
        End If
        ' Headers use the same configurable labels as the dialog's captions, so both screens name
        ' the three parts alike.
        Me.dgItems.Columns("strBuildingName").Header = mSystemVariables.PL_AssetLocationLabel1
        Me.dgItems.Columns("strFloor").Header = mSystemVariables.PL_AssetLocationLabel2
        Me.dgItems.Columns("strRoom").Header = mSystemVariables.PL_AssetLocationLabel3
        RefreshForm()
    End Sub

    '*****
    Private Sub mnuNew_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles mnuNew.Click
        ' Created once, outside the loop, so a retry shows the same form with the text already
        ' entered.
        Dim parenForm As New frmAssetBuildingLocation
        ' Cancel leaves the loop at the labelled line. An exception shows the error and Continue
        ' Do shows the dialog again. A successful pass reaches Exit Do.
        Do
            Try
100:            If parenForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Do

                Dim locationBuilding As New AssetLocationBuilding
                locationBuilding.strBuildingName = parenForm.ucAssetBuildingLocation.txtBuilding.Text
                locationBuilding.strFloor = parenForm.ucAssetBuildingLocation.txtFloor.Text
                locationBuilding.strRoom = parenForm.ucAssetBuildingLocation.txtRoom.Text

                dal.AssetLocationBuildings_Save(locationBuilding)
                ' Wrapped separately because the record is already saved here. A refresh failure
                ' must not reopen the dialog and save a second record.
                Try
                    mSystemVariables.MainForm.RefreshAllForms()
                Catch exRefresh As Exception
                    mSystemVariables.ErrorDialog.Show(exRefresh, parentForm, False)
                End Try
                RefreshForm()

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                Continue Do
            End Try

            Exit Do
        Loop


    End Sub

    ''' <summary>
    ''' Opens the selected building location in the dialog and saves the changes under its id,
    ''' reopening the dialog after a failed save as New does.
    ''' </summary>
    Private Sub mnuEdit_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles mnuEdit.Click
        If Me.dgItems.SelectedItems.Count = 0 Then Return

        Dim parenForm As New frmAssetBuildingLocation
        Dim locationBuilding As AssetLocationBuilding
        Try
            ' Reloads the record by its id rather than using the grid item. Passing the id to the
            ' dialog keeps its duplicate check from matching this record itself.
            locationBuilding = dal.AssetLocationBuildings_Select(TryCast(Me.dgItems.SelectedItem, AssetLocationBuilding).lngID.Value)
            parenForm.ucAssetBuildingLocation.LocationLngId = locationBuilding.lngID.Value
            parenForm.ucAssetBuildingLocation.txtBuilding.Text = locationBuilding.strBuildingName
            parenForm.ucAssetBuildingLocation.txtFloor.Text = locationBuilding.strFloor
            parenForm.ucAssetBuildingLocation.txtRoom.Text = locationBuilding.strRoom
        Catch ex As Exception
            ' If the record can't be loaded, the dialog is never shown.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Return
        End Try

        Do
            Try
                If parenForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Do

                locationBuilding.strBuildingName = parenForm.ucAssetBuildingLocation.txtBuilding.Text
                locationBuilding.strFloor = parenForm.ucAssetBuildingLocation.txtFloor.Text
                locationBuilding.strRoom = parenForm.ucAssetBuildingLocation.txtRoom.Text

                dal.AssetLocationBuildings_Save(locationBuilding)
                ' Unlike in New, this call shares the retry Try, so an exception here also reopens
                ' the dialog.
                mSystemVariables.MainForm.RefreshAllForms()
                RefreshForm()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                Continue Do
            End Try

            Exit Do
        Loop
    End Sub

    Private Sub mnuDelete_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles mnuDelete.Click

        If Me.dgItems.SelectedItems.Count = 0 Then
            Return
        End If

        Try
            ' The record is loaded before the confirmation prompt, so a failed load is reported
            ' without asking.
            Dim locationBuilding As AssetLocationBuilding = dal.AssetLocationBuildings_Select(TryCast(Me.dgItems.SelectedItem, AssetLocationBuilding).lngID.Value)

            ' Answering No returns, but the Finally block still reloads the grid.
            If System.Windows.MessageBox.Show("Are you sure you want to remove this item?", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.No Then Return
            Dim locations As New AssetLocation
            ' The search uses the building id as its filter, and any match means some asset
            ' location refers to this building.
            locations.lngBuildingID = locationBuilding.lngID


            If dal.AssetLocation_Search(locations).Count > 0 Then
                System.Windows.MessageBox.Show("This Location is already used in Assets Location.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                Return
            End If

            dal.AssetLocationBuilding_Delete(locationBuilding.lngID.Value)
            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' Runs on every path: cancel, refusal, success or error.
            RefreshForm()
        End Try
    End Sub

    Private Sub dgItems_MouseDoubleClick(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
        ' Double-click behaves exactly like the Edit menu, including its empty-selection check.
        mnuEdit_Click(Me.mnuEdit, New System.Windows.RoutedEventArgs)
    End Sub

    Private Sub dgItems_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles dgItems.KeyDown
        ' The Delete key is honoured only while the Delete menu item is enabled, so the key can't
        ' bypass a disabled command.
        If e.Key = System.Windows.Input.Key.Delete And Me.mnuDelete.IsEnabled = True Then
            If Me.dgItems.SelectedItems.Count = 0 Then
                Return
            End If
            Call mnuDelete_Click(Me.mnuDelete, New System.Windows.RoutedEventArgs)
        End If
    End Sub

End Class
End Namespace
