' Shows the contract billing types in a grid and lets the user add, edit and delete them through a
' winContractBillType dialog. Loaded builds the data layer and fills the grid, and every handler
' after that depends on that data layer. Add and edit copy the dialog's controls into a
' ContractBillType record, save it, then refresh the main form's windows and this grid. Delete
' first checks that no contract billing invoice uses the type. Errors from these paths go to the
' shared error dialog.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows

Namespace NorreLio.PalladiumEnterprise
Public Class winContractBillTypes
    ''' <summary>
    ''' Owner passed to the error dialog; nothing in this class assigns it, so the dialog receives
    ''' Nothing.
    ''' </summary>
    Dim parentForm As Form = Nothing
    ''' <summary>
    ''' Created in the Loaded handler, so the other handlers only work after the control has loaded.
    ''' </summary>
    Dim dataLayer As Global.Palladium.DAL.DAL

    Private Sub UserControl_Loaded(sender As Object, e As Windows.RoutedEventArgs) Handles Me.Loaded
        ' The connection string is read at each load, so the data layer follows the current
        ' connection setting.
        dataLayer = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            ' Replacing ItemsSource with a fresh list makes the grid show every saved change.
            Dim lst = dataLayer.ContractBillType_SelectAll
            dgContractBillTypes.ItemsSource = lst
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally

        End Try
    End Sub

    Private Sub mnuNew_Click(sender As Object, e As RoutedEventArgs) Handles mnuNew.Click
        Dim win As New winContractBillType

        ' A new type is always saved as active, so the inactive box and the date labels are
        ' hidden.
        win.chkInactive.Visibility = Visibility.Hidden
        win.lblContractMessage.Visibility = Visibility.Hidden
        win.lblCurrentDate.Visibility = Visibility.Hidden


        Try

            ' Closing or cancelling the dialog returns without saving.
            If win.ShowDialog = False Then Exit Sub

            Dim rec As New ContractBillType

            rec.strContBillType = win.txtContractType.Text
            rec.strContBillTypeDesc = win.txtDescription.Text

            ' IsChecked is a nullable Boolean; an unset value goes to the Else branch and stores
            ' False.
            If win.chkInactive.IsChecked Then
                rec.bitInactive = win.chkInactive.IsChecked
            Else
                rec.bitInactive = False
            End If

            ' The round trip through the short date text drops the time, so 14:30 is stored as
            ' 00:00 on the same day.
            rec.dteSystemDate = Convert.ToDateTime(Date.Now.ToShortDateString)

            ' The frequency type is stored as a code from the label shown: Weekly 1, Monthly 2,
            ' Quarterly 3, 6 Monthly 4, Annually 5, and 0 for anything else. For example, picking
            ' Quarterly stores 3.
            If win.optChargeInterval.IsChecked Then
                rec.intChargeonFreq = 1

                If win.cboRepeatInterval.SelectionBoxItem.Equals("Weekly") Then
                    rec.intChargeonFreqType = 1
                ElseIf win.cboRepeatInterval.SelectionBoxItem.Equals("Monthly") Then
                    rec.intChargeonFreqType = 2
                ElseIf win.cboRepeatInterval.SelectionBoxItem.Equals("Quarterly") Then
                    rec.intChargeonFreqType = 3
                ElseIf win.cboRepeatInterval.SelectionBoxItem.Equals("6 Monthly") Then
                    rec.intChargeonFreqType = 4
                ElseIf win.cboRepeatInterval.SelectionBoxItem.Equals("Annually") Then
                    rec.intChargeonFreqType = 5
                Else
                    rec.intChargeonFreqType = 0
                End If

            End If

            If win.optChargeDay.IsChecked Then
                ' The charge day list holds Integer and String pairs, and only the Integer key is
                ' stored.
                Dim selectedday As KeyValuePair(Of Integer, String) = CType(win.cboChargeDay.SelectedItem, KeyValuePair(Of Integer, String))
                rec.intChargeonDay = selectedday.Key
            End If

            If win.chkChargeImmediate.IsChecked Then rec.bitChargeImmediate = True Else rec.bitChargeImmediate = False

            ' Without a limit, a new record stores 1 as the occurrence count.
            If win.chkLimitOccurence.IsChecked Then
                rec.bitLimitOccourance = True
                rec.intLimitOccouranceTimes = CInt(win.nudOccurrenceLimit.Value)
            Else
                rec.bitLimitOccourance = False
                rec.intLimitOccouranceTimes = 1
            End If

            ' Save comes before both refreshes, so the other windows and this grid read the stored
            ' record.
            dataLayer.ContractBillTypes_Save(rec)

            mSystemVariables.MainForm.RefreshAllForms()
            RefreshForm()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally

        End Try
    End Sub

    Private Sub dgContractBillTypes_MouseDoubleClick(sender As Object, e As Windows.Input.MouseButtonEventArgs) Handles dgContractBillTypes.MouseDoubleClick
        ' Double-click goes through the edit handler, so it follows the same selection check.
        mnuEdit_Click(mnuEdit, New RoutedEventArgs)
    End Sub

    Private Sub mnuEdit_Click(sender As Object, e As RoutedEventArgs) Handles mnuEdit.Click
        ' With nothing selected the edit does nothing.
        If dgContractBillTypes.SelectedItems.Count = 0 Then Exit Sub

        Dim win As New winContractBillType
        win.chkInactive.Visibility = Visibility.Visible
        win.lblContractMessage.Visibility = Visibility.Visible
        win.lblCurrentDate.Visibility = Visibility.Visible
        ' The interval list and the occurrence box start disabled and are enabled only when the
        ' loaded record uses them.
        win.cboRepeatInterval.IsEnabled = False
        win.nudOccurrenceLimit.IsEnabled = False

        Try
            ' Reloads the record by its strContBillType key, so the dialog shows the stored values
            ' and not only the grid row.
            Dim rec = dataLayer.ContractBillType_Select(TryCast(dgContractBillTypes.SelectedItem, ContractBillType).strContBillType)

            win.txtContractType.Text = rec.strContBillType
            win.txtDescription.Text = rec.strContBillTypeDesc
            win.chkInactive.IsChecked = rec.bitInactive
            win.lblCurrentDate.Content = CDate(rec.dteSystemDate.ToString).ToShortDateString()

            ' A day of 0 means no charge day. Otherwise First finds the matching key in the
            ' combo's dictionary, and a missing key throws and reaches the error dialog.
            If rec.intChargeonDay <> 0 Then
                win.optChargeDay.IsChecked = True
                win.cboChargeDay.SelectedItem = TryCast(win.cboChargeDay.ItemsSource, Dictionary(Of Integer, String)).First(Function(x) x.Key = rec.intChargeonDay)
            Else
                win.optChargeDay.IsChecked = False
            End If

            ' This reverses the save mapping, so code 2 shows "Monthly". A code outside 1 to 5
            ' selects the interval option but leaves the text unset.
            If rec.intChargeonFreqType <> 0 Then
                win.optChargeInterval.IsChecked = True
                win.cboRepeatInterval.IsEnabled = True
                If rec.intChargeonFreqType = 1 Then
                    win.cboRepeatInterval.Text = "Weekly"
                ElseIf rec.intChargeonFreqType = 2 Then
                    win.cboRepeatInterval.Text = "Monthly"
                ElseIf rec.intChargeonFreqType = 3 Then
                    win.cboRepeatInterval.Text = "Quarterly"
                ElseIf rec.intChargeonFreqType = 4 Then
                    win.cboRepeatInterval.Text = "6 Monthly"
                ElseIf rec.intChargeonFreqType = 5 Then
                    win.cboRepeatInterval.Text = "Annually"
                End If
            End If

            If rec.bitChargeImmediate = True Then win.chkChargeImmediate.IsChecked = True Else win.chkChargeImmediate.IsChecked = False

            If rec.bitLimitOccourance = True Then
                win.chkLimitOccurence.IsChecked = True
                win.nudOccurrenceLimit.IsEnabled = True
                win.nudOccurrenceLimit.Value = rec.intLimitOccouranceTimes
            Else
                win.chkLimitOccurence.IsChecked = False
                win.nudOccurrenceLimit.Value = 1
            End If

            ' The key box is locked, so the save keeps the key the record was loaded under.
            win.txtContractType.IsEnabled = False

            If win.ShowDialog = False Then Exit Sub

            rec.strContBillType = win.txtContractType.Text
            rec.strContBillTypeDesc = win.txtDescription.Text
            rec.bitInactive = win.chkInactive.IsChecked

            ' If the day option is not checked, the record keeps its loaded day value.
            If win.optChargeDay.IsChecked Then rec.intChargeonDay = CType(win.cboChargeDay.SelectedItem, KeyValuePair(Of Integer, String)).Key

            ' If the interval option is not checked, the loaded frequency fields are kept.
            If win.optChargeInterval.IsChecked Then
                rec.intChargeonFreq = 1

                If win.cboRepeatInterval.SelectionBoxItem.Equals("Weekly") Then
                    rec.intChargeonFreqType = 1
                ElseIf win.cboRepeatInterval.SelectionBoxItem.Equals("Monthly") Then
                    rec.intChargeonFreqType = 2
                ElseIf win.cboRepeatInterval.SelectionBoxItem.Equals("Quarterly") Then
                    rec.intChargeonFreqType = 3
                ElseIf win.cboRepeatInterval.SelectionBoxItem.Equals("6 Monthly") Then
                    rec.intChargeonFreqType = 4
                ElseIf win.cboRepeatInterval.SelectionBoxItem.Equals("Annually") Then
                    rec.intChargeonFreqType = 5
                Else
                    rec.intChargeonFreqType = 0
                End If

            End If

            If win.chkChargeImmediate.IsChecked Then rec.bitChargeImmediate = True Else rec.bitChargeImmediate = False

            If win.chkLimitOccurence.IsChecked Then
                rec.bitLimitOccourance = True
                rec.intLimitOccouranceTimes = CInt(win.nudOccurrenceLimit.Value)
            Else
                rec.bitLimitOccourance = False
                ' On edit, an unchecked limit stores 0 as the occurrence count.
                rec.intLimitOccouranceTimes = 0
            End If

            dataLayer.ContractBillTypes_Save(rec)

            mSystemVariables.MainForm.RefreshAllForms()
            RefreshForm()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally

        End Try
    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As RoutedEventArgs) Handles mnuDelete.Click

        ' Delete does nothing when no row is selected.
        If dgContractBillTypes.SelectedItems.Count = 0 Then Exit Sub


        Try
            ' The record is read before the confirmation, so a failed lookup shows the error
            ' dialog before the question appears.
            Dim rec = dataLayer.ContractBillType_Select(TryCast(dgContractBillTypes.SelectedItem, ContractBillType).strContBillType)

            ' Answering No leaves the Try, and the Finally block still reloads the grid.
            If MessageBox.Show("Are you sure you want to remove this item?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then Exit Sub

            ' Searches invoices using only the bill type, and any match blocks the delete.
            Dim dat As New ContractBillInvoice
            dat.strContBillType = rec.strContBillType
            Dim lst = dataLayer.ContractBillInvoice_Search(dat)

            If lst.Count > 0 Then
                MessageBox.Show("Contract Billing Type (" & rec.strContBillType & ") can't be removed, as it has already been included within a Contract Billing Invoice.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Exit Sub
            End If

            dataLayer.ContractBillTypes_Delete(rec.strContBillType)

            mSystemVariables.MainForm.RefreshAllForms()

            ' Each way out of the Try, including this one, runs the Finally refresh.
            Exit Sub
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            RefreshForm()
        End Try
    End Sub

    Private Sub dgContractBillTypes_KeyDown(sender As Object, e As Windows.Input.KeyEventArgs) Handles dgContractBillTypes.KeyDown
        ' The Delete key uses the menu's enabled state as its guard, so it cannot delete when the
        ' menu item is disabled.
        If e.Key = Input.Key.Delete And mnuDelete.IsEnabled = True Then
            If dgContractBillTypes.SelectedItems.Count = 0 Then Exit Sub
            mnuDelete_Click(mnuDelete, New RoutedEventArgs)
        End If
    End Sub
End Class
End Namespace
