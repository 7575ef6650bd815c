' Maintains the manufacturing labour list stored in tblManLabour. RefreshForm loads the rows into
' lvwLabour, and the New, Edit and Delete handlers run parameterised SQL on the shared connection
' cn. Each handler opens cn if needed and closes it in a Finally block. After a write, the main
' form refreshes all forms, and in VPN mode this form also reloads itself. DoSearch then selects
' the affected code, and it can only find items that RefreshForm has already put in the list.
Imports System.Math
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureLabours

	''' <summary>
	''' Cleared when New starts and set to the new code only after a successful insert, so it stays
	''' empty if the user cancels.
	''' </summary>
	Friend PickedCodeAdded As String = ""

	Private Sub frmManufactureLabours_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
		' Fills the list when the form opens, using the current state of the inactive toggle.
		Call RefreshForm()

	End Sub

	Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

		clCommon.BackToHome(Me)

	End Sub

	Private Sub btnNew_Click(ByVal sender As System.Object, _
				ByVal e As System.EventArgs) Handles btnNew.Click

        ' Reset before the dialog opens, because the cancel path leaves through Exit Sub before
        ' the assignment at the end.
        PickedCodeAdded = ""

		Dim frmDialog As New frmManufactureLabour
		Dim cmd As SqlClient.SqlCommand

		' On OK with a successful insert, Exit While ends the loop. If the insert fails, the error
		' is shown and the same dialog opens again with the user's input still in it. Cancel
		' leaves the Sub and skips the refresh and the reselection.
		While True
			If frmDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				Try
					If cn.State <> ConnectionState.Open Then cn.Open()
					With frmDialog
						' The INSERT has no column list, so the nine parameters must follow the
						' table's column order.
						cmd = New SqlClient.SqlCommand("INSERT INTO tblManLabour VALUES (@SQLabCode,@SQDesc,@SQVariableHourly,@SQFixedSetup,@SQFixedBreakdown,@SQInactive,@SQGLNumber,@SQDept,@SQCenterID)", cn)
						cmd.Parameters.AddWithValue("@SQLabCode", .txtCode.Text)
						cmd.Parameters.AddWithValue("@SQDesc", .txtDesc.Text)
                        ' Math.Round on a decimal rounds halves to even by default, so 12.345 is
                        ' stored as 12.34 and 12.355 as 12.36.
                        cmd.Parameters.AddWithValue("@SQVariableHourly", Round(.nudVariableHourly.Value, 2))
                        cmd.Parameters.AddWithValue("@SQFixedSetup", Round(.nudFixedSetup.Value, 2))
                        cmd.Parameters.AddWithValue("@SQFixedBreakdown", Round(.nudFixedBreakdown.Value, 2))
                        cmd.Parameters.AddWithValue("@SQInactive", .chkInactive.Checked)
                        cmd.Parameters.AddWithValue("@SQGLNumber", Palladium.Common.Settings.mSysFunctions.GetAccountNumber(.txtAcct.Text))
                        ' Dept is written as NULL here and in the update.
                        cmd.Parameters.AddWithValue("@SQDept", DBNull.Value)
                        ' An empty profit centre text means no centre. Otherwise the Tag holds the
                        ' centre ID, and the text is only the displayed path.
                        If .txtProfitCenter.Text.Length = 0 Then
                            cmd.Parameters.AddWithValue("@SQCenterID", DBNull.Value)
                        Else
                            cmd.Parameters.AddWithValue("@SQCenterID", .txtProfitCenter.Tag)
                        End If

						cmd.ExecuteNonQuery()
						' Reached only after ExecuteNonQuery succeeds; the Finally block still
						' closes the connection.
						Exit While
					End With

				Catch ex As Exception
					ErrorDialog.Show(ex, Me, False)
				Finally
					Try
						If cn.State <> ConnectionState.Closed Then cn.Close()
					Catch
					End Try
				End Try
			Else
				Exit Sub
			End If
		End While

		Call mSystemVariables.MainForm.RefreshAllForms()

        ' look out for concurrency issues when working with VPN
        If Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then
            Call RefreshForm()
        End If

		' Selects the first list item whose code or description starts with the new code, ignoring
		' case.
		DoSearch(frmDialog.txtCode.Text)
		PickedCodeAdded = frmDialog.txtCode.Text

	End Sub

	Private Sub btnEdit_Click(ByVal sender As System.Object, _
				ByVal e As System.EventArgs) Handles btnEdit.Click

		If lvwLabour.SelectedItems.Count = 0 Then Exit Sub

		Dim frmDialog As New frmManufactureLabour
		Dim cmd As SqlClient.SqlCommand

		Try
			If cn.State <> ConnectionState.Open Then cn.Open()
			' The reads below use column positions 0 to 14. ISNULL gives an empty account
			' description when no account matches. The LEFT JOIN keeps labour rows that have no
			' centre, and their centre columns come back null.
			cmd = New SqlClient.SqlCommand("SELECT tblManLabour.strLabCode, tblManLabour.strDesc, tblManLabour.decVariableHourly, tblManLabour.decFixedSetup, tblManLabour.decFixedBreakdown, tblManLabour.bitInactive, tblManLabour.intGLNumber, ISNULL((SELECT tblAccounts.strDesc FROM tblAccounts WHERE tblAccounts.intGLNumber = tblManLabour.intGLNumber),''), tblManLabour.intDept, tblManLabour.uidCenterID, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5 FROM tblManLabour LEFT JOIN tblCenters ON tblManLabour.uidCenterID = tblCenters.uidCenterID WHERE tblManLabour.strLabCode = @SQLabCode", cn)
			cmd.Parameters.AddWithValue("@SQLabCode", lvwLabour.SelectedItems(0).Text)
			Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
				dr.Read()
				With frmDialog
					.txtCode.Text = dr.Item(0)
					.txtDesc.Text = dr.Item(1)
					.nudVariableHourly.Value = dr.Item(2)
					.nudFixedSetup.Value = dr.Item(3)
					.nudFixedBreakdown.Value = dr.Item(4)
					.chkInactive.Checked = dr.Item(5)
					.txtAcct.Text = dr.Item(6)
					.txtAcctDesc.Text = dr.Item(7)
                    ' The centre fields are cleared first so that nothing from the dialog's
                    ' defaults remains when the row has no centre.
                    .txtProfitCenter.Text = ""
                    .txtProfitCenter.Tag = ""
                    ' The profit centre picker is enabled only when an account number was loaded.
                    If Len(.txtAcct.Text) > 0 Then .cmdProfitCenter.Enabled = True

                    Dim Temp As String = ""
                    If dr.IsDBNull(9) Then
                        .txtProfitCenter.Text = ""
                        .txtProfitCenter.Tag = ""
                    Else
                        .txtProfitCenter.Tag = dr.Item(9)

                        ' The path starts with level 1 and adds levels 2 to 5 with backslashes,
                        ' skipping nulls. For example, "A", "B", null, null, null becomes "A\B".
                        Temp = dr.Item(10)

                        For I As Int32 = 11 To 14
                            If Not dr.IsDBNull(I) Then Temp += "\" & CStr(dr.Item(I))
                        Next

                        .txtProfitCenter.Text = Temp
                    End If
				End With
				dr.Close()
			End Using

		Catch ex As Exception
			ErrorDialog.Show(ex, Me, False)
			' Leaves before the dialog is shown, so a failed load never opens the editor with
			' partial data.
			Exit Sub
		Finally
			Try
				If cn.State <> ConnectionState.Closed Then cn.Close()
			Catch
			End Try
		End Try

		' Works like the New loop, except that cancel only exits the loop because nothing follows
		' it.
		While True
			If frmDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				Try
					If cn.State <> ConnectionState.Open Then cn.Open()
					With frmDialog
						cmd = New SqlClient.SqlCommand("UPDATE tblManLabour SET strLabCode = @SQLabCode,strDesc = @SQDesc,decVariableHourly = @SQVariableHourly,decFixedSetup = @SQFixedSetup,decFixedBreakdown = @SQFixedBreakdown, bitInactive = @SQInactive, intGLNumber = @SQGLNumber, intDept = @SQDept, uidCenterID = @SQCenterID WHERE strLabCode = @SQOldLabCode", cn)
						cmd.Parameters.AddWithValue("@SQLabCode", .txtCode.Text)
						cmd.Parameters.AddWithValue("@SQDesc", .txtDesc.Text)
                        cmd.Parameters.AddWithValue("@SQVariableHourly", Round(.nudVariableHourly.Value, 2))
                        cmd.Parameters.AddWithValue("@SQFixedSetup", Round(.nudFixedSetup.Value, 2))
                        cmd.Parameters.AddWithValue("@SQFixedBreakdown", Round(.nudFixedBreakdown.Value, 2))
                        cmd.Parameters.AddWithValue("@SQInactive", .chkInactive.Checked)
                        cmd.Parameters.AddWithValue("@SQGLNumber", Palladium.Common.Settings.mSysFunctions.GetAccountNumber(.txtAcct.Text))
                        cmd.Parameters.AddWithValue("@SQDept", DBNull.Value)
                        If .txtProfitCenter.Text.Length = 0 Then
                            cmd.Parameters.AddWithValue("@SQCenterID", DBNull.Value)
                        Else
                            cmd.Parameters.AddWithValue("@SQCenterID", .txtProfitCenter.Tag)
                        End If
						' The WHERE clause uses the code of the selected item, so the update can
						' rename strLabCode.
						cmd.Parameters.AddWithValue("@SQOldLabCode", lvwLabour.SelectedItems(0).Text)
						cmd.ExecuteNonQuery()
						' The refresh and reselection run inside the Try before Exit While. A
						' failure in them is shown like a failed update and the dialog opens
						' again.
						Call mSystemVariables.MainForm.RefreshAllForms()

                        ' look out for concurrency issues when working with VPN
                        If Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then
                            Call RefreshForm()
                        End If

						DoSearch(frmDialog.txtCode.Text)
						Exit While
					End With

				Catch ex As Exception
					ErrorDialog.Show(ex, Me, False)
				Finally
					Try
						If cn.State <> ConnectionState.Closed Then cn.Close()
					Catch
					End Try
				End Try
			Else
				Exit While
			End If
		End While

	End Sub

	Private Sub btnDelete_Click(ByVal sender As System.Object, _
				ByVal e As System.EventArgs) Handles btnDelete.Click
		Dim cmd As SqlClient.SqlCommand

		If lvwLabour.SelectedItems.Count = 0 Then Exit Sub

		' Nothing is deleted unless the user answers Yes.
		If MessageBox.Show("Are you sure you want to remove this item?", _
		   Windows.Forms.Application.ProductName, _
		   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

		Try
			If cn.State <> ConnectionState.Open Then cn.Open()
			' Only the first selected item is deleted, even when several are selected.
			cmd = New SqlClient.SqlCommand("DELETE FROM tblManLabour WHERE strLabCode = @SQLabCode", cn)
			cmd.Parameters.AddWithValue("@SQLabCode", lvwLabour.SelectedItems(0).Text)
			cmd.ExecuteNonQuery()
			Call mSystemVariables.MainForm.RefreshAllForms()

            ' look out for concurrency issues when working with VPN
            If Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then
                Call RefreshForm()
            End If

		Catch ex As Exception
			ErrorDialog.Show(ex, Me, False)
		Finally
			Try
				If cn.State <> ConnectionState.Closed Then cn.Close()
			Catch
			End Try
		End Try

	End Sub

	Private Sub btnSearch_Click(ByVal sender As System.Object, _
				ByVal e As System.EventArgs) Handles btnSearch.Click
		DoSearch()
	End Sub

	Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
		DoSearch()
	End Sub

	Private Sub btnInactive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInactive.Click
		Call RefreshForm()
	End Sub

	Private Sub lvwLabour_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLabour.ItemActivate
		btnEdit.PerformClick()
	End Sub

	Private Sub lvwLabour_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwLabour.KeyDown
		' The Delete key works only while the Delete button is enabled, so it follows the same
		' permission as the button.
		If e.KeyCode = Keys.Delete And _
		   btnDelete.Enabled Then
			If lvwLabour.SelectedItems.Count <> 0 Then
				btnDelete.PerformClick()
			End If
		End If
	End Sub

	''' <summary>
	''' Remembers the selected index, reloads the list, and selects the same position again, moved
	''' back to the last item if the list got shorter.
	''' </summary>
	Public Sub RefreshForm()

		Dim intSelIndex As Int32 = -1
		If lvwLabour.SelectedItems.Count > 0 Then intSelIndex = lvwLabour.SelectedItems(0).Index

		Try
			If cn.State <> ConnectionState.Open Then cn.Open()
			lvwLabour.BeginUpdate()
			lvwLabour.Items.Clear()

			Dim cmd As New SqlClient.SqlCommand
			cmd.Connection = cn
			' When btnInactive is checked, inactive rows are listed as well.
			If Not btnInactive.Checked Then
				cmd.CommandText = "SELECT * FROM tblManLabour WHERE bitInactive = 0 ORDER BY strLabCode"
			Else
				cmd.CommandText = "SELECT * FROM tblManLabour ORDER BY strLabCode"
			End If
			Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
				Do While dr.Read = True
					' SELECT * is read by column position: 0 code, 1 description, 2 to 4 the three
					' rates, and 5 the inactive flag.
					With lvwLabour.Items.Add(CStr(dr.Item(0)))
						.SubItems.Add(CStr(dr.Item(1)))
                        .SubItems.Add(Format(CDec(dr.Item(2)), "#,##0.00"))
                        .SubItems.Add(Format(CDec(dr.Item(3)), "#,##0.00"))
                        .SubItems.Add(Format(CDec(dr.Item(4)), "#,##0.00"))
						' Image 0 marks active rows and image 1 marks inactive rows.
						If Not CBool(dr.Item(5)) Then
							.ImageIndex = 0
						Else
							.ImageIndex = 1
						End If
					End With    'lvwLabour
				Loop
				dr.Close()
			End Using

		Catch ex As Exception
			' On failure the list is emptied so that it never shows a partial load.
			lvwLabour.Items.Clear()
			ErrorDialog.Show(ex, Me, False)
		Finally
			' Paired with BeginUpdate in the Finally block, so the list redraws even after an
			' error.
			lvwLabour.EndUpdate()
			Try
				If cn.State <> ConnectionState.Closed Then cn.Close()
			Catch
			End Try
		End Try

		Try
			If intSelIndex = -1 Then Exit Sub
			If lvwLabour.Items.Count = 0 Then Exit Sub
			' For example, a remembered index of 7 with only 5 items left becomes 4.
			If intSelIndex > lvwLabour.Items.Count - 1 Then intSelIndex = lvwLabour.Items.Count - 1
			lvwLabour.Items(intSelIndex).Selected = True
			' Scrolling to the last item first and then back to the selected one brings the
			' selected item into view from below.
			lvwLabour.EnsureVisible(lvwLabour.Items.Count - 1)
			lvwLabour.EnsureVisible(intSelIndex)
		Catch
		End Try
	End Sub

	''' <summary>
	''' Uses SearchText when it is given and otherwise txtSearch.Text. It selects the first item, in
	''' list order, whose code or description starts with that text.
	''' </summary>
	Private Sub DoSearch(Optional ByVal SearchText As String = "")

		' When both sources are empty, the selection is left unchanged.
		If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

		Dim I As Int32
		Dim s As String = ""
		Dim sCompare As String = ""
		Dim li As ListViewItem

		If Len(SearchText) > 0 Then
			s = SearchText
		Else
			s = txtSearch.Text
		End If

		Try
			With lvwLabour
				For I = 0 To .Items.Count - 1
					li = .Items(I)
					' Mid takes a prefix of the same length as the search text. For example, "ab"
					' against "ABC12" compares "AB" with StrComp in text mode, which matches.
					sCompare = Mid(li.Text, 1, Len(s))
					If StrComp(s, sCompare, CompareMethod.Text) = 0 Then
						li.Selected = True
						.EnsureVisible(.Items.Count - 1)
						li.EnsureVisible()
						Exit For
					End If
					' The description is checked only after the code of the same item fails to
					' match.
					sCompare = Mid(li.SubItems(1).Text, 1, Len(s))
					If StrComp(s, sCompare, CompareMethod.Text) = 0 Then
						li.Selected = True
						.EnsureVisible(.Items.Count - 1)
						li.EnsureVisible()
						Exit For
					End If
				Next
			End With
		Catch
		End Try

	End Sub

End Class
End Namespace
