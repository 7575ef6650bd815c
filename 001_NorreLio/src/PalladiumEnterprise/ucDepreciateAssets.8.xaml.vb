' Shows the depreciation already recorded for the date picked in the control, split by
' depreciation method 1 to 5 plus a combined general-ledger list. ViewExistingDepreciation walks
' the depreciable assets and reads each asset's history at that date. For each asset it picks the
' first method with a code, adds an accumulated-account entry and an expense-account entry, and
' records the amount through BuildDepreciationHistory. It then hands each method list to
' GetMasterDetailsDepreciationData, which groups the entries into master rows with detail lists
' for the grids. The depreciationHistory dictionary is shared state, cleared at the start of every
' view run.
Imports DAL = Palladium.DAL
Imports NorreLio.Palladium

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl

#Region "      AttributesAttributesAttributesAttributesAttributesAttributesAttributesAttributesAttributesAttributesAttributesAttributesAttributes"
    ''' <summary>
    ''' Keyed by asset code, a bar and the date as yyyyMMdd, so each asset and date holds one record
    ''' with five per-method amounts; only BuildDepreciationHistory adds to it.
    ''' </summary>
    Private depreciationHistory As Dictionary(Of String, DAL.DepreciationHistory)

#End Region

#Region "      SubroutinesSubroutinesSubroutinesSubroutinesSubroutinesSubroutinesSubroutinesSubroutinesSubroutinesSubroutines"


    ''' <summary>
    ''' Rebuilds every grid from stored history and does not calculate new depreciation; any
    ''' exception, including the "no depreciations" one thrown below, is shown in the error dialog
    ''' rather than passed on.
    ''' </summary>
    Private Sub ViewExistingDepreciation()
        Dim calculationsMethod1 As New List(Of DAL.Depreciation)
        Dim calculationsMethod2 As New List(Of DAL.Depreciation)
        Dim calculationsMethod3 As New List(Of DAL.Depreciation)
        Dim calculationsMethod4 As New List(Of DAL.Depreciation)
        Dim calculationsMethod5 As New List(Of DAL.Depreciation)
        Dim depreciateGLCodes As New List(Of DAL.Depreciation)
        Dim objDepreciation As DAL.Depreciation
        ' Cleared first so amounts from an earlier run for another date are not summed into this
        ' one.
        depreciationHistory.Clear()
        Dim prgFormProgress As New frmProgressDialog
        Try
            Dim blnFirstCode As Boolean

            ' The picked date is read once here and stamped on every entry, so all entries built
            ' in this run share one transaction date.
            Dim dteDepreciationDateString As Date = dtpDepreciateDate.EditValue
            Dim asset As New DAL.Asset

            assets = dal.GetDepreciatableAssets()


            prgFormProgress.proStatusBar.Value = 0
            ' The bar's maximum is set to one step per asset before the loop starts.
            prgFormProgress.proStatusBar.Maximum = assets.Count
            prgFormProgress.lblStatus.Text = "Calculating Depreciation"
            prgFormProgress.Show()

            ' Lets the progress dialog paint before the long loop holds the UI thread.
            Application.DoEvents()

            ' Stays True only for the first asset in the loop, whether or not that asset has
            ' history; after that, GL entries are merged into earlier ones instead of always being
            ' appended.
            blnFirstCode = True
            Dim creditAmounts As New List(Of DAL.Depreciation)
            Dim methodNo As Integer = 0


            For Each objAsset As DAL.DepreciatableAsset In assets
                ' Per-asset list of the existing GL entries this asset added to; it is compared
                ' with depreciateGLCodes after the merge.
                Dim creditGLCodes As New List(Of DAL.Depreciation)
                Dim objDepreciationHistory As New DAL.DepreciationHistory
                Dim blnUpdateGLCode As Boolean = False
                Dim decNBVAmount As Decimal
                Dim decSumOfAmounts As Decimal = 0

                objDepreciationHistory.dteDepreciationDate = dtpDepreciateDate.EditValue
                objDepreciationHistory.strAssetCode = objAsset.strAssetCode

                ' The search object carries both the asset code and the picked date, so only that
                ' asset's history at this date is returned; assets with none are skipped and add
                ' nothing.
                Dim histories As List(Of DAL.DepreciationHistory) = dal.DepreciationHistory_Search(objDepreciationHistory)

                decNBVAmount = 0
                methodNo = 0
                If histories.Count > 0 Then
                    ' Only the first history record is used, and the full asset record is loaded
                    ' from its code to read the method codes.
                    asset = dal.Assets_Select(histories(0).strAssetCode, Nothing, Nothing)

                    ' The ElseIf chain means only the lowest-numbered method with a non-empty code
                    ' is shown. For example, an asset with codes for methods 2 and 4 appears only
                    ' under method 2.
                    If asset.strDepreciationCode1.Length > 0 Then
                        Dim depreciation As New DAL.Depreciation
                        depreciation.Credit = histories(0).decOtherValue1.Value

                        ' Two entries are built for the same amount: one against the accumulated
                        ' depreciation account (flag True) and one against the expense account
                        ' (flag False).
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intDepAccNo, objAsset.AccumulatedAccDesc, True, histories(0).decOtherValue1.Value, objAsset, Nothing)
                        calculationsMethod1.Add(depreciation)
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intExpAccNo, objAsset.DepreciationDesc, False, histories(0).decOtherValue1.Value, objAsset, Nothing)
                        calculationsMethod1.Add(depreciation)

                        ' The GL flag and the net amount come from the chosen method, so the GL
                        ' list below uses the same amount as the method grid.
                        blnUpdateGLCode = objAsset.blnUpdateGLCode1
                        decNBVAmount = histories(0).decOtherValue1.Value
                        methodNo = 1
                    ElseIf asset.strDepreciationCode2.Length > 0 Then
                        Dim depreciation As New DAL.Depreciation
                        depreciation.Credit = histories(0).decOtherValue2.Value
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intDepAccNo, objAsset.AccumulatedAccDesc, True, histories(0).decOtherValue2.Value, objAsset, Nothing)
                        calculationsMethod2.Add(depreciation)
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intExpAccNo, objAsset.DepreciationDesc, False, histories(0).decOtherValue2.Value, objAsset, Nothing)
                        calculationsMethod2.Add(depreciation)

                        blnUpdateGLCode = objAsset.blnUpdateGLCode2
                        decNBVAmount = histories(0).decOtherValue2.Value
                        methodNo = 2
                    ElseIf asset.strDepreciationCode3.Length > 0 Then
                        Dim depreciation As New DAL.Depreciation
                        depreciation.Credit = histories(0).decOtherValue3.Value
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intDepAccNo, objAsset.AccumulatedAccDesc, True, histories(0).decOtherValue3.Value, objAsset, Nothing)
                        calculationsMethod3.Add(depreciation)
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intExpAccNo, objAsset.DepreciationDesc, False, histories(0).decOtherValue3.Value, objAsset, Nothing)
                        calculationsMethod3.Add(depreciation)

                        blnUpdateGLCode = objAsset.blnUpdateGLCode3
                        decNBVAmount = histories(0).decOtherValue3.Value
                        methodNo = 3
                    ElseIf asset.strDepreciationCode4.Length > 0 Then
                        Dim depreciation As New DAL.Depreciation
                        depreciation.Credit = histories(0).decOtherValue4.Value
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intDepAccNo, objAsset.AccumulatedAccDesc, True, histories(0).decOtherValue4.Value, objAsset, Nothing)
                        calculationsMethod4.Add(depreciation)
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intExpAccNo, objAsset.DepreciationDesc, False, histories(0).decOtherValue4.Value, objAsset, Nothing)
                        calculationsMethod4.Add(depreciation)

                        blnUpdateGLCode = objAsset.blnUpdateGLCode4
                        decNBVAmount = histories(0).decOtherValue4.Value
                        methodNo = 4
                    ElseIf asset.strDepreciationCode5.Length > 0 Then
                        Dim depreciation As New DAL.Depreciation
                        depreciation.Credit = histories(0).decOtherValue5.Value
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intDepAccNo, objAsset.AccumulatedAccDesc,
                        True, histories(0).decOtherValue5.Value, objAsset, Nothing)
                        calculationsMethod5.Add(depreciation)
                        depreciation = New DAL.Depreciation(dteDepreciationDateString, asset.strAssetDesc, objAsset.strCode,
                        objAsset.intExpAccNo, objAsset.DepreciationDesc,
                        False, histories(0).decOtherValue5.Value, objAsset, Nothing)
                        calculationsMethod5.Add(depreciation)

                        blnUpdateGLCode = objAsset.blnUpdateGLCode5
                        decNBVAmount = histories(0).decOtherValue5.Value
                        methodNo = 5
                    End If

                    ' This will handle the dictionary
                    Select Case methodNo
                        Case 1
                            ' The amount goes into the slot matching methodNo and the other four
                            ' get zero; methodNo stays 0 when no method code is set, and then
                            ' nothing is recorded.
                            BuildDepreciationHistory(dteDepreciationDateString, histories(0).strAssetCode,
                                                     histories(0).decOtherValue1.Value, 0, 0, 0, 0)
                        Case 2
                            BuildDepreciationHistory(dteDepreciationDateString, histories(0).strAssetCode,
                                                     0, histories(0).decOtherValue2.Value, 0, 0, 0)
                        Case 3
                            BuildDepreciationHistory(dteDepreciationDateString, histories(0).strAssetCode,
                                                     0, 0, histories(0).decOtherValue3.Value, 0, 0)
                        Case 4
                            BuildDepreciationHistory(dteDepreciationDateString, histories(0).strAssetCode,
                                                     0, 0, 0, histories(0).decOtherValue4.Value, 0)
                        Case 5

                            BuildDepreciationHistory(dteDepreciationDateString, histories(0).strAssetCode,
                                                     0, 0, 0, 0, histories(0).decOtherValue5.Value)
                    End Select


                    ' Only assets whose chosen method has its GL flag set add to the combined GL
                    ' grid.
                    If blnUpdateGLCode = True Then
                        If blnFirstCode = False Then
                            Dim isNew As Boolean = True
                            ' Looks for entries already made for the same date, asset type code
                            ' and account, so assets of one type post to one pair of GL lines.
                            For Each objPreviousDepreciation As DAL.Depreciation In depreciateGLCodes
                                ' The stored account number is passed through GetAccountNumber
                                ' before it is compared with the asset's integer account numbers.
                                If objPreviousDepreciation.TransactionDate = dteDepreciationDateString And
                                    objPreviousDepreciation.AssetType = objAsset.strCode And
                                    Global.NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(
                                        objPreviousDepreciation.AccNumber) = objAsset.intDepAccNo Then

                                    objDepreciation = objPreviousDepreciation
                                    ' Accumulated-account matches grow on the Credit side and
                                    ' expense-account matches on the Debit side. For example, two
                                    ' assets of one type with amounts 100 and 50 leave 150 on each
                                    ' line.
                                    objDepreciation.Credit += decNBVAmount
                                    creditGLCodes.Add(objDepreciation)
                                    isNew = False

                                ElseIf objPreviousDepreciation.TransactionDate = dteDepreciationDateString And
                               objPreviousDepreciation.AssetType = objAsset.strCode And
                               Global.NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(
                                   objPreviousDepreciation.AccNumber) = objAsset.intExpAccNo Then

                                    objDepreciation = objPreviousDepreciation
                                    objDepreciation.Debit += decNBVAmount
                                    creditGLCodes.Add(objDepreciation)
                                    isNew = False

                                End If
                            Next

                            ' No earlier line matched (always so when the list is still empty), so
                            ' a new credit and debit pair is appended for this asset type.
                            If isNew = True Then
                                objDepreciation = New DAL.Depreciation(dteDepreciationDateString,
                                asset.strAssetDesc, objAsset.strCode, objAsset.intDepAccNo, objAsset.AccumulatedAccDesc,
                                True, decNBVAmount, objAsset, Nothing)
                                depreciateGLCodes.Add(objDepreciation)
                                objDepreciation = New DAL.Depreciation(dteDepreciationDateString,
                                asset.strAssetDesc, objAsset.strCode, objAsset.intExpAccNo, objAsset.DepreciationDesc,
                                False, decNBVAmount, objAsset, Nothing)
                                depreciateGLCodes.Add(objDepreciation)
                            End If
                        Else
                            ' The first asset has nothing to merge into and always starts the list
                            ' with its pair.
                            objDepreciation = New DAL.Depreciation(dteDepreciationDateString,
                            asset.strAssetDesc, objAsset.strCode, objAsset.intDepAccNo, objAsset.AccumulatedAccDesc,
                            True, decNBVAmount, objAsset, Nothing)
                            depreciateGLCodes.Add(objDepreciation)
                            objDepreciation = New DAL.Depreciation(dteDepreciationDateString,
                            asset.strAssetDesc, objAsset.strCode, objAsset.intExpAccNo, objAsset.DepreciationDesc,
                            False, decNBVAmount, objAsset, Nothing)
                            depreciateGLCodes.Add(objDepreciation)
                        End If
                    End If

                    ' The swap only happens when every entry in the running list matched this
                    ' asset, for example one asset type with both lines updated. Once a second
                    ' type has been appended the counts differ, and the list is kept as it is.
                    If depreciateGLCodes.Count = creditGLCodes.Count Then
                        depreciateGLCodes = creditGLCodes
                    End If
                End If


                ' Cleared after the first asset whatever happened to it, so later assets always go
                ' through the merge scan.
                If blnFirstCode = True Then
                    blnFirstCode = False
                End If

            Next

            ' If no asset had history at the picked date, nothing is bound; the Catch shows this
            ' as a user message and the grids and buttons keep their earlier state.
            If calculationsMethod1.Count = 0 And calculationsMethod2.Count = 0 And calculationsMethod3.Count = 0 And calculationsMethod4.Count = 0 And calculationsMethod5.Count = 0 Then
                Throw New Global.NorreLio.Palladium.Common.Settings.InvalidUserOperationException("No Depreciations exists for the selected date.")
            Else
                ' Each method grid gets grouped master rows, and its detail grid reads the rows'
                ' DepreciationList property through the binding.
                dgCalculationMethod1.ItemsSource = GetMasterDetailsDepreciationData(calculationsMethod1)
                dgCalculationMethod1Detail.ItemsSourceBinding = New System.Windows.Data.Binding("DepreciationList")
                dgCalculationMethod2.ItemsSource = GetMasterDetailsDepreciationData(calculationsMethod2)
                dgCalculationMethod2Detail.ItemsSourceBinding = New System.Windows.Data.Binding("DepreciationList")

                dgCalculationMethod3.ItemsSource = GetMasterDetailsDepreciationData(calculationsMethod3)
                dgCalculationMethod3Detail.ItemsSourceBinding = New System.Windows.Data.Binding("DepreciationList")
                dgCalculationMethod4.ItemsSource = GetMasterDetailsDepreciationData(calculationsMethod4)
                dgCalculationMethod4Detail.ItemsSourceBinding = New System.Windows.Data.Binding("DepreciationList")
                dgCalculationMethod5.ItemsSource = GetMasterDetailsDepreciationData(calculationsMethod5)
                dgCalculationMethod5Detail.ItemsSourceBinding = New System.Windows.Data.Binding("DepreciationList")

                ' The GL grid is bound to the merged list as it stands, without master and detail
                ' grouping.
                dgCalculationGL.ItemsSource = depreciateGLCodes

                dgCalculationMethod1.View.ShowTotalSummary = True
                dgCalculationMethod2.View.ShowTotalSummary = True
                dgCalculationMethod3.View.ShowTotalSummary = True
                dgCalculationMethod4.View.ShowTotalSummary = True
                dgCalculationMethod5.View.ShowTotalSummary = True

                ' Reverse and print stay disabled until a run has found at least one depreciation.
                btnReverse.IsEnabled = True
                mnuPrint.IsEnabled = True
                mnuPrintPreview.IsEnabled = True
            End If

        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' Closing in Finally removes the progress dialog on success, on the no-data exception
            ' and on any other error.
            prgFormProgress.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds up the accumulated depreciation of the method that the asset's type marks for net book
    ''' value display, across the asset's history records, plus that method's opening amount. For
    ''' example, an opening amount of 200 and two history amounts of 30 and 20 give 250.
    ''' </summary>
    Private Function CalculateTotalAccumulatedDepreciation(ByVal asset As DAL.Asset) As Decimal
        Dim totalAccumulatedDepreciation As Decimal

        Try
            Dim objDepreciationHistory As New DAL.DepreciationHistory
            objDepreciationHistory.strAssetCode = asset.strAssetCode
            ' Unlike the view routine, the search object here sets no date, only the asset code.
            Dim histories As List(Of DAL.DepreciationHistory) = dal.DepreciationHistory_Search(objDepreciationHistory)


            Dim openingValue As Decimal = 0


            ' The method is chosen from the asset type, not from the asset's depreciation codes.
            Dim assetType As DAL.AssetType = dal.AssetTypes_Select(asset.strAssetTypeCode)

            ' The first display flag set wins; if none is set, the total stays 0.
            If assetType.blnNBVDisplay1 = True Then
                For Each history As DAL.DepreciationHistory In histories
                    openingValue = openingValue + history.decOtherValue1
                Next
                openingValue = openingValue + asset.decOpeningAccumulatedDepreciation1
            ElseIf assetType.blnNBVDisplay2 = True Then
                For Each history As DAL.DepreciationHistory In histories
                    openingValue = openingValue + history.decOtherValue2
                Next
                openingValue = openingValue + asset.decOpeningAccumulatedDepreciation2

            ElseIf assetType.blnNBVDisplay3 = True Then
                For Each history As DAL.DepreciationHistory In histories
                    openingValue = openingValue + history.decOtherValue3
                Next
                openingValue = openingValue + asset.decOpeningAccumulatedDepreciation3

            ElseIf assetType.blnNBVDisplay4 = True Then
                For Each history As DAL.DepreciationHistory In histories
                    openingValue = openingValue + history.decOtherValue4
                Next
                openingValue = openingValue + asset.decOpeningAccumulatedDepreciation4

            ElseIf assetType.blnNBVDisplay5 = True Then
                For Each history As DAL.DepreciationHistory In histories
                    openingValue = openingValue + history.decOtherValue5
                Next
                openingValue = openingValue + asset.decOpeningAccumulatedDepreciation5
            End If

            ' Assigned only after the sum finishes, so an exception leaves the return value at 0
            ' once the error dialog has been shown.
            totalAccumulatedDepreciation = openingValue
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try

        Return totalAccumulatedDepreciation
    End Function

#End Region

#Region "      FunctionsFunctionsFunctionsFunctionsFunctionsFunctionsFunctionsFunctionsFunctionsFunctionsFunctionsFunctions"
    ''' <summary>
    ''' Maps method numbers 1 to 5 to the asset's opening accumulated depreciation for that method;
    ''' any other number gives 0.
    ''' </summary>
    Public Function GetOpeningAccumulatedDepreciation(ByVal methodNo As Integer, ByVal objAsset As DAL.Asset) As Decimal
        Dim openingValue As Decimal = 0

        Select Case methodNo
            Case 1
                openingValue = objAsset.decOpeningAccumulatedDepreciation1
            Case 2
                openingValue = objAsset.decOpeningAccumulatedDepreciation2
            Case 3
                openingValue = objAsset.decOpeningAccumulatedDepreciation3
            Case 4
                openingValue = objAsset.decOpeningAccumulatedDepreciation4
            Case 5
                openingValue = objAsset.decOpeningAccumulatedDepreciation5
        End Select

        Return openingValue
    End Function

    ''' <summary>
    ''' Groups entries by date, asset type and account number into master rows in order of first
    ''' appearance; each master row carries copies of its members as detail rows, plus their summed
    ''' Credit and Debit. An empty input gives an empty list.
    ''' </summary>
    Public Function GetMasterDetailsDepreciationData(ByVal calculationsMethod As List(Of DAL.Depreciation)) _
        As List(Of DAL.Depreciation)
        Dim objDepreciationItems As New List(Of DAL.Depreciation)

        Dim credit As Decimal = 0
        Dim debit As Decimal = 0
        Dim codes As New List(Of String)

        Dim objDepreciation As DAL.Depreciation
        For k As Integer = 0 To (calculationsMethod.Count) - 1
            ' The string key only stops a group from being built twice; group members are matched
            ' below by comparing the three fields directly.
            If codes.Contains(calculationsMethod(k).TransactionDate & "|" & calculationsMethod(k).AssetType & "|" &
                              calculationsMethod(k).AccNumber) = False Then

                ' Credit and Debit set here are placeholders and are replaced by the group totals
                ' after the inner loop.
                objDepreciation = New DAL.Depreciation With {
                    .AccDescription = calculationsMethod(k).AccDescription,
                    .TransactionDate = calculationsMethod(k).TransactionDate,
                    .AccNumber = calculationsMethod(k).AccNumber,
                    .AssetType = calculationsMethod(k).AssetType,
                    .Credit = credit,
                    .Debit = debit,
                    .IsCredit = calculationsMethod(k).IsCredit,
                    .DepreciationList = New List(Of DAL.Depreciation)
                }

                codes.Add(calculationsMethod(k).TransactionDate & "|" & calculationsMethod(k).AssetType & "|" &
                          calculationsMethod(k).AccNumber)


                credit = 0
                debit = 0
                ' Rescans the whole input for each new group, so a group collects members that
                ' appear later as well as the one that started it. For example, credit entries of
                ' 100 and 50 on the same account and date give one master with Credit 150 and two
                ' detail rows.
                For i As Integer = 0 To (calculationsMethod.Count) - 1
                    If calculationsMethod(i).TransactionDate = calculationsMethod(k).TransactionDate And
                        calculationsMethod(i).AssetType = calculationsMethod(k).AssetType And
                        calculationsMethod(i).AccNumber = calculationsMethod(k).AccNumber Then
                        ' Each detail row reads AssetCode through the entry's Asset, so every
                        ' entry passed in must carry an asset.
                        objDepreciation.DepreciationList.Add(New DAL.Depreciation() With {
                            .AccDescription = calculationsMethod(i).AccDescription,
                            .TransactionDate = calculationsMethod(i).TransactionDate,
                            .AssetCode = calculationsMethod(i).Asset.strAssetCode,
                            .AssetDescription = calculationsMethod(i).AssetDescription,
                            .AccNumber = calculationsMethod(i).AccNumber,
                            .AssetType = calculationsMethod(i).AssetType,
                            .Credit = calculationsMethod(i).Credit,
                            .Debit = calculationsMethod(i).Debit,
                            .IsCredit = calculationsMethod(i).IsCredit
                        })

                        credit += calculationsMethod(i).Credit
                        debit += calculationsMethod(i).Debit

                    End If
                Next
                ' Totals are written only after every member has been added, so the master equals
                ' the sum of its detail rows.
                objDepreciation.Credit = credit
                objDepreciation.Debit = debit

                objDepreciationItems.Add(objDepreciation)
            End If
        Next

        Return objDepreciationItems
    End Function

    ''' <summary>
    ''' Adds the five per-method amounts into the dictionary record for the asset and date, creating
    ''' the record on first use; the key ignores the time of day.
    ''' </summary>
    Private Sub BuildDepreciationHistory(ByVal dteDate As Date, ByVal strCode As String, _
                                         Optional ByVal decAmount1 As Decimal = 0, Optional ByVal decAmount2 As Decimal = 0, _
                                         Optional ByVal decAmount3 As Decimal = 0, Optional ByVal decAmount4 As Decimal = 0, _
                                         Optional ByVal decAmount5 As Decimal = 0)

        Dim strKey As String = strCode & "|" & dteDate.ToString("yyyyMMdd")
        Dim objDepreciationHistory As New DAL.DepreciationHistory
        ' When the key exists the record is taken out, increased and added back, so each key still
        ' has exactly one entry and the amounts build up across calls.
        If depreciationHistory.ContainsKey(strKey) = True Then
            objDepreciationHistory = depreciationHistory(strKey)
            depreciationHistory.Remove(strKey)
            objDepreciationHistory.decOtherValue1 += decAmount1
            objDepreciationHistory.decOtherValue2 += decAmount2
            objDepreciationHistory.decOtherValue3 += decAmount3
            objDepreciationHistory.decOtherValue4 += decAmount4
            objDepreciationHistory.decOtherValue5 += decAmount5

            depreciationHistory.Add(strKey, objDepreciationHistory)
        Else
            ' A new record copies the code, date and amounts directly, and its ID is left empty.
            objDepreciationHistory.strAssetCode = strCode
            objDepreciationHistory.dteDepreciationDate = dteDate
            objDepreciationHistory.decOtherValue1 = decAmount1
            objDepreciationHistory.decOtherValue2 = decAmount2
            objDepreciationHistory.decOtherValue3 = decAmount3
            objDepreciationHistory.decOtherValue4 = decAmount4
            objDepreciationHistory.decOtherValue5 = decAmount5
            objDepreciationHistory.lngID = Nothing
            depreciationHistory.Add(strKey, objDepreciationHistory)
        End If
    End Sub


#End Region


End Class
End Namespace
