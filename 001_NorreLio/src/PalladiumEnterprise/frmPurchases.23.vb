' Fills an asset form from a stored Asset record and the current purchase-grid line, and saves
' asset repair records linked to purchase invoice lines. GetAssetValue copies the asset's fields
' into the form's user control, takes the purchase price from the grid, and recalculates the
' depreciable value with CalcDepreciateValue. It then gets the accumulated depreciation from
' CalculateTotalAccumulatedDepreciation, reads the cost-center path and images over the shared
' connection cn, and finally sets PL_IsEditing. SaveAssetRepairs first deletes existing repair
' rows that match the document, vendor, part and line, then saves one row per asset with a
' non-zero repair cost. It uses grid column 1 as the part number, 14 as the price and 22 as the
' item type.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.DataAccess.Repository
Imports System.Data.SqlClient
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Core
Imports Palladium.Views
Imports Palladium.Entities
Imports NorreLio.Palladium.Common.Enumerations
Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

#Region "Methods/Functions"
    ''' <summary>
    ''' Calculate depreciable value from purchase price and residual value
    ''' </summary>
    Private Sub CalcDepreciateValue(ByVal myForm As frmAsset)
        ' Runs only when both the purchase price and the residual value are non-negative;
        ' otherwise the depreciable value already on the form is left as it is.
        If myForm.ucAsset.nudPurchasePrice.Value >= 0 And myForm.ucAsset.nudResidualValue.Value >= 0 Then
            Dim decDepreciable As Decimal = myForm.ucAsset.nudPurchasePrice.Value - myForm.ucAsset.nudResidualValue.Value
            ' Negative results are clamped to zero. For example, price 1000 and residual 100 give
            ' 900, while price 1000 and residual 1200 give -200, which becomes 0.
            If decDepreciable > 0 Then
                myForm.ucAsset.nudDepreciableValue.Value = decDepreciable
            Else
                myForm.ucAsset.nudDepreciableValue.Value = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gets asset value from Invoice and pass to asset form
    ''' </summary>
    Private Sub GetAssetValue(ByVal asset As Asset, ByVal myForm As frmAsset, Optional ByVal i As Integer = 0)
        Dim objAssetImg As AssetImg
        ' This variable is never assigned, so it stays Nothing wherever it is used below.
        Dim dtDepreciateFrom As Date?
        Try
            'Get AssetImagesDetail
            objAssetImg = New AssetImg()
            objAssetImg.strAssetCode = asset.strAssetCode
            dal.AssetImg_Search(objAssetImg)

            'Set asset values to asset form
            myForm.ucAsset.chkRevaluationValueStatus.IsEnabled = True
            ' The loading flag stays True for the whole fill. It is cleared both on success and in
            ' the Catch block, so the control is never left marked as loading.
            myForm.ucAsset.blnLoading = True
            myForm.ucAsset.txtCode.Text = asset.strAssetCode
            myForm.ucAsset.txtDescription.Text = asset.strAssetDesc
            myForm.ucAsset.cboAssetTypes.SelectedValue = asset.strAssetTypeCode.Trim()
            myForm.ucAsset.CenterID = asset.uidCenterID
            myForm.ucAsset.txtProject.Text = asset.strProjNumber
            myForm.ucAsset.nudQuantity.Value = asset.decQuantity
            ' The depreciation start date takes the invoice's document date, not a date stored on
            ' the asset; the purchase date below does the same.
            myForm.ucAsset.dtpDeprecationFrom.EditValue = Me.dtpDocDate.Value
            myForm.ucAsset.txtSerialNumber.Text = asset.strSerialNumber
            myForm.ucAsset.txtTagNumber.Text = asset.strTagNumber
            If asset.dteDisposalDate.HasValue Then
                myForm.ucAsset.dtpDisposalDate.EditValue = asset.dteDisposalDate
            Else
                ' With no disposal date on the asset, the editor receives the unassigned Nullable
                ' date, so it is left empty.
                myForm.ucAsset.dtpDisposalDate.EditValue = dtDepreciateFrom
            End If
            ' A disposal number is written only when the code is non-empty; otherwise any existing
            ' text in the box is kept.
            If asset.strDisposalCode.Length > 0 Then
                myForm.ucAsset.txtDisposalNumber.Text = asset.strDisposalCode
            End If
            myForm.ucAsset.nudDisposalAmount.Value = asset.decDisposalAmount
            myForm.ucAsset.txtVendNumber.Text = asset.strVendNumber
            ' The vendor description is looked up by vendor number each time rather than read from
            ' the asset.
            myForm.ucAsset.txtVendDesc.Text = dal.Vendors_Select(asset.strVendNumber).strVendDesc
            myForm.ucAsset.dtpPurchaseDate.EditValue = Me.dtpDocDate.Value
            myForm.ucAsset.txtFinanceMethod.Text = asset.strFinanceMethod
            myForm.ucAsset.nudIntRate.Value = asset.decIntRate
            myForm.ucAsset.nudPeriod.Value = asset.intPeriod
            myForm.ucAsset.txtAccountNumber.Text = asset.strAccNumber
            myForm.ucAsset.txtCapexOrder.Text = asset.strCapexOrder
            ' The price comes from column 14 of grid row i, not from the asset record; i defaults
            ' to 0 when the caller omits it.
            myForm.ucAsset.nudPurchasePrice.Value = CDec(flxPurchases.Item(i, 14))
            myForm.ucAsset.nudResidualValue.Value = asset.decResidualValue
            myForm.ucAsset.nudInsuredValue.Value = asset.decInsuredValue
            myForm.ucAsset.nudSalvageValue.Value = asset.decSalvageValue
            myForm.ucAsset.nudReplacementValue.Value = asset.decReplacementValue
            ' The stored depreciable value is written first, then replaced by CalcDepreciateValue
            ' whenever price and residual are both non-negative. For example, a grid price of 5000
            ' with a residual of 500 shows 4500.
            myForm.ucAsset.nudDepreciableValue.Value = asset.decDepreciableValue
            CalcDepreciateValue(myForm)
            myForm.ucAsset.txtField1.Text = asset.strField1
            myForm.ucAsset.txtField2.Text = asset.strField2
            myForm.ucAsset.txtField3.Text = asset.strField3
            myForm.ucAsset.txtField4.Text = asset.strField4
            myForm.ucAsset.txtField5.Text = asset.strField5
            myForm.ucAsset.txtField6.Text = asset.strField6
            myForm.ucAsset.txtField7.Text = asset.strField7
            myForm.ucAsset.txtField8.Text = asset.strField8
            myForm.ucAsset.txtField9.Text = asset.strField9
            myForm.ucAsset.txtField10.Text = asset.strField10
            myForm.ucAsset.txtField11.Text = asset.strField11
            myForm.ucAsset.txtField12.Text = asset.strField12
            myForm.ucAsset.txtNotes.Text = asset.strNotes
            myForm.ucAsset.chkInactive.IsChecked = asset.bitInactive
            myForm.ucAsset.chkSubAsset.IsChecked = asset.bitIsSubAsset
            myForm.ucAsset.nudRevaluationValue.Value = asset.decRevaluationValue
            myForm.ucAsset.chkRevaluationValueStatus.IsChecked = asset.bitIsRevaluationValueActive
            myForm.ucAsset.nudOpeningAccumulatedDepreciation1.Value = asset.decOpeningAccumulatedDepreciation1
            myForm.ucAsset.nudOpeningAccumulatedDepreciation2.Value = asset.decOpeningAccumulatedDepreciation2
            myForm.ucAsset.nudOpeningAccumulatedDepreciation3.Value = asset.decOpeningAccumulatedDepreciation3
            myForm.ucAsset.nudOpeningAccumulatedDepreciation4.Value = asset.decOpeningAccumulatedDepreciation4
            myForm.ucAsset.nudOpeningAccumulatedDepreciation5.Value = asset.decOpeningAccumulatedDepreciation5
            myForm.ucAsset.txtBarcode.Text = asset.strBarCode
            myForm.ucAsset.txtVendInvoiceNumber.Text = asset.strVendorInvoiceNumber

            myForm.ucAsset.cboMethodOther1.SelectedValue = asset.strDepreciationCode1
            myForm.ucAsset.cboMethodOther2.SelectedValue = asset.strDepreciationCode2
            myForm.ucAsset.cboMethodOther3.SelectedValue = asset.strDepreciationCode3
            myForm.ucAsset.cboMethodOther4.SelectedValue = asset.strDepreciationCode4
            myForm.ucAsset.cboMethodOther5.SelectedValue = asset.strDepreciationCode5

            'Get asset Cost Centers
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            If Not IsNothing(myForm.ucAsset.CenterID) Then
                ' Builds a backslash-separated center path: strLvl1 is always taken, and levels 2
                ' to 5 are appended only when they are not null. Levels A, B and C with 4 and 5
                ' null give "A\B\C".
                Dim searchCommand As New SqlCommand("SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5 FROM tblCenters WHERE uidCenterID = @SQCenterID", cn)
                searchCommand.Parameters.AddWithValue("@SQCenterID", myForm.ucAsset.CenterID)
                Dim strCenter As String = ""
                Using rs = searchCommand.ExecuteReader()
                    If rs.Read() Then
                        strCenter = rs(0)
                        If Not rs.IsDBNull(1) Then strCenter &= "\" & rs(1)
                        If Not rs.IsDBNull(2) Then strCenter &= "\" & rs(2)
                        If Not rs.IsDBNull(3) Then strCenter &= "\" & rs(3)
                        If Not rs.IsDBNull(4) Then strCenter &= "\" & rs(4)
                    End If
                    rs.Close()
                End Using
                myForm.ucAsset.txtCostCenters.Text = strCenter
            End If
            'Get DepreciationHistory
            Dim objDepreciationHistory As New DepreciationHistory()
            objDepreciationHistory.strAssetCode = asset.strAssetCode
            dal.DepreciationHistory_Search(objDepreciationHistory)
            'Calculate total accumulated depreciation
            Dim decTotalAccumulatedDepreciation As Decimal = 0
            ' The total is recomputed inside CalculateTotalAccumulatedDepreciation, which runs its
            ' own history search.
            decTotalAccumulatedDepreciation = CalculateTotalAccumulatedDepreciation(asset)
            myForm.ucAsset.nudTotalAccumulatedDepreciation.Value = decTotalAccumulatedDepreciation

            ' The closing balance is the asset's stored depreciable value minus the total, not the
            ' recalculated figure on the form; 4500 - 1200 gives 3300. When the total is zero or
            ' negative, the label and the box are hidden instead, and nothing here makes them
            ' visible again.
            If decTotalAccumulatedDepreciation > 0 Then
                myForm.ucAsset.nudClosingBalance.Value = asset.decDepreciableValue - (decTotalAccumulatedDepreciation)
            Else
                myForm.ucAsset.lblClosing.Visibility = Windows.Visibility.Hidden
                myForm.ucAsset.nudClosingBalance.Visibility = Windows.Visibility.Hidden
            End If

            ' get the asset images detail 
            Dim cmdInventoryImage As New SqlClient.SqlCommand("SELECT * FROM tblAssetImg WHERE strAssetCode = @SQAssetCode " &
                                                              "ORDER BY bitDefaultImage DESC", cn)
            cmdInventoryImage.Parameters.AddWithValue("@SQAssetCode", asset.strAssetCode)
            ' Both image collections are cleared before they are refilled, so loading again does
            ' not duplicate images.
            myForm.ucAsset.imgNavigator.MultipleImageValue.Clear()
            myForm.ucAsset.inventoryImagesListData.Clear()
            Using rsInv As SqlDataReader = cmdInventoryImage.ExecuteReader
                While rsInv.Read
                    Dim imgDetail As New ImageDataDetail
                    ' The columns are read by position from SELECT *: 0 is the image id, 2 the
                    ' image bytes and 3 the default flag. This depends on the column order of
                    ' tblAssetImg.
                    imgDetail.ImageID = CInt(rsInv(0))
                    ' Calling GetBytes with a Nothing buffer returns the full length of the byte
                    ' column, and the -1 and +1 cancel out. A 2048-byte image therefore gives a
                    ' 2048-byte buffer, which the next call fills completely.
                    Dim chunkSize As Integer = CInt(rsInv.GetBytes(2, 0, Nothing, 0, Integer.MaxValue) - 1) + 1
                    Dim buffer As Byte() = New Byte(chunkSize - 1) {}
                    rsInv.GetBytes(2, 0, buffer, 0, buffer.Length)
                    imgDetail.ImageByte = buffer
                    imgDetail.IsDefaultImage = CBool(rsInv(3))
                    ' For images already stored, the temporary id is the same as the database id.
                    imgDetail.TempImageID = imgDetail.ImageID
                    myForm.ucAsset.imgNavigator.MultipleImageValue.Add(imgDetail)
                    myForm.ucAsset.inventoryImagesListData.Add(imgDetail)
                End While
                rsInv.Close()
            End Using
            ' The navigator is refreshed only after every image has been added to its collection.
            myForm.ucAsset.imgNavigator.SetImages()
            'Disable Code textbox for edit data
            myForm.ucAsset.txtCode.IsEnabled = False
            myForm.ucAsset.blnLoading = False
            ' The editing flag is set only when the whole load succeeds; the Catch path leaves it
            ' unchanged.
            PL_IsEditing = True

            Dim dblProfitOrLoss As Decimal = asset.decProfitOrLossOnSale

        Catch excp As Exception
            myForm.ucAsset.blnLoading = False
            ErrorDialog.Show(excp, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Calculate Total Accumulated Depreciation
    ''' </summary>
    Private Function CalculateTotalAccumulatedDepreciation(ByVal asset As Asset) As Decimal
        Dim decTotalAccumulatedDepreciation As Decimal
        Try
            Dim objDepreciationHistory = New DepreciationHistory()
            objDepreciationHistory.strAssetCode = asset.strAssetCode
            Dim lst = dal.DepreciationHistory_Search(objDepreciationHistory)
            Dim decAccumulatedDepreciation As Decimal = 0
            'Calculate Accumulated depreciation
            Dim objAssetType = dal.AssetTypes_Select(asset.strAssetTypeCode)
            ' Only the first asset-type display flag that is True, checked in order 1 to 5, picks
            ' the depreciation slot. The slot's history values are summed and the opening
            ' accumulated depreciation for the same slot is added. With flag 2 set, history values
            ' 100 and 150 and an opening value of 50 give 300; if no flag is set, the result is 0.
            If objAssetType.blnNBVDisplay1 Then
                For Each item In lst
                    decAccumulatedDepreciation += item.decOtherValue1
                Next
                decAccumulatedDepreciation += asset.decOpeningAccumulatedDepreciation1
            ElseIf objAssetType.blnNBVDisplay2 Then
                For Each item In lst
                    decAccumulatedDepreciation += item.decOtherValue2
                Next
                decAccumulatedDepreciation += asset.decOpeningAccumulatedDepreciation2
            ElseIf objAssetType.blnNBVDisplay3 Then
                For Each item In lst
                    decAccumulatedDepreciation += item.decOtherValue3
                Next
                decAccumulatedDepreciation += asset.decOpeningAccumulatedDepreciation3
            ElseIf objAssetType.blnNBVDisplay4 Then
                For Each item In lst
                    decAccumulatedDepreciation += item.decOtherValue4
                Next
                decAccumulatedDepreciation += asset.decOpeningAccumulatedDepreciation4
            ElseIf objAssetType.blnNBVDisplay5 Then
                For Each item In lst
                    decAccumulatedDepreciation += item.decOtherValue5
                Next
                decAccumulatedDepreciation += asset.decOpeningAccumulatedDepreciation5
            End If
            ' The total is assigned only after all the summing, so any exception above makes the
            ' function return 0.
            decTotalAccumulatedDepreciation = decAccumulatedDepreciation
        Catch currException As Exception
            ' Errors are reported against the parent form, and the function still returns a value.
            ErrorDialog.Show(currException, Me.ParentForm, False)
        End Try
        Return decTotalAccumulatedDepreciation
    End Function

    ''' <summary>
    ''' Save Asset Repairs
    ''' </summary>
    Private Sub SaveAssetRepairs(ByVal objfrmAssetRepairs As frmAssetRepair, ByVal partNumber As String, Optional ByVal isFromPI As Boolean = False, Optional ByVal intLineNo As Integer = 0)
        Try
            ' This local DAL, built from the current connection string, hides any form-level dal
            ' inside this method.
            Dim dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            ' There are two modes. Invoice-adjust mode clears repairs for the grid's repair lines
            ' and saves from the control's asset dictionary; the other mode clears one part and
            ' line and saves from the item grid.
            If objfrmAssetRepairs.ucAssetRepairs.IsPurchaseInvoiceAdjust Then
                ' Scans the grid from row 1 onward and acts only on lines whose type column (22)
                ' equals 5.
                For i As Integer = 1 To flxPurchases.Rows.Count - 1
                    If CInt(flxPurchases.Item(i, 22)) = 5 Then
                        If mSystemVariables.cn.State <> ConnectionState.Open Then
                            mSystemVariables.cn.Open()
                        End If
                        ' Reads the expense account of the type-5 inventory item with this part
                        ' number; it is then matched against the asset types' repair account.
                        Dim Cmd As New SqlClient.SqlCommand("SELECT intExpAcct FROM tblInv WHERE intType = 5 AND strPartNumber = @SQPartNumber", mSystemVariables.cn)
                        Cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxPurchases.Item(i, 1)))
                        Dim strRepairsAccount As String = CStr(Cmd.ExecuteScalar)
                        Dim assetTypeSearch = New AssetType
                        assetTypeSearch.intRepairAccNo = strRepairsAccount
                        Dim lstAssetType = dal.AssetTypes_Search(assetTypeSearch)
                        ' Old repair rows are deleted only when at least one asset type uses that
                        ' account as its repair account. The match uses this form's document and
                        ' vendor numbers, the grid part number and the caller's line number.
                        If lstAssetType.Count > 0 Then
                            'Delete old records
                            Dim objAssetRepair = New AssetRepair
                            objAssetRepair.strInvPDocID = Me.txtDocNumber.Text
                            objAssetRepair.strVendNumber = Me.txtVendNumber.Text
                            objAssetRepair.strPartNumber = CStr(flxPurchases(i, 1))
                            objAssetRepair.intLineNo = intLineNo
                            Dim lstAssetRepair = dal.AssetRepairs_Search(objAssetRepair)
                            If lstAssetRepair.Count > 0 Then
                                For Each item As AssetRepair In lstAssetRepair
                                    dal.AssetRepairs_Delete(item.lngID)
                                Next
                            End If
                        End If
                    End If
                Next

                ' Each dictionary value is expected to be a two-item list: item 0 is the
                ' AssetRepair that identifies the old rows, and item 1 is the list of assets.
                ' Values of any other shape are skipped.
                For Each rowData As List(Of Object) In objfrmAssetRepairs.ucAssetRepairs.dicAsset.Values
                    If rowData IsNot Nothing AndAlso rowData.Count = 2 Then
                        Dim existingRepair As AssetRepair = DirectCast(rowData(0), AssetRepair)
                        Dim lstAsset As List(Of Asset) = DirectCast(rowData(1), List(Of Asset))

                        'Delete old records
                        Dim objAssetRepair = New AssetRepair
                        objAssetRepair.strInvPDocID = existingRepair.strInvPDocID
                        objAssetRepair.strVendNumber = existingRepair.strVendNumber
                        objAssetRepair.strPartNumber = existingRepair.strPartNumber
                        ' The line number comes from the parameter, not from the existing repair,
                        ' so every entry is matched on the same line.
                        objAssetRepair.intLineNo = intLineNo
                        Dim lstAssetRepair = dal.AssetRepairs_Search(objAssetRepair)
                        If lstAssetRepair.Count > 0 Then
                            For Each item As AssetRepair In lstAssetRepair
                                dal.AssetRepairs_Delete(item.lngID)
                            Next
                        End If
                        'Save new records
                        Dim lstAll = lstAsset
                        ' Only assets with a non-zero repair cost are saved. Because old rows were
                        ' deleted first, an asset whose cost is now zero ends up with no repair
                        ' row.
                        Dim lst As List(Of Asset) = lstAll.FindAll(Function(x) x.AssetRepairCost <> 0)
                        For Each repairAsset As Asset In lst
                            Dim objAssetRepair1 = New AssetRepair
                            objAssetRepair1.strAssetCode = repairAsset.strAssetCode
                            objAssetRepair1.dteRepairDate = DirectCast(objfrmAssetRepairs.ucAssetRepairs.dtpRepairDate.EditValue, Date?)
                            objAssetRepair1.strCostCode = objfrmAssetRepairs.ucAssetRepairs.txtCostType.Text
                            objAssetRepair1.strVendNumber = objfrmAssetRepairs.ucAssetRepairs.txtVendNumber.Text
                            objAssetRepair1.strInvPDocID = objfrmAssetRepairs.ucAssetRepairs.txtDocNumber.Text
                            objAssetRepair1.decCost = repairAsset.AssetRepairCost
                            objAssetRepair1.strAddInfo = objfrmAssetRepairs.ucAssetRepairs.txtAddInfo.Text
                            ' The saved part number is the parameter, not the existing repair's
                            ' part number used for the delete above.
                            objAssetRepair1.strPartNumber = partNumber
                            objAssetRepair1.intLineNo = intLineNo
                            ' The invoice-origin flag is passed straight through to the save call.
                            dal.AssetRepairs_Save(objAssetRepair1, isFromPI)
                        Next
                    End If
                Next
            Else
                'Delete old records
                Dim objAssetRepair = New AssetRepair
                ' In this mode, old rows are matched on the document and vendor shown in the
                ' repair control, plus the given part and line.
                objAssetRepair.strInvPDocID = objfrmAssetRepairs.ucAssetRepairs.txtDocNumber.Text
                objAssetRepair.strVendNumber = objfrmAssetRepairs.ucAssetRepairs.txtVendNumber.Text
                objAssetRepair.strPartNumber = partNumber
                objAssetRepair.intLineNo = intLineNo
                Dim lstAssetRepair = dal.AssetRepairs_Search(objAssetRepair)
                If lstAssetRepair.Count > 0 Then
                    For Each item As AssetRepair In lstAssetRepair
                        dal.AssetRepairs_Delete(item.lngID)
                    Next
                End If
                'Save new records
                Dim lstAll = TryCast(objfrmAssetRepairs.ucAssetRepairs.dgItems.ItemsSource, List(Of Asset))
                Dim lst As List(Of Asset) = lstAll.FindAll(Function(x) x.AssetRepairCost <> 0)
                For Each repairAsset As Asset In lst
                    Dim objAssetRepair1 = New AssetRepair
                    objAssetRepair1.strAssetCode = repairAsset.strAssetCode
                    objAssetRepair1.dteRepairDate = DirectCast(objfrmAssetRepairs.ucAssetRepairs.dtpRepairDate.EditValue, Date?)
                    objAssetRepair1.strCostCode = objfrmAssetRepairs.ucAssetRepairs.txtCostType.Text
                    objAssetRepair1.strVendNumber = objfrmAssetRepairs.ucAssetRepairs.txtVendNumber.Text
                    objAssetRepair1.strInvPDocID = objfrmAssetRepairs.ucAssetRepairs.txtDocNumber.Text
                    objAssetRepair1.decCost = repairAsset.AssetRepairCost
                    objAssetRepair1.strAddInfo = objfrmAssetRepairs.ucAssetRepairs.txtAddInfo.Text
                    objAssetRepair1.strPartNumber = partNumber
                    objAssetRepair1.intLineNo = intLineNo
                    dal.AssetRepairs_Save(objAssetRepair1, isFromPI)
                Next
            End If
        Catch excp As Exception
            ' Any failure is shown in the error dialog. Deletes and saves already sent to the DAL
            ' before the failure remain in place.
            ErrorDialog.Show(excp, Me, False)
        End Try

    End Sub
#End Region

End Class
End Namespace
