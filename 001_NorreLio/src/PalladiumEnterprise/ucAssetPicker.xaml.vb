' Lets the user pick an asset from a grid inside a WinForms dialog that hosts this WPF control
' through an ElementHost. On load it builds the data access object, finds the hosting form, and
' fills the grid with active assets, restricted to sub-assets when blnSubAssetOnly is set. OK or a
' double-click stores the chosen asset's code in strSelectedAssetCode and closes the dialog by
' setting the form's DialogResult, so callers read that field after the dialog returns OK. Delete
' removes the selected asset and reloads the grid.
Imports System.Windows.Media.Animation
Imports NorreLio.Palladium.Common.Settings
Imports System
Imports System.Windows.Forms
Imports System.Linq
Imports Palladium.DAL
Imports Palladium.Entities
Imports System.Collections.Generic
Imports DevExpress.Xpf
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Core
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Palladium.ViewModels
Namespace NorreLio.PalladiumEnterprise
Public Class ucAssetPicker

    Private parentForm As System.Windows.Forms.Form
    Private oDal As DAL
    ''' <summary>
    ''' Changes only when a selection yields an Asset; on Cancel or an empty selection it keeps its
    ''' earlier value.
    ''' </summary>
    Friend strSelectedAssetCode As String
    ''' <summary>
    ''' Read by RefreshForm, so it must be set before the control's Loaded event fires to affect the
    ''' list.
    ''' </summary>
    Friend blnSubAssetOnly As Boolean = False
    Private Sub UserControl_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Every other handler uses oDal, so they rely on Loaded having run first.
        oDal = New DAL(mSysVariables.PL_CurrentConnectionString)

        'get parent form
        ' Get the HwndSource
        Dim hwndSource = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If hwndSource IsNot Nothing Then
            ' Get the ElementHost that references Me (this usercontrol)
            Dim elementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
            ' Now get the parent Form
            parentForm = TryCast(elementHost.Parent, System.Windows.Forms.Form)
        End If
        RefreshForm()
    End Sub
    Private Sub RefreshForm()
        Dim dataSource As List(Of Asset)
        Dim oSearch As Asset

        Try
            oSearch = New Asset
            oSearch.bitInactive = False

            If blnSubAssetOnly Then
                oSearch.bitIsSubAsset = True
            End If

            dataSource = oDal.Assets_Search(oSearch)
            dgItems.ItemsSource = dataSource

            ' Errors while applying menu permissions are swallowed here, so the grid keeps the
            ' rows already bound.
            Try

                ' All three menu items follow the single FAAssets permission of the current user.
                mnuNew.IsEnabled = mSystemVariables.PL_oCurrentUser.FAAssets
                mnuEdit.IsEnabled = mSystemVariables.PL_oCurrentUser.FAAssets
                mnuDelete.IsEnabled = mSystemVariables.PL_oCurrentUser.FAAssets

            Catch ex As Exception

            End Try

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)

        End Try
    End Sub
    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        Dim oItem As Asset

        ' An empty selection closes the dialog as Cancel.
        If dgItems.SelectedItems.Count = 0 Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            oItem = TryCast(dgItems.SelectedItem, Asset)
            If Not IsNothing(oItem) Then
                strSelectedAssetCode = oItem.strAssetCode
            End If
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub dgItems_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
        Dim oItem As Asset

        ' Unlike OK, a double-click with nothing selected leaves the dialog open.
        If dgItems.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            oItem = TryCast(dgItems.SelectedItem, Asset)
            If Not IsNothing(oItem) Then
                strSelectedAssetCode = oItem.strAssetCode
            End If
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub


    Private Sub mnuDelete_Click(sender As Object, e As RoutedEventArgs) Handles mnuDelete.Click
        Dim oItem As Asset
        If dgItems.SelectedItems.Count = 0 Then Exit Sub

        Try
            ' Reloads the asset by its code, and the delete uses the code from that reloaded
            ' record.
            oItem = oDal.Assets_Select(TryCast(dgItems.SelectedItem, Asset).strAssetCode, Nothing, Nothing)

            oDal.Assets_Delete(oItem.strAssetCode)
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)

        Finally
            ' Runs whether the delete succeeded or failed, so the grid always reflects the current
            ' data.
            RefreshForm()

        End Try
    End Sub
    ''' <summary>
    ''' Sums one depreciation column over the asset's history, choosing the column from the first
    ''' NBV display flag set on its asset type. For example, if flags 2 and 4 are both set and the
    ''' entries hold 100, 50 and 25 in decOtherValue2, the result is 175. If no flag is set, the
    ''' result is 0.
    ''' </summary>
    Private Function CalculateTotalAccumulatedDepreciation(asset As Asset) As Decimal
        Try
            ' Get all history entries for this asset
            Dim historyEntries = oDal.DepreciationHistory_Search(New DepreciationHistory With {.strAssetCode = asset.strAssetCode})

            ' Initialize total depreciation
            Dim totalDepreciation As Decimal = 0

            ' Check which NBV displays are enabled in the AssetType table
            Dim oAssetType = oDal.AssetTypes_Select(asset.strAssetTypeCode)

            If oAssetType.blnNBVDisplay1 = True Then
                For Each historyEntry In historyEntries
                    totalDepreciation += historyEntry.decOtherValue1
                Next
            ElseIf oAssetType.blnNBVDisplay2 = True Then
                For Each historyEntry In historyEntries
                    totalDepreciation += historyEntry.decOtherValue2
                Next
            ElseIf oAssetType.blnNBVDisplay3 = True Then
                For Each historyEntry In historyEntries
                    totalDepreciation += historyEntry.decOtherValue3
                Next
            ElseIf oAssetType.blnNBVDisplay4 = True Then
                For Each historyEntry In historyEntries
                    totalDepreciation += historyEntry.decOtherValue4
                Next
            ElseIf oAssetType.blnNBVDisplay5 = True Then
                For Each historyEntry In historyEntries
                    totalDepreciation += historyEntry.decOtherValue5
                Next
            End If
            Return totalDepreciation
        Catch ex As Exception
            ' After showing the error the function ends without a Return, so it yields Decimal's
            ' default of 0.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Function
End Class
End Namespace
