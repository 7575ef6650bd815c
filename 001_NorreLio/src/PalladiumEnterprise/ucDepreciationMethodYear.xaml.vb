' Edits the per-year depreciation percentages for one method code in a WPF control hosted inside a
' WinForms form. The caller sets strDepreciationMethodCode and intYears before the control loads.
' On load, the control finds its host form, then either loads the stored year rows or builds
' evenly split defaults, and binds them to the grid. GoodToGo re-totals the grid after the load
' and after every cell edit, and enables OK only when the total is exactly 100. OK puts the grid's
' list back into depreciationYearPercentages and closes the host form with OK, so the caller reads
' the edited rows from that field.
Imports Microsoft.VisualBasic
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports System.Windows.Controls
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows
Imports System.Windows.Forms.Integration
Imports System.Windows.Media.Animation

Namespace NorreLio.PalladiumEnterprise
Public Class ucDepreciationMethodYear
  Inherits System.Windows.Controls.UserControl

#Region " Global Variables "
  ''' <summary>
  ''' Host form found on load. It stays Nothing when the control is not in an HwndSource, and then
  ''' OK and Cancel do nothing.
  ''' </summary>
  Private parentForm As Forms.Form = Nothing
  Private dataLayer As DAL
  ''' <summary>
  ''' Read only in RefreshForm during Loaded, so the caller must set it before the control is shown.
  ''' </summary>
  Public strDepreciationMethodCode As String = String.Empty
  ''' <summary>
  ''' Used only when no stored rows exist for the code.
  ''' </summary>
  Public intYears As Integer = 1
  Public depreciationYearPercentages As List(Of DepreciationMethodYear)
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
      Dim dmyYear As New DepreciationMethodYear
      dmyYear.strCode = Me.strDepreciationMethodCode
      ' Only strCode is set on the probe object, so the search key is the method code.
      depreciationYearPercentages = dataLayer.DepreciationMethodYears_Search(dmyYear)

      ' With no stored rows, intYears rows share 100 evenly, and the default of 1 gives one row of
      ' 100. Shares are rounded to the 4 decimals the rows are stored with: with 3 years the
      ' earlier rows are 33.3333 and the last row takes the remainder 33.3334, so the rows total
      ' exactly 100.
      If depreciationYearPercentages.Count = 0 Then
        Dim decPercentage As Decimal = Math.Round(100 / intYears, 4)
        For x As Integer = 1 To intYears
          Dim namYear As New DepreciationMethodYear
          namYear.strCode = Me.strDepreciationMethodCode
          namYear.intYearNumber = x
          namYear.decPercentage = If(x = intYears, 100 - decPercentage * (intYears - 1), decPercentage)
          depreciationYearPercentages.Add(namYear)
        Next
      End If

      ' The grid edits these same objects, so cell changes land in depreciationYearPercentages.
      dgYearPerc.ItemsSource = depreciationYearPercentages
    Catch ex As Exception
      ErrorDialog.Show(ex, parentForm, False)
    End Try

    ' Runs even after a failed load, so OK is re-evaluated every time.
    dgYearPerc.SelectedItems.Clear()
    GoodToGo()
  End Sub

  Private Sub OK_Button_Click(sender As Object, e As System.EventArgs) Handles OK_Button.Click
    If Not IsNothing(parentForm) Then
      depreciationYearPercentages = dgYearPerc.ItemsSource
      parentForm.DialogResult = DialogResult.OK
      parentForm.Close()
    End If
  End Sub

  Private Sub Cancel_Button_Click(sender As Object, e As System.EventArgs) Handles Cancel_Button.Click
    If Not IsNothing(parentForm) Then
      parentForm.DialogResult = DialogResult.Cancel
      parentForm.Close()
    End If
  End Sub

  Private Sub GoodToGo()
    Dim depreciationPercentageTotal As Decimal = 0
    ' Row handles 0 to VisibleRowCount-1 are summed as Decimal and compared exactly. For example,
    ' 33.3333+33.3333+33.3334 enables OK, but 33.33 three times (99.99) does not.
    For x As Integer = 0 To dgYearPerc.VisibleRowCount - 1
      depreciationPercentageTotal += CDec(dgYearPerc.GetCellValue(x, "decPercentage"))
    Next
    OK_Button.IsEnabled = (depreciationPercentageTotal = 100)
  End Sub

#End Region

  Private Sub TableView1_CellValueChanged(sender As System.Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs) Handles TableView1.CellValueChanged
    GoodToGo()
  End Sub
End Class
End Namespace
