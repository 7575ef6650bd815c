' A WPF picker, hosted in a Windows Forms dialog, lists disposal methods from the data layer and
' lets the user add, delete or choose one. Loading creates the data-access object and finds the
' host form. Both of these must happen before any handler runs, because every handler uses them.
' Choosing an item by OK or double-click stores its code in strSelectedCode and sets the host
' form's DialogResult to OK. Adding and deleting both refresh every open form through the main
' form and then reload this grid.
Imports Palladium.DAL
Imports C = NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise

Public Class ucDisposalMethodPicker

    Private parentForm As System.Windows.Forms.Form = Nothing
    Private objDal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Set only when the dialog ends with OK on a selected row. The caller reads it after the
    ''' dialog closes.
    ''' </summary>
    Friend strSelectedCode As String


    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded

        ' The connection string is read from the shared system variables at load time, not at
        ' construction.
        objDal = New Global.Palladium.DAL.DAL(C.Settings.mSysVariables.PL_CurrentConnectionString)

        Dim st As System.Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        If st IsNot Nothing Then
            Dim elHost As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(st.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(elHost.Parent, Form)
        End If

        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try

            Dim newPolicy As New DisposalMethod
            newPolicy.bitInactive = False

            ' The search takes a template object whose bitInactive is False, and its result
            ' becomes the grid's rows.
            dgItems.ItemsSource = objDal.DisposalMethods_Search(newPolicy)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub mnuNew_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuNew.Click
        Dim objForm As New frmDisposalMethod()

        ' If the save throws, the error is shown and the same form is displayed again with the
        ' user's entries still in place. The loop ends only on a successful save or when the user
        ' does not answer OK.
        Do
            Try
100:
                If objForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Dim newPolicy As New DisposalMethod
                    newPolicy.strCode = objForm.ucDisposalMethod.txtCode.Text
                    newPolicy.strDescription = objForm.ucDisposalMethod.txtDescription.Text
                    newPolicy.bitInactive = objForm.ucDisposalMethod.chkInactive.IsChecked

                    objDal.DisposalMethods_Save(newPolicy)
                    mSystemVariables.MainForm.RefreshAllForms()
                    RefreshForm()
                    Exit Do
                Else
                    Exit Do
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            End Try
        Loop

    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles mnuDelete.Click
        If dgItems.SelectedItems.Count = 0 Then Exit Sub

        Try
            ' The record is fetched again by the selected row's code, so the delete acts on the
            ' stored record.
            Dim objCode As DisposalMethod = objDal.DisposalMethods_Select(TryCast(dgItems.SelectedItem, DisposalMethod).strCode)

            If System.Windows.MessageBox.Show("Are you sure you want to remove this item?", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.No Then Exit Sub
            Dim objAsset As New Asset
            objAsset.strDisposalCode = objCode.strCode
            ' A method that any asset references through strDisposalCode is not deleted, and the
            ' user is told why.
            If objDal.Assets_Search(objAsset).Count > 0 Then
                System.Windows.MessageBox.Show("This Disposal Method already used in Assets.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                Exit Sub
            End If
            objDal.DisposalMethods_Delete(objCode.strCode)

            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' The grid reloads on every exit path, including the No answer, the in-use message
            ' and a failed delete.
            RefreshForm()
        End Try

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If dgItems.SelectedItems.Count = 0 Then
            ' Setting DialogResult on a form shown with ShowDialog closes it. With nothing
            ' selected, the dialog ends as Cancel.
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            Dim objCode As DisposalMethod = TryCast(dgItems.SelectedItem, DisposalMethod)
            If Not IsNothing(objCode) Then
                strSelectedCode = objCode.strCode
            End If

            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' A double-click on a selected row behaves like OK. With no selection, nothing happens.
    ''' </summary>
    Private Sub dgItems_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dgItems.MouseDoubleClick
        If dgItems.SelectedItems.Count > 0 Then
            Dim objCode As DisposalMethod = TryCast(dgItems.SelectedItem, DisposalMethod)
            If Not IsNothing(objCode) Then
                strSelectedCode = objCode.strCode
            End If
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub dgItems_KeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs) Handles dgItems.KeyDown
        ' The Delete key takes the same path as the menu, and only while that menu item is
        ' enabled.
        If e.Key = System.Windows.Input.Key.Delete And mnuDelete.IsEnabled Then
            If dgItems.SelectedItems.Count = 0 Then Exit Sub
            mnuDelete_Click(mnuDelete, New System.Windows.RoutedEventArgs)
        End If
    End Sub
End Class
End Namespace
