' Computes an immediate write-off for one asset under one of five depreciation methods and turns
' the result into balanced journal lines for a depreciation run. The asset's depreciation history,
' read through the data layer, decides whether this is a first or a later run; what was already
' written off is subtracted from the depreciable value. The amount is then either added to lines
' already built for the same date and accounts or appended as a new accumulated/expense pair,
' optionally mirrored into a GL list, and recorded through BuildDepreciationHistory. Company
' options choose how the period amount is derived.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl


#Region "Variables"

    'Variable to store the main form of this user control

    'DAL class object

    'Variable to store the company options

#End Region

#Region "Methods"

    ''' <summary>
    ''' Writes off the whole remaining depreciable value at dteDepreciateTo. methodNo picks which of
    ''' five history value columns is read and written, and calc is only a working variable that is
    ''' overwritten before each use. calculationsMethod and calculationsMethodGL are ByRef because
    ''' the end of the method may swap the caller's reference to calculationsNew or calculationsGL.
    ''' blnFirstRun True always appends fresh lines; False first tries to merge into lines built by
    ''' earlier calls for the same date.
    ''' </summary>
    Private Sub CalculateImmediateWriteOffMethod(ByVal methodNo As Integer, ByVal objAsset As Global.Palladium.DAL.Asset, ByVal blnUpdateGLCode As Boolean, ByVal intDays As Integer, ByVal asset As Global.Palladium.DAL.DepreciatableAsset, ByVal blnFirstRun As Boolean, ByVal dteDepreciateTo As Date, ByVal calc As Global.Palladium.DAL.Depreciation, ByVal calculationsGL As List(Of Global.Palladium.DAL.Depreciation), ByVal calculationsNew As List(Of Global.Palladium.DAL.Depreciation), ByRef calculationsMethod As List(Of Global.Palladium.DAL.Depreciation), ByRef calculationsMethodGL As List(Of Global.Palladium.DAL.Depreciation))
        Try
            ' When the target date is before the asset's depreciate-from date nothing happens: no
            ' lines are built and no history is recorded.
            If dteDepreciateTo >= asset.dteDepreciateFrom Then

                Dim sngAmount As Decimal
                Dim sngOpeningAccumulatedDep As Decimal
                Dim blnFound As Boolean

                Dim depreciationHistory As New Global.Palladium.DAL.DepreciationHistory
                depreciationHistory.strAssetCode = asset.strAssetCode
                ' History is searched by asset code only; any row at all sends the asset down the
                ' later-run branch, while an empty result means the first-run branch below.
                Dim list As List(Of Global.Palladium.DAL.DepreciationHistory) = dal.DepreciationHistory_Search(depreciationHistory)
                Dim intHistoryCount As Integer = list.Count

                ' A second or third run
                If list.Count > 0 Then
                    ' Only rows with intNo equal to 1 are summed; other rows still count toward
                    ' choosing this branch but add nothing to the total.
                    Dim listAdjusted As List(Of Global.Palladium.DAL.DepreciationHistory) = list.FindAll(Function(p) p.intNo = 1)
                    Dim decTotalDepMonthH As Decimal = 0
                    For Each objDepHistory As Global.Palladium.DAL.DepreciationHistory In listAdjusted
                        ' The method number selects the matching decOtherValue column, so the
                        ' total holds only what was written off under this method; a methodNo
                        ' outside 1 to 5 leaves it at 0.
                        Select Case methodNo
                            Case 1
                                decTotalDepMonthH = decTotalDepMonthH + objDepHistory.decOtherValue1
                            Case 2
                                decTotalDepMonthH = decTotalDepMonthH + objDepHistory.decOtherValue2
                            Case 3
                                decTotalDepMonthH = decTotalDepMonthH + objDepHistory.decOtherValue3
                            Case 4
                                decTotalDepMonthH = decTotalDepMonthH + objDepHistory.decOtherValue4
                            Case 5
                                decTotalDepMonthH = decTotalDepMonthH + objDepHistory.decOtherValue5
                        End Select
                    Next
                    ' Puts Depreciation Calculation Method amount in decAmntDepForPeriod variable
                    ' for the current Depreciation Method
                    Dim decAmntDepForPeriod As Decimal

                    Dim daysInMonth As Integer
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        daysInMonth = 1
                    End If

                    decAmntDepForPeriod = 0
                    ' Calculation method 1 divides by 1, so the period amount is the full
                    ' depreciable value; any option other than 1 or 2 leaves it at 0 before
                    ' history is subtracted, giving a zero or negative result.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        decAmntDepForPeriod = asset.DepreciableValue / daysInMonth
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        ' DateDiff counts whole days and the +1 makes the span inclusive, e.g. the
                        ' 1st to the 31st of a month gives 30 + 1 = 31; the guard above keeps it
                        ' at 1 or more. Dividing and then multiplying by the same count yields the
                        ' depreciable value apart from decimal rounding.
                        Dim intDaysForPeriod As Long = DateDiff(DateInterval.Day, asset.dteDepreciateFrom.Value, dteDepreciateTo) + 1
                        decAmntDepForPeriod = asset.DepreciableValue / intDaysForPeriod * intDaysForPeriod
                    End If

                    ' Opening accumulated depreciation for this method is deducted in addition to
                    ' the history total, so both sources of earlier write-off reduce the amount.
                    sngOpeningAccumulatedDep = GetOpeningAccumulatedDepreciation(methodNo, objAsset)

                    ' Remaining amount = value minus (history for this method plus opening),
                    ' rounded to 2 places. E.g. value 1000, history 300 and opening 200 give
                    ' 500.00; if earlier runs already wrote off everything the result is 0 or
                    ' negative and is still used for the lines below.
                    decAmntDepForPeriod = Math.Round(decAmntDepForPeriod - (decTotalDepMonthH + sngOpeningAccumulatedDep), 2)

                    'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE STARTS
                    If blnFirstRun = False Then
                        ' On later calls in the same run, lines built earlier for this date are
                        ' searched so the amount is added to them instead of creating duplicates.
                        blnFound = False
                        For Each objCalculationMethodNew As Global.Palladium.DAL.Depreciation In calculationsMethod

                            ' A method line matches only on the same date, asset code, asset type
                            ' and account number; the accumulated-depreciation account takes the
                            ' amount as a credit and the expense account as a debit. Each updated
                            ' entry is added to calculationsNew, so a full match adds two entries,
                            ' which the count check at the end compares.
                            If objCalculationMethodNew.TransactionDate = dteDepreciateTo And objCalculationMethodNew.Asset.strAssetCode = asset.strAssetCode And objCalculationMethodNew.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objCalculationMethodNew.AccNumber) = asset.intDepAccNo Then
                                calc = objCalculationMethodNew
                                calc.Credit = calc.Credit + decAmntDepForPeriod
                                calculationsNew.Add(calc)
                                blnFound = True
                            ElseIf objCalculationMethodNew.TransactionDate = dteDepreciateTo And objCalculationMethodNew.Asset.strAssetCode = asset.strAssetCode And objCalculationMethodNew.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objCalculationMethodNew.AccNumber) = asset.intExpAccNo Then
                                calc = objCalculationMethodNew
                                calc.Debit = calc.Debit + decAmntDepForPeriod
                                calculationsNew.Add(calc)
                                blnFound = True
                            End If

                        Next

                        ' Nothing matched, so a new pair is appended: the accumulated-depreciation
                        ' account built with the flag True, the same account the loop above
                        ' credits, and the expense account with False, both for the same amount so
                        ' the pair balances.
                        If blnFound = False Then

                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decAmntDepForPeriod, asset, Nothing)
                            calculationsMethod.Add(calc)

                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decAmntDepForPeriod, asset, Nothing)
                            calculationsMethod.Add(calc)

                        End If

                    Else
                        ' On the first call of a run there are no earlier lines to merge with, so
                        ' the accumulated and expense pair is appended directly.
                        calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decAmntDepForPeriod, asset, Nothing)
                        calculationsMethod.Add(calc)

                        calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decAmntDepForPeriod, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If
                    'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE ENDS


                    If blnUpdateGLCode = True Then

                        'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE STARTS
                        If blnFirstRun = False Then
                            ' GL lines are merged the same way, but only when blnUpdateGLCode
                            ' asked for GL output.
                            blnFound = False
                            For Each objCalculationGLMethod As Global.Palladium.DAL.Depreciation In calculationsMethodGL

                                ' Unlike the method lines, GL lines are matched without the asset
                                ' code, so amounts for every asset of the same type posting to the
                                ' same accounts on the same date collect in one pair of GL lines.
                                If objCalculationGLMethod.TransactionDate = dteDepreciateTo And objCalculationGLMethod.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objCalculationGLMethod.AccNumber) = asset.intDepAccNo Then
                                    calc = objCalculationGLMethod
                                    calc.Credit = calc.Credit + decAmntDepForPeriod
                                    calculationsGL.Add(calc)
                                    blnFound = True

                                ElseIf objCalculationGLMethod.TransactionDate = dteDepreciateTo And objCalculationGLMethod.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objCalculationGLMethod.AccNumber) = asset.intExpAccNo Then
                                    calc = objCalculationGLMethod
                                    calc.Debit = calc.Debit + decAmntDepForPeriod
                                    calculationsGL.Add(calc)
                                    blnFound = True

                                End If

                            Next


                            ' No GL line for this date, type and account exists yet, so a
                            ' balancing GL pair is appended.
                            If blnFound = False Then

                                calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decAmntDepForPeriod, asset, Nothing)
                                calculationsMethodGL.Add(calc)

                                calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decAmntDepForPeriod, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If

                        Else

                            ' First call of the run: the GL pair is appended without searching.
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decAmntDepForPeriod, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decAmntDepForPeriod, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                        End If
                        'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE ENDS

                    End If


                    ' Records this period's amount in the column of the current method and zero in
                    ' the other four, the same column that is summed from history above; a
                    ' methodNo outside 1 to 5 records nothing.
                    Select Case methodNo

                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, decAmntDepForPeriod, 0, 0, 0, 0)

                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, decAmntDepForPeriod, 0, 0, 0)

                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, decAmntDepForPeriod, 0, 0)

                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, decAmntDepForPeriod, 0)

                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, 0, decAmntDepForPeriod)

                    End Select
                Else

                    ' First run
                    Dim DaysInMonth1 As Integer
                    ' No history exists, so only the opening accumulated depreciation is deducted
                    ' from the amount computed here.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        DaysInMonth1 = 1
                    End If

                    sngAmount = 0
                    If companyOptions.intDepreciationCalculationMethod = 1 Then
                        sngAmount = asset.DepreciableValue / DaysInMonth1
                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then
                        ' Method 2 divides and multiplies by the day count of the depreciate-from
                        ' month, e.g. 30 for a 30-day month, so the amount equals the depreciable
                        ' value apart from decimal rounding; method 1 divides by 1.
                        sngAmount = asset.DepreciableValue / DateTime.DaysInMonth(asset.dteDepreciateFrom.Value.Year, asset.dteDepreciateFrom.Value.Month) * DateTime.DaysInMonth(asset.dteDepreciateFrom.Value.Year, asset.dteDepreciateFrom.Value.Month)
                    End If


                    sngOpeningAccumulatedDep = GetOpeningAccumulatedDepreciation(methodNo, objAsset)

                    ' E.g. value 1000 with opening accumulated depreciation 200 gives 800.00; an
                    ' opening value above the depreciable value gives a negative amount.
                    sngAmount = Math.Round(sngAmount - sngOpeningAccumulatedDep, 2)

                    'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE STARTS
                    If blnFirstRun = False Then
                        ' Same merge rule as the later-run branch: add to lines already built for
                        ' this date and asset before appending anything.
                        blnFound = False
                        For Each objCalculationMethod As Global.Palladium.DAL.Depreciation In calculationsMethod
                            ' Matches on date, asset code, asset type and account; accumulated
                            ' account is credited, expense account debited, and each updated entry
                            ' goes into calculationsNew.
                            If objCalculationMethod.TransactionDate = dteDepreciateTo And objCalculationMethod.Asset.strAssetCode = asset.strAssetCode And objCalculationMethod.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objCalculationMethod.AccNumber) = asset.intDepAccNo Then
                                calc = objCalculationMethod
                                calc.Credit = calc.Credit + sngAmount
                                calculationsNew.Add(calc)
                                blnFound = True

                            ElseIf objCalculationMethod.TransactionDate = dteDepreciateTo And objCalculationMethod.Asset.strAssetCode = asset.strAssetCode And objCalculationMethod.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objCalculationMethod.AccNumber) = asset.intExpAccNo Then
                                calc = objCalculationMethod
                                calc.Debit = calc.Debit + sngAmount
                                calculationsNew.Add(calc)
                                blnFound = True

                            End If
                        Next

                        ' No existing line for this asset and date, so a balancing
                        ' accumulated/expense pair is appended.
                        If blnFound = False Then
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, sngAmount, asset, Nothing)
                            calculationsMethod.Add(calc)

                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, sngAmount, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If

                    Else
                        ' First call of the run, so the pair is appended without searching.
                        calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, sngAmount, asset, Nothing)
                        calculationsMethod.Add(calc)

                        calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, sngAmount, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If
                    'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE ENDS

                    If blnUpdateGLCode = True Then

                        'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE STARTS
                        If blnFirstRun = False Then
                            blnFound = False
                            For Each objCalculationGLMethod As Global.Palladium.DAL.Depreciation In calculationsMethodGL
                                ' As in the later-run branch, GL matching ignores the asset code
                                ' and merges all assets of the same type and accounts on this
                                ' date.
                                If objCalculationGLMethod.TransactionDate = dteDepreciateTo And objCalculationGLMethod.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objCalculationGLMethod.AccNumber) = asset.intDepAccNo Then
                                    calc = objCalculationGLMethod
                                    calc.Credit = calc.Credit + sngAmount
                                    calculationsGL.Add(calc)
                                    blnFound = True

                                ElseIf objCalculationGLMethod.TransactionDate = dteDepreciateTo And objCalculationGLMethod.AssetType = asset.strCode And mSysFunctions.GetAccountNumber(objCalculationGLMethod.AccNumber) = asset.intExpAccNo Then
                                    calc = objCalculationGLMethod
                                    calc.Debit = calc.Debit + sngAmount
                                    calculationsGL.Add(calc)
                                    blnFound = True

                                End If
                            Next

                            ' No GL line matched, so a new balancing GL pair is appended.
                            If blnFound = False Then
                                calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, sngAmount, asset, Nothing)
                                calculationsMethodGL.Add(calc)

                                calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, sngAmount, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else
                            ' First call of the run: the GL pair is appended directly.
                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, sngAmount, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                            calc = New Global.Palladium.DAL.Depreciation(dteDepreciateTo, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, sngAmount, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                        End If
                        'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE ENDS

                    End If


                    ' Stores the first-run amount in the current method's history column, zero
                    ' elsewhere, so the next run's history total includes it.
                    Select Case methodNo

                        Case 1
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, sngAmount, 0, 0, 0, 0)

                        Case 2
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, sngAmount, 0, 0, 0)

                        Case 3
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, sngAmount, 0, 0)

                        Case 4
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, sngAmount, 0)

                        Case 5
                            BuildDepreciationHistory(dteDepreciateTo, asset.strAssetCode, 0, 0, 0, 0, sngAmount)

                    End Select
                End If

                'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE STARTS
                If calculationsMethod.Count = calculationsNew.Count Then
                    ' When calculationsNew holds as many entries as calculationsMethod, the
                    ' caller's list reference is switched to calculationsNew. Only counts are
                    ' compared, not contents; appending a new pair makes calculationsMethod
                    ' longer, and then the original list is kept.
                    calculationsMethod = calculationsNew
                End If

                If calculationsMethodGL.Count = calculationsGL.Count Then
                    ' Same count comparison for the GL lists, replacing the caller's GL list with
                    ' calculationsGL when the counts agree.
                    calculationsMethodGL = calculationsGL
                End If
                'POSS-2031, POSS-1483, POSS-1532, POSS-1527,  ASSET REQUEST FORM - CHANGE CODE ENDS
            End If

        Catch ex As Exception
            ' Any exception is shown in the shared error dialog against the parent form and not
            ' rethrown, so the caller continues with the lists and history as far as they were
            ' updated.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
