' Sets up a dialog for a customer sales statement report: the date range, and which customers to
' include. The user picks All, Selected or Search. RefreshForm reloads the customer list from the
' shared connection whenever the mode, the inactive filter or the search text changes. GoodToGo
' keeps the OK button in step with the list selection. On OK the date range is checked, and in All
' mode every loaded row is selected. The dialog then closes with DialogResult.OK, so the caller
' can read the dates and the list selection.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise

Public Class frmRptCustStatSalesSetup

    ''' <summary>
    ''' Runs once when the form opens. It applies the customer naming to the captions, sets the date
    ''' limits and defaults, starts in Selected mode and scales fonts for some display settings.
    ''' </summary>
    Private Sub frmRptCustStatementsSetup_Load(ByVal sender As System.Object, _
                  ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dpiX, dpiY As Integer
        Dim fon As FontResize = New FontResize

        ' Rename Selected #Cust#s 
        GroupBox2.Text = "Filter " & mSystemVariables.PL_NameCustomer & "s"
        optAll.Text = "All " & mSystemVariables.PL_NameCustomer & "s"
        optSelected.Text = "Selected " & mSystemVariables.PL_NameCustomer & "s"
        optCustDelMethod.Text = mSystemVariables.PL_NameCustomer & " Delivery Method"

        ' Set captions
        Me.Text = mSystemVariables.PL_NameCustomer & " Sales Statements"

        ' MinDate and MaxDate are set before Value so the default date is checked against the new
        ' range. A DateTimePicker throws if Value falls outside Min/Max.
        With Me.dtpFrom
            .MinDate = mSysVariables.dteLYStarted
            .MaxDate = mSysVariables.dteCurrentYearEnds
            .Value = mSysVariables.dteCurrentYearBegan
        End With

        ' Defaults to the session date with the same range as dtpFrom, so the default period runs
        ' from the start of the current year to the session date.
        With Me.dtpTo
            .MinDate = mSysVariables.dteLYStarted
            .MaxDate = mSysVariables.dteCurrentYearEnds
            .Value = mSysVariables.dteSessionDate
        End With


        ' If this changes the checked state, optSelected_CheckedChanged fires and loads the
        ' customer list for the first time.
        Me.optSelected.Checked = True

        'Ensure font size is scaled up/down correctly
        Using g As Graphics = CreateGraphics()
            dpiX = CInt(g.DpiX)
            dpiY = CInt(g.DpiY)
        End Using
        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 qualifies, while 96 and 144 leave the fonts as they are.
        If 100 < dpiX And 125 > dpiX Then
            Dim ctrlExceptions As New List(Of String)

            ' An empty exception list is passed, so no control is named for exclusion from the
            ' resize.
            fon.ChangeFontSize(Me, ctrlExceptions)
        End If

    End Sub

    ''' <summary>
    ''' Builds one of four customer queries and fills lvwNames with name and description. The query
    ''' depends on Search mode and on whether inactive customers are shown. The category security
    ''' filter is appended unless blnBPToolsMode is set. Any error is reported through ErrorDialog
    ''' rather than thrown.
    ''' </summary>
    Private Sub RefreshForm()
        ' Purpose: To refresh the customer names list.

        Try
            Dim cmdStaffelf1 As SqlClient.SqlCommand
            ' The connection is shared, so it is opened here only if needed and is closed again in
            ' the Finally block.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                Call mSystemVariables.cn.Open()
            End If
            cmdStaffelf1 = New SqlClient.SqlCommand
            cmdStaffelf1.Connection = mSystemVariables.cn
            ' BeginUpdate pairs with EndUpdate in Finally, so the list redraws once even on an
            ' early exit or an error.
            Me.lvwNames.BeginUpdate()
            Me.lvwNames.Items.Clear()
            ' Every query excludes customers whose strParentCust is a customer with
            ' intNAPrintMethod equal to Consolidated.
            If optSearch.Checked Then
                ' Search needs at least three characters. With "ab" the method exits after the
                ' list is cleared, so the list stays empty. Finally still runs GoodToGo, which
                ' disables OK unless All is checked.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        cmdStaffelf1.CommandText = "SELECT strCustName, strCustDesc" & _
                            " FROM tblCustomers" & _
                            " WHERE (strCustName LIKE @SQSearchBy OR" & _
                            " strCustDesc LIKE @SQSearchBy) AND" & _
                            " (strCustName NOT IN" & _
                                " (SELECT CUST1.strCustName FROM tblCustomers CUST1" & _
                                " WHERE strParentCust IN" & _
                                    " (SELECT CUST2.strCustName FROM tblCustomers CUST2" & _
                                    " WHERE CUST2.intNAPrintMethod = @SQConsolidated)))"
                        ' The search text is wrapped in % on both sides, so it matches anywhere in
                        ' the name or the description.
                        cmdStaffelf1.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        cmdStaffelf1.CommandText = "SELECT strCustName, strCustDesc" & _
                            " FROM tblCustomers" & _
                            " WHERE bitInactive = 0 AND" & _
                            " (strCustName LIKE @SQSearchBy OR" & _
                            " strCustDesc LIKE @SQSearchBy) AND" & _
                            " (strCustName NOT IN" & _
                                " (SELECT CUST1.strCustName FROM tblCustomers CUST1" & _
                                " WHERE strParentCust IN" & _
                                    " (SELECT CUST2.strCustName FROM tblCustomers CUST2" & _
                                    " WHERE CUST2.intNAPrintMethod = @SQConsolidated)))"
                        cmdStaffelf1.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    End If
                Else
                    Exit Sub
                End If
            ElseIf chkInactive.Checked Then
                cmdStaffelf1.CommandText = "SELECT strCustName, strCustDesc" & _
                    " FROM tblCustomers" & _
                    " WHERE (strCustName NOT IN" & _
                        " (SELECT CUST1.strCustName FROM tblCustomers CUST1" & _
                        " WHERE strParentCust IN" & _
                            " (SELECT CUST2.strCustName FROM tblCustomers CUST2" & _
                            " WHERE CUST2.intNAPrintMethod = @SQConsolidated)))"
            Else
                cmdStaffelf1.CommandText = "SELECT strCustName, strCustDesc" & _
                    " FROM tblCustomers" & _
                    " WHERE bitInactive = 0 AND" & _
                    " (strCustName NOT IN" & _
                        " (SELECT CUST1.strCustName FROM tblCustomers CUST1" & _
                        " WHERE strParentCust IN" & _
                            " (SELECT CUST2.strCustName FROM tblCustomers CUST2" & _
                            " WHERE CUST2.intNAPrintMethod = @SQConsolidated)))"
            End If
            'v2018.1.8 - Add filter for the operator category security
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                ' Each query above already contains " WHERE ", so the filter is joined with AND. A
                ' customer is kept if its category has no tblCustomerCatSec rows at all, or if it
                ' has rows and one of them is for the current user name.
                cmdStaffelf1.CommandText &= IIf(cmdStaffelf1.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN " _
                & "(SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec" _
                & " ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory" _
                & " WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" _
                & " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0" _
                & " OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec" _
                & " WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0" _
                & " AND tblCustomerCatSec.strUserName = @SQUserName))"
                ' This parameter is added only when the category filter that uses it is appended.
                cmdStaffelf1.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If
            cmdStaffelf1.CommandText &= " ORDER BY strCustName"
            cmdStaffelf1.CommandTimeout = mSystemVariables.PL_ReportTimeout
            ' Added after the branches because all four queries reference @SQConsolidated.
            ' Parameter order does not matter to SqlCommand.
            cmdStaffelf1.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Consolidated)
            Using rdrStaffelf1 As SqlDataReader = cmdStaffelf1.ExecuteReader()
                While rdrStaffelf1.Read()
                    ' Column 0 becomes the item text and column 1 its first subitem, matching the
                    ' SELECT order.
                    Me.lvwNames.Items.Add(CType(rdrStaffelf1(0), String)).SubItems.Add(CType(rdrStaffelf1(1), String))
                End While
                rdrStaffelf1.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.lvwNames.EndUpdate()
            ' Re-evaluates OK after every reload, because the list is cleared and any earlier
            ' selection is lost.
            GoodToGo()
            ' Close errors are ignored, so a failed close cannot hide the original error or break
            ' the form.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Equal dates pass; only a start date later than the end date is rejected, and the dialog
        ' stays open.
        If dtpFrom.Value > dtpTo.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' In All mode the list is disabled but still loaded. Selecting every item means the
            ' selection holds every listed customer when the dialog returns.
            If Me.optAll.Checked Then
                For Each oListItem As ListViewItem In Me.lvwNames.Items
                    oListItem.Selected = True
                Next
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Reloads on every keystroke. Text of fewer than three characters only empties the list.
        Call RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        If Me.lvwNames.Items.Count <> 0 Then

            ' Toggles the selection: if every item is already selected it clears all, otherwise it
            ' selects all.
            If Me.lvwNames.SelectedItems.Count = Me.lvwNames.Items.Count Then
                For Each oListItem As ListViewItem In Me.lvwNames.Items
                    oListItem.Selected = False
                Next
            Else
                For Each oListItem As ListViewItem In Me.lvwNames.Items
                    oListItem.Selected = True
                Next
                ' Focus is moved to the list so the new selection shows as active highlighting.
                Me.lvwNames.Focus()
            End If

            GoodToGo()

        End If

    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled in All mode, or when at least one customer is selected in the other modes.
    ''' </summary>
    Private Sub GoodToGo()
        If Not Me.optAll.Checked Then
            If Me.lvwNames.SelectedItems.Count = 0 Then
                Me.OK_Button.Enabled = False
            Else
                Me.OK_Button.Enabled = True
            End If
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged

        Me.txtSearch.Enabled = Me.optSearch.Checked
        ' Reloads only when Search becomes checked; the unchecking event is left to the newly
        ' checked option's handler.
        If Me.optSearch.Checked Then Call Me.RefreshForm()

    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged

        If Me.optAll.Checked Then
            Me.lvwNames.Enabled = False
            Me.cmdSelectAll.Enabled = False
            ' The list is reloaded while disabled, so OK_Button_Click has rows to select in All
            ' mode.
            Me.RefreshForm()
        Else
            Me.lvwNames.Enabled = True
            Me.cmdSelectAll.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If Me.optSelected.Checked Then Call RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Double-clicking a row acts as OK, but only when GoodToGo has enabled the button.
    ''' </summary>
    Private Sub Grid_Doubleclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.DoubleClick
        If OK_Button.Enabled Then
            OK_Button_Click(sender, e)
        End If
    End Sub

End Class
End Namespace
