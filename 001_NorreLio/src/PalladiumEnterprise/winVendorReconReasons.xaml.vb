' Lists vendor reconciliation reasons in a grid and lets the user add, edit, delete, search and
' filter them. Window_Loaded builds the DAL from the current connection string, and every other
' handler uses that object, so it must run first. New and edit open winVendorReconReason modally
' and save through VenReconReason_Save only when the dialog returns True. Every reload goes
' through VenReconReasons_SelectAll, filtered by the shared bitInactive field and usually by the
' search box text.
Imports System.Windows

Imports Palladium.DAL


Namespace NorreLio.PalladiumEnterprise
Public Class winVendorReconReasons

    Private dal As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' The filter flag passed to every VenReconReasons_SelectAll call. It starts True and is
    ''' flipped by btnInactive_Click.
    ''' </summary>
    Dim bitInactive As Boolean = True

    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            fillGridData()
        Catch ex As Exception
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads with an empty search string, so after a save or delete the list ignores txtSearch
    ''' but still honours bitInactive.
    ''' </summary>
    Function fillGridData()
        Try
            Dim dgSource As List(Of VenReconReasons) = dal.VenReconReasons_SelectAll(bitInactive, "")

            dgDetails.ItemsSource = dgSource
        Catch ex As Exception
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Function

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnNew.Click
        Try


            Dim winReconR As New winVendorReconReason

            If winReconR.ShowDialog = True Then
                Dim singleR As New VenReconReasons
                singleR.strName = winReconR.txtName.Text
                singleR.bitInactive = winReconR.chkInactive.IsChecked
                ' New reasons are sent with lngID 0, while edits pass the lngID read from the grid
                ' row; both use the same Save call.
                singleR.lngID = 0

                dal.VenReconReason_Save(singleR)
            End If

            ' Runs whether or not the dialog was confirmed, so the grid is also refreshed after a
            ' cancel.
            fillGridData()
        Catch ex As Exception
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnEdit.Click
        Try
            If dgDetails.SelectedItems.Count = 0 Then Exit Sub

            Dim winReconR As New winVendorReconReason

            ' The focused row handle is converted through its string form to Int16. A handle
            ' outside -32768..32767 throws OverflowException, which the catch below displays.
            Dim rowHandle As Integer = Convert.ToInt16(tableView1.FocusedRowHandle.ToString)

            ' The focused row's name, inactive flag and id are copied into the dialog. The id
            ' travels in the dialog's lngId text box and is read back on save.
            winReconR.txtName.Text = dgDetails.GetCellValue(rowHandle, dgDetails.Columns.Item("strName")).ToString
            Dim txtNameValue As String = dgDetails.GetCellValue(rowHandle, dgDetails.Columns.Item("strName")).ToString


            ' The cell text, such as "True", is converted implicitly to the checkbox's Boolean
            ' value.
            winReconR.chkInactive.IsChecked = dgDetails.GetCellValue(rowHandle, dgDetails.Columns.Item("bitInactive")).ToString

            winReconR.lngId.Text = dgDetails.GetCellValue(rowHandle, dgDetails.Columns.Item("lngID")).ToString

            If winReconR.ShowDialog = True Then
                Dim singleR As New VenReconReasons
                singleR.strName = winReconR.txtName.Text
                singleR.bitInactive = winReconR.chkInactive.IsChecked
                ' The id text is converted implicitly to the numeric lngID, so the edited record
                ' keeps the id of the row it came from.
                singleR.lngID = winReconR.lngId.Text

                dal.VenReconReason_Save(singleR)
            End If

            fillGridData()
        Catch ex As Exception
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnDelete.Click
        If dgDetails.SelectedItems.Count = 0 Then Exit Sub
        Dim rowHandle As Integer = Convert.ToInt16(tableView1.FocusedRowHandle.ToString)

        Dim lngId As Long = dgDetails.GetCellValue(rowHandle, dgDetails.Columns.Item("lngID")).ToString

        Try
            ' A positive dependency count from VenReconReason_Check blocks the delete with
            ' InvalidDeleteOperationException. Otherwise the row is deleted, open forms are
            ' refreshed through MainForm, and the grid reloads.
            If dal.VenReconReason_Check(lngId) > 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidDeleteOperationException("Other Items depends on this Item")
            Else
                dal.VenReconReason_Delete(lngId)
                mSystemVariables.MainForm.RefreshAllForms()
                fillGridData()
            End If

        Catch ex As Exception
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub

    Private Sub dgDetails_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles dgDetails.MouseDoubleClick
        If dgDetails.SelectedItems.Count <= 0 Then Exit Sub

        Dim cColumn As Integer = Convert.ToInt16(tableView1.FocusedColumn.VisibleIndex.ToString)

        ' A double-click on any column except visible index 1 opens the edit dialog. Column 1 is
        ' the one whose in-cell changes tableView1_CellValueChanging saves directly.
        If cColumn <> 1 Then
            btnEdit_Click(sender, e)
        End If
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try

            ' Runs the same query as the search and toggle handlers, using the current filter and
            ' search text.
            Dim dgSource As List(Of VenReconReasons) = dal.VenReconReasons_SelectAll(bitInactive, txtSearch.Text)

            dgDetails.ItemsSource = dgSource
        Catch ex As Exception
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub

    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnInactive.Click
        Try

            'This value triggers the current value of the ToggleButton (FALSE = INACTIVE, TRUE = ACTIVE)
            'If it's active it will load the INACTIVE ITEMS, if INACTIVE then...
            'Get back to the previous state and load the ACTIVE ITEMS.


            If bitInactive = False Then
                bitInactive = True
            Else
                bitInactive = False
            End If

            ' The reload keeps the current search text, so the filter and the search combine.
            Dim dgSource As List(Of VenReconReasons) = dal.VenReconReasons_SelectAll(bitInactive, txtSearch.Text)

            dgDetails.ItemsSource = dgSource
        Catch ex As Exception
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' An edit in visible column 1 is saved at once, with e.Value as bitInactive and the name and
    ''' id taken from the focused row. For example, ticking the cell saves that row with bitInactive
    ''' True, then the grid reloads. This handler has no Try, so a failing save is not shown through
    ''' ErrorDialog.
    ''' </summary>
    Private Sub tableView1_CellValueChanging(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        Dim cColumn As Integer = e.Column.VisibleIndex
        If cColumn = 1 Then

            Dim [module] As New VenReconReasons
            Dim rowHandle As Integer = Convert.ToInt16(tableView1.FocusedRowHandle.ToString)

            [module].strName = dgDetails.GetCellValue(rowHandle, dgDetails.Columns.Item("strName")).ToString()
            [module].bitInactive = e.Value
            [module].lngID = dgDetails.GetCellValue(rowHandle, dgDetails.Columns.Item("lngID")).ToString


            dal.VenReconReason_Save([module])

            fillGridData()
        End If
    End Sub

    ''' <summary>
    ''' Re-queries on every edit-value change, so each keystroke in the search box triggers a
    ''' VenReconReasons_SelectAll call.
    ''' </summary>
    Private Sub txtSearch_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles txtSearch.EditValueChanged
        Try

            Dim dgSource As List(Of VenReconReasons) = dal.VenReconReasons_SelectAll(bitInactive, txtSearch.Text)

            dgDetails.ItemsSource = dgSource
        Catch ex As Exception
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Windows.Forms.Form, False)
        End Try
    End Sub
End Class
End Namespace
