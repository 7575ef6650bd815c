' Lists material issue profiles in a grid and lets the user create, edit, delete and deactivate
' them. Window_Loaded must run first, because it builds the dataLayer that every other handler
' calls. New and Edit both take header fields and detail lines from a cb instance. Each saves the
' header through EmpProfile_Save inside one transaction on cn, then bulk-copies the non-blank
' detail lines into tblEmpMaterialIssueProfileDT under the id that the save returns. Errors are
' caught in each handler and shown through ErrorDialog, not rethrown.
Imports Palladium.DAL
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class winMaterialIssueProfiles

        ''' <summary>
        ''' Created in Window_Loaded, and every handler below assumes it is already set.
        ''' </summary>
        Dim dataLayer As DAL
        ''' <summary>
        ''' Inactive filter used by the btnGo, btnInactive and txtSearch reloads. It starts False
        ''' and flips on each btnInactive click, while fillGridData reads btnInactive.IsChecked
        ''' instead of this field.
        ''' </summary>
        Dim bitInactive As Boolean = False

        Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
            Try
                ' Must succeed before fillGridData, since the listing goes through dataLayer. If
                ' it fails, the grid stays empty and the error is shown.
                dataLayer = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                fillGridData()
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Sub

        ''' <summary>
        ''' Reloads the grid from the search box text and the checked state of btnInactive. It
        ''' returns no value and shows any failure itself, so a failed reload after a commit does
        ''' not undo or interrupt the save.
        ''' </summary>
        Function fillGridData()
            Try
                Dim lst As List(Of EmpMaterialIssueProfile) = dataLayer.ListEmpMaterialIssueProfiles(txtSearch.Text, btnInactive.IsChecked.Value)
                dgDetails.ItemsSource = lst
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Function

        Private Sub btnNew_Click(sender As Object, e As RoutedEventArgs) Handles btnNew.Click
            Try
                Dim dlg As New cb
                If dlg.ShowDialog.Value Then
                    Dim tran As SqlTransaction = Nothing
                    Try
                        ' A new header starts with lngId 0. The id used for the detail lines is
                        ' the one EmpProfile_Save returns, not this one.
                        Dim model As New EmpMaterialIssueProfile
                        model.lngId = 0
                        model.strName = dlg.txtName.Text
                        model.strDescription = dlg.txtDescription.Text
                        model.bitInactive = dlg.chkInactive.IsChecked

                        ' The column names match the mappings given to the bulk copy below, and
                        ' each row's ItemArray must list its values in this same order.
                        Dim dt As New DataTable
                        dt.Columns.Add("lngProfileId", GetType(Long))
                        dt.Columns.Add("strPartNumber", GetType(String))
                        dt.Columns.Add("intBudgetFrequency", GetType(Integer))
                        dt.Columns.Add("decBudgetQty", GetType(Decimal))

                        ' The header save and the bulk copy share one transaction on cn, so a
                        ' failure in either one rolls back both.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        tran = cn.BeginTransaction(IsolationLevel.ReadUncommitted)
                        dlg.lngEmpProfileId = dataLayer.EmpProfile_Save(model, tran, cn)

                        ' When the save returns zero or less, no detail lines are written, yet the
                        ' transaction is still committed with the header alone.
                        If dlg.lngEmpProfileId > 0 Then
                            ' The cast needs ItemsSource to be a Collection(Of ObjMaterialProfile)
                            ' or a subtype such as ObservableCollection. Anything else throws, and
                            ' the transaction is rolled back.
                            Dim itemsSource As Collections.ObjectModel.Collection(Of ObjMaterialProfile) = CType(dlg.dgDocItems.ItemsSource, Collections.ObjectModel.Collection(Of ObjMaterialProfile))
                            If Not itemsSource Is Nothing AndAlso itemsSource.Count > 0 Then
                                ' The loop walks backwards, so rows reach the table last line
                                ' first, and lines with a blank or whitespace part number are
                                ' dropped. For example, lines A, blank, C give rows C then A.
                                For i As Integer = itemsSource.Count - 1 To 0 Step -1
                                    If Not String.IsNullOrWhiteSpace(itemsSource(i).strPartNumber) Then
                                        Dim arr(3) As Object
                                        arr(0) = dlg.lngEmpProfileId
                                        arr(1) = itemsSource(i).strPartNumber
                                        arr(2) = itemsSource(i).intBudgetFrequency
                                        arr(3) = itemsSource(i).decBudgetQty

                                        Dim row As DataRow = dt.NewRow
                                        row.ItemArray = arr
                                        dt.Rows.Add(row)
                                    End If
                                Next
                            End If

                            ' Passing tran enlists the copy in the same transaction as the header
                            ' save. When no lines were kept, the table is empty and nothing is
                            ' inserted. The timeout is in seconds.
                            Using sqlBulkCopy As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default, tran)
                                sqlBulkCopy.DestinationTableName = "tblEmpMaterialIssueProfileDT"
                                sqlBulkCopy.ColumnMappings.Add("lngProfileId", "lngProfileId")
                                sqlBulkCopy.ColumnMappings.Add("strPartNumber", "strPartNumber")
                                sqlBulkCopy.ColumnMappings.Add("intBudgetFrequency", "intBudgetFrequency")
                                sqlBulkCopy.ColumnMappings.Add("decBudgetQty", "decBudgetQty")
                                sqlBulkCopy.BulkCopyTimeout = 900
                                sqlBulkCopy.WriteToServer(dt)
                            End Using

                        End If
                        ' The commit comes before the reload so that fillGridData can see the new
                        ' profile.
                        tran.Commit()
                        fillGridData()
                    Catch ex As Exception
                        ' The rollback is wrapped so that its own failure cannot hide the original
                        ' exception shown next.
                        Try : If Not tran Is Nothing Then tran.Rollback()
                        Catch : End Try
                        ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                        ErrorDialog.Show(ex, New Form, False)
                    Finally
                        ' Runs on success and failure alike, and closes cn whether this handler
                        ' opened it or found it already open.
                        Try : If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch : End Try
                    End Try
                End If
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Sub

        Private Sub btnEdit_Click(sender As Object, e As RoutedEventArgs) Handles btnEdit.Click
            Try

                ' Without a selection there is nothing to edit.
                If dgDetails.SelectedItems.Count = 0 Then Exit Sub

                Dim dlg As New cb

                ' Reloads the full profile by the selected row's lngId. Its
                ' lstEmpMaterialIssueProfileDT supplies the detail lines offered for editing.
                Dim model As EmpMaterialIssueProfile = dataLayer.EmpMaterialProfile_Select(TryCast(dgDetails.SelectedItem, EmpMaterialIssueProfile).lngId)
                dlg.txtName.Text = model.strName
                dlg.txtDescription.Text = model.strDescription
                dlg.chkInactive.IsChecked = model.bitInactive
                ' The existing id is carried into mdl.lngId once the dialog is accepted.
                dlg.lngEmpProfileId = model.lngId

                ' Detail lines are copied into a fresh ObservableCollection, which is bound to
                ' dgDocItems and later cast back to a Collection for the bulk copy.
                dlg.TestObjLst = New Collections.ObjectModel.ObservableCollection(Of ObjMaterialProfile)
                ' Created once, only to supply intBudgetFreqList to every copied line.
                Dim objmat As New ObjMaterialProfile()
                If Not model.lstEmpMaterialIssueProfileDT Is Nothing Then
                    For i As Integer = 0 To model.lstEmpMaterialIssueProfileDT.Count - 1 Step 1
                        If CInt(String.IsNullOrWhiteSpace(model.lstEmpMaterialIssueProfileDT(i).strPartNumber)) <= 0 Then
                            Dim newobjmat As New ObjMaterialProfile
                            newobjmat.lngID = model.lstEmpMaterialIssueProfileDT(i).lngId
                            newobjmat.strPartNumber = model.lstEmpMaterialIssueProfileDT(i).strPartNumber
                            newobjmat.strDesc = model.lstEmpMaterialIssueProfileDT(i).strDesc
                            newobjmat.strCategory = model.lstEmpMaterialIssueProfileDT(i).strCategory
                            newobjmat.strUnit = model.lstEmpMaterialIssueProfileDT(i).strUnit
                            newobjmat.intBudgetFrequency = model.lstEmpMaterialIssueProfileDT(i).intBudgetFrequency
                            newobjmat.decBudgetQty = model.lstEmpMaterialIssueProfileDT(i).decBudgetQty
                            newobjmat.intBudgetFreq = objmat.intBudgetFreqList
                            dlg.TestObjLst.Add(newobjmat)
                        End If
                    Next
                End If
                dlg.dgDocItems.ItemsSource = dlg.TestObjLst

                ' Follows the same save path as btnNew_Click, except that the header carries the
                ' existing id.
                If dlg.ShowDialog.Value Then
                    Dim tran As SqlTransaction = Nothing
                    Try
                        Dim mdl As New EmpMaterialIssueProfile
                        mdl.lngId = dlg.lngEmpProfileId
                        mdl.strName = dlg.txtName.Text
                        mdl.strDescription = dlg.txtDescription.Text
                        mdl.bitInactive = dlg.chkInactive.IsChecked

                        Dim dt As New DataTable
                        dt.Columns.Add("lngProfileId", GetType(Long))
                        dt.Columns.Add("strPartNumber", GetType(String))
                        dt.Columns.Add("intBudgetFrequency", GetType(Integer))
                        dt.Columns.Add("decBudgetQty", GetType(Decimal))

                        If cn.State <> ConnectionState.Open Then cn.Open()
                        tran = cn.BeginTransaction(IsolationLevel.ReadUncommitted)
                        ' The returned id overwrites dlg.lngEmpProfileId and becomes lngProfileId
                        ' for every detail row written below.
                        dlg.lngEmpProfileId = dataLayer.EmpProfile_Save(mdl, tran, cn)

                        If dlg.lngEmpProfileId > 0 Then
                            Dim itemsSource As Collections.ObjectModel.Collection(Of ObjMaterialProfile) = CType(dlg.dgDocItems.ItemsSource, Collections.ObjectModel.Collection(Of ObjMaterialProfile))
                            If Not itemsSource Is Nothing AndAlso itemsSource.Count > 0 Then
                                For i As Integer = itemsSource.Count - 1 To 0 Step -1
                                    If Not String.IsNullOrWhiteSpace(itemsSource(i).strPartNumber) Then
                                        Dim arr(3) As Object
                                        arr(0) = dlg.lngEmpProfileId
                                        arr(1) = itemsSource(i).strPartNumber
                                        arr(2) = itemsSource(i).intBudgetFrequency
                                        arr(3) = itemsSource(i).decBudgetQty

                                        Dim row As DataRow = dt.NewRow
                                        row.ItemArray = arr
                                        dt.Rows.Add(row)
                                    End If
                                Next
                            End If

                            Using sqlBulkCopy As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default, tran)
                                sqlBulkCopy.DestinationTableName = "tblEmpMaterialIssueProfileDT"
                                sqlBulkCopy.ColumnMappings.Add("lngProfileId", "lngProfileId")
                                sqlBulkCopy.ColumnMappings.Add("strPartNumber", "strPartNumber")
                                sqlBulkCopy.ColumnMappings.Add("intBudgetFrequency", "intBudgetFrequency")
                                sqlBulkCopy.ColumnMappings.Add("decBudgetQty", "decBudgetQty")
                                sqlBulkCopy.BulkCopyTimeout = 900
                                sqlBulkCopy.WriteToServer(dt)
                            End Using

                        End If
                        ' Commits first and then reloads, so the list shows the edited names and
                        ' flags.
                        tran.Commit()
                        fillGridData()

                    Catch ex As Exception
                        Try : If Not tran Is Nothing Then tran.Rollback()
                        Catch : End Try
                        ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                        ErrorDialog.Show(ex, New Form, False)
                    Finally
                        Try : If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch : End Try
                    End Try
                End If
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Sub

        Private Sub btnDelete_Click(sender As Object, e As RoutedEventArgs) Handles btnDelete.Click
            ' Without a selection there is nothing to delete.
            If dgDetails.SelectedItems.Count = 0 Then Exit Sub
            Dim index As Int16 = Convert.ToInt16(tableView1.FocusedRowHandle.ToString)
            Dim dataRowId As Long = TryCast(dgDetails.SelectedItem, EmpMaterialIssueProfile).lngId
            Try
                ' EmpProfile_Check returns a count of dependent records, and any positive count
                ' blocks the delete.
                Dim count As Integer = dataLayer.EmpProfile_Check(dataRowId)
                If count > 0 Then
                    ' Thrown only to reach the Catch below, which shows the message through
                    ' ErrorDialog. Nothing is deleted in this case.
                    Throw New Settings.InvalidUserOperationException("Invalid Delete Operation Occured. Other Items depends on this Item")
                Else
                    dataLayer.EmpMaterialProfile_Delete(dataRowId)
                    ' Refreshes the open forms through the main form, then reloads this grid.
                    mSystemVariables.MainForm.RefreshAllForms()
                    fillGridData()
                End If

            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Sub

        Private Sub dgDetails_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles dgDetails.MouseDoubleClick
            If dgDetails.SelectedItems.Count > 0 Then
                ' Visible column 1 is the column saved inline by tableView1_CellValueChanging. A
                ' double-click there leaves the cell to that handler instead of running
                ' btnEdit_Click.
                Dim SelectedColumnIndex As Int16 = Convert.ToInt16(tableView1.FocusedColumn.VisibleIndex.ToString)
                If SelectedColumnIndex <> 1 Then
                    btnEdit_Click(sender, e)
                End If
            End If
        End Sub

        Private Sub btnGo_Click(sender As Object, e As RoutedEventArgs)
            Try
                ' Uses the bitInactive field, not the button's checked state that fillGridData
                ' reads.
                Dim lst As List(Of EmpMaterialIssueProfile) = dataLayer.ListEmpMaterialIssueProfiles(txtSearch.Text, bitInactive)
                dgDetails.ItemsSource = lst
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Sub

        Private Sub btnInactive_Click(sender As Object, e As RoutedEventArgs) Handles btnInactive.Click
            Try
                ' Flips the filter, then reloads at once with the new value. For example, False
                ' becomes True, and the list is requested with True.
                If bitInactive = False Then
                    bitInactive = True
                Else
                    bitInactive = False
                End If
                Dim lst As List(Of EmpMaterialIssueProfile) = dataLayer.ListEmpMaterialIssueProfiles(txtSearch.Text, bitInactive)
                dgDetails.ItemsSource = lst
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Sub

        Private Sub tableView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs)
            ' Only visible column 1 is handled. Its new value becomes the focused profile's
            ' bitInactive, which is saved straight away.
            If e.Column.VisibleIndex = 1 Then
                Dim tran As SqlTransaction = Nothing
                Try
                    Dim model As New EmpMaterialIssueProfile
                    Dim SelectedRowIndex As Int16 = Convert.ToInt16(tableView1.FocusedRowHandle.ToString)
                    ' TryCast yields the grid's own row object, so setting bitInactive changes
                    ' that object directly before it is saved.
                    model = TryCast(dgDetails.SelectedItem, EmpMaterialIssueProfile)
                    model.bitInactive = e.Value

                    If cn.State <> ConnectionState.Open Then cn.Open()
                    tran = cn.BeginTransaction(IsolationLevel.ReadUncommitted)
                    ' The returned id is ignored. Only the header is saved, and no detail lines
                    ' are written.
                    dataLayer.EmpProfile_Save(model, tran, cn)
                    tran.Commit()
                    fillGridData()
                    ' Exit Sub inside the Try still runs the Finally, so cn is closed on both the
                    ' success path and the error path.
                    Exit Sub
                Catch ex As Exception
                    Try : If Not tran Is Nothing Then tran.Rollback()
                    Catch : End Try
                    ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                    ErrorDialog.Show(ex, New Form, False)
                    Exit Sub
                Finally
                    Try : If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try
            End If

        End Sub

        Private Sub txtSearch_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles txtSearch.EditValueChanged
            Try
                ' Refilters on every edit of the search text, using the bitInactive field.
                Dim lst As List(Of EmpMaterialIssueProfile) = dataLayer.ListEmpMaterialIssueProfiles(txtSearch.Text, bitInactive)
                dgDetails.ItemsSource = lst
            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
            End Try
        End Sub

        Private Sub btnHome_Click(Sender As Object, e As RoutedEventArgs) Handles btnHome.Click
            ' A minimized main form is restored first so that BringToFront can make it visible.
            If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
                mSystemVariables.MainForm.WindowState = FormWindowState.Normal
            End If
            mSystemVariables.MainForm.BringToFront()

            ' This window is minimized and loses Topmost so that it no longer stays above the main
            ' form.
            Me.WindowState = WindowState.Minimized
            Me.Topmost = False
        End Sub

        Private Sub Window_SizeChanged(sender As Object, e As SizeChangedEventArgs)
            ' Stretches tbtMain and tbMain to the window's current width on each resize.
            tbtMain.Width = Me.Width
            tbMain.Width = Me.Width
        End Sub


    End Class

End Namespace
