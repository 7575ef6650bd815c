' Shows the parcel types stored in tblParcelType in a grid, and lets the user filter, add, edit
' and delete them. fillGridData is the single refresh path: load, search, the inactive toggle and
' every data-changing handler end by calling it, so the grid always reflects the table after a
' change. New and Edit open a winParcelType dialog and copy its fields into a parameterized INSERT
' or UPDATE. They, Delete and the grid refresh all share the connection cn, opening it only when
' it is not already open and leaving it open afterwards. Most exceptions are caught and shown
' through ErrorDialog instead of escaping the handler.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.Editors.Settings
Imports System.Data.SqlClient
Imports Palladium.Controls.JSqlCommand
Imports DevExpress.Xpf.Grid
Namespace NorreLio.PalladiumEnterprise
Public Class winParcelTypes

    Private blnActiveflg As Boolean = False

    'handler event to be executed at the loading of the form
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Try
            Call fillGridData()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Public Function fillGridData()
        dgDetails.ItemsSource = ""
        Dim dtDetails As New DataTable
        Dim strSQL As String = ""

        ' IsChecked is nullable, so comparing with True makes an indeterminate toggle behave like
        ' unchecked.
        If btnInactive.IsChecked = True Then
            strSQL = "select strParcelType, strParcelTypeDescription, decMass, decHeight, decLength, decWidth from tblParcelType"

            If txtSearch.Text.Trim.Length > 0 Then
                ' This branch has no WHERE clause yet, so the filter starts one; the other branch
                ' must append with AND instead.
                strSQL &= " where strParcelType like @SQSearch"
            End If
        Else
            strSQL = "select strParcelType, strParcelTypeDescription, decMass, decHeight, decLength, decWidth from tblParcelType where bitInactive = 0"

            If txtSearch.Text.Trim.Length > 0 Then
                strSQL &= " and strParcelType like @SQSearch"
            End If
        End If


        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        Using DAdaptDept As New SqlClient.SqlDataAdapter(strSQL, cn)
            DAdaptDept.SelectCommand.Parameters.AddWithValue("@SQSearch", "%" & txtSearch.Text.Trim & "%")
            DAdaptDept.Fill(dtDetails)
        End Using
        ' A new DataTable is bound on every call, so rows from the previous query are never merged
        ' with the new ones.
        dgDetails.ItemsSource = dtDetails
    End Function

    ''' <summary>
    ''' OK only closes the window; each add, edit or delete has already been written to the database
    ''' when it was made.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click
        Try
            Me.Close()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnGo_Click(sender As Object, e As RoutedEventArgs) Handles btnGo.Click
        Try
            Call fillGridData()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Each keystroke re-queries, so the grid follows the search box without pressing Go.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtSearch.TextChanged
        Try
            Call fillGridData()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Private Sub btnNew_Click(sender As Object, e As RoutedEventArgs) Handles btnNew.Click
        Try
            Dim winParcelType As New winParcelType

            Dim rtn As Boolean? = winParcelType.ShowDialog

            ' Only a True dialog result saves; any other result skips straight to the refresh
            ' below.
            If rtn.Value Then
                If cn.State = ConnectionState.Closed Then
                    cn.Open()
                End If

                'Save to Database
                Dim cms As New SqlClient.SqlCommand("Insert into tblParcelType VALUES (@SQstrParcelType,@SQstrParcelTypeDescription,@SQdecMass,@SQdecHeight,@SQdecLength,@SQdecWidth,@SQbitInactive)", cn)
                ' The INSERT names no columns, so these seven values bind by the table's column
                ' order: type, description, mass, height, length, width, inactive.
                cms.Parameters.AddWithValue("@SQstrParcelType", winParcelType.txtName.Text)
                cms.Parameters.AddWithValue("@SQstrParcelTypeDescription", winParcelType.txtDescription.Text)
                cms.Parameters.AddWithValue("@SQdecMass", winParcelType.nudMass.Value)
                cms.Parameters.AddWithValue("@SQdecHeight", winParcelType.nudHeight.Value)
                cms.Parameters.AddWithValue("@SQdecLength", winParcelType.nudLength.Value)
                cms.Parameters.AddWithValue("@SQdecWidth", winParcelType.nudWidth.Value)
                ' Writing an explicit True or False keeps the parameter a Boolean even when the
                ' checkbox is indeterminate.
                If winParcelType.chkInactive.IsChecked = True Then
                    cms.Parameters.AddWithValue("@SQbitInactive", True)
                Else
                    cms.Parameters.AddWithValue("@SQbitInactive", False)
                End If
                cms.ExecuteNonQuery()
            End If
            ' The grid is refreshed whether or not anything was saved.
            Call fillGridData()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As RoutedEventArgs) Handles btnEdit.Click
        Try
            If dgDetails.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            Dim winParcelType As New winParcelType

            Dim strCurrentCode
            Dim nValue As Int32

            ' The focused row handle, not the selection, decides which row is edited. It passes
            ' through a string and Int16 before being used as the row handle for the cell reads.
            nValue = Convert.ToInt16((tableView1.FocusedRowHandle).ToString())
            winParcelType.txtName.Text = dgDetails.GetCellValue(nValue, dgDetails.Columns("strParcelType")).ToString
            ' The original name is kept because the dialog may rename the type, and the UPDATE
            ' must still find the row by its old key.
            strCurrentCode = dgDetails.GetCellValue(nValue, dgDetails.Columns("strParcelType")).ToString

            winParcelType.txtDescription.Text = dgDetails.GetCellValue(nValue, dgDetails.Columns("strParcelTypeDescription")).ToString
            ' Each numeric cell goes through ToString and then CDec, so the text is parsed with
            ' the current culture's number format.
            winParcelType.nudMass.Value = CDec(dgDetails.GetCellValue(nValue, dgDetails.Columns("decMass")).ToString)
            winParcelType.nudHeight.Value = CDec(dgDetails.GetCellValue(nValue, dgDetails.Columns("decHeight")).ToString)
            winParcelType.nudLength.Value = CDec(dgDetails.GetCellValue(nValue, dgDetails.Columns("decLength")).ToString)
            winParcelType.nudWidth.Value = CDec(dgDetails.GetCellValue(nValue, dgDetails.Columns("decWidth")).ToString)

            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            ' The grid does not load bitInactive, so the flag is read separately for the dialog's
            ' checkbox.
            Using cmdInactive As New SqlClient.SqlCommand("select bitInactive from tblParcelType where strParcelType = @SQOldName", cn)
                cmdInactive.Parameters.AddWithValue("@SQOldName", strCurrentCode)
                Dim objInactive As Object = cmdInactive.ExecuteScalar()
                ' A missing row or a NULL value leaves the checkbox unchecked.
                winParcelType.chkInactive.IsChecked = (objInactive IsNot Nothing AndAlso Not IsDBNull(objInactive) AndAlso CBool(objInactive))
            End Using


            Dim rtn As Boolean? = winParcelType.ShowDialog

            If rtn.Value Then
                If cn.State = ConnectionState.Closed Then
                    cn.Open()
                End If

                'Save to Database
                Dim cms As New SqlClient.SqlCommand("Update tblParcelType set strParcelType = @SQstrParcelType, strParcelTypeDescription = @SQstrParcelTypeDescription, decMass = @SQdecMass, decHeight = @SQdecHeight, decLength = @SQdecLength, decWidth = @SQdecWidth, bitInactive = @SQbitInactive where strParcelType = @SQOldName ", cn)
                ' The WHERE clause matches the old name, so a rename changes the key in place.
                ' Every row sharing that old name receives the same values.
                cms.Parameters.AddWithValue("@SQstrParcelType", winParcelType.txtName.Text)
                cms.Parameters.AddWithValue("@SQstrParcelTypeDescription", winParcelType.txtDescription.Text)
                cms.Parameters.AddWithValue("@SQdecMass", winParcelType.nudMass.Value)
                cms.Parameters.AddWithValue("@SQdecHeight", winParcelType.nudHeight.Value)
                cms.Parameters.AddWithValue("@SQdecLength", winParcelType.nudLength.Value)
                cms.Parameters.AddWithValue("@SQdecWidth", winParcelType.nudWidth.Value)
                If winParcelType.chkInactive.IsChecked = True Then
                    cms.Parameters.AddWithValue("@SQbitInactive", True)
                Else
                    cms.Parameters.AddWithValue("@SQbitInactive", False)
                End If

                ' This parameter is added last, but SqlClient binds parameters by name, so their
                ' order does not matter.
                cms.Parameters.AddWithValue("@SQOldName", strCurrentCode)
                cms.ExecuteNonQuery()
            End If
            Call fillGridData()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As RoutedEventArgs) Handles btnDelete.Click
        ' Deletion happens without any confirmation as soon as a row is selected.
        If dgDetails.SelectedItems.Count <> 0 Then
            Dim nValue As Int32
            Dim strItemID As String

            ' As in Edit, the focused row supplies the key that is deleted.
            nValue = Convert.ToInt16((tableView1.FocusedRowHandle).ToString())
            strItemID = dgDetails.GetCellValue(nValue, dgDetails.Columns("strParcelType")).ToString
            ' Only the database work is inside the Try; a failure while reading the cell is not
            ' caught here.
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' Every row with this type name is removed, not only the focused one.
                Dim cmd As New SqlClient.SqlCommand("DELETE FROM tblParcelType WHERE strParcelType = @SQstrParcelType", cn)
                cmd.Parameters.AddWithValue("@SQstrParcelType", strItemID)
                cmd.ExecuteNonQuery()

                ClearSQLS()
                ' Other open windows are refreshed after the delete, whereas New and Edit refresh
                ' only this grid.
                MainForm.RefreshAllForms()
                Call fillGridData()
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The inactive toggle changes the query's WHERE clause, so the grid is reloaded at once.
    ''' </summary>
    Private Sub btnInactive_Click(sender As Object, e As RoutedEventArgs) Handles btnInactive.Click
        Call fillGridData()
    End Sub

    ''' <summary>
    ''' A double-click reuses the Edit handler; the mouse arguments fit because MouseButtonEventArgs
    ''' derives from RoutedEventArgs.
    ''' </summary>
    Private Sub dgDetails_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs) Handles dgDetails.MouseDoubleClick
        If dgDetails.SelectedItems.Count > 0 Then
            Call btnEdit_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
