#Region " Imports "

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports Palladium.BusinessService
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.BusinessService.BusinessServiceClass
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Views
Imports NorreLio.PalladiumEnterprise.Services
Imports Palladium.Calculations

#End Region

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class ucDepreciateAssets
        Inherits System.Windows.Controls.UserControl

#Region " Methods "

        ''' <summary>
        ''' Calculates the depreciation per method
        ''' </summary>
        Private Sub CalculateDepreciationOfRevaluation(ByVal intMethodNo As Integer,
                                          ByVal objAsset As Asset,
                                          ByVal blnUpdateGLCode As Boolean,
                                          ByVal objMethod As DepreciationMethodExt,
                                          ByVal intDays As Integer,
                                          ByVal objDepreciableAsset As DepreciatableAsset,
                                          ByVal blnFirstRun As Boolean,
                                          ByVal dteDepreciateTo As Date,
                                          ByVal objCalc As Depreciation,
                                          ByVal colCalculationsGL As List(Of Depreciation),
                                          ByVal colCalculationsNew As List(Of Depreciation),
                                          ByRef colCalculationsMethod As List(Of Depreciation),
                                          ByRef colCalculationsMethodGL As List(Of Depreciation))
            Dim mintFinYearEnd As Integer
            Try
                ' When dteDepreciateFrom is Nothing the lifted comparison yields Nothing, which If
                ' treats as False, so nothing is posted and no history is built. The same happens
                ' when the to date is before the from date.
                If dteDepreciateTo >= objDepreciableAsset.dteDepreciateFrom Then
                    Dim objDepreciationHistory As New DepreciationHistory
                    objDepreciationHistory.strAssetCode = objDepreciableAsset.strAssetCode
                    Dim colDepreciation As List(Of DepreciationHistory) = dal.DepreciationHistory_Search(objDepreciationHistory)
                    Dim intDepreciationCount As Integer = colDepreciation.Count
                    ' The filter keeps only history dated in the same calendar year as the to date
                    ' and in an earlier month. The current month's row, later months and all
                    ' earlier years are left out. A history row with an empty date throws on
                    ' .Value and ends in the catch block.
                    Dim colDepreciationFiltered As List(Of DepreciationHistory)
                    If colDepreciation.Count > 0 Then
                        ' Let's filter out all previous months of the current year
                        ' Get the date from depreciation calculation
                        colDepreciationFiltered = colDepreciation.FindAll(Function(t) t.dteDepreciationDate.Value.Year = dteDepreciateTo.Year AndAlso t.dteDepreciationDate.Value.Month < dteDepreciateTo.Month)
                        ' Calculate the Total Accumulated Depreciation of previous months of the current year
                        Dim mdecTotalAccumulatedDepreciation As Decimal = 0
                        Dim x = 0
                        For Each d In colDepreciationFiltered
                            ' Each method number reads its own history column. A method number
                            ' outside 1 to 5 adds nothing here and also records no history below.
                            Select Case intMethodNo
                                Case 1
                                    mdecTotalAccumulatedDepreciation = mdecTotalAccumulatedDepreciation + d.decOtherValue1
                                Case 2
                                    mdecTotalAccumulatedDepreciation = mdecTotalAccumulatedDepreciation + d.decOtherValue2

                                Case 3
                                    mdecTotalAccumulatedDepreciation = mdecTotalAccumulatedDepreciation + d.decOtherValue3

                                Case 4
                                    mdecTotalAccumulatedDepreciation = mdecTotalAccumulatedDepreciation + d.decOtherValue4

                                Case 5
                                    mdecTotalAccumulatedDepreciation = mdecTotalAccumulatedDepreciation + d.decOtherValue5

                            End Select
                            x = x + 1

                            ' This ends up holding the month of the last filtered row in list
                            ' order. That is not necessarily the latest month.
                            If x = colDepreciationFiltered.Count Then
                                mintFinYearEnd = d.dteDepreciationDate.Value.Month

                            End If
                        Next

                        ' Declared as Object so that a fractional life from the percentage (for
                        ' example 100 / 40 = 2.5) keeps its fraction until it is converted below.
                        Dim intNumberOfYears As Object = 1

                        ' A non-zero percentage overrides intYears. Example: 20% gives 5 years.
                        ' With both at zero, months mode clamps the month count to zero and posts
                        ' nothing before any division happens. Days mode divides by zero and ends
                        ' in the error dialog.
                        If objMethod.decPercentage <> 0 Then
                            intNumberOfYears = 100 / objMethod.decPercentage
                        Else
                            intNumberOfYears = objMethod.intYears
                        End If

                        'Notes. Rows in the DepreciationMethods Table are all set to either Days or Years if Percentage is present in the row then use percentage select year value
                        'If the Years spesified is a non intiger value for example 2.5 we have to calculate the days the 5 months is represent in a year
                        'So to calculate months in this case we mutiliy years with a 12 to get the month value. 
                        'Example 2.7 Years
                        'rounding up the days as well. ToInteger will do

                        Dim intNumberOfMonths As Integer
                        ' This stays zero in months mode and is only used by the days formulas.
                        Dim monthsPart As Decimal = 0

                        'Calculating days for methods from Jan to Dec
                        If companyOptions.intDepreciationCalculationMethod = 1 Then
                            ' The Object value is converted to Integer with rounding. Example: 15%
                            ' gives 6.6667 years × 12 = 80 months, and 30% gives 40 months.
                            intNumberOfMonths = intNumberOfYears * 12
                        ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then

                            'Calculate the number of days since the depreciation from date till a year is over
                            Dim intStartYear As Integer = objDepreciableAsset.dteDepreciateFrom.Value.Year
                            ' AddYears takes an Integer, so a fractional year count is rounded
                            ' with banker's rounding. 2.5 becomes 2 and 2.7 becomes 3. Every leap
                            ' year in the inclusive calendar-year range is counted, whether or not
                            ' 29 February falls inside the life. Example: from 1 Jul 2023 for 3
                            ' years covers 2023 to 2026, which gives 1 leap year.
                            Dim endDate As Date = objDepreciableAsset.dteDepreciateFrom.Value.AddYears(intNumberOfYears)
                            Dim intEndYear As Integer = endDate.Year
                            Dim leapDays As Integer = 0

                            For year As Integer = intStartYear To intEndYear
                                If DateTime.IsLeapYear(year) Then
                                    leapDays = leapDays + 1
                                End If
                            Next

                            ' The incoming intDays argument is never read. In days mode it is
                            ' overwritten here; in months mode it is unused. A fractional year
                            ' count is rounded to an Integer on assignment.
                            intDays = (intNumberOfYears * 365) + leapDays

                            ' Makes a pro-rata months amount depending on the days percentage of year
                            monthsPart = intDays / intNumberOfYears
                            ' Get the percentage of the year number of days - ex:2.5 / 365 = 0.794520
                            monthsPart = monthsPart / 365
                        End If

                        Dim decDepreciationValue As Decimal = 0
                        ' decIniPercentage is nullable. It is tested for Nothing first, and
                        ' AndAlso stops before the comparison with zero.
                        If objMethod.decIniPercentage IsNot Nothing AndAlso objMethod.decIniPercentage <> 0 Then
                            Dim initialDepreciationValue As Decimal = 0
                            ' Example: 20% of 50,000 gives an initial amount of 10,000. The
                            ' remaining 40,000 is spread over the life.
                            Dim decIniPercentageAmount As Decimal = ((objMethod.decIniPercentage * objAsset.decDepreciableValue) / 100)
                            initialDepreciationValue = (objAsset.decDepreciableValue - decIniPercentageAmount)


                            If companyOptions.intDepreciationCalculationMethod = 1 Then
                                'Calculate the number of months since the depreciation from date
                                Dim intMonths As Long = DateAndTime.DateDiff(DateInterval.Month, CDate(objDepreciableAsset.dteDepreciateFrom), dteDepreciateTo) + 1

                                ' This caps the count at the asset life. Once the life has passed,
                                ' the cumulative figure stops growing.
                                If intMonths > intNumberOfMonths Then
                                    intMonths = intNumberOfMonths
                                End If

                                'Calculcate total depreciation amount so far
                                For intMonth As Integer = 1 To intMonths
                                    decDepreciationValue = decDepreciationValue + If(intMonth = 1, decIniPercentageAmount, 0D) + (initialDepreciationValue / intNumberOfMonths)
                                Next

                            ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                                'Calculate the number of days since the depreciation from date
                                Dim lngDaysOLD As Long = DateAndTime.DateDiff(DateInterval.Day, CDate(objDepreciableAsset.dteDepreciateFrom), dteDepreciateTo) + 1

                                ' Check if the list of days contains any leap years, and if yes, deduct the number of leap days from
                                ' the total days count
                                Dim intStartYear As Integer = objDepreciableAsset.dteDepreciateFrom.Value.Year
                                Dim intEndYear As Integer = dteDepreciateTo.Year
                                Dim intLeapDays As Integer = 0

                                For year As Integer = intStartYear To intEndYear
                                    If (System.DateTime.IsLeapYear(year)) Then
                                        Dim leapDay As Date = New Date(year, 2, 29)

                                        ' Only a 29 February inside the inclusive from/to range is
                                        ' removed. Every elapsed year then counts as 365 days.
                                        ' Example: 1 Jan 2024 to 31 Dec 2024 gives 366 - 1 = 365.
                                        If leapDay >= CDate(objDepreciableAsset.dteDepreciateFrom) AndAlso leapDay <= dteDepreciateTo Then
                                            intLeapDays = intLeapDays + 1
                                        End If
                                    End If
                                Next
                                lngDaysOLD = lngDaysOLD - intLeapDays

                                ' Scaling by the elapsed days cancels the leap days that were
                                ' added to intDays. The result is value × elapsed days / (years ×
                                ' 365). Example: 10,000 over 5 years from 1 Jan 2023 gives intDays
                                ' = 1827 and monthsPart = 1.0010959. After 100 days this gives
                                ' 10,000 / 1827 × 100.10959 = 547.95.
                                monthsPart = monthsPart * lngDaysOLD

                                ' Get the Total Depreciation since last depreciation date - 
                                ' ex: intDays = 365 + 1 = 366 ; lngDaysOLD = 59 ; monthsPart = 0.028672
                                ' So depreciation per day = 0.794520/366 = 0.0021706  *  59 = 0.12911
                                ' 0.0021706 because a year has 365 days and  depreciation has been accessed until 01/03/YYYY which is 59 days in a year
                                decDepreciationValue = decIniPercentageAmount + (initialDepreciationValue / intDays) * monthsPart
                                If decDepreciationValue > objAsset.decDepreciableValue Then
                                    decDepreciationValue = objAsset.decDepreciableValue
                                End If
                            End If

                        Else ' This is the case where there is no initial percentage

                            'Following case statement if check which method is currently using to depreciate the assets, like months/days.
                            If companyOptions.intDepreciationCalculationMethod = 1 Then
                                'Calculate the number of months since the depreciation from date
                                Dim intMonths As Long = DateAndTime.DateDiff(DateInterval.Month, CDate(objDepreciableAsset.dteDepreciateFrom), dteDepreciateTo) + 1

                                If intMonths > intNumberOfMonths Then
                                    intMonths = intNumberOfMonths
                                End If

                                For intMonth As Integer = 1 To intMonths
                                    ' This equals value × elapsed months / life months. Example:
                                    ' 12,000 over 60 months after 3 months gives 600. A zero life
                                    ' never divides here, because the month count was clamped to
                                    ' zero above.
                                    decDepreciationValue = decDepreciationValue + (objAsset.decDepreciableValue / intNumberOfMonths)
                                Next

                            ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                                'Calculate the number of days since the depreciation from date
                                Dim lngDaysOLD As Long = DateAndTime.DateDiff(DateInterval.Day, CDate(objDepreciableAsset.dteDepreciateFrom), dteDepreciateTo) + 1

                                ' Check if the list of days contains any leap years, and if yes, deduct the number of leap days from
                                ' the total days count
                                Dim intStartYear As Integer = objDepreciableAsset.dteDepreciateFrom.Value.Year
                                Dim intEndYear As Integer = dteDepreciateTo.Year
                                Dim intLeapDays As Integer = 0

                                For year As Integer = intStartYear To intEndYear
                                    If (System.DateTime.IsLeapYear(year)) Then
                                        Dim leapDay As Date = New Date(year, 2, 29)

                                        If leapDay >= CDate(objDepreciableAsset.dteDepreciateFrom) AndAlso leapDay <= dteDepreciateTo Then
                                            intLeapDays = intLeapDays + 1
                                        End If
                                    End If
                                Next
                                lngDaysOLD = lngDaysOLD - intLeapDays

                                monthsPart = monthsPart * lngDaysOLD

                                ' Get the Total Depreciation since last depreciation date - 
                                ' ex: intDays = 365 ; lngDaysOLD = 59 ; monthsPart = 0.028672
                                ' So depreciation per day = 0.794520/365 = 0.0022  *  59 = 0.129727
                                ' 0.0022 because a year has 365 days and  depreciation has been accessed until 01/03/YYYY which is 59 days in a year
                                decDepreciationValue = (objAsset.decDepreciableValue / intDays) * monthsPart
                                If decDepreciationValue > objAsset.decDepreciableValue Then
                                    decDepreciationValue = objAsset.decDepreciableValue
                                End If

                            End If
                        End If

                        ' This is subtracted together with this year's earlier months. History
                        ' from earlier years is not summed in this method.
                        Dim decOpeningAccumulatedDepreciation As Decimal = GetOpeningAccumulatedDepreciation(intMethodNo, objAsset)

                        'Reduce Depreciation within current asset value - reduce the accummulation amounts which were already deppreciated 
                        decDepreciationValue = Math.Round(decDepreciationValue - (mdecTotalAccumulatedDepreciation + decOpeningAccumulatedDepreciation), 2)

                        'Process the depreciation amounts to the database
                        If Not blnFirstRun Then
                            Dim blnRecordFound As Boolean = False

                            For Each tx In colCalculationsMethod
                                ' The conditions use And, not AndAlso, so all of them are
                                ' evaluated for every line. tx.Asset must therefore be set even on
                                ' lines with a different date. A line on the depreciation account
                                ' is credited and a line on the expense account is debited.
                                If tx.TransactionDate = dteDepreciateTo And tx.Asset.strAssetCode = objDepreciableAsset.strAssetCode And tx.AssetType = objDepreciableAsset.strCode And mSysFunctions.GetAccountNumber(tx.AccNumber) = objDepreciableAsset.intDepAccNo Then
                                    objCalc = tx
                                    objCalc.Credit = objCalc.Credit + decDepreciationValue
                                    colCalculationsNew.Add(objCalc)
                                    blnRecordFound = True
                                ElseIf tx.TransactionDate = dteDepreciateTo And tx.Asset.strAssetCode = objDepreciableAsset.strAssetCode And tx.AssetType = objDepreciableAsset.strCode And mSysFunctions.GetAccountNumber(tx.AccNumber) = objDepreciableAsset.intExpAccNo Then
                                    objCalc = tx
                                    objCalc.Debit = objCalc.Debit + decDepreciationValue
                                    colCalculationsNew.Add(objCalc)
                                    blnRecordFound = True
                                End If
                            Next

                            ' A new pair is appended to colCalculationsMethod only when no
                            ' existing line matched. Because the list is passed ByRef, the
                            ' caller's list grows.
                            If blnRecordFound = False Then
                                ' The True line carries the accumulated-depreciation account and
                                ' is the one the match logic credits. The False line carries the
                                ' expense account and is the one it debits.
                                objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intDepAccNo, objDepreciableAsset.AccumulatedAccDesc, True, decDepreciationValue, objDepreciableAsset, Nothing)
                                colCalculationsMethod.Add(objCalc)
                                objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intExpAccNo, objDepreciableAsset.DepreciationDesc, False, decDepreciationValue, objDepreciableAsset, Nothing)
                                colCalculationsMethod.Add(objCalc)
                            End If
                        Else
                            objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intDepAccNo, objDepreciableAsset.AccumulatedAccDesc, True, decDepreciationValue, objDepreciableAsset, Nothing)
                            colCalculationsMethod.Add(objCalc)
                            objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intExpAccNo, objDepreciableAsset.DepreciationDesc, False, decDepreciationValue, objDepreciableAsset, Nothing)
                            colCalculationsMethod.Add(objCalc)
                        End If

                        ' GL lines are built only when blnUpdateGLCode is set. They go to
                        ' colCalculationsMethodGL, kept separate from the per-asset lines.
                        If blnUpdateGLCode Then
                            If Not blnFirstRun Then
                                Dim blnRecordFound As Boolean = False
                                For Each tx In colCalculationsMethodGL
                                    ' Unlike the ledger match above, this match ignores the asset
                                    ' code. GL lines are therefore summed per date, asset type and
                                    ' account across every asset of that type.
                                    If tx.TransactionDate = dteDepreciateTo And tx.AssetType = objDepreciableAsset.strCode And mSysFunctions.GetAccountNumber(tx.AccNumber) = objDepreciableAsset.intDepAccNo Then
                                        objCalc = tx
                                        objCalc.Credit = objCalc.Credit + decDepreciationValue
                                        colCalculationsGL.Add(objCalc)
                                        blnRecordFound = True
                                    ElseIf tx.TransactionDate = dteDepreciateTo And tx.AssetType = objDepreciableAsset.strCode And mSysFunctions.GetAccountNumber(tx.AccNumber) = objDepreciableAsset.intExpAccNo Then
                                        objCalc = tx
                                        objCalc.Debit = objCalc.Debit + decDepreciationValue
                                        colCalculationsGL.Add(objCalc)
                                        blnRecordFound = True
                                    End If
                                Next
                                If blnRecordFound = False Then
                                    objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intDepAccNo, objDepreciableAsset.AccumulatedAccDesc, True, decDepreciationValue, objDepreciableAsset, Nothing)
                                    colCalculationsMethodGL.Add(objCalc)
                                    objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intExpAccNo, objDepreciableAsset.DepreciationDesc, False, decDepreciationValue, objDepreciableAsset, Nothing)
                                    colCalculationsMethodGL.Add(objCalc)
                                End If
                            Else
                                objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intDepAccNo, objDepreciableAsset.AccumulatedAccDesc, True, decDepreciationValue, objDepreciableAsset, Nothing)
                                colCalculationsMethodGL.Add(objCalc)
                                objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intExpAccNo, objDepreciableAsset.DepreciationDesc, False, decDepreciationValue, objDepreciableAsset, Nothing)
                                colCalculationsMethodGL.Add(objCalc)
                            End If
                        End If
                        'Build Depreciation History
                        Select Case intMethodNo
                            Case 1
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, decDepreciationValue, 0, 0, 0, 0)
                            Case 2
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, 0, decDepreciationValue, 0, 0, 0)
                            Case 3
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, 0, 0, decDepreciationValue, 0, 0)
                            Case 4
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, 0, 0, 0, decDepreciationValue, 0)
                            Case 5
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, 0, 0, 0, 0, decDepreciationValue)
                        End Select
                    Else
                        'If there is no depreciation calculated overvious year records then following case statement will run
                        Dim intNumberOfYears As Object = 1

                        If objMethod.decPercentage <> 0 Then
                            ' This uses the same life rule as the history branch: a non-zero
                            ' percentage overrides intYears.
                            intNumberOfYears = 100 / objMethod.decPercentage
                        Else
                            intNumberOfYears = objMethod.intYears
                        End If

                        'Notes. Rows in the DepreciationMethods Table are all set to either Days or Years if Percentage is present in the row then use percentage select year value
                        'If the Years spesified is a non intiger value for example 2.5 we have to calculate the days the 5 months is represent in a year
                        'So to calculate months in this case we mutiliy years with a 12 to get the month value. 
                        'Example 2.7 Years
                        'rounding up the days as well. ToInteger will do

                        Dim intNumberOfMonths As Integer
                        Dim monthsPart As Decimal = 0

                        'Calculating days for methods from Jan to Dec
                        If companyOptions.intDepreciationCalculationMethod = 1 Then
                            ' The month count is rounded as in the history branch. Example: 30%
                            ' gives 40 months.
                            intNumberOfMonths = intNumberOfYears * 12
                        ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then

                            'Calculate the number of days since the depreciation from date till a year is over
                            Dim intStartYear As Integer = objDepreciableAsset.dteDepreciateFrom.Value.Year
                            ' Fractional years are rounded to an Integer by AddYears. Leap years
                            ' are counted across the whole calendar-year range.
                            Dim endDate As Date = objDepreciableAsset.dteDepreciateFrom.Value.AddYears(intNumberOfYears)
                            Dim intEndYear As Integer = endDate.Year
                            Dim leapDays As Integer = 0

                            For year As Integer = intStartYear To intEndYear
                                If DateTime.IsLeapYear(year) Then
                                    leapDays = leapDays + 1
                                End If
                            Next

                            intDays = (intNumberOfYears * 365) + leapDays

                            ' Makes a pro-rata months amount depending on the days percentage of year
                            monthsPart = intDays / intNumberOfYears
                            ' Get the percentage of the year number of days
                            monthsPart = monthsPart / 365
                        End If


                        Dim decDepreciationValue As Decimal = 0
                        If objMethod.decIniPercentage IsNot Nothing AndAlso objMethod.decIniPercentage <> 0 Then
                            Dim initialDepreciationValue As Decimal = 0
                            Dim decIniPercentageAmount As Decimal = ((objMethod.decIniPercentage * objAsset.decDepreciableValue) / 100)
                            initialDepreciationValue = (objAsset.decDepreciableValue - decIniPercentageAmount)


                            If companyOptions.intDepreciationCalculationMethod = 1 Then
                                'Calculate the number of months since the depreciation from date
                                Dim intMonths As Long = DateAndTime.DateDiff(DateInterval.Month, CDate(objDepreciableAsset.dteDepreciateFrom), dteDepreciateTo) + 1

                                ' This caps the count at the asset life, as in the history branch.
                                If intMonths > intNumberOfMonths Then
                                    intMonths = intNumberOfMonths
                                End If

                                'Calculcate total depreciation amount so far
                                For intMonth As Integer = 1 To intMonths
                                    decDepreciationValue = decDepreciationValue + If(intMonth = 1, decIniPercentageAmount, 0D) + (initialDepreciationValue / intNumberOfMonths)
                                Next
                            ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                                'Calculate the number of days since the depreciation from date
                                Dim lngDaysOLD As Long = DateAndTime.DateDiff(DateInterval.Day, CDate(objDepreciableAsset.dteDepreciateFrom), dteDepreciateTo) + 1

                                ' Check if the list of days contains any leap years, and if yes, deduct the number of leap days from
                                ' the total days count
                                Dim intStartYear As Integer = objDepreciableAsset.dteDepreciateFrom.Value.Year
                                Dim intEndYear As Integer = dteDepreciateTo.Year
                                Dim intLeapDays As Integer = 0

                                For year As Integer = intStartYear To intEndYear
                                    If (System.DateTime.IsLeapYear(year)) Then
                                        Dim leapDay As Date = New Date(year, 2, 29)

                                        If leapDay >= CDate(objDepreciableAsset.dteDepreciateFrom) AndAlso leapDay <= dteDepreciateTo Then
                                            intLeapDays = intLeapDays + 1
                                        End If
                                    End If
                                Next
                                ' Only a 29 February inside the inclusive range is removed, so
                                ' each elapsed year counts as 365 days.
                                lngDaysOLD = lngDaysOLD - intLeapDays

                                monthsPart = monthsPart * lngDaysOLD

                                ' Get the Total Depreciation since last depreciation date - 
                                ' ex: intDays = 365 ; lngDaysOLD = 59 ; monthsPart = 0.028672
                                ' So depreciation per day = 0.794520/365 = 0.0022  *  59 = 0.129727
                                ' 0.0022 because a year has 365 days and  depreciation has been accessed until 01/03/YYYY which is 59 days in a year
                                decDepreciationValue = decIniPercentageAmount + (initialDepreciationValue / intDays) * monthsPart
                                If decDepreciationValue > objAsset.decDepreciableValue Then
                                    decDepreciationValue = objAsset.decDepreciableValue
                                End If

                            End If
                        Else ' This is the case where there is no initial percentage

                            'Following case statement if check which method is currently using to depreciate the assets, like months/days.
                            If companyOptions.intDepreciationCalculationMethod = 1 Then
                                'Calculate the number of months since the depreciation from date
                                Dim intMonths As Long = DateAndTime.DateDiff(DateInterval.Month, CDate(objDepreciableAsset.dteDepreciateFrom), dteDepreciateTo) + 1

                                If intMonths > intNumberOfMonths Then
                                    intMonths = intNumberOfMonths
                                End If

                                'Calculcate total depreciation amount so far
                                For intMonth As Integer = 1 To intMonths
                                    ' This equals value × elapsed months / life months.
                                    decDepreciationValue = decDepreciationValue + (objAsset.decDepreciableValue / intNumberOfMonths)
                                Next
                            ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                                'Calculate the number of days since the depreciation from date
                                Dim lngDaysOLD As Long = DateAndTime.DateDiff(DateInterval.Day, CDate(objDepreciableAsset.dteDepreciateFrom), dteDepreciateTo) + 1

                                ' Check if the list of days contains any leap years, and if yes, deduct the number of leap days from
                                ' the total days count
                                Dim intStartYear As Integer = objDepreciableAsset.dteDepreciateFrom.Value.Year
                                Dim intEndYear As Integer = dteDepreciateTo.Year
                                Dim intLeapDays As Integer = 0

                                For year As Integer = intStartYear To intEndYear
                                    If (System.DateTime.IsLeapYear(year)) Then
                                        Dim leapDay As Date = New Date(year, 2, 29)

                                        If leapDay >= CDate(objDepreciableAsset.dteDepreciateFrom) AndAlso leapDay <= dteDepreciateTo Then
                                            intLeapDays = intLeapDays + 1
                                        End If
                                    End If
                                Next
                                lngDaysOLD = lngDaysOLD - intLeapDays

                                ' Get the number of days depreciation month value
                                monthsPart = monthsPart * lngDaysOLD
                                ' Get the Total Depreciation since last depreciation date - 
                                ' ex: intDays = 365 ; lngDaysOLD = 59 ; monthsPart = 0.028672
                                ' So depreciation per day = 0.794520/365 = 0.0022  *  59 = 0.129727
                                ' 0.0022 because a year has 365 days and  depreciation has been accessed until 01/03/YYYY which is 59 days in a year
                                decDepreciationValue = (objAsset.decDepreciableValue / intDays) * monthsPart
                                If decDepreciationValue > objAsset.decDepreciableValue Then
                                    decDepreciationValue = objAsset.decDepreciableValue
                                End If
                            End If
                        End If

                        Dim decOpeningAccumulatedDepreciation As Decimal = GetOpeningAccumulatedDepreciation(intMethodNo, objAsset)

                        'Get the final depreciation figure by reducing previous depreciation figures - this will be used to enter Deppreciation transaction which is the difference amount of depreciation
                        decDepreciationValue = Math.Round(decDepreciationValue - decOpeningAccumulatedDepreciation, 2)

                        'Process the depreciation amounts to the database
                        If Not blnFirstRun Then
                            Dim blnRecordFound As Boolean = False
                            For Each tx In colCalculationsMethod
                                If tx.TransactionDate = dteDepreciateTo And tx.Asset.strAssetCode = objDepreciableAsset.strAssetCode And tx.AssetType = objDepreciableAsset.strCode And mSysFunctions.GetAccountNumber(tx.AccNumber) = objDepreciableAsset.intDepAccNo Then
                                    objCalc = tx
                                    objCalc.Credit = objCalc.Credit + decDepreciationValue
                                    colCalculationsNew.Add(objCalc)
                                    blnRecordFound = True
                                ElseIf tx.TransactionDate = dteDepreciateTo And tx.Asset.strAssetCode = objDepreciableAsset.strAssetCode And tx.AssetType = objDepreciableAsset.strCode And mSysFunctions.GetAccountNumber(tx.AccNumber) = objDepreciableAsset.intExpAccNo Then
                                    objCalc = tx
                                    objCalc.Debit = objCalc.Debit + decDepreciationValue
                                    colCalculationsNew.Add(objCalc)
                                    blnRecordFound = True
                                End If
                            Next
                            If blnRecordFound = False Then
                                objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intDepAccNo, objDepreciableAsset.AccumulatedAccDesc, True, decDepreciationValue, objDepreciableAsset, Nothing)
                                colCalculationsMethod.Add(objCalc)
                                objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intExpAccNo, objDepreciableAsset.DepreciationDesc, False, decDepreciationValue, objDepreciableAsset, Nothing)
                                colCalculationsMethod.Add(objCalc)
                            End If
                        Else
                            objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intDepAccNo, objDepreciableAsset.AccumulatedAccDesc, True, decDepreciationValue, objDepreciableAsset, Nothing)
                            colCalculationsMethod.Add(objCalc)
                            objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intExpAccNo, objDepreciableAsset.DepreciationDesc, False, decDepreciationValue, objDepreciableAsset, Nothing)
                            colCalculationsMethod.Add(objCalc)
                        End If

                        If blnUpdateGLCode Then
                            If Not blnFirstRun Then
                                Dim blnRecordFound As Boolean = False
                                For Each tx In colCalculationsMethodGL
                                    ' As above, this GL match ignores the asset code and groups by
                                    ' date, type and account.
                                    If tx.TransactionDate = dteDepreciateTo And tx.AssetType = objDepreciableAsset.strCode And mSysFunctions.GetAccountNumber(tx.AccNumber) = objDepreciableAsset.intDepAccNo Then
                                        objCalc = tx
                                        objCalc.Credit = objCalc.Credit + decDepreciationValue
                                        colCalculationsGL.Add(objCalc)
                                        blnRecordFound = True
                                    ElseIf tx.TransactionDate = dteDepreciateTo And tx.AssetType = objDepreciableAsset.strCode And mSysFunctions.GetAccountNumber(tx.AccNumber) = objDepreciableAsset.intExpAccNo Then
                                        objCalc = tx
                                        objCalc.Debit = objCalc.Debit + decDepreciationValue
                                        colCalculationsGL.Add(objCalc)
                                        blnRecordFound = True
                                    End If
                                Next
                                If blnRecordFound = False Then
                                    objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intDepAccNo, objDepreciableAsset.AccumulatedAccDesc, True, decDepreciationValue, objDepreciableAsset, Nothing)
                                    colCalculationsMethodGL.Add(objCalc)
                                    objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intExpAccNo, objDepreciableAsset.DepreciationDesc, False, decDepreciationValue, objDepreciableAsset, Nothing)
                                    colCalculationsMethodGL.Add(objCalc)
                                End If
                            Else
                                objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intDepAccNo, objDepreciableAsset.AccumulatedAccDesc, True, decDepreciationValue, objDepreciableAsset, Nothing)
                                colCalculationsMethodGL.Add(objCalc)
                                objCalc = New Depreciation(dteDepreciateTo, objAsset.strAssetDesc, objDepreciableAsset.strCode, objDepreciableAsset.intExpAccNo, objDepreciableAsset.DepreciationDesc, False, decDepreciationValue, objDepreciableAsset, Nothing)
                                colCalculationsMethodGL.Add(objCalc)
                            End If
                        End If
                        'Build Depreciation History
                        Select Case intMethodNo
                            Case 1
                                ' This records the increment under column 1 when the method number
                                ' is 1.
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, decDepreciationValue, 0, 0, 0, 0)
                            Case 2
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, 0, decDepreciationValue, 0, 0, 0)
                            Case 3
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, 0, 0, decDepreciationValue, 0, 0)
                            Case 4
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, 0, 0, 0, decDepreciationValue, 0)
                            Case 5
                                BuildDepreciationHistory(dteDepreciateTo, objDepreciableAsset.strAssetCode, 0, 0, 0, 0, decDepreciationValue)
                        End Select
                    End If

                    ' The caller's list is replaced by colCalculationsNew only when the two hold
                    ' the same number of lines. Otherwise the caller keeps the list as updated
                    ' above. Because the parameter is ByRef, the replacement is seen by the
                    ' caller.
                    If colCalculationsMethod.Count = colCalculationsNew.Count Then
                        colCalculationsMethod = colCalculationsNew

                    End If

                    ' The same count rule applies to the GL lists.
                    If colCalculationsMethodGL.Count = colCalculationsGL.Count Then
                        colCalculationsMethodGL = colCalculationsGL

                    End If

                End If

            Catch ex As Exception
                ' Any exception is shown and swallowed, so the caller carries on. Lines appended
                ' before the failure stay in the lists, and no history is built for this call.
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

#End Region

#Region " Events "

#End Region

    End Class

End Namespace
