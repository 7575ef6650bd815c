' A WPF dialog for finding customers by document number. The typed text goes to the data layer's
' CustomerFromDocumentNo_Search, and the returned list is bound to the grid. A search runs from
' the Search button or the Enter key, and Clear empties both the text and the grid. Select, or a
' double-click on a row, closes the dialog with DialogResult True only if a row is selected;
' Cancel closes it with False.
Imports System.Windows
Imports System.Windows.Input
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class winDocumentNoWiseCustomerSearch

#Region " Class variables "

    Private parentForm As Form

    ''' <summary>
    ''' Created once in the constructor from the current connection string and reused by every
    ''' search.
    ''' </summary>
    Private dataLayer As DAL

#End Region

#Region " Private functions "

    Private Sub LoadCustomerGrid()
        ' Empty text stops before any database call; whitespace-only text passes this check and is
        ' searched as typed.
        If Len(txtSearch.Text) = 0 Then
            System.Windows.MessageBox.Show("Please enter characters to search for.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Return
        Else
            Try
                Dim lstDocnowiseCust As List(Of Global.Palladium.DAL.Customer)


                lstDocnowiseCust = dataLayer.CustomerFromDocumentNo_Search(txtSearch.Text)
                gridCustomers.ItemsSource = lstDocnowiseCust
            Catch ex As Exception
                ' On failure the error is shown and the grid keeps its previous results.
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            End Try
        End If
    End Sub

#End Region

#Region " Constructors and destructors "

    Public Sub New()
        InitializeComponent()
        ' Instantiate the DAL object
        dataLayer = New DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
    End Sub

#End Region

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        gridCustomers.ItemsSource = Nothing
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As RoutedEventArgs) Handles btnSearch.Click
        LoadCustomerGrid()
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As RoutedEventArgs) Handles btnSelect.Click
        If (gridCustomers.SelectedItems.Count <= 0) Then
            System.Windows.MessageBox.Show("Please select at least one item.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        Else
            Me.DialogResult = True
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        Me.DialogResult = False
        Me.Close()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As RoutedEventArgs) Handles btnClear.Click

        txtSearch.Text = String.Empty
        gridCustomers.ItemsSource = Nothing
        txtSearch.Focus()

    End Sub

    Private Sub txtSearch_KeyUp(sender As Object, e As System.Windows.Input.KeyEventArgs)
        If e.Key = Key.Enter Then
            ' Marked handled so the Enter key is not processed further.
            e.Handled = True
            LoadCustomerGrid()
        End If
    End Sub

    Private Sub gridCustomers_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles gridCustomers.MouseDoubleClick
        ' Goes through Select's handler so a double-click cannot close the dialog with nothing
        ' selected.
        btnSelect_Click(btnSelect, New RoutedEventArgs())
    End Sub
End Class
End Namespace
