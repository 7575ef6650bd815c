' Code-behind for a WPF user control hosted in a Windows Forms dialog that collects a repair date,
' a unit and a from/to numeric range. Every input change reruns GoodToGo, which enables OK only
' when all the inputs are filled in. OK and Cancel set the hosting form's DialogResult and close
' it.
Imports System.Windows.Forms
Imports System.Windows.Interop
Imports System.Windows.Controls
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Interaction logic for ucUsage.xaml
''' </summary>
Partial Public Class ucUsage

    Private parentForm As Form = Nothing
    Private dtePickerStartDate, dtePickerEndDate As DateTime

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Walks from this WPF visual to its window handle, then to the ElementHost that owns it,
        ' then to that host's parent Form. If the control is not hosted this way, parentForm stays
        ' Nothing and OK and Cancel do nothing.
        Dim source = TryCast(System.Windows.PresentationSource.FromVisual(Me), HwndSource)
        If source IsNot Nothing Then
            Dim host = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(host.Parent, Form)
        End If

        ' The date starts at the session date, and GoodToGo runs once so the OK button reflects
        ' the initial state.
        dtpRepairDate.EditValue = Settings.mSysVariables.dteSessionDate
        Me.GoodToGo()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
            parentForm.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    Private Sub nudTo_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles nudTo.EditValueChanged, nudFrom.EditValueChanged
        Dim total As Decimal = 0.0

        ' The total is the range clamped at zero. For example, from 5 to 12 gives 7, while from 12
        ' to 5 gives 0, which keeps OK disabled.
        total = nudTo.Value - nudFrom.Value

        If total > 0 Then
            nudTotal.Value = total
        Else
            nudTotal.Value = 0.0
        End If

        Me.GoodToGo()
    End Sub

    Private Sub chkInactive_Checked(sender As Object, e As System.EventArgs)
        Me.GoodToGo()
    End Sub

    Private Sub GoodToGo()
        'verify all necessary elements are ready
        If Not IsNothing(dtpRepairDate.DateTime) And txtUnit.Text.Length > 0 And nudTotal.Value > 0 Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If
    End Sub

    Private Sub dtpRepairDate_SelectedDateChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles dtpRepairDate.EditValueChanged
        GoodToGo()
    End Sub

    Private Sub txtUnit_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles txtUnit.TextChanged
        GoodToGo()
    End Sub
End Class
End Namespace
