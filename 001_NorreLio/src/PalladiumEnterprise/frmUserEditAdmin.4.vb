Imports System.ComponentModel
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmUserEditAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ItemCheck fires before the change is applied, so e.NewValue is the pending state and this
    ''' item's Checked still holds the old one. Setting Checked on other items below raises this
    ''' event again for each of them.
    ''' </summary>
    Private Sub lvwReports_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwReports.ItemCheck

        Try


            'Don't run this when the form is loading
            If Me.blnBusyLoading Then
                Exit Sub
            End If

            'Form is loading 
            If Me.blnFirstReportsCheck And Me.blnReportsCheck Then Exit Sub

            'Check that no repots are to be selected for the Administrator Profile
            If Me.chkIsAdministrator.Checked = True Then
                'Do not allow the uncheck
                If e.NewValue <> CheckState.Checked Then
                    'Reverse the change
                    e.NewValue = CheckState.Checked
                End If
                ' An administrator profile keeps every item ticked, so parent and child rows need
                ' no update.
                Exit Sub
            End If

            ' While both flags are True, the nested ItemCheck events raised by the cascade below
            ' exit at the guard above. Only blnReportsCheck is cleared afterwards, which is enough
            ' because the guard needs both flags.
            Me.blnFirstReportsCheck = True
            Me.blnReportsCheck = True
            'If you check a Branch then check all Children
            Dim l As ListViewItem = Me.lvwReports.Items(e.Index)
            Dim intCurrent As Integer = e.Index
            If l.IndentCount = 0 Then
                'Branch level
                Dim blnStop As Boolean = False
                Do While blnStop = False
                    intCurrent = intCurrent + 1
                    If IsNothing(Me.lvwReports.Items(intCurrent)) = False Then
                        'Check if the next Items are children
                        'Tag the Next Item as the next one checked
                        'Check only if the next Item is a child
                        If Me.lvwReports.Items.Item(intCurrent).IndentCount > 0 Then
                            ' CBool maps Unchecked (0) to False and both Checked and Indeterminate
                            ' to True.
                            Me.lvwReports.Items(intCurrent).Checked = CBool(e.NewValue)
                        Else
                            blnStop = True
                        End If
                    Else
                        'Do Nothing
                        blnStop = True
                    End If
                Loop
            ElseIf l.IndentCount = 1 Then
                'If you check an Indented Item then check all indented children and also check its parent
                Dim intChildrenCheckedCount As Integer = 0
                'check all children
                Dim blnStop As Boolean = False
                Do While blnStop = False
                    intCurrent = intCurrent + 1
                    If Me.lvwReports.Items.Count <> intCurrent Then

                        If IsNothing(Me.lvwReports.Items(intCurrent)) = False Then
                            'Check if the next Items are children
                            'Check only if the next Item is a child
                            If Me.lvwReports.Items.Item(intCurrent).IndentCount > 1 Then
                                Me.lvwReports.Items(intCurrent).Checked = CBool(e.NewValue)
                            Else
                                blnStop = True
                            End If
                        Else
                            'Do Nothing
                            blnStop = True
                        End If
                    Else
                        blnStop = True
                    End If
                Loop

                'Check Parents
                Dim blnStop_1 As Boolean = False
                intChildrenCheckedCount = CountCheckedReportsBelow(e.Index)
                'check branch entry for Modules
                Do While blnStop_1 = False
                    ' Walks up from the first row after this item's children, passing over the
                    ' clicked row, whose Checked is still the old value and is not counted. Ticked
                    ' rows below were counted first, so the branch stays ticked while any item
                    ' in it is ticked.
                    intCurrent = intCurrent - 1
                    If Me.lvwReports.Items.Item(intCurrent).IndentCount = 1 And _
                        (Me.lvwReports.Items.Item(intCurrent).Checked Or e.NewValue = CheckState.Checked) Then
                        If e.NewValue = CheckState.Checked Or intCurrent <> e.Index Then
                            intChildrenCheckedCount = intChildrenCheckedCount + 1
                        End If
                    End If
                    If Me.lvwReports.Items.Item(intCurrent).IndentCount = 0 Then
                        If intChildrenCheckedCount > 0 Then
                            Me.lvwReports.Items(intCurrent).Checked = True
                        Else
                            Me.lvwReports.Items(intCurrent).Checked = False
                        End If
                        blnStop_1 = True
                    End If
                Loop

            Else
                'Child Level
                'check the parent
                'Check the Indexes
                Dim intChildrenCheckedCount As Integer = 0

                If e.NewValue = CheckState.Checked Then
                    intChildrenCheckedCount = intChildrenCheckedCount + 1
                End If

                If intChildrenCheckedCount = 0 Then
                    'Check all other children
                    Dim blnStop As Boolean = False
                    ' Only runs when unchecking, to see whether any sibling below is still ticked.
                    ' It stops at the first row that is not level 2 or at the end of the list.
                    Do While blnStop = False
                        intCurrent = intCurrent + 1
                        If Me.lvwReports.Items.Count <> intCurrent Then
                            If Me.lvwReports.Items.Item(intCurrent).IndentCount = 2 Then
                                If Me.lvwReports.Items.Item(intCurrent).Checked Then
                                    intChildrenCheckedCount = intChildrenCheckedCount + 1
                                End If
                            Else
                                'Leave loop
                                blnStop = True
                            End If
                        Else
                            'Leave loop
                            blnStop = True
                        End If

                    Loop
                End If

                ' The first level 1 row above is this child's parent and is set from its siblings
                ' only. The count keeps growing with checked level 2 rows further up and ticked
                ' rows below, so the branch is set from all of them.
                Dim blnStop_1 As Boolean = False
                Dim blnStop_2 As Boolean = False
                intCurrent = e.Index
                ' The list must begin with an IndentCount 0 row, because the upward walk only ends
                ' when it meets one.
                Do While blnStop_1 = False
                    intCurrent = intCurrent - 1
                    If Me.lvwReports.Items.Item(intCurrent).IndentCount = 2 And Me.lvwReports.Items.Item(intCurrent).Checked Then
                        intChildrenCheckedCount = intChildrenCheckedCount + 1
                    End If
                    If Me.lvwReports.Items.Item(intCurrent).IndentCount = 1 And blnStop_2 = False Then
                        If intChildrenCheckedCount > 0 Then
                            Me.lvwReports.Items(intCurrent).Checked = True
                        Else
                            Me.lvwReports.Items(intCurrent).Checked = False
                        End If
                        intChildrenCheckedCount = intChildrenCheckedCount + CountCheckedReportsBelow(e.Index)
                        blnStop_2 = True
                    End If
                    If Me.lvwReports.Items.Item(intCurrent).IndentCount = 0 Then
                        If intChildrenCheckedCount > 0 Then
                            Me.lvwReports.Items(intCurrent).Checked = True
                        Else
                            Me.lvwReports.Items(intCurrent).Checked = False
                        End If
                        blnStop_1 = True
                    End If
                Loop
            End If

            Me.blnReportsCheck = False
        Catch ex As Exception
            ' blnReportsCheck stays True after an exception, but clearing this flag alone reopens
            ' the guard for the next click.
            Me.blnFirstReportsCheck = False
        End Try
    End Sub

    Private Function CountCheckedReportsBelow(ByVal intIndex As Integer) As Integer
        Dim intCount As Integer = 0
        Dim intRow As Integer = intIndex + 1
        Do While intRow < Me.lvwReports.Items.Count AndAlso Me.lvwReports.Items.Item(intRow).IndentCount > 0
            If Me.lvwReports.Items.Item(intRow).Checked Then intCount = intCount + 1
            intRow = intRow + 1
        Loop
        Return intCount
    End Function

    Private Sub lvwReports_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwReports.ItemChecked
        'set checked reports item image
        If e.Item.Checked Then
            e.Item.ImageIndex = 1
        Else
            e.Item.ImageIndex = 0
        End If
        GoodToGo()
    End Sub

    Private Sub frmUserEditAdmin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

        'Change the report message to the custom company
        Me.lvwReports.Items.Item(85).SubItems(1).Text = String.Format("Open Quotes by {0}", mSystemVariables.PL_NameCustomer)

        'Determine User's Dpi
        Dim DpiX As Integer
        Using g As Graphics = Me.CreateGraphics()
            DpiX = CInt(g.DpiX)
        End Using
        ' Only resizes for 101 to 124 dpi, which covers 120 dpi (125% scaling) but not 96 dpi
        ' (100%) or 144 dpi (150%).
        If 100 < DpiX And 125 > DpiX Then
            Dim l As New List(Of String)
            Dim r As New FontResize
            FontResize.ChangeFontSize(Me, l)
        End If
    End Sub

    ''' <summary>
    ''' This list has no loading guard or cascade. It only keeps an administrator's items ticked.
    ''' </summary>
    Private Sub lvwDashboards_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwDashboards.ItemCheck
        'Check that no BI Items are to be selected for the Administrator Profile
        If Me.chkIsAdministrator.Checked = True Then
            'Do not allow the uncheck
            If e.NewValue <> CheckState.Checked Then
                'Reverse the change
                e.NewValue = CheckState.Checked
            End If
        End If

    End Sub

    Private Sub lvwDashboards_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwDashboards.ItemChecked
        'set checked BI Items image
        If e.Item.Checked Then
            e.Item.ImageIndex = 1
        Else
            e.Item.ImageIndex = 0
        End If
        GoodToGo()
    End Sub

    Private Sub lvwDashboards_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDashboards.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwmobiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwmobiles.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwmobiles_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwmobiles.ItemChecked
        'set checked Mobile Items image
        If e.Item.Checked Then
            e.Item.ImageIndex = 1
        Else
            e.Item.ImageIndex = 0
        End If
        GoodToGo()
    End Sub

    Private Sub lvwmobiles_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwmobiles.ItemCheck
        Try
            'BI Items
            'Don't run this when the form is loading
            If Me.blnBusyLoading Then
                Exit Sub
            End If

            'Form is Loading
            If Me.blnFirstBICheck Then Exit Sub

            'Check that no BI Items are to be selected for the Administrator Profile
            If Me.chkIsAdministrator.Checked Then
                'Do not allow the uncheck
                If e.NewValue <> CheckState.Checked Then
                    'Reverse the change
                    e.NewValue = CheckState.Checked
                End If
                Exit Sub
            End If

            ' Blocks the nested ItemCheck events raised by the cascade. The Finally clears it even
            ' on error.
            Me.blnFirstBICheck = True
            'If you check a Branch then check all Children
            Dim l As ListViewItem = Me.lvwmobiles.Items(e.Index)
            Dim intCurrent As Integer = e.Index
            If l.IndentCount = 0 Then
                'Branch level
                Dim blnStop As Boolean = False
                Do While blnStop = False
                    intCurrent = intCurrent + 1
                    If IsNothing(Me.lvwmobiles.Items(intCurrent)) = False Then
                        'Check if the next Items are children
                        'Tag the Next Item as the next one checked
                        'Check only if the next Item is a child
                        If Me.lvwmobiles.Items.Item(intCurrent).IndentCount = 1 Then
                            Me.lvwmobiles.Items(intCurrent).Checked = CBool(e.NewValue)
                        Else
                            blnStop = True
                        End If
                    Else
                        'Do Nothing
                        blnStop = True
                    End If
                Loop
            Else
                'Child Level
                'check the parent
                'Check the Indexes
                Dim intChildrenCheckedCount As Integer = 0
                If e.NewValue = CheckState.Checked Then
                    intChildrenCheckedCount = intChildrenCheckedCount + 1
                End If
                If intChildrenCheckedCount = 0 Then
                    'Check all other children
                    Dim blnStop As Boolean = False
                    Do While blnStop = False
                        intCurrent = intCurrent + 1
                        If Me.lvwmobiles.Items.Count <> intCurrent Then
                            If Me.lvwmobiles.Items.Item(intCurrent).IndentCount = 1 Then
                                If Me.lvwmobiles.Items.Item(intCurrent).Checked Then
                                    intChildrenCheckedCount = intChildrenCheckedCount + 1
                                End If
                            Else
                                'Leave loop
                                blnStop = True
                            End If
                        Else
                            'Leave loop
                            blnStop = True
                        End If

                    Loop
                End If

                Dim blnStop1 As Boolean = False

                intCurrent = e.Index
                Do While blnStop1 = False
                    intCurrent = intCurrent - 1
                    ' Starts above the clicked row, so its old Checked value is never counted.
                    If Me.lvwmobiles.Items.Item(intCurrent).IndentCount = 1 And Me.lvwmobiles.Items.Item(intCurrent).Checked Then
                        intChildrenCheckedCount = intChildrenCheckedCount + 1
                    End If
                    If Me.lvwmobiles.Items.Item(intCurrent).IndentCount = 0 Then
                        If intChildrenCheckedCount > 0 Then
                            Me.lvwmobiles.Items(intCurrent).Checked = True
                        Else
                            Me.lvwmobiles.Items(intCurrent).Checked = False
                        End If
                        blnStop1 = True
                    End If
                Loop
            End If
        Catch
        Finally
            Me.blnFirstBICheck = False
        End Try
    End Sub

#Region "GL Security"

    Private Sub FillSegmentCodes(ByVal selectedSegmentId As Integer)
        'Fill segment Codes
        If dal Is Nothing Then
            dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        End If

        Me.cboGLSecuritySegmentCode.Items.Clear()
        ' Row 0 is the placeholder, so index 0 in either combo means no filter.
        Me.cboGLSecuritySegmentCode.Items.Insert(0, "- Select -")

        Try
            Dim segmentSetup As New Global.Palladium.DAL.GLSegmentSetup
            segmentSetup.intSegmentId = selectedSegmentId
            Dim bListItems As BindingList(Of Global.Palladium.DAL.GLSegmentSetup) = dal.GLSegmentSetup_Search(segmentSetup)
            For Each bItem As Global.Palladium.DAL.GLSegmentSetup In bListItems
                Me.cboGLSecuritySegmentCode.Items.Add(bItem.strCode)
            Next
            'set default
            If Me.cboGLSecuritySegmentCode.Items.Count > 0 Then
                ' Always true because of the placeholder. After Clear the index is -1, so this
                ' raises SelectedIndexChanged and refills the account list.
                Me.cboGLSecuritySegmentCode.SelectedIndex = 0
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub FillGLSecurityAccountListbox()
        Try

            Me.lvwGLSecurity.Items.Clear()
            'the connection has to be open
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT DISTINCT tblAccountsSec.intGLNumber, tblAccounts.strDesc FROM tblAccounts " & _
                                                "INNER JOIN tblAccountsSec ON tblAccounts.intGLNumber = tblAccountsSec.intGLNumber " & _
                                                "ORDER BY tblAccountsSec.intGLNumber", mSystemVariables.cn)

            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader

                Do While reader.Read
                    ' With no segment code chosen, every account is listed whatever the segment.
                    If Me.cboGLSecuritySegment.SelectedIndex = 0 AndAlso Me.cboGLSecuritySegmentCode.SelectedIndex = 0 Then
                        Me.lvwGLSecurity.Items.Add(CStr(reader(0))).SubItems.Add(CStr(reader(1)))
                    Else
                        If Me.cboGLSecuritySegment.SelectedIndex > 0 AndAlso Me.cboGLSecuritySegmentCode.SelectedIndex = 0 Then
                            Me.lvwGLSecurity.Items.Add(CStr(reader(0))).SubItems.Add(CStr(reader(1)))
                        Else
                            ' The account number is split on dashes, and segment index N picks
                            ' part N-1. For example, "100-20-3" with segment 2 and code "20"
                            ' compares part 1, "20", and is listed.
                            Dim strAccount() As String = CStr(reader(0)).Split("-"c)
                            ' An account with fewer parts than the chosen segment raises here, and
                            ' the Catch shows the error and empties the list.
                            If strAccount(Me.cboGLSecuritySegment.SelectedIndex - 1).Equals(CStr(Me.cboGLSecuritySegmentCode.SelectedItem)) Then
                                Me.lvwGLSecurity.Items.Add(CStr(reader(0))).SubItems.Add(CStr(reader(1)))
                            End If
                        End If
                    End If
                Loop
                reader.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Clears rows added before the failure so a partial list is not shown.
            Me.lvwGLSecurity.Items.Clear()
        Finally
            ' A failure while closing is swallowed so it does not replace the error already shown.
            Try
                'close the connection
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cboGLSecuritySegment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGLSecuritySegment.SelectedIndexChanged
        Try
            ' The segment's position in the combo is passed as the segment id, so the combo order
            ' must match the segment ids.
            FillSegmentCodes(Me.cboGLSecuritySegment.SelectedIndex)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub cboGLSecuritySegmentCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGLSecuritySegmentCode.SelectedIndexChanged
        Try
            FillGLSecurityAccountListbox()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
#End Region

End Class
End Namespace
