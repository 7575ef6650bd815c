' A WPF user control, hosted in a Windows Forms ElementHost, that records the disposal of a fixed
' asset and closes its hosting form. Loading opens the data access object and finds the hosting
' form, which every later handler relies on. Editing the proceeds recomputes profit or loss as
' proceeds minus net book value and enables OK. OK validates the inputs and, if the user agrees,
' fills a four-line journal in frmJournalEntry and shows it modally. It then saves the asset with
' its disposal fields set and closes the host form with OK, while Cancel closes it with Cancel.
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports Account = Palladium.DAL.Account
Imports Asset = Palladium.DAL.Asset

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAssetDisposal
    ''' <summary>
    ''' Created in UserControl_Loaded, so the OK handler assumes the control has loaded before it
    ''' runs.
    ''' </summary>
    Dim dataAccess As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Stays Nothing unless the control sits in an ElementHost whose direct parent is a Form, and
    ''' in that case the OK and Cancel buttons do nothing.
    ''' </summary>
    Dim parentForm As Form = Nothing
    ''' <summary>
    ''' The earliest allowed disposal date, read only by the OK validation. A Date set to Nothing is
    ''' Date.MinValue, so unless something outside this class assigns it, every disposal date passes
    ''' that check.
    ''' </summary>
    Public dteLastDate As Date = Nothing


    Private Sub UserControl_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        Dim hwndSource As System.Windows.Interop.HwndSource =
                TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If hwndSource IsNot Nothing Then
            ' Control.FromChildHandle maps the WPF window handle back to the Windows Forms control
            ' that owns it. Only an ElementHost is accepted.
            Dim elementHost As System.Windows.Forms.Integration.ElementHost =
                    TryCast(Control.FromChildHandle(hwndSource.Handle),
                            System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(elementHost.Parent, Form)
        End If
        ' OK stays disabled until the proceeds value has been edited at least once.
        btnOk.IsEnabled = False
    End Sub

    Private Sub nudProceed_EditValueChanged(sender As System.Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles nudProceed.EditValueChanged
        Dim decProfitOrLoss As Decimal = 0
        ' For example, proceeds of 1200 against a net book value of 1000 give 200, and proceeds of
        ' 800 give -200, which is a loss.
        decProfitOrLoss = nudProceed.Value - nudNetBookValue.Value

        nudProfitOrLossOnSale.Value = decProfitOrLoss
        ' Any edit enables OK, even one back to zero, because the OK handler rejects zero proceeds
        ' separately.
        btnOk.IsEnabled = True
    End Sub

    Private Sub btnDisposalReason_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnDisposalReason.Click
        Try
            Dim frmAssetDisposalPicker As New frmAssetDisposalPicker
            ' If the picker is cancelled, the existing reason text is left unchanged.
            If frmAssetDisposalPicker.ShowDialog(parentForm) <> DialogResult.OK Then
                Exit Sub
            End If
            ' The selected disposal code, not a description, is what gets saved as
            ' strDisposalCode.
            txtDisposalReason.Text = frmAssetDisposalPicker.ucDisposalMethodPicker.strSelectedCode

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub btnOk_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnOk.Click
        ' Without a host form there is nothing to close and no owner for dialogs, so the click is
        ' ignored.
        If IsNothing(parentForm) Then Exit Sub
        Try
            ' Each validation focuses the offending field and then throws. The Catch block below
            ' shows the message, and nothing is posted or saved.
            If txtDisposalReason.Text.Length = 0 Then
                txtDisposalReason.Focus()
                Throw New Settings.InvalidUserOperationException("Please Enter Disposal Reason.")
            End If
            If nudProceed.Value = 0 Then
                nudProceed.Focus()
                Throw New Settings.InvalidUserOperationException("Please Enter Proceeds.")
            End If
            ' The comparison is strict, so a disposal dated exactly on dteLastDate is accepted.
            If dtpDisposalDate.DateTime < dteLastDate Then
                dtpDisposalDate.Focus()
                Throw New Settings.InvalidUserOperationException("Disposal date should be greater than last depreciation date and purchase date.")
            End If
            ' The stored asset is loaded so that its fields can be carried over into the record
            ' saved below.
            Dim existingAsset As Global.Palladium.DAL.Asset = dataAccess.Assets_Select(txtCode.Text, Nothing, Nothing)

            'Journal Entry
            Dim frmJournalEntry As New frmJournalEntry
            ' Answering No skips the journal entirely, but the disposal is still saved below.
            If System.Windows.MessageBox.Show("Would you like to post the Journal Now?", Application.ProductName, System.Windows.MessageBoxButton.YesNo,
                               System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then
                ' The form is shown while invisible and then filled. It is hidden again and
                ' reopened with ShowDialog, which blocks until the user closes it.
                frmJournalEntry.Visible = False
                frmJournalEntry.Show()
                Dim strAssetAccNo As String = String.Empty
                Dim strAssetAccDesc As String = String.Empty
                Dim intDepAccNo As String = String.Empty
                Dim strDepAccDesc As String = String.Empty
                Dim strDefaultBankAccountGLNumber As String = String.Empty
                Dim strDefaultBankAccountDesc As String = String.Empty
                Dim strProfitLossOnSaleAccNo As String = String.Empty
                Dim strProfitLossOnSaleAccDesc As String = String.Empty


                Dim strDepTypeCode As String = String.Empty
                ' If the asset type cannot be found, no journal lines are built and the modal
                ' journal dialog is never shown, but the disposal is still saved.
                Dim selectedAssetType As Global.Palladium.DAL.AssetType = dataAccess.AssetTypes_Select(existingAsset.strAssetTypeCode)
                If Not selectedAssetType Is Nothing Then
                    intDepAccNo = selectedAssetType.intDepAccNo
                    strAssetAccNo = selectedAssetType.intAssetAccNo
                    strProfitLossOnSaleAccNo = selectedAssetType.strProfitLossOnSaleAccNo
                    ' Each account description is looked up by an account number taken from the
                    ' asset type.
                    strDepAccDesc = dataAccess.Accounts_Select(intDepAccNo).strDesc
                    strAssetAccDesc = dataAccess.Accounts_Select(strAssetAccNo).strDesc
                    strProfitLossOnSaleAccDesc = dataAccess.Accounts_Select(strProfitLossOnSaleAccNo).strDesc

                    ' This works as a search by example: only bitDefBank is set, and the first
                    ' match becomes the bank account for the proceeds line. If nothing matches,
                    ' the bank line's account number and description stay empty.
                    Dim bankAccount As Global.Palladium.DAL.Account = New Global.Palladium.DAL.Account()
                    bankAccount.bitDefBank = True
                    Dim lstBankAccounts As List(Of Global.Palladium.DAL.Account) = dataAccess.Accounts_Search(bankAccount)
                    If (lstBankAccounts IsNot Nothing And lstBankAccounts.Count > 0) Then
                        strDefaultBankAccountGLNumber = lstBankAccounts.Item(0).intGLNumber
                        strDefaultBankAccountDesc = lstBankAccounts.Item(0).strDesc
                    End If

                    strDepTypeCode = selectedAssetType.strCode
                    With frmJournalEntry
                        .txtComment.Text = "Asset Disposal"
                        ' Cutting the grid to one row keeps only its first row, so the four
                        ' disposal lines are added after it.
                        .flxEntries.Rows.Count = 1
                        ' Column 1 holds the source, 2 the account number, 3 the account
                        ' description, 4 the asset type code, 5 the memo, and 8 and 9 the two
                        ' amount columns. Example: purchase price 5000, recoupment 4000, net book
                        ' value 1000 and proceeds 1200 give column 8 = 4000 + 1200 = 5200 and
                        ' column 9 = 5000 + 200 = 5200. The columns balance only when net book
                        ' value equals purchase price minus recoupment, and the code does not
                        ' check this.
                        For i As Integer = 1 To 4
                            Select Case i
                                Case 1
                                    With .flxEntries.Rows.Add
                                        .Item(1) = "GL"
                                        .Item(5) = "Asset Disposal"
                                        .Item(4) = strDepTypeCode
                                        .Item(2) = strAssetAccNo
                                        .Item(3) = strAssetAccDesc
                                        .Item(8) = 0
                                        .Item(9) = nudPurchasePrice.Value
                                    End With
                                Case 2
                                    With .flxEntries.Rows.Add
                                        .Item(1) = "GL"
                                        .Item(5) = "Asset Disposal"
                                        .Item(4) = strDepTypeCode
                                        .Item(2) = intDepAccNo
                                        .Item(3) = strDepAccDesc
                                        .Item(8) = nudDepreciationRecoupment.Value
                                        .Item(9) = 0
                                    End With
                                Case 3
                                    With .flxEntries.Rows.Add
                                        .Item(1) = "GL"
                                        .Item(5) = "Asset Disposal"
                                        .Item(4) = strDepTypeCode
                                        .Item(2) = strDefaultBankAccountGLNumber
                                        .Item(3) = strDefaultBankAccountDesc
                                        .Item(8) = nudProceed.Value
                                        .Item(9) = 0
                                    End With
                                Case 4
                                    With .flxEntries.Rows.Add
                                        .Item(1) = "GL"
                                        .Item(5) = "Asset Disposal"
                                        .Item(4) = strDepTypeCode
                                        .Item(2) = strProfitLossOnSaleAccNo
                                        .Item(3) = strProfitLossOnSaleAccDesc
                                        ' A profit goes in column 9 and a loss in column 8. When
                                        ' proceeds equal net book value, the Else branch writes
                                        ' zero to both columns.
                                        If nudProceed.Value > nudNetBookValue.Value Then
                                            .Item(8) = 0
                                            .Item(9) = nudProceed.Value - nudNetBookValue.Value
                                        Else
                                            .Item(8) = nudNetBookValue.Value - nudProceed.Value
                                            .Item(9) = 0
                                        End If
                                    End With
                            End Select
                        Next
                        ' The journal is dated with the session date, not with the disposal date
                        ' entered on this control.
                        .dtpDate.Value = Settings.mSysVariables.dteSessionDate
                        .Hide()
                        .ShowDialog()
                    End With
                End If
            End If

            'Update Asset Disposal
            Dim newAsset As New Global.Palladium.DAL.Asset
            ' A new Asset is built field by field instead of editing existingAsset. Any field not
            ' assigned here keeps the default of a newly created Asset.
            newAsset.strAssetCode = txtCode.Text
            newAsset.dteDisposalDate = dtpDisposalDate.DateTime
            If txtDisposalReason.Text.Length > 0 Then
                newAsset.strDisposalCode = txtDisposalReason.Text
            Else
                newAsset.strDisposalCode = Nothing
            End If
            newAsset.decDisposalAmount = nudProceed.Value
            ' This is the value computed on the last proceeds edit; it is not recalculated here.
            newAsset.decProfitOrLossOnSale = nudProfitOrLossOnSale.Value
            ' Every value from here down is copied unchanged from the stored asset, so only the
            ' code, description and disposal fields differ from it.
            newAsset.bitInactive = existingAsset.bitInactive
            newAsset.strAssetDesc = txtDescription.Text

            newAsset.strAssetTypeCode = existingAsset.strAssetTypeCode
            newAsset.uidCenterID = existingAsset.uidCenterID
            newAsset.strProjNumber = existingAsset.strProjNumber
            newAsset.decQuantity = existingAsset.decQuantity
            newAsset.dteDepreciateFrom = existingAsset.dteDepreciateFrom
            newAsset.strSerialNumber = existingAsset.strSerialNumber
            newAsset.strTagNumber = existingAsset.strTagNumber
            newAsset.strVendNumber = existingAsset.strVendNumber
            newAsset.dtePurchaseDate = existingAsset.dtePurchaseDate
            newAsset.strFinanceMethod = existingAsset.strFinanceMethod
            newAsset.decIntRate = existingAsset.decIntRate
            newAsset.intPeriod = existingAsset.intPeriod
            newAsset.strAccNumber = existingAsset.strAccNumber
            newAsset.strCapexOrder = existingAsset.strCapexOrder
            newAsset.decPurchasePrice = existingAsset.decPurchasePrice
            newAsset.decResidualValue = existingAsset.decResidualValue
            newAsset.decInsuredValue = existingAsset.decInsuredValue
            newAsset.decSalvageValue = existingAsset.decSalvageValue
            newAsset.decReplacementValue = existingAsset.decReplacementValue
            newAsset.decDepreciableValue = existingAsset.decDepreciableValue
            newAsset.decRevaluationValue = existingAsset.decRevaluationValue
            newAsset.dteLastDeprecationDate = existingAsset.dteLastDeprecationDate
            newAsset.decRemainingValue = existingAsset.decRemainingValue
            newAsset.strField1 = existingAsset.strField1
            newAsset.strField2 = existingAsset.strField2
            newAsset.strField3 = existingAsset.strField3
            newAsset.strField4 = existingAsset.strField4
            newAsset.strField5 = existingAsset.strField5
            newAsset.strField6 = existingAsset.strField6
            newAsset.strField7 = existingAsset.strField7
            newAsset.strField8 = existingAsset.strField8
            newAsset.strField9 = existingAsset.strField9
            newAsset.strField10 = existingAsset.strField10
            newAsset.strField11 = existingAsset.strField11
            newAsset.strField12 = existingAsset.strField12
            newAsset.strNotes = existingAsset.strNotes
            newAsset.bitIsSubAsset = existingAsset.bitIsSubAsset
            newAsset.lngJourID = existingAsset.lngJourID
            newAsset.bitIsRevaluationValueActive = existingAsset.bitIsRevaluationValueActive
            newAsset.decOpeningAccumulatedDepreciation1 = existingAsset.decOpeningAccumulatedDepreciation1
            newAsset.decOpeningAccumulatedDepreciation2 = existingAsset.decOpeningAccumulatedDepreciation2
            newAsset.decOpeningAccumulatedDepreciation3 = existingAsset.decOpeningAccumulatedDepreciation3
            newAsset.decOpeningAccumulatedDepreciation4 = existingAsset.decOpeningAccumulatedDepreciation4
            newAsset.decOpeningAccumulatedDepreciation5 = existingAsset.decOpeningAccumulatedDepreciation5
            newAsset.strBarCode = existingAsset.strBarCode
            newAsset.strVendorInvoiceNumber = existingAsset.strVendorInvoiceNumber
            newAsset.strDepreciationCode1 = existingAsset.strDepreciationCode1
            newAsset.strDepreciationCode2 = existingAsset.strDepreciationCode2
            newAsset.strDepreciationCode3 = existingAsset.strDepreciationCode3
            newAsset.strDepreciationCode4 = existingAsset.strDepreciationCode4
            newAsset.strDepreciationCode5 = existingAsset.strDepreciationCode5
            ' The save runs after the journal dialog closes, whatever way the user closed it, or
            ' straight away when no journal was shown.
            dataAccess.Assets_Save(newAsset, False)

            'Close parent Form
            parentForm.DialogResult = DialogResult.OK
            ' Setting DialogResult to OK before closing lets the code that opened the host form
            ' tell a completed disposal from a cancel.
            parentForm.Close()
        Catch ex As Exception
            ' Validation messages and data access errors both end here. The host form stays open,
            ' so the user can correct the input and press OK again.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        Try
            ' With no host form there is nothing to close, so Cancel does nothing.
            If Not IsNothing(parentForm) Then
                parentForm.DialogResult = DialogResult.Cancel
                parentForm.Close()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
End Class
End Namespace
