' Computes one asset's depreciation charge for a single method slot (1 to 5) up to a cut-off date,
' then posts it as a pair of ledger rows and a history record. The cumulative amount due from the
' asset's start date to the cut-off is worked out either by whole months or by day counts,
' depending on the company option. The amount already booked, meaning stored history plus the
' opening accumulated figure, is subtracted so only the new part is posted. Rows go into a
' per-asset list and, when requested, a general ledger list keyed by type and account; they are
' either merged into rows already there for the same date or appended as new pairs. Option Strict
' Off lets numberOfyears be held as Object and lets Decimal results narrow silently into Integer
' and Int64 variables.
Option Strict Off

Imports Palladium.DAL
Imports System.Windows
Imports C1.C1Excel
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise

Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Callers pass in the running lists: calculationsNew and calculationsGL collect rows updated
    ''' in place, while calculationsMethod and calculationsMethodGL are ByRef so the caller's
    ''' variables can be pointed at those collections at the end. The passed-in intDays is never
    ''' read: the day-based paths recompute it before use and the month-based paths ignore it. calc
    ''' is likewise only a scratch variable that is assigned before every use.
    ''' </summary>
    Private Sub CalculateDepreciationMethod(ByVal methodNo As Integer, ByVal objAsset As Asset, ByVal blnUpdateGLCode As Boolean, ByVal depreciationMethodExt As DepreciationMethodExt,
                                    ByVal intDays As Integer, ByVal asset As DepreciatableAsset, ByVal blnFirstRun As Boolean, ByVal dteDepreciateTo As Date,
                                    ByVal calc As Depreciation, ByVal calculationsGL As List(Of Depreciation), ByVal calculationsNew As List(Of Depreciation),
                                    ByRef calculationsMethod As List(Of Depreciation), ByRef calculationsMethodGL As List(Of Depreciation))
        Try

            ' Nothing is calculated or posted when the cut-off falls before the asset's
            ' depreciation start date.
            If Not dteDepreciateTo < asset.dteDepreciateFrom Then

                Dim objHistory As New DepreciationHistory
                objHistory.strAssetCode = asset.strAssetCode
                ' History is searched with only strAssetCode set. Whether any rows come back
                ' decides which of the two near-identical branches below runs. With history, the
                ' charge is net of everything booked up to the cut-off; without it, only the
                ' opening figure is deducted.
                Dim depreciatedHistory As List(Of DepreciationHistory) = dal.DepreciationHistory_Search(objHistory)

                If depreciatedHistory.Count > 0 Then
                    ' Only history dated on or before the cut-off counts, so a run for an earlier
                    ' date ignores later postings.
                    Dim depSelection As List(Of DepreciationHistory) = depreciatedHistory.FindAll(Function(p) p.dteDepreciationDate <= dteDepreciateTo)
                    Dim decAccumulationPreviouslyDepreciatedValue As Decimal = 0.00

                    Dim intloopCou As Integer = 0
                    For Each history In depSelection


                        ' Each history row carries one amount per method slot, and only the slot
                        ' for methodNo is summed. A methodNo outside 1 to 5 leaves the sum at
                        ' zero.
                        Select Case methodNo
                            Case 1
                                decAccumulationPreviouslyDepreciatedValue += history.decOtherValue1
                            Case 2
                                decAccumulationPreviouslyDepreciatedValue += history.decOtherValue2
                            Case 3
                                decAccumulationPreviouslyDepreciatedValue += history.decOtherValue3
                            Case 4
                                decAccumulationPreviouslyDepreciatedValue += history.decOtherValue4
                            Case 5
                                decAccumulationPreviouslyDepreciatedValue += history.decOtherValue5
                        End Select

                        intloopCou += 1
                        If intloopCou = depSelection.Count Then
                            Dim dteLastItrDate As Date = history.dteDepreciationDate
                        End If

                    Next


                    Dim numberOfyears As Object = 1


                    ' The life in years comes from the annual rate when one is set, otherwise from
                    ' intYears. For example, 20 percent gives 100 / 20 = 5 years, and 30 percent
                    ' gives about 3.3333 years.
                    If depreciationMethodExt.decPercentage <> 0 Then
                        numberOfyears = 100 / depreciationMethodExt.decPercentage
                    Else
                        numberOfyears = depreciationMethodExt.intYears
                    End If

                    Dim months As Integer
                    Dim days As Decimal = 0.00

                    ' Option 1 works in whole months. The Integer assignment rounds the life, so
                    ' 3.3333 × 12 = 39.999… becomes 40 months. Option 2 works in days. With any
                    ' other option value, neither branch runs, and depreciationAmount stays zero
                    ' further down.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        'Round to nearest number of months.
                        months = numberOfyears * 12
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        'Use actual number of days between dates.
                        Dim years As Integer = asset.dteDepreciateFrom.Value.Year
                        ' AddYears takes an Integer, so a fractional life is rounded here. The
                        ' loop then counts leap years from the start year through the end year
                        ' inclusive; a start in 2021 over 4 years scans 2021 to 2025 and finds one
                        ' leap year (2024).
                        Dim newYears As Integer = asset.dteDepreciateFrom.Value.AddYears(numberOfyears).Year
                        Dim yearCount As Integer = 0
                        For i = years To newYears
                            If Date.IsLeapYear(i) Then
                                yearCount += 1
                            End If
                        Next
                        ' intDays is the whole life in days including those leap days, for example
                        ' 4 × 365 + 1 = 1461.
                        intDays = (numberOfyears * 365) + yearCount

                        ' days becomes the average year length as a ratio of 365: 1461 / 4 =
                        ' 365.25, then / 365 ≈ 1.000685. It is multiplied by an elapsed day count
                        ' further down.
                        days = intDays / numberOfyears
                        days = days / 365
                    End If


                    Dim depreciationAmount As Decimal = 0
                    Dim calculatedPercentageValue As Decimal = 0.00
                    ' With an initial percentage, that share of the depreciable value is charged
                    ' in full in the first period and the remainder is spread over the life.
                    If depreciationMethodExt.decIniPercentage <> 0 Then
                        Dim initialAmount As Decimal = 0.00
                        Dim depreciatableValue As Decimal = 0
                        Dim calculatedSLVal As Decimal = 0
                        ' For example, a DepreciableValue of 12000 at 10 percent gives a lump of
                        ' 1200, leaving 10800 to spread.
                        calculatedSLVal = depreciationMethodExt.decIniPercentage * asset.DepreciableValue
                        calculatedSLVal = calculatedSLVal / 100
                        calculatedPercentageValue = calculatedSLVal
                        depreciatableValue = (asset.DepreciableValue - calculatedPercentageValue)
                        initialAmount = depreciatableValue

                        If companyOptions.intDepreciationCalculationMethod = 1 Then
                            Dim dtedeporFrom As Date = asset.dteDepreciateFrom
                            ' DateDiff by month counts month boundaries crossed, so the +1 makes
                            ' both the start and cut-off months count: 31 Jan to 1 Feb gives 1 + 1
                            ' = 2 periods. The cap keeps the total from running past the life.
                            Dim monDiff As Int64 = DateDiff(DateInterval.Month, dtedeporFrom, dteDepreciateTo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                            If monDiff > months Then
                                monDiff = months
                            End If
                            ' Each month adds remainder / months, and the first month also adds
                            ' the lump. Spreading 10800 over 60 months gives 180 a month, so three
                            ' months accrue 1200 + 540 = 1740.
                            For intPeriod As Integer = 1 To monDiff
                                depreciationAmount += If(intPeriod = 1, calculatedPercentageValue, 0) + (initialAmount / months)
                            Next
                        ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then

                            Dim dtedeppFrom As Date = asset.dteDepreciateFrom
                            ' Inclusive day count from start to cut-off, for example 1 Mar 2021 to
                            ' 28 Feb 2022 gives 364 + 1 = 365.
                            Dim iDays_OrgPlusOneYear As Int64 = DateDiff(DateInterval.Day, dtedeppFrom, dteDepreciateTo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                            ' Asset depreciation is going to be calculated using the days in the whole year.
                            Dim depYear As Integer = dtedeppFrom.Year
                            Dim dteHelp_MarchDate As Date

                            Dim iCurrentYear As Integer = dteDepreciateTo.Year
                            Dim iCounter As Integer = 0
                            Dim iLeapDayCount As Integer = 0
                            ' Counts each 29 Feb lying between the start and the cut-off
                            ' inclusive, across every year the range touches.
                            For iCounter = depYear To iCurrentYear
                                If Date.IsLeapYear(iCounter) Then
                                    dteHelp_MarchDate = New Date(iCounter, 2, 29)
                                    If dteHelp_MarchDate >= dtedeppFrom AndAlso dteHelp_MarchDate <= dteDepreciateTo Then
                                        iLeapDayCount += 1
                                    End If
                                End If
                            Next

                            ' Removing the leap days makes each elapsed year count as 365 days.
                            iDays_OrgPlusOneYear -= iLeapDayCount

                            days = days * iDays_OrgPlusOneYear
                            ' Since days = intDays / (years × 365) × elapsed, intDays cancels out,
                            ' and the spread part equals initialAmount × elapsed / (years × 365).
                            ' For the 365-day example over 4 years, that is a quarter of 10800 =
                            ' 2700, plus the lump.
                            depreciationAmount = (calculatedPercentageValue + ((initialAmount / intDays) * days))
                            ' Once the life has run out, the cumulative amount is held at the full
                            ' depreciable value.
                            If depreciationAmount > asset.DepreciableValue Then
                                depreciationAmount = asset.DepreciableValue
                            End If

                        End If
                    Else
                        If companyOptions.intDepreciationCalculationMethod = 1 Then
                            Dim dtedepreFrom As Date = asset.dteDepreciateFrom
                            ' Same inclusive month count and cap as above, but with no lump.
                            Dim monthDiff As Int64 = DateDiff(DateInterval.Month, dtedepreFrom, dteDepreciateTo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

                            If monthDiff > months Then
                                monthDiff = months
                            End If
                            For intPeriod As Integer = 1 To monthDiff
                                ' Straight line by month: 12000 over 60 months is 200 a month, so
                                ' three months accrue 600.
                                depreciationAmount += (asset.DepreciableValue / months)
                            Next
                        ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                            Dim dtedepreFrom As Date = asset.dteDepreciateFrom
                            ' Day-based straight line: inclusive days are counted, then 29 Febs
                            ' inside the range are removed below.
                            Dim datediff2 As Int64 = DateDiff(DateInterval.Day, dtedepreFrom, dteDepreciateTo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

                            Dim depYear As Integer = dtedepreFrom.Year
                            Dim dteHelp_MarchDate As Date

                            Dim iCurrentYear As Integer = dteDepreciateTo.Year
                            Dim iCounter As Integer = 0
                            Dim iLeapDayCount As Integer = 0

                            For iCounter = depYear To iCurrentYear
                                If Date.IsLeapYear(iCounter) Then
                                    dteHelp_MarchDate = New Date(iCounter, 2, 29)
                                    If dteHelp_MarchDate >= dtedepreFrom AndAlso dteHelp_MarchDate <= dteDepreciateTo Then
                                        iLeapDayCount += 1
                                    End If
                                End If
                            Next
                            datediff2 -= iLeapDayCount
                            days = days * datediff2
                            ' As with the lump case, intDays cancels, so the cumulative amount is
                            ' DepreciableValue × elapsed / (years × 365), capped at the full
                            ' value.
                            depreciationAmount = (asset.DepreciableValue / intDays) * days
                            Dim decCalc As Decimal = depreciationAmount
                            If decCalc > asset.DepreciableValue Then
                                depreciationAmount = asset.DepreciableValue
                            End If

                        End If
                    End If


                    Dim accumulation_valueToBook As Decimal

                    ' The opening accumulated depreciation for this method slot is treated as
                    ' already booked.
                    accumulation_valueToBook = GetOpeningAccumulatedDepreciation(methodNo, objAsset)

                    ' Get the accumulation of previous months, where the end month is the dteDepreciateTo
                    ' Subtract that from the above amount and insert it.
                    Dim depreciationCalculated As Decimal = depreciationAmount - (decAccumulationPreviouslyDepreciatedValue + accumulation_valueToBook)

                    ' The net posting is cumulative due minus history and opening amounts, rounded
                    ' to two decimals only at this point. For example, 1740 due with 1380 in
                    ' history and 0 opening posts 360.
                    depreciationCalculated = Math.Round(depreciationCalculated, 2)

                    'calculationsMethod is from the false case
                    If blnFirstRun = False Then
                        ' On later runs, the per-asset list may already hold this asset's pair for
                        ' the same date, so matching rows are topped up instead of duplicated.
                        Dim setMethod As Boolean = False

                        For Each itm As Depreciation In calculationsMethod
                            ' A row matches on date, asset code, asset type and the account number
                            ' extracted from AccNumber. The row on intDepAccNo takes the amount as
                            ' a credit and the one on intExpAccNo as a debit, matching the True
                            ' and False flags given to new rows below.
                            If itm.TransactionDate = dteDepreciateTo And
                            itm.Asset.strAssetCode = asset.strAssetCode And
                            itm.AssetType = asset.strCode And
                            mSysFunctions.GetAccountNumber(itm.AccNumber) = asset.intDepAccNo Then
                                calc = itm
                                calc.Credit += depreciationCalculated
                                'Set the calculationsNew to first clear the exisiting records
                                'then set the updated values - true case
                                calculationsNew.Add(calc)
                                ' Updated rows are also collected in calculationsNew, which may
                                ' replace calculationsMethod at the end.
                                setMethod = True

                            ElseIf itm.TransactionDate = dteDepreciateTo And
                            itm.Asset.strAssetCode = asset.strAssetCode And
                            itm.AssetType = asset.strCode And
                            mSysFunctions.GetAccountNumber(itm.AccNumber) = asset.intExpAccNo Then
                                calc = itm
                                ' Expense-side counterpart of the credit update above, also added
                                ' to calculationsNew.
                                calc.Debit += depreciationCalculated
                                'Same as above
                                calculationsNew.Add(calc)
                                setMethod = True
                            End If
                        Next
                        'just to be sure that it doesn't already exists
                        If setMethod = False Then
                            ' No existing row matched, so a fresh pair with the same amount is
                            ' appended: the intDepAccNo row flagged True and the intExpAccNo row
                            ' flagged False.
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, depreciationCalculated, asset, Nothing)
                            calculationsMethod.Add(calc)

                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, depreciationCalculated, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else
                        ' On the first run no lookup is made, and the pair is always appended.
                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, depreciationCalculated, asset, Nothing)
                        calculationsMethod.Add(calc)

                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, depreciationCalculated, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    ' The general ledger list is only touched when blnUpdateGLCode is set;
                    ' otherwise calculationsMethodGL and calculationsGL are left as passed in.
                    If blnUpdateGLCode Then
                        If blnFirstRun = False Then
                            Dim setMethod As Boolean = False

                            For Each itm As Depreciation In calculationsMethodGL
                                ' GL rows match on date, type and account only, not on asset code.
                                ' Assets of the same type posting on the same date therefore
                                ' accumulate into one pair of GL rows.
                                If itm.TransactionDate = dteDepreciateTo And
                                itm.AssetType = asset.strCode And
                                mSysFunctions.GetAccountNumber(itm.AccNumber) = asset.intDepAccNo Then
                                    calc = itm
                                    calc.Credit += depreciationCalculated
                                    ' Updated GL rows go into calculationsGL, which may replace
                                    ' calculationsMethodGL at the end.
                                    calculationsGL.Add(calc)
                                    setMethod = True

                                ElseIf itm.TransactionDate = dteDepreciateTo And
                                itm.AssetType = asset.strCode And
                                mSysFunctions.GetAccountNumber(itm.AccNumber) = asset.intExpAccNo Then
                                    calc = itm
                                    calc.Debit += depreciationCalculated
                                    calculationsGL.Add(calc)
                                    setMethod = True
                                End If
                            Next
                            'just to be sure that it doesn't already exists
                            If setMethod = False Then
                                ' No GL row for this type, accounts and date exists yet, so a new
                                ' pair is started with this asset's amount.
                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, depreciationCalculated, asset, Nothing)
                                calculationsMethodGL.Add(calc)

                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, depreciationCalculated, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else
                            ' First run: the GL pair is appended without searching for existing
                            ' rows.
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, depreciationCalculated, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, depreciationCalculated, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If
                    End If

                    ' Records the net amount in the history slot matching methodNo, the same slot
                    ' summed from history above. A methodNo outside 1 to 5 records nothing.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, depreciationCalculated, 0, 0, 0, 0)
                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, depreciationCalculated, 0, 0, 0)
                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, depreciationCalculated, 0, 0)
                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, depreciationCalculated, 0)
                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, 0, depreciationCalculated)
                    End Select

                Else

                    ' No stored history for the asset. The cumulative amount is worked out exactly
                    ' as in the branch above, so any change to one formula must be made in both
                    ' places.
                    Dim numberOfyearsfd As Object = 1

                    If depreciationMethodExt.decPercentage <> 0 Then
                        numberOfyearsfd = 100 / depreciationMethodExt.decPercentage
                    Else
                        numberOfyearsfd = depreciationMethodExt.intYears
                    End If

                    Dim monthsfd As Integer
                    Dim daysfd As Decimal = 0.00

                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        'Round to nearest number of months.
                        monthsfd = numberOfyearsfd * 12
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        'Use actual number of days between dates.
                        Dim yearsfd As Integer = asset.dteDepreciateFrom.Value.Year
                        ' As above, the life is rounded to whole years for AddYears, and leap
                        ' years are counted over that inclusive span.
                        Dim newYearsfd As Integer = asset.dteDepreciateFrom.Value.AddYears(numberOfyearsfd).Year
                        Dim yearCountfd As Integer = 0
                        For i = yearsfd To newYearsfd
                            If Date.IsLeapYear(i) Then
                                yearCountfd += 1
                            End If
                        Next
                        ' Total life in days, then the average-year ratio to 365, for example 1461
                        ' days over 4 years giving about 1.000685.
                        intDays = (numberOfyearsfd * 365) + yearCountfd

                        daysfd = intDays / numberOfyearsfd
                        daysfd = daysfd / 365
                    End If

                    Dim depreciationAmountfd As Decimal = 0
                    Dim calculatedPercentageValuefd As Decimal = 0.00

                    ' Lump-plus-remainder split, identical to the history branch: 10 percent of
                    ' 12000 gives 1200 now and 10800 spread.
                    If depreciationMethodExt.decIniPercentage <> 0 Then
                        Dim initialAmount As Decimal = 0.00
                        Dim depreciatableValue As Decimal = 0
                        Dim calculatedSLVal As Decimal = 0
                        calculatedSLVal = depreciationMethodExt.decIniPercentage * asset.DepreciableValue
                        calculatedSLVal = calculatedSLVal / 100
                        calculatedPercentageValuefd = calculatedSLVal
                        depreciatableValue = (asset.DepreciableValue - calculatedPercentageValuefd)
                        initialAmount = depreciatableValue


                        If companyOptions.intDepreciationCalculationMethod = 1 Then
                            Dim dtedeporFrom As Date = asset.dteDepreciateFrom
                            ' Inclusive month count capped at the life; the first month also
                            ' carries the lump.
                            Dim monDiff As Int64 = DateDiff(DateInterval.Month, dtedeporFrom, dteDepreciateTo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

                            If monDiff > monthsfd Then
                                monDiff = monthsfd
                            End If
                            For intPeriod As Integer = 1 To monDiff
                                depreciationAmountfd += If(intPeriod = 1, calculatedPercentageValuefd, 0) + (initialAmount / monthsfd)
                            Next
                        ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then

                            Dim dtedeppFrom As Date = asset.dteDepreciateFrom
                            ' Inclusive day count from start to cut-off, reduced by the 29 Febs
                            ' inside that range.
                            Dim iDays_OrgPlusOneYear As Int64 = DateDiff(DateInterval.Day, dtedeppFrom, dteDepreciateTo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                            ' Asset depreciation is going to be calculated using the days in the whole year.
                            Dim depYear As Integer = dtedeppFrom.Year
                            Dim dteHelp_MarchDate As Date

                            Dim iCurrentYear As Integer = dteDepreciateTo.Year
                            Dim iCounter As Integer = 0
                            Dim iLeapDayCount As Integer = 0
                            For iCounter = depYear To iCurrentYear
                                If Date.IsLeapYear(iCounter) Then
                                    dteHelp_MarchDate = New Date(iCounter, 2, 29)
                                    If dteHelp_MarchDate >= dtedeppFrom AndAlso dteHelp_MarchDate <= dteDepreciateTo Then
                                        iLeapDayCount += 1
                                    End If
                                End If
                            Next

                            iDays_OrgPlusOneYear -= iLeapDayCount

                            daysfd = daysfd * iDays_OrgPlusOneYear
                            ' The spread part reduces to initialAmount × elapsed / (years × 365),
                            ' capped at the full depreciable value.
                            depreciationAmountfd = (calculatedPercentageValuefd + ((initialAmount / intDays) * daysfd))
                            If depreciationAmountfd > asset.DepreciableValue Then
                                depreciationAmountfd = asset.DepreciableValue
                            End If
                        End If

                    Else
                        If companyOptions.intDepreciationCalculationMethod = 1 Then

                            Dim dtedepreFrom As Date = asset.dteDepreciateFrom
                            ' Straight line by month without a lump, with the month count capped
                            ' at the life.
                            Dim monthDiff As Int64 = DateDiff(DateInterval.Month, dtedepreFrom, dteDepreciateTo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

                            If monthDiff > monthsfd Then
                                monthDiff = monthsfd
                            End If
                            For intPeriod As Integer = 1 To monthDiff
                                depreciationAmountfd += (asset.DepreciableValue / monthsfd)
                            Next

                        ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                            Dim dtedepreFrom As Date = asset.dteDepreciateFrom
                            ' Day-based straight line: inclusive days minus 29 Febs, scaled by the
                            ' average-year ratio.
                            Dim datediff2 As Int64 = DateDiff(DateInterval.Day, dtedepreFrom, dteDepreciateTo, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

                            Dim depYear As Integer = dtedepreFrom.Year
                            Dim dteHelp_MarchDate As Date

                            Dim iCurrentYear As Integer = dteDepreciateTo.Year
                            Dim iCounter As Integer = 0
                            Dim iLeapDayCount As Integer = 0

                            For iCounter = depYear To iCurrentYear
                                If Date.IsLeapYear(iCounter) Then
                                    dteHelp_MarchDate = New Date(iCounter, 2, 29)
                                    If dteHelp_MarchDate >= dtedepreFrom AndAlso dteHelp_MarchDate <= dteDepreciateTo Then
                                        iLeapDayCount += 1
                                    End If
                                End If
                            Next
                            datediff2 -= iLeapDayCount
                            daysfd = daysfd * datediff2
                            ' Reduces to DepreciableValue × elapsed / (years × 365) and is capped
                            ' at the full value.
                            depreciationAmountfd = (asset.DepreciableValue / intDays) * daysfd
                            Dim decCalc As Decimal = depreciationAmountfd
                            If decCalc > asset.DepreciableValue Then
                                depreciationAmountfd = asset.DepreciableValue
                            End If

                        End If

                    End If

                    ' Most likely the first run through case of the asset calculation.
                    Dim accumulation_valueToBookfd As Decimal

                    ' Only the opening figure is deducted here, because there is no stored history
                    ' to subtract.
                    accumulation_valueToBookfd = GetOpeningAccumulatedDepreciation(methodNo, objAsset)

                    ' Get the accumulation of previous months, where the end month is the dteDepreciateTo
                    ' Subtract that from the above amount and insert it.
                    Dim depreciationCalculated As Decimal = depreciationAmountfd - accumulation_valueToBookfd

                    ' For example, 600 due with an opening figure of 200 posts 400, rounded to two
                    ' decimals.
                    depreciationCalculated = Math.Round(depreciationCalculated, 2)

                    'calculationsMethod is from the false case
                    If blnFirstRun = False Then
                        ' Same merge rule as in the history branch: top up a matching row on date,
                        ' asset code, type and account, otherwise append a new pair.
                        Dim setMethod As Boolean = False

                        For Each itm As Depreciation In calculationsMethod
                            If itm.TransactionDate = dteDepreciateTo And
                            itm.Asset.strAssetCode = asset.strAssetCode And
                            itm.AssetType = asset.strCode And
                            mSysFunctions.GetAccountNumber(itm.AccNumber) = asset.intDepAccNo Then
                                calc = itm
                                ' Credit side on intDepAccNo; the matched row is also added to
                                ' calculationsNew.
                                calc.Credit += depreciationCalculated
                                'Set the calculationsNew to first clear the exisiting records
                                'then set the updated values - true case
                                calculationsNew.Add(calc)
                                setMethod = True

                            ElseIf itm.TransactionDate = dteDepreciateTo And
                            itm.Asset.strAssetCode = asset.strAssetCode And
                            itm.AssetType = asset.strCode And
                            mSysFunctions.GetAccountNumber(itm.AccNumber) = asset.intExpAccNo Then
                                calc = itm
                                ' Debit side on intExpAccNo, handled the same way.
                                calc.Debit += depreciationCalculated
                                'Same as above
                                calculationsNew.Add(calc)
                                setMethod = True
                            End If
                        Next
                        'just to be sure that it doesn't already exists
                        If setMethod = False Then
                            ' Nothing matched, so the True/False pair is appended with the net
                            ' amount.
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, depreciationCalculated, asset, Nothing)
                            calculationsMethod.Add(calc)

                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, depreciationCalculated, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else
                        ' First run always appends the pair without searching.
                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, depreciationCalculated, asset, Nothing)
                        calculationsMethod.Add(calc)

                        calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, depreciationCalculated, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    ' GL merge, keyed by date, type and account without asset code, so several
                    ' assets of one type share a row pair.
                    If blnUpdateGLCode Then
                        'calculationsMethodGL is from the false case
                        If blnFirstRun = False Then
                            Dim setMethod As Boolean = False

                            For Each itm As Depreciation In calculationsMethodGL
                                If itm.TransactionDate = dteDepreciateTo And
                                itm.AssetType = asset.strCode And
                                mSysFunctions.GetAccountNumber(itm.AccNumber) = asset.intDepAccNo Then
                                    calc = itm
                                    calc.Credit += depreciationCalculated
                                    'Set the calculationsNew to first clear the exisiting records
                                    'then set the updated values - true case
                                    calculationsGL.Add(calc)
                                    setMethod = True

                                ElseIf itm.TransactionDate = dteDepreciateTo And
                                itm.AssetType = asset.strCode And
                                mSysFunctions.GetAccountNumber(itm.AccNumber) = asset.intExpAccNo Then
                                    calc = itm
                                    calc.Debit += depreciationCalculated
                                    'Same as above
                                    calculationsGL.Add(calc)
                                    setMethod = True
                                End If
                            Next
                            'just to be sure that it doesn't already exists
                            If setMethod = False Then
                                ' No GL row found for this date, type and accounts, so a new pair
                                ' is appended.
                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, depreciationCalculated, asset, Nothing)
                                calculationsMethodGL.Add(calc)

                                calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, depreciationCalculated, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else
                            ' First run: the GL pair is appended without searching for existing
                            ' rows.
                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, depreciationCalculated, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                            calc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, depreciationCalculated, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If
                    End If

                    ' Stores the net amount in the slot for methodNo, which later runs read back
                    ' through decOtherValue1 to decOtherValue5.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, depreciationCalculated, 0, 0, 0, 0)
                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, depreciationCalculated, 0, 0, 0)
                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, depreciationCalculated, 0, 0)
                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, depreciationCalculated, 0)
                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, 0, depreciationCalculated)
                    End Select
                End If

                'update the calculationsMethod with the new values if they match
                If calculationsMethod.Count = calculationsNew.Count Then
                    ' When calculationsNew holds as many rows as calculationsMethod, the caller's
                    ' list is replaced by calculationsNew through the ByRef parameter. Otherwise
                    ' the per-asset list keeps its rows, including any pair just appended.
                    calculationsMethod = calculationsNew
                End If

                ' Same count check for the GL lists: calculationsGL replaces calculationsMethodGL
                ' only when their counts are equal.
                If calculationsMethodGL.Count = calculationsGL.Count Then
                    calculationsMethodGL = calculationsGL
                End If

            End If

        Catch ex As Exception
            ' Any exception is shown in a dialog over parentForm and not rethrown. Rows and
            ' history added before the failure stay in place.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

End Class
End Namespace
