' Manages the list of asset types in a WPF user control hosted inside a Windows Forms window. On
' load it opens a DAL on the current connection string, finds the hosting form to own error
' dialogs, and fills the grid through RefreshForm. RefreshForm searches by the trimmed search text
' and the inactive toggle, and adds the depreciation and expense account descriptions to each row.
' The New, Edit and Delete commands work through the frmAssetType dialog and the DAL, then refresh
' every open form and reload the grid. mDal is only set in the Loaded handler, so the other
' handlers rely on Loaded having run first.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Interop
Imports Wpf = System.Windows.Controls
Imports Palladium.DAL
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAssetTypes

#Region "Globals"
    ''' <summary>
    ''' Form hosting the control, used as the owner for error dialogs. It stays Nothing when the
    ''' control is not inside an ElementHost whose parent is a Form.
    ''' </summary>
    Private parentForm As Form = Nothing
    ''' <summary>
    ''' Data access object, created in UserControl_Loaded from the connection string current at that
    ''' moment.
    ''' </summary>
    Private mDal As Global.Palladium.DAL.DAL
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded


        ' Loaded can fire again when the control is re-added to the visual tree, and each time a
        ' new DAL is built and the grid reloaded.
        mDal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

        ' Walks from the WPF visual to its window handle, then to the WinForms ElementHost owning
        ' that handle, then to its parent Form. Any failed cast leaves parentForm unchanged.
        Dim source As HwndSource = TryCast(PresentationSource.FromVisual(Me), HwndSource)
        If source IsNot Nothing Then
            Dim eh As Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), Forms.Integration.ElementHost)
            If eh IsNot Nothing Then parentForm = TryCast(eh.Parent, Form)
        End If
        ' Runs after mDal and parentForm are set, since RefreshForm needs the DAL and reports its
        ' errors against the form.
        RefreshForm()

    End Sub

#Region "AssetTypes"
    ''' <summary>
    ''' Queries asset types matching the trimmed search text, passing the inactive toggle's nullable
    ''' state through, and binds a new list of AssetTypeExt rows to the grid.
    ''' </summary>
    Private Sub RefreshForm()


        Try
            Dim AssetTypes As List(Of Global.Palladium.DAL.AssetType) = mDal.AssetTypes_Search(txtSearch.Text.Trim, btnInactive.IsChecked)

            'Continue Loading DataGrid
            Dim AssetType_out As New List(Of AssetTypeExt)
            ' Each row costs two extra account lookups, so a search returning 50 types makes 100
            ' Accounts_Select calls.
            For Each AssetType_in As Global.Palladium.DAL.AssetType In AssetTypes

                Dim AssetType As New AssetTypeExt
                ' Copies the base AssetType properties onto the display row; the two account
                ' descriptions are then added on top.
                AssetType = General.CopyBasePropertiesToDerivedClass(AssetType_in, AssetType)
                AssetType.DepreciationAccount = mDal.Accounts_Select(AssetType_in.intDepAccNo).strDesc
                AssetType.ExpenseAccount = mDal.Accounts_Select(AssetType_in.intExpAccNo).strDesc
                AssetType_out.Add(AssetType)
            Next

            ' The grid is only rebound after every row is built, so any failure above leaves the
            ' previous rows on screen.
            dgItems.ItemsSource = AssetType_out

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Collects a new asset type from the dialog, saves it and refreshes; a failed save shows the
    ''' error and reopens the same dialog.
    ''' </summary>
    Private Sub mnuNew_Click(sender As Object, e As RoutedEventArgs) Handles mnuNew.Click
        Dim frmAssetType As New frmAssetType
        ' Outer loop: Continue Do after an exception shows the dialog again, and Exit Do after a
        ' successful save ends it.
        Do
            Try

                ' Inner loop repeats the dialog while no GL integration checkbox is ticked and the
                ' user answers No to the warning. IsChecked is nullable, so the And chain is
                ' three-valued: with all five unticked it is True and the warning appears. If one
                ' box is indeterminate and the rest unticked it is Nothing, GetValueOrDefault
                ' gives False, and the loop ends without a warning. AndAlso means the message box
                ' only shows when the chain is True.
                Do
100:                If frmAssetType.ShowDialog() <> DialogResult.OK Then
                        'Cancelled - Exit
                        Exit Sub
                    End If
                Loop While (Not frmAssetType.ucAssetType.chkMethodOther1.IsChecked And Not frmAssetType.ucAssetType.chkMethodOther2.IsChecked And Not frmAssetType.ucAssetType.chkMethodOther3.IsChecked And Not frmAssetType.ucAssetType.chkMethodOther4.IsChecked And Not frmAssetType.ucAssetType.chkMethodOther5.IsChecked).GetValueOrDefault() AndAlso MessageBox.Show("A General Ledger Integration Depreciation Method Has Not Been Selected And No GL Entries Will Be Written." & ControlChars.CrLf & ControlChars.CrLf & mSystemVariables.PL_MessageDisplay, System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No

                'Create AssetType
                Dim AssetType As New Global.Palladium.DAL.AssetType

                'save AssetType
                AssetType.strCode = frmAssetType.ucAssetType.txtCode.Text
                AssetType.strDescription = frmAssetType.ucAssetType.txtDescription.Text
                AssetType.intDepAccNo = Settings.mSysFunctions.GetAccountNumber(frmAssetType.ucAssetType.txtDepAccNo.Text)
                AssetType.intExpAccNo = Settings.mSysFunctions.GetAccountNumber(frmAssetType.ucAssetType.txtExpAccNo.Text)
                AssetType.intAssetAccNo = Settings.mSysFunctions.GetAccountNumber(frmAssetType.ucAssetType.txtAssetAccNo.Text)
                AssetType.intRepairAccNo = Settings.mSysFunctions.GetAccountNumber(frmAssetType.ucAssetType.txtRepairAccNo.Text)
                AssetType.strProfitLossOnSaleAccNo = Settings.mSysFunctions.GetAccountNumber(frmAssetType.ucAssetType.txtProfitLossOnSaleAccNo.Text)
                ' All five codes start as Nothing so that an empty combo selection is saved as
                ' Nothing rather than an empty string.
                AssetType.strDepreciationCode1 = Nothing
                AssetType.strDepreciationCode2 = Nothing
                AssetType.strDepreciationCode3 = Nothing
                AssetType.strDepreciationCode4 = Nothing
                AssetType.strDepreciationCode5 = Nothing
                ' Each of the five method rows follows the same pattern: the code only if the
                ' combo has a non-empty value, then that row's GL and NBV ticks as they stand.
                If Not String.IsNullOrEmpty(CStr(frmAssetType.ucAssetType.cboMethodOther1.SelectedValue)) Then
                    AssetType.strDepreciationCode1 = CStr(frmAssetType.ucAssetType.cboMethodOther1.SelectedValue)
                End If
                AssetType.blnUpdateGLCode1 = frmAssetType.ucAssetType.chkMethodOther1.IsChecked
                AssetType.blnNBVDisplay1 = frmAssetType.ucAssetType.chkNBVDisplay1.IsChecked
                If Not String.IsNullOrEmpty(CStr(frmAssetType.ucAssetType.cboMethodOther2.SelectedValue)) Then
                    AssetType.strDepreciationCode2 = CStr(frmAssetType.ucAssetType.cboMethodOther2.SelectedValue)
                End If
                AssetType.blnUpdateGLCode2 = frmAssetType.ucAssetType.chkMethodOther2.IsChecked
                AssetType.blnNBVDisplay2 = frmAssetType.ucAssetType.chkNBVDisplay2.IsChecked
                If Not String.IsNullOrEmpty(CStr(frmAssetType.ucAssetType.cboMethodOther3.SelectedValue)) Then
                    AssetType.strDepreciationCode3 = CStr(frmAssetType.ucAssetType.cboMethodOther3.SelectedValue)
                End If
                AssetType.blnUpdateGLCode3 = frmAssetType.ucAssetType.chkMethodOther3.IsChecked
                AssetType.blnNBVDisplay3 = frmAssetType.ucAssetType.chkNBVDisplay3.IsChecked
                If Not String.IsNullOrEmpty(CStr(frmAssetType.ucAssetType.cboMethodOther4.SelectedValue)) Then
                    AssetType.strDepreciationCode4 = CStr(frmAssetType.ucAssetType.cboMethodOther4.SelectedValue)
                End If
                AssetType.blnUpdateGLCode4 = frmAssetType.ucAssetType.chkMethodOther4.IsChecked
                AssetType.blnNBVDisplay4 = frmAssetType.ucAssetType.chkNBVDisplay4.IsChecked
                If Not String.IsNullOrEmpty(CStr(frmAssetType.ucAssetType.cboMethodOther5.SelectedValue)) Then
                    AssetType.strDepreciationCode5 = CStr(frmAssetType.ucAssetType.cboMethodOther5.SelectedValue)
                End If
                AssetType.blnUpdateGLCode5 = frmAssetType.ucAssetType.chkMethodOther5.IsChecked
                AssetType.blnNBVDisplay5 = frmAssetType.ucAssetType.chkNBVDisplay5.IsChecked
                AssetType.bitInactive = frmAssetType.ucAssetType.chkInactive.IsChecked
                ' Saved before any refresh, so RefreshAllForms and RefreshForm see the new row.
                mDal.AssetTypes_Save(AssetType)

                'Refresh forms
                mSystemVariables.MainForm.RefreshAllForms()

                RefreshForm()

                If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                ' Reopening the same frmAssetType instance keeps what the user entered, so it can
                ' be corrected and saved again.
                Continue Do
            End Try
            Exit Do
        Loop

    End Sub

    ''' <summary>
    ''' Opens the selected asset type in the asset type dialog and saves the changes, reopening
    ''' the dialog after a failed save as New does.
    ''' </summary>
    Private Sub mnuEdit_Click(sender As Object, e As RoutedEventArgs) Handles mnuEdit.Click
        ' Nothing to edit without a selection; this also covers a double-click on the grid with no
        ' row selected.
        If dgItems.SelectedItems.Count = 0 Then Exit Sub

        Dim frmAssetType As New frmAssetType
        Try
            ' The record is reloaded from the DAL by the grid row's code rather than taken from
            ' the row, so the dialog shows the stored values.
            Dim item As Global.Palladium.DAL.AssetType = mDal.AssetTypes_Select(TryCast(dgItems.SelectedItem, Global.Palladium.DAL.AssetType).strCode)
            With frmAssetType.ucAssetType
                .txtCode.Text = item.strCode
                .txtDescription.Text = item.strDescription
                .txtDepAccNo.Text = Settings.mSysFunctions.GetAccountNumberForDisplay(item.intDepAccNo)
                .txtExpAccNo.Text = Settings.mSysFunctions.GetAccountNumberForDisplay(item.intExpAccNo)
                .txtAssetAccNo.Text = Settings.mSysFunctions.GetAccountNumberForDisplay(item.intAssetAccNo)
                .txtRepairAccNo.Text = Settings.mSysFunctions.GetAccountNumberForDisplay(item.intRepairAccNo)
                .txtProfitLossOnSaleAccNo.Text = Settings.mSysFunctions.GetAccountNumberForDisplay(item.strProfitLossOnSaleAccNo)
                ' A method change clears its row's GL and NBV ticks, so the methods go in first.
                .cboMethodOther1.SelectedValue = If(item.strDepreciationCode1, "")
                .cboMethodOther2.SelectedValue = If(item.strDepreciationCode2, "")
                .cboMethodOther3.SelectedValue = If(item.strDepreciationCode3, "")
                .cboMethodOther4.SelectedValue = If(item.strDepreciationCode4, "")
                .cboMethodOther5.SelectedValue = If(item.strDepreciationCode5, "")
                .chkMethodOther1.IsChecked = item.blnUpdateGLCode1
                .chkMethodOther2.IsChecked = item.blnUpdateGLCode2
                .chkMethodOther3.IsChecked = item.blnUpdateGLCode3
                .chkMethodOther4.IsChecked = item.blnUpdateGLCode4
                .chkMethodOther5.IsChecked = item.blnUpdateGLCode5
                .chkNBVDisplay1.IsChecked = item.blnNBVDisplay1
                .chkNBVDisplay2.IsChecked = item.blnNBVDisplay2
                .chkNBVDisplay3.IsChecked = item.blnNBVDisplay3
                .chkNBVDisplay4.IsChecked = item.blnNBVDisplay4
                .chkNBVDisplay5.IsChecked = item.blnNBVDisplay5
                .chkInactive.IsChecked = item.bitInactive
            End With
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            ' A failed load ends the command before the dialog is shown.
            Exit Sub
        End Try

        ' Same retry loop as mnuNew_Click, but without the GL integration warning.
        Do
            Try
                If frmAssetType.ShowDialog() <> DialogResult.OK Then Exit Sub
                Dim AssetType As New Global.Palladium.DAL.AssetType
                With frmAssetType.ucAssetType
                    AssetType.strCode = .txtCode.Text
                    AssetType.strDescription = .txtDescription.Text
                    AssetType.intDepAccNo = Settings.mSysFunctions.GetAccountNumber(.txtDepAccNo.Text)
                    AssetType.intExpAccNo = Settings.mSysFunctions.GetAccountNumber(.txtExpAccNo.Text)
                    AssetType.intAssetAccNo = Settings.mSysFunctions.GetAccountNumber(.txtAssetAccNo.Text)
                    AssetType.intRepairAccNo = Settings.mSysFunctions.GetAccountNumber(.txtRepairAccNo.Text)
                    AssetType.strProfitLossOnSaleAccNo = Settings.mSysFunctions.GetAccountNumber(.txtProfitLossOnSaleAccNo.Text)
                    ' Only non-empty combo values are copied; otherwise the code keeps the default
                    ' of the freshly created AssetType.
                    If Not String.IsNullOrEmpty(CStr(.cboMethodOther1.SelectedValue)) Then AssetType.strDepreciationCode1 = CStr(.cboMethodOther1.SelectedValue)
                    If Not String.IsNullOrEmpty(CStr(.cboMethodOther2.SelectedValue)) Then AssetType.strDepreciationCode2 = CStr(.cboMethodOther2.SelectedValue)
                    If Not String.IsNullOrEmpty(CStr(.cboMethodOther3.SelectedValue)) Then AssetType.strDepreciationCode3 = CStr(.cboMethodOther3.SelectedValue)
                    If Not String.IsNullOrEmpty(CStr(.cboMethodOther4.SelectedValue)) Then AssetType.strDepreciationCode4 = CStr(.cboMethodOther4.SelectedValue)
                    If Not String.IsNullOrEmpty(CStr(.cboMethodOther5.SelectedValue)) Then AssetType.strDepreciationCode5 = CStr(.cboMethodOther5.SelectedValue)
                    AssetType.blnUpdateGLCode1 = .chkMethodOther1.IsChecked
                    AssetType.blnUpdateGLCode2 = .chkMethodOther2.IsChecked
                    AssetType.blnUpdateGLCode3 = .chkMethodOther3.IsChecked
                    AssetType.blnUpdateGLCode4 = .chkMethodOther4.IsChecked
                    AssetType.blnUpdateGLCode5 = .chkMethodOther5.IsChecked
                    AssetType.blnNBVDisplay1 = .chkNBVDisplay1.IsChecked
                    AssetType.blnNBVDisplay2 = .chkNBVDisplay2.IsChecked
                    AssetType.blnNBVDisplay3 = .chkNBVDisplay3.IsChecked
                    AssetType.blnNBVDisplay4 = .chkNBVDisplay4.IsChecked
                    AssetType.blnNBVDisplay5 = .chkNBVDisplay5.IsChecked
                    AssetType.bitInactive = .chkInactive.IsChecked
                End With
                ' The code comes from the dialog's text box, so the save targets whatever code is
                ' there when OK is pressed.
                mDal.AssetTypes_Save(AssetType)
                mSystemVariables.MainForm.RefreshAllForms()
                RefreshForm()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                Continue Do
            End Try
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Deletes the selected asset type without asking; the confirmation prompt lives in
    ''' dgItems_KeyDown.
    ''' </summary>
    Private Sub mnuDelete_Click(sender As Object, e As RoutedEventArgs) Handles mnuDelete.Click

        If dgItems.SelectedItems.Count = 0 Then Exit Sub

        Try

            ' Reloads the record by the grid row's code, then deletes by the code of the loaded
            ' record.
            Dim AssetType As Global.Palladium.DAL.AssetType = mDal.AssetTypes_Select(TryCast(dgItems.SelectedItem, Global.Palladium.DAL.AssetType).strCode)

            mDal.AssetTypes_Delete(AssetType.strCode)
            mSystemVariables.MainForm.RefreshAllForms()

            RefreshForm()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' Placed in Finally, so in VPN mode the grid reloads even after a failed delete.
            If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()

        End Try
    End Sub

    Private Sub dgItems_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
        ' Reuses the Edit handler, which does nothing when no row is selected.
        mnuEdit_Click(mnuEdit, New RoutedEventArgs)
    End Sub

    Private Sub dgItems_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles dgItems.KeyDown
        ' The Delete key only acts while the Delete menu item is enabled, so it follows the same
        ' availability as the menu.
        If e.Key = Input.Key.Delete And mnuDelete.IsEnabled = True Then
            If dgItems.SelectedItems.Count > 0 Then
                ' Answering No ends here; Yes falls through to the delete handler, which does not
                ' prompt again.
                If MessageBox.Show("Are you sure you want to remove this item?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then Exit Sub
                mnuDelete_Click(mnuDelete, New RoutedEventArgs)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both toggle states reload the grid, since RefreshForm reads the inactive flag itself.
    ''' </summary>
    Private Sub btnInactive_Unchecked(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub
    Private Sub btnInactive_Checked(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Every change to the search editor's value re-runs the search and the per-row account
    ''' lookups.
    ''' </summary>
    Private Sub txtSearch_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        RefreshForm()
    End Sub

    ''' <summary>
    ''' An explicit search reloads using the current text and the inactive toggle.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As RoutedEventArgs)
        RefreshForm()
    End Sub

#End Region

End Class
End Namespace
