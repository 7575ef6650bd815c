' Lets the user pick general-ledger accounts, optionally narrowed by one segment of the account
' number, and choose which users may post to them, then rewrites the AccountsSec rows for those
' accounts. On load the control finds the WinForms Form that hosts it through an ElementHost,
' binds all accounts and all users, and fills the segment combo with a --Select-- placeholder.
' Choosing a segment loads its codes, and choosing a code keeps only the accounts whose
' dash-separated GL number has that code at the segment's position. Two transfer buttons move
' users between the no-access and allowed lists, Validation resets the buttons after each change,
' and OK saves and closes the host form.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Forms.Integration
Imports System.Windows.Interop
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class ucGlobalAccountSecurityEnable

    ''' <summary>
    ''' Host WinForms form found in UserControl_Loaded; it stays Nothing when the control is not
    ''' inside an ElementHost, and then OK and Cancel do nothing.
    ''' </summary>
    Dim parentForm As Form
    ''' <summary>
    ''' Data access shared by every method; a fresh instance is made on load and on each
    ''' FillSegmentNamesCombobox call, and FillSegmentCodes creates one if it is still Nothing.
    ''' </summary>
    Dim objDal As DAL
    ''' <summary>
    ''' Records whether cboSegment starts with the --Select-- placeholder, so the code filter can
    ''' shift the combo index down by one to reach the matching GL number part.
    ''' </summary>
    Dim isSelectOptionAddInSegmentCombobox As Boolean = False
    ''' <summary>
    ''' The segment combo is always filled with the placeholder here, so listed segments start at
    ''' index 1; each fill has its own Try, so one failing source does not stop the others.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            FillAccountsListBox()
            FillSegmentNamesCombobox(True)
            FillNoAccessUserListBox()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' Binds every account and shows its GL number; when the query returns none, the list keeps
    ''' whatever source it had before, such as a segment-filtered list.
    ''' </summary>
    Private Sub FillAccountsListBox()
        Try
            Dim objAccounts As BindingList(Of Account) = objDal.Accounts_SelectAll
            If objAccounts.Count > 0 Then
                lbSegmentedAccountNo.ItemsSource = objAccounts
                lbSegmentedAccountNo.DisplayMember = "intGLNumber"
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub
    ''' <summary>
    ''' Every user starts in the no-access list and leaves it only through the transfer buttons.
    ''' </summary>
    Private Sub FillNoAccessUserListBox()
        Try
            Dim objUsers As List(Of User) = objDal.Users_SelectAll
            If objUsers.Count > 0 Then
                lbNoAccess.ItemsSource = objUsers
                lbNoAccess.DisplayMember = "strUserName"
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the segment-name combo from the first GLSegmentFormatSetup row only, checking
    ''' segments 1 to 10 in order.
    ''' </summary>
    Private Sub FillSegmentNamesCombobox(Optional isSelectOptionAdd As Boolean = False)
        cboSegment.Items.Clear()
        isSelectOptionAddInSegmentCombobox = isSelectOptionAdd
        If isSelectOptionAdd Then
            cboSegment.Items.Add("--Select--")
        End If
        Try
            ' Replaces the shared DAL, so later calls use the current connection string.
            objDal = New DAL(mSysVariables.PL_CurrentConnectionString)

            Dim objSegmentFormatSetup As List(Of GLSegmentFormatSetup) = objDal.GLSegmentFormatSetup_SelectAll

            If objSegmentFormatSetup.Count > 0 Then
                Dim objSeg As GLSegmentFormatSetup = objSegmentFormatSetup.Item(0)
                ' A segment is listed only with a non-blank name, a format of zero or more and a
                ' positive length; skipping one moves every later name up one index in the combo.
                If Not String.IsNullOrWhiteSpace(objSeg.strSeg1Name) Then
                    If objSeg.intSeg1Format >= 0 AndAlso objSeg.intSeg1Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg1Name)
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objSeg.strSeg2Name) Then
                    If objSeg.intSeg2Format >= 0 AndAlso objSeg.intSeg2Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg2Name)
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objSeg.strSeg3Name) Then
                    If objSeg.intSeg3Format >= 0 AndAlso objSeg.intSeg3Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg3Name)
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objSeg.strSeg4Name) Then
                    If objSeg.intSeg4Format >= 0 AndAlso objSeg.intSeg4Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg4Name)
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objSeg.strSeg5Name) Then
                    If objSeg.intSeg5Format >= 0 AndAlso objSeg.intSeg5Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg5Name)
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objSeg.strSeg6Name) Then
                    If objSeg.intSeg6Format >= 0 AndAlso objSeg.intSeg6Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg6Name)
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objSeg.strSeg7Name) Then
                    If objSeg.intSeg7Format >= 0 AndAlso objSeg.intSeg7Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg7Name)
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objSeg.strSeg8Name) Then
                    If objSeg.intSeg8Format >= 0 AndAlso objSeg.intSeg8Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg8Name)
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objSeg.strSeg9Name) Then
                    If objSeg.intSeg9Format >= 0 AndAlso objSeg.intSeg9Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg9Name)
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objSeg.strSeg10Name) Then
                    If objSeg.intSeg10Format >= 0 AndAlso objSeg.intSeg10Length > 0 Then
                        cboSegment.Items.Add(objSeg.strSeg10Name)
                    End If
                End If

                ' With the placeholder present the count is at least one, so index 0 selects
                ' --Select--; with no setup rows the combo holds only the placeholder and nothing
                ' is selected.
                If cboSegment.Items.Count > 0 Then
                    cboSegment.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboSegmentCode with the codes of the segment whose id is the given value; callers pass
    ''' the segment combo index, so with the placeholder at 0 the first listed segment is id 1.
    ''' </summary>
    Private Sub FillSegmentCodes(selectedSegmentId As Integer)
        If objDal Is Nothing Then
            objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
        End If
        cboSegmentCode.Items.Clear()
        ' The placeholder at index 0 is why cboSegmentCode_SelectionChanged ignores index 0, and
        ' why the count below is always above zero.
        cboSegmentCode.Items.Insert(0, "--Select--")
        Try
            Dim objGlSegParameter As New GLSegmentSetup
            objGlSegParameter.intSegmentId = selectedSegmentId
            Dim objGlSecureSearch As BindingList(Of GLSegmentSetup) = objDal.GLSegmentSetup_Search(objGlSegParameter)
            For Each item In objGlSecureSearch
                cboSegmentCode.Items.Add(item.strCode)
            Next
            If cboSegmentCode.Items.Count > 0 Then
                cboSegmentCode.SelectedIndex = 0
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' Right transfer needs a selected account and a selected no-access user, left transfer needs a
    ''' selected account and a selected allowed user, and OK needs a selected account and a
    ''' non-empty allowed list.
    ''' </summary>
    Private Sub Validation()
        Dim lstSegmentedAccountNo = CType(lbSegmentedAccountNo.ItemsSource, BindingList(Of Account))
        Dim lstUser = CType(lbNoAccess.ItemsSource, List(Of User))
        If lstSegmentedAccountNo IsNot Nothing AndAlso lstSegmentedAccountNo.Count > 0 AndAlso lbSegmentedAccountNo.ItemsSource IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems.Count > 0 AndAlso lstUser IsNot Nothing AndAlso lstUser.Count > 0 AndAlso lbNoAccess.ItemsSource IsNot Nothing AndAlso lbNoAccess.SelectedItems IsNot Nothing AndAlso lbNoAccess.SelectedItems.Count > 0 Then
            btnRightTransfer.IsEnabled = True
        Else
            btnRightTransfer.IsEnabled = False
        End If
        Dim lstAllowedToPostInAccount = CType(lbAllowedToPostInAccount.ItemsSource, List(Of User))
        If lstSegmentedAccountNo IsNot Nothing AndAlso lstSegmentedAccountNo.Count > 0 AndAlso lbSegmentedAccountNo.ItemsSource IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems.Count > 0 AndAlso lstAllowedToPostInAccount IsNot Nothing AndAlso lstAllowedToPostInAccount.Count > 0 AndAlso lbAllowedToPostInAccount.ItemsSource IsNot Nothing AndAlso lbAllowedToPostInAccount.SelectedItems IsNot Nothing AndAlso lbAllowedToPostInAccount.SelectedItems.Count > 0 Then
            btnLeftTransfer.IsEnabled = True
        Else
            btnLeftTransfer.IsEnabled = False
        End If
        If lstSegmentedAccountNo IsNot Nothing AndAlso lstSegmentedAccountNo.Count > 0 AndAlso lbSegmentedAccountNo.ItemsSource IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems.Count > 0 AndAlso lstAllowedToPostInAccount IsNot Nothing AndAlso lstAllowedToPostInAccount.Count > 0 Then
            btnOk.IsEnabled = True
        Else
            btnOk.IsEnabled = False
        End If
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
        ' Walks from the WPF visual to its Win32 window, then to the WinForms ElementHost that
        ' owns it, and takes the host's parent as the dialog to close.
        Dim objHwndSource As HwndSource = TryCast(PresentationSource.FromVisual(Me), HwndSource)
        If objHwndSource IsNot Nothing Then
            Dim ctrl As System.Windows.Forms.Control = System.Windows.Forms.Control.FromChildHandle(objHwndSource.Handle)
            Dim host As ElementHost = TryCast(ctrl, ElementHost)
            parentForm = TryCast(host.Parent, Form)
        End If
        ' Validation runs after the lists are bound so the button states match the freshly loaded
        ' lists.
        RefreshForm()
        Validation()

    End Sub

    ''' <summary>
    ''' Writes security rows only when hosted in a form; if the allowed list box has never been
    ''' bound, the click shows nothing and saves nothing.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click
        If Not IsNothing(parentForm) Then
            Dim lstSegmentedAccountNo = CType(lbSegmentedAccountNo.ItemsSource, BindingList(Of Account))
            Dim lstAllowedToPostInAccount = CType(lbAllowedToPostInAccount.ItemsSource, List(Of User))
            If lbSegmentedAccountNo.ItemsSource IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems IsNot Nothing Then
                If lbSegmentedAccountNo.SelectedItems.Count < 1 Then
                    System.Windows.MessageBox.Show("Please select at least one account number.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                    Exit Sub
                End If
                If lstAllowedToPostInAccount IsNot Nothing Then
                    If lstAllowedToPostInAccount.Count < 1 Then
                        System.Windows.MessageBox.Show("Please add at least one user for Allowed to Post in Account.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                    Else
                        ' All old rows for every selected account are deleted before any save, so
                        ' the saved set replaces the previous allowed users instead of adding to
                        ' them.
                        For Each objAccount As Account In lbSegmentedAccountNo.SelectedItems
                            Dim intGLNumber As String = objAccount.intGLNumber
                            objDal.AccountsSec_Delete(intGLNumber)
                        Next
                        ' One row per account and user pair: two selected accounts and three
                        ' allowed users give two deletes and six saves.
                        For Each objAccount As Account In lbSegmentedAccountNo.SelectedItems
                            Dim intGLNumber As String = objAccount.intGLNumber
                            For Each objUser In lstAllowedToPostInAccount
                                Dim objAccountsSecure As New AccountsSec
                                objAccountsSecure.intGLNumber = intGLNumber
                                objAccountsSecure.strUserName = objUser.strUserName
                                objDal.AccountsSec_Save(objAccountsSecure)
                            Next
                        Next

                        parentForm.DialogResult = DialogResult.OK
                        parentForm.Close()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    Private Sub dgItems_CurrentItemChanged(sender As Object, e As CurrentItemChangedEventArgs)

    End Sub


    ''' <summary>
    ''' Resets the account list to all accounts, then loads the codes of the newly chosen segment;
    ''' choosing the placeholder at index 0 queries segment id 0.
    ''' </summary>
    Private Sub cboSegment_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            FillAccountsListBox()
            FillSegmentCodes(cboSegment.SelectedIndex)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub cboSegmentCode_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            ' Index 0 is the --Select-- entry, so choosing it leaves the account list as it is.
            If cboSegmentCode.SelectedIndex > 0 Then
                REM Get all GL Accounts
                Dim strSelectedSegCode As String = cboSegmentCode.SelectedItem
                Dim objGlAccounts As BindingList(Of Account) = objDal.Accounts_SelectAll()
                Dim objSegmentAccountsToShow = New BindingList(Of Account)
                For Each objGlActItem As Account In objGlAccounts
                    ' Example: with the placeholder present and segment combo index 2, GL number
                    ' 100-20-300 splits into three parts and part 1, which is 20, is compared with
                    ' the chosen code; numbers with too few parts fail the bounds checks and are
                    ' left out.
                    Dim listSegFormats = objGlActItem.intGLNumber.Split("-")
                    If isSelectOptionAddInSegmentCombobox Then
                        ' String.Equals here is an exact, case-sensitive match against the chosen
                        ' code.
                        If cboSegment.SelectedIndex - 1 >= 0 AndAlso cboSegment.SelectedIndex - 1 < listSegFormats.Length AndAlso listSegFormats(cboSegment.SelectedIndex - 1).Equals(strSelectedSegCode) Then
                            objSegmentAccountsToShow.Add(objGlActItem)
                        End If
                    Else
                        If cboSegment.SelectedIndex >= 0 AndAlso cboSegment.SelectedIndex < listSegFormats.Length AndAlso listSegFormats(cboSegment.SelectedIndex).Equals(strSelectedSegCode) Then
                            objSegmentAccountsToShow.Add(objGlActItem)
                        End If
                    End If


                Next
                ' A new list replaces the source, so any earlier account selection is dropped and
                ' Validation runs through EditValueChanged.
                lbSegmentedAccountNo.ItemsSource = objSegmentAccountsToShow
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Once the allowed list box is bound, this field points to its ItemsSource, so adding to it
    ''' changes the bound list in place.
    ''' </summary>
    Dim lstAllowedUsers As New List(Of User)
    ''' <summary>
    ''' The checks repeat Validation's rule for the right button, so a click with nothing selected
    ''' only refreshes the button states.
    ''' </summary>
    Private Sub btnRightTransfer_Click(sender As Object, e As RoutedEventArgs) Handles btnRightTransfer.Click
        Try

            Dim lstSegmentedAccountNo = CType(lbSegmentedAccountNo.ItemsSource, BindingList(Of Account))
            Dim lstUser = CType(lbNoAccess.ItemsSource, List(Of User))
            If lstSegmentedAccountNo IsNot Nothing AndAlso lstSegmentedAccountNo.Count > 0 AndAlso lbSegmentedAccountNo.ItemsSource IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems.Count > 0 AndAlso lstUser IsNot Nothing AndAlso lstUser.Count > 0 AndAlso lbNoAccess.ItemsSource IsNot Nothing AndAlso lbNoAccess.SelectedItems IsNot Nothing AndAlso lbNoAccess.SelectedItems.Count > 0 Then
                If lbAllowedToPostInAccount.ItemsSource IsNot Nothing Then
                    lstAllowedUsers = lbAllowedToPostInAccount.ItemsSource
                End If
                ' Walks from the last selected index down so that the lower indices stay valid if
                ' the selection shrinks as users are removed.
                For i As Integer = lbNoAccess.SelectedItems.Count - 1 To 0 Step -1
                    lstAllowedUsers.Add(CType(lbNoAccess.SelectedItems(i), User))
                    CType(lbNoAccess.ItemsSource, List(Of User)).Remove(CType(lbNoAccess.SelectedItems(i), User))
                Next
                ' List(Of User) raises no change notifications and the same instance may be
                ' reassigned, so clearing ItemsSource first forces the list box to rebind and show
                ' the moved users.
                lbAllowedToPostInAccount.ItemsSource = Nothing
                lbAllowedToPostInAccount.ItemsSource = lstAllowedUsers
                lbAllowedToPostInAccount.DisplayMember = "strUserName"

                lstUser = lbNoAccess.ItemsSource
                lbNoAccess.ItemsSource = Nothing
                lbNoAccess.ItemsSource = lstUser
                lbNoAccess.DisplayMember = "strUserName"

            End If
            Validation()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the selected allowed users back to the no-access list, using the same reverse walk and
    ''' rebind as the right transfer.
    ''' </summary>
    Private Sub btnLeftTransfer_Click(sender As Object, e As RoutedEventArgs) Handles btnLeftTransfer.Click
        Try

            Dim lstSegmentedAccountNo = CType(lbSegmentedAccountNo.ItemsSource, BindingList(Of Account))
            Dim lstAllowedToPostInAccount = CType(lbAllowedToPostInAccount.ItemsSource, List(Of User))
            If lstSegmentedAccountNo IsNot Nothing AndAlso lstSegmentedAccountNo.Count > 0 And lbSegmentedAccountNo.ItemsSource IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems IsNot Nothing AndAlso lbSegmentedAccountNo.SelectedItems.Count > 0 AndAlso lstAllowedToPostInAccount IsNot Nothing AndAlso lstAllowedToPostInAccount.Count > 0 AndAlso lbAllowedToPostInAccount.ItemsSource IsNot Nothing AndAlso lbAllowedToPostInAccount.SelectedItems IsNot Nothing AndAlso lbAllowedToPostInAccount.SelectedItems.Count > 0 Then
                If lbNoAccess.ItemsSource IsNot Nothing Then
                    lstNoAccessUsers = lbNoAccess.ItemsSource
                End If
                For i As Integer = lbAllowedToPostInAccount.SelectedItems.Count - 1 To 0 Step -1
                    lstNoAccessUsers.Add(CType(lbAllowedToPostInAccount.SelectedItems(i), User))
                    CType(lbAllowedToPostInAccount.ItemsSource, List(Of User)).Remove(CType(lbAllowedToPostInAccount.SelectedItems(i), User))
                Next

                lbNoAccess.ItemsSource = Nothing
                lbNoAccess.ItemsSource = lstNoAccessUsers
                lbNoAccess.DisplayMember = "strUserName"

                ' Rebinds the allowed list box to the same list so the removed users disappear
                ' from view.
                lstAllowedToPostInAccount = lbAllowedToPostInAccount.ItemsSource
                lbAllowedToPostInAccount.ItemsSource = Nothing
                lbAllowedToPostInAccount.ItemsSource = lstAllowedToPostInAccount
                lbAllowedToPostInAccount.DisplayMember = "strUserName"
            End If

            Validation()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' Holds the same list instance as lbNoAccess once it is bound, so left transfers add to the
    ''' bound list in place.
    ''' </summary>
    Dim lstNoAccessUsers As New List(Of User)

    ''' <summary>
    ''' Each list box change re-runs Validation so the buttons follow the current selections.
    ''' </summary>
    Private Sub lbSegmentedAccountNo_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles lbSegmentedAccountNo.EditValueChanged
        Validation()
    End Sub

    Private Sub lbNoAccess_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles lbNoAccess.EditValueChanged
        Validation()
    End Sub

    Private Sub lbAllowedToPostInAccount_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles lbAllowedToPostInAccount.EditValueChanged
        Validation()
    End Sub
End Class
End Namespace
