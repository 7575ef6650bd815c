' Edits the list of codes allowed for one segment of an item number under a numbering mask, and
' blocks changes to codes that inventory items already use. Open stores the segment's id, length,
' format, name and mask, then either fills a segment-name picker or calls RefreshForm. RefreshForm
' binds the grid to the stored setup rows and builds a text mask for the code column from the
' length and format. Cell and row validators reject short, duplicate, blank or in-use codes, and
' the search box and delete menu re-query the data layer. The in-use checks and searches filter on
' stOldInvNumConv, while stInvNumConv is only shown as the mask name.
Imports System.ComponentModel
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Grid
Imports Palladium.BusinessService
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winItemNumberingLookupSetup
    Dim parentForm As System.Windows.Forms.Form
    Private dataAccess As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Stays 2 until Open sets it. It drives both the Inv filter column (1 to 4) and the item-code
    ''' special cases, where 1 means the item code.
    ''' </summary>
    Private segmentId As Integer = 2
    ''' <summary>
    ''' Required code length. It sets the editor's MaxLength and mask width, and colCode_Validate
    ''' rejects shorter codes.
    ''' </summary>
    Private segmentLength As Integer
    ''' <summary>
    ''' Picks the code mask in RefreshForm: 0 gives a letter mask, 1 gives an alphanumeric mask, and
    ''' 2 gives a digits mask.
    ''' </summary>
    Private segmentFormat As Integer
    Private segmentName As String
    ''' <summary>
    ''' Mask name, used only for the tblMaskName label.
    ''' </summary>
    Private stInvNumConv As String
    ''' <summary>
    ''' Mask value sent with every setup search, Inv usage search and delete check, so the codes
    ''' shown and checked belong to this mask.
    ''' </summary>
    Private stOldInvNumConv As String
    Dim dicAccoutTypeList As New List(Of String)
    Dim dicMaskList As New List(Of String)
    ''' <summary>
    ''' A shared constructor runs once per type, so this swaps the process-wide editor localizer
    ''' before the first window of this class is built.
    ''' </summary>
    Shared Sub New()
        EditorLocalizer.Active = New CustomTextEditSettingLocalizer()
    End Sub
    Public Property AccoutTypeList() As List(Of String)
        Get
            Return dicAccoutTypeList
        End Get
        Set(ByVal value As List(Of String))
            dicAccoutTypeList = value
        End Set
    End Property
    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
    End Sub
    ''' <summary>
    ''' Open must run before the grid is used, because the validators and mnuDelete read the fields
    ''' it sets and dataAccess.
    ''' </summary>
    Public Sub Open(ByVal intSegmentId As Integer, ByVal intSegmentLength As Integer, ByVal intSegmentFromat As Integer, ByVal strSegmentName As String, ByVal strCurrentMaskName As String, ByVal strOldInvConv As String)
        dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        Try
            segmentId = intSegmentId
            segmentLength = intSegmentLength
            segmentFormat = intSegmentFromat
            segmentName = strSegmentName
            stInvNumConv = strCurrentMaskName
            stOldInvNumConv = strOldInvConv
            ' The picker mode applies only when every numeric argument is negative and the name is
            ' blank. For example, Open(-1, -1, -1, "", ...) fills the segment combobox, while
            ' Open(2, 4, 1, "Color", ...) shows fixed labels and loads the grid. In picker mode
            ' RefreshForm is not called, so the grid stays unbound.
            If intSegmentId < 0 AndAlso String.IsNullOrWhiteSpace(strSegmentName) AndAlso intSegmentLength < 0 AndAlso intSegmentFromat < 0 Then
                FillSegmentNamesCombobox()
                cboSegmentNames.Visibility = System.Windows.Visibility.Visible
                cboMak.Visibility = System.Windows.Visibility.Visible
                tblSegmentName.Visibility = System.Windows.Visibility.Collapsed
                tblMaskName.Visibility = System.Windows.Visibility.Collapsed
            Else
                cboSegmentNames.Visibility = System.Windows.Visibility.Collapsed
                cboMak.Visibility = System.Windows.Visibility.Collapsed
                tblSegmentName.Visibility = System.Windows.Visibility.Visible
                tblMaskName.Visibility = System.Windows.Visibility.Visible
                ' Clears any names added earlier, since only the picker mode fills this combobox.
                cboSegmentNames.Items.Clear()
                RefreshForm(intSegmentId, stOldInvNumConv)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same segment/mask query as RefreshForm through the non-binding search. On error it
    ''' shows the dialog and returns Nothing.
    ''' </summary>
    Private Function GetSegmentSetupList() As BindingList(Of ItemSegmentSetup)
        Try
            Dim item As ItemSegmentSetup = New ItemSegmentSetup
            item.intSegmentId = segmentId
            item.strInvNumConv = stOldInvNumConv
            Return dataAccess.ItemSegmentSetup_Search(item)
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads only the first format record. A segment name is offered only when it is non-blank, its
    ''' attribute is zero or more, and its places count is above zero, so disabled or zero-width
    ''' segments never appear.
    ''' </summary>
    Private Sub FillSegmentNamesCombobox()
        Try
            dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            ' Nothing is added when the format table has no rows.
            Dim formatList = dataAccess.ItemSegmentFormatSetup_SelectAll()
            If formatList.Count > 0 Then
                Dim format = formatList(0)
                If Not String.IsNullOrWhiteSpace(format.strSeg1Name) Then
                    If format.intSeg1Attribute >= 0 Then
                        If format.intSeg1Places > 0 Then
                            cboSegmentNames.Items.Add(format.strSeg1Name)
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(format.strSeg2Name) Then
                    If format.intSeg2Attribute >= 0 Then
                        If format.intSeg2Places > 0 Then
                            cboSegmentNames.Items.Add(format.strSeg2Name)
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(format.strSeg3Name) Then
                    If format.intSeg3Attribute >= 0 Then
                        If format.intSeg3Places > 0 Then
                            cboSegmentNames.Items.Add(format.strSeg3Name)
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(format.strSeg4Name) Then
                    If format.intSeg4Attribute >= 0 Then
                        If format.intSeg4Places > 0 Then
                            cboSegmentNames.Items.Add(format.strSeg4Name)
                        End If
                    End If
                End If
                ' Selecting index 0 makes sure the first available segment starts selected
                ' whenever the list has entries.
                If cboSegmentNames.Items.Count > 0 Then
                    cboSegmentNames.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    '//========================================================
    Private Sub colCode_Validate(ByVal sender As Object, ByVal e As DevExpress.Xpf.Grid.GridCellValidationEventArgs)
        Dim item = dgItems.GetRow(e.RowHandle)
        If e.Value Is Nothing Then
            Return
        End If
        ' CellValue is the cell's value before the edit, and Value is what the user is committing.
        ' Despite its prefix, intNewCode holds the old text.
        Dim intNewCode As String = CStr(e.CellValue), stNewCode As String = CStr(e.Value)
        ' For example, with segmentLength 4, entering "AB1" fails with "Code incomplete.", while
        ' "AB12" continues.
        If CStr(e.Value).Length < segmentLength Then
            e.IsValid = False
        Else
            e.IsValid = True
        End If
        If Not e.IsValid Then
            e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
            e.ErrorContent = "Code incomplete."
            Return
        End If
        ' The duplicate test ignores case, so "abc" collides with "ABC". The edited row is skipped
        ' by comparing list positions, so re-entering a row's own code is not a duplicate.
        For Each itmCode In CType(dgItems.ItemsSource, ItemSegmentSetupList)
            If itmCode.strCode IsNot Nothing And stNewCode IsNot Nothing Then
                If itmCode.strCode.ToLower() = stNewCode.ToLower() AndAlso
                    CType(dgItems.ItemsSource, ItemSegmentSetupList).IndexOf(itmCode) <> CType(dgItems.ItemsSource, ItemSegmentSetupList).IndexOf(CType(e.Row, ItemSegmentSetup)) Then
                    e.IsValid = False
                    Exit For
                End If
            End If
        Next
        If Not e.IsValid Then
            e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
            e.ErrorContent = "This Code Already Exists."

            Return
        End If

        ' The usage check applies only when an existing code is being changed. New rows (old value
        ' Nothing) and unchanged values skip it.
        If intNewCode Is Nothing OrElse intNewCode = stNewCode Then
            Return
        End If
        ' The old code is looked up, because renaming a code that items reference would orphan
        ' those items.
        If IsSegmentCodeUsedInItem(segmentId, intNewCode) Then
            e.IsValid = False
        Else
            e.IsValid = True
        End If
        If Not e.IsValid Then
            e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
            e.ErrorContent = "You cannot update " & intNewCode & " as it is already in use."
        End If
    End Sub
    ''' <summary>
    ''' Builds an Inv filter with the old mask and the code in the column matching segmentId. For an
    ''' id outside 1 to 4, only the mask filters the search.
    ''' </summary>
    Private Function IsSegmentCodeUsedInItem(segmentId As Integer, segmentCode As String)
        Dim isUsed As Boolean = False
        Try
            Dim item As New Inv
            item.strInvNumConv = stOldInvNumConv

            Select Case segmentId
                Case 1
                    item.strItemSegment1 = segmentCode
                    Exit Select
                Case 2
                    item.strItemSegment2 = segmentCode
                    Exit Select
                Case 3
                    item.strItemSegment3 = segmentCode
                    Exit Select
                Case 4
                    item.strItemSegment4 = segmentCode
                    Exit Select
                Case Else

                    Exit Select
            End Select
            Dim itemList As List(Of Inv) = dataAccess.Inv_Search(item)
            ' Any matching item makes the code count as used.
            If itemList IsNot Nothing And itemList.Count > 0 Then
                isUsed = True
            Else
                isUsed = False
            End If
            Return isUsed
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            ' On a failed search the code is reported as used, so the edit is refused rather than
            ' allowed unchecked.
            Return True
        End Try


    End Function

    Private Sub colDescription_Validate(ByVal sender As Object, ByVal e As GridCellValidationEventArgs)
    End Sub
    ''' <summary>
    ''' Rebinds the grid from the database on each call, so rows removed or added since the last
    ''' call are reflected. The labels are set before the query, so they show even if the query
    ''' throws.
    ''' </summary>
    Private Sub RefreshForm(ByVal intSegmentId As Integer, ByVal strInvNumConv As String)
        dataAccess = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        tblSegmentName.Text = segmentName
        tblMaskName.Text = stInvNumConv
        Try
            Dim segmentSetupItem = New ItemSegmentSetup()
            segmentSetupItem.intSegmentId = intSegmentId
            segmentSetupItem.strInvNumConv = strInvNumConv
            ' The grid is bound to an ItemSegmentSetupList. The validators and mnuDelete cast
            ' ItemsSource back to that type.
            Dim itemList As ItemSegmentSetupList = dataAccess.ItemSegmentSetup_Search_Binding(segmentSetupItem)
            dgItems.ItemsSource = itemList
            Dim textEditSettings As New DevExpress.Xpf.Editors.Settings.TextEditSettings()
            ' MaskUseAsDisplayFormat makes stored codes display through the same mask. MaxLength
            ' stops input past segmentLength even for formats without a mask.
            textEditSettings.MaskUseAsDisplayFormat = True
            textEditSettings.MaxLength = segmentLength
            textEditSettings.MaskIgnoreBlank = False
            textEditSettings.SelectAllOnMouseUp = True
            Select Case segmentFormat
                Case 0
                    textEditSettings.MaskType = DevExpress.Xpf.Editors.MaskType.Simple
                    ' The mask repeats one placeholder segmentLength times. For example, length 3
                    ' gives "lll" for format 0 and "aaa" for format 1.
                    textEditSettings.Mask = New String("l", segmentLength)
                    Exit Select
                Case 1
                    textEditSettings.MaskType = DevExpress.Xpf.Editors.MaskType.Simple
                    textEditSettings.Mask = New String("a", segmentLength)
                    Exit Select
                Case 2
                    textEditSettings.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
                    ' With length 3, the item-code segment gets a Numeric mask "###". Other
                    ' segments get the RegEx "[0-9]{3}", which demands exactly three digits.
                    If intSegmentId = 1 Then 'Item Code
                        textEditSettings.Mask = New String("#", segmentLength)
                    Else
                        textEditSettings.MaskType = DevExpress.Xpf.Editors.MaskType.RegEx
                        textEditSettings.Mask = New String("[0-9]{" & segmentLength & "}")
                    End If
                    Exit Select
            End Select

            ' Assumes the grid defines a column named strCode. If it is missing, the lookup fails
            ' and the error dialog shows.
            dgItems.Columns("strCode").EditSettings = textEditSettings
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    Private Sub view_ShowingEditor(sender As Object, e As DevExpress.Xpf.Grid.ShowingEditorEventArgs)
        If segmentId = 1 Then 'Item Code
            Dim editItem = dgItems.GetRow(e.RowHandle)
        End If
    End Sub
    ''' <summary>
    ''' For the item-code segment, leaving the code or description editor commits the edit at once,
    ''' so row validation runs immediately.
    ''' </summary>
    Private Sub view_HiddenEditor(sender As Object, e As DevExpress.Xpf.Grid.EditorEventArgs)


        If segmentId = 1 AndAlso (e.Column.FieldName = "strCode" OrElse e.Column.FieldName = "strDescription") Then
            dgItems.View.CommitEditing()
        End If
    End Sub

    ''' <summary>
    ''' Pairs code and description on a row: a code needs a description, and a description needs a
    ''' code. A row with both blank passes unchanged.
    ''' </summary>
    Private Sub view_ValidateRow(sender As Object, e As DevExpress.Xpf.Grid.GridRowValidationEventArgs)
        Const colCode As String = "strCode"
        Const colDescription As String = "strDescription"
        Dim stCode = CType(e.Row, ItemSegmentSetup).strCode
        Dim stDescription = CType(e.Row, ItemSegmentSetup).strDescription
        Dim strInvNumConv = CType(e.Row, ItemSegmentSetup).strInvNumConv
        If Not String.IsNullOrWhiteSpace(stCode) Then
            e.IsValid = Not String.IsNullOrWhiteSpace(stDescription)
            If Not e.IsValid Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "The description cannot be blank. Please enter description."
                Return
            End If
            ' Repeats the case-insensitive, position-based duplicate check from colCode_Validate,
            ' so duplicates are caught at row commit as well as at cell edit.
            For Each itmCode In CType(dgItems.ItemsSource, ItemSegmentSetupList)
                If itmCode.strCode IsNot Nothing And stCode IsNot Nothing Then
                    If itmCode.strCode.ToLower() = stCode.ToLower() AndAlso
                        CType(dgItems.ItemsSource, ItemSegmentSetupList).IndexOf(itmCode) <> CType(dgItems.ItemsSource, ItemSegmentSetupList).IndexOf(CType(e.Row, ItemSegmentSetup)) Then
                        e.IsValid = False
                        Exit For
                    End If
                End If
            Next
            If Not e.IsValid Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "This Code Already Exists."

                Return
            End If
        End If
        If Not String.IsNullOrWhiteSpace(stDescription) Then
            e.IsValid = Not String.IsNullOrWhiteSpace(stCode)
            If Not e.IsValid Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "The code cannot be blank. Please enter code."
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke re-reads the saved rows from the database instead of filtering the grid in
    ''' memory. A row is kept if its code or description contains the trimmed text, ignoring case.
    ''' Empty text matches every row, which restores the full list.
    ''' </summary>
    Private Sub txtSearch_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
        Try

            Dim itemSearchList As ItemSegmentSetupList = New ItemSegmentSetupList()

            For Each sgmentSetup In GetSegmentSetupList()
                If sgmentSetup.strCode.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower()) OrElse sgmentSetup.strDescription.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower()) Then
                    itemSearchList.Add(sgmentSetup)
                End If
            Next
            ' A fresh ItemSegmentSetupList replaces the grid source, so the casts in the
            ' validators and mnuDelete still succeed after a search.
            dgItems.ItemsSource = itemSearchList
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub cboSegmentNames_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

    End Sub

    Private Sub cboMak_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)


    End Sub
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            ' Setting DialogResult is what the caller of ShowDialog receives, with True for OK and
            ' False for Cancel.
            DialogResult = True
            Me.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            DialogResult = False
            Me.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' The confirmation text changes with the selection count. For example, three selected rows
    ''' produce "remove these 3 items?". Declining stops before anything is deleted.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If (dgItems.SelectedItems.Count = 0) Then
            Return
        End If
        Try
            Dim dlgActual As ItemSegmentSetupList = CType(dgItems.ItemsSource, ItemSegmentSetupList)
            Dim dlgFiltered As ItemSegmentSetupList = New ItemSegmentSetupList
            If (dgItems.SelectedItems.Count = 1) Then
                If System.Windows.MessageBox.Show("Are you sure you want to remove this item?", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.No Then
                    Exit Sub
                End If
            Else
                If System.Windows.MessageBox.Show("Are you sure you want to remove these " & dgItems.SelectedItems.Count & " items?", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.No Then
                    Exit Sub
                End If
            End If
            For Each itmSetup As ItemSegmentSetup In dgItems.SelectedItems
                ' Only rows with a positive stored id exist in the database. Those are checked for
                ' use and deleted there, while unsaved rows are only dropped from the grid.
                If itmSetup.intSegmentSetupId IsNot Nothing AndAlso itmSetup.intSegmentSetupId > 0 Then
                    Dim itemList As List(Of Inv)
                    Dim item As New Inv
                    item.strInvNumConv = stOldInvNumConv
                    ' Uses the row's own segment id, not the window's, to pick which Inv segment
                    ' column holds the code.
                    Select Case itmSetup.intSegmentId
                        Case 1
                            item.strItemSegment1 = itmSetup.strCode
                            Exit Select
                        Case 2
                            item.strItemSegment2 = itmSetup.strCode
                            Exit Select
                        Case 3
                            item.strItemSegment3 = itmSetup.strCode
                            Exit Select
                        Case 4
                            item.strItemSegment4 = itmSetup.strCode
                            Exit Select
                        Case Else

                            Exit Select
                    End Select

                    itemList = dataAccess.Inv_Search(item)
                    ' An in-use code is reported and skipped, and the loop continues with the
                    ' remaining selected rows. For example, if 3 rows are selected and 1 is in
                    ' use, 2 are removed.
                    If itemList IsNot Nothing And itemList.Count > 0 Then
                        System.Windows.MessageBox.Show("You cannot delete " & itmSetup.strCode & " as it is already in use.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                        Continue For
                    End If
                    dataAccess.ItemSegmentSetup_Delete(itmSetup.intSegmentSetupId.Value)
                    dlgFiltered.Add(itmSetup)
                Else
                    dlgFiltered.Add(itmSetup)
                End If
            Next
            ' Removal from the bound list is deferred to this second loop, so the grid's selection
            ' is not altered while it is being enumerated.
            For i = 0 To dlgFiltered.Count - 1
                dlgActual.Remove(dlgFiltered.Item(i))
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

End Class
End Namespace
