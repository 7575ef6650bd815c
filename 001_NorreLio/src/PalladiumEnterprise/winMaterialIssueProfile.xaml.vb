' Edits a material profile: a name, a description and a grid of inventory items, each with a
' category, a description, a unit, a budget frequency and a budget quantity. The grid rows are
' objMaterialProfile objects held in TestObjLst, which is bound to dgDocItems, and
' ValidateGridAddNewIfNeeded appends a blank row once every row has a part number. Typing or
' scanning a code into the part-number cell looks it up in tblInv and fills the rest of the row.
' An unknown code opens frmInvPickerNew, and the picked items are written into consecutive rows.
' blnLoading stops the cell-change handler from reacting to cell writes made by the code itself.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Public Class cb

    ''' <summary>
    ''' A list of reconciliation reasons that starts as Nothing.
    ''' </summary>
    Dim reconReasonList As List(Of Global.Palladium.DAL.VenReconReasons) = Nothing
    Private dal As Global.Palladium.DAL.DAL
    Private btnClicked As String = ""
    ''' <summary>
    ''' Set by the caller before the window loads; zero makes Window_Loaded start with a single
    ''' blank row.
    ''' </summary>
    Public lngEmpProfileId As Long = 0
    ''' <summary>
    ''' The collection bound as the grid's ItemsSource; adding to it adds visible rows.
    ''' </summary>
    Public TestObjLst As ObservableCollection(Of objMaterialProfile)
    Private strAutoSearch As String
    Private parentForm As Form
    ''' <summary>
    ''' Stays True while code writes cells, so tableView1_CellValueChanged_1 ignores those changes
    ''' instead of starting another lookup.
    ''' </summary>
    Private blnLoading As Boolean = False

    ''' <summary>
    ''' The DAL object is built once from the current connection string and used for reads and
    ''' deletes.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' Create a new instance of the data access layer
        dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Try


            ' A new profile gets one blank row. Otherwise a blank row is appended only when
            ' TestObjLst already holds rows that all have part numbers.
            If lngEmpProfileId = 0 Then
                LoadEmptyGrid()
            Else
                'Refresh the grid but empty
                ValidateGridAddNewIfNeeded()
            End If


        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces any previous collection. The new row's part number is an empty string, not Nothing.
    ''' </summary>
    Private Sub LoadEmptyGrid()
        TestObjLst = New ObservableCollection(Of objMaterialProfile)
        Dim v As New objMaterialProfile
        Dim objNewRecord As New objMaterialProfile
        objNewRecord.lngID = 0
        objNewRecord.strCategory = ""
        objNewRecord.strPartNumber = ""
        objNewRecord.strDesc = ""
        objNewRecord.intBudgetFrequency = 0
        ' A fresh objMaterialProfile supplies the frequency choice list for the row.
        objNewRecord.intBudgetFreq = v.intBudgetFreqList
        objNewRecord.decBudgetQty = 0
        objNewRecord.strUnit = ""

        TestObjLst.Add(objNewRecord)
        Me.dgDocItems.ItemsSource = TestObjLst
    End Sub

    ''' <summary>
    ''' Rebuilds TestObjLst from GetInventoryItemsBudget, one object per row, and then appends a
    ''' blank row. A null table leaves an empty list, which still gets the blank row. A DBNull in
    ''' any read column makes the CLng, CStr, CInt or CDec conversion throw, and the error dialog is
    ''' shown.
    ''' </summary>
    Private Sub RefreshForm()

        Try

            Dim data As System.Data.DataTable
            data = dal.GetInventoryItemsBudget(False, 0, "", False)
            'Load the Grid
            TestObjLst = New ObservableCollection(Of objMaterialProfile)
            If Not data Is Nothing Then

                Dim v As New objMaterialProfile

                For i As Integer = 0 To data.Rows.Count - 1
                    Dim objNewRecord As New objMaterialProfile
                    objNewRecord.lngID = CLng(data.Rows(i).Item("lngId"))
                    objNewRecord.strCategory = CStr(data.Rows(i).Item("strCategory"))
                    objNewRecord.strPartNumber = CStr(data.Rows(i).Item("strPartNumber"))
                    objNewRecord.strDesc = CStr(data.Rows(i).Item("strDesc"))
                    objNewRecord.intBudgetFrequency = CInt(data.Rows(i).Item("intBudgetFrequency"))
                    objNewRecord.intBudgetFreq = v.intBudgetFreqList
                    objNewRecord.decBudgetQty = CDec(data.Rows(i).Item("decBudgetQty"))
                    objNewRecord.strUnit = CStr(data.Rows(i).Item("strUnit"))
                    TestObjLst.Add(objNewRecord)
                Next
            End If
            Me.dgDocItems.ItemsSource = TestObjLst
            ValidateGridAddNewIfNeeded()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Checks only that the name and the description are non-empty. The thrown exception is caught
    ''' below, so the error shows and the window stays open.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs)
        Try

            If Me.txtName.Text.Length = 0 Then

                Throw New Palladium.Common.Settings.InvalidUserOperationException("Please enter Name.")

            ElseIf Me.txtDescription.Text.Length = 0 Then

                Throw New Palladium.Common.Settings.InvalidUserOperationException("Please enter Description.")

            End If

            ' Setting DialogResult to True closes the dialog and tells the caller to accept.
            Me.DialogResult = True
            Me.Close()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs)

        Me.DialogResult = False
        Me.Close()
    End Sub

    Private Sub ButtonPartNumber_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' The picker is seeded with the focused row's current part number. Using disposes it
            ' however the block exits.
            Using frmInvPickerNew As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strPartNumber"))), False, "REGULAR", "", False, False, "", False, "")

            frmInvPickerNew.ShowList = True
            'Display the form
            If frmInvPickerNew.ShowDialog <> Windows.Forms.DialogResult.OK Then
                'User eventually cancelled, just get out
                Exit Sub
            End If

            'Populate the items returned from the Item Picker on the grid

            Dim intCount As Integer = 0
            ' Items go into successive rows from the focused one: with the focus on row 2 and
            ' three picks, the rows are 2, 3 and 4. Before each write, a blank row is appended if
            ' every row has a part number, so the target row exists.
            For Each _item As frmInvPickerNew.SelectedItem In frmInvPickerNew.SelectedItems
                'ensure there is a row
                ValidateGridAddNewIfNeeded()
                PopulateResultsToGrid(tableView1.FocusedRowHandle + intCount, _item)
                intCount += 1
            Next
            End Using
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the picked item code into the part-number cell, with cn opened beforehand and closed
    ''' in Finally. It then commits the edit and clears blnLoading.
    ''' </summary>
    Private Sub PopulateResultsToGrid(ByVal Row As Integer, _item As frmInvPickerNew.SelectedItem)

        'Save Values to Table
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            dgDocItems.SetCellValue(Row, Me.dgDocItems.Columns("strPartNumber"), _item.ItemCode)
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

        tableView1.CommitEditing()
        blnLoading = False
    End Sub

    Private Sub tableView1_CellValueChanged_1(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        If blnLoading = True Then

        Else

            'e.RowHandle gives you the row that changed
            Try
                ' Only changes to the part-number column trigger a lookup.
                If e.Column.FieldName = "strPartNumber" Then
                    Try
                        Dim sqPart As String = CStr(dgDocItems.GetCellValue(e.RowHandle, "strPartNumber"))
                        ' A cleared code also clears the description, category and unit, and sets
                        ' the quantity to zero.
                        If String.IsNullOrWhiteSpace(sqPart) Then
                            dgDocItems.SetCellValue(e.RowHandle, Me.dgDocItems.Columns("strDesc"), "")
                            dgDocItems.SetCellValue(e.RowHandle, Me.dgDocItems.Columns("strCategory"), "")
                            dgDocItems.SetCellValue(e.RowHandle, Me.dgDocItems.Columns("strUnit"), "")
                            dgDocItems.SetCellValue(e.RowHandle, Me.dgDocItems.Columns("decBudgetQty"), 0D)
                        Else
                            ' Set before any cell is written, so the writes below, including the
                            ' part-number overwrite, do not re-enter the lookup.
                            blnLoading = True

                            If cn.State <> ConnectionState.Open Then cn.Open()
                            Dim sqcommand As New SqlClient.SqlCommand
                            sqcommand.Connection = cn
                            ' A code matches a part number or either barcode, and only rows with
                            ' intType 1 count. Because SingleRow is used, only the first match
                            ' fills the grid.
                            sqcommand.CommandText = "SELECT tblInv.strDesc, tblInv.strPartNumber, strUnitOfMeasure,strCategory FROM tblInv WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQPart OR tblInv.strBarCode2 = @SQPart) AND (tblInv.intType = 1)"
                            sqcommand.Parameters.AddWithValue("@SQPart", sqPart).SqlDbType = SqlDbType.NVarChar

                            Using sqreader As SqlClient.SqlDataReader = sqcommand.ExecuteReader(CommandBehavior.SingleRow)
                                ' For an unknown code, the flag is cleared before the picker opens
                                ' so that the picker's results are processed normally. The picker
                                ' starts searching with the code that was typed.
                                If sqreader.HasRows = False Then
                                    Beep()
                                    sqreader.Close()
                                    blnLoading = False
                                    ButtonPartNumber_Click(Nothing, Nothing)
                                    Exit Sub
                                End If

                                sqreader.Read()

                                dgDocItems.SetCellValue(e.RowHandle, Me.dgDocItems.Columns("strDesc"), CStr(sqreader("strDesc")))
                                ' Replaces whatever was typed, such as a barcode, with the item's
                                ' real part number.
                                dgDocItems.SetCellValue(e.RowHandle, Me.dgDocItems.Columns("strPartNumber"), CStr(sqreader("strPartNumber")))
                                dgDocItems.SetCellValue(e.RowHandle, Me.dgDocItems.Columns("strCategory"), sqreader("strCategory"))
                                dgDocItems.SetCellValue(e.RowHandle, Me.dgDocItems.Columns("strUnit"), sqreader("strUnitOfMeasure"))

                                sqreader.Close()

                                ' After the row is committed, a trailing blank row is added if
                                ' every row now has a part number.
                                tableView1.CommitEditing()
                                ValidateGridAddNewIfNeeded()

                            End Using
                        End If

                    Catch ex As Exception
                        System.Windows.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        blnLoading = False
                    End Try

                End If
                ' Cleared on every path that reaches here, so one failed lookup does not block
                ' later edits.
                blnLoading = False
            Catch exA As Exception

            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try

            End Try
        End If
    End Sub
    Private Sub TableView_HiddenEditor(sender As Object, e As EditorEventArgs)
        ' Commits as soon as an editor closes, so the value reaches the row object and the change
        ' handlers.
        Me.dgDocItems.View.CommitEditing()
    End Sub
    Private Sub TableView_ShownEditor(sender As Object, e As EditorEventArgs)
        ' On the new-item row, raises EditValueChanged on the editor and reloads its value from
        ' the grid cell.
        If tableView1.FocusedRowHandle = DataControlBase.NewItemRowHandle Then
            e.Editor.RaiseEvent(New DevExpress.Xpf.Editors.EditValueChangedEventArgs(e.Editor.EditValue, e.Editor.EditValue))
            e.Editor.EditValue = dgDocItems.GetCellValue(e.RowHandle, e.Column)
        End If
    End Sub
    ''' <summary>
    ''' Appends a blank row only when no row has a part number of Nothing; a row with Nothing
    ''' already counts as the blank row. Two coded rows gain a third, blank row. If the first row's
    ''' part number is Nothing, no row is added. When TestObjLst is Nothing, nothing happens.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()
        Try
            If TestObjLst IsNot Nothing Then
                For i As Integer = 0 To TestObjLst.Count - 1
                    If TestObjLst(i).strPartNumber Is Nothing Then
                        Exit Sub
                    End If
                Next
                Dim v As New objMaterialProfile
                Dim objNewRecord As New objMaterialProfile
                objNewRecord.intBudgetFreq = v.intBudgetFreqList
                objNewRecord.intBudgetFrequency = 0
                objNewRecord.lngID = 0

                TestObjLst.Add(objNewRecord)
            End If

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form(), False)
        End Try
    End Sub

    Private Sub tableView1_ShowingEditor(sender As Object, e As ShowingEditorEventArgs)

    End Sub

    Private Sub deleteRowItem_ItemClick(sender As Object, e As DevExpress.Xpf.Bars.ItemClickEventArgs)

        If Me.dgDocItems.SelectedItems.Count() <> 0 Then
            Try

                ' The menu info is a GridCellMenuInfo only when the menu was opened on a data
                ' cell.
                Dim menu = TryCast(tableView1.GridMenu.MenuInfo, GridCellMenuInfo)
                ' Exit the method if the menu invoked on the row headers and column headers.
                If menu Is Nothing OrElse menu.Row Is Nothing Then Exit Sub

                ' A non-zero lngID marks a saved row, which is deleted through the DAL before it
                ' leaves the grid. Unsaved rows are only removed from the grid.
                If CLng(dgDocItems.GetCellValue(menu.Row.RowHandle.Value, "lngID")) <> 0 Then
                    dal.EmpMaterialProfileDT_Delete(CLng(dgDocItems.GetCellValue(menu.Row.RowHandle.Value, "lngID")))
                End If

                If menu IsNot Nothing AndAlso menu.Row IsNot Nothing Then
                    ' Get the followed row's handle.
                    If dgDocItems.VisibleRowCount = 1 Then
                        tableView1.DeleteRow(menu.Row.RowHandle.Value)
                        tableView1.AddNewRow()
                    Else
                        ' Delete the followed row.
                        tableView1.DeleteRow(menu.Row.RowHandle.Value)
                    End If

                    ValidateGridAddNewIfNeeded()
                End If
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form(), False)
            End Try
        End If
    End Sub
End Class
End Namespace
