' Edits one inventory category: its code and description, a minimum-margin setting, an
' allowed/no-access security list, and a grid of its sub-categories. On load the sub-categories
' whose parent is the text in txtItem are read from tblInvSubCat into listInvCat, each gets its
' group list from tblInvGroupSubCat, a blank entry is appended for new input, and the list is
' bound to flxSubCategory. GoodToGo is called after every change that affects it and decides
' whether OK is enabled. Grid edits check codes for duplicates and add a new blank row once every
' row has a code. Deleting a sub-category first checks tblInv for items that use it. Each query
' opens the shared mSystemVariables.cn if needed and closes it afterwards.
Imports Palladium
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvCat

    ''' <summary>
    ''' Data source of flxSubCategory. Entries read from the database carry strFlag "1" and keep
    ''' their code as read in strOldCategory. Blank entries added for new input carry strFlag "0".
    ''' </summary>
    Public listInvCat As New List(Of DAL.InvCat)
    ''' <summary>
    ''' Created in frmInvCat_Load and used only when a sub-category is deleted.
    ''' </summary>
    Private dataAccess As DAL.DAL

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItem.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when txtItem holds text and, if security is enabled, lstAllowed has at
    ''' least one entry. For example, with security checked and an empty allowed list, OK stays
    ''' disabled even when a code has been typed.
    ''' </summary>
    Private Sub GoodToGo()
        If chkEnableSecurity.Checked And lstAllowed.Items.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        If Len(txtItem.Text) > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Blocks the space key in the item code and beeps, so a code cannot contain typed spaces.
    ''' </summary>
    Private Sub txtItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyDown
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

#Region "Misc Settings"
    ''' <summary>
    ''' When the margin option is turned off, the percentage is reset to 0 and the warn option is
    ''' selected before the controls are disabled, so no hidden value is left behind.
    ''' </summary>
    Private Sub chkUseMargin_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseMargin.CheckedChanged
        If Not chkUseMargin.Checked Then
            nudMinMarginPerc.Value = 0.0
            optMinMarginWarn.Checked = True
        End If
        nudMinMarginPerc.Enabled = chkUseMargin.Checked
        gbxMinMarginSettings.Enabled = chkUseMargin.Checked
    End Sub

#End Region

#Region "Security"
    ''' <summary>
    ''' Every security list, button and label follows the checkbox. GoodToGo runs again because
    ''' enabling security with an empty allowed list must disable OK.
    ''' </summary>
    Private Sub chkEnableSecurity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableSecurity.CheckedChanged
        Me.lstAllowed.Enabled = Me.chkEnableSecurity.Checked
        Me.lstNoAccess.Enabled = Me.chkEnableSecurity.Checked
        Me.cmdSecAdd.Enabled = Me.chkEnableSecurity.Checked
        Me.cmdSecAddAll.Enabled = Me.chkEnableSecurity.Checked
        Me.cmdSecRemove.Enabled = Me.chkEnableSecurity.Checked
        Me.cmdSecRemoveAll.Enabled = Me.chkEnableSecurity.Checked
        Me.lblNoAccess.Enabled = Me.chkEnableSecurity.Checked
        Me.lblAllowed.Enabled = Me.chkEnableSecurity.Checked
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Moves the selected no-access entry to the allowed list, then selects the neighbouring entry
    ''' so repeated clicks keep moving items.
    ''' </summary>
    Private Sub cmdSecAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSecAdd.Click
        Dim indexToUpdate As Integer
        If Me.lstNoAccess.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Me.lstAllowed.Items.Add(Me.lstNoAccess.SelectedItem)
        ' The index is read before Remove, because removing the item changes the list's selection.
        ' Example: with 3 entries, moving index 2 leaves a count of 2; 2 is not <= 1 but is <= 2,
        ' so index 1 becomes selected.
        indexToUpdate = lstNoAccess.SelectedIndex
        Me.lstNoAccess.Items.Remove(Me.lstNoAccess.SelectedItem)
        If Me.lstNoAccess.Items.Count > 0 Then
            If indexToUpdate <= (Me.lstNoAccess.Items.Count - 1) Then
                Me.lstNoAccess.SelectedIndex = indexToUpdate
            ElseIf indexToUpdate <= Me.lstNoAccess.Items.Count Then
                Me.lstNoAccess.SelectedIndex = (indexToUpdate - 1)
            Else
                Me.lstNoAccess.SelectedIndex = 0
            End If
        End If
        GoodToGo()
    End Sub

    Private Sub cmdSecAddAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSecAddAll.Click
        Dim I As Integer
        ' The loop walks backwards so that RemoveAt never shifts the indexes it has yet to visit.
        ' As a result, entries arrive in lstAllowed in reverse order.
        For I = (Me.lstNoAccess.Items.Count - 1) To 0 Step -1
            Me.lstAllowed.Items.Add(Me.lstNoAccess.Items(I))
            Me.lstNoAccess.Items.RemoveAt(I)
        Next
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Mirror of cmdSecAdd_Click: moves the selected allowed entry back to no-access and reselects
    ''' a neighbour.
    ''' </summary>
    Private Sub cmdSecRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSecRemove.Click
        Dim indexToUpdate As Integer
        If Me.lstAllowed.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Me.lstNoAccess.Items.Add(Me.lstAllowed.SelectedItem)
        indexToUpdate = Me.lstAllowed.SelectedIndex
        Me.lstAllowed.Items.Remove(Me.lstAllowed.SelectedItem)
        If Me.lstAllowed.Items.Count > 0 Then
            If indexToUpdate <= (Me.lstAllowed.Items.Count - 1) Then
                Me.lstAllowed.SelectedIndex = indexToUpdate
            ElseIf indexToUpdate <= Me.lstAllowed.Items.Count Then
                Me.lstAllowed.SelectedIndex = (indexToUpdate - 1)
            Else
                Me.lstAllowed.SelectedIndex = 0
            End If
        End If
        GoodToGo()
    End Sub

    Private Sub cmdSecRemoveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSecRemoveAll.Click
        Dim I As Integer
        ' Backwards for the same reason as in cmdSecAddAll_Click.
        For I = (Me.lstAllowed.Items.Count - 1) To 0 Step -1
            Me.lstNoAccess.Items.Add(Me.lstAllowed.Items(I))
            Me.lstAllowed.Items.RemoveAt(I)
        Next
        GoodToGo()
    End Sub

    Private Sub lstNoAccess_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstNoAccess.MouseDoubleClick
        ' The double-click reuses the button's handler, then the selection is cleared so no entry
        ' stays highlighted after the move.
        cmdSecAdd.PerformClick()
        Me.lstNoAccess.SelectedIndex = -1
    End Sub

    Private Sub lstAllowed_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllowed.MouseDoubleClick
        Me.cmdSecRemove.PerformClick()
        Me.lstAllowed.SelectedIndex = -1
    End Sub
#End Region

#Region "SubCategory"
    ''' <summary>
    ''' txtItem must already hold the parent category code before the form loads, because the
    ''' sub-category query filters on its text.
    ''' </summary>
    Private Sub frmInvCat_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        dataAccess = New DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

        Dim XDpi As Integer
        Dim YDpi As Integer

        ' The screen DPI is read here. Fonts are resized only when the horizontal DPI is strictly
        ' between 100 and 125, for example at 120.
        Using G As Graphics = Me.CreateGraphics()
            XDpi = G.DpiX
            YDpi = G.DpiY
        End Using

        If XDpi > 100 And XDpi < 125 Then
            Dim lstIgnoreFonts As New List(Of String)
            Dim FontResize As New FontResize
            FontResize.ChangeFontSize(Me, lstIgnoreFonts)
        End If

        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

        Dim cmdSelect As New SqlClient.SqlCommand
        With cmdSelect
            .Connection = mSystemVariables.cn
            ' Columns are read by position (0 code, 1 description, 2 parent), so the mapping
            ' depends on the column order of tblInvSubCat.
            .CommandText = "SELECT * FROM tblInvSubCat WHERE strParentCategory = @strParentCategory ORDER BY strCategory"

            .Parameters.AddWithValue("@strParentCategory", txtItem.Text)

            Using SDR As SqlClient.SqlDataReader = .ExecuteReader

                Do While SDR.Read

                    Dim item As New DAL.InvCat
                    item.strCategory = SDR(0)
                    item.strDesc = SDR(1)
                    item.strFlag = "1"
                    item.strParentCategory = SDR(2)
                    item.strOldCategory = SDR(0)

                    Me.listInvCat.Add(item)

                Loop
                SDR.Close()
            End Using

        End With

        ' The connection is closed here because GetGroupList opens and closes it again for each
        ' sub-category.
        mSystemVariables.cn.Close()

        For x As Integer = 0 To listInvCat.Count - 1

            listInvCat.Item(x).oSubcatGroups = GetGroupList(listInvCat(x).strParentCategory, listInvCat(x).strOldCategory)
            ' GetGroupList returns Nothing after a failure. In that case the group count is shown
            ' blank instead of as a number.
            listInvCat.Item(x).strTotalGroup = If(listInvCat.Item(x).oSubcatGroups Is Nothing, "", CStr(listInvCat.Item(x).oSubcatGroups.Count))

        Next

        ' A trailing blank entry gives the grid an empty row where a new sub-category can be
        ' typed.
        Dim newItem As New DAL.InvCat
        newItem.strCategory = String.Empty
        newItem.strDesc = String.Empty
        newItem.strFlag = "0"
        newItem.strParentCategory = String.Empty
        newItem.strOldCategory = String.Empty

        Me.listInvCat.Add(newItem)

        BindGrid()

    End Sub

    ''' <summary>
    ''' Returns the groups under one sub-category, matched on both the parent category and the
    ''' sub-category code. If anything throws, the error is shown and Nothing is returned.
    ''' </summary>
    Private Function GetGroupList(strParentCategory As String, strParentSubCategory As String) As List(Of DAL.InvCat)

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmdSelect As New SqlClient.SqlCommand
            With cmdSelect
                .Connection = mSystemVariables.cn
                .CommandText = "SELECT * FROM tblInvGroupSubCat WHERE strParentCategory = @strParentCategory and strParentSubCategory = @strParentSubCategory ORDER BY strCategory"

                .Parameters.AddWithValue("@strParentCategory", strParentCategory)
                .Parameters.AddWithValue("@strParentSubCategory", strParentSubCategory)

                Dim listNewInvCat As New List(Of DAL.InvCat)

                Using SDR As SqlClient.SqlDataReader = .ExecuteReader

                    Do While SDR.Read

                        Dim item As New DAL.InvCat
                        item.strCategory = SDR(0)
                        item.strDesc = SDR(1)
                        item.strFlag = "1"
                        ' This table puts the parent sub-category in column 2 and the parent
                        ' category in column 3, unlike the ordering in tblInvSubCat.
                        item.strParentSubCategory = SDR(2)
                        item.strParentCategory = SDR(3)
                        item.strOldCategory = SDR(0)

                        listNewInvCat.Add(item)

                    Loop
                    SDR.Close()
                End Using

                mSystemVariables.cn.Close()

                GetGroupList = listNewInvCat

            End With

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return Nothing

        End Try

    End Function

    Public Sub BindGrid()
        flxSubCategory.DataSource = Me.listInvCat
    End Sub
    ''' <summary>
    ''' Grid column numbers. Column 0 and row 0 belong to the grid's fixed area, so grid row r maps
    ''' to listInvCat index r - 1.
    ''' </summary>
    Friend Enum SubCategoryGridCols
        Category = 1
        Description = 2
        Groups = 3
    End Enum
    ''' <summary>
    ''' Appends a blank entry and rebinds. DataSource is cleared first so that the grid rebuilds its
    ''' rows from the list, which now holds one more entry.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()
        Dim newItem As New DAL.InvCat
        newItem.strCategory = String.Empty
        newItem.strDesc = String.Empty
        newItem.strFlag = "0"
        newItem.strParentCategory = String.Empty
        newItem.strOldCategory = String.Empty
        Me.listInvCat.Add(newItem)
        Me.flxSubCategory.DataSource = ""
        BindGrid()
    End Sub

    Private Sub flxSubCategory_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSubCategory.AfterEdit
        If e.Col = SubCategoryGridCols.Category Then
            ' A non-empty duplicate code is blanked by CheckDuplicateCode, and the edit stops
            ' there.
            If Not String.IsNullOrEmpty(CStr(flxSubCategory.Item(e.Row, SubCategoryGridCols.Category))) AndAlso Not CheckDuplicateCode(e.Row) Then Exit Sub
            For x As Integer = 1 To flxSubCategory.Rows.Count - 1
                ' Any empty code stops the blank-row check, including the trailing blank row. So a
                ' new blank row is only added once every row, the last one included, has a code.
                If String.IsNullOrEmpty(CStr(flxSubCategory.Item(x, SubCategoryGridCols.Category))) Then Exit Sub
            Next x
            ' The duplicate check runs again before a blank row is added, so a row is only added
            ' for a unique code.
            If CheckDuplicateCode(e.Row) Then ValidateGridAddNewIfNeeded()
        End If
    End Sub

    ''' <summary>
    ''' Compares the edited code, lower-cased and trimmed, against every entry in listInvCat,
    ''' including the edited row itself, so a count above 1 means a duplicate. For example, " ABC"
    ''' and "abc" match. On a duplicate the cell is blanked and False is returned; an exception also
    ''' returns False.
    ''' </summary>
    Private Function CheckDuplicateCode(row As Integer) As Boolean
        Try
            Dim dupList = listInvCat.Where(Function(x) x.strCategory.ToLower.Trim.Equals(CStr(flxSubCategory.Item(row, SubCategoryGridCols.Category)).ToLower.Trim)).ToList
            If dupList IsNot Nothing And dupList.Count > 1 Then
                MessageBox.Show("Sub Category must be unique per Category.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                flxSubCategory.Item(row, SubCategoryGridCols.Category) = String.Empty
                Return False
            End If
            Return True
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        Try

            ' Row 0 is the header and the last row is the blank input row, so neither can be
            ' deleted.
            If flxSubCategory.Row = 0 Or flxSubCategory.Rows.Count - 1 = flxSubCategory.Row Then Exit Sub

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Counts tblInv items with this sub-category code and bitOtherCmp = 0. Any nonzero
            ' count blocks the delete.
            Dim cmdDup As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(strPartNumber),0) FROM tblInv WHERE strSubCategory = @SQstrSubCategory AND bitOtherCmp = 0", mSystemVariables.cn)
            cmdDup.Parameters.AddWithValue("@SQstrSubCategory", CStr(flxSubCategory.Item(flxSubCategory.Row, SubCategoryGridCols.Category)))
            Dim lngCount As Long = cmdDup.ExecuteScalar
            If lngCount <> 0 Then
                ' The exception goes straight to the catch block below, which shows it in the
                ' error dialog.
                Throw New Settings.InvalidUserOperationException("This Sub-Category has been Assigned to one or more items and cannot be removed.")
            Else
                If MessageBox.Show("Are you sure you want to remove this category?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                ' The sub-category is deleted by its code together with the parent category from
                ' txtItem. The grid row is then removed and the list rebound.
                dataAccess.DeleteSubCategory(CStr(flxSubCategory.Item(flxSubCategory.Row, SubCategoryGridCols.Category)), txtItem.Text)
                flxSubCategory.Rows.Remove(flxSubCategory.Row)
                flxSubCategory.DataSource = ""
                BindGrid()
            End If

        Catch ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        End Try


    End Sub

    ''' <summary>
    ''' The Groups button opens the group editor for a row that has a code. Rows without a code are
    ''' ignored.
    ''' </summary>
    Private Sub flxSubCategory_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSubCategory.CellButtonClick
        Try
            If e.Col = SubCategoryGridCols.Groups Then

                If String.IsNullOrEmpty(CStr(flxSubCategory.Item(e.Row, SubCategoryGridCols.Category))) Then
                    Exit Sub
                End If

                Dim frmIG As New frmInvSubCatGroup
                frmIG.txtCategory.Text = Me.txtItem.Text
                frmIG.txtSubCategory.Text = CStr(flxSubCategory.Item(e.Row, SubCategoryGridCols.Category))

                ' Passes the group list of the entry whose code matches case-insensitively. If no
                ' entry matches, First throws and the catch shows the error.
                frmIG.listInvCat = listInvCat.Where(Function(x) x.strCategory.ToLower.Trim.Equals(CStr(flxSubCategory.Item(e.Row, SubCategoryGridCols.Category)).ToLower.Trim)).First.oSubcatGroups

                If frmIG.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

                ' The results are written back only after OK. Grid row e.Row maps to list index
                ' e.Row - 1 because of the header row.
                listInvCat.Item(e.Row - 1).strTotalGroup = CStr(frmIG.listInvCat.Count)
                listInvCat.Item(e.Row - 1).oSubcatGroups = frmIG.listInvCat

            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxSubCategory_KeyDown(sender As Object, e As KeyEventArgs) Handles flxSubCategory.KeyDown
        Try
            Select Case e.KeyCode

                Case Keys.Delete
                    ' SuppressKeyPress stops the grid from handling Delete itself, so a row is
                    ' only removed through btnDelete's checks and confirmation.
                    e.SuppressKeyPress = True
                    btnDelete.PerformClick()
            End Select
        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub
#End Region

End Class
End Namespace
