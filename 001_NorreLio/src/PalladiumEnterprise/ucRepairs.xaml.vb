' Provides a dialog, hosted in a Windows Forms form, for choosing a cost type, a vendor, a
' document number and a repair date. On load the control finds its hosting form so that OK and
' Cancel can set that form's DialogResult and close it, and so that the picker dialogs open with
' it as owner. Each picker button opens a modal picker and copies the chosen value into a text
' box. Text changes re-run GoodToGo, which enables OK only while a cost type is present. The
' source radio buttons decide whether the document picker lists purchase invoices or workshop
' repair orders.
Imports DevExpress.Xpf.Editors
Imports NorreLio.Palladium.Common
Imports Palladium.ViewModels.Workshop
Imports Palladium.Views.Workshop

Namespace NorreLio.PalladiumEnterprise
Public Class ucRepairs

    ''' <summary>
    ''' Set in UserControl_Loaded by walking from the WPF presentation source to the hosting
    ''' ElementHost's parent; it stays Nothing when no HwndSource is found, and then OK and Cancel
    ''' do nothing.
    ''' </summary>
    Private parentForm As System.Windows.Forms.Form = Nothing
    ''' <summary>
    ''' Date range passed to either document picker and kept between picker calls, so the range the
    ''' user last chose is offered again.
    ''' </summary>
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date

    ''' <summary>
    ''' True until UserControl_Loaded finishes, so rdbVendor_Checked does not clear the fields while
    ''' the control is loading.
    ''' </summary>
    Private IsLoading As Boolean = True

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Dim sHost = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If Not sHost Is Nothing Then
            Dim fHost = TryCast(System.Windows.Forms.Control.FromChildHandle(sHost.Handle), System.Windows.Forms.Integration.ElementHost)
            Me.parentForm = TryCast(fHost.Parent, System.Windows.Forms.Form)
        End If


        lblVendNumber.Content = mSystemVariables.PL_NameVendors & ":"
        rdbVendor.Content = mSystemVariables.PL_NameVendors

        ' The range starts one month before the session date, for example session date 15 March
        ' gives 15 February, and ends at the current year end.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, Settings.mSysVariables.dteSessionDate)
        dtePickerEndDate = Settings.mSysVariables.dteCurrentYearEnds

        dtpRepairDate.EditValue = Settings.mSysVariables.dteSessionDate

        ' Sets the initial OK state, which stays disabled while the cost type box is empty.
        GoodToGo()

        IsLoading = False

    End Sub


    Private Sub OK_Button_Click(sender As Object, e As System.EventArgs) Handles OK_Button.Click

        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
            parentForm.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As System.EventArgs) Handles Cancel_Button.Click

        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub


    Private Sub txt_TextChanged(sender As Object, e As System.EventArgs) Handles txtCostType.TextChanged, _
        txtVendNumber.TextChanged, txtDocNumber.TextChanged

        GoodToGo()

    End Sub


    Private Sub chkInactive_Checked(sender As Object, e As System.EventArgs)

        GoodToGo()

    End Sub


#Region "Methods"

    ''' <summary>
    ''' Only the cost type decides the result; vendor and document number changes call this too, but
    ''' an empty vendor or document number never disables OK.
    ''' </summary>
    Private Sub GoodToGo()

        'Just needs a filter value
        If txtCostType.Text.Length > 0 Then
            OK_Button.IsEnabled = True
            Exit Sub
        End If

        OK_Button.IsEnabled = False

    End Sub

#End Region


    Private Sub cmdCostType_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdCostType.Click

        Try
            Dim frmCostPicker As frmAssetCostPicker = New frmAssetCostPicker()

            ' The cost type is copied only when the picker returns OK, so cancelling keeps the
            ' previous text.
            If frmCostPicker.ShowDialog(parentForm) = System.Windows.Forms.DialogResult.OK Then
                txtCostType.Text = frmCostPicker.ucCostTypePicker.strSelectedCostType
            End If


        Catch ex As Exception
            ErrorDialog.Show(CType(ex, Exception), parentForm, False)
        End Try


    End Sub

    Private Sub cmdVendLookup_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdVendLookup.Click

        Try
            Dim frmV As frmVendorPickerNew = New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)

            If frmV.ShowDialog(parentForm) = System.Windows.Forms.DialogResult.OK Then
                txtVendNumber.Text = frmV.strVendNumberPicked
                txtVendDesc.Text = frmV.strVendNamePicked
            End If

        Catch ex As Exception
            ErrorDialog.Show(CType(ex, Exception), parentForm, False)

        End Try


    End Sub

    Private Sub cmdDocNumber_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdDocNumber.Click

        Try
            ' A checked vendor radio button lists purchase invoices; otherwise the workshop picker
            ' lists repair orders.
            If rdbVendor.IsChecked Then
                Dim newPicker As frmPurchasesDocPicker = _
                            New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseInvoices, _
                                                      dtePickerStartDate, dtePickerEndDate, False, False, False, False, "")
                newPicker.txtVendName.Text = txtVendNumber.Text

                ' The picker's dates are saved whether or not it was confirmed, so an adjusted
                ' range persists after cancelling.
                If newPicker.ShowDialog(parentForm) <> System.Windows.Forms.DialogResult.OK Then
                    dtePickerStartDate = newPicker.dtpStart.Value
                    dtePickerEndDate = newPicker.dtpEnd.Value
                    Exit Sub
                End If

                dtePickerStartDate = newPicker.dtpStart.Value
                dtePickerEndDate = newPicker.dtpEnd.Value

                txtDocNumber.Text = newPicker.strPickedDocNumber
            Else
                Dim oVM As WorkshopDocPickerViewModel = New WorkshopDocPickerViewModel(Global.Palladium.Common.Enums.WSTransactionType.RepairOrder, dtePickerStartDate, dtePickerEndDate, False, False, False, "")
                Dim ucDP As WorkshopDocPicker = New WorkshopDocPicker(oVM)
                If ucDP.ShowDialog() Then
                    txtDocNumber.Text = oVM.SelectedProcessDocEntity.ProcessDocID
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(CType(ex, Exception), parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Switching source clears the vendor and document fields because a document number belongs to
    ''' one source type; the cleared text then re-runs GoodToGo through txt_TextChanged.
    ''' </summary>
    Private Sub rdbVendor_Checked(sender As Object, e As System.Windows.RoutedEventArgs) Handles rdbVendor.Checked, rdbWorkshop.Checked

        If Not IsLoading Then
            txtVendNumber.Text = String.Empty
            txtVendDesc.Text = String.Empty
            txtDocNumber.Text = String.Empty
        End If

    End Sub
End Class
End Namespace
