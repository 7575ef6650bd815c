' A report setup dialog that collects a date range, a set of credit note reasons and a set of
' customers before closing with OK. On load, the labels are filled with the configured customer
' term and the dates are set. Checking the "Selected" options fires their CheckedChanged handlers,
' which call RefreshForm to fill both list views over the shared mSystemVariables.cn connection;
' RefreshForm opens and closes that connection each time. GoodToGo keeps OK enabled only while
' each list has a selection or its "All" option is on. OK_Button_Click then checks the dates and
' the size of the selection before closing.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCreditNoteReasonSetup
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The customer noun comes from PL_NameCustomer; if it were "Client", this box would read
        ' "Filter Clients".
        GroupBox2.Text = "Filter " & mSystemVariables.PL_NameCustomer & "s"
        optAllCS.Text = "All " & mSystemVariables.PL_NameCustomer & "s"
        optSelectedCS.Text = "Selected " & mSystemVariables.PL_NameCustomer & "s"
        dtpStart.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
        dtpStart.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
        dtpFinish.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
        dtpFinish.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
        ' Setting these raises CheckedChanged when the state changes, and those handlers call
        ' RefreshForm, so this step is what first fills both lists.
        optSelectedRC.Checked = True
        optSelectedCS.Checked = True

        'Font Re-Size
        Dim intDPIx As Integer, intDPIy As Integer
        Using g As Graphics = Me.CreateGraphics()
            intDPIx = CInt(g.DpiX)
            intDPIy = CInt(g.DpiY)
        End Using

        ' Fonts are resized only for DPI strictly between 100 and 125; for example, 120 qualifies,
        ' while 96 and 144 do not. An empty ignore list is passed.
        If 100 < intDPIx And 125 > intDPIx Then
            Dim ctrlIgnore As New List(Of String)
            Dim clsF As New FontResize
            clsF.ChangeFontSize(Me, ctrlIgnore)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the reason list and then the customer list with a single SqlCommand. Its text is
    ''' replaced between the two queries, while its parameters build up. An Exit Sub inside the Try
    ''' still runs the Finally block, so the update, GoodToGo and close steps happen on early exits
    ''' too.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = mSystemVariables.cn
            ' Repainting stays suspended until EndUpdate runs in Finally.
            lvwCNReason.BeginUpdate()
            lvwCNReason.Items.Clear()
            If optSearchRC.Checked = True Then
                ' A search needs at least three characters. With one or two, the method exits with
                ' the reason list cleared and the customer list left as it was.
                If Len(txtSearchRC.Text) > 2 Then
                    ' When checked, inactive reasons are included; otherwise the query adds
                    ' bitInactive = 0.
                    If chkInactiveRC.Checked = True Then
                        cmd.CommandText = "SELECT strCNReasonCode, strCNReasonDesc " & _
                        "FROM tblCreditNoteReasons " & _
                        "WHERE (strCNReasonCode LIKE @SQSearchByRC " & _
                        "OR strCNReasonDesc LIKE @SQSearchByRC) " & _
                        "ORDER BY strCNReasonCode"
                    Else
                        cmd.CommandText = "SELECT strCNReasonCode, strCNReasonDesc " & _
                        "FROM tblCreditNoteReasons " & _
                        "WHERE bitInactive = 0 AND " &
                        "(strCNReasonCode LIKE @SQSearchByRC " & _
                        "OR strCNReasonDesc LIKE @SQSearchByRC) " & _
                        "ORDER BY strCNReasonCode"
                    End If
                    ' The text is wrapped in % wildcards, so "ABC" matches anywhere in the code or
                    ' the description. It is passed as a parameter rather than joined into the
                    ' SQL.
                    cmd.Parameters.AddWithValue("@SQSearchByRC", "%" & txtSearchRC.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                If chkInactiveRC.Checked = True Then
                    cmd.CommandText = "SELECT strCNReasonCode, strCNReasonDesc FROM tblCreditNoteReasons ORDER BY strCNReasonCode"
                Else
                    cmd.CommandText = "SELECT strCNReasonCode, strCNReasonDesc FROM tblCreditNoteReasons WHERE bitInactive = 0 ORDER BY strCNReasonCode"
                End If
            End If
            Using readerRCID As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While readerRCID.Read
                    ' Column 0, the code, becomes the item text and column 1, the description,
                    ' becomes its sub item.
                    lvwCNReason.Items.Add(CStr(readerRCID.Item(0))).SubItems.Add(CStr(readerRCID.Item(1)))
                Loop
                ' The reader has to be closed before the same command runs again on this
                ' connection for the customer query.
                readerRCID.Close()
            End Using
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            If optSearchCS.Checked = True Then
                ' The same three-character rule applies here. Exiting leaves the reason list
                ' loaded and the customer list empty.
                If Len(txtSearchCS.Text) > 2 Then
                    cmd.CommandText = "SELECT strCustName, strCustDesc " & _
                    "FROM tblCustomers " & _
                    "WHERE strCustName LIKE @SQSearchByCS"
                    ' Any @SQSearchByRC added above is still on the command; this query text
                    ' simply does not reference it.
                    cmd.Parameters.AddWithValue("@SQSearchByCS", "%" & txtSearchCS.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
            End If
            ' Outside BPToolsMode, only customers in categories the current user may see are
            ' listed.
            If Not mSystemVariables.MainForm.blnBPToolsMode Then
                ' AND or WHERE is chosen depending on whether a filter already exists. A category
                ' qualifies if it has no rows in tblCustomerCatSec, or if one of its rows names
                ' the current user. For example, a category with rows for users A and B is listed
                ' only for A and B.
                cmd.CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") &
                    " strCustCategory IN (" &
                        "SELECT tblCustomerCat.strCustCategory " &
                        "FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                        "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " &
                            "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)" &
                    ")"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If
            ' ORDER BY is appended last so that it follows any filter added above.
            cmd.CommandText &= " ORDER BY strCustName"
            Using readerCustID As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While readerCustID.Read
                    lvwNames.Items.Add(CStr(readerCustID.Item(0))).SubItems.Add(CStr(readerCustID.Item(1)))
                Loop
                readerCustID.Close()
            End Using
        Catch ex As Exception
            ' The error is shown in a dialog, and the lists keep whatever rows were added before
            ' the failure.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwCNReason.EndUpdate()
            lvwNames.EndUpdate()
            ' OK is re-evaluated because the list contents, and so the selections, have just
            ' changed.
            GoodToGo()
            Try
                ' Any failure while closing is ignored so that it cannot hide the result of the
                ' refresh.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' With an "All" option on, every loaded item is selected so that the caller sees a full
        ' selection.
        If optAllRC.Checked = True Then
            For Each itmBck As ListViewItem In lvwCNReason.Items
                itmBck.Selected = True
            Next
        End If
        If optAllCS.Checked = True Then
            For Each itmBck As ListViewItem In lvwNames.Items
                itmBck.Selected = True
            Next
        End If
        ' A list adds to the count only when it is partly selected; a fully selected list adds
        ' nothing.
        Dim intCount As Long = 0
        If lvwCNReason.Items.Count <> lvwCNReason.SelectedItems.Count Then
            intCount += lvwCNReason.SelectedItems.Count
        End If

        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
            intCount += lvwNames.SelectedItems.Count
        End If

        ' For example, 1500 of 1600 reasons plus 700 of 5000 customers gives 2200, which is
        ' rejected. Selecting every customer brings the count down to 1500, which is accepted.
        If intCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbNewLine & vbNewLine & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Setting DialogResult lets a caller that used ShowDialog read OK after Close.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearchRC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchRC.TextChanged
        RefreshForm()
    End Sub

    Private Sub txtSearchCS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchCS.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Acts as a toggle: if every item is selected, all are cleared; otherwise all are selected. An
    ''' empty list is left alone.
    ''' </summary>
    Private Sub cmdSelectAllRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllRC.Click
        If lvwCNReason.Items.Count = 0 Then Exit Sub
        If lvwCNReason.SelectedItems.Count = lvwCNReason.Items.Count Then
            For Each itmBck As ListViewItem In lvwCNReason.Items
                itmBck.Selected = False
            Next
        Else
            For Each itmBck As ListViewItem In lvwCNReason.Items
                itmBck.Selected = True
            Next
            lvwCNReason.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub cmdSelectAllCS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllCS.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each itmBck As ListViewItem In lvwNames.Items
                itmBck.Selected = False
            Next
        Else
            For Each itmBck As ListViewItem In lvwNames.Items
                itmBck.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwCNReason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCNReason.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Each side needs either its "All" option or at least one selected item; if either side fails,
    ''' OK is disabled.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwCNReason.SelectedItems.Count = 0 And optAllRC.Checked = False Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        If lvwNames.SelectedItems.Count = 0 And optAllCS.Checked = False Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' The search box is usable only while its search option is active, and switching to it reloads
    ''' the list using the current text.
    ''' </summary>
    Private Sub optSearchRC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearchRC.CheckedChanged
        txtSearchRC.Enabled = optSearchRC.Checked
        If optSearchRC.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub optSearchCS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearchCS.CheckedChanged
        txtSearchCS.Enabled = optSearchCS.Checked
        If optSearchCS.Checked = True Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' "All" locks the reason list and its controls and then reloads it; OK_Button_Click later
    ''' selects every loaded item.
    ''' </summary>
    Private Sub optAllRC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllRC.CheckedChanged
        If optAllRC.Checked = True Then
            lvwCNReason.Enabled = False
            cmdSelectAllRC.Enabled = False
            chkInactiveRC.Enabled = False
            RefreshForm()
        Else
            lvwCNReason.Enabled = True
            cmdSelectAllRC.Enabled = True
            chkInactiveRC.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Works like the reason version, but there is no inactive checkbox to lock.
    ''' </summary>
    Private Sub optAllCS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllCS.CheckedChanged
        If optAllCS.Checked = True Then
            lvwNames.Enabled = False
            cmdSelectAllCS.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAllCS.Enabled = True
        End If
    End Sub

    Private Sub optSelectedRC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelectedRC.CheckedChanged
        If optSelectedRC.Checked = True Then
            RefreshForm()
        End If
    End Sub

    Private Sub optSelectedCS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelectedCS.CheckedChanged
        If optSelectedCS.Checked = True Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Toggling inactive reasons reloads both lists, not only the reasons.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveRC.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' GoodToGo does not read this checkbox, so this only re-applies the current rule.
    ''' </summary>
    Private Sub chkIncludeBlankCNReason_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeBlankCNReason.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' A double-click acts as OK only when OK is enabled, and it goes through the same date and
    ''' count checks.
    ''' </summary>
    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCNReason.DoubleClick, lvwNames.DoubleClick
        If OK_Button.Enabled = True Then OK_Button_Click(sender, e)
    End Sub
End Class
End Namespace
