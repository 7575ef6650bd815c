' Runs the setup dialog for a customer accrual report. The user picks an as-at date and a filter:
' All, or a selection from a list of customers or inventory items loaded from SQL. RefreshForm
' rebuilds that list from the option buttons, the inactive checkbox and the search text, and
' reopens and closes the shared connection on each call. GoodToGo enables OK whenever something is
' selected or All is checked. OK refuses selections of 2100 or more unless every row is selected.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustomerAccrualSetup

    ''' <summary>
    ''' Set to True only while cmdSelectAll_Click changes the selection, and reset to False at the
    ''' end of that handler.
    ''' </summary>
    Private blnCustomerSelectAll As Boolean = False

    Private Sub frmRptCustomerAccrualSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = mSystemVariables.PL_NameCustomer & " Accrual"
        GroupBox3.Text = "Filter"
        optAll.Text = "All"
        optSelected.Text = "Selected"
        optByCustomer.Text = String.Format("By {0}", mSystemVariables.PL_NameCustomer)
        ' The as-at date starts at the session date and cannot be set past the current year end.
        dtpAsAt.Value = mSysVariables.dteSessionDate
        dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
        ' Checking All disables the list and Select All through optAll_CheckedChanged before the
        ' list is filled below.
        optAll.Checked = True
        RefreshForm()

        Dim DPIX As Integer
        Dim DPIY As Integer
        Using graphics As System.Drawing.Graphics = Me.CreateGraphics()
            DPIX = CType(graphics.DpiX, Integer)
            DPIY = CType(graphics.DpiY, Integer)
        End Using

        ' Fonts are resized only for a DPI strictly between 100 and 125. For example, 120 DPI
        ' (125% scaling) resizes with an empty list, while 96 DPI leaves the form unchanged.
        If (DPIX > 100) And (DPIX < 125) Then
            Dim array As New List(Of String)
            Dim FRS As New FontResize
            FRS.ChangeFontSize(Me, array)
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            ' The shared connection is opened only when needed and is closed again in Finally, so
            ' each refresh leaves it closed.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' BeginUpdate stops repainting while rows are rebuilt, and EndUpdate in Finally keeps
            ' the pair balanced even when the query throws.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            ' Customers and items each build their own query; if neither option is checked, the
            ' list is simply left empty.
            If optByCustomer.Checked = True Then
                Dim sqlCmd As New SqlCommand
                sqlCmd.Connection = mSystemVariables.cn
                If optSearch.Checked = True Then
                    ' The search filter applies only from three characters up. "ab" lists every
                    ' row, while "abc" matches %abc% in either the name or the description column.
                    If Len(txtSearch.Text) > 2 Then
                        If chkInactive.Checked = True Then
                            sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                        Else
                            sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
                        End If
                        ' The query uses @SQSearchBy twice, and one named parameter serves both
                        ' uses.
                        sqlCmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        If chkInactive.Checked = True Then
                            sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                        Else
                            sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0"
                        End If
                    End If
                Else
                    If chkInactive.Checked = True Then
                        sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
                    Else
                        sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0"
                    End If
                End If
                ' Outside tools mode, customers are limited to categories with no security rows,
                ' or to categories whose security rows include the current user.
                If mSystemVariables.MainForm.blnBPToolsMode = False Then
                    ' AND or WHERE is chosen by whether the query already has a WHERE clause.
                    ' ORDER BY is added only after this, so it stays last.
                    sqlCmd.CommandText += IIf(sqlCmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN (" & _
                        "SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " & _
                        "LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " & _
                        "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " & _
                        "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"
                    sqlCmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                End If
                sqlCmd.CommandText += " ORDER BY strCustName"
                Using datReader As SqlDataReader = sqlCmd.ExecuteReader
                    Do While datReader.Read()
                        ' Column 0 becomes the item text and column 1 its subitem. CStr on a NULL
                        ' value throws, and the Catch below reports it.
                        lvwNames.Items.Add(CStr(datReader.Item(0))).SubItems.Add(CStr(datReader.Item(1)))
                    Loop
                    datReader.Close()
                End Using
            ElseIf optByItem.Checked = True Then
                Dim sqlCmd As New SqlCommand
                sqlCmd.Connection = mSystemVariables.cn
                If optSearch.Checked = True Then
                    If Len(txtSearch.Text) > 2 Then
                        If chkInactive.Checked Then
                            sqlCmd.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE (strPartNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY strPartNumber"
                        Else
                            sqlCmd.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE bitInactive = 0 AND (strPartNumber LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) ORDER BY strPartNumber"
                        End If
                        sqlCmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        If chkInactive.Checked Then
                            ' With no search term applied, items with bitOtherCmp set are left out
                            ' as well.
                            sqlCmd.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE tblInv.bitOtherCmp = 0 ORDER BY strPartNumber"
                        Else
                            sqlCmd.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE bitInactive = 0 AND tblInv.bitOtherCmp = 0 ORDER BY strPartNumber"
                        End If

                    End If
                Else
                    If chkInactive.Checked Then
                        sqlCmd.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE tblInv.bitOtherCmp = 0 ORDER BY strPartNumber"
                    Else
                        sqlCmd.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE bitInactive = 0 AND tblInv.bitOtherCmp = 0 ORDER BY strPartNumber"
                    End If
                End If
                Using datReader As SqlDataReader = sqlCmd.ExecuteReader
                    Do While datReader.Read()
                        lvwNames.Items.Add(CStr(datReader.Item(0))).SubItems.Add(CStr(datReader.Item(1)))
                    Loop
                    datReader.Close()
                End Using
            End If

            ' The list was just cleared, so the OK button state is worked out again from the new
            ' rows.
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwNames.EndUpdate()
            Try
                ' State is tested as a number, so any state other than Closed (0) closes the
                ' connection. Errors from Close are ignored.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try

        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim myCustInvID As Long = 0
        ' Only a partial selection counts toward the limit. For example, 3000 of 3000 selected
        ' gives 0 and passes, while 2100 of 3000 is blocked.
        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
            myCustInvID += lvwNames.SelectedItems.Count
        End If
        If myCustInvID >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbNewLine & vbNewLine & _
                "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Closing with OK lets the caller read the selection and the date from the form.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click
        ' The button toggles the selection: if every row is already selected it clears them all,
        ' otherwise it selects them all. An empty list does nothing.
        If lvwNames.Items.Count <> 0 Then
            blnCustomerSelectAll = True
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                For Each lvwDetail As ListViewItem In lvwNames.Items
                    lvwDetail.Selected = False
                Next
            Else
                For Each lvwDetail As ListViewItem In lvwNames.Items
                    lvwDetail.Selected = True
                Next
                lvwNames.Focus()
            End If
            ' Each Selected change has already raised SelectedIndexChanged; this call brings the
            ' OK state up to date once the loop ends.
            GoodToGo()
            blnCustomerSelectAll = False
        End If
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK needs at least one selected row unless All is checked, in which case the list is
        ' ignored.
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSearch.CheckedChanged
        ' The list is reloaded only when Search is switched on; switching it off keeps the current
        ' rows until the next refresh.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAll.CheckedChanged
        ' All disables the list and Select All and reloads the rows. Any other choice just enables
        ' them again.
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub optByCustomer_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optByCustomer.CheckedChanged
        ' This handler runs both when the option is checked and when it is unchecked. Clearing
        ' non-empty text also raises TextChanged, which refreshes once more.
        txtSearch.Text = ""
        RefreshForm()
    End Sub

    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.DoubleClick
        ' A double-click acts as OK only when OK is enabled, and it still goes through the 2100
        ' limit check.
        If OK_Button.Enabled Then
            OK_Button_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
