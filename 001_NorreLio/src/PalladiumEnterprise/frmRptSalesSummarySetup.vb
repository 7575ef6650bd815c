' Lets the user pick customers and a date range for a sales summary report. RefreshForm fills the
' list view from tblCustomers according to the All, Selected or Search option, the search text and
' the inactive checkbox. Every option and checkbox handler leads back to RefreshForm. GoodToGo
' then enables OK only while All is on or at least one row is selected. RefreshForm opens the
' shared connection cn for each refresh and closes it in its Finally block.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptSalesSummarySetup

    Private Sub frmRptSalesSummarySetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.GroupBox3.Text = String.Format("Filter {0}s", mSystemVariables.PL_NameCustomer)

        Me.optAll.Text = String.Format("All {0}s", mSystemVariables.PL_NameCustomer)
        Me.optSelected.Text = String.Format("Selected {0}s", mSystemVariables.PL_NameCustomer)
        Me.chkGroupByCust.Text = String.Format("Group by {0}", mSystemVariables.PL_NameCustomer)

        ' No option is checked on first load, so both dates default to the session date and
        ' Selected is checked. Setting Checked fires optSelected_CheckedChanged, which loads the
        ' list. If an option is already checked, the dates and option are left as they are.
        If Me.optAll.Checked = False And Me.optSelected.Checked = False And Me.optSearch.Checked = False Then
            Me.dtpStart.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
            Me.dtpFinish.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate

            Me.optSelected.Checked = True
        End If

        Dim intDPI As Int32
        Using grfTemp As Graphics = Me.CreateGraphics
            intDPI = grfTemp.DpiX
            Dim intDPI_Y As Int32 = grfTemp.DpiY
        End Using

        ' Fonts are resized only for a DPI strictly between 100 and 125; for example 120 triggers
        ' it, but 96, 125 and 144 do not. The exclude list is empty, so no control is skipped.
        If 100 < intDPI And 125 > intDPI Then
            Dim exclude As New List(Of String)

            Dim frs As New FontResize
            FontResize.ChangeFontSize(Me, exclude)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the customer query from the current options and reloads lvwNames. An early Return
    ''' still runs the Finally block, so the list ends up empty, OK is re-evaluated and the
    ''' connection is closed.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdCommand As New SqlClient.SqlCommand
            cmdCommand.Connection = cn
            Me.lvwNames.BeginUpdate()
            Me.lvwNames.Items.Clear()

            If Me.optSearch.Checked = True Then
                ' Search mode needs at least three characters; with fewer, the already cleared
                ' list stays empty.
                If Len(Me.txtSearch.Text) > 2 Then
                    If Me.chkInactive.Checked = True Then
                        cmdCommand.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    Else
                        cmdCommand.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                    End If
                    ' The text is wrapped in wildcards, so "abc" becomes "%abc%" and matches
                    ' anywhere in the name or the description.
                    cmdCommand.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Return
                End If
            Else
                If chkInactive.Checked = True Then
                    cmdCommand.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                Else
                    cmdCommand.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0"
                End If
            End If
            ' Outside BP tools mode, only customers whose category has no rows in
            ' tblCustomerCatSec, or has a row for the current user, are listed. The IIf appends
            ' AND or WHERE depending on whether a WHERE is already present. For example, the
            ' unfiltered query gains " WHERE strCustCategory IN (...)".
            If Not mSystemVariables.MainForm.blnBPToolsMode Then
                cmdCommand.CommandText &= IIf(cmdCommand.CommandText.Contains(" WHERE "), " AND", " WHERE") & _
                        " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " & _
                        "LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE " & _
                        "ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " & _
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " & _
                        "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " & _
                        "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND " & _
                        "tblCustomerCatSec.strUserName = @SQUserName))"

                cmdCommand.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            cmdCommand.CommandText += " ORDER BY strCustName"
            Using drReader As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While drReader.Read
                    ' Column 0, the name, becomes the item text and column 1, the description,
                    ' becomes its only subitem.
                    lvwNames.Items.Add(CStr(drReader(0))).SubItems.Add(CStr(drReader(1)))
                End While
                drReader.Close()
            End Using
        Catch ex As Exception
            ' Any failure while connecting, querying or reading is shown here, and rows added
            ' before the failure stay in the list.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate must always pair with BeginUpdate so the list repaints. Errors from
            ' closing the connection are swallowed.
            Me.lvwNames.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates are allowed; only a start later than the finish is
        ' rejected.
        If Me.dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' In All mode every loaded row is selected in code, even though the list is disabled, so
        ' the selection covers all listed customers.
        If Me.optAll.Checked = True Then
            For Each lviItem As ListViewItem In Me.lvwNames.Items
                lviItem.Selected = True
            Next
        Else
            ' Selections of 2100 rows or more are rejected, and the dialog stays open.
            If lvwNames.SelectedItems.Count >= 2100 Then
                MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Search be used to filter selection.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        If Me.lvwNames.Items.Count = 0 Then
            Return
        Else
            ' Acts as a toggle: when every row is already selected it clears them, otherwise it
            ' selects all rows and focuses the list.
            If Me.lvwNames.SelectedItems.Count = Me.lvwNames.Items.Count Then
                For Each lviItem As ListViewItem In Me.lvwNames.Items
                    lviItem.Selected = False
                Next
            Else
                For Each lviItem As ListViewItem In Me.lvwNames.Items
                    lviItem.Selected = True
                Next
                lvwNames.Focus()
            End If
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK is disabled only when no row is selected and All is off.
        If lvwNames.SelectedItems.Count = 0 And Me.optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(sender As Object, e As EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        ' The list reloads only when Search becomes checked; the option being checked instead
        ' refreshes through its own handler.
        If optSearch.Checked = True Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        ' chkInactive is disabled in All mode, but its current value still shapes the query.
        If optAll.Checked = True Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            chkInactive.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
            chkInactive.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(sender As Object, e As EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        ' Reloads in every mode; in Search mode with fewer than three characters, the list is left
        ' empty.
        RefreshForm()
    End Sub

    Private Sub Grid_Doubleclick(sender As Object, e As EventArgs) Handles lvwNames.DoubleClick
        ' A double-click confirms only when OK is enabled, and then it runs the same date and
        ' selection-limit checks as the button.
        If Me.OK_Button.Enabled = True Then
            OK_Button_Click(sender, e)
        End If
    End Sub

End Class
End Namespace
