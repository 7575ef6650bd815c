' Setup dialog that collects a date range and a set of customers for a customer transactions
' report. Load reads one company option to decide whether the open sales order checkbox is usable,
' captions controls with the configured customer noun and starts both dates at the session date.
' RefreshForm rebuilds the customer list whenever the filter option, search text or inactive
' checkbox changes. GoodToGo keeps OK enabled only while "all" is chosen or at least one customer
' is selected. OK with "all" selects every listed customer before closing.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustTransSetup
    ''' <summary>
    ''' Set from tblCoOpts during Load and only used there to enable or disable chkOpenSalesOrder.
    ''' </summary>
    Private blnAllowReceiptOnSalesOrder As Boolean = False 'this is the check box parameter

    ''' <summary>
    ''' Records whether the tooltip is currently up, so Panel1_MouseMove shows it once rather than
    ''' on every mouse move.
    ''' </summary>
    Private blnIsToolTipShown As Boolean = False

    Private Sub frmRptCustTransSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'need to show foreign amounts
        Dim intScreenRes As Integer
        Try
            ' The shared connection is opened only when needed, and the Finally below closes it
            ' whatever happened.
            If Not cn.State = ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT bitARReceiptsOnSalesOrder FROM tblCoOpts", cn)
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' If tblCoOpts returns several rows the last row's value wins; with no rows the
                ' flag stays False and the checkbox stays disabled.
                While reader.Read
                    blnAllowReceiptOnSalesOrder = reader.Item(0)
                End While
                reader.Close()
            End Using
        Catch ex As Exception
            ' A failed read is reported but not rethrown, so the form still loads with the flag at
            ' False.
            ErrorDialog.Show(ex, Me, False)
        Finally
            If Not cn.State = ConnectionState.Closed Then cn.Close()
        End Try

        ' A disabled checkbox gets no mouse events of its own, which is why its explanatory
        ' tooltip is driven from Panel1_MouseMove instead.
        If blnAllowReceiptOnSalesOrder = True Then
            chkOpenSalesOrder.Enabled = True
        Else
            chkOpenSalesOrder.Enabled = False
        End If

        ' Plurals are formed by appending "s", so a customer noun of "Client" gives "Filter
        ' Clients".
        GroupBox2.Text = "Filter " & PL_NameCustomer & "s"
        optAll.Text = "All " & PL_NameCustomer & "s"
        optSelected.Text = "Selected " & PL_NameCustomer & "s"
        Me.Text = PL_NameCustomer & " Transactions"

        dtpFrom.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
        ' Both pickers start at the session date and cannot go past the current year end.
        dtpFrom.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
        dtpTo.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
        dtpTo.MaxDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds

        ' Checking this option raises optSelected_CheckedChanged, which runs RefreshForm and fills
        ' the list for the first time.
        optSelected.Checked = True

        ' Without multicurrency the foreign amounts option is both cleared and hidden, so it
        ' cannot be left checked.
        If PL_MulticurrencyEnabled = False Then
            chkShowForeign.Checked = False
            chkShowForeign.Visible = False
        End If

        Using g As System.Drawing.Graphics = Me.CreateGraphics()
            intScreenRes = CInt(g.DpiX) : Dim dpiY As Integer = CInt(g.DpiY)
        End Using
        ' Only a horizontal DPI strictly between 100 and 125 triggers the resize: 120 (125%
        ' scaling) qualifies, while 96 and 144 do not.
        If intScreenRes > 100 And intScreenRes < 125 Then
            Dim strcntrls As New List(Of String)
            Call New FontResize().ChangeFontSize(Me, strcntrls)
        End If
    End Sub
    Private Sub RefreshForm()
        Dim cmd As SqlClient.SqlCommand

        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
            cmd = New SqlClient.SqlCommand
            cmd.Connection = cn

            ' BeginUpdate is always paired with the EndUpdate in Finally, including the early Exit
            ' Sub below.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' Search needs at least three characters; shorter text exits with the list already
                ' cleared, and Finally still ends the update, reruns GoodToGo and closes the
                ' connection.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        'show all
                        cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                        ' The text is wrapped in wildcards, so "abc" becomes "%abc%" and matches
                        ' any name or description containing it.
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    End If
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked Then
                    cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                Else
                    cmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0"
                End If
            End If

            '/// CHECK POSSIBLE SECURITY AUTHORISATION ///
            If MainForm.blnBPToolsMode = False Then
                ' Appends AND or WHERE depending on the query built so far. A category with no
                ' rows in tblCustomerCatSec is visible to everyone, while a category that has rows
                ' is visible only when one of them names the current user. The filter is skipped
                ' in BP tools mode.
                cmd.CommandText &= IIf(cmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            cmd.CommandText &= " ORDER BY strCustName"

            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                While reader.Read
                    ' The name becomes the item text and the description its first subitem.
                    lvwNames.Items.Add(CStr(reader.Item(0))).SubItems.Add(CStr(reader.Item(1)))
                End While
                reader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            ' After any rebuild, the OK button state is re-evaluated against the new list.
            GoodToGo()

            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The full DateTime values are compared, so a same-day range passes.
        If dtpFrom.Value > dtpTo.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' In "all" mode the list is disabled, so every item is selected here so that the result
        ' looks the same as a manual full selection.
        If optAll.Checked Then
            For Each lvi As ListViewItem In lvwNames.Items
                lvi.Selected = True
            Next
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: if everything is already selected it clears the selection, otherwise
        ' it selects all items.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each lvi As ListViewItem In lvwNames.Items
                lvi.Selected = False
            Next
        Else
            For Each lvi As ListViewItem In lvwNames.Items
                lvi.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK needs a selection only when "all" is not chosen; with an empty list in selected or
        ' search mode it stays disabled.
        If Not optAll.Checked Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only in search mode; entering the mode refreshes at once, which
        ' empties the list until three characters are typed.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' The list is still refreshed in "all" mode, so OK_Button_Click has items to select.
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub Panel1_MouseMove(sender As Object, e As MouseEventArgs) Handles Panel1.MouseMove
        Dim ctrl As Control = Nothing
        ' Only children of Panel1 are detected, so the tooltip appears when the pointer is over
        ' one of them and hides once it moves onto bare panel.
        ctrl = Panel1.GetChildAtPoint(e.Location)
        If ctrl IsNot Nothing Then
            If chkOpenSalesOrder.Enabled = False Then
                If Not blnIsToolTipShown Then
                    If blnIsToolTipShown = False Then
                        ' The tooltip is placed at the centre of the control under the pointer and
                        ' is shown only while chkOpenSalesOrder is disabled.
                        ttFrmRptCustTransSetup.Show("This feature is only available when you have Allowed Receipt processing to Sales Orders.", ctrl, ctrl.Width / 2, ctrl.Height / 2)
                        blnIsToolTipShown = True
                    Else
                        ttFrmRptCustTransSetup.Hide(chkOpenSalesOrder)
                        blnIsToolTipShown = False
                    End If
                End If
            End If
        Else
            ttFrmRptCustTransSetup.Hide(chkOpenSalesOrder)
            blnIsToolTipShown = False
        End If
    End Sub

    Private Sub Grid_Doubleclick(sender As Object, e As EventArgs) Handles lvwNames.DoubleClick
        ' Double-clicking a customer confirms the dialog, but only when OK would be allowed, so
        ' the date check in OK_Button_Click still applies.
        If OK_Button.Enabled Then OK_Button_Click(sender, e)
    End Sub

End Class
End Namespace
