' Backs the dimension-profile editor by finding the WinForms form that hosts this WPF control and
' resetting its inputs. On load it walks from the control's window handle to the ElementHost's
' parent form, then clears the fields. Cancel clears them again and closes that form.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports RennoLia


Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Interaction logic for ucInvDimension.xaml
''' </summary>
Public Class ucInvDimension
    Inherits System.Windows.Controls.UserControl

    Friend oLines As New ObservableCollection(Of tblDimProLinesN)
    Private parentForm As System.Windows.Forms.Form = Nothing
    Private Sub ucInvDimension_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        'get parent form so we can close it later:
        Dim hwndSource = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If hwndSource IsNot Nothing Then
            Dim elementHost As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(elementHost.Parent, System.Windows.Forms.Form)
        End If

        ClearForm()
    End Sub

    Private Sub ClearForm()

        txtCode.Text = String.Empty
        txtDesc.Text = String.Empty
        chkAutoInvoke.IsChecked = False
        udRoundUp.Text = 0
        ' Rebinds the grid to oLines without emptying it, so any lines already in the collection
        ' stay visible after a clear.
        dgDimensions.ItemsSource = Me.oLines

        chkInactive.IsChecked = False
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        ClearForm()
        ' parentForm stays Nothing when no HwndSource was found on load; Cancel then only clears.
        If parentForm IsNot Nothing Then
            parentForm.Close()
        End If
    End Sub
End Class
End Namespace
