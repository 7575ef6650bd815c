' Code-behind for a setup panel where the user picks a date range and a set of accounts, account
' sets, categories or items for an inventory efficiency report. Every Select By option, the Show
' Inactive box and the search box funnel into RefreshFormItems, which rebuilds a query, fills
' lvwItems and then calls GoodToGo to set whether OK is enabled. The shared connection in
' mSystemVariables is opened and closed around each reload. OK and Cancel only set DialogResult
' and close the host window, leaving the chosen dates, options and selections on the controls.
Imports System.Data.SqlClient
Imports System.Windows
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class ucRptInvEfficiencySetup



    Private Sub ucRptInvEfficiencySetup_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Defaults are applied only when no item status option is checked yet, so a panel that is
        ' loaded again keeps the user's earlier choices. Setting optAssets here fires
        ' optAssets_Checked, which does the first list load.
        If optActiveItems.IsChecked = False And optInactiveItems.IsChecked = False And optAllItems.IsChecked = False Then
            ' For example, a session date of 15 March gives a start of 15 February and a finish of
            ' 15 March, with both pickers capped at the current year end.
            dtpStart.EditValue = mSysVariables.dteSessionDate.AddMonths(-1)
            dtpStart.MaxValue = mSysVariables.dteCurrentYearEnds
            dtpFinish.EditValue = mSysVariables.dteSessionDate
            dtpFinish.MaxValue = mSysVariables.dteCurrentYearEnds
            optActiveItems.IsChecked = True
            optSortValue.IsChecked = True
            optAssets.IsChecked = True
        End If
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnOK.Click

        If dtpStart.EditValue > dtpFinish.EditValue Then
            System.Windows.MessageBox.Show("Start date cannot be after ending date.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Exit Sub
        End If

        Dim lngSelectedItems As Long = 0

        ' When every row is selected the count stays 0, so choosing all rows never hits the limit.
        ' For example, 3000 rows with 2200 selected counts 2200 and is refused, while 3000 of 3000
        ' selected counts 0 and passes.
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
            lngSelectedItems += lvwItems.SelectedItems.Count
        End If

        If lngSelectedItems >= 2100 Then
            System.Windows.MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." + vbCrLf + vbCrLf + _
                                      "Recommend that the Search be used to filter selection.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Exit Sub
        End If

        ' DialogResult True tells the caller to read the selections from this control.
        With Window.GetWindow(Me)
            .DialogResult = True
            .Close()
        End With


    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        With Window.GetWindow(Me)
            .DialogResult = False
            .Close()
        End With
    End Sub

    Private Sub chkInactive_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles chkInactive.Checked, chkInactive.Unchecked
        ' In Items mode the status options are disabled and follow Show Inactive: checked means
        ' all items, unchecked means active items only.
        If optItems.IsChecked = True Then
            optAllItems.IsChecked = chkInactive.IsChecked
            optActiveItems.IsChecked = Not (chkInactive.IsChecked)
        End If

        RefreshFormItems()

    End Sub

    Private Sub btnSelectAll_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnSelectAll.Click

        If lvwItems.Items.Count = 0 Then Exit Sub

        ' The button toggles, so a second press clears a full selection.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            lvwItems.UnselectAll()
        Else
            lvwItems.SelectAll()
            lvwItems.Focus()
        End If

        GoodToGo()

    End Sub

    Private Sub lvwItems_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles lvwItems.SelectionChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK needs at least one selected row; RefreshFormItems calls this after reloading, so an
        ' emptied list also disables OK.
        If lvwItems.SelectedItems.Count = 0 Then
            'Disable OK button no suitable no of items selected
            btnOK.IsEnabled = False
            Exit Sub
        End If

        btnOK.IsEnabled = True
    End Sub

    Private Sub optAssets_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles optAssets.Checked
        ' Clearing a non-empty search also fires txtSearch_TextChanged, which reloads the list as
        ' well.
        txtSearch.Text = ""
        RefreshFormItems()
    End Sub

    Private Sub optAccountSets_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles optAccountSets.Checked
        txtSearch.Text = ""
        RefreshFormItems()
    End Sub

    Private Sub optCategory_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles optCategory.Checked
        txtSearch.Text = ""
        RefreshFormItems()
    End Sub

    Private Sub optItems_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles optItems.Checked, optItems.Unchecked
        If optItems.IsChecked = True Then
            txtSearch.Text = ""
            ' Item status is driven by chkInactive while Items is the source, so the user cannot
            ' set it directly; unchecking Items gives control back.
            optActiveItems.IsEnabled = False
            optInactiveItems.IsEnabled = False
            optAllItems.IsEnabled = False
            optActiveItems.IsChecked = Not (chkInactive.IsChecked)
            optAllItems.IsChecked = chkInactive.IsChecked
            RefreshFormItems()
        Else
            optActiveItems.IsEnabled = True
            optInactiveItems.IsEnabled = True
            optAllItems.IsEnabled = True
        End If
    End Sub

    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.Windows.Controls.TextChangedEventArgs) Handles txtSearch.TextChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Reloads the list from the database using Select By, Show Inactive and the search text.
    ''' Exceptions are caught and shown in a message box.
    ''' </summary>
    Private Sub RefreshFormItems()

        Dim sSQLstring As String

        Try

            ' The connection is shared, so it is opened only if needed and closed again in
            ' Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' The ItemsSource binding is removed first because Items.Clear throws while
            ' ItemsSource is in use.
            lvwItems.ClearValue(System.Windows.Controls.ItemsControl.ItemsSourceProperty)
            lvwItems.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn

            ' If no Select By option is checked the text stays empty, executing it throws, and the
            ' Catch shows the message.
            sSQLstring = ""

            If optAccountSets.IsChecked = True Then

                If chkInactive.IsChecked = False Then

                    sSQLstring = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0)"

                    If txtSearch.Text.Length > 0 Then
                        ' The search text is sent as a parameter and wrapped in % on the server,
                        ' so it matches anywhere in the code or description.
                        sSQLstring += " AND (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If

                Else

                    sSQLstring = "SELECT strAcctSet, strDesc FROM tblAccountSets"

                    If txtSearch.Text.Length > 0 Then
                        ' With inactive rows shown the base query has no WHERE, so the filter must
                        ' start one rather than append AND.
                        sSQLstring += " WHERE (strAcctSet LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If

                End If

                sSQLstring += " ORDER BY strAcctSet"

            ElseIf optAssets.IsChecked = True Then

                If chkInactive.IsChecked = False Then

                    sSQLstring = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0)"

                Else

                    sSQLstring = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1)"

                End If

                If txtSearch.Text.Length > 0 Then
                    ' Both asset queries already have a WHERE, so AND is always right here; SQL
                    ' Server converts the integer account number to text for LIKE.
                    sSQLstring += " AND (intGLNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)

                End If

                sSQLstring += " ORDER BY intGLNumber"

            ElseIf optCategory.IsChecked = True Then

                If chkInactive.IsChecked = False Then

                    sSQLstring = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0)"

                    If txtSearch.Text.Length > 0 Then
                        sSQLstring += " AND (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If

                Else

                    sSQLstring = "SELECT strCategory, strDesc FROM tblInvCat"

                    If txtSearch.Text.Length > 0 Then
                        sSQLstring += " WHERE (strCategory LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                        cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                    End If

                End If

                sSQLstring += " ORDER BY strCategory"

            ElseIf optItems.IsChecked = True Then

                If chkInactive.IsChecked = False Then

                    ' Only rows with intType 1 and bitOtherCmp 0 are listed; intType is selected
                    ' but only the first two columns are read below.
                    sSQLstring = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0"

                Else

                    sSQLstring = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND tblInv.bitOtherCmp = 0"

                End If

                If txtSearch.Text.Length > 0 Then
                    sSQLstring += " AND (strPartNumber LIKE '%' + @SQstrSearch + '%' OR strDesc LIKE '%' + @SQstrSearch + '%')"
                    cmd.Parameters.AddWithValue("@SQstrSearch", txtSearch.Text)
                End If

                ' The items list follows the system setting for sorting by description instead of
                ' part number.
                If mSystemVariables.PL_InvSortDescription = False Then
                    sSQLstring += " ORDER BY strPartNumber"
                Else
                    sSQLstring += " ORDER BY strDesc"
                End If

            End If

            cmd.CommandText = sSQLstring

            Dim dtSQLTable As New DataTable
            ' Every source is reshaped into the same two columns, so the list's layout does not
            ' depend on the Select By option.
            dtSQLTable.Columns.Add("Number")
            dtSQLTable.Columns.Add("Description")

            Using reader As SqlDataReader = cmd.ExecuteReader

                While reader.Read

                    Dim drSQLRow As DataRow = dtSQLTable.NewRow
                    ' CStr throws on a database null, which the Catch turns into a message box and
                    ' leaves the list empty.
                    drSQLRow(0) = CStr(reader(0))
                    drSQLRow(1) = CStr(reader(1))
                    dtSQLTable.Rows.Add(drSQLRow)

                End While

                reader.Close()

            End Using

            ' A binding with no path binds ItemsSource to the DataContext itself, here the
            ' DataTable just built.
            Dim itemsSourceBinding As New System.Windows.Data.Binding()
            lvwItems.DataContext = dtSQLTable

            lvwItems.SetBinding(System.Windows.Controls.ItemsControl.ItemsSourceProperty, itemsSourceBinding)

            GoodToGo()

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        Finally
            Try
                ' Errors while closing are ignored so they cannot hide the result or message of
                ' the reload.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch ex As Exception
            End Try

        End Try

    End Sub



End Class
End Namespace
