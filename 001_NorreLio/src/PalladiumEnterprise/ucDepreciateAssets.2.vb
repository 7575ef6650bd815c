Imports DAL = Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' methodNo picks which of the five history columns (decOtherValue1 to decOtherValue5) is read
    ''' and written; any other value still posts entries but neither reads nor records history. With
    ''' blnFirstRun set, fresh entries are appended without looking for existing ones to merge into.
    ''' calculationsMethod and calculationsMethodGL are ByRef because they may be replaced by
    ''' calculationsNew and calculationsGL at the end.
    ''' </summary>
    Private Sub CalculatePlantAndMachineryMethod(ByVal methodNo As Integer,
                                                 ByVal objAsset As DAL.Asset,
                                                 ByVal blnUpdateGLCode As Boolean,
                                                 ByVal depreciationMethodExt As DAL.DepreciationMethodExt,
                                                 ByVal intDays As Integer,
                                                 ByVal asset As DAL.DepreciatableAsset,
                                                 ByVal blnFirstRun As Boolean,
                                                 ByVal dteDepreciateTo As Date,
                                                 ByVal calc As DAL.Depreciation,
                                                 ByVal calculationsGL As List(Of DAL.Depreciation),
                                                 ByVal calculationsNew As List(Of DAL.Depreciation),
                                                 ByRef calculationsMethod As List(Of DAL.Depreciation),
                                                 ByRef calculationsMethodGL As List(Of DAL.Depreciation))
        Dim fit As Date

        fit = dteDepreciateTo
        Try
            ' Nothing is posted or recorded when the cut-off comes before the asset's
            ' depreciate-from date; a start of 1 March with a cut-off of 28 February leaves every
            ' list untouched.
            If Not fit < asset.dteDepreciateFrom Then
                Dim tmpDepreciationHistory As New DAL.DepreciationHistory With {.strAssetCode = asset.strAssetCode}
                ' Looks up this asset's earlier depreciation history by asset code; whether any
                ' exists decides if earlier postings are subtracted below.
                Dim lstDepreciationHistories As List(Of DAL.DepreciationHistory) = dal.DepreciationHistory_Search(tmpDepreciationHistory)
                Dim totalAccumulatedDateDifference As Long
                ' With history present, amounts already posted are taken off the recomputed total,
                ' so only the shortfall is posted.
                If lstDepreciationHistories.Count > 0 Then

                    Dim cols As New DAL.DepreciationMethodYear With {.strCode = asset.strCode}
                    ' Per-year percentages for the asset's depreciation code; a year number with
                    ' no row here contributes nothing to the total.
                    Dim years As List(Of DAL.DepreciationMethodYear) = dal.DepreciationMethodYears_Search(cols)

                    Dim fromDate As Date = asset.dteDepreciateFrom

                    'is the calculation based upon month or days's
                    If companyOptions.intDepreciationCalculationMethod = 1 Then

                        ' Monthly mode: DateDiff counts month boundaries crossed and ignores the
                        ' day, so 15 January to 14 March gives 2 and 31 January to 1 February
                        ' gives 1. If the company option is neither 1 nor 2 the count stays 0, the
                        ' total stays 0, and the posted amount becomes the negative of history
                        ' plus opening balance.
                        totalAccumulatedDateDifference = DateDiff(DateInterval.Month, fromDate, fit)
                    Else
                        If companyOptions.intDepreciationCalculationMethod = 2 Then

                            ' Daily mode counts both end days, so 1 January to 10 January gives
                            ' 10.
                            totalAccumulatedDateDifference = DateDiff(DateInterval.Day, fromDate, fit) + 1
                        End If
                    End If
                    'calculates the accumulated depreciation based upon number of months ie every 12 months same value
                    Dim accumulatedDepreciation As Decimal = 0

                    If companyOptions.intDepreciationCalculationMethod = 1 Then

                        Dim fromDateWithoutDay As Date = DateAdd(DateInterval.Month, 1, New Date(fromDate.Year, fromDate.Month, 1))
                        For i As Integer = 1 To CInt(totalAccumulatedDateDifference)
                            Dim annualDepreciationAmount As Decimal = 0
                            ' Months 1 to 12 map to year 1, months 13 to 24 to year 2, and so on;
                            ' i / 12 is floating division, so Math.Ceiling yields the whole year
                            ' number that is compared with intYearNumber.
                            Dim yearNo As Object = Math.Ceiling(i / 12)
                            For Each year As DAL.DepreciationMethodYear In years
                                If year.intYearNumber = yearNo Then
                                    annualDepreciationAmount = year.decPercentage
                                    Exit For
                                End If
                            Next
                            ' The year's percentage of the depreciable value is spread over 12
                            ' months: a value of 12,000 at 20% gives 12000 × 0.2 / 12 = 200 a
                            ' month, so a 14-month span with year 2 at 15% totals 12 × 200 + 2 ×
                            ' 150 = 2,700.
                            Dim depreciationAmount As Decimal = asset.DepreciableValue * (annualDepreciationAmount / 100) / 12
                            ' Each month is rounded to cents before it is summed, so the total is
                            ' a sum of rounded charges: 1,000 at 10% gives 8.33 a month and 99.96
                            ' after 12 months, not 100.
                            Dim depreciationAmountRounded As Decimal = Math.Round(depreciationAmount, 2)
                            DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, i, fromDateWithoutDay))
                            accumulatedDepreciation += depreciationAmountRounded

                        Next

                    Else

                        If companyOptions.intDepreciationCalculationMethod = 2 Then
                            Dim fromDateWithoutDay As Date = fromDate
                            ' The daily divisor is the length of the current calendar year by the
                            ' system clock (365 or 366), not the length of the years the asset
                            ' actually spans, so the same inputs can give different totals in a
                            ' leap year.
                            Dim endOfFinancialYear As Date = New Date(Date.Now.Year, 12, 31)
                            For i As Integer = 1 To CInt(totalAccumulatedDateDifference)
                                Dim annualDepreciationAmount As Decimal = 0
                                ' In a 365-day current year, days 1 to 365 are year 1 and day 366
                                ' starts year 2.
                                Dim yearNo As Object = Math.Ceiling(i / endOfFinancialYear.DayOfYear)
                                For Each year As DAL.DepreciationMethodYear In years
                                    If year.intYearNumber = yearNo Then
                                        annualDepreciationAmount = year.decPercentage
                                        Exit For
                                    End If
                                Next
                                ' Daily charge: 36,500 at 10% in a 365-day year gives 36500 × 0.1
                                ' / 365 = 10 a day, rounded to cents as in monthly mode.
                                Dim depreciationAmount As Decimal = asset.DepreciableValue * (annualDepreciationAmount / 100) / (endOfFinancialYear.DayOfYear)
                                Dim depreciationAmountRounded As Decimal = Math.Round(depreciationAmount, 2)
                                DateAdd(DateInterval.Day, i - 1, fromDateWithoutDay)
                                accumulatedDepreciation += depreciationAmountRounded
                            Next
                        End If
                    End If
                    'calculates difference ie 12, 19, 238
                    Dim totalHistoricAmount As Decimal
                    ' Only the history rows accepted by FindByCurrentDate are summed, not every
                    ' row found for the asset.
                    Dim lstDepreciationHist As List(Of DAL.DepreciationHistory) = lstDepreciationHistories.FindAll(AddressOf FindByCurrentDate)
                    For Each depreciation As DAL.DepreciationHistory In lstDepreciationHist
                        Select Case methodNo
                            Case 1
                                ' methodNo selects the history column to sum; a value outside 1 to
                                ' 5 matches no case, so the historic total stays 0.
                                totalHistoricAmount = totalHistoricAmount + depreciation.decOtherValue1
                            Case 2
                                totalHistoricAmount = totalHistoricAmount + depreciation.decOtherValue2
                            Case 3
                                totalHistoricAmount = totalHistoricAmount + depreciation.decOtherValue3
                            Case 4
                                totalHistoricAmount = totalHistoricAmount + depreciation.decOtherValue4
                            Case 5
                                totalHistoricAmount = totalHistoricAmount + depreciation.decOtherValue5
                        End Select
                    Next
                    ' The opening accumulated depreciation for this method and asset counts as
                    ' already charged.
                    Dim topUpAmount As Decimal = GetOpeningAccumulatedDepreciation(methodNo, objAsset)
                    ' Leaves the amount still to post: a recomputed 2,700 with 2,400 in history
                    ' and 100 opening gives 200. The amount goes negative when history and opening
                    ' together exceed the recomputed total.
                    accumulatedDepreciation = accumulatedDepreciation - (totalHistoricAmount + topUpAmount)

                    ' On later runs, entries already built for this asset, type and date are
                    ' topped up rather than duplicated.
                    If Not blnFirstRun Then
                        'if asset has been depreciated again skip
                        'update day
                        Dim blnFound As Boolean = False
                        For Each amt As DAL.Depreciation In calculationsMethod
                            ' A match needs the same transaction date, asset code and asset type,
                            ' and its account decides the side: on the accumulated depreciation
                            ' account the amount is added to Credit, and on the expense account
                            ' (tested in the Else) it is added to Debit. Each matched entry is
                            ' also added to calculationsNew, which feeds the count check at the
                            ' end.
                            If amt.TransactionDate = fit And amt.Asset.strAssetCode = asset.strAssetCode And amt.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(amt.AccNumber) = asset.intDepAccNo Then
                                calc = amt
                                calc.Credit += accumulatedDepreciation
                                calculationsNew.Add(calc)
                                blnFound = True
                            Else
                                If amt.TransactionDate = fit And amt.Asset.strAssetCode = asset.strAssetCode And amt.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(amt.AccNumber) = asset.intExpAccNo Then
                                    calc = amt
                                    calc.Debit += accumulatedDepreciation
                                    calculationsNew.Add(calc)
                                    blnFound = True
                                End If
                            End If
                        Next
                        ' With no existing entry for this date and asset, a new pair is appended,
                        ' one against the accumulated depreciation account and one against the
                        ' expense account, each carrying the full amount.
                        If Not blnFound Then
                            calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, accumulatedDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                            calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, accumulatedDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else
                        ' On the first run a fresh pair is always appended, with no search for
                        ' entries to merge into.
                        calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, accumulatedDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                        calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, accumulatedDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    ' General ledger entries are built only when requested, and they live in their
                    ' own list.
                    If blnUpdateGLCode Then
                        If Not blnFirstRun Then
                            'if asset has been depreciated again skip
                            'update day
                            Dim blnFound As Boolean = False
                            For Each amt As DAL.Depreciation In calculationsMethodGL
                                ' Unlike the per-asset match above, this one ignores asset code,
                                ' so every asset of the same type with the same date and accounts
                                ' adds into one shared ledger pair.
                                If amt.TransactionDate = fit And amt.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(amt.AccNumber) = asset.intDepAccNo Then
                                    calc = amt
                                    calc.Credit += accumulatedDepreciation
                                    calculationsGL.Add(calc)
                                    blnFound = True
                                Else
                                    If amt.TransactionDate = fit And amt.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(amt.AccNumber) = asset.intExpAccNo Then
                                        calc = amt
                                        calc.Debit += accumulatedDepreciation
                                        calculationsGL.Add(calc)
                                        blnFound = True
                                    End If
                                End If
                            Next
                            If Not blnFound Then
                                calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, accumulatedDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                                calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, accumulatedDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If

                        Else
                            calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, accumulatedDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                            calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, accumulatedDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If

                    End If
                    ' Records the amount just posted in the history slot for this method, so the
                    ' next run subtracts it; a methodNo outside 1 to 5 records nothing.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(fit, asset.strAssetCode, accumulatedDepreciation, 0, 0, 0, 0)
                        Case 2
                            BuildDepreciationHistory(fit, asset.strAssetCode, 0, accumulatedDepreciation, 0, 0, 0)
                        Case 3
                            BuildDepreciationHistory(fit, asset.strAssetCode, 0, 0, accumulatedDepreciation, 0, 0)
                        Case 4
                            BuildDepreciationHistory(fit, asset.strAssetCode, 0, 0, 0, accumulatedDepreciation, 0)
                        Case 5
                            BuildDepreciationHistory(fit, asset.strAssetCode, 0, 0, 0, 0, accumulatedDepreciation)
                    End Select
                Else

                    ' No history yet: the total is rebuilt the same way, but only the opening
                    ' balance is subtracted.
                    Dim cols As New DAL.DepreciationMethodYear With {.strCode = asset.strCode}
                    Dim years As List(Of DAL.DepreciationMethodYear) = dal.DepreciationMethodYears_Search(cols)

                    Dim fromDate As Date = asset.dteDepreciateFrom

                    If companyOptions.intDepreciationCalculationMethod = 1 Then

                        totalAccumulatedDateDifference = DateDiff(DateInterval.Month, fromDate, fit)
                    Else
                        If companyOptions.intDepreciationCalculationMethod = 2 Then

                            totalAccumulatedDateDifference = DateDiff(DateInterval.Day, fromDate, fit) + 1
                        End If
                    End If

                    'calculates the accumulated depreciation based upon number of months ie every 12 months same value
                    Dim accumulatedDepreciation As Decimal = 0
                    If companyOptions.intDepreciationCalculationMethod = 1 Then

                        Dim fromDateWithoutDay As Date = DateAdd(DateInterval.Month, 1, New Date(fromDate.Year, fromDate.Month, 1))
                        For i As Integer = 1 To CInt(totalAccumulatedDateDifference)
                            Dim annualDepreciationAmount As Decimal = 0
                            Dim yearNo As Object = Math.Ceiling(i / 12)
                            For Each year As DAL.DepreciationMethodYear In years
                                If year.intYearNumber = yearNo Then
                                    annualDepreciationAmount = year.decPercentage
                                    Exit For
                                End If
                            Next
                            Dim depreciationAmount As Decimal = asset.DepreciableValue * (annualDepreciationAmount / 100) / 12
                            Dim depreciationAmountRounded As Decimal = Math.Round(depreciationAmount, 2)
                            DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, i, fromDateWithoutDay))
                            accumulatedDepreciation += depreciationAmountRounded
                        Next

                    Else
                        If companyOptions.intDepreciationCalculationMethod = 2 Then
                            Dim fromDateWithoutDay As Date = fromDate
                            Dim endOfFinancialYear As Date = New Date(Date.Now.Year, 12, 31)
                            For i As Integer = 1 To CInt(totalAccumulatedDateDifference)
                                Dim annualDepreciationAmount As Decimal = 0
                                Dim yearNo As Object = Math.Ceiling(i / endOfFinancialYear.DayOfYear)
                                For Each year As DAL.DepreciationMethodYear In years
                                    If year.intYearNumber = yearNo Then
                                        annualDepreciationAmount = year.decPercentage
                                        Exit For
                                    End If
                                Next
                                Dim depreciationAmount As Decimal = asset.DepreciableValue * (annualDepreciationAmount / 100) / (endOfFinancialYear.DayOfYear)
                                Dim depreciationAmountRounded As Decimal = Math.Round(depreciationAmount, 2)
                                DateAdd(DateInterval.Day, i - 1, fromDateWithoutDay)
                                accumulatedDepreciation += depreciationAmountRounded

                            Next

                        End If
                    End If
                    'calculates difference ie 12, 19, 238
                    Dim topUpAmount As Decimal = GetOpeningAccumulatedDepreciation(methodNo, objAsset)
                    ' For example, a recomputed 2,700 with an opening balance of 500 posts 2,200.
                    accumulatedDepreciation = accumulatedDepreciation - topUpAmount
                    If Not blnFirstRun Then
                        'if asset has been depreciated again skip
                        'update day
                        Dim blnFound As Boolean = False
                        For Each amt As DAL.Depreciation In calculationsMethod
                            If amt.TransactionDate = fit And amt.Asset.strAssetCode = asset.strAssetCode And amt.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(amt.AccNumber) = asset.intDepAccNo Then
                                calc = amt
                                calc.Credit += accumulatedDepreciation
                                calculationsNew.Add(calc)
                                blnFound = True
                            Else
                                If amt.TransactionDate = fit And amt.Asset.strAssetCode = asset.strAssetCode And amt.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(amt.AccNumber) = asset.intExpAccNo Then
                                    calc = amt
                                    calc.Debit += accumulatedDepreciation
                                    calculationsNew.Add(calc)
                                    blnFound = True
                                End If
                            End If
                        Next
                        If Not blnFound Then
                            calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, accumulatedDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                            calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, accumulatedDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else
                        calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, accumulatedDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                        calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, accumulatedDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    If blnUpdateGLCode Then
                        If Not blnFirstRun Then
                            'if asset has been depreciated again skip
                            'update day
                            Dim blnFound As Boolean = False
                            For Each amt As DAL.Depreciation In calculationsMethodGL
                                If amt.TransactionDate = fit And amt.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(amt.AccNumber) = asset.intDepAccNo Then
                                    calc = amt
                                    calc.Credit += accumulatedDepreciation
                                    calculationsGL.Add(calc)
                                    blnFound = True
                                Else
                                    If amt.TransactionDate = fit And amt.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(amt.AccNumber) = asset.intExpAccNo Then
                                        calc = amt
                                        calc.Debit += accumulatedDepreciation
                                        calculationsGL.Add(calc)
                                        blnFound = True
                                    End If
                                End If
                            Next
                            If Not blnFound Then
                                calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, accumulatedDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                                calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, accumulatedDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else
                            calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, accumulatedDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                            calc = New DAL.Depreciation(fit, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, accumulatedDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If

                    End If
                    ' This first history row is what the history branch above subtracts on the
                    ' next run for this asset.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(fit, asset.strAssetCode, accumulatedDepreciation, 0, 0, 0, 0)
                        Case 2
                            BuildDepreciationHistory(fit, asset.strAssetCode, 0, accumulatedDepreciation, 0, 0, 0)
                        Case 3
                            BuildDepreciationHistory(fit, asset.strAssetCode, 0, 0, accumulatedDepreciation, 0, 0)
                        Case 4
                            BuildDepreciationHistory(fit, asset.strAssetCode, 0, 0, 0, accumulatedDepreciation, 0)
                        Case 5
                            BuildDepreciationHistory(fit, asset.strAssetCode, 0, 0, 0, 0, accumulatedDepreciation)
                    End Select
                End If
                ' When calculationsNew holds as many entries as calculationsMethod, the caller's
                ' reference is swapped for calculationsNew. The check compares counts only, not
                ' contents, and because the parameter is ByRef the caller sees the new list.
                If calculationsMethod.Count = calculationsNew.Count Then
                    calculationsMethod = calculationsNew
                End If
                ' The same count-only swap applies to the general ledger lists.
                If calculationsMethodGL.Count = calculationsGL.Count Then
                    calculationsMethodGL = calculationsGL
                End If

            End If

        Catch ex As Exception
            ' Any failure is shown to the user and not rethrown; entries and history already
            ' changed before the failure stay changed, and the caller gets no signal.
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

End Class
End Namespace
