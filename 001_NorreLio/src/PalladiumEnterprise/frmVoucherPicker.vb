' Shows a pick list of voucher codes that no enabled invoice row already uses, and records the one
' the user chooses. RefreshForm loads each row into two list views. lvwVouchersCopy keeps the full
' list, and DoSearch rebuilds the visible lvwVouchers from it as the search text changes.
' Selecting a row stores its code in strPickedVoucherCode and enables OK. The caller reads that
' field after the dialog returns OK.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmVoucherPicker

	''' <summary>
	''' Holds the selected row's code, or "" when nothing is selected. Only the selection handler
	''' sets it.
	''' </summary>
	Friend strPickedVoucherCode As String


	Private Sub frmVoucherPicker_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


		Me.Text = "Select " & PL_NameVoucher & " Code..."
		Me.clhName.Text = PL_NameVoucher & " Code"
		Me.clhDescription.Text = PL_NameVoucher & " Description"


		Call RefreshForm()

		'Finally, set focus to the control which acts as a commandbar
		Me.txtSearch.TextBox.Select()


	End Sub

	Private Sub RefreshForm()
		' A value of -1 means nothing was selected, so the restore step at the end is skipped.
		Dim intLastItemIndex As Integer = -1

		If Me.lvwVouchers.SelectedItems.Count > 0 Then
			intLastItemIndex = Me.lvwVouchers.SelectedItems(0).Index
		End If

		Try

			' The shared connection is opened only when needed, and the Finally block closes it
			' whether or not the query fails.
			If cn.State <> ConnectionState.Open Then
				cn.Open()
			End If

			Me.lvwVouchers.BeginUpdate()
			Me.lvwVouchers.Items.Clear()

			Me.lvwVouchersCopy.BeginUpdate()
			Me.lvwVouchersCopy.Items.Clear()


			Dim cmd As New SqlCommand

			cmd.Connection = cn
			' Leaves out codes already referenced by an invoice row with its voucher enabled.
			cmd.CommandText = "SELECT strVoucherCode, strDescription FROM tblVoucherCodes WHERE strVoucherCode NOT IN (SELECT strVoucherCode FROM tblInv WHERE bitVoucherEnabled = 1) ORDER BY strVoucherCode"


			Using srData As SqlDataReader = cmd.ExecuteReader()
				Do While srData.Read

					Me.lvwVouchers.Items.Add(CStr(srData.Item(0))).SubItems.Add(CStr(srData.Item(1)))
					' Both lists get identical rows. The copy is the unfiltered source that
					' DoSearch filters from.
					Me.lvwVouchersCopy.Items.Add(CStr(srData.Item(0))).SubItems.Add(CStr(srData.Item(1)))

				Loop
				srData.Close()
			End Using


		Catch Ex As Exception
			'Empty the lvw Item collection

			Me.lvwVouchers.Items.Clear()
			' On failure both lists are emptied, so no partial result stays visible or searchable.
			Me.lvwVouchersCopy.Items.Clear()

			ErrorDialog.Show(Ex, Me, False)

		Finally

			Me.lvwVouchers.EndUpdate()
			Me.lvwVouchersCopy.EndUpdate()

			Try

				If cn.State <> ConnectionState.Closed Then
					cn.Close()
				End If

			Catch

			End Try

		End Try

		'Restore lvw selection intLastItemIndex
		Try

			If intLastItemIndex = -1 Then
				'seems empty                                             
				Exit Sub
			End If
			If Me.lvwVouchers.Items.Count = 0 Then
				'seems empty                                             
				Exit Sub
			End If
			' Clamps the old index to the new list. For example, index 7 with 5 rows left selects
			' index 4.
			If intLastItemIndex > Me.lvwVouchers.Items.Count - 1 Then
				intLastItemIndex = Me.lvwVouchers.Items.Count - 1
			End If

			Me.lvwVouchers.Items(intLastItemIndex).Selected = True
			' Scrolling to the end first means the next call scrolls back up to reach the restored
			' item.
			Me.lvwVouchers.EnsureVisible(Me.lvwVouchers.Items.Count - 1)
			Me.lvwVouchers.EnsureVisible(intLastItemIndex)
		Catch

		End Try
	End Sub


	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub lvwTerms_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwVouchers.ItemActivate
		' Activating a row, such as by double-click, acts as pressing OK.
		Me.OK_Button.PerformClick()
	End Sub
	Private Sub lvwTerms_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwVouchers.SelectedIndexChanged

		If Me.lvwVouchers.SelectedItems.Count = 0 Then

			Me.OK_Button.Enabled = False
			strPickedVoucherCode = ""

		Else

			strPickedVoucherCode = Me.lvwVouchers.SelectedItems(0).Text
			Me.OK_Button.Enabled = True

		End If

	End Sub

	Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
		Call DoSearch()

	End Sub
	Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

		Call DoSearch()


	End Sub
	''' <summary>
	''' A non-empty SearchText overrides the box. Both callers pass nothing, so the box text is
	''' used.
	''' </summary>
	Private Sub DoSearch(Optional ByVal SearchText As String = "")
		Dim bFoundMate As Boolean = False
		Dim strSearchMate As String = ""


		If Len(SearchText) > 0 Then
			strSearchMate = SearchText
		Else
			strSearchMate = txtSearch.Text
		End If

		Dim lvwMirrorList As ListView = Nothing

		lvwMirrorList = Me.lvwVouchersCopy

		Me.lvwVouchers.BeginUpdate()
		Me.lvwVouchers.Items.Clear()

		'===================
		' Do the query
		'===================
		Try
			Dim i As Integer
			Dim lviData As ListViewItem
			For i = 0 To lvwMirrorList.Items.Count - 1 Step 1
				bFoundMate = False
				lviData = lvwMirrorList.Items(i)
				' An empty search matches every row.
				If Len(strSearchMate) = 0 Then
					bFoundMate = True
				Else
					' The match is a case-insensitive substring test on the code or the
					' description. For example, "ab" matches code "XAB1".
					If InStr(lviData.Text, strSearchMate, CompareMethod.Text) > 0 Then
						bFoundMate = True
					End If
					If InStr(lviData.SubItems(1).Text, strSearchMate, CompareMethod.Text) > 0 Then
						bFoundMate = True
					End If

				End If

				If bFoundMate = True Then

					' Rows are added as new items rather than moved, so the copy stays complete
					' for later searches.
					Me.lvwVouchers.Items.Add(lviData.Text).SubItems.Add(lviData.SubItems(1).Text)
				End If


			Next

		Catch

		Finally

			If Me.lvwVouchers.Items.Count > 0 Then

				' Selecting the first match raises SelectedIndexChanged, which updates
				' strPickedVoucherCode and the OK button.
				Me.lvwVouchers.Items(0).Selected = True

			End If
			Me.lvwVouchers.EndUpdate()

		End Try


	End Sub


End Class
End Namespace
