' Runs a three-level item category picker dialog: categories, then sub categories of the chosen
' category, then groups of the chosen category and sub category pair, each read from the database
' through the shared connection cn. Loading fills the category list and restores the previous
' selection from the ind fields. Each selection change rebuilds the level below, then FilterText
' copies the three selected entries into the public ind and str fields and the summary label. Each
' list starts with an ID 0 "all" entry, and the text boxes narrow a list by substring without
' changing the stored lists. The caller reads result and the public fields after the window
' closes.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media.Animation

Namespace NorreLio.PalladiumEnterprise
Public Class usItemCategoryFilter
#Region "Properties"
#Region "Variables"

        ''' <summary>
        ''' The current report form
        ''' </summary>
        ''' <remarks></remarks>
        Private parentForm As System.Windows.Forms.Form = Nothing

        ''' <summary>
        ''' Id of Current Item Category
        ''' </summary>
        ''' <remarks></remarks>
        Public indCurrentCategory As Integer = 0

        ''' <summary>
        ''' id of Current Item Sub Category
        ''' </summary>
        ''' <remarks></remarks>
        Public indCurrentSubCategory As Integer = 0

        ''' <summary>
        ''' id of Current Item Group Sub Category
        ''' </summary>
        ''' <remarks></remarks>
        Public indCurrentGroupSubCategory As Integer = 0

        ''' <summary>
        ''' Current Item Group
        ''' </summary>
        ''' <remarks></remarks>
        Public strCurrentCategory As String = "<<ALL Categories>>"

        ''' <summary>
        ''' Current Item Sub Group
        ''' </summary>
        ''' <remarks></remarks>
        Public strCurrentSubCategory As String = "<<ALL Sub Categories>>"

        ''' <summary>
        ''' Current Item Sub Category Groups
        ''' </summary>
        ''' <remarks></remarks>
        Public strCurrentGroupSubCategory As String = "<<ALL Sub Category Groups>>"

        ''' <summary>
        ''' Return True - Ok is click or False - Cancel is click
        ''' </summary>
        ''' <remarks></remarks>
        Public result As Boolean = False

        ''' <summary>
        ''' Full, unfiltered entries for each level. The search boxes build filtered copies from
        ''' these, and the Populate methods clear and refill them in place.
        ''' </summary>
        Dim CategoryList As New List(Of CategoryFilterEntity)
        Dim SubCategoryList As New List(Of CategoryFilterEntity)
        Dim GroupList As New List(Of CategoryFilterEntity)


#End Region
#End Region

#Region "Form"

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
        Try
            ' The connection is opened here so that the Populate methods, triggered by the
            ' selections set below, find it open and leave closing to the Finally block.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Item Category
            '-------------------------------------------------------------------
            Dim catitem As New CategoryFilterEntity()
            catitem.ID = 0
            catitem.Text = "<<ALL Categories>>"
            CategoryList.Add(catitem)
            Dim cmd As New SqlClient.SqlCommand()
            cmd.Connection = cn
            cmd.CommandText = "SELECT strCategory FROM tblInvCat WHERE bitInactive = 0"
            If MainForm.blnBPToolsMode = False Then
                ' Outside BPTools mode, only categories with no rows in tblInvCatSec, or with a
                ' row for the current user, are listed. In BPTools mode every active category is
                ' listed.
                cmd.CommandText &= " AND strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If
            cmd.CommandText &= " ORDER BY strCategory"
            Using sqlDR As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While sqlDR.Read
                    catitem = New CategoryFilterEntity()
                    catitem.ID = (From x In CategoryList Select x.ID).Max + 1
                    catitem.Text = sqlDR(0)
                    CategoryList.Add(catitem)
                Loop
                sqlDR.Close()
            End Using
            '-------------------------------------------------------------------

            Dim tmpindCurrentCategory As Integer = indCurrentCategory
            Dim tmpindCurrentSubCategory As Integer = indCurrentSubCategory
            Dim tmpindCurrentGroupSubCategory As Integer = indCurrentGroupSubCategory

            listBoxEditCategory.ItemsSource = CategoryList

            ' Stored IDs are used as row indices, which matches the entry shown last time only
            ' while the database returns the same rows in the same order.
            listBoxEditCategory.SelectedIndex = tmpindCurrentCategory
            listBoxEditSubCategory.SelectedIndex = tmpindCurrentSubCategory
            listBoxEditGroup.SelectedIndex = tmpindCurrentGroupSubCategory
            ' Refreshes the label and fields once all three lists have a selection.
            FilterText()

        Catch ex As Exception
            ' Any load or query error is only shown as a message, and the dialog stays open with
            ' whatever was loaded.
            System.Windows.MessageBox.Show(ex.Message)
        Finally
            Try
                ' Errors while closing are ignored so they cannot replace an earlier message.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

    End Sub

#End Region

#Region "Function"

    Private Sub listBoxEditSubCategory_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        ' The group query uses both parent texts, so both lists need a selection. A selection is
        ' briefly missing while a list is being rebound.
        If listBoxEditCategory.SelectedItem Is Nothing OrElse listBoxEditSubCategory.SelectedItem Is Nothing Then Exit Sub
        PopulateSubCategoryGroup()
        FilterText()
    End Sub

    Private Sub listBoxEditCategory_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        If listBoxEditCategory.SelectedItem Is Nothing Then Exit Sub
        PopulateSubCategory()
        FilterText()
    End Sub

    ''' <summary>
    ''' Rebuilds the sub category list for the selected category's text and selects the "all" entry
    ''' at index 0. That selection fires the sub category handler, which rebuilds the groups in
    ''' turn.
    ''' </summary>
    Sub PopulateSubCategory()

        ' The connection is closed only if this call opened it, so a call made during loading
        ' leaves the open connection to the Loaded handler.
        Dim blnOpenedHere As Boolean = (cn.State <> ConnectionState.Open)
        If blnOpenedHere Then cn.Open()

        listBoxEditSubCategory.Items.Clear()
        SubCategoryList.Clear()
        Dim catitem As New CategoryFilterEntity()
        catitem.ID = 0
        catitem.Text = "<<ALL Sub Categories>>"
        SubCategoryList.Add(catitem)

        Dim tmpItemProp As CategoryFilterEntity = listBoxEditCategory.SelectedItem

        Dim cmd As New SqlClient.SqlCommand("SELECT strCategory FROM tblInvSubCat WHERE strParentCategory = @SQCategory ORDER BY strCategory", cn)
        cmd.Parameters.AddWithValue("@SQCategory", tmpItemProp.Text)

        Using sqlDR As SqlClient.SqlDataReader = cmd.ExecuteReader
            Do While sqlDR.Read
                catitem = New CategoryFilterEntity()
                catitem.ID = (From x In SubCategoryList Select x.ID).Max + 1
                catitem.Text = sqlDR(0)
                SubCategoryList.Add(catitem)
            Loop
            sqlDR.Close()
        End Using
        If blnOpenedHere Then cn.Close()

        ' Clearing ItemsSource first makes the list box rebind, because the same SubCategoryList
        ' instance is assigned again after being refilled.
        listBoxEditSubCategory.ItemsSource = Nothing
        listBoxEditSubCategory.ItemsSource = SubCategoryList
        listBoxEditSubCategory.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Rebuilds the group list for the selected category and sub category pair and selects the
    ''' "all" entry. It uses the same connection and rebind handling as PopulateSubCategory.
    ''' </summary>
    Public Sub PopulateSubCategoryGroup()

        Dim blnOpenedHere As Boolean = (cn.State <> ConnectionState.Open)
        If blnOpenedHere Then cn.Open()

        listBoxEditGroup.Items.Clear()
        GroupList.Clear()
        Dim catitem As New CategoryFilterEntity()
        catitem.ID = 0
        catitem.Text = "<<ALL Sub Category Groups>>"
        GroupList.Add(catitem)

        Dim tmpItemProp1 As CategoryFilterEntity = listBoxEditCategory.SelectedItem
        Dim tmpItemProp2 As CategoryFilterEntity = listBoxEditSubCategory.SelectedItem

        Dim cmd As New SqlClient.SqlCommand("SELECT strCategory FROM tblInvGroupSubCat WHERE strParentCategory = @SQParentCategory And strParentSubCategory = @SQParentSubCategory ORDER BY strCategory", cn)
        cmd.Parameters.AddWithValue("@SQParentCategory", tmpItemProp1.Text)
        cmd.Parameters.AddWithValue("@SQParentSubCategory", tmpItemProp2.Text)

        Using sqlDR As SqlClient.SqlDataReader = cmd.ExecuteReader
            Do While sqlDR.Read
                catitem = New CategoryFilterEntity()
                catitem.ID = (From x In GroupList Select x.ID).Max + 1
                catitem.Text = sqlDR(0)
                GroupList.Add(catitem)
            Loop
            sqlDR.Close()
        End Using
        If blnOpenedHere Then cn.Close()

        listBoxEditGroup.ItemsSource = Nothing
        listBoxEditGroup.ItemsSource = GroupList
        listBoxEditGroup.SelectedIndex = 0

    End Sub
#End Region

    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs)
        result = True
        Me.DialogResult = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both buttons set DialogResult to True, so the caller tells OK from Cancel only through
    ''' result.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs)
        result = False
        Me.DialogResult = True
        Me.Close()
    End Sub

    Private Sub txtCategory_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If Not String.IsNullOrWhiteSpace(txtCategory.EditValue) Then
            ' Matching is a case-insensitive substring test. Filtered entries keep their original
            ' IDs, so after filtering a row's ID can differ from its index. Typing "cat" keeps
            ' "<<ALL Categories>>", while typing "pow" hides it.
            Dim tmpList As List(Of CategoryFilterEntity) = (From x In CategoryList Where x.Text.ToUpper.Contains(txtCategory.EditValue.ToString.ToUpper)).ToList
            listBoxEditCategory.ItemsSource = tmpList
        Else
            ' An empty or whitespace-only search restores the full list.
            listBoxEditCategory.ItemsSource = CategoryList
        End If
    End Sub

    Private Sub txtSubCategory_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If Not String.IsNullOrWhiteSpace(txtSubCategory.EditValue) Then
            Dim tmpList As List(Of CategoryFilterEntity) = (From x In SubCategoryList Where x.Text.ToUpper.Contains(txtSubCategory.EditValue.ToString.ToUpper)).ToList
            listBoxEditSubCategory.ItemsSource = tmpList
        Else
            listBoxEditSubCategory.ItemsSource = SubCategoryList
        End If
    End Sub

    Private Sub txtGroup_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        If Not String.IsNullOrWhiteSpace(txtGroup.EditValue) Then
            Dim tmpList As List(Of CategoryFilterEntity) = (From x In GroupList Where x.Text.ToUpper.Contains(txtGroup.EditValue.ToString.ToUpper)).ToList
            listBoxEditGroup.ItemsSource = tmpList
        Else
            listBoxEditGroup.ItemsSource = GroupList
        End If
    End Sub

    ''' <summary>
    ''' Copies the three current selections into the public ind and str fields and builds the
    ''' summary label from the deepest level whose ID is not 0.
    ''' </summary>
    Private Sub FilterText()
        Dim tmpItemProp1 As CategoryFilterEntity = listBoxEditCategory.SelectedItem
        Dim tmpItemProp2 As CategoryFilterEntity = listBoxEditSubCategory.SelectedItem
        Dim tmpItemProp3 As CategoryFilterEntity = listBoxEditGroup.SelectedItem
        ' If any level has no selection, the fields and the label are left unchanged.
        If tmpItemProp1 Is Nothing OrElse tmpItemProp2 Is Nothing OrElse tmpItemProp3 Is Nothing Then Exit Sub

        Me.indCurrentCategory = tmpItemProp1.ID
        Me.indCurrentSubCategory = tmpItemProp2.ID
        Me.indCurrentGroupSubCategory = tmpItemProp3.ID
        Me.strCurrentCategory = tmpItemProp1.Text
        Me.strCurrentSubCategory = tmpItemProp2.Text
        Me.strCurrentGroupSubCategory = tmpItemProp3.Text

        ' For example, category "Tools", sub category "Hand" and group ID 0 produce "Category :
        ' Tools>Hand". A nonzero group adds ">" and the group text.
        If indCurrentCategory = 0 Then
            LblFilter.Content = "Category : All"
        ElseIf indCurrentSubCategory = 0 And indCurrentCategory > 0 Then
            LblFilter.Content = "Category : " & strCurrentCategory
        ElseIf indCurrentGroupSubCategory = 0 And indCurrentSubCategory > 0 Then
            LblFilter.Content = "Category : " & strCurrentCategory & ">" & strCurrentSubCategory
        ElseIf indCurrentGroupSubCategory > 0 Then
            LblFilter.Content = "Category : " & strCurrentCategory & ">" & strCurrentSubCategory & ">" & strCurrentGroupSubCategory
        End If
    End Sub

    ''' <summary>
    ''' A group change affects no other list, so only the summary is refreshed.
    ''' </summary>
    Private Sub listBoxEditGroup_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        FilterText()
    End Sub

    ''' <summary>
    ''' Double-clicking any list accepts the current selection, the same way OK does.
    ''' </summary>
    Private Sub listBoxEditGroup_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        result = True
        Me.DialogResult = True
        Me.Close()
    End Sub

    Private Sub listBoxEditSubCategory_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        result = True
        Me.DialogResult = True
        Me.Close()
    End Sub

    Private Sub listBoxEditCategory_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        result = True
        Me.DialogResult = True
        Me.Close()
    End Sub
End Class

''' <summary>
''' One list row. ID 0 is kept for the "all" entry, and Text is the value shown in the list and sent
''' to the child queries.
''' </summary>
Public Class CategoryFilterEntity
    Public Property ID As Integer
    Public Property Text As String = ""
End Class
End Namespace
