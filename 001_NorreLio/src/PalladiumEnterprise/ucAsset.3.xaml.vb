' Validates and saves the asset shown in this control, keeps its images in step, and handles the
' disposal picker, the revaluation toggle, depreciation-history reversal and the depreciate-from
' date. IsAssetSaved copies the editors into a DAL.Asset and saves it through dal. It then writes
' the navigator's images and deletes dropped ones, using the shared connection cn and the IDs in
' inventoryImagesListData to decide which images are updated or deleted. The history reversal can
' build a two-line journal for review before it logs and deletes each selected history row, and it
' reloads the history grid when done. Several handlers finish by calling GoodToGo or a
' recalculation routine after an editor changes.
#Region "   Imports   "

Imports System.Data.SqlClient
Imports Palladium
Imports NorreLio.Palladium.Common.Settings

#End Region

Namespace NorreLio.PalladiumEnterprise

Partial Public Class ucAsset
    Inherits System.Windows.Controls.UserControl

#Region "   Deprecated Functions   "

    ''' <summary>
    ''' Returns True once the asset and its images are written. Any failed check or error is shown
    ''' through ErrorDialog and gives False. Checks run in a fixed order (code, type, purchase date)
    ''' and stop at the first failure. The tab is switched and laid out before Focus so that focus
    ''' lands on an editor that is visible.
    ''' </summary>
    Friend Function IsAssetSaved() As Boolean
        Try
            ' ALWAYS PULL UP THE TAB LOCATION FOR FOCUS
            If txtCode.IsEnabled = True And txtCode.Text.Length = 0 Then
                txtCode.Focus()
                ' Exceptions thrown by these checks are caught below, so a failed check ends in
                ' the error dialog and a False result, and nothing is saved.
                Throw New InvalidUserOperationException("Please Enter an Asset Code to Continue.")
            ElseIf cboAssetTypes.SelectedIndex = -1 Then
                tcAssets.SelectedItem = tiGeneral
                tcAssets.UpdateLayout()
                cboAssetTypes.Focus()
                Throw New InvalidUserOperationException("Asset Type cannot be Blank.")
            ElseIf dtpPurchaseDate.EditValue Is Nothing Then
                tcAssets.SelectedItem = tiPurchaseInfo
                tcAssets.UpdateLayout()
                dtpPurchaseDate.Focus()
                Throw New InvalidUserOperationException("Purchase Date cannot be Blank.")
            End If

            ' The duplicate-code lookup runs only while the code box is editable. A successful
            ' save disables the box further down, so later saves of the same asset skip this
            ' lookup and don't match their own row.
            If txtCode.IsEnabled = True Then
                Dim strSQ As String = "Select * from tblAssets Where strAssetCode=@SQstrAssetCode"
                Dim sqCom As New SqlCommand(strSQ, cn)
                sqCom.Parameters.AddWithValue("@SQstrAssetCode", txtCode.Text)
                sqCom.CommandTimeout = mSystemVariables.PL_ReportTimeout
                Dim dt As New DataTable
                Dim sqDa As New SqlDataAdapter(sqCom)
                sqDa.Fill(dt)
                If dt.Rows.Count > 0 Then
                    txtCode.Focus()
                    Throw New InvalidUserOperationException("Asset Code Already Exists, Please Rename to Continue")
                End If
            End If

            ' Each field is copied straight from its editor. No range checks happen here beyond
            ' the three required fields above.
            Dim vAsset As New DAL.Asset
            vAsset.strAssetCode = txtCode.Text
            vAsset.strAssetDesc = txtDescription.Text
            vAsset.strAssetTypeCode = CType(cboAssetTypes.SelectedValue, String)
            vAsset.uidCenterID = CenterID
            vAsset.strProjNumber = txtProject.Text
            vAsset.decQuantity = nudQuantity.Value
            vAsset.dteDepreciateFrom = dtpDeprecationFrom.DateTime
            vAsset.strSerialNumber = txtSerialNumber.Text
            vAsset.strTagNumber = txtTagNumber.Text
            vAsset.dteDisposalDate = dtpDisposalDate.DateTime
            ' An empty disposal number is stored as Nothing rather than as an empty string.
            If txtDisposalNumber.Text.Length > 0 Then
                vAsset.strDisposalCode = txtDisposalNumber.Text
            Else
                vAsset.strDisposalCode = Nothing
            End If
            vAsset.decDisposalAmount = nudDisposalAmount.Value
            vAsset.strVendNumber = txtVendNumber.Text
            vAsset.dtePurchaseDate = dtpPurchaseDate.DateTime
            vAsset.strFinanceMethod = txtFinanceMethod.Text
            vAsset.decIntRate = nudIntRate.Value
            vAsset.intPeriod = nudPeriod.Value
            vAsset.strAccNumber = txtAccountNumber.Text
            vAsset.strCapexOrder = txtCapexOrder.Text
            vAsset.decPurchasePrice = nudPurchasePrice.Value
            vAsset.decResidualValue = nudResidualValue.Value
            vAsset.decInsuredValue = nudInsuredValue.Value
            vAsset.decSalvageValue = nudSalvageValue.Value
            vAsset.decReplacementValue = nudReplacementValue.Value
            vAsset.decDepreciableValue = nudDepreciableValue.Value
            vAsset.decRevaluationValue = nudRevaluationValue.Value
            vAsset.strField1 = txtField1.Text
            vAsset.strField2 = txtField2.Text
            vAsset.strField3 = txtField3.Text
            vAsset.strField4 = txtField4.Text
            vAsset.strField5 = txtField5.Text
            vAsset.strField6 = txtField6.Text
            vAsset.strField7 = txtField7.Text
            vAsset.strField8 = txtField8.Text
            vAsset.strField9 = txtField9.Text
            vAsset.strField10 = txtField10.Text
            vAsset.strField11 = txtField11.Text
            vAsset.strField12 = txtField12.Text
            vAsset.strNotes = txtNotes.Text
            vAsset.bitInactive = chkInactive.IsChecked
            vAsset.bitIsSubAsset = chkSubAsset.IsChecked
            vAsset.bitIsRevaluationValueActive = chkRevaluationValueStatus.IsChecked
            ' Profit or loss on sale and the journal ID are always set to zero on this path.
            vAsset.decProfitOrLossOnSale = 0
            vAsset.lngJourID = 0
            vAsset.decOpeningAccumulatedDepreciation1 = nudOpeningAccumulatedDepreciation1.Value
            vAsset.decOpeningAccumulatedDepreciation2 = nudOpeningAccumulatedDepreciation2.Value
            vAsset.decOpeningAccumulatedDepreciation3 = nudOpeningAccumulatedDepreciation3.Value
            vAsset.decOpeningAccumulatedDepreciation4 = nudOpeningAccumulatedDepreciation4.Value
            vAsset.decOpeningAccumulatedDepreciation5 = nudOpeningAccumulatedDepreciation5.Value


            vAsset.strBarCode = txtBarcode.Text
            vAsset.strVendorInvoiceNumber = txtVendInvoiceNumber.Text


            ' An unselected method combo has a SelectedValue of Nothing, which passes through as a
            ' Nothing code.
            vAsset.strDepreciationCode1 = CType(cboMethodOther1.SelectedValue, String)
            vAsset.strDepreciationCode2 = CType(cboMethodOther2.SelectedValue, String)
            vAsset.strDepreciationCode3 = CType(cboMethodOther3.SelectedValue, String)
            vAsset.strDepreciationCode4 = CType(cboMethodOther4.SelectedValue, String)
            vAsset.strDepreciationCode5 = CType(cboMethodOther5.SelectedValue, String)

            dal.Assets_Save(vAsset, False)

            ' Locks the code after the asset is saved. This turns off the duplicate check above
            ' and keeps the code that the images below are saved under.
            txtCode.IsEnabled = False
            ' Navigator images whose ID appears in inventoryImagesListData are saved with that
            ' Image_ID. All other images are saved without one.
            Dim newListImageID = (From c As ImageDataDetail In inventoryImagesListData Select c.ImageID).ToList
            For Each oData As ImageDataDetail In imgNavigator.MultipleImageValue
                Dim vAssetImg As New DAL.AssetImg
                ' When inventoryImagesListData is empty, every image is saved without an Image_ID,
                ' the same as the inner Else.
                If inventoryImagesListData.Count > 0 Then
                    If newListImageID.Contains(oData.ImageID) Then
                        vAssetImg.Image_ID = oData.ImageID
                        vAssetImg.strAssetCode = txtCode.Text
                        vAssetImg.imgData = oData.ImageByte
                        ' The default-image flag is stored as 1 or 0.
                        vAssetImg.bitDefaultImage = IIf(oData.IsDefaultImage = True, 1, 0)
                    Else
                        vAssetImg.strAssetCode = txtCode.Text
                        vAssetImg.imgData = oData.ImageByte
                        vAssetImg.bitDefaultImage = IIf(oData.IsDefaultImage = True, 1, 0)
                    End If
                Else
                    vAssetImg.strAssetCode = txtCode.Text
                    vAssetImg.imgData = oData.ImageByte
                    vAssetImg.bitDefaultImage = IIf(oData.IsDefaultImage = True, 1, 0)
                End If
                dal.AssetImg_Save(vAssetImg)
            Next

            ' Any ID in inventoryImagesListData that is no longer in the navigator is deleted.
            ' Example: with stored IDs 3 and 7, and a navigator holding image 3 plus one new
            ' image, image 3 is saved with Image_ID 3, the new image is saved without an ID, and
            ' row 7 is deleted.
            Dim oldListImageID = (From c As ImageDataDetail In imgNavigator.MultipleImageValue Select c.ImageID).ToList
            For Each i As Integer In newListImageID
                If oldListImageID.Contains(i) = False Then
                    ' Runs on cn directly rather than through dal, so ExecuteNonQuery needs cn to
                    ' be open at this point.
                    Dim cmdDelete As New SqlCommand("delete from tblAssetImg where Image_ID = @SQImage_ID", cn)
                    cmdDelete.Parameters.AddWithValue("@SQImage_ID", i)
                    cmdDelete.ExecuteNonQuery()
                End If
            Next

            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Closing the picker with anything other than OK leaves the disposal number as it was.
    ''' </summary>
    Private Sub cmdDisposal_Click(sender As Object, e As Windows.RoutedEventArgs) Handles cmdDisposal.Click
        Try
            Dim frm As New frmAssetDisposalPicker()
            If frm.ShowDialog(parentForm) <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' Set info from disposal selection into asset record
            txtDisposalNumber.Text = frm.ucDisposalMethodPicker.strSelectedCode

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both Checked and Unchecked. Ticking enables the revaluation value and recomputes
    ''' from it. Unticking zeroes and disables it, then recomputes the depreciable value instead.
    ''' IsChecked is already updated when either event fires, so the zeroing does not reach
    ''' CalculateRevaluationValue through the value-changed handler below.
    ''' </summary>
    Private Sub chkRevaluationValueStatus_Checked(sender As Object, e As Windows.RoutedEventArgs) Handles chkRevaluationValueStatus.Checked, chkRevaluationValueStatus.Unchecked
        Try
            If chkRevaluationValueStatus.IsChecked.GetValueOrDefault Then
                nudRevaluationValue.IsEnabled = True
                CalculateRevaluationValue()
            Else
                nudRevaluationValue.Value = 0
                nudRevaluationValue.IsEnabled = False
                CalcDepreciateValue()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub


    ''' <summary>
    ''' Recomputes only while the revaluation box is ticked, so the zeroing done when it is unticked
    ''' causes no recalculation.
    ''' </summary>
    Private Sub nudRevaluationValue_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles nudRevaluationValue.EditValueChanged
        If chkRevaluationValueStatus.IsChecked Then
            CalculateRevaluationValue()
        End If
    End Sub

    ''' <summary>
    ''' Reverses the selected history rows. It can build a journal for them, then logs each row to
    ''' tblDepreciationHistoryTracking and deletes it. The empty-selection exit sits before the Try,
    ''' so it skips RefreshHistory. Every later exit, including a No answer, still runs the Finally
    ''' and reloads the grid.
    ''' </summary>
    Private Sub btnDeleteHistory_Click(sender As Object, e As Windows.RoutedEventArgs) Handles btnDeleteHistory.Click
        If dgDeprecationHist.SelectedItems.Count = 0 Then Exit Sub

        Try
            If Windows.MessageBox.Show("Are you sure you would like to Reverse the selected Depreciation?", Windows.Forms.Application.ProductName,
                               Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Question) = Windows.MessageBoxResult.No Then
                Exit Sub
            End If

            Dim oJournal As frmJournalEntry
            oJournal = New frmJournalEntry

            ' Answering No here skips the journal, but the rows are still logged and deleted
            ' below.
            If Windows.MessageBox.Show("Would you like to post the Journal Now?", Windows.Forms.Application.ProductName,
                               Windows.MessageBoxButton.YesNo, Windows.MessageBoxImage.Question) = Windows.MessageBoxResult.Yes Then

                ' The form is shown hidden, filled in, hidden again and then opened with
                ' ShowDialog. The user therefore sees the finished entry and closes it before the
                ' rows are deleted.
                oJournal.Visible = False
                oJournal.Show()

                Dim strDepGLDebit As String = String.Empty
                Dim strDepGLDebitDesc As String = String.Empty
                Dim strDepGLCredit As String = String.Empty
                Dim strDepGLCreditDesc As String = String.Empty
                Dim TransDesc As String = String.Empty


                'Account Detail
                Dim oAssetType As DAL.AssetType = dal.AssetTypes_Select(cboAssetTypes.SelectedValue)

                ' Without an asset type record, no journal lines are built and the dialog is not
                ' opened, but the deletion below still happens.
                If oAssetType IsNot Nothing Then
                    ' The depreciation account goes on the first journal line and the expense
                    ' account on the second.
                    strDepGLDebit = oAssetType.intDepAccNo
                    strDepGLCredit = oAssetType.intExpAccNo

                    strDepGLDebitDesc = dal.Accounts_Select(strDepGLDebit).strDesc
                    strDepGLCreditDesc = dal.Accounts_Select(strDepGLCredit).strDesc


                    TransDesc = oAssetType.strCode

                    Dim decAmount1 As Decimal = 0
                    Dim decAmount2 As Decimal = 0

                    ' Only the first asset-type flag that is set decides which of the five values
                    ' is summed. With no flag set, both totals stay 0, and the two totals always
                    ' end up equal. Example: with flag 2 set and selected rows whose
                    ' decOtherValue2 is 100 and 50, both totals are 150.
                    For Each oDetail As DAL.DepreciationHistory In dgDeprecationHist.SelectedItems
                        If oAssetType.blnUpdateGLCode1 = True Then
                            decAmount1 += oDetail.decOtherValue1
                            decAmount2 += oDetail.decOtherValue1
                        ElseIf oAssetType.blnUpdateGLCode2 = True Then
                            decAmount1 += oDetail.decOtherValue2
                            decAmount2 += oDetail.decOtherValue2
                        ElseIf oAssetType.blnUpdateGLCode3 = True Then
                            decAmount1 += oDetail.decOtherValue3
                            decAmount2 += oDetail.decOtherValue3
                        ElseIf oAssetType.blnUpdateGLCode4 = True Then
                            decAmount1 += oDetail.decOtherValue4
                            decAmount2 += oDetail.decOtherValue4
                        ElseIf oAssetType.blnUpdateGLCode5 = True Then
                            decAmount1 += oDetail.decOtherValue5
                            decAmount2 += oDetail.decOtherValue5
                        End If
                    Next

                    oJournal.txtComment.Text = "Delete Asset Depreciation"
                    ' Drops every row after the first before the two lines are added.
                    oJournal.flxEntries.Rows.Count = 1

                    'Create Entries
                    For i As Integer = 1 To 2 '2 Rows
                        Dim irow = oJournal.flxEntries.Rows.Add

                        irow(1) = "GL"
                        irow(5) = "Delete Asset Depreciation"
                        irow(4) = TransDesc

                        If i = 1 Then
                            irow(2) = strDepGLDebit
                            irow(3) = strDepGLDebitDesc

                            If decAmount2 < 0 Then
                                irow(8) = 0
                                irow(9) = decAmount2 * -1
                            Else
                                irow(8) = decAmount2
                                irow(9) = 0
                            End If

                        ElseIf i = 2 Then
                            irow(2) = strDepGLCredit
                            irow(3) = strDepGLCreditDesc

                            If decAmount1 < 0 Then
                                irow(8) = decAmount1 * -1
                                irow(9) = 0
                            Else
                                irow(8) = 0
                                irow(9) = decAmount1
                            End If
                        End If

                    Next

                    ' Orders the lines by column 3, the account description, so the depreciation
                    ' line is not necessarily first.
                    oJournal.flxEntries.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 3)
                    ' The journal takes the session date, not the current clock date.
                    oJournal.dtpDate.Value = mSysVariables.dteSessionDate
                    oJournal.Hide()

                    oJournal.ShowDialog()
                End If
            End If

            ' Each row's audit record is written before the row is deleted, with all five new
            ' values set to 0 and the type set to Deleted. An exception stops the loop, so earlier
            ' rows stay logged and deleted, and the Finally still refreshes the grid.
            For Each oItem As DAL.DepreciationHistory In dgDeprecationHist.SelectedItems
                'Update History
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The connection is opened just above if needed, because this insert runs on cn
                ' directly.
                Dim cmnd = New SqlCommand("INSERT INTO tblDepreciationHistoryTracking " & _
                                          "(dteEditedDateTime,strUserName,strAssetCode,dteDepreciationDate,decOtherValue1_OldValue,decOtherValue1_NewValue,decOtherValue2_OldValue,decOtherValue2_NewValue,decOtherValue3_OldValue,decOtherValue3_NewValue,decOtherValue4_OldValue,decOtherValue4_NewValue,decOtherValue5_OldValue,decOtherValue5_NewValue,intType) " &
                                          "VALUES " &
                                          "(@dteEditedDateTime,@strUserName,@strAssetCode,@dteDepreciationDate,@decOtherValue1_OldValue,@decOtherValue1_NewValue,@decOtherValue2_OldValue,@decOtherValue2_NewValue,@decOtherValue3_OldValue,@decOtherValue3_NewValue,@decOtherValue4_OldValue,@decOtherValue4_NewValue,@decOtherValue5_OldValue,@decOtherValue5_NewValue,@intType)", cn)

                cmnd.Parameters.AddWithValue("@dteEditedDateTime", Date.Now)
                cmnd.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                cmnd.Parameters.AddWithValue("@strAssetCode", oItem.strAssetCode)
                cmnd.Parameters.AddWithValue("@dteDepreciationDate", oItem.dteDepreciationDate)
                cmnd.Parameters.AddWithValue("@decOtherValue1_OldValue", oItem.decOtherValue1)
                cmnd.Parameters.AddWithValue("@decOtherValue1_NewValue", 0)
                cmnd.Parameters.AddWithValue("@decOtherValue2_OldValue", oItem.decOtherValue2)
                cmnd.Parameters.AddWithValue("@decOtherValue2_NewValue", 0)
                cmnd.Parameters.AddWithValue("@decOtherValue3_OldValue", oItem.decOtherValue3)
                cmnd.Parameters.AddWithValue("@decOtherValue3_NewValue", 0)
                cmnd.Parameters.AddWithValue("@decOtherValue4_OldValue", oItem.decOtherValue4)
                cmnd.Parameters.AddWithValue("@decOtherValue4_NewValue", 0)
                cmnd.Parameters.AddWithValue("@decOtherValue5_OldValue", oItem.decOtherValue5)
                cmnd.Parameters.AddWithValue("@decOtherValue5_NewValue", 0)
                cmnd.Parameters.AddWithValue("@intType", mEntEnums.PL_DepHistTrack.Deleted)
                cmnd.ExecuteNonQuery()

                'Delete History
                dal.DepreciationHistory_Delete(oItem.lngID.Value)
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            RefreshHistory()
        End Try


    End Sub

    ''' <summary>
    ''' Each of the five method combos calls GoodToGo when its selection changes.
    ''' </summary>
    Private Sub cbo1_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther1.SelectionChanged
        GoodToGo()
    End Sub
    Private Sub cbo2_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther2.SelectionChanged
        GoodToGo()
    End Sub
    Private Sub cbo3_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther3.SelectionChanged
        GoodToGo()
    End Sub
    Private Sub cbo4_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther4.SelectionChanged
        GoodToGo()
    End Sub
    Private Sub cbo5_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboMethodOther5.SelectionChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Acts only when the company option snaps depreciation to the first of the month and the new
    ''' value is not empty. A date not on day 1 moves back to day 1 of its month, unless that falls
    ''' before the purchase date. In that case it moves to the same day in the next month, clamped
    ''' to that month's length: day 31 becomes day 30 in a 30-day month, and December rolls into
    ''' January of the next year.
    ''' </summary>
    Private Sub dtpDeprecationFrom_SelectedDateChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles dtpDeprecationFrom.EditValueChanged
        Try
            If companyOptions.intDepreciationCalculationMethod = mEntEnums.PL_DepreciationCalc.DefaultToFirstOfMonth Then
                If e.NewValue IsNot Nothing Then

                    Dim newDeprDate As DateTime = CType(e.NewValue, DateTime)

                    If newDeprDate.Date.Day <> 1 Then
                        Dim correctedDeprDate As New DateTime(newDeprDate.Year, newDeprDate.Month, 1)

                        If correctedDeprDate < dtpPurchaseDate.EditValue Then
                            Dim nextMonth As Integer = CInt(IIf(newDeprDate.Month = 12, 1, newDeprDate.Month + 1))
                            Dim nextYear As Integer = CInt(IIf(newDeprDate.Month = 12, newDeprDate.Year + 1, newDeprDate.Year))
                            ' Setting EditValue raises this handler again, so the moved date is
                            ' itself snapped. It becomes day 1 of its month if that is not before
                            ' the purchase date; otherwise it moves on another month.
                            CType(sender, DevExpress.Xpf.Editors.DateEdit).EditValue = New DateTime(nextYear, nextMonth, Math.Min(newDeprDate.Day, DateTime.DaysInMonth(nextYear, nextMonth)))
                        Else
                            CType(sender, DevExpress.Xpf.Editors.DateEdit).EditValue = correctedDeprDate
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try

        ' Runs whether the date was changed, left as it was, or an error was shown.
        GoodToGo()
    End Sub
#End Region

End Class

End Namespace
