' Lets the user allocate a posted journal entry's amounts to profit centers, all from within the
' constructor. The transaction date picks the current-year or last-year tables. If center rows
' already exist, the allocation editor opens on them. Otherwise the code checks for allocatable
' lines and shows a template menu. From there the user either edits manually or has
' template-derived center rows inserted inside one SQL transaction.
Namespace NorreLio.PalladiumEnterprise
Public Class clCentersAlloc
	''' <summary>
	''' New Instance of clCentersAlloc.
	''' </summary>
	''' <param name="JournalEntry">The journal ID to be allocated.</param>
	''' <param name="TransactionDate">The date of the transaction.</param>
	Public Sub New(ByVal JournalEntry As Long, ByVal TransactionDate As Date, ByRef OwnerForm As Windows.Forms.Form, ByVal SuppressNothingToDoMessages As Boolean, ByVal FullCenterAllocation As Boolean)
		Dim bLY As Boolean
		Try
			' Dates before the last-year start are rejected, because only the current and LY table
			' sets are ever queried below.
			If TransactionDate < Palladium.Common.Settings.mSysVariables.dteLYStarted Then Throw New Palladium.Common.Settings.CentersAllocationException("Allocations can only be performed / viewed on transactions that took place in the current year or previous year periods only.")
			' bLY selects the LY-suffixed tables in every query, for example when the date falls
			' after the last-year start but before the current year began.
			If TransactionDate < Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then bLY = True Else bLY = False
			' A zero ID means nothing was posted; with messages suppressed the constructor returns
			' quietly before cn is opened.
			If JournalEntry = 0 Then
				If SuppressNothingToDoMessages = False Then Throw New Palladium.Common.Settings.CentersAllocationException("No journal entries were generated from this transaction and therefore it cannot be allocated to a profit center.")
				Exit Sub
			End If
		Catch ex As Exception
			Throw ex
		End Try

		Try
			If cn.State <> ConnectionState.Open Then cn.Open()
			Dim comAlloc As SqlClient.SqlCommand = New SqlClient.SqlCommand
			comAlloc.Connection = cn
			If bLY = False Then
				comAlloc.CommandText = "SELECT COUNT(lngJourID) FROM tblCenterEnt WHERE lngJourID = @SQJournal"
			Else
				comAlloc.CommandText = "SELECT COUNT(lngJourID) FROM tblCenterEntLY WHERE lngJourID = @SQJournal"
			End If
			comAlloc.Parameters.AddWithValue("@SQJournal", JournalEntry)
			' Center rows already exist for this journal, so the editor is opened on them instead
			' of offering the template menu.
			If CInt(comAlloc.ExecuteScalar) > 0 Then
				Using frmPop As frmCentersAllocations = New frmCentersAllocations(JournalEntry, bLY, FullCenterAllocation, SuppressNothingToDoMessages)

					' When suppressed, the form only appears if CheckAllocatedFull_LoadAllocation
					' returns True; otherwise it is closed unseen and disposed by Using.
					If SuppressNothingToDoMessages = True Then
						If frmPop.CheckAllocatedFull_LoadAllocation = True Then
							frmPop.ShowDialog(OwnerForm)
						Else
							frmPop.Close()
						End If
					Else
						frmPop.ShowDialog(OwnerForm)
					End If
				End Using

				Exit Sub
			End If
			' Counts journal lines whose account allows centers and whose type is not 3; a count
			' of zero means there is nothing to allocate.
			Dim comAllocCheck As SqlClient.SqlCommand = New SqlClient.SqlCommand
			comAllocCheck.Connection = cn
			If bLY = False Then
				comAllocCheck.CommandText = "SELECT COUNT(intLineNum) " & _
				                            "FROM tblJournalEnt WHERE (lngJourID = @SQJournal) AND (intGLNumber IN " & _
				                            "(SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 1 AND intAccType <> 3))"
			Else
				comAllocCheck.CommandText = "SELECT COUNT(intLineNum) " & _
				                            "FROM tblJournalEntLY WHERE (lngJourID = @SQJournal) AND (intGLNumber IN " & _
				                            "(SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 1 AND intAccType <> 3))"
			End If
			comAllocCheck.Parameters.AddWithValue("@SQJournal", JournalEntry)
			If CInt(comAllocCheck.ExecuteScalar) <= 0 Then
				If SuppressNothingToDoMessages = False Then Throw New Palladium.Common.Settings.CentersAllocationException("No amounts that are able to be allocated to a center were generated from this transaction and therefore it cannot be allocated to a profit center.")
				Exit Sub
			End If

			Using frmCentAlloc As frmCentersAllocMenu = New frmCentersAllocMenu(FullCenterAllocation, bLY, SuppressNothingToDoMessages, JournalEntry)
				Dim comTemplates As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strTemplate FROM tblCentersT WHERE bitInactive = 0 ORDER BY strTemplate", cn)

				Using drTemplates As SqlClient.SqlDataReader = comTemplates.ExecuteReader
					While drTemplates.Read
						frmCentAlloc.cboTemplate.Items.Add(CStr(drTemplates.Item(0)))
					End While
					' The reader is closed before further commands run on cn, because a
					' SqlConnection without MARS allows only one open reader.
					drTemplates.Close()
				End Using

				' Any result other than OK leaves without writing anything.
				If frmCentAlloc.ShowDialog(OwnerForm) <> Windows.Forms.DialogResult.OK Then
					Exit Sub
				End If

				If frmCentAlloc.optManually.Checked = True Then
					Using frmManAlloc As frmCentersAllocations = New frmCentersAllocations(JournalEntry, bLY, FullCenterAllocation, SuppressNothingToDoMessages)
						If SuppressNothingToDoMessages = True Then
							If frmManAlloc.CheckAllocatedFull_LoadAllocation = True Then
								frmManAlloc.ShowDialog(OwnerForm)
							Else
								frmManAlloc.Close()
							End If
						Else
							frmManAlloc.ShowDialog(OwnerForm)
						End If
					End Using
				ElseIf frmCentAlloc.optTemplate.Checked = True Then
					frmCentAlloc.oCenter.CalcAmountsInEachObject()

					Dim cmdTrans As SqlClient.SqlTransaction = Nothing

					Try
						' Every insert shares this transaction, so a failure on any line leaves no
						' partial allocation. SqlClient requires each command to carry the
						' transaction.
						cmdTrans = cn.BeginTransaction
						Dim comTemplate As SqlClient.SqlCommand = New SqlClient.SqlCommand
						comTemplate.Connection = cn
						comTemplate.Transaction = cmdTrans
						If bLY = False Then
							comTemplate.CommandText = "INSERT INTO tblCenterEnt (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
							                          "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
						Else
							comTemplate.CommandText = "INSERT INTO tblCenterEntLY (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
							                          "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
						End If
						' One row is inserted per center line, tagged with the outer journal
						' line's number.
						Dim oT As clCenterLines
						For Each oT In frmCentAlloc.oCenter
							Dim oTC As clCenterLine
							For Each oTC In oT
								' The same command is reused for each row, so its parameters are
								' cleared first; otherwise the names would be added twice.
								comTemplate.Parameters.Clear()
								comTemplate.Parameters.AddWithValue("@SQuidCenterID", oTC.CenterID)
								comTemplate.Parameters.AddWithValue("@SQlngJourID", JournalEntry)
								comTemplate.Parameters.AddWithValue("@SQintLineNum", oT.JournalLineNo)
								comTemplate.Parameters.AddWithValue("@SQdecAmount", oTC.Amount)
								' For expense and cost-of-sales lines, 150 gives debits 0 and
								' credits 150, while -150 gives debits 150 and credits 0. Income
								' and liability lines do the opposite. A zero amount, or any other
								' account type, throws and rolls everything back.
								If oT.AccountType = Palladium.Common.Settings.mEnums.PL_AccountType.OperatingExpense Or oT.AccountType = Palladium.Common.Settings.mEnums.PL_AccountType.CostOfSales Then
									Dim decAmount As Decimal = oTC.Amount
									If decAmount > 0 Then
										comTemplate.Parameters.AddWithValue("@SQdecDebits", 0D)
										comTemplate.Parameters.AddWithValue("@SQdecCredits", decAmount)
									ElseIf decAmount < 0 Then
										decAmount = decAmount * -1
										comTemplate.Parameters.AddWithValue("@SQdecDebits", decAmount)
										comTemplate.Parameters.AddWithValue("@SQdecCredits", 0D)
									Else
										Throw New ArgumentException("Amount can't be zero in allocations.")
									End If
								ElseIf oT.AccountType = Palladium.Common.Settings.mEnums.PL_AccountType.Income Or oT.AccountType = Palladium.Common.Settings.mEnums.PL_AccountType.Liability Then
									Dim decAmount As Decimal = oTC.Amount
									If decAmount > 0 Then
										comTemplate.Parameters.AddWithValue("@SQdecDebits", decAmount)
										comTemplate.Parameters.AddWithValue("@SQdecCredits", 0D)
									ElseIf decAmount < 0 Then
										decAmount = decAmount * -1
										comTemplate.Parameters.AddWithValue("@SQdecDebits", 0D)
										comTemplate.Parameters.AddWithValue("@SQdecCredits", decAmount)
									Else
										Throw New ArgumentException("Amount can't be zero in allocations.")
									End If
								Else
									Throw New ArgumentException("Account Type cannot be Equity in Centers Allocations.")
								End If
								Dim strComment As String = ""
								strComment = PL_oCurrentUser.UserName & " - "
								strComment = strComment & Format(Date.Today, "SHORT DATE")
								' The comment is the user name, a dash and today's short date, cut
								' to at most 50 characters.
								strComment = Mid(strComment, 1, 50)
								comTemplate.Parameters.AddWithValue("@SQstrComment", strComment)
								comTemplate.ExecuteNonQuery()
							Next
						Next
						cmdTrans.Commit()
					Catch ex As Exception
						Try
							' Rollback errors are swallowed so that the original exception is the
							' one rethrown.
							If cmdTrans IsNot Nothing Then cmdTrans.Rollback()
						Catch
						End Try
						Throw ex
					End Try
				End If
			End Using
		Catch ex As Exception
			Throw ex
		Finally
			Try
				' The Finally closes cn on every exit from this block, whether or not it was open
				' on entry.
				If cn.State <> ConnectionState.Closed Then cn.Close()
			Catch
			End Try
		End Try

	End Sub
End Class
End Namespace
