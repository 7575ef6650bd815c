' Lists depreciation methods in a grid filtered by search text and an inactive toggle, and carries
' out New, Edit and Delete through the frmDepreciationMethod dialog and the DAL. Each successful
' change saves the method first, then its year rows, then asks the main form to refresh all forms
' and reloads this grid. New and Edit reopen the same dialog after a save error, so the entered
' values can be corrected and retried. Deleting with the Delete key asks for confirmation before
' it calls the menu handler.
Imports Microsoft.VisualBasic
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.Xpf.Core

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciationMethods
  Inherits System.Windows.Controls.UserControl

#Region " Global Variables "
  ''' <summary>
  ''' Found on load the same way as in the year control. Error dialogs are shown against it, and New
  ''' writes its dialog result to it.
  ''' </summary>
  Private parentForm As System.Windows.Forms.Form
  Private dataLayer As DAL
#End Region

#Region " Form Handlers "
  Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
    dataLayer = New DAL(PL_CurrentConnectionString)

    'get parentform
    Dim source = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
    If source IsNot Nothing Then
      Dim hostElement As Forms.Integration.ElementHost = TryCast(Forms.Control.FromChildHandle(source.Handle), Forms.Integration.ElementHost)
      parentForm = TryCast(hostElement.Parent, Forms.Form)
    End If

    RefreshForm()

  End Sub

  Private Sub RefreshForm()
    Try
      ' Filters on the trimmed search text and the inactive toggle's nullable IsChecked value,
      ' passed as is.
      Dim lstMethods As List(Of DepreciationMethod) = dataLayer.DepreciationMethods_Search(txtSearch.Text.Trim, btnInactive.IsChecked)

      ' Each result is copied into a DepreciationMethodExt, and the grid shows those copies. Edit
      ' and Delete use only the selected row's strCode and re-read the record from the DAL.
      Dim lstExtMethods As New List(Of DepreciationMethodExt)
      For Each item As DepreciationMethod In lstMethods
        Dim itemExt As New DepreciationMethodExt
        itemExt = General.CopyBasePropertiesToDerivedClass(item, itemExt)
        lstExtMethods.Add(itemExt)
      Next

      dgItems.ItemsSource = lstExtMethods
    Catch ex As Exception
      ErrorDialog.Show(ex, parentForm, False)
    End Try
  End Sub
#End Region

#Region " Menu Handlers "
  Private Sub mnuNew_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuNew.Click
    ' A single dialog instance serves every retry, so a reopened dialog still holds what the user
    ' typed.
    Dim frmNew As New frmDepreciationMethod

100:
    ' On any error the handler jumps back to the label above and shows the dialog again. The flow
    ' ends only on a non-OK result or a full save.
    Try
      Dim result As System.Windows.Forms.DialogResult = frmNew.ShowDialog
      ' The host form's DialogResult is set to whatever the dialog returned, Cancel included.
      parentForm.DialogResult = result

      If result = System.Windows.Forms.DialogResult.OK Then
        Dim method As DepreciationMethod = New DepreciationMethod
        method.strCode = frmNew.ucDepreciationMethod.txtCode.Text
        method.strDescription = frmNew.ucDepreciationMethod.txtDescription.Text

        ' The options are tested in order and the first checked one wins. If none is checked,
        ' intCalculationMethod keeps its default.
        If frmNew.ucDepreciationMethod.optCalcStraightLine.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Straight_line_EV_over_x_percent
        ElseIf frmNew.ucDepreciationMethod.optCalcEqualAllowance.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Equal_Allowance__RV_minus_EV__over_x_years__but_x_years_can_vary
        ElseIf frmNew.ucDepreciationMethod.optCalcReducingBalance.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Reducing_balance
        ElseIf frmNew.ucDepreciationMethod.optCalcImmediateWriteOff.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Immediate_write_off
        ElseIf frmNew.ucDepreciationMethod.optCalcPlantMachine.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Equal_Allowance__RV_minus_EV__over_x_years__with_initial_allowance_percentage
        ElseIf frmNew.ucDepreciationMethod.optCalcDepreciation.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Annual_depreciation
        End If

        method.decPercentage = frmNew.ucDepreciationMethod.nudPercentage.Value
        ' CInt rounds a fractional year count to the nearest integer and sends ties to even, so
        ' 2.5 becomes 2.
        method.intYears = CInt(frmNew.ucDepreciationMethod.nudNumYears.Value)
        method.decIniPercentage = frmNew.ucDepreciationMethod.nudIniPercentage.Value
        method.bitInactive = frmNew.ucDepreciationMethod.chkInactive.IsChecked

        ' The method is saved before its year rows. If a year-row save throws, the method record
        ' stays saved and the dialog reopens.
        dataLayer.DepreciationMethods_Save(method)

        ' Default rows are built only when the dialog supplied none and the calculation method
        ' value is 4. For other methods, no year rows are saved.
        If frmNew.ucDepreciationMethod.depreciationYearPercentages.Count = 0 Then
          If method.intCalculationMethod = 4 Then
            Dim intYears As Integer = method.intYears
            ' Rounded to the 4 decimals the year rows are stored with. 4 years gives 25 each, and
            ' 3 years gives 33.3333 to each year but the last, which takes the remainder 33.3334.
            ' Zero years gives an infinite Double, the conversion throws, and the error goes to
            ' the retry path.
            Dim decPercentage As Decimal = Math.Round(100 / intYears, 4)
            For x As Integer = 1 To intYears
              Dim namYear As New DepreciationMethodYear
              namYear.strCode = method.strCode
              namYear.intYearNumber = x
              namYear.decPercentage = If(x = intYears, 100 - decPercentage * (intYears - 1), decPercentage)
              frmNew.ucDepreciationMethod.depreciationYearPercentages.Add(namYear)
            Next
          End If
        End If

        ' Each row is saved with its own call. An error part-way leaves the earlier rows saved
        ' before the retry.
        If frmNew.ucDepreciationMethod.depreciationYearPercentages.Count > 0 Then
          For Each item As DepreciationMethodYear In frmNew.ucDepreciationMethod.depreciationYearPercentages
            dataLayer.DepreciationMethodYears_Save(item)
          Next
        End If

        ' Other open forms are refreshed first, then this grid is reloaded with the current
        ' filter.
        mSystemVariables.MainForm.RefreshAllForms()
        RefreshForm()
      End If
    Catch ex As Exception
      ErrorDialog.Show(ex, parentForm, False)
      GoTo 100
    End Try
    ' Reached once the retry flow ends, whether by cancel or by success.
    frmNew.Dispose()
  End Sub

  ''' <summary>
  ''' Opens the selected method in the method dialog and saves it as New does. Year rows are
  ''' saved when the dialog supplies them; the stored ones stay otherwise.
  ''' </summary>
  Private Sub mnuEdit_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuEdit.Click
    If dgItems.SelectedItems.Count = 0 Then Return

    ' Built once and filled from the stored record. If that load fails, the error is shown and the
    ' dialog never opens.
    Dim frmEdit As New frmDepreciationMethod
    Try
      ' Reads the stored record by the selected row's code, so the dialog shows database values
      ' rather than the grid's copy.
      Dim selected As DepreciationMethod = dataLayer.DepreciationMethods_Select(TryCast(dgItems.SelectedItem, DepreciationMethod).strCode)
      With frmEdit.ucDepreciationMethod
        .txtCode.Text = selected.strCode
        .txtDescription.Text = selected.strDescription
        Select Case selected.intCalculationMethod
          Case eDepreciationMethodMethods.Straight_line_EV_over_x_percent : .optCalcStraightLine.IsChecked = True
          Case eDepreciationMethodMethods.Equal_Allowance__RV_minus_EV__over_x_years__but_x_years_can_vary : .optCalcEqualAllowance.IsChecked = True
          Case eDepreciationMethodMethods.Reducing_balance : .optCalcReducingBalance.IsChecked = True
          Case eDepreciationMethodMethods.Immediate_write_off : .optCalcImmediateWriteOff.IsChecked = True
          Case eDepreciationMethodMethods.Equal_Allowance__RV_minus_EV__over_x_years__with_initial_allowance_percentage : .optCalcPlantMachine.IsChecked = True
          Case eDepreciationMethodMethods.Annual_depreciation : .optCalcDepreciation.IsChecked = True
        End Select
        .nudPercentage.Value = selected.decPercentage
        .nudNumYears.Value = selected.intYears
        .nudIniPercentage.Value = selected.decIniPercentage
        .chkInactive.IsChecked = selected.bitInactive
      End With
    Catch ex As Exception
      ErrorDialog.Show(ex, parentForm, False)
      Return
    End Try

    ' Same retry pattern as New: a save error shows the message and reopens the dialog with the
    ' user's edits, and any result other than OK ends the loop.
    Do
      Try
        If frmEdit.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Do

        Dim method As New DepreciationMethod
        method.strCode = frmEdit.ucDepreciationMethod.txtCode.Text
        method.strDescription = frmEdit.ucDepreciationMethod.txtDescription.Text
        If frmEdit.ucDepreciationMethod.optCalcStraightLine.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Straight_line_EV_over_x_percent
        ElseIf frmEdit.ucDepreciationMethod.optCalcEqualAllowance.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Equal_Allowance__RV_minus_EV__over_x_years__but_x_years_can_vary
        ElseIf frmEdit.ucDepreciationMethod.optCalcReducingBalance.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Reducing_balance
        ElseIf frmEdit.ucDepreciationMethod.optCalcImmediateWriteOff.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Immediate_write_off
        ElseIf frmEdit.ucDepreciationMethod.optCalcPlantMachine.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Equal_Allowance__RV_minus_EV__over_x_years__with_initial_allowance_percentage
        ElseIf frmEdit.ucDepreciationMethod.optCalcDepreciation.IsChecked Then
          method.intCalculationMethod = eDepreciationMethodMethods.Annual_depreciation
        End If
        method.decPercentage = frmEdit.ucDepreciationMethod.nudPercentage.Value
        method.intYears = CInt(frmEdit.ucDepreciationMethod.nudNumYears.Value)
        method.decIniPercentage = frmEdit.ucDepreciationMethod.nudIniPercentage.Value
        method.bitInactive = frmEdit.ucDepreciationMethod.chkInactive.IsChecked
        dataLayer.DepreciationMethods_Save(method)

        ' Unlike New, no default rows are generated here, even for method value 4.
        For Each item As DepreciationMethodYear In frmEdit.ucDepreciationMethod.depreciationYearPercentages
          dataLayer.DepreciationMethodYears_Save(item)
        Next

        mSystemVariables.MainForm.RefreshAllForms()
        RefreshForm()
        Exit Do
      Catch ex As Exception
        ErrorDialog.Show(ex, parentForm, False)
      End Try
    Loop
  End Sub

  Private Sub mnuDelete_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuDelete.Click
    If dgItems.SelectedItems.Count = 0 Then
      Return
    End If

    ' No confirmation is asked here; only the Delete key path asks first. Errors show a message,
    ' and Finally reloads the grid either way.
    Try
      ' Re-reads the record by code and then deletes by the code of that re-read record.
      Dim method As DepreciationMethod = dataLayer.DepreciationMethods_Select(TryCast(dgItems.SelectedItem, DepreciationMethod).strCode)
      dataLayer.DepreciationMethods_Delete(method.strCode)

      mSystemVariables.MainForm.RefreshAllForms()
    Catch ex As Exception
      ErrorDialog.Show(ex, parentForm, False)
    Finally
      RefreshForm()
    End Try
  End Sub
#End Region

#Region " GirdControl Handlers "
  Private Sub dgItems_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
    ' Acts as Edit. With no selected row, Edit returns immediately.
    mnuEdit_Click(mnuEdit, New System.Windows.RoutedEventArgs)
  End Sub

  Private Sub dgItems_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles dgItems.KeyDown
    ' Only acts when the Delete menu item is enabled. A No answer cancels, and Yes runs the same
    ' handler as the menu.
    If e.Key = Key.Delete And mnuDelete.IsEnabled Then

      If dgItems.SelectedItems.Count = 0 Then
        Return
      End If

      If Windows.MessageBox.Show("Are you sure you want to remove this item?",
                                 System.Windows.Forms.Application.ProductName,
                                 MessageBoxButton.YesNo,
                                 MessageBoxImage.Question) = MessageBoxResult.No Then
        Return
      End If

      mnuDelete_Click(mnuDelete, New System.Windows.RoutedEventArgs)

    End If
  End Sub
#End Region

#Region " Search "
  ''' <summary>
  ''' Each text change runs a new DAL search and rebinds the grid.
  ''' </summary>
  Private Sub txtSearch_TextChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
    RefreshForm()
  End Sub

  ''' <summary>
  ''' Checking or unchecking the inactive toggle changes the search filter, so the grid reloads
  ''' straight away.
  ''' </summary>
  Private Sub btnInactive_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs)
    RefreshForm()
  End Sub

  Private Sub btnInactive_Unchecked(sender As System.Object, e As System.Windows.RoutedEventArgs)
    RefreshForm()
  End Sub

  Private Sub btnSearch_Click(sender As Object, e As RoutedEventArgs)
    RefreshForm()
  End Sub
#End Region

End Class
End Namespace
