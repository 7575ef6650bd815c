' Shows a dialog where the user chooses how a journal entry is allocated to profit centers:
' manually, or from a saved template. The constructor flags decide three things: whether the form
' may close without a choice, whether last-year tables are read, and whether a journal with
' nothing to allocate returns No silently. With the template option, OK reads the journal's
' center-eligible lines into oCenter and gives each line one center line per template row. It then
' checks every template center against account security for each line. GoodToGo enables OK only
' when a usable choice exists.
Imports NorreLio.Palladium
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
Public Class frmCentersAllocMenu
	''' <summary>
	''' When True, FormClosing blocks any close that is not OK, and a failed template load leaves
	''' the form open instead of returning No.
	''' </summary>
	Private blnCenterAllocFull As Boolean = False
	''' <summary>
	''' Switches both queries in the template path to the tblJournalEntLY and tblAccountsLY tables.
	''' </summary>
	Private blnUseLastYear As Boolean = False
	Private JournalEntry As Long = 0
	''' <summary>
	''' When True, a journal with no allocatable lines ends with DialogResult No and no error
	''' dialog.
	''' </summary>
	Private SuppressNothingToDoMessages As Boolean = False
	''' <summary>
	''' This form only assigns it in the template path, so choosing the manual option leaves it as
	''' it was.
	''' </summary>
	Public oCenter As clCenters
	Public Sub New(ByVal FullCenterAllocation As Boolean, ByVal blnLastYear As Boolean,
							 ByVal SuppressNothingToDoMessages As Boolean, ByVal lngJournalEntry As Long)

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		blnCenterAllocFull = FullCenterAllocation
		blnUseLastYear = blnLastYear
		JournalEntry = lngJournalEntry
		' Me is required because the parameter has the same name as the field and would otherwise
		' shadow it.
		Me.SuppressNothingToDoMessages = SuppressNothingToDoMessages
	End Sub

	Private Sub frmCentersAllocMenu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
		Handles Me.FormClosing
		' This check also catches the Cancel button and the window's close box, so under full
		' allocation only a successful OK can close the form.
		If blnCenterAllocFull = True AndAlso Me.DialogResult <> Windows.Forms.DialogResult.OK Then
			MessageBox.Show("Your System Administrator has Determined that Full Allocation is Required. Please Select an Allocation Option and Continue.",
							Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
			e.Cancel = True
		End If
	End Sub

	Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click

		'if we made it this far then we are good to go. 
		If optTemplate.Checked = True Then
			'if we selected a template we need to set up the centers object from the transaction and pull items from the template
			'and set a total percentage of 100%. 
			Try
				oCenter = New clCenters
				Dim cm As New SqlCommand
				cm.Connection = cn
				If blnUseLastYear = False Then
					' The filter keeps only accounts that allow centers and are not type 3, so the
					' type branches below expect types 1, 2, 4 or 5.
					cm.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount FROM tblJournalEnt as a " &
													"INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber WHERE (a.lngJourID = @SQJournal) " &
													"AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 1 AND intAccType <> 3))"
				Else
					cm.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount FROM tblJournalEntLY as a " &
													"INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber WHERE (a.lngJourID = @SQJournal) " &
													"AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 1 AND intAccType <> 3))"
				End If
				cm.Parameters.AddWithValue("@SQJournal", JournalEntry)
				Dim CenterIds As String
				Using sqlDR As SqlClient.SqlDataReader = cm.ExecuteReader
					If sqlDR.HasRows = False Then
						sqlDR.Close()
						' Exit Sub inside the Try skips the final OK, so the caller sees No and
						' oCenter is left partly built.
						If SuppressNothingToDoMessages = False Then
							Throw New CentersAllocationException("No amounts that are able to be allocated to a center were generated from this transaction and therefore it cannot be allocated to a profit center.")
						End If
						DialogResult = Windows.Forms.DialogResult.No
						Exit Sub
					End If
					Do While sqlDR.Read
						Dim newCenterLine As New clCenterLines
						newCenterLine.JournalLineNo = sqlDR.Item(0)
						newCenterLine.AcctNumber = sqlDR.Item(1)
						newCenterLine.AcctDescription = sqlDR.Item(2)
						newCenterLine.AccountType = sqlDR.Item(3)
						' Each line's amount goes into exactly one column by account type. For
						' example, a type 4 line with decAmount 250 gets Revenue 250 and zeros
						' elsewhere.
						If newCenterLine.AccountType = 5 Then
							newCenterLine.Expense = sqlDR.Item(4)
							newCenterLine.Revenue = 0
							newCenterLine.Asset = 0
							newCenterLine.Liability = 0
						ElseIf newCenterLine.AccountType = 4 Then
							newCenterLine.Expense = 0
							newCenterLine.Revenue = sqlDR.Item(4)
							newCenterLine.Asset = 0
							newCenterLine.Liability = 0
						ElseIf newCenterLine.AccountType = 2 Then
							newCenterLine.Expense = 0
							newCenterLine.Revenue = 0
							newCenterLine.Asset = 0
							newCenterLine.Liability = sqlDR.Item(4)
						ElseIf newCenterLine.AccountType = 1 Then
							newCenterLine.Expense = 0
							newCenterLine.Revenue = 0
							newCenterLine.Asset = sqlDR.Item(4)
							newCenterLine.Liability = 0
						Else
							' Like every other failure in this block, this is caught below and
							' shown in the error dialog.
							Throw New ArgumentException("Wrong Account Type in Center Allocation")
						End If
						oCenter.Add(newCenterLine)
					Loop
					sqlDR.Close()
				End Using

				' Collects one ID per template row for each journal line, duplicates included. For
				' example, two journal lines and template centers A and B give "A,B,A,B,".
				CenterIds = ""
				'load up the template and add in the percentages. 
				Dim sqCommand As New SqlClient.SqlCommand("SELECT * FROM tblCentersTDT WHERE strTemplate = @SQTemplate", cn)
				sqCommand.Parameters.AddWithValue("@SQTemplate", cboTemplate.Text)
				Using sqlDR As SqlClient.SqlDataReader = sqCommand.ExecuteReader
					If sqlDR.HasRows = False Then
						sqlDR.Close()
						Throw New CentersAllocationException("No allocation items found in template. Please check your template and try again.")
					End If
					' Each template row is copied onto every journal line, taking its center ID
					' from column 1 and its percent from column 2. Amounts stay 0, and percentages
					' are used exactly as stored in the template.
					Do While sqlDR.Read
						For Each oCenterLine As clCenterLines In oCenter
							Dim newLine As New clCenterLine
							newLine.CenterDesc = ""
							newLine.Amount = 0
							newLine.Percent = sqlDR.Item(2)
							newLine.CenterID = sqlDR.Item(1)
							oCenterLine.Add(newLine)
							CenterIds &= newLine.CenterID.ToString & ","
						Next
					Loop
					sqlDR.Close()
				End Using
				' For every journal line, checks that each template center is active, has an
				' active top level, and has a tblCenterAccts row for that line's GL number.
				For Each oCenterLine As clCenterLines In oCenter
					'check if we have any issues with account security
					If cn.State <> ConnectionState.Open Then
						cn.Open()
					End If
					Dim cmAcc As New SqlCommand
					cmAcc.Connection = cn
					cmAcc.CommandText = "SELECT tblCenters.uidCenterID,ISEnabled=CASE WHEN tblCenterAccts.lngId IS NULL THEN 0 ELSE 1 END " &
																"FROM tblCenters LEFT JOIN tblCenterAccts ON tblCenterAccts.uidCenterID=tblCenters.uidCenterID AND intGLNumber=@SQintGLNumber " &
																"WHERE (bitInactive = 0) AND strLvl1 IN (SELECT strLvl1 FROM tblCenters WHERE (strLvl2 IS NULL) AND (bitInactive = 0)) " &
																"AND tblCenters.uidCenterID IN (SELECT [Value] From dbo.fnSplitStringAsTable(@SQCenterIds,',')) " &
																"ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
					cmAcc.Parameters.AddWithValue("@SQintGLNumber", oCenterLine.AcctNumber)
					' Drops the trailing comma. This is never reached with an empty string,
					' because both readers above must have had rows.
					cmAcc.Parameters.AddWithValue("@SQCenterIds", CenterIds.Substring(0, CenterIds.Length - 1))
					Dim daAcc As New SqlClient.SqlDataAdapter(cmAcc)
					Dim dtAcc As New DataTable
					daAcc.Fill(dtAcc)

					' A single center lacking account security for any line rejects the whole
					' template.
					If dtAcc.Select("IsEnabled = 0").Length > 0 Then
						Throw New CentersAllocationException("You cannot select this template as Selected Profit Centres do not have the required Account Security.")
					End If


				Next


			Catch ex As Exception
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
				' Under full allocation the form stays open so the user can choose again.
				' Otherwise No closes the modal form as not allocated.
				If blnCenterAllocFull = True Then
					MessageBox.Show("Your System Administrator has Determined that Full Allocation is Required. Please Complete the Remainder Allocations and Try Again.",
																Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				Else
					DialogResult = Windows.Forms.DialogResult.No
					Exit Sub
				End If
			End Try

		End If
		' Reached directly for the manual option, or after the template allocation was built and
		' passed the security check.
		DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
		' Under full allocation, FormClosing cancels this close and shows its message instead.
		DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub optTemplate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTemplate.CheckedChanged
		GoodToGo()
		' The template combo can only be used while the template option is selected.
		cboTemplate.Enabled = optTemplate.Checked
	End Sub

	Private Sub optManually_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optManually.CheckedChanged
		GoodToGo()
	End Sub

	Private Sub cboTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTemplate.SelectedIndexChanged
		GoodToGo()
	End Sub

	''' <summary>
	''' If neither option is checked, OK_Button keeps whatever enabled state it already had.
	''' </summary>
	Private Sub GoodToGo()
		If optManually.Checked = True Then
			OK_Button.Enabled = True
		ElseIf optTemplate.Checked = True Then
			' A template option with nothing selected in the combo would leave nothing to
			' allocate, so OK stays disabled.
			If cboTemplate.SelectedIndex < 0 Then
				OK_Button.Enabled = False
			Else
				OK_Button.Enabled = True
			End If
		End If
	End Sub
End Class
End Namespace
