' Computes reducing-balance depreciation for an asset up to a given date, either by whole months
' or prorated by days. It walks the financial years from the asset's depreciate-from date, and
' each year's charge lowers the value that the next year depreciates. It then adds a partial
' charge for the final year, measured from dteCurrentYearBegan. The class fields
' dteCurrentYearBegan and dteCurrentYearEnds fix the financial year boundaries. The total is then
' offset by the initial value, the history amount and the method opening balance.
Imports System.Data.EnumExtension
Imports C1.Win.C1FlexGrid
Imports Palladium.DataAccess.Repository
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports C1.C1Excel
Imports NorreLio.PalladiumEnterprise.Palladium.BUSINESS_SUBCLASS
Imports RennoLia
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings.mSysVarConstants
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' methodNo defaults to 0, so HasValue is true unless Nothing is passed explicitly; only a
    ''' Nothing argument selects the branches that subtract the residual value.
    ''' </summary>
    Private Function CalculateReducingBalanceDepreciationAmount(ByVal decDepreciableValue As Decimal, ByVal decInitialValue As Decimal, ByVal decTotalHistoryAmount As Decimal, ByVal dteDepreciateTo As Date, ByVal objAsset As Asset, ByVal depreciationMethodExt As DepreciationMethodExt, ByVal depreMethod As PL_DepreciationCalculationMethod, ByVal decMethodOpeningBalance As Decimal, Optional ByVal methodNo As Integer? = 0) As Decimal
        Dim decDepreciationAmount As Decimal = 0

        ' DateDiff by year counts calendar year boundaries crossed, not full twelve-month spans.
        Dim intYearsAfterStartDate As Integer = DateDiff(DateInterval.Year, objAsset.dteDepreciateFrom.Value, dteDepreciateTo)
        Dim intAddYear As Integer = 0
        ' When the target date falls in the current year-end's year, the loop covers one fewer
        ' year because the final partial step below handles that year; e.g. a difference of 4
        ' gives i = 0 to 2 here, and 0 to 3 otherwise. If the difference is below intAddYear, the
        ' loop does not run.
        If dteDepreciateTo.Year = dteCurrentYearEnds.Year Then
            intAddYear = 2
        Else
            intAddYear = 1
        End If

        Dim dteCurrent As Date = objAsset.dteDepreciateFrom.Value
        ' The first period ends on the last day of the year-end month in the start year, and
        ' DaysInMonth handles leap Februaries.
        Dim dteNext As Date = New Date(dteCurrent.Year, dteCurrentYearEnds.Month, Date.DaysInMonth(dteCurrent.Year, dteCurrentYearEnds.Month))

        Dim decDepreciationForYear As Decimal = 0

        'If next date is less than current date, the we add another year to next date
        If dteNext < dteCurrent Then
            dteNext = New Date(dteNext.Year + 1, dteNext.Month, Date.DaysInMonth(dteNext.Year + 1, dteNext.Month))
        End If

        ' Iteration 0 covers the possibly partial first period from the start date, and later
        ' iterations each advance one whole year.
        For i As Integer = 0 To intYearsAfterStartDate - intAddYear
            If i > 0 Then
                dteCurrent = dteNext.AddDays(1)
                dteNext = New Date(dteNext.Year + 1, dteNext.Month, Date.DaysInMonth(dteNext.Year + 1, dteNext.Month))
            End If

            If depreMethod = PL_DepreciationCalculationMethod.ReducingBalance Then
                If methodNo.HasValue Then
                    ' The annual percentage is spread per month, counting both end months; e.g. a
                    ' period from 1 Mar to 31 Dec gives 9 + 1 = 10 months, so 1000 at 20% yields
                    ' 1000*20/100/12*10 ≈ 166.67.
                    decDepreciationForYear = (((decDepreciableValue * depreciationMethodExt.decPercentage) / 100) / 12) * (DateDiff(DateInterval.Month, dteCurrent, dteNext) + 1)
                Else

                    decDepreciationForYear = ((((decDepreciableValue - objAsset.decResidualValue) * depreciationMethodExt.decPercentage) / 100) / 12) * (DateDiff(DateInterval.Month, dteCurrent, dteNext) + 1)
                End If
            ElseIf depreMethod = PL_DepreciationCalculationMethod.PerDay Then

                Dim dteCurrentTemp As Date = dteNext.AddYears(-1)
                dteCurrentTemp = dteCurrentTemp.AddDays(1)
                ' This counts the days of the full financial year ending on dteNext, inclusive
                ' (365 or 366), and uses them as the daily divisor.
                Dim numOfDaysBetweenDates = DateDiff(DateInterval.Day, dteCurrentTemp, dteNext) + 1

                If methodNo.HasValue Then 'RunningBalance(Revaluation class could have updated decDepreciableValue already)not initialValue
                    decDepreciationForYear = ((((decDepreciableValue * depreciationMethodExt.decPercentage) / 100) / numOfDaysBetweenDates) * (DateDiff(DateInterval.Day, dteCurrent, dteNext) + 1))
                Else

                    decDepreciationForYear = ((((decDepreciableValue - objAsset.decResidualValue) * depreciationMethodExt.decPercentage) / 100) / numOfDaysBetweenDates) * (DateDiff(DateInterval.Day, dteCurrent, dteNext) + 1)
                End If

            End If
            ' Lowering the depreciable value makes each later period's charge smaller, which is
            ' what makes the balance reducing.
            decDepreciableValue -= decDepreciationForYear
            decDepreciationAmount += decDepreciationForYear
        Next

        'Continue with the year where depreciation should end
        If depreMethod = PL_DepreciationCalculationMethod.ReducingBalance Then
            If methodNo.HasValue Then
                ' The final period runs from the start of the current financial year to
                ' dteDepreciateTo, counting both end months.
                decDepreciationForYear = (((decDepreciableValue * depreciationMethodExt.decPercentage) / 100) / 12) * (DateDiff(DateInterval.Month, dteCurrentYearBegan, dteDepreciateTo) + 1)
            Else
                decDepreciationForYear = ((((decDepreciableValue - objAsset.decResidualValue) * depreciationMethodExt.decPercentage) / 100) / 12) * (DateDiff(DateInterval.Month, dteCurrentYearBegan, dteDepreciateTo) + 1)
            End If
        ElseIf depreMethod = PL_DepreciationCalculationMethod.PerDay Then

            ' Here the divisor is the length of the current financial year, not the year ending at
            ' dteNext.
            Dim numOfDaysBetweenDates = DateDiff(DateInterval.Day, dteCurrentYearBegan, dteCurrentYearEnds) + 1

            If methodNo.HasValue Then

                decDepreciationForYear = (((decDepreciableValue * depreciationMethodExt.decPercentage) / 100) / numOfDaysBetweenDates) * (DateDiff(DateInterval.Day, dteCurrentYearBegan, dteDepreciateTo) + 1)

            Else 'not reducing RunningBalance i.e. initialvalue

                decDepreciationForYear = (((decDepreciableValue - objAsset.decResidualValue) * depreciationMethodExt.decPercentage) / 100) / numOfDaysBetweenDates * (DateDiff(DateInterval.Day, dteCurrentYearBegan, dteDepreciateTo) + 1)
            End If

        End If

        decDepreciableValue -= decDepreciationForYear
        decDepreciationAmount += decDepreciationForYear

        ' e.g. a total of 300, initial value 1000, history 200 and opening balance 50 give 300 +
        ' 1000 - 200 - 50 = 1050.
        decDepreciationAmount = decDepreciationAmount + decInitialValue - decTotalHistoryAmount - decMethodOpeningBalance

        Return decDepreciationAmount
    End Function

End Class
End Namespace
