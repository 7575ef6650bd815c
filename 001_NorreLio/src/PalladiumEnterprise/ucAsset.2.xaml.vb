' Editing handlers for a single asset, keyed by the asset code in txtCode. Picker buttons open
' modal dialogs and copy what the user picked into text boxes, the type combo or CenterID. The
' context menus for repairs/usage, locations, files and sub-assets first check IsAssetSaved, then
' write through dal, then call the matching Refresh method to reload that grid for txtCode.Text.
' Changes to the value editors call GoodToGo and recompute the depreciable value.
' dtePickerStartDate/dtePickerEndDate carry the date range from one document picker to the next,
' and the shared connection cn is used directly by the sub-asset and file code. Errors are shown
' through ErrorDialog rather than passed up.
Imports System.Data.SqlClient
Imports System.Windows
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports DAL = Palladium.DAL
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAsset
    Inherits System.Windows.Controls.UserControl

#Region "Picker Buttons"

    ''' <summary>
    ''' The type combo is rebound only when the number of active types now differs from its current
    ''' item count; if the count is unchanged, the handler returns and leaves the combo as it was.
    ''' </summary>
    Private Sub cmdAssetTypes_Click(sender As Object, e As RoutedEventArgs) Handles cmdAssetTypes.Click
        Try
            Dim frm As New frmAssetTypes
            frm.ShowDialog(parentForm)
            ' The current type code is captured before the dialog's results are reloaded so the
            ' same code can be reselected after the rebind.
            Dim SelectedID = cboAssetTypes.SelectedValue

            Dim SearchCriteria As New DAL.AssetType
            ' Only active types are fetched, so a type marked inactive in the dialog drops out of
            ' the combo.
            SearchCriteria.bitInactive = False
            Dim lst As List(Of DAL.AssetType) = dal.AssetTypes_Search(SearchCriteria)
            If lst.Count = cboAssetTypes.Items.Count Then
                Exit Sub
            Else
                cboAssetTypes.ItemsSource = lst
                cboAssetTypes.DisplayMemberPath = "strDescription"
                cboAssetTypes.SelectedValuePath = "strCode"
                cboAssetTypes.SelectedValue = SelectedID
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' On OK the full tree path is shown and the node's Tag is stored in CenterID; on any error
    ''' both are cleared so the text and the ID never disagree.
    ''' </summary>
    Private Sub cmdCostCenters_Click(sender As Object, e As RoutedEventArgs) Handles cmdCostCenters.Click
        Try
            Dim frm As New frmCentersPicker(False, False, "")
            frm.LoadTheForm()
            If (frm.ShowDialog(parentForm) = Forms.DialogResult.OK) Then
                txtCostCenters.Text = frm.trvCenters.SelectedNode.FullPath
                CenterID = frm.trvCenters.SelectedNode.Tag
            End If
        Catch ex As Exception
            txtCostCenters.Clear()
            CenterID = Nothing
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    Private Sub cmdProject_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdProject.Click
        Try
            Dim frm As New frmProjectsPicker
            If (frm.ShowDialog(parentForm) = Forms.DialogResult.OK) Then
                txtProject.Text = frm.strProjectNumberPicked
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    Private Sub cmdVendLookup_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdVendLookup.Click
        Try
            ' On OK both the vendor number and name are filled; on cancel both stay unchanged.
            Dim frm As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
            If (frm.ShowDialog(parentForm) = Forms.DialogResult.OK) Then
                txtVendNumber.Text = frm.strVendNumberPicked
                txtVendDesc.Text = frm.strVendNamePicked
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' The picker opens on the last range used, and the range is written back on both OK and
    ''' cancel, so the next picker opens with it; only OK fills the order number.
    ''' </summary>
    Private Sub cmdCapexOrder_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdCapexOrder.Click
        Try
            Dim frm As New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseInvoices, dtePickerStartDate, dtePickerEndDate, False, False, False, False, "")
            If (frm.ShowDialog(parentForm) = Forms.DialogResult.OK) Then
                dtePickerStartDate = frm.dtpStart.Value
                dtePickerEndDate = frm.dtpEnd.Value
                txtCapexOrder.Text = frm.strPickedDocNumber
            Else
                dtePickerStartDate = frm.dtpStart.Value
                dtePickerEndDate = frm.dtpEnd.Value
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    Private Sub cmdVendInvoiceLookup_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdVendInvoiceLookup.Click
        Try
            ' Same flow and the same shared date range as the capex order picker, but the picked
            ' document fills the vendor invoice number.
            Dim frm As New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseInvoices, dtePickerStartDate, dtePickerEndDate, False, False, False, False, "")
            If (frm.ShowDialog(parentForm) = Forms.DialogResult.OK) Then
                dtePickerStartDate = frm.dtpStart.Value
                dtePickerEndDate = frm.dtpEnd.Value
                txtVendInvoiceNumber.Text = frm.strPickedDocNumber
            Else
                dtePickerStartDate = frm.dtpStart.Value
                dtePickerEndDate = frm.dtpEnd.Value
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

#End Region

#Region "Repair Context Menu"

    ''' <summary>
    ''' Tab 0 deletes from repairs and tab 1 from usage; only the first selected row is deleted, and
    ''' only the grid of the active tab is reloaded.
    ''' </summary>
    Private Sub mnuRepairDelete_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuRepairDelete.Click
        If IsAssetSaved() Then
            Try
                If tcRepairs.SelectedIndex = 0 Then
                    If dgRepairs.SelectedItems.Count = 0 Then Exit Sub
                    Dim Repair As DAL.AssetRepair = TryCast(dgRepairs.SelectedItems.Item(0), DAL.AssetRepair)
                    ' lngID.Value needs the row to have an ID; a missing ID throws, the error
                    ' dialog shows and no refresh happens.
                    dal.AssetRepairs_Delete(Repair.lngID.Value)
                ElseIf tcRepairs.SelectedIndex = 1 Then
                    If dgUsage.SelectedItems.Count = 0 Then Exit Sub
                    Dim Usage As DAL.AssetUsage = TryCast(dgUsage.SelectedItems.Item(0), DAL.AssetUsage)
                    dal.AssetUsage_Delete(Usage.lngID.Value)
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
                ' Leaving here skips the refresh, so a failed delete keeps the grid unchanged.
                Exit Sub
            End Try
            If tcRepairs.SelectedIndex = 0 Then
                RefreshRepairs()
            ElseIf tcRepairs.SelectedIndex = 1 Then
                RefreshUsage()
            End If
        End If
    End Sub

#End Region

#Region "Location Context Menu"

    Private Sub mnuLocChange_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuLocChange.Click
        If (IsAssetSaved()) Then
            Try
                Dim frm As New frmAssetLocation()

                ' The dialog is told which asset it edits before it is shown.
                frm.ucAssetLocation.strAssetCode = txtCode.Text
                If (frm.ShowDialog(parentForm) = Forms.DialogResult.OK) Then
                    ' Each change adds a new location row rather than editing an existing one;
                    ' RefreshLocations then recomputes the last location from all rows.
                    Dim newLocation As New DAL.AssetLocation()
                    newLocation.strAssetCode = txtCode.Text
                    newLocation.dteTransferDate = frm.ucAssetLocation.dtpTransferDate.DateTime
                    newLocation.lngBuildingID = CType(frm.ucAssetLocation.cboAssetBuilding.SelectedValue, Long?)
                    ' SelectedItem is cast to AssetLocationBuilding; with no building chosen this
                    ' throws, the error dialog shows and nothing is saved.
                    newLocation.strBuilding = CType(frm.ucAssetLocation.cboAssetBuilding.SelectedItem, DAL.AssetLocationBuilding).strBuildingName
                    newLocation.strFloor = frm.ucAssetLocation.txtFloor.Text
                    newLocation.strRoom = frm.ucAssetLocation.txtRoom.Text
                    ' The department is 0 when the first entry is chosen or departments are
                    ' disabled; Or evaluates both sides.
                    If frm.ucAssetLocation.cboDepartment.SelectedIndex = 0 Or PL_DepartmentsEnabled = False Then
                        newLocation.intDept = 0
                    Else
                        ' Only the selected value up to the first space is read as the
                        ' number. For example, "42 Stores" gives 42. A non-numeric prefix
                        ' throws, the error dialog shows, and nothing is saved.
                        newLocation.intDept = CType(Split(frm.ucAssetLocation.cboDepartment.SelectedValue, " ")(0), Integer)
                    End If
                    newLocation.strCustodian = frm.ucAssetLocation.txtCustodian.Text
                    newLocation.strContactNo = frm.ucAssetLocation.txtContact.Text
                    newLocation.strEmail = frm.ucAssetLocation.txtEmail.Text
                    dal.AssetLocation_Save(newLocation)
                    RefreshLocations()
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' A double-click takes the same path as the Edit menu item.
    ''' </summary>
    Private Sub dgLocations_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dgLocations.MouseDoubleClick
        mnuLocEdit_Click(mnuLocEdit, New RoutedEventArgs)
    End Sub
    Private Sub mnuLocDelete_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuLocDelete.Click
        If Not dgLocations.SelectedItems.Count = 0 Then

            If IsAssetSaved() Then
                Try
                    ' Only the first selected location is deleted, and the grid reloads only after
                    ' a successful delete.
                    Dim toRemove As AssetLocation = TryCast(dgLocations.SelectedItems.Item(0), AssetLocation)
                    dal.AssetLocation_Delete(toRemove.lngID.Value)
                Catch ex As Exception
                    ErrorDialog.Show(ex, parentForm, False)
                    Exit Sub
                End Try
                RefreshLocations()
            End If

        End If
    End Sub

#End Region

#Region "Files Context Menu"

    Private Sub mnuFAdd_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuFAdd.Click
        If (IsAssetSaved()) Then
            Dim ofd As New Microsoft.Win32.OpenFileDialog()
            ' FileNames holds every chosen name, one unless multiselect is enabled on the dialog;
            ' the list is refreshed even when the dialog is cancelled.
            If ofd.ShowDialog = True Then
                For Each FileName As String In ofd.FileNames
                    AddFile(FileName)
                Next
            End If
            RefreshFiles()
        End If
    End Sub
    Private Sub mnuFExtract_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuFExtract.Click
        If (IsAssetSaved()) Then
            ' The count serves as a Boolean here, so any nonzero selection continues.
            If dgFiles.SelectedItems.Count Then
                Dim fbd As New Forms.FolderBrowserDialog
                If fbd.ShowDialog = Forms.DialogResult.OK Then
                    Dim fullname As String = ""
                    For i As Integer = 0 To dgFiles.SelectedItems.Count - 1
                        Dim AssetFile As DAL.AssetF = TryCast(dgFiles.SelectedItems.Item(i), DAL.AssetF)
                        ' ExtractFile builds its own target from the folder and file name, so an
                        ' existing file of that name in the folder is overwritten.
                        fullname = fbd.SelectedPath & "\" & AssetFile.strFileName
                        ExtractFile(fbd.SelectedPath, AssetFile.strFileName, fullname)
                    Next
                    RefreshFiles()
                End If
            End If
        End If
    End Sub
    Private Sub mnuFEject_Click(sender As Object, e As RoutedEventArgs) Handles mnuFEject.Click
        If (IsAssetSaved()) Then
            If dgFiles.SelectedItems.Count Then
                Dim fbd As New Forms.FolderBrowserDialog
                If fbd.ShowDialog = Forms.DialogResult.OK Then
                    Dim fullname As String = ""
                    For i As Integer = 0 To dgFiles.SelectedItems.Count - 1
                        Dim AssetFile As DAL.AssetF = TryCast(dgFiles.SelectedItems.Item(i), DAL.AssetF)
                        fullname = fbd.SelectedPath & "\" & AssetFile.strFileName
                        ' Passing True makes ExtractFile remove the stored record after writing it
                        ' out, so ejected files leave the asset.
                        ExtractFile(fbd.SelectedPath, AssetFile.strFileName, fullname, True)
                    Next
                    RefreshFiles()
                End If
            End If
        End If
    End Sub
    Private Sub mnuFDelete_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuFDelete.Click
        If (IsAssetSaved()) Then
            If dgFiles.SelectedItems.Count Then
                For i As Integer = 0 To dgFiles.SelectedItems.Count - 1
                    Dim AssetFile As DAL.AssetF = TryCast(dgFiles.SelectedItems.Item(i), DAL.AssetF)
                    ' Records are deleted by asset code and file name; each failure shows its own
                    ' dialog and the loop goes on.
                    DeleteFile(AssetFile.strFileName)
                Next
                RefreshFiles()
            End If
        End If
    End Sub

#End Region

#Region "Sub-Assets Context Menu"

    ''' <summary>
    ''' Removing a sub-asset deletes the link row, then saves the former sub-asset as a standalone
    ''' asset with bitIsSubAsset False.
    ''' </summary>
    Private Sub mnuDelete_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuDelete.Click
        If dgSubAssets.SelectedItems.Count = 0 Then Exit Sub
        If IsAssetSaved() Then
            Try
                Dim SubAsset As DAL.Asset = TryCast(dgSubAssets.SelectedItems.Item(0), DAL.Asset)
                dal.AssetsSub_Delete(txtCode.Text, SubAsset.strAssetCode)
                ' An empty disposal code is saved as Nothing instead of an empty string.
                If SubAsset.strDisposalCode.Length = 0 Then
                    SubAsset.strDisposalCode = Nothing
                End If
                SubAsset.bitIsSubAsset = False
                dal.Assets_Save(SubAsset, False)
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
                Exit Sub
            End Try
            RefreshSubAssets()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' nudPurchasePrice is also handled below, so a purchase price change calls GoodToGo from both
    ''' handlers.
    ''' </summary>
    Private Sub nud_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles nudPurchasePrice.EditValueChanged, nudReplacementValue.EditValueChanged, nudSalvageValue.EditValueChanged, nudInsuredValue.EditValueChanged, nudQuantity.EditValueChanged
        GoodToGo()
    End Sub
    Private Sub dtpPurchaseDate_SelectedDateChanged(sender As Object, e As EditValueChangedEventArgs) Handles dtpPurchaseDate.EditValueChanged
        GoodToGo()
    End Sub
    Private Sub cboAssetTypes_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboAssetTypes.SelectionChanged
        GoodToGo()
        ' Changing the asset type reloads the depreciation methods with 0 in addition to the
        ' readiness check.
        LoadDepreciationMethods(0)
    End Sub

    Private Sub nudPurchasePrice_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles nudPurchasePrice.EditValueChanged
        CalcDepreciateValue()
        GoodToGo()
    End Sub
    Private Sub nudResidualValue_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles nudResidualValue.EditValueChanged
        ' With the revaluation box checked the depreciable value comes from the revaluation value;
        ' otherwise from the purchase price. A null IsChecked takes the Else branch.
        If chkRevaluationValueStatus.IsChecked Then
            CalculateRevaluationValue()
        Else

            CalcDepreciateValue()
        End If
    End Sub
    ''' <summary>
    ''' Skipped while blnLoading is set, so loading stored values does not overwrite the stored
    ''' depreciable value.
    ''' </summary>
    Private Sub CalcDepreciateValue()
        If Not blnLoading Then
            ' Both inputs must be non-negative; otherwise the depreciable value is left as it was.
            If nudPurchasePrice.Value >= 0 And nudResidualValue.Value >= 0 Then
                Dim intValue As Decimal = nudPurchasePrice.Value - nudResidualValue.Value
                ' The result is floored at 0: purchase 1000 and residual 200 give 800, while
                ' purchase 1000 and residual 1200 give 0.
                If intValue > 0 Then
                    nudDepreciableValue.Value = intValue
                Else
                    nudDepreciableValue.Value = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike CalcDepreciateValue, this is not floored and does not check blnLoading: revaluation
    ''' 500 and residual 800 give -300.
    ''' </summary>
    Private Sub CalculateRevaluationValue()
        If nudRevaluationValue.Value >= 0 And nudResidualValue.Value >= 0 Then
            Dim intValue As Decimal = nudRevaluationValue.Value - nudResidualValue.Value
            nudDepreciableValue.Value = intValue
        End If
    End Sub

#Region "Methods"

    Private Sub ExtractFile(Path As String, FileName As String, PathAndName As String, Optional WithEject As Boolean = False)
        Try
            Dim _AssetFile As New DAL.AssetF()
            _AssetFile.strAssetCode = txtCode.Text
            _AssetFile.strFileName = FileName
            ' The record is reloaded by asset code and file name, and its imgFile bytes are what
            ' get written.
            _AssetFile = dal.AssetF_Select(txtCode.Text, FileName)

            Dim strFileExtract As String = Path & "\" & FileName
            ' FileMode.Create truncates any existing file at that path before writing.
            Using fs As New System.IO.FileStream(strFileExtract, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                fs.Write(_AssetFile.imgFile, 0, _AssetFile.imgFile.Length)
            End Using
            ' The record is deleted only after the write succeeds, because an exception jumps past
            ' this to the error dialog.
            If WithEject = True Then
                DeleteFile(FileName)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    Private Sub DeleteFile(FileName As String)
        Try
            dal.AssetF_Delete(txtCode.Text, FileName)
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                ' The shared connection is closed whether or not the delete failed, and any error
                ' while closing is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    Private Sub RefreshFiles()
        Dim lstAssetFiles As New List(Of DAL.AssetFExt)
        Try
            Dim _AssetFileSearch As New DAL.AssetF()
            _AssetFileSearch.strAssetCode = txtCode.Text
            Dim lst As List(Of DAL.AssetF) = dal.AssetF_Search(_AssetFileSearch)
            For Each _AssetFile As DAL.AssetF In lst
                Dim _AssetFileExt As New DAL.AssetFExt()
                ' Each AssetF is copied into an AssetFExt, which is the row type the files grid is
                ' bound to.
                _AssetFileExt = General.CopyBasePropertiesToDerivedClass(_AssetFile, _AssetFileExt)
                lstAssetFiles.Add(_AssetFileExt)
            Next
            dgFiles.ItemsSource = lstAssetFiles
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' This runs in Finally, so Eject is disabled whenever the list is empty, including
            ' after an error.
            mnuFEject.IsEnabled = lstAssetFiles.Count > 0
        End Try
    End Sub
    Private Sub RefreshRepairs()
        Try
            Dim Search As New AssetRepair
            Search.strAssetCode = txtCode.Text
            Dim lst As List(Of DAL.AssetRepair) = dal.AssetRepairs_Search(Search)
            dgRepairs.ItemsSource = lst
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub RefreshLocations()
        ' With no asset code the grid and last location are left as they were.
        If txtCode.Text.Length = 0 Then Exit Sub
        Try
            ' The grid is cleared first so that an asset with no locations shows an empty grid.
            dgLocations.ItemsSource = Nothing
            'Search for all locations available for the currently selected asset code
            Dim Search As New AssetLocation
            Search.strAssetCode = txtCode.Text
            Dim lst As List(Of DAL.AssetLocation) = dal.AssetLocation_Search(Search)
            ' This guard also keeps Max from running on an empty list, where it would throw;
            ' txtLastLocation keeps its old text in that case.
            If lst.Count = 0 Then
                Exit Sub
            End If
            dgLocations.ItemsSource = lst
            ' The row with the latest transfer date gives the last location; with two rows the
            ' later transfer wins, and on a tie the first row in list order is used.
            Dim dteMaxTransferDate As DateTime = (From x In lst
                                                  Select x.dteTransferDate).Max
            Dim assetLocation As DAL.AssetLocation = (From x In lst
                                                   Where x.dteTransferDate = dteMaxTransferDate).FirstOrDefault()

            If IsNothing(assetLocation) Then
                Exit Sub
            End If
            txtLastLocation.Text = assetLocation.strBuilding

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub RefreshUsage()
        Try
            Dim Search As New AssetUsage
            Search.strAssetCode = txtCode.Text
            Dim lst As List(Of DAL.AssetUsage) = dal.AssetUsage_Search(Search)
            dgUsage.ItemsSource = lst
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the sub-asset grid from the link rows: each linked code is loaded as a full asset,
    ''' then extended with its center path and type description.
    ''' </summary>
    Private Sub RefreshSubAssets()
        Try
            Dim _SearchSubAssets As New AssetsSub
            _SearchSubAssets.strAssetCode = txtCode.Text
            Dim lstSabAssets As List(Of DAL.AssetsSub) = dal.AssetsSub_Search(_SearchSubAssets)
            Dim lstEx As New List(Of DAL.Asset)

            For Each _SubAsset As DAL.AssetsSub In lstSabAssets
                lstEx.Add(dal.Assets_Select(_SubAsset.strSubAssetCode, Nothing, Nothing))
            Next

            Dim lstAssetsExt As New List(Of DAL.AssetExt)
            For Each _Asset As DAL.Asset In lstEx
                Dim assetExt As New DAL.AssetExt
                assetExt = General.CopyBasePropertiesToDerivedClass(_Asset, assetExt)
                If Not IsNothing(assetExt.uidCenterID) Then
                    ' The shared connection is opened here if needed and is not closed by this
                    ' method.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cmd As New SqlClient.SqlCommand _
                                ("SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5 FROM tblCenters WHERE uidCenterID = @SQCenterID", cn)
                    cmd.Parameters.AddWithValue("@SQCenterID", _Asset.uidCenterID)

                    Dim strCenterName As String = ""
                    Using read As SqlDataReader = cmd.ExecuteReader()
                        ' The result of Read is not checked, so a center ID with no row throws on
                        ' the next line, the error dialog shows and the grid is not rebound.
                        read.Read()

                        ' Level 1 is required, and a DBNull there throws; levels 2 to 5 are
                        ' appended with backslashes only when present, so "Head", "Ops", null
                        ' gives "Head\Ops".
                        strCenterName = CStr(read(0))

                        'ok good now lets add all other parts of the center name
                        If Not read.IsDBNull(1) Then strCenterName &= "\" & CStr(read(1))
                        If Not read.IsDBNull(2) Then strCenterName &= "\" & CStr(read(2))
                        If Not read.IsDBNull(3) Then strCenterName &= "\" & CStr(read(3))
                        If Not read.IsDBNull(4) Then strCenterName &= "\" & CStr(read(4))
                        read.Close()
                    End Using
                    assetExt.CenterName = strCenterName
                End If
                ' The type code is trimmed before lookup, and the description shown is taken from
                ' that type.
                assetExt.AssetType = dal.AssetTypes_Select(_Asset.strAssetTypeCode.Trim()).strDescription
                lstAssetsExt.Add(assetExt)
            Next
            dgSubAssets.ItemsSource = lstAssetsExt
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    Private Sub RefreshHistory()
        Try
            Dim _Search As New DepreciationHistory
            _Search.strAssetCode = txtCode.Text
            ' Rows are filtered by asset code only, and the grid shows them in the order the
            ' search returns.
            Dim lst As List(Of DAL.DepreciationHistory) = dal.DepreciationHistory_Search(_Search)
            dgDeprecationHist.ItemsSource = lst
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
#End Region

End Class
End Namespace
