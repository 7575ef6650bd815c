' A WPF control, hosted in a Windows Forms dialog through an ElementHost, collects a disposal
' method's code, description and inactive flag. On load it finds the hosting form so that OK and
' Cancel can set that form's DialogResult and close it. The caller then reads the typed values
' straight from the controls. OK stays disabled until both text boxes hold text.
Imports PalSysSettings = NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise

Public Class ucDisposalMethod

    Private parentForm As System.Windows.Forms.Form = Nothing

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        ' The control's window handle leads to the ElementHost, and the ElementHost's parent is
        ' taken as the dialog form.
        Dim st As System.Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If st IsNot Nothing Then
            Dim elHost As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(st.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(elHost.Parent, Form)
        End If
        GoodToGo()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As System.EventArgs) Handles OK_Button.Click
        ' When no hosting form was found, the button has no effect.
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
            parentForm.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As System.EventArgs) Handles Cancel_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    Private Sub txt_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCode.TextChanged, txtDescription.TextChanged
        GoodToGo()
    End Sub


    Private Sub chkInactive_Checked(sender As System.Object, e As System.EventArgs) Handles chkInactive.Checked
        GoodToGo()
    End Sub


    Private Sub GoodToGo()
        ' Both fields must be non-empty. For example, a code with a blank description keeps OK
        ' disabled.
        If Len(txtCode.Text) > 0 And Len(txtDescription.Text) > 0 Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If
    End Sub


End Class
End Namespace
