' Computes the revaluation depreciation of one plant-and-machinery asset for one depreciation
' method slot and turns it into journal lines. CalculatePlantAndMachineryOfRevaluation sums
' rounded per-month or per-day charges from the method's year percentages. It subtracts what was
' already charged: the opening accumulated depreciation, plus posted history when the asset has
' any. The remainder is posted as an accumulated-depreciation line and an expense line, per asset
' and, if asked, per asset type for the general ledger. On later runs it adds into lines already
' built for the same date, so callers pass the same lists for every asset; the amount is finally
' recorded through BuildDepreciationHistory.
Imports NorreLio.Palladium.Common.Settings.mSysFunctions

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl

#Region "Private Methods"
    ''' <summary>
    ''' methodNo (1 to 5) picks which decOtherValue column is read from history and which
    ''' BuildDepreciationHistory argument gets the amount; any other value skips both. calc is only
    ''' used as a scratch variable. calculationsNew and calculationsGL collect existing lines that
    ''' were added to, and because lists are reference types the caller sees those additions.
    ''' calculationsMethod and calculationsMethodGL are ByRef so they can be replaced at the end.
    ''' </summary>
    Private Sub CalculatePlantAndMachineryOfRevaluation(ByVal methodNo As Integer, ByVal objAsset As Global.Palladium.DAL.Asset, ByVal blnUpdateGLCode As Boolean, ByVal methodExt As Global.Palladium.DAL.DepreciationMethodExt, ByVal intDays As Integer, ByVal asset As Global.Palladium.DAL.DepreciatableAsset, ByVal blnFirstRun As Boolean, ByVal dteDepreciateTo As Date, ByVal calc As Global.Palladium.DAL.Depreciation, ByVal calculationsGL As List(Of Global.Palladium.DAL.Depreciation), ByVal calculationsNew As List(Of Global.Palladium.DAL.Depreciation), ByRef calculationsMethod As List(Of Global.Palladium.DAL.Depreciation), ByRef calculationsMethodGL As List(Of Global.Palladium.DAL.Depreciation))
        Try
            ' Nothing is calculated or posted when the run ends before the asset's depreciate-from
            ' date; a run ending on that date still goes ahead.
            Dim dteRunEnd As Date = dteDepreciateTo

            'IF ASSET IS BEING DEPRECIATED, PROCEED
            If Not dteRunEnd < asset.dteDepreciateFrom Then
                ' History rows are fetched by asset code only.
                Dim objHistory As New Global.Palladium.DAL.DepreciationHistory
                objHistory.strAssetCode = asset.strAssetCode
                Dim history = dal.DepreciationHistory_Search(objHistory)
                Dim lngHistory = history.Count
                ' Whether any history rows came back decides the branch: this one also subtracts
                ' posted history values, the Else branch subtracts only the opening amount.
                If history.Count > 0 Then
                    Dim objMethodYear As New Global.Palladium.DAL.DepreciationMethodYear
                    objMethodYear.strCode = asset.strCode
                    ' Year percentages are fetched by the asset's strCode and matched on
                    ' intYearNumber below; a year with no row contributes 0.
                    Dim methodYears = dal.DepreciationMethodYears_Search(objMethodYear)
                    Dim dteStart As Date = asset.dteDepreciateFrom
                    'CALCULATE NUMBER OF DEPRECIABLE MONTHS LEFT
                    Dim lngMonths As Long
                    Dim lngDays As Long
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        ' Month mode counts calendar-month boundaries crossed, ignoring the day.
                        ' From 15 Jan to 31 Dec of the same year gives 11, and a start and end in
                        ' the same month give 0, so nothing is charged.
                        lngMonths = DateDiff(DateInterval.Month, dteStart, dteRunEnd)
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        ' Day mode counts both ends: 1 Jan to 31 Jan gives 30 + 1 = 31 days. With
                        ' any other calculation-method setting both counts stay 0 and the total
                        ' stays 0, but the lines below are still posted.
                        lngDays = DateDiff(DateInterval.Day, dteStart, dteRunEnd) + 1
                    End If
                    Dim decMonthDepreciationAmount As Decimal = 0
                    'LOOP THROUGH EACH DEPRECIABLE MONTH LEFT AND CALCULATE THE DEPRECIATION AMOUNT FOR EACH, THEN SUM THE TOTAL
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        Dim dteLoop = DateAdd(DateInterval.Month, 1, New Date(dteStart.Year, dteStart.Month, 1))
                        ' Each period's charge is rounded to cents before it is added, so the
                        ' total is a sum of rounded amounts, not a rounded total.
                        For i As Integer = 1 To lngMonths
                            Dim decYearDepreciationAmount As Decimal = 0
                            ' Period i falls in method year ceiling(i / 12): months 1 to 12 are
                            ' year 1, and month 13 starts year 2.
                            Dim lngYear As Object = Math.Ceiling(i / 12)
                            For Each objItem In methodYears
                                ' The first row with a matching year number wins; later duplicates
                                ' are ignored.
                                If objItem.intYearNumber = lngYear Then
                                    decYearDepreciationAmount = objItem.decPercentage
                                    Exit For
                                End If
                            Next
                            'CALCULATE MONTH DEPRECIATION
                            Dim decMonthDepreciation = (asset.DepreciableValue * (decYearDepreciationAmount / 100)) / 12
                            ' .Value reads the nullable result; if DepreciableValue has no value
                            ' this throws and the Catch below reports it. Example:
                            ' DepreciableValue 12000 at 20% gives 12000 * 0.2 / 12 = 200.00 per
                            ' month, so 11 months sum to 2200.00.
                            Dim rndMonthDepreciationAmount = Math.Round(decMonthDepreciation.Value, 2)
                            'GET THE LAST DAY OF THE MONTH
                            Dim dteLastDay = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, i, dteLoop))
                            decMonthDepreciationAmount = decMonthDepreciationAmount + rndMonthDepreciationAmount
                        Next
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        Dim dteLoop = dteStart
                        ' Day mode divides by the length of the current calendar year, taken from
                        ' the clock and not from the asset's dates. DayOfYear of 31 December is
                        ' 365 or 366.
                        Dim dteLastDay = New Date(Date.Now.Year, 12, 31)
                        For i As Integer = 1 To lngDays
                            Dim decYearDepreciationAmount As Decimal = 0
                            ' A method year here spans 365 or 366 days of the count, so in a
                            ' 365-day year day 366 starts year 2.
                            Dim lngYear As Object = Math.Ceiling(i / dteLastDay.DayOfYear)
                            For Each objItem In methodYears
                                If objItem.intYearNumber = lngYear Then
                                    decYearDepreciationAmount = objItem.decPercentage
                                    Exit For
                                End If
                            Next
                            'CALCULATE MONTH DEPRECIATION
                            Dim decMonthDepreciation = (asset.DepreciableValue * (decYearDepreciationAmount / 100)) / CDec(dteLastDay.DayOfYear)
                            ' Example: 12000 at 20% over 365 days is 6.5753..., rounded to 6.58.
                            ' Thirty-one days sum to 203.98, while the unrounded total would be
                            ' 203.84.
                            Dim rndMonthDepreciationAmount = Math.Round(decMonthDepreciation.Value, 2)
                            Dim dteDay = DateAdd(DateInterval.Day, i - 1, dteLoop)
                            decMonthDepreciationAmount = decMonthDepreciationAmount + rndMonthDepreciationAmount
                        Next
                    End If
                    'RETRIEVE POSTED ACCUMULATED DEPRECIATION UP TO LAST FINANCIAL YEAR
                    Dim historyForYear = history.FindAll(Function(h) h.strAssetCode = asset.strAssetCode)
                    ' Sums the history column for this method slot across the asset's history
                    ' rows; a methodNo outside 1 to 5 leaves it 0.
                    Dim decOtherValue As Decimal = 0.0
                    For Each objItem In historyForYear
                        Select Case methodNo
                            Case 1
                                decOtherValue += objItem.decOtherValue1
                            Case 2
                                decOtherValue += objItem.decOtherValue2
                            Case 3
                                decOtherValue += objItem.decOtherValue3
                            Case 4
                                decOtherValue += objItem.decOtherValue4
                            Case 5
                                decOtherValue += objItem.decOtherValue5
                        End Select
                    Next
                    ' The total becomes the charge still owed: the whole-life amount above minus
                    ' opening accumulated depreciation and posted history. Example: 2200.00
                    ' computed, 500 opening and 1000 in history posts 700.00. If more was already
                    ' charged, the negative amount is posted as is.
                    Dim decDepreciationTot As Decimal = GetOpeningAccumulatedDepreciation(methodNo, objAsset)
                    decMonthDepreciationAmount -= (decOtherValue + decDepreciationTot)
                    ' On a first run no lines exist yet, so a new pair is always created. Later
                    ' runs first try to add into lines already built for the same date.
                    If blnFirstRun = False Then
                        Dim blnAccFound As Boolean = False
                        'CHECK IF ACCUMULATED DEPRECIATION ENTRY FOR CURRENT ASSET ALREADY EXISTS
                        For Each objItem In calculationsMethod
                            ' A line matches on transaction date, asset code, asset type and
                            ' account. The accumulated-depreciation account gets the amount as
                            ' credit and the expense account as debit. Matched lines are changed
                            ' in place inside calculationsMethod.
                            If objItem.TransactionDate = dteDepreciateTo And objItem.Asset.strAssetCode = asset.strAssetCode And objItem.AssetType = asset.strCode And _
                                GetAccountNumber(objItem.AccNumber) = asset.intDepAccNo Then
                                calc = objItem
                                calc.Credit += decMonthDepreciationAmount
                                ' The same line object is also collected in calculationsNew, which
                                ' the count check at the end relies on.
                                calculationsNew.Add(calc)
                                blnAccFound = True
                            ElseIf objItem.TransactionDate = dteDepreciateTo And objItem.Asset.strAssetCode = asset.strAssetCode And objItem.AssetType = asset.strCode And _
                                GetAccountNumber(objItem.AccNumber) = asset.intExpAccNo Then
                                calc = objItem
                                calc.Debit += decMonthDepreciationAmount
                                calculationsNew.Add(calc)
                                blnAccFound = True
                            End If
                        Next
                        ' With no matching line, a new pair is appended: the
                        ' accumulated-depreciation line built with True and the expense line with
                        ' False, both with the same amount.
                        If blnAccFound = False Then
                            'ACC AND EXP DOESN'T EXIST FOR CURRENT ASSET
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMonthDepreciationAmount, asset, Nothing)
                            calculationsMethod.Add(calc)
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMonthDepreciationAmount, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else
                        calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMonthDepreciationAmount, asset, Nothing)
                        calculationsMethod.Add(calc)
                        calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMonthDepreciationAmount, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    ' The GL lines are posted only when blnUpdateGLCode is set, following the same
                    ' first-run rule.
                    If blnUpdateGLCode = True Then
                        If blnFirstRun = False Then
                            Dim blnAccFound As Boolean = False
                            'CHECK IF ACCUMULATED DEPRECIATION ENTRY FOR CURRENT ASSET ALREADY EXISTS
                            For Each objItem In calculationsMethodGL
                                ' Unlike the per-asset lines, GL lines match without the asset
                                ' code, so every asset of the same type and date adds into one
                                ' line per account.
                                If objItem.TransactionDate = dteDepreciateTo And objItem.AssetType = asset.strCode And _
                                    GetAccountNumber(objItem.AccNumber) = asset.intDepAccNo Then
                                    calc = objItem
                                    calc.Credit += decMonthDepreciationAmount
                                    ' Updated GL lines are collected in calculationsGL for the
                                    ' count check at the end.
                                    calculationsGL.Add(calc)
                                    blnAccFound = True
                                ElseIf objItem.TransactionDate = dteDepreciateTo And objItem.AssetType = asset.strCode And _
                                    GetAccountNumber(objItem.AccNumber) = asset.intExpAccNo Then
                                    calc = objItem
                                    calc.Debit += decMonthDepreciationAmount
                                    calculationsGL.Add(calc)
                                    blnAccFound = True
                                End If
                            Next
                            ' A new GL pair is appended only when neither account matched for this
                            ' type and date.
                            If blnAccFound = False Then
                                'ACC AND EXP DOESN'T EXIST FOR CURRENT ASSET
                                calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMonthDepreciationAmount, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                                calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMonthDepreciationAmount, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMonthDepreciationAmount, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMonthDepreciationAmount, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If
                    End If

                    ' Records the amount in the history column that matches methodNo, with 0 in
                    ' the other four.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, decMonthDepreciationAmount, 0, 0, 0, 0)
                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, decMonthDepreciationAmount, 0, 0, 0)
                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, decMonthDepreciationAmount, 0, 0)
                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, decMonthDepreciationAmount, 0)
                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, 0, decMonthDepreciationAmount)
                    End Select
                Else
                    ' No history for the asset: the same calculation as above, but only the
                    ' opening accumulated depreciation is subtracted.
                    Dim objMethodYear As New Global.Palladium.DAL.DepreciationMethodYear
                    objMethodYear.strCode = asset.strCode
                    Dim methodYears = dal.DepreciationMethodYears_Search(objMethodYear)
                    Dim dteStart As Date = asset.dteDepreciateFrom
                    'CALCULATE NUMBER OF DEPRECIABLE MONTHS LEFT
                    Dim lngMonths As Long
                    Dim lngDays As Long
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        lngMonths = DateDiff(DateInterval.Month, dteStart, dteRunEnd)
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        lngDays = DateDiff(DateInterval.Day, dteStart, dteRunEnd) + 1
                    End If
                    Dim decMonthDepreciationAmount As Decimal = 0
                    'LOOP THROUGH EACH DEPRECIABLE MONTH LEFT AND CALCULATE THE DEPRECIATION AMOUNT FOR EACH, THEN SUM THE TOTAL
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        Dim dteLoop = DateAdd(DateInterval.Month, 1, New Date(dteStart.Year, dteStart.Month, 1))
                        ' Same month loop as the history branch: the year is ceiling(i / 12) and
                        ' each month is rounded to cents before it is added.
                        For i As Integer = 1 To lngMonths
                            Dim decYearDepreciationAmount As Decimal = 0
                            Dim lngYear As Object = Math.Ceiling(i / 12)
                            For Each objItem In methodYears
                                If objItem.intYearNumber = lngYear Then
                                    decYearDepreciationAmount = objItem.decPercentage
                                    Exit For
                                End If
                            Next
                            'CALCULATE MONTH DEPRECIATION
                            Dim decMonthDepreciation = (asset.DepreciableValue * (decYearDepreciationAmount / 100)) / 12
                            Dim rndMonthDepreciationAmount = Math.Round(decMonthDepreciation.Value, 2)
                            'GET THE LAST DAY OF THE MONTH
                            Dim dteLastDay = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, i, dteLoop))
                            decMonthDepreciationAmount = decMonthDepreciationAmount + rndMonthDepreciationAmount
                        Next
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        Dim dteLoop = dteStart
                        ' Same day loop as the history branch, dividing by the length of the
                        ' current calendar year.
                        Dim dteLastDay = New Date(Date.Now.Year, 12, 31)
                        For i As Integer = 1 To lngDays
                            Dim decYearDepreciationAmount As Decimal = 0
                            Dim lngYear As Object = Math.Ceiling(i / dteLastDay.DayOfYear)
                            For Each objItem In methodYears
                                If objItem.intYearNumber = lngYear Then
                                    decYearDepreciationAmount = objItem.decPercentage
                                    Exit For
                                End If
                            Next
                            'CALCULATE MONTH DEPRECIATION
                            Dim decMonthDepreciation = (asset.DepreciableValue * (decYearDepreciationAmount / 100)) / CDec(dteLastDay.DayOfYear)
                            Dim rndMonthDepreciationAmount = Math.Round(decMonthDepreciation.Value, 2)
                            Dim dteDay = DateAdd(DateInterval.Day, i - 1, dteLoop)
                            decMonthDepreciationAmount = decMonthDepreciationAmount + rndMonthDepreciationAmount
                        Next
                    End If
                    Dim decDepreciationTot As Decimal = GetOpeningAccumulatedDepreciation(methodNo, objAsset)
                    ' Example: 2200.00 computed with 500 opening posts 1700.00; with no opening
                    ' amount the whole computed total is posted.
                    decMonthDepreciationAmount -= decDepreciationTot
                    ' Posting to calculationsMethod follows the same first-run and matching rules
                    ' as the history branch.
                    If blnFirstRun = False Then
                        Dim blnAccFound As Boolean = False
                        'CHECK IF ACCUMULATED DEPRECIATION ENTRY FOR CURRENT ASSET ALREADY EXISTS
                        For Each objItem In calculationsMethod
                            If objItem.TransactionDate = dteDepreciateTo And objItem.Asset.strAssetCode = asset.strAssetCode And objItem.AssetType = asset.strCode And _
                                GetAccountNumber(objItem.AccNumber) = asset.intDepAccNo Then
                                calc = objItem
                                calc.Credit += decMonthDepreciationAmount
                                calculationsNew.Add(calc)
                                blnAccFound = True
                            ElseIf objItem.TransactionDate = dteDepreciateTo And objItem.Asset.strAssetCode = asset.strAssetCode And objItem.AssetType = asset.strCode And _
                                GetAccountNumber(objItem.AccNumber) = asset.intExpAccNo Then
                                calc = objItem
                                calc.Debit += decMonthDepreciationAmount
                                calculationsNew.Add(calc)
                                blnAccFound = True
                            End If
                        Next
                        If blnAccFound = False Then
                            'ACC AND EXP DOESN'T EXIST FOR CURRENT ASSET
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMonthDepreciationAmount, asset, Nothing)
                            calculationsMethod.Add(calc)
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMonthDepreciationAmount, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else
                        calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMonthDepreciationAmount, asset, Nothing)
                        calculationsMethod.Add(calc)
                        calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMonthDepreciationAmount, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    If blnUpdateGLCode = True Then
                        If blnFirstRun = False Then
                            Dim blnAccFound As Boolean = False
                            'CHECK IF ACCUMULATED DEPRECIATION ENTRY FOR CURRENT ASSET ALREADY EXISTS
                            For Each objItem In calculationsMethodGL
                                ' As above, GL lines match only on date, asset type and account,
                                ' so they add up across assets.
                                If objItem.TransactionDate = dteDepreciateTo And objItem.AssetType = asset.strCode And _
                                    GetAccountNumber(objItem.AccNumber) = asset.intDepAccNo Then
                                    calc = objItem
                                    calc.Credit += decMonthDepreciationAmount
                                    calculationsGL.Add(calc)
                                    blnAccFound = True
                                ElseIf objItem.TransactionDate = dteDepreciateTo And objItem.AssetType = asset.strCode And _
                                    GetAccountNumber(objItem.AccNumber) = asset.intExpAccNo Then
                                    calc = objItem
                                    calc.Debit += decMonthDepreciationAmount
                                    calculationsGL.Add(calc)
                                    blnAccFound = True
                                End If
                            Next
                            If blnAccFound = False Then
                                'ACC AND EXP DOESN'T EXIST FOR CURRENT ASSET
                                calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMonthDepreciationAmount, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                                calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMonthDepreciationAmount, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMonthDepreciationAmount, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMonthDepreciationAmount, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If
                    End If

                    ' The amount goes into the history column for methodNo, as in the history
                    ' branch.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, decMonthDepreciationAmount, 0, 0, 0, 0)
                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, decMonthDepreciationAmount, 0, 0, 0)
                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, decMonthDepreciationAmount, 0, 0)
                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, decMonthDepreciationAmount, 0)
                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, 0, decMonthDepreciationAmount)
                    End Select

                End If


                ' When the number of updated lines collected equals the number of lines in the
                ' method list, the ByRef list is replaced by calculationsNew. The caller then
                ' holds that list.
                If calculationsMethod.Count = calculationsNew.Count Then calculationsMethod = calculationsNew
                ' The GL list is replaced by calculationsGL under the same count rule.
                If calculationsMethodGL.Count = calculationsGL.Count Then calculationsMethodGL = calculationsGL
            End If


        Catch ex As Exception
            ' Any exception, including a missing DepreciableValue, is shown through ErrorDialog
            ' with parentForm and is not rethrown. Lines already added or changed stay in the
            ' lists.
            Call ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
#End Region
End Class
End Namespace
