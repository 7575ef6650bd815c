' Computes one reducing-balance depreciation charge for a single asset and method slot up to a
' given date, then records it as paired journal lines and a history entry.
' CalculateReducingBalanceDepreciationMethod loads the asset's stored history through the dal
' field and sums what this slot has already charged up to the date. It passes that total and a
' starting value to CalculateReducingBalanceDepreciationAmount. The rounded result is merged into
' the per-asset line list and, when requested, into the general-ledger list; both lists belong to
' the caller and are passed ByRef, so replacements reach it. Last, BuildDepreciationHistory gets
' the amount in the slot matching methodNo, and companyOptions supplies the calculation mode used
' throughout.
Imports System.Windows.Forms.Integration
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report
Imports C1.Win.C1SuperTooltip
Imports DevExpress.XtraEditors
Imports DevComponents.DotNetBar.Controls
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports
Imports Palladium
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl

#Region " Variables "

    ''' <summary>
    ''' Data access object; in this method it is only used to search depreciation history by asset
    ''' code.
    ''' </summary>
    Private dal As DAL.DAL

    ''' <summary>
    ''' Company settings; intDepreciationCalculationMethod picks whether the life is counted in
    ''' months (1) or days (2), and it is passed on to the amount calculation.
    ''' </summary>
    Private companyOptions As DAL.CompanyOptions

#End Region

#Region " Procedures "





    ''' <summary>
    ''' Calculates the reducing balance method of depreciation
    ''' </summary>
    ''' <param name="blnUpdateGLCode">Updates the GL Depreciation table</param>
    Private Sub CalculateReducingBalanceDepreciationMethod(
                                                          ByVal methodNo As Integer,
                                                          ByVal objAsset As DAL.Asset,
                                                          ByVal blnUpdateGLCode As Boolean,
                                                          ByVal depreciationMethodExt As DAL.DepreciationMethodExt,
                                                          ByVal totalDaysOfYears As Integer,
                                                          ByVal asset As DAL.DepreciatableAsset,
                                                          ByVal blnFirstRun As Boolean,
                                                          ByVal dteDepreciateTo As Date,
                                                          ByVal calc As DAL.Depreciation,
                                                          ByVal calculationsGL As List(Of DAL.Depreciation),
                                                          ByVal calculationsNew As List(Of DAL.Depreciation),
                                                          ByRef calculationsMethod As List(Of DAL.Depreciation),
                                                          ByRef calculationsMethodGL As List(Of DAL.Depreciation),
                                                          ByVal decMethodOpeningBalance As Decimal)

        ' Any exception is reported through ErrorDialog and not rethrown, so the caller gets no
        ' signal, and the ByRef lists may already hold part of this call's changes.
        Try

            Dim blnIsDepreciableValueGt0 As Boolean
            ' fin is the cut-off date for the history filter, the date of every journal line built
            ' here and the date of the new history entry.
            Dim fin As Date = dteDepreciateTo

            'The assets dates will be individually checked
            If Not (fin < asset.dteDepreciateFrom) Then  'This only calculates depreciation for assets once it has passed their set start date

                ' A probe object with only strAssetCode set is used as the search criteria, so
                ' rows of this asset on any date come back.
                Dim depreciationHistoryObject As New DAL.DepreciationHistory
                depreciationHistoryObject.strAssetCode = asset.strAssetCode
                Dim depreciationHistoryObjects As List(Of DAL.DepreciationHistory) = dal.DepreciationHistory_Search(depreciationHistoryObject)

                Dim assetCount As Integer = depreciationHistoryObjects.Count

                'Check if this is the first depreciation run or not
                If depreciationHistoryObjects.Count > 0 Then

                    ' Keeps rows dated on or before fin; later rows are ignored, so a run for an
                    ' earlier date does not count charges made after it.
                    Dim depreciationHistoriesFiltered As List(Of DAL.DepreciationHistory) = depreciationHistoryObjects.FindAll(Function(q) q.dteDepreciationDate < fin Or q.dteDepreciationDate = fin)

                    Dim amount As Decimal = 0
                    Dim counter As Integer = 0
                    For Each depreciationHistory As DAL.DepreciationHistory In depreciationHistoriesFiltered

                        ' methodNo picks which of the five value columns to total. For example,
                        ' methodNo 2 with rows holding 40 and 35 in decOtherValue2 gives amount
                        ' 75. Any other methodNo leaves amount at 0.
                        Select Case methodNo
                            Case 1
                                amount += depreciationHistory.decOtherValue1
                            Case 2
                                amount += depreciationHistory.decOtherValue2
                            Case 3
                                amount += depreciationHistory.decOtherValue3
                            Case 4
                                amount += depreciationHistory.decOtherValue4
                            Case 5
                                amount += depreciationHistory.decOtherValue5
                        End Select

                        counter += 1
                        If counter = depreciationHistoriesFiltered.Count Then
                            Dim dteLastDepreciationDate As Date = depreciationHistory.dteDepreciationDate
                        End If
                    Next

                    ' Useful life in years comes from the percentage when one is set, otherwise
                    ' from intYears; the zero check avoids dividing by zero.
                    Dim intNoOfYears As Object = 1

                    ' Example: a decPercentage of 20 gives 100 / 20 = 5 years.
                    If Not depreciationMethodExt.decPercentage = 0 Then
                        intNoOfYears = 100 / depreciationMethodExt.decPercentage
                    Else
                        intNoOfYears = depreciationMethodExt.intYears
                    End If

                    ' Mode 1 counts the life in months and mode 2 in days of the current calendar
                    ' year. So 5 years becomes 60 under mode 1, and 1825 or 1830 under mode 2,
                    ' depending on whether this year has 366 days. Any other mode leaves
                    ' totalDaysOfYears as it was passed in.
                    If companyOptions.intDepreciationCalculationMethod = 1 Then

                        totalDaysOfYears = (intNoOfYears * 12)

                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then

                        ' DayOfYear of 31 December is the length of the year, 365 or 366, and it
                        ' is taken from today's date rather than from fin.
                        Dim dteYearEndDate = New Date(Date.Now.Year, 12, 31)
                        totalDaysOfYears = (intNoOfYears * dteYearEndDate.DayOfYear)

                    End If

                    Dim decMethodDepreciation As Decimal = 0
                    ' When there is an initial percentage, that share of the depreciable value is
                    ' split off first and the rest becomes the base. Without one, the purchase
                    ' price is the base and the initial part is 0.
                    If Not depreciationMethodExt.decIniPercentage = 0 Then

                        Dim decIniAmount As Decimal = 0
                        Dim decIniPercent As Decimal = 0

                        ' Example: a decIniPercentage of 10 on a DepreciableValue of 1000 gives
                        ' decIniPercent 100 and decIniAmount 900.
                        decIniPercent = CDec((depreciationMethodExt.decIniPercentage * asset.DepreciableValue) / 100)
                        decIniAmount = CDec(asset.DepreciableValue - decIniPercent)

                        ' amount, the total already charged to this slot up to fin, and
                        ' decMethodOpeningBalance are passed along with the base; how they combine
                        ' is decided inside CalculateReducingBalanceDepreciationAmount.
                        decMethodDepreciation = CalculateReducingBalanceDepreciationAmount(decIniAmount, decIniPercent, amount, fin, objAsset, depreciationMethodExt, companyOptions.intDepreciationCalculationMethod, decMethodOpeningBalance, methodNo)
                    Else

                        decMethodDepreciation = CalculateReducingBalanceDepreciationAmount(CDec(objAsset.decPurchasePrice), 0, amount, fin, objAsset, depreciationMethodExt, companyOptions.intDepreciationCalculationMethod, decMethodOpeningBalance, methodNo)

                    End If

                    ' Rounds to cents with Decimal's default midpoint-to-even rule, so 12.345
                    ' becomes 12.34 and 12.355 becomes 12.36. The same rounded figure goes to the
                    ' journal lines and to the history.
                    decMethodDepreciation = Math.Round(decMethodDepreciation, 2)

                    ' On a later run, existing lines with the same date, asset, type and account
                    ' are topped up instead of repeated. On the first run the pair is appended
                    ' with no search.
                    If Not blnFirstRun Then

                        Dim blnIsFound As Boolean = False

                        For Each depreciationCalculation As DAL.Depreciation In calculationsMethod

                            ' A match on the accumulated-depreciation account adds to Credit and a
                            ' match on the expense account adds to Debit, so both sides of the
                            ' pair grow by the same amount. Each matched line is also collected in
                            ' calculationsNew.
                            If depreciationCalculation.TransactionDate = fin And
                                depreciationCalculation.Asset.strAssetCode = asset.strAssetCode And
                                depreciationCalculation.AssetType = asset.strCode And
                                mSysFunctions.GetAccountNumber(depreciationCalculation.AccNumber) = asset.intDepAccNo Then

                                calc = depreciationCalculation
                                calc.Credit += decMethodDepreciation
                                calculationsNew.Add(calc)
                                blnIsFound = True

                            ElseIf depreciationCalculation.TransactionDate = fin And
                                depreciationCalculation.Asset.strAssetCode = asset.strAssetCode And
                                depreciationCalculation.AssetType = asset.strCode And
                                mSysFunctions.GetAccountNumber(depreciationCalculation.AccNumber) = asset.intExpAccNo Then

                                calc = depreciationCalculation
                                calc.Debit += decMethodDepreciation
                                calculationsNew.Add(calc)
                                blnIsFound = True

                            End If
                        Next

                        ' With no existing pair for this date and asset, a new line on the
                        ' accumulated account and a new line on the expense account are appended,
                        ' each carrying the full amount.
                        If Not blnIsFound Then

                            ' The line built with True uses the accumulated-depreciation account
                            ' and the one built with False uses the expense account; these are the
                            ' same accounts the matching loop credits and debits.
                            calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMethodDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)

                            calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMethodDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else

                        ' First run: the pair is appended directly, with no search of the existing
                        ' lines.
                        calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMethodDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)

                        calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMethodDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    'Only update the GL history if the asset has beee
                    If blnUpdateGLCode Then

                        ' GL lines are matched by date, asset type and account only, not by asset
                        ' code. So assets of the same type on the same date add up into one GL
                        ' pair.
                        If Not blnFirstRun Then

                            Dim blnIsFound As Boolean = False

                            For Each depreciationCalculationGL As DAL.Depreciation In calculationsMethodGL

                                If depreciationCalculationGL.TransactionDate = fin And
                                    depreciationCalculationGL.AssetType = asset.strCode And
                                    mSysFunctions.GetAccountNumber(depreciationCalculationGL.AccNumber) = asset.intDepAccNo Then

                                    calc = depreciationCalculationGL
                                    calc.Credit += decMethodDepreciation
                                    calculationsGL.Add(calc)
                                    blnIsFound = True

                                ElseIf depreciationCalculationGL.TransactionDate = fin And
                                    depreciationCalculationGL.AssetType = asset.strCode And
                                    mSysFunctions.GetAccountNumber(depreciationCalculationGL.AccNumber) = asset.intExpAccNo Then

                                    calc = depreciationCalculationGL
                                    calc.Debit += decMethodDepreciation
                                    calculationsGL.Add(calc)
                                    blnIsFound = True

                                End If
                            Next

                            ' Uses the same credit and debit layout as the per-asset list,
                            ' appended to calculationsMethodGL.
                            If Not blnIsFound Then

                                calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMethodDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)

                                calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMethodDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else

                            calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMethodDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                            calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMethodDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If
                    End If

                    ' Records the amount in the history slot numbered methodNo, with the other
                    ' four slots at 0, so the next run's totalling finds it in the same column. No
                    ' history entry is made for a methodNo outside 1 to 5.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(fin, asset.strAssetCode, decMethodDepreciation, 0, 0, 0, 0)
                        Case 2
                            BuildDepreciationHistory(fin, asset.strAssetCode, 0, decMethodDepreciation, 0, 0, 0)
                        Case 3
                            BuildDepreciationHistory(fin, asset.strAssetCode, 0, 0, decMethodDepreciation, 0, 0)
                        Case 4
                            BuildDepreciationHistory(fin, asset.strAssetCode, 0, 0, 0, decMethodDepreciation, 0)
                        Case 5
                            BuildDepreciationHistory(fin, asset.strAssetCode, 0, 0, 0, 0, decMethodDepreciation)
                    End Select

                Else    'No History

                    ' No earlier history for this asset: the steps match the branch above, except
                    ' nothing has been charged yet, so 0 is passed as the already-charged total.
                    Dim intNoOfYears As Object = 1

                    If Not depreciationMethodExt.decPercentage = 0 Then
                        intNoOfYears = 100 / depreciationMethodExt.decPercentage
                    Else
                        intNoOfYears = depreciationMethodExt.intYears
                    End If

                    If companyOptions.intDepreciationCalculationMethod = 1 Then

                        totalDaysOfYears = (intNoOfYears * 12)

                    ElseIf companyOptions.intDepreciationCalculationMethod = 2 Then

                        Dim dteYearEndDate = New Date(Date.Now.Year, 12, 31)
                        totalDaysOfYears = (intNoOfYears * dteYearEndDate.DayOfYear)

                    End If

                    Dim decMethodDepreciation As Decimal = 0

                    If Not depreciationMethodExt.decIniPercentage = 0 Then

                        Dim decIniAmount As Decimal = 0
                        Dim decIniPercent As Decimal = 0

                        decIniPercent = CDec((depreciationMethodExt.decIniPercentage * asset.DepreciableValue) / 100)
                        decIniAmount = CDec(asset.DepreciableValue - decIniPercent)

                        ' The 0 in third position is the already-charged total; the
                        ' initial-percentage split still applies to the first charge.
                        decMethodDepreciation = CalculateReducingBalanceDepreciationAmount(decIniAmount, decIniPercent, 0, fin, objAsset, depreciationMethodExt, companyOptions.intDepreciationCalculationMethod, decMethodOpeningBalance, methodNo)
                    Else

                        decMethodDepreciation = CalculateReducingBalanceDepreciationAmount(CDec(objAsset.decPurchasePrice), 0, 0, fin, objAsset, depreciationMethodExt, companyOptions.intDepreciationCalculationMethod, decMethodOpeningBalance, methodNo)

                    End If

                    decMethodDepreciation = Math.Round(decMethodDepreciation, 2)

                    ' Merging into existing lines works as in the history branch, so later method
                    ' slots for the same asset and date add to one pair.
                    If Not blnFirstRun Then

                        Dim blnIsFound As Boolean = False

                        For Each depreciationCalculation As DAL.Depreciation In calculationsMethod

                            If depreciationCalculation.TransactionDate = fin And
                                depreciationCalculation.Asset.strAssetCode = asset.strAssetCode And
                                depreciationCalculation.AssetType = asset.strCode And
                                mSysFunctions.GetAccountNumber(depreciationCalculation.AccNumber) = asset.intDepAccNo Then

                                calc = depreciationCalculation
                                calc.Credit += decMethodDepreciation
                                calculationsNew.Add(calc)
                                blnIsFound = True

                            ElseIf depreciationCalculation.TransactionDate = fin And
                                depreciationCalculation.Asset.strAssetCode = asset.strAssetCode And
                                depreciationCalculation.AssetType = asset.strCode And
                                mSysFunctions.GetAccountNumber(depreciationCalculation.AccNumber) = asset.intExpAccNo Then

                                calc = depreciationCalculation
                                calc.Debit += decMethodDepreciation
                                calculationsNew.Add(calc)
                                blnIsFound = True

                            End If
                        Next

                        If Not blnIsFound Then

                            calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMethodDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)

                            calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMethodDepreciation, asset, Nothing)
                            calculationsMethod.Add(calc)
                        End If
                    Else

                        calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMethodDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)

                        calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMethodDepreciation, asset, Nothing)
                        calculationsMethod.Add(calc)
                    End If

                    'Only update the GL history if the asset has beee
                    If blnUpdateGLCode Then

                        ' The GL merge ignores asset code here too and groups by date, type and
                        ' account.
                        If Not blnFirstRun Then

                            Dim blnIsFound As Boolean = False

                            For Each depreciationCalculationGL As DAL.Depreciation In calculationsMethodGL

                                If depreciationCalculationGL.TransactionDate = fin And
                                    depreciationCalculationGL.AssetType = asset.strCode And
                                    mSysFunctions.GetAccountNumber(depreciationCalculationGL.AccNumber) = asset.intDepAccNo Then

                                    calc = depreciationCalculationGL
                                    calc.Credit += decMethodDepreciation
                                    calculationsGL.Add(calc)
                                    blnIsFound = True

                                ElseIf depreciationCalculationGL.TransactionDate = fin And
                                    depreciationCalculationGL.AssetType = asset.strCode And
                                    mSysFunctions.GetAccountNumber(depreciationCalculationGL.AccNumber) = asset.intExpAccNo Then

                                    calc = depreciationCalculationGL
                                    calc.Debit += decMethodDepreciation
                                    calculationsGL.Add(calc)
                                    blnIsFound = True

                                End If
                            Next

                            If Not blnIsFound Then

                                calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMethodDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)

                                calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMethodDepreciation, asset, Nothing)
                                calculationsMethodGL.Add(calc)
                            End If
                        Else

                            calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intDepAccNo, asset.AccumulatedAccDesc, True, decMethodDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)

                            calc = New DAL.Depreciation(fin, objAsset.strAssetDesc, asset.strCode, asset.intExpAccNo, asset.DepreciationDesc, False, decMethodDepreciation, asset, Nothing)
                            calculationsMethodGL.Add(calc)
                        End If
                    End If

                    ' Writes the asset's first history entry in the slot given by methodNo.
                    Select Case methodNo
                        Case 1
                            BuildDepreciationHistory(fin, asset.strAssetCode, decMethodDepreciation, 0, 0, 0, 0)
                        Case 2
                            BuildDepreciationHistory(fin, asset.strAssetCode, 0, decMethodDepreciation, 0, 0, 0)
                        Case 3
                            BuildDepreciationHistory(fin, asset.strAssetCode, 0, 0, decMethodDepreciation, 0, 0)
                        Case 4
                            BuildDepreciationHistory(fin, asset.strAssetCode, 0, 0, 0, decMethodDepreciation, 0)
                        Case 5
                            BuildDepreciationHistory(fin, asset.strAssetCode, 0, 0, 0, 0, decMethodDepreciation)
                    End Select

                End If

                ' calculationsNew collects the lines that were updated in place. When its count
                ' equals the full list's count, calculationsNew replaces calculationsMethod
                ' through the ByRef parameter; otherwise the original list, with any appended
                ' pair, stays as it is.
                If calculationsMethod.Count = calculationsNew.Count Then
                    calculationsMethod = calculationsNew
                End If

                ' The GL list follows the same replacement rule, with calculationsGL holding the
                ' matched GL lines.
                If calculationsMethodGL.Count = calculationsGL.Count Then
                    calculationsMethodGL = calculationsGL
                End If

            End If

        Catch ex As Exception
            ' The error is shown to the user against parentForm, and the method then returns
            ' normally.
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub


#End Region

End Class
End Namespace
