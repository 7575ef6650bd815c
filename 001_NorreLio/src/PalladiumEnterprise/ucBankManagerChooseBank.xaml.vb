' Lets the user pick an import layout from a combo box and hands the choice back through members
' of frmBankManagerChooseBank. The list is rebuilt on load and again after the custom layout
' dialog closes. It holds a disabled "Standard Layouts" header, the fixed names, a disabled
' "Custom Layouts" header, then each LayoutName from tblImportLayout. OK or Enter stores the
' selected name and flags it as custom when it is not a standard name. Both then set the form's
' DialogResult, and Cancel sets it to Cancel.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Public Class ucBankManagerChooseBank
    ''' <summary>
    ''' Any selected name not in this list is reported as custom. Matching is exact and
    ''' case-sensitive, so a custom layout saved under one of these names counts as standard.
    ''' </summary>
    Private standardLayoutList As New List(Of String) From {"OFC", "OFX", "ABSA", "Arion Banki", "Capitec",
                                                            "Diamond Bank", "FCMB", "FNB", "FNB(Interim)",
                                                            "FNB Business Online", "GTBank", "Nedbank",
                                                            "Stanbic", "Standard Bank Business Online", "Zenith Bank"}

    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs)
        ' With nothing or a header selected, index 0 is selected instead (the header label after
        ' loading), and the dialog stays open.
        If IsNothing(cboBank.SelectedItem) OrElse TypeOf cboBank.SelectedItem Is ComboBoxItem Then
            cboBank.SelectedIndex = 0
            Exit Sub
        End If
        ' Every selectable item is a plain String added by LoadLayoutList, so ToString gives the
        ' layout name.
        frmBankManagerChooseBank.strSelectedBank = cboBank.SelectedItem.ToString

        If Not standardLayoutList.Contains(frmBankManagerChooseBank.strSelectedBank) Then
            ' The flag is only ever set to True here and is not cleared when a standard layout is
            ' chosen.
            frmBankManagerChooseBank.blnIsCustomLayout = True
        End If

        ' Setting DialogResult on a form shown modally closes it with that result.
        frmBankManagerChooseBank.DialogResult = Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs)
        frmBankManagerChooseBank.DialogResult = Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Returns the combo box's displayed text, which can differ from strSelectedBank.
    ''' </summary>
    Friend ReadOnly Property BankAccount As String
        Get
            Return cboBank.Text

        End Get
    End Property

    Private Sub cboBank_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles cboBank.KeyDown
        If e.Key = Input.Key.Enter Then
            ' Same checks and result handling as btnOK_Click, so Enter acts like OK.
            If IsNothing(cboBank.SelectedItem) OrElse TypeOf cboBank.SelectedItem Is ComboBoxItem Then
                cboBank.SelectedIndex = 0
                Exit Sub
            End If
            frmBankManagerChooseBank.strSelectedBank = cboBank.SelectedItem.ToString

            If Not standardLayoutList.Contains(frmBankManagerChooseBank.strSelectedBank) Then
                frmBankManagerChooseBank.blnIsCustomLayout = True
            End If

            frmBankManagerChooseBank.DialogResult = Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnImportCustomLayout_Click(sender As Object, e As RoutedEventArgs) Handles btnImportCustomLayout.Click
        Dim frmCustomLayout As New Global.Palladium.Business.BankManager.CustomLayout
        frmCustomLayout.ShowDialog()
        ' Reloading afterwards makes a layout saved in that dialog appear under the custom header.
        LoadLayoutList()
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
        LoadLayoutList()
    End Sub
    Private Sub LoadLayoutList()
        Try
            'clear and populate the layout list
            cboBank.Items.Clear()

            'Add standard layouts seperator
            Dim stdLabel As New ComboBoxItem
            stdLabel.Content = "Standard Layouts"
            ' Disabling stops the header being picked from the dropdown, but SelectedIndex = 0 can
            ' still select it, which the OK and Enter handlers reject.
            stdLabel.IsEnabled = False
            stdLabel.BorderThickness = New Thickness(0, 0, 0, 2)
            cboBank.Items.Add(stdLabel)

            'Add all the standard Layouts
            For Each layoutName In standardLayoutList
                cboBank.Items.Add(layoutName)
            Next


            'Add custom layouts seperator
            Dim customLabel As New ComboBoxItem
            customLabel.Content = "Custom Layouts"
            customLabel.IsEnabled = False
            customLabel.BorderThickness = New Thickness(0, 0, 0, 2)
            cboBank.Items.Add(customLabel)

            'Add all the custom Layouts
            Dim customLists As New List(Of String)
            'open or refresh the connection and get the LayoutNames of all the custom layouts saved in the database
            Dim cmd As New SqlClient.SqlCommand("select LayoutName from tblImportLayout", cn)
            ' The connection is opened only if it is not already open, and the Finally block
            ' closes it again.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Names are gathered first and added to the combo box only after the reader is
                    ' finished.
                    customLists.Add(dr("LayoutName"))
                End While
                dr.Close()
            End Using
            'add already gotten custom layouts from the database to custom layout list
            For Each layout As String In customLists
                cboBank.Items.Add(layout)
            Next


        Catch ex As Exception
            ' Items added before the failure remain, so the standard layouts stay selectable even
            ' when the query fails.
            System.Windows.MessageBox.Show("Custom layouts could not be loaded: " & ex.Message)
        Finally
            Try
                ' Errors while closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try


    End Sub

End Class
End Namespace
