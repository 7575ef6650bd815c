' Provides a dialog for editing the groups under one inventory sub-category, shown in a grid bound
' to listInvCat. Load creates the data-access object, scales fonts at some DPI settings, appends a
' blank InvCat and binds the grid. Editing the code column checks for duplicates and appends
' another blank row only when no code cell is empty. Delete checks tblInv usage over the
' connection cn, calls DeleteSubCategoryGroup and rebinds. FormClosing drops the last list item,
' which is the trailing blank row.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvSubCatGroup
    ''' <summary>
    ''' Public, and Load creates it only when Nothing, so entries already in it are kept and shown.
    ''' While the form is open, its last item is the blank entry row.
    ''' </summary>
    Public listInvCat As New List(Of InvCat)
    Private dataAccess As DAL
    ''' <summary>
    ''' Values match grid column indexes, though the handlers also use the literal 1 for the
    ''' Category column.
    ''' </summary>
    Friend Enum SubCategoryGridCols
        Category = 1
        Description = 2
        Groups = 3
    End Enum
    Private Sub flxSubCategory_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSubCategory.AfterEdit
        If e.Col = SubCategoryGridCols.Category Then
            ' On a duplicate, CheckDuplicateCode has already shown the message and cleared the
            ' cell, so nothing else happens.
            If Not String.IsNullOrEmpty(CStr(flxSubCategory.Item(e.Row, 1))) AndAlso Not CheckDuplicateCode(e.Row) Then
                Exit Sub
            End If
            For i As Integer = 1 To flxSubCategory.Rows.Count - 1
                ' Any empty code cell means a blank entry row still exists, so no new row is
                ' needed yet.
                If String.IsNullOrEmpty(CStr(flxSubCategory.Item(i, 1))) Then
                    Exit Sub
                End If
            Next
            ' All codes are non-empty here, so a new blank row is appended only when the edited
            ' code is still unique.
            If CheckDuplicateCode(e.Row) Then
                ValidateGridAddNewIfNeeded()
            End If
        End If
    End Sub
    Private Function CheckDuplicateCode(ByVal row As Integer) As Boolean
        Try
            ' The grid is bound to this list, so the edited row matches itself; for example, "ABC
            ' " and "abc" both normalise to "abc" and give a count of 2.
            Dim checkList As List(Of InvCat) = listInvCat.Where(Function(x) x.strCategory.ToLower.Trim.Equals(CStr(Me.flxSubCategory.Item(row, 1)).ToLower.Trim)).ToList()
            If checkList IsNot Nothing And checkList.Count > 1 Then
                MessageBox.Show("Groups must be unique per Sub Category.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the cell also clears the bound item, so the row becomes an empty entry
                ' row again.
                flxSubCategory.Item(row, 1) = String.Empty
                Return False
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
        Return True
    End Function

    Public Sub BindGrid()
        Me.flxSubCategory.DataSource = listInvCat
    End Sub
    ''' <summary>
    ''' A List raises no change events, so DataSource is cleared before rebinding to make the grid
    ''' show the added item.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()
        Dim invCat As New InvCat
        invCat.strCategory = String.Empty
        invCat.strDesc = String.Empty
        invCat.strFlag = "0"
        invCat.strParentSubCategory = String.Empty
        invCat.strParentCategory = String.Empty
        invCat.strOldCategory = String.Empty
        listInvCat.Add(invCat)
        Me.flxSubCategory.DataSource = ""
        BindGrid()
    End Sub
    Private Sub frmInvSubCatGroup_Load(sender As Object, e As EventArgs) Handles Me.Load
        dataAccess = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        Dim dpi As Integer
        'get the screens DPI settings and resize the fonts if needed 
        Using g As Graphics = Me.CreateGraphics()
            dpi = CInt(g.DpiX)
            Dim tmp As Integer = CInt(g.DpiY)
        End Using
        ' Only DPI values strictly between 100 and 125 trigger resizing, such as 120 at 125%
        ' scaling.
        If 100 < dpi And 125 > dpi Then
            Dim proportionalSizeFonts As New List(Of String)
            Dim resize As New FontResize
            resize.ChangeFontSize(Me, proportionalSizeFonts)
        End If
        If listInvCat Is Nothing Then
            listInvCat = New List(Of InvCat)
        End If
        Dim invCat As New InvCat
        invCat.strCategory = String.Empty
        invCat.strDesc = String.Empty
        invCat.strFlag = "0"
        invCat.strParentSubCategory = String.Empty
        invCat.strParentCategory = String.Empty
        invCat.strOldCategory = String.Empty
        ' This is the blank entry row that FormClosing later removes.
        listInvCat.Add(invCat)
        BindGrid()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            ' Exits for row 0 and for the last row, which is the blank entry row. For example,
            ' with 5 rows only rows 1 to 3 can be deleted.
            If Me.flxSubCategory.Row = 0 Or Me.flxSubCategory.Rows.Count - 1 = Me.flxSubCategory.Row Then
                Exit Sub
            End If
            ' The connection is opened only if needed and is not closed here.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(strPartNumber),0) FROM tblInv " & _
                                               "WHERE strSubCategory = @SQstrSubCategory and strCategory = @SQstrCategory and strSubCategoryGroup = @SQstrSubCategoryGroup AND bitOtherCmp = 0", cn)
            sqlCmd.Parameters.AddWithValue("@SQstrSubCategoryGroup", CStr(flxSubCategory.Item(flxSubCategory.Row, 1)))
            sqlCmd.Parameters.AddWithValue("@SQstrSubCategory", txtSubCategory.Text)
            sqlCmd.Parameters.AddWithValue("@SQstrCategory", txtCategory.Text)
            ' Any part with this category, sub-category and group where bitOtherCmp = 0 blocks
            ' removal. The exception is shown by the Catch below.
            If CLng(sqlCmd.ExecuteScalar) <> 0 Then
                Throw (New Settings.InvalidUserOperationException("This Sub-Category Group has been Assigned to one or more items and cannot be removed."))
            End If
            If MessageBox.Show("Are you sure you want to remove this category?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' The database row is deleted before the grid row, so if the delete fails the grid is
            ' unchanged.
            dataAccess.DeleteSubCategoryGroup(CStr(flxSubCategory.Item(flxSubCategory.Row, 1)), txtSubCategory.Text, txtCategory.Text)
            flxSubCategory.Rows.Remove(flxSubCategory.Row)
            flxSubCategory.DataSource = ""
            BindGrid()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmInvSubCatGroup_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs for both OK and Cancel. Edits made in the grid stay in listInvCat either way.
        listInvCat.RemoveAt(listInvCat.Count - 1)
    End Sub

    Private Sub flxSubCategory_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxSubCategory.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                ' Suppressing the key stops the grid from acting on Delete itself and sends it
                ' through the same checks as the button.
                e.SuppressKeyPress = True
                btnDelete.PerformClick()
            End If
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub
End Class
End Namespace
