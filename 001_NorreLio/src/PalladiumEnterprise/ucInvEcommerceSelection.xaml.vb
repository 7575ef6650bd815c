' Shows the inventory items in a grid so the user can tick which ones are webstore items, then
' saves all of them at once. When the grid column loads, the control finds the Windows Forms form
' hosting it and loads the rows through GridInv.LoadItems. The select-all button's caption serves
' as its state, and the cell-change handler keeps it in step with the rows. OK turns the
' collection into a DataTable and hands it to a stored procedure in one transaction; OK and Cancel
' both close the host form.
Imports System.Windows
Imports System.Windows.Interop
Imports System.Windows.Forms.Integration
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Printing

Namespace NorreLio.PalladiumEnterprise
Public Class ucInvEcommerceSelection

    ''' <summary>
    ''' Set in GridColumn_Loaded; used as the owner of error dialogs and closed by OK and Cancel.
    ''' </summary>
    Dim parentForm As System.Windows.Forms.Form = Nothing
    Public oInvList As ObservableCollection(Of GridInv) = Nothing
#Region "Grid Column Management"

    ' Column loaded
    Private Sub GridColumn_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Walks from the WPF visual to its HwndSource, to the ElementHost that owns that window
        ' handle, then to the host's parent form.
        Dim source As HwndSource = TryCast(PresentationSource.FromVisual(Me), HwndSource)
        If source IsNot Nothing Then
            Dim host As ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), ElementHost)
            parentForm = TryCast(host.Parent, System.Windows.Forms.Form)
        End If
        Call RefreshForm()
    End Sub

    ' Form refresh
    Public Sub RefreshForm()
        Try
            ' Replaces the collection and rebinds the grid, so edits that were not saved are
            ' discarded.
            oInvList = New ObservableCollection(Of GridInv)(GridInv.LoadItems)
            
            gcItems.ItemsSource = oInvList

            If oInvList IsNot Nothing AndAlso oInvList.Count > 0 Then
                ' check if all rows are checked by default or not 
                If oInvList.Where(Function(x) x.WebstoreItem).Count = oInvList.Count Then
                    btnSelectAll.Content = "Deselect All"
                ElseIf oInvList.Where(Function(x) Not x.WebstoreItem).Count = oInvList.Count Then
                    btnSelectAll.Content = "Select All"
                End If
            End If
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, parentForm, False)
        End Try
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As RoutedEventArgs) Handles btnSelectAll.Click
        ' The caption text decides the action, so it must match the strings set elsewhere exactly.
        If btnSelectAll.Content = "Select All" Then
            For Each itm In oInvList
                ' Each setter raises PropertyChanged, so the grid shows the new values without
                ' rebinding.
                itm.WebstoreItem = True
            Next
            btnSelectAll.Content = "Deselect All"
        Else
            For Each itm In oInvList
                itm.WebstoreItem = False
            Next
            btnSelectAll.Content = "Select All"
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs) Handles btnOK.Click
        Try
            Dim collection As ObservableCollection(Of GridInv) = oInvList

            'Save all changes
            Dim arr As DataTable = ConvertToDataTable(Of GridInv)(collection)
            ' Leaves the WebstoreItem, WebstoreItemCheck and PartNumber columns to send to the
            ' stored procedure.
            arr.Columns.Remove("Description")
            arr.Columns.Remove("Category")
            arr.Columns.Remove("SubCategory")
            arr.Columns.Remove("Group")
            ' Rows added with Rows.Add and never accepted are all in the Added state, so this
            ' keeps every row.
            Dim changesOnly As DataTable = arr.GetChanges(DataRowState.Added)

            Dim cnTransaction As SqlTransaction
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                cnTransaction = cn.BeginTransaction

                Dim updateWebStoreCmd As New SqlCommand("UpdateWebStoreItem", cn, cnTransaction)
                updateWebStoreCmd.CommandType = CommandType.StoredProcedure
                Dim param As SqlParameter
                ' Sends the whole table as one table-valued parameter of type
                ' dbo.InvWebStoreTableType, so a single call updates every item.
                param = New SqlParameter("@InvWebStoreData", SqlDbType.Structured)
                param.Value = changesOnly
                param.TypeName = "dbo.InvWebStoreTableType"
                updateWebStoreCmd.Parameters.Add(param)
                updateWebStoreCmd.ExecuteNonQuery()
                cnTransaction.Commit()
            Catch ex As Exception
                ' A failing rollback is ignored so that the dialog shows the original error.
                Try
                    cnTransaction.Rollback()
                Catch excp As Exception
                End Try
                ErrorDialog.ShowDialog(ex, parentForm, False)
            Finally
                If cn.State <> ConnectionState.Closed Then cn.Close() 'lets be sure that connection is closed
            End Try
            ' Reached after both success and a handled save error, so the form closes in either
            ' case.
            parentForm.Close()
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Makes one column per public property of T, named and typed after it, and one row per item in
    ''' list order, filled by reflection.
    ''' </summary>
    Public Shared Function ConvertToDataTable(Of T)(list As IList(Of T)) As DataTable
        Dim table As New DataTable()
        Dim fields = GetType(T).GetProperties()
        For Each field In fields
            table.Columns.Add(field.Name, field.PropertyType)
        Next
        For Each item As T In list
            Dim row As DataRow = table.NewRow()
            For Each field In fields
                row(field.Name) = field.GetValue(item, Nothing)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        Try
            parentForm.Close()
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Recounts the rows after each edit and flips the caption only when every row matches it. For
    ''' example, with "Select All" showing and all 4 rows ticked, it becomes "Deselect All".
    ''' </summary>
    Private Sub TableView_CellValueChanged(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        If btnSelectAll.Content = "Select All" Then
            Dim i As Integer = 0
            For Each itm In oInvList
                If itm.WebstoreItem Then
                    i += 1
                End If
            Next
            If i = oInvList.Count Then btnSelectAll.Content = "Deselect All"
        Else
            Dim i As Integer = 0
            For Each itm In oInvList
                If Not itm.WebstoreItem Then
                    i += 1
                End If
            Next
            If i = oInvList.Count Then btnSelectAll.Content = "Select All"
        End If
    End Sub
    Private Sub TableView_CellValueChanging(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        Dim view As TableView = TryCast(sender, TableView)
        ' Commits the editor's value to the row right away rather than waiting for the editor to
        ' close.
        view.PostEditor()
    End Sub

#End Region
End Class
End Namespace
