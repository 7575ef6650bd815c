' Computes an immediate write-off revaluation amount for one asset in one of five numbered "other
' value" slots, and posts it as a balanced pair of ledger lines. The amount is the full
' depreciable value less the slot's opening accumulated depreciation. When the asset has history,
' it is also reduced by that slot's history totals up to the target date. Lines go into a
' per-asset list and, when GL codes are updated, into a GL list. On later runs, matching lines for
' the same date and account are topped up rather than duplicated. Each call then records the
' amount through BuildDepreciationHistory and may point the caller's lists at the collected ones.
Imports NorreLio.Palladium.Common
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl


#Region "Functions"

#Region "Depreciation"

    ''' <summary>
    ''' methodNo selects which slot (1 to 5) is summed from history and written back; any other
    ''' number leaves the history sum at zero and records no history. calculationsMethod and
    ''' calculationsMethodGL are ByRef because the end of the method may replace them with
    ''' calculationsNew and calculationsGL, and that swap is decided by comparing counts only.
    ''' </summary>
    Private Sub CalculateImmediateWriteOffRevaluation(ByVal methodNo As Integer,
                                                      ByVal objAsset As Asset,
                                                      ByVal blnUpdateGLCode As Boolean,
                                                      ByVal depreciationMethodExt As DepreciationMethodExt,
                                                      ByVal intDays As Integer,
                                                      ByVal asset As DepreciatableAsset,
                                                      ByVal blnFirstRun As Boolean,
                                                      ByVal dteDepreciateTo As Date,
                                                      ByVal calc As Depreciation,
                                                      ByVal calculationsGL As List(Of Depreciation),
                                                      ByVal calculationsNew As List(Of Depreciation),
                                                      ByRef calculationsMethod As List(Of Depreciation),
                                                      ByRef calculationsMethodGL As List(Of Depreciation))

        ' Any exception is shown with ErrorDialog and swallowed, so the caller gets no signal and
        ' the lists may be left partly updated.
        Try

            Dim intMethodDays As Integer = 0

            ' Nothing happens when the target date is before the asset's depreciate-from date;
            ' passing this test also guarantees intDaysSince below is at least 1, so that division
            ' cannot be by zero.
            If Not dteDepreciateTo < asset.dteDepreciateFrom Then

                Dim objAssetEntry As New DepreciationHistory
                objAssetEntry.strAssetCode = asset.strAssetCode
                ' All stored history rows for this asset code are fetched; whether any exist
                ' decides between the branch that subtracts prior amounts and the no-history
                ' branch further down.
                Dim listObject As List(Of DepreciationHistory) = dal.DepreciationHistory_Search(objAssetEntry)

                If listObject.Count > 0 Then

                    Dim lstTemp As List(Of DepreciationHistory)
                    ' Only history rows dated on or before the target date count
                    ' towards the amount already depreciated.
                    lstTemp = listObject.FindAll(Function(t As DepreciationHistory) t.dteDepreciationDate <= dteDepreciateTo)

                    ' Running sum of the chosen slot over the qualifying rows; for example
                    ' methodNo 2 with rows holding decOtherValue2 of 100 and 50 gives 150.
                    Dim decOtherValueToDepreciate As Decimal = 0

                    ' Each history row contributes exactly one slot value, selected by methodNo.
                    For Each objItem As DepreciationHistory In lstTemp
                        Select Case methodNo
                            Case 1
                                decOtherValueToDepreciate += objItem.decOtherValue1

                            Case 2
                                decOtherValueToDepreciate += objItem.decOtherValue2

                            Case 3
                                decOtherValueToDepreciate += objItem.decOtherValue3

                            Case 4
                                decOtherValueToDepreciate += objItem.decOtherValue4

                            Case 5
                                decOtherValueToDepreciate += objItem.decOtherValue5
                        End Select
                    Next

                    ' Calculation method 1 divides by a one-day span, so the whole depreciable
                    ' value is taken at once.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        intMethodDays = 1
                    End If

                    Dim decOtherValueCurrent As Decimal = 0

                    ' A calculation method other than 1 or 2 leaves the current value at 0, so the
                    ' result becomes the negative of what is already depreciated.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        decOtherValueCurrent = objAsset.decDepreciableValue / intMethodDays
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        ' Inclusive day count: a start and target three days apart give 3 + 1 = 4.
                        ' Dividing by this count and multiplying back by it returns the
                        ' depreciable value, apart from decimal division rounding.
                        Dim intDaysSince As Long = DateDiff(DateInterval.Day, CDate(asset.dteDepreciateFrom), dteDepreciateTo) + 1

                        decOtherValueCurrent = (objAsset.decDepreciableValue / intDaysSince) * intDaysSince

                    End If

                    Dim decOpeningAccumulatedDepreciation As Decimal = GetOpeningAccumulatedDepreciation(methodNo, objAsset)
                    ' Worked example: depreciable value 1000, history sum 150 and opening
                    ' accumulated 200 give 1000 - (150 + 200) = 650, rounded to two places. If
                    ' prior amounts exceed the value, the result is negative and is posted as
                    ' such.
                    decOtherValueCurrent = Math.Round(decOtherValueCurrent - (decOtherValueToDepreciate + decOpeningAccumulatedDepreciation), 2)


                    ' On the first run no search is made; a new credit and debit pair is always
                    ' appended.
                    If blnFirstRun Then

                        ' The True flag marks the accumulated-depreciation line, which later
                        ' merges increase through Credit. False marks the expense line, increased
                        ' through Debit. Both carry the same amount, so the pair stays balanced.
                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decOtherValueCurrent, asset, Nothing)
                        calculationsMethod.Add(calc)

                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decOtherValueCurrent, asset, Nothing)
                        calculationsMethod.Add(calc)

                    Else

                        Dim blnEntryFound As Boolean = False

                        ' An existing line is reused only when date, asset code, asset type and
                        ' account number all match. Matched lines are updated in place and also
                        ' collected into calculationsNew for the count test at the end.
                        For Each item As Depreciation In calculationsMethod


                            ' Account numbers on existing lines pass through GetAccountNumber
                            ' before being compared with the asset's account numbers.
                            If item.TransactionDate = dteDepreciateTo And item.Asset.strAssetCode = asset.strAssetCode And item.AssetType = asset.strCode And Settings.mSysFunctions.GetAccountNumber(item.AccNumber) = asset.intDepAccNo Then
                                calc = item
                                calc.Credit += decOtherValueCurrent
                                calculationsNew.Add(calc)
                                blnEntryFound = True

                            ElseIf item.TransactionDate = dteDepreciateTo And item.Asset.strAssetCode = asset.strAssetCode And item.AssetType = asset.strCode And Settings.mSysFunctions.GetAccountNumber(item.AccNumber) = asset.intExpAccNo Then
                                calc = item
                                calc.Debit += decOtherValueCurrent
                                calculationsNew.Add(calc)
                                blnEntryFound = True

                            End If

                        Next

                        ' No line for this asset and date exists yet, so a fresh balanced pair is
                        ' appended instead.
                        If blnEntryFound = False Then


                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decOtherValueCurrent, asset, Nothing)
                            calculationsMethod.Add(calc)

                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decOtherValueCurrent, asset, Nothing)
                            calculationsMethod.Add(calc)

                        End If
                    End If


                    ' GL lines aggregate by asset type rather than by asset. The match below omits
                    ' the asset code, so several assets of one type add into shared lines.
                    If blnUpdateGLCode Then

                        If blnFirstRun Then


                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decOtherValueCurrent, asset, Nothing)
                            calculationsMethodGL.Add(calc)


                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decOtherValueCurrent, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                        Else

                            Dim blnEntryFound As Boolean = False


                            For Each item As Depreciation In calculationsMethodGL

                                If item.TransactionDate = dteDepreciateTo And item.AssetType = asset.strCode And Settings.mSysFunctions.GetAccountNumber(item.AccNumber) = asset.intDepAccNo Then
                                    calc = item
                                    calc.Credit += decOtherValueCurrent
                                    calculationsGL.Add(calc)
                                    blnEntryFound = True

                                ElseIf item.TransactionDate = dteDepreciateTo And item.AssetType = asset.strCode And Settings.mSysFunctions.GetAccountNumber(item.AccNumber) = asset.intExpAccNo Then
                                    calc = item
                                    calc.Debit += decOtherValueCurrent
                                    calculationsGL.Add(calc)
                                    blnEntryFound = True

                                End If

                            Next

                            ' With no GL line yet for this type and date, a new pair is appended;
                            ' later assets of the same type will add to it.
                            If blnEntryFound = False Then


                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decOtherValueCurrent, asset, Nothing)
                                calculationsMethodGL.Add(calc)


                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decOtherValueCurrent, asset, Nothing)
                                calculationsMethodGL.Add(calc)

                            End If

                        End If

                    End If

                    ' The amount is stored only in the slot for methodNo, with the other four
                    ' passed as zero, so later runs can sum it back per slot in the loop above.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, decOtherValueCurrent, 0, 0, 0, 0)

                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, decOtherValueCurrent, 0, 0, 0)

                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, decOtherValueCurrent, 0, 0)

                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, decOtherValueCurrent, 0)

                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, 0, decOtherValueCurrent)

                    End Select

                Else

                    ' No history yet, so only the opening accumulated depreciation is subtracted
                    ' from the computed value.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        intMethodDays = 1
                    End If

                    Dim decOtherValue As Decimal = 0

                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        decOtherValue = objAsset.decDepreciableValue / intMethodDays
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        Dim dteStart As Date = asset.dteDepreciateFrom
                        ' In this branch method 2 uses the number of days in the start month.
                        ' Dividing and multiplying by the same count again returns the depreciable
                        ' value.
                        Dim intDaysInMonth As Integer = Date.DaysInMonth(dteStart.Year, dteStart.Month)
                        decOtherValue = (objAsset.decDepreciableValue / intDaysInMonth) * intDaysInMonth

                    End If

                    Dim decOpeningAccumulatedDeprec As Decimal = GetOpeningAccumulatedDepreciation(methodNo, objAsset)
                    decOtherValue = Math.Round(decOtherValue - decOpeningAccumulatedDeprec, 2)

                    ' Same merge-or-append rule as the history branch, applied to decOtherValue
                    ' and matched on date, asset code, type and account.
                    If Not blnFirstRun Then

                        Dim blnEntryFound As Boolean = False

                        For Each item As Depreciation In calculationsMethod

                            If item.TransactionDate = dteDepreciateTo And item.Asset.strAssetCode = asset.strAssetCode And item.AssetType = asset.strCode And Settings.mSysFunctions.GetAccountNumber(item.AccNumber) = asset.intDepAccNo Then
                                calc = item
                                calc.Credit += decOtherValue
                                calculationsNew.Add(calc)
                                blnEntryFound = True

                            ElseIf item.TransactionDate = dteDepreciateTo And item.Asset.strAssetCode = asset.strAssetCode And item.AssetType = asset.strCode And Settings.mSysFunctions.GetAccountNumber(item.AccNumber) = asset.intExpAccNo Then
                                calc = item
                                calc.Debit += decOtherValue
                                calculationsNew.Add(calc)
                                blnEntryFound = True

                            End If

                        Next

                        If blnEntryFound = False Then

                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decOtherValue, asset, Nothing)
                            calculationsMethod.Add(calc)

                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decOtherValue, asset, Nothing)
                            calculationsMethod.Add(calc)

                        End If

                    Else

                        ' First run without history: a new pair is always appended without
                        ' searching.
                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decOtherValue, asset, Nothing)
                        calculationsMethod.Add(calc)

                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decOtherValue, asset, Nothing)
                        calculationsMethod.Add(calc)

                    End If


                    ' The GL merge again matches on date, type and account only, pooling assets of
                    ' one type.
                    If blnUpdateGLCode Then

                        If Not blnFirstRun Then

                            Dim blnEntryFound As Boolean = False

                            For Each item As Depreciation In calculationsMethodGL

                                If item.TransactionDate = dteDepreciateTo And item.AssetType = asset.strCode And Settings.mSysFunctions.GetAccountNumber(item.AccNumber) = asset.intDepAccNo Then
                                    calc = item
                                    calc.Credit += decOtherValue
                                    calculationsGL.Add(calc)
                                    blnEntryFound = True

                                ElseIf item.TransactionDate = dteDepreciateTo And item.AssetType = asset.strCode And Settings.mSysFunctions.GetAccountNumber(item.AccNumber) = asset.intExpAccNo Then
                                    calc = item
                                    calc.Debit += decOtherValue
                                    calculationsGL.Add(calc)
                                    blnEntryFound = True

                                End If
                            Next

                            If blnEntryFound = False Then

                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decOtherValue, asset, Nothing)
                                calculationsMethodGL.Add(calc)

                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decOtherValue, asset, Nothing)
                                calculationsMethodGL.Add(calc)

                            End If

                        Else

                            ' First run: a new GL pair is appended unconditionally, even if
                            ' another asset of this type already created one for this date.
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decOtherValue, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decOtherValue, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                        End If

                    End If

                    ' Records this first amount for the asset in the chosen slot, so the next run
                    ' finds history and subtracts it.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, decOtherValue, 0, 0, 0, 0)

                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, decOtherValue, 0, 0, 0)

                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, decOtherValue, 0, 0)

                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, decOtherValue, 0)

                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, 0, decOtherValue)

                    End Select

                End If

                ' Equal counts are taken to mean every line in calculationsMethod was matched and
                ' collected, so the caller's reference is pointed at calculationsNew. The line
                ' objects are shared, so the updated totals are the same in either list. After a
                ' fresh pair is appended the counts differ and no swap happens.
                If calculationsMethod.Count = calculationsNew.Count Then
                    calculationsMethod = calculationsNew
                End If

                ' The same count test decides whether the caller's GL list reference becomes
                ' calculationsGL.
                If calculationsMethodGL.Count = calculationsGL.Count Then
                    calculationsMethodGL = calculationsGL
                End If

            End If

        Catch ex As Exception

            ErrorDialog.Show(ex, parentForm, False)

        End Try

    End Sub

#End Region

#End Region

End Class
End Namespace
