' Edits a depreciation method. The user enters a code and description, picks one of six
' calculation methods, and fills in the percentage, number of years and initial percentage fields
' that method uses. Picking a method enables or disables those fields and sets them to zero, and
' every edit re-runs GoodToGo, which enables OK only when the entered data is complete. The
' control closes the Windows Forms form that hosts it with OK or Cancel. For plant and machinery,
' per-year percentages come from a separate dialog and are kept in a public list.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports DevExpress.Xpf.Editors
Namespace NorreLio.PalladiumEnterprise
Public Class ucDepreciationMethod

    ''' <summary>
    ''' Stays Nothing when the control is not hosted inside a Windows Forms form, and then OK and
    ''' Cancel do nothing.
    ''' </summary>
    Private parentForm As Windows.Forms.Form = Nothing
    Private dataAccess As DAL
    ''' <summary>
    ''' Set to an empty list on Load, and replaced as a whole only when the year-percentage dialog
    ''' closes with OK.
    ''' </summary>
    Public depreciationYearPercentages As List(Of DepreciationMethodYear)
    Private currentOptions As New CompanyOptions
    ''' <summary>
    ''' Holds the option button that was last accepted, so a refused choice of reducing balance can
    ''' check it again.
    ''' </summary>
    Private lastCalcMethod As Object = Nothing
    ''' <summary>
    ''' True while the handler changes option buttons itself, so the Checked events those changes
    ''' raise are ignored.
    ''' </summary>
    Private restoringCalcMethod As Boolean = False

    Private Sub UserControl_Loaded(sender As Object, e As Windows.RoutedEventArgs) Handles Me.Loaded
        dataAccess = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)

        ' Finds the ElementHost that hosts this WPF control from its window handle, then takes the
        ' host's parent as the owning form.
        Dim temp As Windows.Interop.HwndSource = TryCast(Windows.PresentationSource.FromVisual(Me), Windows.Interop.HwndSource)
        If Not temp Is Nothing Then
            Dim host As Windows.Forms.Integration.ElementHost = TryCast(Windows.Forms.Control.FromChildHandle(temp.Handle), Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(host.Parent, Windows.Forms.Form)
        End If

        Dim pCompanyOptions As List(Of CompanyOptions) = dataAccess.CompanyOptions_SelectAll
        ' Reads only the first company options row and expects at least one to exist. Its
        ' calculation method setting decides whether reducing balance may be chosen.
        currentOptions = pCompanyOptions(0)

        depreciationYearPercentages = New List(Of DepreciationMethodYear)
        ' Runs once at load so OK starts disabled until code, description and a method are given.
        GoodToGo()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = Windows.Forms.DialogResult.OK
            parentForm.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged, txtDescription.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_Checked(sender As Object, e As EventArgs) Handles chkInactive.Checked
        GoodToGo()
    End Sub

    Private Sub calcMethod_Checked(sender As Object, e As Windows.RoutedEventArgs) Handles optCalcStraightLine.Checked, optCalcReducingBalance.Checked, optCalcEqualAllowance.Checked, optCalcImmediateWriteOff.Checked, optCalcPlantMachine.Checked, optCalcDepreciation.Checked
        If restoringCalcMethod Then Exit Sub
        ' Reducing balance is refused before anything is cleared, and the previous method is
        ' checked again so its values and field states stay as they were.
        If optCalcReducingBalance.IsChecked AndAlso currentOptions.intDepreciationCalculationMethod <> 1 Then
            ' Checking the previous button again raises Checked once more, and the flag makes that
            ' call return at once. If no method was accepted before, nothing ends up selected.
            restoringCalcMethod = True
            optCalcReducingBalance.IsChecked = False
            If lastCalcMethod IsNot Nothing Then lastCalcMethod.IsChecked = True
            restoringCalcMethod = False
            Exit Sub
        End If
        ' Stored only after the reducing-balance check, so a refused choice never becomes the
        ' button to go back to.
        lastCalcMethod = sender

        ' Each accepted change of method sets all three numeric fields to zero, so values never
        ' carry over from one method to another.
        nudPercentage.Value = 0
        nudNumYears.Value = 0
        nudIniPercentage.Value = 0
        btnYearPercentages.IsEnabled = False

        If optCalcStraightLine.IsChecked Then
            nudPercentage.IsEnabled = False
            nudNumYears.IsEnabled = True
            nudIniPercentage.IsEnabled = True
            btnYearPercentages.IsEnabled = False
        ElseIf optCalcEqualAllowance.IsChecked Then
            nudPercentage.IsEnabled = False
            nudNumYears.IsEnabled = True
            nudIniPercentage.IsEnabled = True
            btnYearPercentages.IsEnabled = False
        ElseIf optCalcReducingBalance.IsChecked Then
            If currentOptions.intDepreciationCalculationMethod <> 1 Then
                optCalcReducingBalance.IsChecked = False
                Exit Sub
            Else
                nudPercentage.IsEnabled = True
                nudNumYears.IsEnabled = False
                nudIniPercentage.IsEnabled = True
                btnYearPercentages.IsEnabled = False
            End If
        ElseIf optCalcImmediateWriteOff.IsChecked Then
            nudPercentage.IsEnabled = False
            nudNumYears.IsEnabled = False
            nudIniPercentage.IsEnabled = False
            btnYearPercentages.IsEnabled = False
        ElseIf optCalcPlantMachine.IsChecked Then
            nudPercentage.IsEnabled = False
            nudNumYears.IsEnabled = True
            nudIniPercentage.IsEnabled = True
            btnYearPercentages.IsEnabled = True
        ElseIf optCalcDepreciation.IsChecked Then
            nudPercentage.IsEnabled = False
            nudNumYears.IsEnabled = False
            nudIniPercentage.IsEnabled = False
            btnYearPercentages.IsEnabled = False
        End If

        GoodToGo()
    End Sub

    Private Sub nudPercentage_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles nudPercentage.EditValueChanged
        GoodToGo()
    End Sub

    Private Sub nudNumYears_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles nudNumYears.EditValueChanged

        ' For straight line and equal allowance, the percentage is worked out from the years. For
        ' example, 4 years gives 100 / 4 = 25, and 3 years gives about 33.33.
        If optCalcStraightLine.IsChecked Or optCalcEqualAllowance.IsChecked Then
            nudPercentage.IsEnabled = False
            ' A value of zero is skipped so the division never divides by zero; the percentage
            ' then stays as it was.
            If nudNumYears.Value > 0 Then
                nudPercentage.Value = 100 / nudNumYears.Value
            End If
        End If

        GoodToGo()

    End Sub

    Private Sub btnYearPercentages_Click(sender As Object, e As Windows.RoutedEventArgs) Handles btnYearPercentages.Click
        ' A duration of 0 or 1 year only shows a message, because there is nothing to split into
        ' years.
        If (nudNumYears.EditValue < 2) Then
            Windows.MessageBox.Show(String.Format("Unable to edit Year Percentages as the duration is only {0}", nudNumYears.Value),
                            Application.ProductName,
                            Windows.MessageBoxButton.OK,
                            Windows.MessageBoxImage.Information)
            Exit Sub
        End If

        ' The dialog gets the code and number of years, and is disposed when the Using block ends
        ' whether the user pressed OK or cancelled.
        Using frmDepreciationMethodYear As New frmDepreciationMethodYear(txtCode.Text, nudNumYears.Value)
            If frmDepreciationMethodYear.ShowDialog(parentForm) = Windows.Forms.DialogResult.OK Then
                depreciationYearPercentages = frmDepreciationMethodYear.ucDepreciationMethodYear.depreciationYearPercentages
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Works out whether OK can be pressed: code and description must not be empty, a method must
    ''' be selected, and the method's own number must be above zero. Immediate write-off and the
    ''' plain depreciation method need nothing more.
    ''' </summary>
    Private Sub GoodToGo()

        Dim valid As Boolean = False

        If Len(txtCode.Text) > 0 And Len(txtDescription.Text) > 0 Then
            valid = True
        Else
            valid = False
        End If

        If optCalcDepreciation.IsChecked Or optCalcEqualAllowance.IsChecked Or optCalcImmediateWriteOff.IsChecked Or optCalcPlantMachine.IsChecked Or optCalcReducingBalance.IsChecked Or optCalcStraightLine.IsChecked Then
            If valid Then valid = True
        Else
            valid = False
        End If

        ' Check Calculation method options
        If optCalcStraightLine.IsChecked Then
            ' With straight line the percentage field is disabled, so this checks the number of
            ' years instead. For example, 0 years keeps OK disabled.
            If nudPercentage.IsEnabled Then
                valid = valid And nudPercentage.Value > 0
            ElseIf nudNumYears.IsEnabled Then
                valid = valid And nudNumYears.Value > 0
            Else
                valid = False
            End If
        ElseIf optCalcEqualAllowance.IsChecked Then
            If nudNumYears.Value > 0 Then
                If valid Then valid = True
            Else
                valid = False
            End If
        ElseIf optCalcReducingBalance.IsChecked Then
            If Not nudPercentage.Value > 0 Then
                valid = False
            Else
                If valid Then valid = True
            End If
        ElseIf optCalcImmediateWriteOff.IsChecked Then
            ' Immediate write off = No data required, will take the Cost In Asset Entry
            If valid Then valid = True
        ElseIf optCalcPlantMachine.IsChecked Then
            ' Plant and machinery needs at least one year here, while the year-percentage dialog
            ' needs two or more.
            If Not nudNumYears.Value > 0 Then
                valid = False
            Else
                If valid Then valid = True
            End If
        ElseIf optCalcDepreciation.IsChecked Then
            If valid Then valid = True
        End If

        ' This is the only place the OK button's enabled state is set.
        OK_Button.IsEnabled = valid

    End Sub

End Class
End Namespace
