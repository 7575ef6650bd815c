' Drives an administrator dialog for creating or editing a user account, where the entered data is
' taken back through the form's DialogResult. Most input events funnel into GoodToGo, which
' enables OK only when a location is chosen, user name and name are filled, both password boxes
' hold identical text of at least five characters, and some item is checked in one of five rights
' lists. The ItemCheck handlers for the access-rights and BI lists treat indent-0 items as group
' headers and the indent-1 items after them as children. They cascade a header's state down and
' derive a header's state from its children, with the shared blnFirstBICheck flag stopping nested
' events. While blnBusyLoading is set, those cascades do nothing.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmUserEditAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach to these controls.
    ''' </summary>
    Public WithEvents OK_Button As System.Windows.Forms.Button
    Public WithEvents chkIsAdministrator As System.Windows.Forms.CheckBox
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents txtPassAgain As System.Windows.Forms.TextBox
    Public WithEvents chkAccountLocked As System.Windows.Forms.CheckBox
    Public WithEvents chkMustChange As System.Windows.Forms.CheckBox
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents Label28 As System.Windows.Forms.Label

    ''' <summary>
    ''' Returns the first item whose tag matches tagStr, ignoring case, or Nothing if none does;
    ''' StrComp treats a Nothing tag as an empty string.
    ''' </summary>
    Private Function FindItemByTag(ByVal tagStr As String, ByVal lst As ListView) As ListViewItem
        Dim li As ListViewItem

        For Each li In lst.Items
            If StrComp(CStr(li.Tag), tagStr, CompareMethod.Text) = 0 Then
                Return li
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Looks the item up through FindItemByTag and returns its position in the list's Items
    ''' collection.
    ''' </summary>
    Private Function GetItemIndexByTag(ByVal tagstrforint As String, ByVal listV As ListView) As Integer
        Dim myLvView As System.Windows.Forms.ListViewItem
        myLvView = New System.Windows.Forms.ListViewItem()
        myLvView = FindItemByTag(tagstrforint, listV)
        Return myLvView.Index
    End Function

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' The caller reads DialogResult after the form closes to tell OK from Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checking the box checks every item in all five rights lists, then clears and disables the
    ''' account-locked box. Unchecking only re-enables that box and leaves the rights as they were.
    ''' Each forced check still raises the lists' ItemChecked events, so images and the OK state
    ''' follow.
    ''' </summary>
    Private Sub chkIsAdministrator_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIsAdministrator.CheckedChanged
        If Me.chkIsAdministrator.Checked = True Then
            Dim Li As ListViewItem

            For Each Li In lvwAccessRights.Items
                Li.Checked = True
            Next
            For Each Li In lvwBI.Items
                Li.Checked = True
            Next
            For Each Li In lvwReports.Items
                Li.Checked = True
            Next
            For Each Li In lvwDashboards.Items
                Li.Checked = True
            Next
            For Each Li In lvwmobiles.Items
                Li.Checked = True
            Next
            Me.chkAccountLocked.Checked = False
            Me.chkAccountLocked.Enabled = False
        Else
            Me.chkAccountLocked.Enabled = True
        End If
        GoodToGo()
    End Sub

    Private Sub txtUserName_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtUserName.KeyPress
        ' Only letters, digits and backspace are accepted as typed characters for the user name.
        If Char.IsLetterOrDigit(CChar(e.KeyChar)) = False AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtUserName.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtEmailAddress_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEmailAddress.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtPassword_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassword.Enter
        ' Snapshot of the password when the box gains focus, compared again on Leave.
        strPassMonitor = Me.txtPassword.Text
    End Sub

    Private Sub txtPassword_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassword.Leave
        ' Any edit to the password forces the must-change flag on and locks the checkbox; nothing
        ' shown here enables it again.
        If StrComp(Me.txtPassword.Text, strPassMonitor) <> 0 Then
            Me.chkMustChange.Checked = True
            Me.chkMustChange.Enabled = False
        End If
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassword.TextChanged, txtPassAgain.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtPassAgain_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassAgain.Validated
        ' An empty confirmation box is skipped, so the check runs only once something has been
        ' typed there.
        If Me.txtPassAgain.Text.Length <> 0 Then
            Try
                If StrComp(Me.txtPassword.Text, Me.txtPassAgain.Text) <> 0 Then
                    ' Raised here so the single Catch shows it through ErrorDialog, like any other
                    ' failure in the block.
                    Throw New Palladium.Common.Settings.InvalidUserOperationException("Passwords do not Match.")
                End If
                GoodToGo()
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Clearing the box raises its TextChanged, so GoodToGo runs again and disables OK
                ' until the passwords match.
                Me.txtPassAgain.Text = ""
                Me.txtPassAgain.Focus()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order, and the first failing one disables OK and returns. For example, a
    ''' four-character password such as "abcd" stops at the length test, and the match test is never
    ''' reached.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.cboLocation.SelectedIndex < 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        If Len(Me.txtUserName.Text) <= 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        If Len(Me.txtName.Text) <= 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        If Len((Me.txtPassword.Text)) < 5 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        If Len(Me.txtPassAgain.Text) < 5 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        If StrComp(Me.txtPassword.Text, Me.txtPassAgain.Text) <> 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If
        ' At least one checked item in any of the five lists is enough; which list holds it does
        ' not matter.
        Try
            If Me.lvwAccessRights.CheckedItems.Count > 0 Then
                Me.OK_Button.Enabled = True
            ElseIf Me.lvwBI.CheckedItems.Count > 0 Or Me.lvwReports.CheckedItems.Count > 0 Or Me.lvwDashboards.CheckedItems.Count > 0 Or Me.lvwmobiles.CheckedItems.Count > 0 Then
                Me.OK_Button.Enabled = True
            Else
                Me.OK_Button.Enabled = False
            End If
        Catch ex As Exception
            Me.OK_Button.Enabled = False
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the whole list: if every item is checked, all are unchecked, otherwise all are
    ''' checked. For example, 3 of 5 checked gives 5 of 5.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim blnSetting As Boolean

        If Me.lvwGLSecurity.Items.Count = 0 Then Exit Sub
        If Me.lvwGLSecurity.CheckedItems.Count = Me.lvwGLSecurity.Items.Count Then
            blnSetting = False
        Else
            blnSetting = True
        End If
        Dim liSecurity As ListViewItem
        For Each liSecurity In Me.lvwGLSecurity.Items
            liSecurity.Checked = blnSetting
        Next
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so e.NewValue holds the coming state while
    ''' the item's Checked still holds the old one.
    ''' </summary>
    Private Sub LvwAccessRights_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwAccessRights.ItemCheck
        Dim lvwMyListView As ListView
        Dim lviMyList As ListViewItem
        Dim intIncludeChildren As Integer
        Dim intItemIndex As Integer
        Dim blnFinished As Boolean

        Try
            'Make this work for indents.
            lvwMyListView = CType(sender, ListView)
            ' Skipped while the lists are being filled, so loading saved rights does not trigger
            ' the cascades.
            If Me.blnBusyLoading = True Then Exit Sub
            If Me.blnFirstBICheck = True Then
                ' we track first checks, ignore all others
                Exit Sub
            End If
            If Me.chkIsAdministrator.Checked = True Then
                ' While the user is an administrator, any attempt to uncheck is turned back into a
                ' check, keeping the list fully checked.
                If e.NewValue <> CheckState.Checked Then e.NewValue = CheckState.Checked
                Exit Sub
            End If

            ' Setting Checked on other items below raises ItemCheck again; the flag makes those
            ' nested calls return at once, and Finally clears it on every exit.
            Me.blnFirstBICheck = True ' so we do not recurse
            lviMyList = lvwMyListView.Items(e.Index)
            intItemIndex = e.Index ' need this for working down the list and for working up the list.
            ' An indent-0 item is a header; its children are the consecutive indent-1 items after
            ' it, and the walk stops at the first item with any other indent.
            If lviMyList.IndentCount = 0 Then
                ' has children so handle them
                blnFinished = False

                Do Until blnFinished = True
                    intItemIndex = intItemIndex + 1
                    If IsNothing(lvwMyListView.Items(intItemIndex)) = False Then
                        If lvwMyListView.Items(intItemIndex).IndentCount = 1 Then 'child
                            ' CBool of the CheckState gives True for Checked and Indeterminate and
                            ' False for Unchecked, so children copy the header's new state.
                            lvwMyListView.Items(intItemIndex).Checked = CBool(e.NewValue)
                        Else
                            'has no children
                            blnFinished = True
                        End If
                    Else
                        'has no children (prevent nasty Nothing error)
                        blnFinished = True
                    End If
                Loop
            Else
                ' is childresn or has no children
                intIncludeChildren = 0
                ' A child being checked counts itself, so the downward scan is skipped and the
                ' upward walk is enough to check the header.
                If e.NewValue = CheckState.Checked Then
                    intIncludeChildren = intIncludeChildren + 1
                End If
                If intIncludeChildren = 0 Then
                    ' only bother if not currently checking
                    blnFinished = False

                    ' When unchecking, the scan counts checked siblings below this item, stopping
                    ' at the first non-child or the end of the list.
                    Do Until blnFinished = True
                        intItemIndex = intItemIndex + 1
                        If lvwMyListView.Items.Count <> intItemIndex Then
                            If lvwMyListView.Items(intItemIndex).IndentCount = 1 Then 'is a child
                                If lvwMyListView.Items(intItemIndex).Checked = True Then
                                    intIncludeChildren = intIncludeChildren + 1
                                End If
                            Else
                                'has no children 
                                blnFinished = True
                            End If
                        Else
                            'has no children (prevent nasty Nothing error at end of list)
                            blnFinished = True
                        End If
                    Loop
                End If

                ' now go up list to see if parent needs to be checks/unchecked
                blnFinished = False
                intItemIndex = e.Index

                ' The upward walk counts checked siblings above this item until it reaches the
                ' group's header. Running past either end of the list raises an exception, which
                ' the empty Catch absorbs while Finally still clears the flag.
                Do Until blnFinished = True
                    intItemIndex = intItemIndex - 1
                    If lvwMyListView.Items(intItemIndex).IndentCount = 1 And lvwMyListView.Items(intItemIndex).Checked = True Then
                        intIncludeChildren = intIncludeChildren + 1
                    End If
                    ' The walk stops at the group's own header, which is only ever set to checked,
                    ' and only when at least one child is checked. For example, with a header at 3
                    ' and children at 4 to 6, unchecking 5 while 4 is checked gives a count of 1,
                    ' and the header stays checked.
                    If lvwMyListView.Items(intItemIndex).IndentCount = 0 Then
                        If intIncludeChildren > 0 Then
                            lvwMyListView.Items(intItemIndex).Checked = True
                        End If
                        blnFinished = True
                    End If
                Loop
            End If
        Catch
        Finally
            Me.blnFirstBICheck = False
        End Try
    End Sub

    ''' <summary>
    ''' Same cascade as the access-rights handler, applied to the BI list.
    ''' </summary>
    Private Sub LvwBI_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwBI.ItemCheck
        'Make this work for indents.
        Dim lviMyList As ListViewItem
        Dim intIncludeChildren As Integer
        Dim intItemIndex As Integer
        Dim blnFinished As Boolean
        Try
            If Me.blnBusyLoading = True Then Exit Sub
            If Me.blnFirstBICheck = True Then
                ' we track first checks, ignore all others
                Exit Sub
            End If
            If Me.chkIsAdministrator.Checked = True Then
                If e.NewValue <> CheckState.Checked Then e.NewValue = CheckState.Checked
                Exit Sub
            End If

            Me.blnFirstBICheck = True ' so we do not recurse
            lviMyList = Me.lvwBI.Items(e.Index)

            intItemIndex = e.Index ' need this for working down the list and for working up the list.
            If lviMyList.IndentCount = 0 Then
                ' has children so handle them
                blnFinished = False

                Do Until blnFinished = True
                    intItemIndex = intItemIndex + 1
                    If IsNothing(Me.lvwBI.Items(intItemIndex)) = False Then
                        If Me.lvwBI.Items(intItemIndex).IndentCount = 1 Then 'child
                            Me.lvwBI.Items(intItemIndex).Checked = CBool(e.NewValue)
                        Else
                            'has no children
                            blnFinished = True
                        End If
                    Else
                        'has no children (prevent nasty Nothing error)
                        blnFinished = True
                    End If
                Loop
            Else
                ' is childresn or has no children
                intIncludeChildren = 0
                If e.NewValue = CheckState.Checked Then
                    intIncludeChildren = intIncludeChildren + 1
                End If
                If intIncludeChildren = 0 Then
                    ' only bother if not currently checking
                    blnFinished = False

                    Do Until blnFinished = True
                        intItemIndex = intItemIndex + 1
                        If Me.lvwBI.Items.Count <> intItemIndex Then
                            If Me.lvwBI.Items(intItemIndex).IndentCount = 1 Then 'is a child
                                If Me.lvwBI.Items(intItemIndex).Checked = True Then
                                    intIncludeChildren = intIncludeChildren + 1
                                End If
                            Else
                                'has no children 
                                blnFinished = True
                            End If
                        Else
                            'has no children (prevent nasty Nothing error at end of list)
                            blnFinished = True
                        End If
                    Loop
                End If

                ' now go up list to see if parent needs to be checks/unchecked
                blnFinished = False
                intItemIndex = e.Index

                Do Until blnFinished = True
                    intItemIndex = intItemIndex - 1
                    If Me.lvwBI.Items(intItemIndex).IndentCount = 1 And Me.lvwBI.Items(intItemIndex).Checked = True Then
                        intIncludeChildren = intIncludeChildren + 1
                    End If
                    If Me.lvwBI.Items(intItemIndex).IndentCount = 0 Then
                        ' Here the header follows its children both ways. With header 3 and
                        ' children 4 to 6, where only 5 is checked, unchecking 5 finds no checked
                        ' sibling, the count stays 0, and header 3 is unchecked.
                        Me.lvwBI.Items(intItemIndex).Checked = CBool(intIncludeChildren > 0)
                        blnFinished = True
                    End If
                Loop
            End If
        Catch
        Finally
            Me.blnFirstBICheck = False
        End Try
    End Sub

    ''' <summary>
    ''' ItemChecked fires after the change, including changes made by the cascades. Image 1 marks a
    ''' checked item and image 0 an unchecked one, and then the OK state is rechecked.
    ''' </summary>
    Private Sub lvwBI_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwBI.ItemChecked
        If e.Item.Checked = True Then
            e.Item.ImageIndex = 1
        Else
            e.Item.ImageIndex = 0
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Same image and OK-state update as for the BI list.
    ''' </summary>
    Private Sub lvwAccessRights_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwAccessRights.ItemChecked
        If e.Item.Checked = True Then
            e.Item.ImageIndex = 1
        Else
            e.Item.ImageIndex = 0
        End If
        GoodToGo()
    End Sub

    Private Sub chkMustChange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMustChange.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkAccountLocked_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAccountLocked.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub lvwGLSecurity_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwGLSecurity.ItemChecked
        GoodToGo()
    End Sub

    Private Sub lvwGLSecurity_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwGLSecurity.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwAccessRights_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwAccessRights.SelectedIndexChanged, lvwBI.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' One handler covers all four combo boxes, though only the location choice affects GoodToGo's
    ''' outcome.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboARDefDept.SelectedIndexChanged, cboLocation.SelectedIndexChanged, cboSalesPerson.SelectedIndexChanged, cboAPDefDept.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub txtCell_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCell.KeyPress
        ' Digits, control keys such as backspace, and a leading-style "+" are the only typed
        ' characters accepted for the cell number; Char.IsNumber also admits other Unicode numeric
        ' characters.
        If Char.IsNumber(CChar(e.KeyChar)) = False And _
        Char.IsControl(CChar(e.KeyChar)) = False And e.KeyChar <> "+" Then
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
