' Runs the depreciation calculation for the asset depreciation screen and shows the results in
' five per-method grids and one GL grid. Calculate loads the depreciable assets from the data
' layer, fetches each asset's full record, and skips any asset with nothing left to depreciate.
' For each of an asset's five depreciation code slots that is filled in, it loads that method,
' picks a handler from the calculation type and the asset's revaluation flag, and passes the
' handler that slot's result list and the shared GL list. The lists are bound to the grids only
' after the loop has run over every asset. Any exception clears the screen and shows an error
' dialog instead.
Imports Obberen
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL
Imports DevExpress.Xpf.Editors
Imports System.Windows.Controls
Imports DevExpress.Xpf.Grid
Imports System.Windows.Data
Imports NorreLio.Palladium.ViewModels.Finance.Assets

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl


    ''' <summary>
    ''' Builds the preview of depreciation for every depreciable asset as at the date in
    ''' dtpDepreciateDate, and fills the calculation grids from it. Nothing is bound until the whole
    ''' loop has finished, so a long run shows only the progress dialog until it ends.
    ''' </summary>
    Private Sub Calculate()
        ' One shared variable, starting as Nothing, is passed to every handler call for every
        ' asset and slot. It is not reset between assets.
        Dim oDepreciation As Depreciation = Nothing

        ' Each slot list collects the results of its slot number across all assets. Slot 1 of
        ' every asset goes to lstCalculationMethod1, and so on.
        Dim lstCalculationMethod1 As New List(Of Depreciation)
        Dim lstCalculationMethod2 As New List(Of Depreciation)
        Dim lstCalculationMethod3 As New List(Of Depreciation)
        Dim lstCalculationMethod4 As New List(Of Depreciation)
        Dim lstCalculationMethod5 As New List(Of Depreciation)
        ' Unlike the slot lists, this one list is passed to every handler call in every slot. The
        ' GL grid therefore shows rows from all five slots together.
        Dim lstCalculationGL As New List(Of Depreciation)

        ' depreciationHistory is cleared before the Try. A failed run therefore leaves it empty,
        ' and the Catch clears the grids and disables Record so that the screen matches it.
        depreciationHistory.Clear()

        ' The dialog is created outside the Try so that the Finally block can close it whether the
        ' run succeeds or fails.
        Dim prgBar As New frmProgressDialog
        Try
            Dim delDepreciateDate As Date
            ' The date is read once before the loop. Every asset and slot is then calculated
            ' against the same date, even if the editor changes while DoEvents lets the UI run.
            delDepreciateDate = dtpDepreciateDate.EditValue

            ' This placeholder is replaced on each pass by the record from Assets_Select. Only the
            ' loaded record is ever used.
            Dim oDepreciateAsset As New Asset

            ' The list is kept in the class-level assets field rather than a local, so other
            ' members of the control can still see this run's asset list after Calculate returns.
            assets = dal.GetDepreciatableAssets

            prgBar.proStatusBar.Value = 0
            ' The maximum is the full asset count. Assets skipped for having no remaining value
            ' never step the bar, so the bar can end below its maximum.
            prgBar.proStatusBar.Maximum = assets.Count
            prgBar.lblStatus.Text = "Calculating Depreciation"
            prgBar.Show()
            ' The loop runs on the UI thread. DoEvents processes pending Windows messages so the
            ' progress dialog can paint before the first asset is loaded.
            System.Windows.Forms.Application.DoEvents()

            Dim blnFirstDepreciation As Boolean = True

            For Each oDepreciableAsset As DepreciatableAsset In assets

                'Build the asset record to work with
                oDepreciateAsset = dal.Assets_Select(oDepreciableAsset.strAssetCode, Nothing, Nothing)
                Dim decTotalDepreciationThisYear As Decimal = 0
                ' The value returned here is what gets subtracted from the asset's depreciable
                ' value. It is computed from the fully loaded record, not from the lighter
                ' DepreciatableAsset row.
                decTotalDepreciationThisYear = CalculateTotalAccumulatedDepreciation(oDepreciateAsset)
                ' For example, a depreciable value of 10,000 with 4,000 returned gives 6,000, and
                ' the asset is calculated. A depreciable value of 10,000 with 10,000 returned
                ' gives 0, and the asset is skipped. The result is read through .Value below, so
                ' it is a nullable value here.
                Dim decRemainingDepreciableValue = oDepreciateAsset.decDepreciableValue - decTotalDepreciationThisYear

                ' Only an exact zero is skipped. A negative remainder, where more has been
                ' accumulated than is depreciable, still goes through all five slots.
                If decRemainingDepreciableValue.Value <> 0 Then

                    ' The counter starts at 1 for each asset and is passed into every handler call
                    ' for that asset's slots.
                    Dim intDepreciationMethodNumber As Integer = 1

                    'declare the variables neccessary for this depreciation to be calculated
                    Dim oDepreciationMethod1 As New DepreciationMethodExt
                    ' Each asset gets fresh method objects for all five slots. Settings copied in
                    ' for one asset therefore never leak into the next asset's slot when that
                    ' slot's code is blank.
                    Dim oDepreciationMethod2 As New DepreciationMethodExt
                    Dim oDepreciationMethod3 As New DepreciationMethodExt
                    Dim oDepreciationMethod4 As New DepreciationMethodExt
                    Dim oDepreciationMethod5 As New DepreciationMethodExt
                    prgBar.proStatusBar.Value += 1
                    ' Once the increment above has run, the label shows the bar's value and
                    ' maximum, e.g. "Calculating Depreciation (3) of (10)" for the third
                    ' calculated asset out of ten loaded.
                    prgBar.lblStatus.Text = "Calculating Depreciation (" & prgBar.proStatusBar.Value & ") of (" & prgBar.proStatusBar.Maximum & ")"
                    System.Windows.Forms.Application.DoEvents()
                    'Calculate Depreciation

                    Dim lstMethodDepreciationHistory As New List(Of Depreciation)
                    ' Both scratch lists are replaced with new ones before each slot runs, so
                    ' nothing a handler left in them is handed to the next slot. The lists that
                    ' outlive a slot are lstCalculationMethodN and lstCalculationGL, which the
                    ' grids are bound from after the loop.
                    Dim lstMethodDepreciation As New List(Of Depreciation)
                    'Method 1
                    If oDepreciableAsset.strDepreciationCode1.Length > 0 Then
                        ' The stored method record for code 1 is copied onto the
                        ' DepreciationMethodExt instance. The result is what the handlers receive
                        ' and what CalcMethod is read from. A code that is Nothing rather than
                        ' empty would throw on .Length above, and the Catch would end the whole
                        ' run.
                        oDepreciationMethod1 = General.CopyBasePropertiesToDerivedClass(dal.DepreciationMethods_Select(oDepreciableAsset.strDepreciationCode1), oDepreciationMethod1)
                        lstMethodDepreciationHistory = New List(Of Depreciation)
                        lstMethodDepreciation = New List(Of Depreciation)

                        ' The calculation type chooses the handler family, and
                        ' bitIsRevaluationValueActive chooses between each family's revaluation
                        ' and normal variant. A type that matches no Case produces no call for
                        ' this slot.
                        Select Case oDepreciationMethod1.CalcMethod

                            ' Immediate write-off has an empty case, so a slot with this type
                            ' calls no handler and adds nothing to any list.
                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF

                            ' Straight-line and sum-of-years-digit go to the same pair of
                            ' handlers. Any difference between them must therefore come from the
                            ' method object passed in.
                            Case PL_DepreciationCalcMethod.PL_DC_STRAIGHT_LINE, PL_DepreciationCalcMethod.PL_DC_SUM_OF_YEARS_DIGIT
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculateDepreciationOfRevaluation(1, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode1, oDepreciationMethod1, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod1, lstCalculationGL)
                                Else
                                    CalculateDepreciationMethod(1, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode1, oDepreciationMethod1, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod1, lstCalculationGL)
                                End If
                            ' Reducing balance is calculated only when the company option equals
                            ' 1. With any other setting the slot calls no handler and adds
                            ' nothing, without any message.
                            Case PL_DepreciationCalcMethod.PL_DC_REDUCING_BALANCE
                                If companyOptions.intDepreciationCalculationMethod = 1 Then
                                    If oDepreciateAsset.bitIsRevaluationValueActive Then
                                        ' Reducing balance is the only family that is also given
                                        ' the slot's own opening accumulated depreciation, here
                                        ' decOpeningAccumulatedDepreciation1. Slot N passes
                                        ' decOpeningAccumulatedDepreciationN.
                                        CalculateReducingBalanceDepreciationMethodRevaluation(1, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode1, oDepreciationMethod1, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod1, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation1)
                                    Else
                                        CalculateReducingBalanceDepreciationMethod(1, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode1, oDepreciationMethod1, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod1, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation1)
                                    End If
                                End If
                            ' This type has its own pair of handlers, separate from plain
                            ' immediate write-off, which does nothing above.
                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF_STRAIGHT_LINE_REMAINING_MONTHS
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculateImmediateWriteOffRevaluation(1, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode1, oDepreciationMethod1, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod1, lstCalculationGL)
                                Else
                                    ' The non-revaluation variant here is the only handler that is
                                    ' not passed the method object, so it cannot read the loaded
                                    ' method's settings.
                                    CalculateImmediateWriteOffMethod(1, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode1, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod1, lstCalculationGL)
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_PLANT_AND_MACHINERY
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    ' Every handler gets the same argument shape: slot number,
                                    ' asset record, that slot's GL update flag, method, counter,
                                    ' list row, first-asset flag, date, shared depreciation, two
                                    ' scratch lists, slot list and GL list.
                                    CalculatePlantAndMachineryOfRevaluation(1, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode1, oDepreciationMethod1, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod1, lstCalculationGL)
                                Else
                                    CalculatePlantAndMachineryMethod(1, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode1, oDepreciationMethod1, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod1, lstCalculationGL)
                                End If
                        End Select
                    End If

                    'method2
                    If oDepreciableAsset.strDepreciationCode2.Length > 0 Then
                        ' Slots 2 to 5 repeat slot 1's dispatch exactly. They differ only in the
                        ' slot number, code, GL flag, opening accumulated depreciation field and
                        ' target list, so a change to one slot's dispatch has to be made in all
                        ' five.
                        oDepreciationMethod2 = General.CopyBasePropertiesToDerivedClass(dal.DepreciationMethods_Select(oDepreciableAsset.strDepreciationCode2), oDepreciationMethod2)
                        lstMethodDepreciationHistory = New List(Of Depreciation)
                        lstMethodDepreciation = New List(Of Depreciation)

                        ' As in slot 1, the type read here comes from the freshly copied method
                        ' for code 2.
                        Select Case oDepreciationMethod2.CalcMethod

                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF

                            Case PL_DepreciationCalcMethod.PL_DC_STRAIGHT_LINE, PL_DepreciationCalcMethod.PL_DC_SUM_OF_YEARS_DIGIT
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    ' The literal 2 must match the blnUpdateGLCode2 flag and
                                    ' lstCalculationMethod2 passed alongside it. Mixing slot
                                    ' numbers would send rows to the wrong grid.
                                    CalculateDepreciationOfRevaluation(2, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode2, oDepreciationMethod2, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod2, lstCalculationGL)
                                Else
                                    CalculateDepreciationMethod(2, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode2, oDepreciationMethod2, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod2, lstCalculationGL)
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_REDUCING_BALANCE
                                ' This uses the same company-wide option as slot 1, so reducing
                                ' balance is either calculated in every slot or skipped in every
                                ' slot.
                                If companyOptions.intDepreciationCalculationMethod = 1 Then
                                    If oDepreciateAsset.bitIsRevaluationValueActive Then
                                        CalculateReducingBalanceDepreciationMethodRevaluation(2, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode2, oDepreciationMethod2, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod2, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation2)
                                    Else
                                        CalculateReducingBalanceDepreciationMethod(2, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode2, oDepreciationMethod2, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod2, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation2)
                                    End If
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF_STRAIGHT_LINE_REMAINING_MONTHS
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculateImmediateWriteOffRevaluation(2, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode2, oDepreciationMethod2, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod2, lstCalculationGL)
                                Else
                                    CalculateImmediateWriteOffMethod(2, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode2, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod2, lstCalculationGL)
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_PLANT_AND_MACHINERY
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculatePlantAndMachineryOfRevaluation(2, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode2, oDepreciationMethod2, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod2, lstCalculationGL)
                                Else
                                    CalculatePlantAndMachineryMethod(2, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode2, oDepreciationMethod2, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod2, lstCalculationGL)
                                End If
                        End Select
                    End If

                    'method 3
                    If oDepreciableAsset.strDepreciationCode3.Length > 0 Then
                        ' Slot 3 loads its method from strDepreciationCode3 and writes its results
                        ' into lstCalculationMethod3.
                        oDepreciationMethod3 = General.CopyBasePropertiesToDerivedClass(dal.DepreciationMethods_Select(oDepreciableAsset.strDepreciationCode3), oDepreciationMethod3)
                        lstMethodDepreciationHistory = New List(Of Depreciation)
                        lstMethodDepreciation = New List(Of Depreciation)

                        Select Case oDepreciationMethod3.CalcMethod

                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF

                            Case PL_DepreciationCalcMethod.PL_DC_STRAIGHT_LINE, PL_DepreciationCalcMethod.PL_DC_SUM_OF_YEARS_DIGIT
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculateDepreciationOfRevaluation(3, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode3, oDepreciationMethod3, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod3, lstCalculationGL)
                                Else
                                    CalculateDepreciationMethod(3, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode3, oDepreciationMethod3, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod3, lstCalculationGL)
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_REDUCING_BALANCE
                                ' The reducing-balance call in this slot passes
                                ' decOpeningAccumulatedDepreciation3.
                                If companyOptions.intDepreciationCalculationMethod = 1 Then
                                    If oDepreciateAsset.bitIsRevaluationValueActive Then
                                        CalculateReducingBalanceDepreciationMethodRevaluation(3, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode3, oDepreciationMethod3, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod3, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation3)
                                    Else
                                        CalculateReducingBalanceDepreciationMethod(3, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode3, oDepreciationMethod3, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod3, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation3)
                                    End If
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF_STRAIGHT_LINE_REMAINING_MONTHS
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculateImmediateWriteOffRevaluation(3, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode3, oDepreciationMethod3, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod3, lstCalculationGL)
                                Else
                                    CalculateImmediateWriteOffMethod(3, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode3, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod3, lstCalculationGL)
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_PLANT_AND_MACHINERY
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculatePlantAndMachineryOfRevaluation(3, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode3, oDepreciationMethod3, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod3, lstCalculationGL)
                                Else
                                    CalculatePlantAndMachineryMethod(3, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode3, oDepreciationMethod3, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod3, lstCalculationGL)
                                End If
                        End Select
                    End If

                    'method 4
                    If oDepreciableAsset.strDepreciationCode4.Length > 0 Then
                        ' Slot 4 follows the same steps, with code 4, GL flag 4 and
                        ' lstCalculationMethod4.
                        oDepreciationMethod4 = General.CopyBasePropertiesToDerivedClass(dal.DepreciationMethods_Select(oDepreciableAsset.strDepreciationCode4), oDepreciationMethod4)
                        lstMethodDepreciationHistory = New List(Of Depreciation)
                        lstMethodDepreciation = New List(Of Depreciation)

                        Select Case oDepreciationMethod4.CalcMethod

                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF

                            Case PL_DepreciationCalcMethod.PL_DC_STRAIGHT_LINE, PL_DepreciationCalcMethod.PL_DC_SUM_OF_YEARS_DIGIT
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculateDepreciationOfRevaluation(4, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode4, oDepreciationMethod4, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod4, lstCalculationGL)
                                Else
                                    CalculateDepreciationMethod(4, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode4, oDepreciationMethod4, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod4, lstCalculationGL)
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_REDUCING_BALANCE
                                If companyOptions.intDepreciationCalculationMethod = 1 Then
                                    If oDepreciateAsset.bitIsRevaluationValueActive Then
                                        ' Slot 4 passes decOpeningAccumulatedDepreciation4 as the
                                        ' opening accumulated amount.
                                        CalculateReducingBalanceDepreciationMethodRevaluation(4, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode4, oDepreciationMethod4, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod4, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation4)
                                    Else
                                        CalculateReducingBalanceDepreciationMethod(4, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode4, oDepreciationMethod4, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod4, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation4)
                                    End If
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF_STRAIGHT_LINE_REMAINING_MONTHS
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculateImmediateWriteOffRevaluation(4, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode4, oDepreciationMethod4, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod4, lstCalculationGL)
                                Else
                                    CalculateImmediateWriteOffMethod(4, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode4, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod4, lstCalculationGL)
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_PLANT_AND_MACHINERY
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculatePlantAndMachineryOfRevaluation(4, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode4, oDepreciationMethod4, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod4, lstCalculationGL)
                                Else
                                    CalculatePlantAndMachineryMethod(4, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode4, oDepreciationMethod4, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod4, lstCalculationGL)
                                End If
                        End Select
                    End If
                    'method 5
                    If oDepreciableAsset.strDepreciationCode5.Length > 0 Then
                        ' Slot 5 is the last slot. An asset carries at most five method codes in
                        ' this loop.
                        oDepreciationMethod5 = General.CopyBasePropertiesToDerivedClass(dal.DepreciationMethods_Select(oDepreciableAsset.strDepreciationCode5), oDepreciationMethod5)
                        lstMethodDepreciationHistory = New List(Of Depreciation)
                        lstMethodDepreciation = New List(Of Depreciation)

                        Select Case oDepreciationMethod5.CalcMethod

                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF

                            Case PL_DepreciationCalcMethod.PL_DC_STRAIGHT_LINE, PL_DepreciationCalcMethod.PL_DC_SUM_OF_YEARS_DIGIT
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculateDepreciationOfRevaluation(5, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode5, oDepreciationMethod5, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod5, lstCalculationGL)
                                Else
                                    CalculateDepreciationMethod(5, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode5, oDepreciationMethod5, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod5, lstCalculationGL)
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_REDUCING_BALANCE
                                If companyOptions.intDepreciationCalculationMethod = 1 Then
                                    If oDepreciateAsset.bitIsRevaluationValueActive Then
                                        ' Slot 5 passes decOpeningAccumulatedDepreciation5 as the
                                        ' opening accumulated amount.
                                        CalculateReducingBalanceDepreciationMethodRevaluation(5, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode5, oDepreciationMethod5, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod5, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation5)
                                    Else
                                        CalculateReducingBalanceDepreciationMethod(5, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode5, oDepreciationMethod5, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod5, lstCalculationGL, oDepreciateAsset.decOpeningAccumulatedDepreciation5)
                                    End If
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_IMMEDIATE_WRITEOFF_STRAIGHT_LINE_REMAINING_MONTHS
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculateImmediateWriteOffRevaluation(5, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode5, oDepreciationMethod5, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod5, lstCalculationGL)
                                Else
                                    CalculateImmediateWriteOffMethod(5, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode5, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod5, lstCalculationGL)
                                End If
                            Case PL_DepreciationCalcMethod.PL_DC_PLANT_AND_MACHINERY
                                If oDepreciateAsset.bitIsRevaluationValueActive Then
                                    CalculatePlantAndMachineryOfRevaluation(5, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode5, oDepreciationMethod5, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod5, lstCalculationGL)
                                Else
                                    CalculatePlantAndMachineryMethod(5, oDepreciateAsset, oDepreciableAsset.blnUpdateGLCode5, oDepreciationMethod5, intDepreciationMethodNumber, oDepreciableAsset, blnFirstDepreciation, delDepreciateDate, oDepreciation, lstMethodDepreciation, lstMethodDepreciationHistory, lstCalculationMethod5, lstCalculationGL)
                                End If
                        End Select
                    End If


                    ' The flag is cleared only after the first asset with a non-zero remainder has
                    ' gone through all five slots. Every slot of that asset sees True, and assets
                    ' skipped earlier for a zero remainder do not use it up.
                    blnFirstDepreciation = False
                End If
            Next
            'Databind
            dgCalculationMethod1.ItemsSource = GetMasterDetailsDepreciationData(lstCalculationMethod1)
            ' Each master grid gets its slot's rows through GetMasterDetailsDepreciationData. The
            ' detail grid then reads a DepreciationList property from each master item through
            ' this binding, so the property name must match that returned type.
            dgCalculationMethod1Detail.ItemsSourceBinding = New Binding("DepreciationList")
            dgCalculationMethod2.ItemsSource = GetMasterDetailsDepreciationData(lstCalculationMethod2)
            dgCalculationMethod2Detail.ItemsSourceBinding = New Binding("DepreciationList")
            dgCalculationMethod3.ItemsSource = GetMasterDetailsDepreciationData(lstCalculationMethod3)
            dgCalculationMethod3Detail.ItemsSourceBinding = New Binding("DepreciationList")
            dgCalculationMethod4.ItemsSource = GetMasterDetailsDepreciationData(lstCalculationMethod4)
            dgCalculationMethod4Detail.ItemsSourceBinding = New Binding("DepreciationList")
            dgCalculationMethod5.ItemsSource = GetMasterDetailsDepreciationData(lstCalculationMethod5)
            dgCalculationMethod5Detail.ItemsSourceBinding = New Binding("DepreciationList")
            ' The GL grid is bound directly to the flat shared list, with no master-detail step,
            ' so rows from all slots appear in one grid.
            dgCalculationGL.ItemsSource = lstCalculationGL
            ' Total summaries are switched on for the five method grids only. The GL grid keeps
            ' whatever setting it already had.
            dgCalculationMethod1.View.ShowTotalSummary = True
            dgCalculationMethod2.View.ShowTotalSummary = True
            dgCalculationMethod3.View.ShowTotalSummary = True
            dgCalculationMethod4.View.ShowTotalSummary = True
            dgCalculationMethod5.View.ShowTotalSummary = True
        Catch ex As Exception
            ' Any exception from any asset ends the whole run here. Rows already calculated for
            ' earlier assets are never bound, so the screen shows either a complete run or no
            ' results, and Record cannot post the previous run's rows.
            btnClear_Click(Me, Nothing)
            ' btnClear_Click runs first, so the grids are already empty when the error dialog
            ' opens over parentForm.
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' The dialog was opened inside the Try, and this close runs on success and on failure
            ' alike, so the dialog never stays open after a failed run.
            prgBar.Close()
        End Try
    End Sub

End Class
End Namespace
