' Works out one period's reducing-balance depreciation for a revalued asset under one of five
' numbered methods, and records it as paired journal entries and as a history row. The method
' reads the asset's stored depreciation history to total earlier depreciation for the chosen
' method. It hands the value to CalculateReducingBalanceDepreciationAmount, rounds the result and
' merges it into the caller's per-method lists, plus the GL lists when asked. Finally it calls
' BuildDepreciationHistory with the amount placed in the slot for that method. The ByRef lists are
' swapped for their rebuilt copies only when every entry was matched.
Imports System.Collections.Generic
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' The caller owns calculationsMethod and calculationsMethodGL and passes them ByRef so they
    ''' can be swapped. calculationsNew and calculationsGL collect the entries matched on this pass.
    ''' blnFirstRun decides whether existing entries are searched or new ones are always appended.
    ''' </summary>
    Private Sub CalculateReducingBalanceDepreciationMethodRevaluation(ByVal methodNo As Integer, ByVal objAsset As Asset, ByVal blnUpdateGLCode As Boolean, ByVal depreciationMethodExt As DepreciationMethodExt, ByVal totalDaysOfYears As Integer, ByVal asset As DepreciatableAsset, ByVal blnFirstRun As Boolean, ByVal dteDepreciateTo As DateTime, ByVal calc As Depreciation, ByVal calculationsGL As List(Of Depreciation), ByVal calculationsNew As List(Of Depreciation), ByRef calculationsMethod As List(Of Depreciation), ByRef calculationsMethodGL As List(Of Depreciation), ByVal decMethodOpeningBalance As Decimal)
        Try
            ' If the target date falls before the asset's depreciate-from date, nothing is
            ' calculated, merged or recorded for this asset.
            If Not dteDepreciateTo < asset.dteDepreciateFrom Then
                Dim objHistorySearch As New DepreciationHistory()
                objHistorySearch.strAssetCode = asset.strAssetCode
                ' Every history row for the asset code is fetched. Rows on or after the target
                ' date are filtered out below.
                Dim histories As List(Of DepreciationHistory) = dal.DepreciationHistory_Search(objHistorySearch)

                ' With history, prior depreciation is summed and passed on. Without it, the
                ' calculation starts from zero prior depreciation. The two branches otherwise
                ' repeat the same steps.
                If histories.Count > 0 Then
                    ' The test is strictly earlier, so a row dated exactly on dteDepreciateTo does
                    ' not count toward prior depreciation.
                    Dim filteredHistories As List(Of DepreciationHistory) = histories.FindAll(Function(history) history.dteDepreciationDate < dteDepreciateTo)
                    Dim decPriorDepreciation As Decimal = 0
                    Dim intCounter As Integer = 0
                    Dim dteLastDepreciation As DateTime

                    ' If every row is on or after the target date, the loop never runs,
                    ' decPriorDepreciation stays 0 and dteLastDepreciation keeps its default
                    ' value.
                    For Each objHistory As DepreciationHistory In filteredHistories
                        ' Each history row holds one amount per method in decOtherValue1 to
                        ' decOtherValue5. Only the column matching methodNo is added. A methodNo
                        ' outside 1 to 5 adds nothing.
                        Select Case methodNo
                            Case 1
                                decPriorDepreciation = (decPriorDepreciation + objHistory.decOtherValue1).Value
                            Case 2
                                decPriorDepreciation = (decPriorDepreciation + objHistory.decOtherValue2).Value
                            Case 3
                                decPriorDepreciation = (decPriorDepreciation + objHistory.decOtherValue3).Value
                            Case 4
                                decPriorDepreciation = (decPriorDepreciation + objHistory.decOtherValue4).Value
                            Case 5
                                decPriorDepreciation = (decPriorDepreciation + objHistory.decOtherValue5).Value
                        End Select
                        intCounter += 1
                        ' Only the last row in list order sets dteLastDepreciation. That is the
                        ' latest date only if the search returns rows in date order.
                        If intCounter = filteredHistories.Count Then
                            dteLastDepreciation = objHistory.dteDepreciationDate.Value
                        End If
                    Next

                    ' The useful life in years comes from the percentage when one is set,
                    ' otherwise from intYears. For example, a 20 percent rate gives 100 / 20 = 5
                    ' years.
                    Dim objYears As Object = 1
                    If DirectCast(depreciationMethodExt, DepreciationMethod).decPercentage <> 0 Then
                        objYears = 100 / DirectCast(depreciationMethodExt, DepreciationMethod).decPercentage
                    Else
                        objYears = DirectCast(depreciationMethodExt, DepreciationMethod).intYears
                    End If

                    ' Option 1 turns years into months, so 5 years gives 60. Option 2 turns years
                    ' into days using the length of the current calendar year, so 5 years gives
                    ' 1825, or 1830 in a leap year.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        Dim intTotalMonths As Integer = CInt(objYears * 12)
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        Dim dteYearEnd As DateTime = New DateTime(DateTime.Now.Year, 12, 31)
                        totalDaysOfYears = CInt(objYears * dteYearEnd.DayOfYear)
                    End If

                    Dim decDepreciation As Decimal = 0
                    ' When an initial-allowance percentage is set, the allowance comes off the
                    ' depreciable value first. For example, 25 percent of 10000 is an allowance of
                    ' 2500 and a net value of 7500. Both figures go to the amount calculation.
                    ' Otherwise the revaluation value is the base and the allowance is zero.
                    If DirectCast(depreciationMethodExt, DepreciationMethod).decIniPercentage <> 0 Then
                        Dim decNetValue As Decimal = 0
                        Dim decInitialAllowance As Decimal = 0
                        decInitialAllowance = (DirectCast(depreciationMethodExt, DepreciationMethod).decIniPercentage * asset.DepreciableValue / 100).Value
                        decNetValue = (asset.DepreciableValue - decInitialAllowance).Value
                        decDepreciation = CalculateReducingBalanceDepreciationAmount(decNetValue, decInitialAllowance, decPriorDepreciation, dteDepreciateTo, objAsset, depreciationMethodExt, CType(companyOptions.intDepreciationCalculationMethod.Value, mEnums.PL_DepreciationCalculationMethod), decMethodOpeningBalance, 0)
                    Else
                        decDepreciation = CalculateReducingBalanceDepreciationAmount(objAsset.decRevaluationValue.Value, 0D, decPriorDepreciation, dteDepreciateTo, objAsset, depreciationMethodExt, CType(companyOptions.intDepreciationCalculationMethod.Value, mEnums.PL_DepreciationCalculationMethod), decMethodOpeningBalance, 0)
                    End If
                    ' The amount is rounded to two decimals before any entry or history row uses
                    ' it, so both always carry the same value.
                    decDepreciation = Math.Round(decDepreciation, 2)

                    ' On later runs, entries already built for the same date, asset, asset type
                    ' and account get this amount added. The accumulated-depreciation account gets
                    ' it on Credit, the expense account on Debit, and each touched entry is also
                    ' added to calculationsNew.
                    If Not blnFirstRun Then
                        Dim blnFound As Boolean = False
                        For Each objDepreciation As Depreciation In calculationsMethod
                            ' mSysFunctions.GetAccountNumber takes the entry's AccNumber into the
                            ' form used by intDepAccNo and intExpAccNo, so the comparison is made
                            ' on that value.
                            If objDepreciation.TransactionDate = dteDepreciateTo And objDepreciation.Asset.strAssetCode = asset.strAssetCode And objDepreciation.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objDepreciation.AccNumber) = asset.intDepAccNo Then
                                calc = objDepreciation
                                calc.Credit += decDepreciation
                                calculationsNew.Add(calc)
                                blnFound = True
                            ElseIf objDepreciation.TransactionDate = dteDepreciateTo And objDepreciation.Asset.strAssetCode = asset.strAssetCode And objDepreciation.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objDepreciation.AccNumber) = asset.intExpAccNo Then
                                calc = objDepreciation
                                calc.Debit += decDepreciation
                                calculationsNew.Add(calc)
                                blnFound = True
                            End If
                        Next
                        ' When no existing entry matched, a new pair is appended. One entry goes
                        ' to the accumulated-depreciation account with the flag True, the other to
                        ' the expense account with the flag False. Both carry the same amount.
                        If Not blnFound Then
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else
                        ' On the first run, no search is made and the pair is always appended.
                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    ' The GL lists are only touched when blnUpdateGLCode is set.
                    If blnUpdateGLCode Then
                        If Not blnFirstRun Then
                            Dim blnFoundGL As Boolean = False
                            For Each objDepreciationGL As Depreciation In calculationsMethodGL
                                ' Unlike the per-method match, the GL match ignores the asset
                                ' code. Entries for every asset of the same type, date and account
                                ' therefore add up into one GL line.
                                If objDepreciationGL.TransactionDate = dteDepreciateTo And objDepreciationGL.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objDepreciationGL.AccNumber) = asset.intDepAccNo Then
                                    calc = objDepreciationGL
                                    calc.Credit += decDepreciation
                                    calculationsGL.Add(calc)
                                    blnFoundGL = True
                                ElseIf objDepreciationGL.TransactionDate = dteDepreciateTo And objDepreciationGL.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objDepreciationGL.AccNumber) = asset.intExpAccNo Then
                                    calc = objDepreciationGL
                                    calc.Debit += decDepreciation
                                    calculationsGL.Add(calc)
                                    blnFoundGL = True
                                End If
                            Next
                            ' With no GL match, a new GL pair is appended, built the same way as
                            ' the per-method pair.
                            If Not blnFoundGL Then
                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If
                    End If

                    ' The amount goes into the history argument position for methodNo, and the
                    ' other four positions get zero. A methodNo outside 1 to 5 builds no history
                    ' row.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, decDepreciation, 0D, 0D, 0D, 0D)
                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0D, decDepreciation, 0D, 0D, 0D)
                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0D, 0D, decDepreciation, 0D, 0D)
                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0D, 0D, 0D, decDepreciation, 0D)
                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0D, 0D, 0D, 0D, decDepreciation)
                    End Select
                Else
                    ' No history rows exist, so this branch repeats the steps above with zero
                    ' prior depreciation passed to the amount calculation.
                    Dim objYears As Object = 1
                    If DirectCast(depreciationMethodExt, DepreciationMethod).decPercentage <> 0 Then
                        objYears = 100 / DirectCast(depreciationMethodExt, DepreciationMethod).decPercentage
                    Else
                        objYears = DirectCast(depreciationMethodExt, DepreciationMethod).intYears
                    End If

                    ' Option 1 gives 12 months per year of life. Option 2 gives the current year's
                    ' day count per year of life, as in the history branch.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        Dim intTotalMonths As Integer = CInt(objYears * 12)
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        Dim dteYearEnd As DateTime = New DateTime(DateTime.Now.Year, 12, 31)
                        totalDaysOfYears = CInt(objYears * dteYearEnd.DayOfYear)
                    End If

                    Dim decDepreciation As Decimal = 0
                    ' The same initial-allowance split as above applies. The prior-depreciation
                    ' argument is fixed at 0D here.
                    If DirectCast(depreciationMethodExt, DepreciationMethod).decIniPercentage <> 0 Then
                        Dim decNetValue As Decimal = 0
                        Dim decInitialAllowance As Decimal = 0
                        decInitialAllowance = (DirectCast(depreciationMethodExt, DepreciationMethod).decIniPercentage * asset.DepreciableValue / 100).Value
                        decNetValue = (asset.DepreciableValue - decInitialAllowance).Value
                        decDepreciation = CalculateReducingBalanceDepreciationAmount(decNetValue, decInitialAllowance, 0D, dteDepreciateTo, objAsset, depreciationMethodExt, CType(companyOptions.intDepreciationCalculationMethod.Value, mEnums.PL_DepreciationCalculationMethod), decMethodOpeningBalance, 0)
                    Else
                        decDepreciation = CalculateReducingBalanceDepreciationAmount(objAsset.decRevaluationValue.Value, 0D, 0D, dteDepreciateTo, objAsset, depreciationMethodExt, CType(companyOptions.intDepreciationCalculationMethod.Value, mEnums.PL_DepreciationCalculationMethod), decMethodOpeningBalance, 0)
                    End If
                    ' Rounding happens before merging, as in the history branch.
                    decDepreciation = Math.Round(decDepreciation, 2)

                    ' The merge rules are the same as above: Credit on the
                    ' accumulated-depreciation account, Debit on the expense account, and matched
                    ' entries copied into calculationsNew.
                    If Not blnFirstRun Then
                        Dim blnFound As Boolean = False
                        For Each objDepreciation As Depreciation In calculationsMethod
                            If objDepreciation.TransactionDate = dteDepreciateTo And objDepreciation.Asset.strAssetCode = asset.strAssetCode And objDepreciation.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objDepreciation.AccNumber) = asset.intDepAccNo Then
                                calc = objDepreciation
                                calc.Credit += decDepreciation
                                calculationsNew.Add(calc)
                                blnFound = True
                            ElseIf objDepreciation.TransactionDate = dteDepreciateTo And objDepreciation.Asset.strAssetCode = asset.strAssetCode And objDepreciation.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objDepreciation.AccNumber) = asset.intExpAccNo Then
                                calc = objDepreciation
                                calc.Debit += decDepreciation
                                calculationsNew.Add(calc)
                                blnFound = True
                            End If
                        Next
                        ' When nothing matched, a fresh accumulated/expense pair is appended to
                        ' calculationsMethod.
                        If Not blnFound Then
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else
                        ' On the first run, the pair is appended without searching.
                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    ' GL entries follow the same first-run and merge rules. They are matched by
                    ' asset type, date and account only.
                    If blnUpdateGLCode Then
                        If Not blnFirstRun Then
                            Dim blnFoundGL As Boolean = False
                            For Each objDepreciationGL As Depreciation In calculationsMethodGL
                                If objDepreciationGL.TransactionDate = dteDepreciateTo And objDepreciationGL.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objDepreciationGL.AccNumber) = asset.intDepAccNo Then
                                    calc = objDepreciationGL
                                    calc.Credit += decDepreciation
                                    calculationsGL.Add(calc)
                                    blnFoundGL = True
                                ElseIf objDepreciationGL.TransactionDate = dteDepreciateTo And objDepreciationGL.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objDepreciationGL.AccNumber) = asset.intExpAccNo Then
                                    calc = objDepreciationGL
                                    calc.Debit += decDepreciation
                                    calculationsGL.Add(calc)
                                    blnFoundGL = True
                                End If
                            Next
                            ' A new GL pair is appended when no GL entry matched.
                            If Not blnFoundGL Then
                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else
                            ' On the first run, a GL pair is appended without searching.
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If
                    End If

                    ' The history row again receives the amount in the slot for methodNo only.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, decDepreciation, 0D, 0D, 0D, 0D)
                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0D, decDepreciation, 0D, 0D, 0D)
                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0D, 0D, decDepreciation, 0D, 0D)
                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0D, 0D, 0D, decDepreciation, 0D)
                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0D, 0D, 0D, 0D, decDepreciation)
                    End Select
                End If

                ' The swap happens only when the counts are equal, meaning every entry in the
                ' caller's list was matched and copied into calculationsNew. If any were appended
                ' or left unmatched, the original list stays in place. Because the list is ByRef,
                ' the caller sees the replacement.
                If calculationsMethod.Count = calculationsNew.Count Then
                    calculationsMethod = calculationsNew
                End If
                ' The same count test decides whether the GL list is replaced by calculationsGL.
                If calculationsMethodGL.Count = calculationsGL.Count Then
                    calculationsMethodGL = calculationsGL
                End If
            End If
        Catch ex As Exception
            ' Any exception is shown in the error dialog and not rethrown. Lists already changed
            ' before the failure keep those changes.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

End Class
End Namespace
