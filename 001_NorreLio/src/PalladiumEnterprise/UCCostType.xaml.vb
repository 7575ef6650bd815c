' A WPF user control, hosted in a Windows Forms ElementHost, for entering a cost type's code,
' description and unit of measure as the body of a modal dialog. On load it finds the hosting Form
' through its HwndSource window handle, and OK or Cancel then set that form's DialogResult and
' close it. GoodToGo keeps OK enabled only while all three text boxes are non-empty, and it runs
' on load and on every text change.
Imports Palladium.DAL
Imports System.Windows
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Public Class ucCostType

    ''' <summary>
    ''' Stays Nothing when no hosting form is found, and both buttons then return without doing
    ''' anything.
    ''' </summary>
    Dim parentForm As Form = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub UserControl_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Dim source As Interop.HwndSource = TryCast(PresentationSource.FromVisual(Me), Interop.HwndSource)
        If Not source Is Nothing Then
            Dim elementHost As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(elementHost.Parent, Form)
        End If

        ' Runs once on load so OK starts disabled when the fields are empty.
        GoodToGo()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If IsNothing(parentForm) Then Exit Sub
        parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
        parentForm.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If IsNothing(parentForm) Then Exit Sub
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        parentForm.Close()

    End Sub

    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged, txtDescription.TextChanged, txtUOM.TextChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Re-evaluates the OK state, although the checkbox itself is not part of the test.
    ''' </summary>
    Private Sub chkInactive_Checked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.Checked

        GoodToGo()

    End Sub

    Private Sub GoodToGo()

        ' Len returns 0 for Nothing, so unset text counts as empty; for example, code "A",
        ' description "" and UOM "kg" leaves OK disabled.
        If Len(Me.txtCode.Text) > 0 And Len(Me.txtDescription.Text) > 0 And Len(Me.txtUOM.Text) > 0 Then
            OK_Button.IsEnabled = True
        Else
            OK_Button.IsEnabled = False
        End If

    End Sub


End Class
End Namespace
