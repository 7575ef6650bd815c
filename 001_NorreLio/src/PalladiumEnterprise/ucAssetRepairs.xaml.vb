' Lets the user spread the amounts of a document's lines across assets as repair costs, inside a
' WPF control hosted in a Windows Forms dialog. On load it finds the hosting form, binds the
' document lines and, when adjusting a purchase invoice, fetches for each line a repair header
' (existing or new) and its assets into dicAsset. Selecting a line either restores that cached
' pair or queries assets afresh through RefreshForm, and leaving the asset grid writes the current
' header fields and grid list back into the cache. Validation enables OK only when the entered
' asset costs add up to the selected line's amount. The caller must set documentLinesDataTable and
' the mode fields before the control loads.
Imports System.Windows.Interop

Namespace NorreLio.PalladiumEnterprise
Public Class ucAssetRepairs
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Found in UserControl_Loaded through the ElementHost; while it is Nothing, OK and Cancel do
    ''' nothing.
    ''' </summary>
    Dim parentForm As Form = Nothing
    ''' <summary>
    ''' Date range passed to the document pickers, kept between openings so the next picker reopens
    ''' with the range last chosen.
    ''' </summary>
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date
    Dim dal As Global.Palladium.DAL.DAL

    Dim dicAssetRepairs As New Generic.Dictionary(Of String, List(Of Global.Palladium.DAL.AssetRepair))

    Dim strLineNumber As String
    Public blnFromWorkshop As Boolean = False
    Public decAssetRepairCost As Decimal = 0.0D
    Public blnIsFromPI As Boolean = False
    Friend strSelectedAssetCode As String
    Friend blnSubAssetOnly As Boolean = False

    Friend strDocID As String
    Friend strVendorID As String
    Friend strPartNumber As String

    Friend documentLinesDataTable As DataTable
    Friend IsPurchaseInvoiceAdjust As Boolean
    ''' <summary>
    ''' Cache keyed by part number &amp; "_" &amp; line number, for example "P100_3"; each value
    ''' holds the AssetRepair header at index 0 and the List(Of Asset) for the grid at index 1.
    ''' </summary>
    Friend dicAsset As New Generic.Dictionary(Of String, List(Of Object))

    ''' <summary>
    ''' Reloads the asset grid for the current line from the database, using strPartNumber as last
    ''' set by line selection.
    ''' </summary>
    Private Sub RefreshForm()
        Try

            'Recharge the Assets
            Dim asset As New Global.Palladium.DAL.Asset
            ' The search template always excludes inactive assets, and limits the search to
            ' sub-assets when blnSubAssetOnly is set.
            asset.bitInactive = False
            If blnSubAssetOnly = True Then
                asset.bitIsSubAsset = True
            End If
            Dim assetList As List(Of Global.Palladium.DAL.Asset)
            ' In cost-code mode the search is by the selected asset code alone; otherwise assets
            ' are looked up against the document, vendor and part number.
            If Me.intAssetCostType = Global.Palladium.Common.Enums.AssetCostTypes.CostCodes Then
                asset.strAssetCode = strSelectedAssetCode
                assetList = Me.dal.Assets_Search(asset)
            Else
                assetList = Me.dal.AssetsWithAssetRepairCost_Search(asset, strDocID, strVendorID, strPartNumber, 0)
            End If


            ' Exit For means only the first asset returned is prefilled with the workshop repair
            ' cost; the others keep the cost the search gave them.
            If blnFromWorkshop = True Then
                If Not assetList Is Nothing Then
                    For Each asset In assetList
                        asset.AssetRepairCost = decAssetRepairCost

                        Exit For
                    Next
                End If
            End If
            Me.dgItems.ItemsSource = assetList
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after every cell edit and on field changes, so the OK button always reflects the
    ''' current entries.
    ''' </summary>
    Private Sub Validation() Handles TableView5.CellValueChanged
        ' With no cost type chosen, OK stays disabled whatever the asset costs are.
        If Me.txtCostType.Text.Length > 0 Then
            Dim assetRepair As Global.Palladium.DAL.AssetRepair
            Dim decTotalAssetCost As Decimal = 0
            Dim assetSource = TryCast(Me.dgItems.ItemsSource, List(Of Global.Palladium.DAL.Asset))
            If assetSource Is Nothing Then assetSource = New List(Of Global.Palladium.DAL.Asset)
            ' Only assets with a positive cost count toward the total; zero or negative entries
            ' are ignored.
            Dim assetFiltered = assetSource.FindAll(Function(x As Global.Palladium.DAL.Asset) x.AssetRepairCost > 0)
            For Each asset As Global.Palladium.DAL.Asset In assetFiltered
                assetRepair = New Global.Palladium.DAL.AssetRepair
                decTotalAssetCost = decTotalAssetCost + asset.AssetRepairCost
            Next

            ' Reads Amount from the currently selected document line, so a line must be selected
            ' before this runs.
            Dim lineAmount As Object = CDec(CType(Me.lvDocumentLines.SelectedItem, System.Data.DataRowView).Row.Item("Amount"))
            ' The match must be exact: costs of 40 and 60 against a line amount of 100 enable OK,
            ' while 40 and 50 leave it disabled.
            If decTotalAssetCost = lineAmount Then
                Me.OK_Button.IsEnabled = True
            Else
                Me.OK_Button.IsEnabled = False
            End If
        Else
            Me.OK_Button.IsEnabled = False
        End If
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' The DAL must exist before the purchase-invoice loop below, which queries through it.
        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        ' Walks from the WPF visual to its window handle, then to the WinForms ElementHost, to
        ' reach the owning form used for dialogs and for closing.
        Dim source As HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), HwndSource) 'Me is your WPF control
        Dim wpfHost As System.Windows.Forms.Integration.ElementHost
        If source IsNot Nothing Then
            wpfHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(wpfHost.Parent, System.Windows.Forms.Form)
        End If
        Me.lblVendNumber.Content = mSystemVariables.PL_NameVendors & ":"
        ' The default picker range runs from one month before the session date to the end of the
        ' current year.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
        dtePickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds


        ' documentLinesDataTable must already be assigned here, and the rows must carry LineNo,
        ' DocId, PartNumber and Amount columns.
        Me.lvDocumentLines.ItemsSource = documentLinesDataTable.DefaultView
        If IsPurchaseInvoiceAdjust = True Then
            Me.dtpRepairDate.IsEnabled = False
            Me.cmdCostType.IsEnabled = False
            Me.cmdVendLookup.IsEnabled = False
            Me.cmdDocNumber.IsEnabled = False
            Me.txtAddInfo.IsEnabled = False
            ' Prefetches each line's header and assets so that switching between lines restores
            ' them without querying again.
            For Each row As System.Data.DataRowView In documentLinesDataTable.DefaultView
                Dim asset As New Global.Palladium.DAL.Asset
                asset.bitInactive = False
                If blnSubAssetOnly = True Then
                    asset.bitIsSubAsset = True
                End If
                Dim lineNo = CStr(row.Item("LineNo"))
                ' The asset search uses the row's own DocId, while the repair search below uses
                ' the strDocID field.
                Dim docId = CStr(row.Item("DocId"))
                Dim partNumber = CStr(row.Item("PartNumber"))
                Dim assetList = Me.dal.AssetsWithAssetRepairCost_Search(asset, docId, strVendorID, partNumber, 0)
                Dim assetRepair As New Global.Palladium.DAL.AssetRepair
                assetRepair.strPartNumber = partNumber
                assetRepair.strInvPDocID = strDocID
                Dim assetRepairList = Me.dal.AssetRepairs_Search(assetRepair)

                Dim lst As New List(Of Object)
                ' When the invoice already has a repair for this part, its stored record is kept
                ' and the header fields are locked; otherwise a new header prefilled with the
                ' vendor is used and the fields are unlocked. The enabled state left after the
                ' loop is therefore set by the last row.
                If assetRepairList.Count > 0 Then
                    lst.Add(assetRepairList(0))
                    Me.dtpRepairDate.IsEnabled = False
                    Me.cmdCostType.IsEnabled = False
                    Me.cmdVendLookup.IsEnabled = False
                    Me.cmdDocNumber.IsEnabled = False
                    Me.txtAddInfo.IsEnabled = False
                Else
                    assetRepair.strVendNumber = strVendorID
                    lst.Add(assetRepair)
                    Me.txtVendNumber.Text = strVendorID
                    Me.txtDocNumber.Text = strDocID
                    ' Uses the shared application connection, opening it only if it is not already
                    ' open.
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    Dim sqlDesciptionCommand As New Data.SqlClient.SqlCommand("SELECT " & _
                                              "strVendDesc FROM tblVendors WHERE strVendName = @SQVendorName", mSystemVariables.cn)
                    sqlDesciptionCommand.Parameters.AddWithValue("@SQVendorName", Me.txtVendNumber.Text)

                    ' ExecuteScalar returns the first column of the first row, so with no matching
                    ' vendor the description is left empty.
                    Dim DialogClicked As String = CStr(sqlDesciptionCommand.ExecuteScalar)
                    Me.txtVendDesc.Text = DialogClicked
                    Me.dtpRepairDate.IsEnabled = True
                    Me.cmdCostType.IsEnabled = True
                    Me.txtAddInfo.IsEnabled = True
                End If

                lst.Add(assetList)
                ' Dictionary.Add throws if two rows share the same part number and line number.
                dicAsset.Add(partNumber & "_" & lineNo, lst)
            Next
        Else
            Me.dtpRepairDate.IsEnabled = True
            Me.cmdCostType.IsEnabled = True
            Me.cmdVendLookup.IsEnabled = True
            Me.cmdDocNumber.IsEnabled = True
            Me.txtAddInfo.IsEnabled = True

        End If
        ' In cost-code mode the costs are not tied to a vendor invoice, so the vendor and document
        ' pickers are disabled whatever the mode above set.
        If intAssetCostType = Global.Palladium.Common.Enums.AssetCostTypes.CostCodes Then
            Me.cmdVendLookup.IsEnabled = False
            Me.cmdDocNumber.IsEnabled = False
        End If
        ' Selecting the first line raises SelectionChanged, which fills the grid before the
        ' explicit validation below runs.
        Me.lvDocumentLines.SelectedIndex = 0
        Me.Validation()
        ' The cost type button ends up enabled in every mode, overriding any lock set above.
        Me.cmdCostType.IsEnabled = True
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As System.EventArgs) Handles OK_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = DialogResult.OK
            parentForm.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As System.EventArgs) Handles Cancel_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Re-validates whenever cost type, vendor or document number change.
    ''' </summary>
    Private Sub txt_TextChanged(sender As Object, e As System.EventArgs) Handles txtCostType.TextChanged, txtVendNumber.TextChanged, txtDocNumber.TextChanged
        Me.Validation()
    End Sub

    Private Sub chkInactive_Checked(sender As Object, e As System.EventArgs)
        Me.Validation()
    End Sub

    Private Sub cmdCostType_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdCostType.Click
        Try
            Dim frmAssetCostTypePicker As New frmAssetCostPicker
            ' A cancelled picker leaves the current cost type unchanged.
            If frmAssetCostTypePicker.ShowDialog(parentForm) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            txtCostType.Text = frmAssetCostTypePicker.ucCostTypePicker.strSelectedCostType
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub cmdVendLookup_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdVendLookup.Click
        Try
            Dim frmVendorPicker As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
            If frmVendorPicker.ShowDialog(parentForm) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            txtVendNumber.Text = frmVendorPicker.strVendNumberPicked
            Me.txtVendDesc.Text = frmVendorPicker.strVendNamePicked

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub cmdDocNumber_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdDocNumber.Click
        Try
            ' Cost-code mode picks workshop repair documents; otherwise purchase invoices,
            ' filtered by the vendor already entered.
            If Me.intAssetCostType = Global.Palladium.Common.Enums.AssetCostTypes.CostCodes Then
                Dim vm As New Global.Palladium.ViewModels.Workshop.WorkshopDocPickerViewModel(Global.Palladium.Common.Enums.WSTransactionType.WorkshopRepairs, dtePickerStartDate, dtePickerEndDate, False, False, False, "")
                Dim docPicker As New Global.Palladium.Views.Workshop.WorkshopDocPicker(vm)
                If docPicker.ShowDialog = True Then
                    txtDocNumber.text = vm.SelectedProcessDocEntity.ProcessDocID

                End If
            Else
                Dim PurchasesDocPicker As New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseInvoices, dtePickerStartDate, dtePickerEndDate, False, False, False, False, "")

                PurchasesDocPicker.txtVendName.Text = txtVendNumber.Text

                ' The chosen date range is saved even when the picker is cancelled; only the
                ' document number depends on OK.
                If PurchasesDocPicker.ShowDialog(parentForm) <> DialogResult.OK Then
                    dtePickerStartDate = PurchasesDocPicker.dtpStart.Value
                    dtePickerEndDate = PurchasesDocPicker.dtpEnd.Value
                    Exit Sub
                End If
                dtePickerStartDate = PurchasesDocPicker.dtpStart.Value
                dtePickerEndDate = PurchasesDocPicker.dtpEnd.Value
                txtDocNumber.Text = PurchasesDocPicker.strPickedDocNumber
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub lvDocumentLines_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles lvDocumentLines.SelectionChanged
        ' When opened from a purchase invoice the selection does not reload anything here.
        If blnIsFromPI = False Then
            If Me.lvDocumentLines.SelectedItems.Count > 0 Then
                ' Stores the line and part number that RefreshForm and the LostFocus cache write
                ' rely on.
                strLineNumber = CStr(CType(Me.lvDocumentLines.SelectedItem, System.Data.DataRowView).Row.Item("LineNo"))
                strPartNumber = CStr(CType(Me.lvDocumentLines.SelectedItem, System.Data.DataRowView).Row.Item("PartNumber"))

                ' In adjust mode a cached entry restores the header fields and asset list for that
                ' line; without one, or outside adjust mode, assets are queried afresh.
                If IsPurchaseInvoiceAdjust = True Then
                    If dicAsset.Count > 0 Then
                        If dicAsset.ContainsKey(strPartNumber & "_" & strLineNumber) Then
                            Dim lst = dicAsset(strPartNumber & "_" & strLineNumber)
                            If Not lst Is Nothing Then
                                Dim assetRepair As Global.Palladium.DAL.AssetRepair
                                assetRepair = CType(lst(0), Global.Palladium.DAL.AssetRepair)
                                If Not assetRepair Is Nothing Then
                                    Me.dtpRepairDate.EditValue = assetRepair.dteRepairDate
                                    txtDocNumber.Text = assetRepair.strInvPDocID
                                    txtVendNumber.Text = assetRepair.strVendNumber
                                    txtCostType.Text = assetRepair.strCostCode
                                    txtAddInfo.Text = assetRepair.strAddInfo
                                    ' Rebuilds the vendor description from the name, as the cache
                                    ' holds only the vendor name.
                                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                    Dim dialogCommand As New Data.SqlClient.SqlCommand("SELECT " & _
                            "strVendDesc FROM tblVendors WHERE strVendName = @SQVendorName", mSystemVariables.cn)
                                    dialogCommand.Parameters.AddWithValue("@SQVendorName", txtVendNumber.Text)

                                    Dim DialogClicked As String = CStr(dialogCommand.ExecuteScalar)
                                    txtVendDesc.Text = DialogClicked

                                End If
                                Dim assetList As List(Of Global.Palladium.DAL.Asset) = CType(lst(1), List(Of Global.Palladium.DAL.Asset))
                                ' The workshop cost is again applied only to the first asset of
                                ' the restored list.
                                If blnFromWorkshop = True Then
                                    If Not assetList Is Nothing Then
                                        For Each asset In assetList
                                            asset.AssetRepairCost = decAssetRepairCost

                                            Exit For
                                        Next
                                    End If
                                End If

                                Me.dgItems.ItemsSource = assetList
                            End If

                        Else
                            RefreshForm()
                        End If
                    Else
                        RefreshForm()
                    End If
                Else
                    RefreshForm()
                End If
                Me.Validation()
                Me.dgItems.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' In adjust mode, leaving the grid saves the current header fields and the grid's list under
    ''' the selected line's key, replacing any earlier entry, so the edits return when that line is
    ''' selected again.
    ''' </summary>
    Private Sub dgItems_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles dgItems.LostFocus
        If IsPurchaseInvoiceAdjust = True Then
            ' TryCast yields Nothing if the grid is not bound to a List(Of Asset), and Nothing is
            ' then what gets cached.
            Dim assetList = TryCast(Me.dgItems.ItemsSource, List(Of Global.Palladium.DAL.Asset))

            Dim lst As New List(Of Object)
            Dim assetRepair As New Global.Palladium.DAL.AssetRepair
            assetRepair.dteRepairDate = Me.dtpRepairDate.DateTime
            assetRepair.strInvPDocID = txtDocNumber.Text
            assetRepair.strVendNumber = txtVendNumber.Text
            assetRepair.strCostCode = txtCostType.Text

            assetRepair.strAddInfo = txtAddInfo.Text
            assetRepair.strPartNumber = strPartNumber
            lst.Add(assetRepair)
            lst.Add(assetList)

            If dicAsset.ContainsKey(strPartNumber & "_" & strLineNumber) Then
                dicAsset(strPartNumber & "_" & strLineNumber) = lst
            Else
                dicAsset.Add(strPartNumber & "_" & strLineNumber, lst)
            End If
        End If
    End Sub
    Private Sub TextEditSettings_KeyUp(sender As Object, e As System.Windows.Input.KeyEventArgs)
        Me.Validation()
    End Sub


    ''' <summary>
    ''' Compared with AssetCostTypes.CostCodes to switch between the cost-code and vendor-invoice
    ''' modes; the caller must set it before the control loads.
    ''' </summary>
    Public intAssetCostType As Integer = 0
End Class
End Namespace
