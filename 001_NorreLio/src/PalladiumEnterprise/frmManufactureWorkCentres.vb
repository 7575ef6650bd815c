' Lists manufacturing work centres from tblManWorkCentre and lets the user add, edit or delete
' them, with each centre's labour and machinery rates held in tblManWorkCentreLab and
' tblManWorkCentreMach. Add and edit open a frmManufactureWorkCentre dialog and write the header
' row and all rate rows in one transaction on the shared connection cn. On failure they roll back,
' show the error and reopen the same dialog so the entries are kept. Every database step opens cn
' if needed and closes it again in a Finally block. After a successful change
' MainForm.RefreshAllForms runs, the list is reloaded here only in VPN mode, and after add or edit
' DoSearch reselects the saved code.
Option Strict Off
Option Explicit On 

Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureWorkCentres

	''' <summary>
	''' Cleared when an add starts and set to the new code only after a committed add, so it stays
	''' empty if the dialog is cancelled, even after a failed attempt.
	''' </summary>
	Friend PickedCodeAdded As String = ""

	Private Sub frmManufactureWorkCentres_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tslCoName.Text = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
		' The company name is shown first, then the list is filled from the database.
		RefreshForm()
		
	End Sub
	
	Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
		
		BackToHome(Me)
		
	End Sub
	
	Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

		' One dialog instance serves every attempt, so jumping back to RestartAdd after an error
		' shows the user's entries again; the Using disposes it on every exit path.
		Using LocalForm As New frmManufactureWorkCentre
		Dim SQLCommand As SqlClient.SqlCommand
		Dim Trans As SqlClient.SqlTransaction
        Dim ErrCount As Integer = 100
        Dim ID As Integer
        Dim Value As Object

        PickedCodeAdded = ""
		
RestartAdd: 
		
		' Cancelling, including after a failed save, leaves the method with nothing stored, since
		' any failed attempt was rolled back.
		If LocalForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
			Exit Sub
		End If
		
		Trans = Nothing
		
		Try
			
			' Cells still being edited are committed first so the loops below read their final
			' values.
			LocalForm.flxLabour.FinishEditing()
			LocalForm.flxMachinery.FinishEditing()
			
			If cn.State <> ConnectionState.Open Then
				cn.Open()
			End If
			
			' Header and rate rows share this transaction, so a failure on any row leaves none of
			' them saved.
			Trans = cn.BeginTransaction
			
			' With no column list, the three values fill the table's columns in their declared
			' order: code, description, inactive flag.
			SQLCommand = New SqlClient.SqlCommand("INSERT INTO tblManWorkCentre VALUES (@SQWCCode,@SQDesc,@SQInactive)", cn, Trans)
			
			SQLCommand.Parameters.AddWithValue("@SQWCCode", LocalForm.txtCode.Text)
			SQLCommand.Parameters.AddWithValue("@SQDesc", LocalForm.txtDesc.Text)
			SQLCommand.Parameters.AddWithValue("@SQInactive", LocalForm.chkInactive.Checked)
			
			SQLCommand.ExecuteNonQuery()
			
			SQLCommand = New SqlClient.SqlCommand("INSERT INTO tblManWorkCentreLab ([strWCCode], [strLabCode], [decVariableHourly], [decFixedSetup], [decFixedBreakdown]) VALUES (@SQWCCode, @SQLabCode, @SQVariableHourly, @SQFixedSetup, @SQFixedBreakdown)", cn, Trans)
			
			' Saving starts at row 1 and leaves row 0 out; with three rate rows Rows.Count is 4
			' and ID runs 1 to 3. Column 1 holds the code and columns 4 to 6 the hourly, setup and
			' breakdown rates; columns 2 and 3 are shown but not stored.
			For ID = 1 To LocalForm.flxLabour.Rows.Count - 1
				' The same command is reused for every row, so its parameters are cleared before
				' each row is bound.
				SQLCommand.Parameters.Clear()
				SQLCommand.Parameters.AddWithValue("@SQWCCode", LocalForm.txtCode.Text)
				SQLCommand.Parameters.AddWithValue("@SQLabCode", CStr(LocalForm.flxLabour.Item(ID, 1)))
				' CDec throws on an empty or non-numeric cell, which sends control to the Catch
				' and rolls back the whole save.
				SQLCommand.Parameters.AddWithValue("@SQVariableHourly", CDec(LocalForm.flxLabour.Item(ID, 4)))
				SQLCommand.Parameters.AddWithValue("@SQFixedSetup", CDec(LocalForm.flxLabour.Item(ID, 5)))
				SQLCommand.Parameters.AddWithValue("@SQFixedBreakdown", CDec(LocalForm.flxLabour.Item(ID, 6)))
				SQLCommand.ExecuteNonQuery()
			Next ID
			
			SQLCommand = New SqlClient.SqlCommand("INSERT INTO tblManWorkCentreMach ([strWCCode], [strMachCode], [decVariableHourly], [decFixedSetup], [decFixedBreakdown]) VALUES (@SQWCCode, @SQMachCode, @SQVariableHourly, @SQFixedSetup, @SQFixedBreakdown)", cn, Trans)
			
			For ID = 1 To LocalForm.flxMachinery.Rows.Count - 1
				SQLCommand.Parameters.Clear()
				SQLCommand.Parameters.AddWithValue("@SQWCCode", LocalForm.txtCode.Text)
				SQLCommand.Parameters.AddWithValue("@SQMachCode", CStr(LocalForm.flxMachinery.Item(ID, 1)))
				SQLCommand.Parameters.AddWithValue("@SQVariableHourly", CDec(LocalForm.flxMachinery.Item(ID, 4)))
				SQLCommand.Parameters.AddWithValue("@SQFixedSetup", CDec(LocalForm.flxMachinery.Item(ID, 5)))
				SQLCommand.Parameters.AddWithValue("@SQFixedBreakdown", CDec(LocalForm.flxMachinery.Item(ID, 6)))
				SQLCommand.ExecuteNonQuery()
			Next ID
			
			Trans.Commit()
			
		Catch ex As Exception
			' The rollback has its own Try so a failing rollback cannot replace the original error
			' shown next.
			Try
				If Not Trans Is Nothing Then
					Trans.Rollback()
				End If
			Catch
			End Try
			ErrorDialog.Show(ex, Me, False)
			' The Finally block runs before the jump and closes cn, so the retry opens it again.
			GoTo RestartAdd
		Finally
			Try
				If cn.State <> ConnectionState.Closed Then
					cn.Close()
				End If
			Catch ex As Exception
			End Try
		End Try
		
		' Reached only after a commit.
		MainForm.RefreshAllForms()

        If NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then
            RefreshForm()
        End If

        ' Selects the first list item whose code or description starts with the saved code.
        DoSearch(LocalForm.txtCode.Text)
		
		PickedCodeAdded = LocalForm.txtCode.Text
		End Using
		
	End Sub
	
	Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

		Using LocalForm As New frmManufactureWorkCentre
		Dim DA As SqlClient.SqlDataAdapter
		Dim SQLCommand As SqlClient.SqlCommand
		Dim DT As DataTable
		Dim DS As DataSet
		Dim DO1 As SqlClient.SqlCommand
		Dim Row As C1.Win.C1FlexGrid.Row
		Dim Trans As SqlClient.SqlTransaction
        Dim ErrCount As Integer = 100
        Dim Res As String
        Dim RPos As Integer
        Dim ID As Integer

        ' With nothing selected there is no code to load or update.
        If lvwWorkCentres.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Try
			
			If cn.State <> ConnectionState.Open Then
				cn.Open()
			End If
			
			'Fill in the details on Form
			SQLCommand = New SqlClient.SqlCommand("SELECT * FROM tblManWorkCentre WHERE strWCCode = @SQWCCode", cn)
			' The selected item's text is column 0 of tblManWorkCentre, as RefreshForm loads it.
			SQLCommand.Parameters.AddWithValue("@SQWCCode", lvwWorkCentres.SelectedItems(0).Text)
			
			Using DR As SqlClient.SqlDataReader = SQLCommand.ExecuteReader()
			
				' If no row matches, reading DR(0) throws and the Catch reports it and leaves
				' before the dialog is shown.
				DR.Read()
			
				With LocalForm
					.txtCode.Text = DR(0)
					.txtDesc.Text = DR(1)
					.chkInactive.Checked = DR(2)
				End With
			
				DR.Close()
			End Using
			
			' Redraw is turned off while rows are added and turned back on in the Finally block,
			' even on error.
			LocalForm.flxLabour.Redraw = False
			' Rates come back in lngID order. The INNER JOIN loads only rates whose labour code
			' exists in tblManLabour; the LEFT JOIN still loads a labour code that has no centre,
			' leaving its path empty.
			DO1 = New SqlClient.SqlCommand("SELECT WC.strLabCode, LAB.strDesc, WC.decVariableHourly, WC.decFixedSetup, WC.decFixedBreakdown,tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5  FROM tblManWorkCentreLab WC INNER JOIN tblManLabour LAB ON WC.strLabCode = LAB.strLabCode LEFT JOIN tblCenters ON LAB.uidCenterID = tblCenters.uidCenterID WHERE WC.strWCCode = @SQWCCode ORDER BY WC.lngID", cn)
			DO1.Parameters.AddWithValue("@SQWCCode", lvwWorkCentres.SelectedItems(0).Text)
			Using DR1 As SqlClient.SqlDataReader = DO1.ExecuteReader()
			
				Do While DR1.Read
					Row = LocalForm.flxLabour.Rows.Add
					Row.Item(1) = CStr(DR1(0))
					Row.Item(2) = CStr(DR1(1))

	                ' The path in column 3 joins strLvl1 to strLvl5 with backslashes, skipping
	                ' nulls: levels "A", "B", null, "D", null give "A\B\D", and a null first level
	                ' with "B" second gives "\B".
	                Res = ""
	                If Not DR1.IsDBNull(5) Then Res = DR1(5) ' << CR/178/0026 i 

	                For RPos = 6 To 9
	                    If Not DR1.IsDBNull(RPos) Then
	                        Res = Res & "\" & CStr(DR1(RPos))
	                    End If
	                Next RPos

	                Row.Item(3) = Res ' << CR/178/0026 f
	                Row.Item(4) = CDec(DR1(2))
					Row.Item(5) = CDec(DR1(3))
					Row.Item(6) = CDec(DR1(4))
				Loop
			
				DR1.Close()
			End Using
			
			LocalForm.flxMachinery.Redraw = False
			' Same load as the labour grid, joined to tblManMachinery instead.
			DO1 = New SqlClient.SqlCommand("SELECT WC.strMachCode, MACH.strDesc, WC.decVariableHourly, WC.decFixedSetup, WC.decFixedBreakdown ,tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5 FROM tblManWorkCentreMach WC INNER JOIN tblManMachinery MACH ON WC.strMachCode = MACH.strMachCode LEFT JOIN tblCenters ON MACH.uidCenterID = tblCenters.uidCenterID WHERE WC.strWCCode = @SQWCCode ORDER BY WC.lngID", cn)
			DO1.Parameters.AddWithValue("@SQWCCode", lvwWorkCentres.SelectedItems(0).Text)
			Using DR1 As SqlClient.SqlDataReader = DO1.ExecuteReader()
			
				Do While DR1.Read
					Row = LocalForm.flxMachinery.Rows.Add
					Row.Item(1) = CStr(DR1(0))
	                Row.Item(2) = CStr(DR1(1))

	                ' Builds the centre path the same way as for labour rows.
	                Res = ""
	                If Not DR1.IsDBNull(5) Then Res = DR1(5) ' << CR/178/0026 i 

	                For RPos = 6 To 9
	                    If Not DR1.IsDBNull(RPos) Then
	                        Res = Res & "\" & CStr(DR1(RPos))
	                    End If
	                Next RPos

	                Row.Item(3) = Res ' << CR/178/0026 f
	                Row.Item(4) = CDec(DR1(2))
					Row.Item(5) = CDec(DR1(3))
					Row.Item(6) = CDec(DR1(4))
				Loop
			
				DR1.Close()
			End Using
			
		Catch ex As Exception
			ErrorDialog.Show(ex, Me, False)
			' The Finally block still runs, restoring redraw and closing cn.
			Exit Sub
		Finally
			
			LocalForm.flxLabour.Redraw = True
			LocalForm.flxMachinery.Redraw = True
			
			Try
				If cn.State <> ConnectionState.Closed Then
					cn.Close()
				End If
			Catch ex As Exception
			End Try
			
		End Try
		
' The dialog opens with the loaded values; after a failed save control returns here with the
' user's edits still in the form.
RestartEdit: 
		
		If LocalForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
			Exit Sub
		End If
		
		Trans = Nothing
		
		Try
			
			If cn.State <> ConnectionState.Open Then
				cn.Open()
			End If
			
			Trans = cn.BeginTransaction
			
			' The code itself may change, so the row is found by the old code taken from the list
			' selection.
			SQLCommand = New SqlClient.SqlCommand("UPDATE tblManWorkCentre SET " & "strWCCode = @SQWCCode," & "strDesc = @SQDesc," & "bitInactive = @SQInactive " & "WHERE strWCCode = @SQOldWCCode", cn, Trans)
			
			SQLCommand.Parameters.AddWithValue("@SQWCCode", LocalForm.txtCode.Text)
			SQLCommand.Parameters.AddWithValue("@SQDesc", LocalForm.txtDesc.Text)
			SQLCommand.Parameters.AddWithValue("@SQInactive", LocalForm.chkInactive.Checked)
			SQLCommand.Parameters.AddWithValue("@SQOldWCCode", lvwWorkCentres.SelectedItems(0).Text)
			
			SQLCommand.ExecuteNonQuery()
			
			
			' Jobs and both sides of job transfers are moved to the new code in the same
			' transaction; when the code is unchanged these statements write back the same value.
			SQLCommand = New SqlClient.SqlCommand("UPDATE tblManJob SET " & "strWCCode = @SQWCCode " & "WHERE strWCCode = @SQOldWCCode", cn, Trans)
			SQLCommand.Parameters.AddWithValue("@SQWCCode", LocalForm.txtCode.Text)
			SQLCommand.Parameters.AddWithValue("@SQOldWCCode", lvwWorkCentres.SelectedItems(0).Text)
			SQLCommand.ExecuteNonQuery()
			
			SQLCommand = New SqlClient.SqlCommand("UPDATE tblManJobTransfer SET strWCCodeFrom = @SQWCCode WHERE strWCCodeFrom = @SQOldWCCode", cn, Trans)
			SQLCommand.Parameters.AddWithValue("@SQWCCode", LocalForm.txtCode.Text)
			SQLCommand.Parameters.AddWithValue("@SQOldWCCode", lvwWorkCentres.SelectedItems(0).Text)
			SQLCommand.ExecuteNonQuery()
			
			SQLCommand = New SqlClient.SqlCommand("UPDATE tblManJobTransfer SET strWCCodeTo = @SQWCCode WHERE strWCCodeTo = @SQOldWCCode", cn, Trans)
			SQLCommand.Parameters.AddWithValue("@SQWCCode", LocalForm.txtCode.Text)
			SQLCommand.Parameters.AddWithValue("@SQOldWCCode", lvwWorkCentres.SelectedItems(0).Text)
			SQLCommand.ExecuteNonQuery()
			
			' Rates are rebuilt rather than compared: rows stored under the old code are deleted
			' and every grid row is inserted again.
			SQLCommand = New SqlClient.SqlCommand("DELETE FROM tblManWorkCentreLab " & "WHERE strWCCode = @SQWCCode", cn, Trans)
			
			' The rate rows still carry the old code, so they are deleted by it, while the inserts
			' below store the new code.
			SQLCommand.Parameters.AddWithValue("@SQWCCode", lvwWorkCentres.SelectedItems(0).Text)
			
			SQLCommand.ExecuteNonQuery()
			
			SQLCommand = New SqlClient.SqlCommand("DELETE FROM tblManWorkCentreMach " & "WHERE strWCCode = @SQWCCode", cn, Trans)
			
			SQLCommand.Parameters.AddWithValue("@SQWCCode", lvwWorkCentres.SelectedItems(0).Text)
			
			SQLCommand.ExecuteNonQuery()
			
			SQLCommand = New SqlClient.SqlCommand("INSERT INTO tblManWorkCentreLab ([strWCCode], [strLabCode], [decVariableHourly], [decFixedSetup], [decFixedBreakdown]) VALUES (@SQWCCode, @SQLabCode, @SQVariableHourly, @SQFixedSetup, @SQFixedBreakdown)", cn, Trans)
			
			' Rate rows are saved exactly as in the add path, starting at row 1.
			For ID = 1 To LocalForm.flxLabour.Rows.Count - 1
				SQLCommand.Parameters.Clear()
				SQLCommand.Parameters.AddWithValue("@SQWCCode", LocalForm.txtCode.Text)
				SQLCommand.Parameters.AddWithValue("@SQLabCode", CStr(LocalForm.flxLabour.Item(ID, 1)))
				SQLCommand.Parameters.AddWithValue("@SQVariableHourly", CDec(LocalForm.flxLabour.Item(ID, 4)))
				SQLCommand.Parameters.AddWithValue("@SQFixedSetup", CDec(LocalForm.flxLabour.Item(ID, 5)))
				SQLCommand.Parameters.AddWithValue("@SQFixedBreakdown", CDec(LocalForm.flxLabour.Item(ID, 6)))
				SQLCommand.ExecuteNonQuery()
			Next ID
			
			SQLCommand = New SqlClient.SqlCommand("INSERT INTO tblManWorkCentreMach ([strWCCode], [strMachCode], [decVariableHourly], [decFixedSetup], [decFixedBreakdown]) VALUES (@SQWCCode, @SQMachCode, @SQVariableHourly, @SQFixedSetup, @SQFixedBreakdown)", cn, Trans)
			
			For ID = 1 To LocalForm.flxMachinery.Rows.Count - 1
				SQLCommand.Parameters.Clear()
				SQLCommand.Parameters.AddWithValue("@SQWCCode", LocalForm.txtCode.Text)
				SQLCommand.Parameters.AddWithValue("@SQMachCode", CStr(LocalForm.flxMachinery.Item(ID, 1)))
				SQLCommand.Parameters.AddWithValue("@SQVariableHourly", CDec(LocalForm.flxMachinery.Item(ID, 4)))
				SQLCommand.Parameters.AddWithValue("@SQFixedSetup", CDec(LocalForm.flxMachinery.Item(ID, 5)))
				SQLCommand.Parameters.AddWithValue("@SQFixedBreakdown", CDec(LocalForm.flxMachinery.Item(ID, 6)))
				SQLCommand.ExecuteNonQuery()
			Next ID
			
			Trans.Commit()
			
			' These run only after the commit succeeds.
			MainForm.RefreshAllForms()

	        If NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then
	            RefreshForm()
	        End If

	        DoSearch(LocalForm.txtCode.Text)
			
		Catch ex As Exception
			Try
				If Not Trans Is Nothing Then
					Trans.Rollback()
				End If
			Catch
			End Try
			ErrorDialog.Show(ex, Me, False)
			' Shows the dialog again with the user's edits; cn is closed by the Finally block
			' first.
			GoTo RestartEdit
		Finally
			Try
				If cn.State <> ConnectionState.Closed Then
					cn.Close()
				End If
			Catch ex As Exception
			End Try
		End Try
		End Using
		
	End Sub
	
	Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

		Dim SQLCommand As SqlClient.SqlCommand
		
		If lvwWorkCentres.SelectedItems.Count = 0 Then
			Exit Sub
		End If
		
		' Answering No leaves the record untouched.
		If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
			Exit Sub
		End If
		
		Try
			
			If cn.State <> ConnectionState.Open Then
				cn.Open()
			End If
			
			' A single statement against tblManWorkCentre only, so no transaction is opened here.
			SQLCommand = New SqlClient.SqlCommand("DELETE FROM tblManWorkCentre " & "WHERE strWCCode = @SQWCCode", cn)
			
			SQLCommand.Parameters.AddWithValue("@SQWCCode", lvwWorkCentres.SelectedItems(0).Text)
			
			SQLCommand.ExecuteNonQuery()
			
			' No DoSearch follows, since the deleted code is no longer in the list.
			MainForm.RefreshAllForms()
			
	        If NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn Then
	            RefreshForm()
	        End If
			
		Catch ex As Exception
			ErrorDialog.Show(ex, Me, False)
			Exit Sub
		Finally
			
			Try
				
				If cn.State <> ConnectionState.Closed Then
					cn.Close()
				End If
				
			Catch ex As Exception
			End Try
			
		End Try

    End Sub
	
	Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
		
		DoSearch()
		
	End Sub
	
	Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
		
		' Each keystroke searches the items already loaded; no query is sent.
		DoSearch()
		
	End Sub
	
	Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
		
		' RefreshForm reads btnInactive.Checked to decide whether inactive work centres are
		' listed.
		RefreshForm()
		
	End Sub
	
	Private Sub lvwWorkCentres_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwWorkCentres.ItemActivate
		
		' Activating an item opens it through the edit button's handler.
		btnEdit.PerformClick()
		
	End Sub
	
	Private Sub lvwWorkCentres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwWorkCentres.KeyDown
		
		' Deletion by key goes through the button, so it still asks for confirmation and does
		' nothing while the button is disabled.
		If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
			If Not lvwWorkCentres.SelectedItems.Count = 0 Then
				btnDelete.PerformClick()
			End If
		End If
		
	End Sub
	
	Sub RefreshForm()
		' The selection is remembered by position, not by code, and restored after the reload,
		' limited to the last item: with item 7 selected and only 5 items loaded, item 4 is
		' selected.
		Dim PrevItem As Integer = -1
		
		If lvwWorkCentres.SelectedItems.Count > 0 Then
			PrevItem = lvwWorkCentres.SelectedItems(0).Index
		End If
		
		Try
			
			
			If cn.State <> ConnectionState.Open Then
				cn.Open()
			End If
			
            lvwWorkCentres.BeginUpdate()
            lvwWorkCentres.Items.Clear()

            Dim SQLCommand As New SqlClient.SqlCommand
			SQLCommand.Connection = cn


			' Unless inactive centres are requested, only rows with bitInactive = 0 are read.
			If Not btnInactive.Checked Then
				SQLCommand.CommandText = "SELECT * FROM tblManWorkCentre WHERE bitInactive = 0 ORDER BY strWCCode"
			Else
				SQLCommand.CommandText = "SELECT * FROM tblManWorkCentre ORDER BY strWCCode"
			End If
			
			
			Using DR As SqlClient.SqlDataReader = SQLCommand.ExecuteReader

	            While DR.Read
	                ' Column 0 is the code and column 1 the description; column 2, the inactive
	                ' flag, picks image 0 for active and 1 for inactive.
	                With lvwWorkCentres.Items.Add(CStr(DR(0)))
	                    .SubItems.Add(CStr(DR(1)))
	                    If CBool(DR(2)) = False Then
	                        .ImageIndex = 0
	                    Else
	                        .ImageIndex = 1
	                    End If
	                End With
	            End While
			
				DR.Close()
			End Using
			
        Catch ex As Exception
            ' On error the list is emptied so a partly loaded list is not shown.
            lvwWorkCentres.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally

            ' Pairs with BeginUpdate on both the success and the error path.
            lvwWorkCentres.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

        ' Restoring the selection has its own Try, and errors in it are ignored.
        Try
            If PrevItem = -1 Then
                Exit Try
            End If

            If lvwWorkCentres.Items.Count = 0 Then
                Exit Try
            End If

            If PrevItem > lvwWorkCentres.Items.Count - 1 Then
                PrevItem = lvwWorkCentres.Items.Count - 1
            End If

            lvwWorkCentres.Items(PrevItem).Selected = True
            ' Scrolling to the last item and then back to the restored one tends to leave it near
            ' the top of the view rather than the bottom.
            lvwWorkCentres.EnsureVisible(lvwWorkCentres.Items.Count - 1)
            lvwWorkCentres.EnsureVisible(PrevItem)
        Catch
        End Try
	End Sub
	
	
	Private Sub DoSearch(Optional ByVal SearchText As String = "")
		' With neither an argument nor search text there is nothing to match, and the current
		' selection is kept.
		If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then
			Exit Sub
		End If

        Dim SrchText As String = ""
        ' An explicit argument, as passed after add or edit, wins over the search box.
        If Len(SearchText) > 0 Then
            SrchText = SearchText
        Else
            SrchText = txtSearch.Text
        End If

		Dim lstItem As ListViewItem
		Dim I As Integer
		
		Try
			For I = 0 To lvwWorkCentres.Items.Count - 1
				lstItem = lvwWorkCentres.Items.Item(I)
				' Matches a case-insensitive prefix of the code first, then of the description,
				' and stops at the first matching item in list order: "mc" matches "MC01". A
				' search longer than the text never matches, since Mid then returns the whole
				' shorter string.
				If StrComp(SrchText, Mid(lstItem.Text, 1, Len(SrchText)), CompareMethod.Text) = 0 Then
					lstItem.Selected = True
					' Scrolls to the end first so the match ends up near the top of the view.
					lvwWorkCentres.EnsureVisible(lvwWorkCentres.Items.Count - 1)
					lstItem.EnsureVisible()
					Exit For
				ElseIf StrComp(SrchText, Mid(lstItem.SubItems(1).Text, 1, Len(SrchText)), CompareMethod.Text) = 0 Then
					lstItem.Selected = True
					lvwWorkCentres.EnsureVisible(lvwWorkCentres.Items.Count - 1)
					lstItem.EnsureVisible()
					Exit For
				End If
			Next 
		Catch
		End Try
	End Sub
End Class
End Namespace
