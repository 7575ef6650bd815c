' Edits one contract: a header (type, contact person, number, expense account, inactive flag) and
' a grid of dated amount lines held in lstContractDT. Loading opens the data layer, fills the type
' and contact lists, and makes sure the grid ends with a blank line. Cell edits and the row menu
' keep that blank line in place. Save strips blank lines, checks the header and each line, then
' builds a Contracts object and passes it to Contracts_Save. For an existing contract, Cancel and
' Closing refuse to leave once no non-blank line remains.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.Palladium.Common.Settings
Imports System.ComponentModel
Imports Palladium.DAL.JournalEntry
Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
Public Class winMonthlyContract
    Dim objDal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Grid source and the lines sent on save. Everywhere in this window a line is "blank" when
    ''' both dates are Nothing and the amount is 0.
    ''' </summary>
    Public lstContractDT As New List(Of Global.Palladium.DAL.ContractsDT)
    ''' <summary>
    ''' Maps each contract type name to its id. Add throws on a duplicate name, so the type list
    ''' must have unique names.
    ''' </summary>
    Public comboSource As Dictionary(Of String, String) = New Dictionary(Of String, String)
    ''' <summary>
    ''' 0 means a new contract. A non-zero value is sent as the contract id and makes Cancel and
    ''' Closing demand at least one non-blank line. Nothing in this window assigns it.
    ''' </summary>
    Public lngContractId As Long = 0
    ''' <summary>
    ''' Type name to reselect each time the type list is refilled.
    ''' </summary>
    Public strContractType As String = ""

    Private Sub Window_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            ' Must be created before RefreshContractType, which queries through objDal.
            objDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            RefreshContractType()
            Dim lstUsers As New List(Of Global.Palladium.DAL.User)
            lstUsers = objDal.Users_SelectAll()
            If (lstUsers Is Nothing) = False And lstUsers.Count <> 0 Then
                For intTraverse = 0 To lstUsers.Count - 1
                    Me.cboContactPerson.Items.Add(lstUsers(intTraverse).strUserName)
                Next
            End If
            ' Gives the grid a blank line to type into, or keeps the one already present in
            ' preloaded lines.
            ValidateGridAddNewIfNeeded()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
        End Try
    End Sub

    Sub RefreshContractType()
        Dim dtblContractType As New DataTable
        dtblContractType = objDal.ListContractType("")
        ' Both are cleared so a second refresh, after adding a type, does not duplicate entries or
        ' hit a duplicate key.
        comboSource.Clear()
        Me.cboContractType.Items.Clear()
        If (dtblContractType Is Nothing) = False And dtblContractType.Rows.Count <> 0 Then
            For intTraverse = 0 To dtblContractType.Rows.Count - 1
                ' Each name is added to the map and the combo in the same order, so a selected
                ' name can be looked up directly.
                comboSource.Add(dtblContractType.Rows(intTraverse).Item("strContractType"), dtblContractType.Rows(intTraverse).Item("lngId"))
                Me.cboContractType.Items.Add(dtblContractType.Rows(intTraverse).Item("strContractType"))
            Next
            If String.IsNullOrWhiteSpace(strContractType) = False Then
                cboContractType.SelectedItem = strContractType
            End If
        End If

    End Sub
    Private Sub cmdFindAccounts_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdFindAccounts.Click
        ' Opens the account picker for expense accounts. The picked account/department string is
        ' written to txtintGLNum only when the dialog returns OK.
        Dim frmAcctPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, False, "", "", Nothing, DateTime.MinValue, False, "", Nothing, False)

        If frmAcctPicker.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Me.txtintGLNum.Text = frmAcctPicker.strPickedAcctDeptString
        End If
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnCancel.Click

        Try
            ' Only existing contracts are checked. Blank lines are removed from the shared list,
            ' and if nothing is left the error is shown and the window stays open.
            If lngContractId <> 0 Then
                lstContractDT.RemoveAll(Function(x) x.dteFromDate Is Nothing And x.dteToDate Is Nothing And x.decAmount = 0)
                If lstContractDT.Count = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("No valid amounts were found to process.")
                End If
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
            Exit Sub
        End Try

        Me.DialogResult = True
        Me.Close()
    End Sub
    Private Sub btnSave_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnSave.Click
        Dim strValue As String = ""
        Dim lngContractNumber As Long
        Dim intContractTypeId As Integer

        Dim objContract As Contracts
        Dim lstOldData As List(Of ContractsDT)

        Try

            ' Blank lines, including the one kept at the end of the grid, are dropped first so
            ' they don't fail the date checks below.
            lstContractDT.RemoveAll(Function(x) x.dteFromDate Is Nothing And x.dteToDate Is Nothing And x.decAmount = 0)


            If cboContractType.SelectedIndex < 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Select Contract Type.")
            End If
            If cboContactPerson.SelectedIndex < 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Select Contact Person.")
            End If


            ' Header checks run in order, and the first failure is the only message shown.
            If Len(txtContractNo.Text) = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Enter Contract Number.")
            End If
            If Len(txtintGLNum.Text) = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Select Expense Account.")
            End If


            If lstContractDT.Count = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("No valid amounts were found to process.")

            End If


            If lstContractDT Is Nothing = False Then
                ' Line numbers count from 1 after blank lines are removed. For lines [A dated, B
                ' amount 50 with no From date], the message is "Line # 2: Select From Date."
                For intTraverse = 0 To lstContractDT.Count - 1
                    If lstContractDT(intTraverse).dteFromDate Is Nothing Then
                        Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException($"Line # {intTraverse + 1}: Select From Date.")
                    End If
                    If lstContractDT(intTraverse).dteToDate Is Nothing Then
                        Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException($"Line # {intTraverse + 1}: Select To Date.")
                    End If
                    ' Both dates are known to be set here. Equal From and To dates pass.
                    If lstContractDT(intTraverse).dteToDate < lstContractDT(intTraverse).dteFromDate Then
                        Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException($"Line # {intTraverse + 1}: From Date must be less than To Date.")
                    End If
                Next
            End If

            strValue = ""
            objContract = New Contracts()
            intContractTypeId = comboSource(cboContractType.SelectedItem)
            ' The type id comes from the name-to-id map and is converted with CLng.
            If comboSource.TryGetValue(cboContractType.SelectedItem.ToString, strValue) = True Then

                objContract.lngContractType = CLng(strValue)

            End If

            objContract.strContactPerson = CStr(cboContactPerson.SelectedItem)
            objContract.strDescription = Me.txtDescription.Text
            objContract.intGLNumber = Me.txtintGLNum.Text
            objContract.strContractNumber = txtContractNo.Text
            objContract.strUserName = CStr((Me.cboContactPerson.SelectedItem))
            objContract.lngId = lngContractId
            objContract.bitInactive = chkInactive.IsChecked.Value
            ' The window's own list object is attached, not a new list.
            objContract.lstContractsDT = lstContractDT

            ' Any exception from the checks or the save shows the error and keeps the window open.
            ' Blank lines removed above stay removed.
            objDal.Contracts_Save(objContract)
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
            Exit Sub
        End Try

        Me.DialogResult = True
        Me.Close()
    End Sub
    Private Sub cmdAddContractType_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdAddContractType.Click
        Dim frmaddCT = New winContractType
        frmaddCT.ShowDialog()
        ' Reloads the types so one added in the dialog can be chosen. Only strContractType is
        ' reselected, not the new type.
        RefreshContractType()
    End Sub
    ''' <summary>
    ''' Enables Save only when contract number, expense account, contact person and contract type
    ''' are all non-blank. The first empty one found disables it. The event handlers below call this
    ''' after each change.
    ''' </summary>
    Public Sub EnableDisableOk()
        Dim blnOk As Boolean = True

        If String.IsNullOrWhiteSpace(txtContractNo.Text) = True Then
            blnOk = False
        ElseIf String.IsNullOrWhiteSpace(txtintGLNum.Text) = True Then
            blnOk = False
        ElseIf String.IsNullOrWhiteSpace(cboContactPerson.SelectedItem) = True Then
            blnOk = False
        ElseIf String.IsNullOrWhiteSpace(cboContractType.SelectedItem) = True Then
            blnOk = False
        End If

        Me.btnSave.IsEnabled = blnOk

    End Sub

    Private Sub cboContractType_SelectionChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles cboContractType.SelectedIndexChanged
        EnableDisableOk()
    End Sub

    Private Sub txtContractNo_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles txtContractNo.TextChanged
        EnableDisableOk()
    End Sub

    Private Sub cboContactPerson_SelectionChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles cboContactPerson.SelectedIndexChanged
        EnableDisableOk()
    End Sub

    Private Sub txtintGLNum_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles txtintGLNum.TextChanged
        EnableDisableOk()
    End Sub

    ''' <summary>
    ''' Appends a new blank line only when no blank line exists anywhere in the list. With two
    ''' filled lines, a third blank one is added. If a blank line already exists, even in the
    ''' middle, nothing is added. Rebinding and RefreshData make the grid show the added line.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()
        Dim lVarDoc As ContractsDT
        Try
            If (lstContractDT Is Nothing) = False Then
                For intCtr = 0 To lstContractDT.Count - 1
                    If lstContractDT(intCtr).dteFromDate Is Nothing And lstContractDT(intCtr).dteToDate Is Nothing And lstContractDT(intCtr).decAmount = 0 Then
                        Exit Sub
                    End If
                Next
            End If

            lVarDoc = New ContractsDT
            lstContractDT.Add(lVarDoc)
            Me.dgDocItems.ItemsSource = lstContractDT
            Me.dgDocItems.RefreshData()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
        End Try

    End Sub
    Private Sub tableView1_CellValueChanged_1(sender As Object,
                                            e As CellValueChangedEventArgs)
        ' An edit may have turned the blank line into a real one, so another blank line is
        ' appended if needed.
        ValidateGridAddNewIfNeeded()
    End Sub

    Private Sub insertRowItem_ItemClick(sender As Object, e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        Try
            ' The grid's context menu info identifies the row that was right-clicked.
            Dim currentCellInfo = TryCast(DirectCast(tableView1.GridMenu, DevExpress.Xpf.Grid.DataControlPopupMenu).MenuInfo, DevExpress.Xpf.Grid.GridCellMenuInfo)
            If currentCellInfo IsNot Nothing AndAlso currentCellInfo.Row IsNot Nothing Then
                ' Takes the list back from the grid so the insert applies to the bound data.
                lstContractDT = dgDocItems.ItemsSource
                Dim listIndex As Integer = dgDocItems.GetListIndexByRowHandle(currentCellInfo.Row.RowHandle.Value)
                ' A negative or too-large index, for example from a row with no list position,
                ' inserts at the end.
                If listIndex < 0 OrElse listIndex > lstContractDT.Count Then listIndex = lstContractDT.Count
                lstContractDT.Insert(listIndex, New ContractsDT())
                ' Clearing the source before setting the same list again forces the grid to
                ' rebuild and show the inserted line.
                Me.dgDocItems.ItemsSource = Nothing
                Me.dgDocItems.ItemsSource = lstContractDT
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
            Exit Try
        End Try
    End Sub
    Private Sub deleteRowItem_ItemClick_1(sender As Object, e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        If dgDocItems.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Try
            Dim currentCellInfo = TryCast(DirectCast(tableView1.GridMenu, DevExpress.Xpf.Grid.DataControlPopupMenu).MenuInfo, DevExpress.Xpf.Grid.GridCellMenuInfo)
            If System.Windows.MessageBox.Show($"Are you sure you want to remove this item?",
                               System.Windows.Forms.Application.ProductName,
                               System.Windows.MessageBoxButton.YesNo,
                                               System.Windows.MessageBoxImage.Question) _
                        = System.Windows.MessageBoxResult.No Then Exit Sub

            If currentCellInfo IsNot Nothing AndAlso currentCellInfo.Row IsNot Nothing Then
                ' Saved lines (lngId non-zero) are deleted from the database as soon as removal is
                ' confirmed, before any Save. Unsaved lines are only taken out of the grid.
                If CLng(dgDocItems.GetCellValue(currentCellInfo.Row.RowHandle.Value, "lngId")) <> 0 Then
                    objDal.ContractsDT_Delete(CLng(dgDocItems.GetCellValue(currentCellInfo.Row.RowHandle.Value, "lngId")))
                End If

                ' When the last visible row is deleted, a new row is added so the grid never shows
                ' empty. ValidateGridAddNewIfNeeded then ensures a blank line exists in the list.
                If dgDocItems.VisibleRowCount = 1 Then
                    tableView1.DeleteRow(currentCellInfo.Row.RowHandle.Value)
                    tableView1.AddNewRow()
                Else
                    tableView1.DeleteRow(currentCellInfo.Row.RowHandle.Value)
                End If
                ValidateGridAddNewIfNeeded()
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
            Exit Try
        End Try
    End Sub
    Private Sub dgDocItems_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)

        ' Amount cells on lines missing either date show empty and have their amount forced to 0.
        ' A line with amount 100 and no dates therefore becomes blank and is dropped on save.
        If e.Column.FieldType.Name = "Decimal" Then
            If e.Row.dteFromDate Is Nothing Or e.Row.dteToDate Is Nothing Then
                e.Row.decAmount = 0
                e.DisplayText = String.Empty
            End If
        End If

    End Sub
    Private Sub tableView1_PreviewKeyDown(sender As Object,
                                      e As System.Windows.Input.KeyEventArgs)
        If e.Key = System.Windows.Input.Key.Enter Then
            ' Enter is sent on as Tab, so pressing Enter moves to the next cell instead of
            ' committing the row.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub Window_Closing(sender As Object, e As CancelEventArgs)
        Try
            ' Applies the same rule as Cancel to every close path. Setting e.Cancel keeps the
            ' window open when an existing contract would be left with no lines.
            If lngContractId <> 0 Then
                lstContractDT.RemoveAll(Function(x) x.dteFromDate Is Nothing And x.dteToDate Is Nothing And x.decAmount = 0)
                If lstContractDT.Count = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("No valid amounts were found to process.")
                End If
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
            e.Cancel = True
        End Try
    End Sub
End Class
End Namespace
