' Spreads an additional landed cost over the rows of grid flxAdjustment, picks the GL account that
' the cost is charged to, and shows that account's balance. On load the account is prefilled from
' clLinkedAccounts when the user may access it, and FetchAdditionalCosts folds any earlier
' additional costs into each row's costs. Edits to grid columns 7, 8 and 9 keep each other
' consistent through flxAdjustment_AfterEdit, which then runs CalcTotals, CalcUnallocated and
' GoodToGo. cmdGo spreads nudAutoAmount over the rows by cost or by quantity. Every database step
' shares mSystemVariables.cn: it opens the connection if needed and closes it in a Finally block.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmPurchasesLanded
	Private oLinkedAccounts As clLinkedAccounts
	''' <summary>
	''' Set when the linked accounts throw LinkedAccountsNotSetupException on load. cmdFind1 then
	''' offers to save the picked account as the default, and clears this flag once the save
	''' succeeds.
	''' </summary>
	Private blnAddCostNotSetup As Boolean = False
	Private Sub frmPurchasesLanded_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		' The limits are set before Value, so the session date is checked against the new range.
		' Setting Value also raises ValueChanged, which runs GoodToGo.
		dtpBuildDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
		dtpBuildDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed
		dtpBuildDate.Value = Settings.mSysVariables.dteSessionDate
		OK_Button.Text = mSystemVariables.PL_NameRecord

		Dim intDpix As Integer
		Try
			Dim oAccSecurity As New clAcctSecurity

			oLinkedAccounts = New clLinkedAccounts(Settings.mSysVariables.dteSessionDate, Nothing)
			' The account is prefilled only when the user has access to it. Otherwise the box
			' stays empty and GoodToGo keeps OK disabled until an account is picked.
			If oAccSecurity.GLAccountAccess(oLinkedAccounts.AdditionalCost, mSystemVariables.PL_oCurrentUser.UserName) = True Then
				txtAcct1.Text = oLinkedAccounts.AdditionalCost
				txtDesc1.Text = oLinkedAccounts.AdditionalCostDESC
			Else
				txtAcct1.Text = ""
				txtDesc1.Text = ""
			End If
			' Any failure in the balance lookup is swallowed, for example a DBNull balance that
			' cannot convert to Decimal. The label then keeps its designer text.
			Try
				If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

				Dim cmdGetAccounts As New SqlClient.SqlCommand("SELECT decBalance FROM tblAccounts WHERE intGLNumber = @SQAcct", mSystemVariables.cn)
				cmdGetAccounts.Parameters.AddWithValue("@SQAcct", Settings.mSysFunctions.GetAccountNumber(txtAcct1.Text))

				Dim DBValue As Decimal = cmdGetAccounts.ExecuteScalar
				lblAccountBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(DBValue, mSystemVariables.PL_HomeCurrencyCode)
			Catch
			Finally
				Try
					If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
				Catch
				End Try
			End Try
			GoodToGo()
		Catch ex As Settings.LinkedAccountsNotSetupException
            blnAddCostNotSetup = True
		Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
		End Try

		' This runs after the Try block, so earlier costs are loaded even when the linked accounts
		' failed. It works on whatever rows the grid holds when the form loads.
		FetchAdditionalCosts()
		Using graphicsPdffont As Graphics = Me.CreateGraphics()
			intDpix = graphicsPdffont.DpiX
			Dim intDpiy As Integer = graphicsPdffont.DpiY
		End Using
		' Fonts are resized only when the horizontal DPI lies strictly between 100 and 125. For
		' example, 120 resizes, while 96 and 144 do not.
		If 100 < intDpix And intDpix < 125 Then
			Dim NewFormFonts As New List(Of String)
			Dim oFontClass As New FontResize
			oFontClass.ChangeFontSize(Me, NewFormFonts)
		End If
	End Sub

	Private Sub txtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
		GoodToGo()
	End Sub

	Private Sub dtpBuildDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpBuildDate.ValueChanged
		GoodToGo()
	End Sub

	Private Sub cmdFind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
		Dim frmAccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.LandedCost, False, False, "", "", Settings.mEnums.PL_DepartmentReq.NotRequired, DateTime.MinValue, False, "", Nothing, False)
		If frmAccountPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			txtAcct1.Text = frmAccountPicker.strPickedAcctDeptString
			txtDesc1.Text = frmAccountPicker.strPickedAccountDesc

			Try
				If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

				Dim cmdGetAccounts As New SqlClient.SqlCommand("SELECT decBalance FROM tblAccounts WHERE intGLNumber = @SQAcct", mSystemVariables.cn)
				cmdGetAccounts.Parameters.AddWithValue("@SQAcct", Settings.mSysFunctions.GetAccountNumber(txtAcct1.Text))

				Dim DBValue As Decimal = cmdGetAccounts.ExecuteScalar
				lblAccountBalance.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(DBValue, mSystemVariables.PL_HomeCurrencyCode)
			Catch
				lblAccountBalance.Text = ""
			Finally
				Try
					If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
				Catch
				End Try
			End Try
			' Reached only when no default additional-cost account exists. Answering Yes stores
			' the picked account number and saves the linked accounts.
			If blnAddCostNotSetup = True Then
				If MessageBox.Show("Would you like to use the Selected Account as your Default GL Account for Additional Costs?", Application.ProductName, MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
					Try
						oLinkedAccounts.AdditionalCost = Settings.mSysFunctions.GetAccountNumber(txtAcct1.Text)
						oLinkedAccounts.SaveLinkedAccounts(True)
						blnAddCostNotSetup = False
					Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
						' On a failed save the flag stays True, so the next pick asks again.
						' GoodToGo is skipped until another event runs it.
						Exit Sub
					End Try
				End If
			End If
			GoodToGo()

		End If
	End Sub

	''' <summary>
	''' Acts only on the column 6 button, and only when that cell is non-zero. The grid row index is
	''' used as the document line number, because row 0 is the header.
	''' </summary>
	Private Sub flxAdjustment_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.CellButtonClick
		If e.Col <> 6 Then
			Exit Sub
		End If
		If CDec(flxAdjustment(e.Row, e.Col)) = 0 Then
			Exit Sub
		End If
		Dim frmPrevAddCost As New frmPurchasesPrevAddCost
		Try

			If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

			Dim cmdGetDetails As New SqlClient.SqlCommand("SELECT decStockQty, decTotUnitCost, decAddCost, decTotLandedUnitCost, strComment, strUserName, dteSystemDate, dteJournalDate " &
												 "FROM tblInvoiceDocPDTAddCosts " &
												 "WHERE strInvPDocID = @SQDocNumber AND intLineNo = @SQLineNo " &
												 "ORDER BY lngID", mSystemVariables.cn)
			cmdGetDetails.Parameters.AddWithValue("@SQDocNumber", txtSource.Text)
			cmdGetDetails.Parameters.AddWithValue("@SQLineNo", e.Row)

			Using objRD As SqlClient.SqlDataReader = cmdGetDetails.ExecuteReader
				Dim objRow As C1.Win.C1FlexGrid.Row
				While objRD.Read
					objRow = frmPrevAddCost.flxPrevAddCosts.Rows.Add
					objRow(0) = CStr(objRD.Item(5))
					objRow(1) = CDate(objRD.Item(6))
					objRow(2) = CDate(objRD.Item(7))
					objRow(3) = CStr(objRD.Item(4))
					objRow(4) = CDec(objRD.Item(0))
					' Per-unit values divide the stored totals by decStockQty and round them to 2
					' places. A zero quantity throws, which is caught: the error dialog is shown
					' and the history form is disposed unseen.
					objRow(5) = CDec(Math.Round(objRD.Item(1) / objRD.Item(0), 2))
					objRow(6) = CDec(objRD.Item(2))
					objRow(7) = CDec(Math.Round(objRD.Item(3) / objRD.Item(0), 2))
				End While
				objRD.Close()
			End Using

		Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
			frmPrevAddCost.Dispose()
			Exit Sub
		Finally
			Try
				If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
			Catch
			End Try
		End Try

		frmPrevAddCost.ShowDialog(Me)
		frmPrevAddCost.Dispose()

		flxAdjustment.FinishEditing(True)
	End Sub

	''' <summary>
	''' Keeps columns 7, 8 and 9 at two decimal places for every data row after any grid change.
	''' </summary>
	Private Sub flxAdjustment_GridChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GridChangedEventArgs) Handles flxAdjustment.GridChanged
		For i As Integer = 1 To flxAdjustment.Rows.Count - 1 Step 1
			flxAdjustment(i, 7) = Math.Round(CDec(flxAdjustment(i, 7)), 2)
			flxAdjustment(i, 8) = Math.Round(CDec(flxAdjustment(i, 8)), 2)
			flxAdjustment(i, 9) = Math.Round(CDec(flxAdjustment(i, 9)), 2)
		Next
	End Sub

	Private Sub flxAdjustment_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.AfterEdit
		' Column 7 holds a row's share of the additional cost. A negative share, or a negative
		' nudAutoAmount, resets the cell to 0 and skips the total recalculation below.
		If e.Col = 7 Then
			If nudAutoAmount.Value < 0 Or CDec(flxAdjustment(e.Row, 7)) < 0 Then
				flxAdjustment(e.Row, 7) = 0D
				Exit Sub
			End If
			' nudAutoAmount is replaced by the sum of column 7 over all rows, which raises
			' ValueChanged and so runs CalcUnallocated. Then column 9 becomes column 5 plus the
			' share.
			If CDec(flxAdjustment(e.Row, 7)) >= 0 Then
				Dim RowAdd As Decimal = 0
				For i As Integer = 1 To flxAdjustment.Rows.Count - 1 Step 1
					RowAdd = RowAdd + CDec(flxAdjustment(i, 7))
				Next
				nudAutoAmount.Value = RowAdd
			End If
            flxAdjustment(e.Row, 7) = Math.Round(flxAdjustment(e.Row, 7), 2)
			Dim decLandedUnitCost As Decimal = CDec(flxAdjustment(e.Row, 5)) + CDec(flxAdjustment(e.Row, 7))
			flxAdjustment(e.Row, 9) = Math.Round(decLandedUnitCost, 2)

			Try
				' Re-enters this handler for column 9 so that the unit cost in column 8 is
				' derived. Example: column 5 is 100, the share is 20 and the quantity is 4, so
				' column 9 becomes 120 and column 8 becomes 30.
				Dim rce As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 9)
				flxAdjustment_AfterEdit(Nothing, rce)
			Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
				Exit Sub
			End Try
		End If

		' Column 8 is a unit cost. A negative entry is made positive and raised to at least column
		' 4, then column 9 becomes unit times quantity. Example: column 4 is 25, the quantity is 4
		' and the entry is 20, so column 8 becomes 25 and column 9 becomes 100.
		If e.Col = 8 Then
			If CDec(flxAdjustment(e.Row, 8)) < 0 Then
				Dim decNegCost As Decimal = CDec(flxAdjustment(e.Row, 8))
				decNegCost = decNegCost * -1
				flxAdjustment(e.Row, 8) = decNegCost
			End If
			If CDec(flxAdjustment(e.Row, 8)) < CDec(flxAdjustment(e.Row, 4)) Then
				flxAdjustment(e.Row, 8) = CDec(flxAdjustment(e.Row, 4))
			End If
			flxAdjustment(e.Row, 9) = Math.Round((CDec(flxAdjustment(e.Row, 8)) * CDec(flxAdjustment(e.Row, 2))), 2)
			' Column 11 is ticked only when the new unit cost differs from column 10.
			If CDec(flxAdjustment(e.Row, 8)) = CDec(flxAdjustment(e.Row, 10)) Then
				flxAdjustment(e.Row, 11) = False
			Else
				flxAdjustment(e.Row, 11) = True
			End If
		End If

		' Column 9 is a line total. It is made positive and raised to at least column 5, and
		' column 8 is recomputed as the total divided by the quantity in column 2, rounded to 2
		' places.
		If e.Col = 9 Then
			If CDec(flxAdjustment(e.Row, 9)) < 0 Then
				Dim decNegCost As Decimal = CDec(flxAdjustment(e.Row, 9))
				decNegCost = decNegCost * -1
				flxAdjustment(e.Row, 9) = decNegCost
			End If
			If CDec(flxAdjustment(e.Row, 9)) < CDec(flxAdjustment(e.Row, 5)) Then
				flxAdjustment(e.Row, 9) = CDec(flxAdjustment(e.Row, 5))
			End If
            Dim decNewTotal As Decimal = CDec(flxAdjustment(e.Row, 9)) / CDec(flxAdjustment(e.Row, 2))
            decNewTotal = Math.Round(decNewTotal, 2)
			flxAdjustment(e.Row, 8) = decNewTotal
			If CDec(flxAdjustment(e.Row, 8)) = CDec(flxAdjustment(e.Row, 10)) Then
				flxAdjustment(e.Row, 11) = False
			Else
				flxAdjustment(e.Row, 11) = True
			End If
		End If

		' Column 11 cannot stay ticked on a row whose unit cost equals column 10.
		If e.Col = 11 Then
			If CBool(flxAdjustment(e.Row, e.Col)) = True And CDec(flxAdjustment(e.Row, 8)) = CDec(flxAdjustment(e.Row, 10)) Then
				flxAdjustment(e.Row, e.Col) = False
			End If
		End If

        CalcTotals()
        CalcUnallocated()
		GoodToGo()
	End Sub

	''' <summary>
	''' The added cost is the sum over all rows of the new total (column 9) minus the original total
	''' (column 5).
	''' </summary>
	Private Sub CalcTotals()
		Dim decAddCost As Decimal
		For x As Integer = 1 To flxAdjustment.Rows.Count - 1 Step 1
			decAddCost += (CDec(flxAdjustment(x, 9)) - CDec(flxAdjustment(x, 5)))
		Next
		lblTotalCost.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Math.Round(decAddCost, 2), mSystemVariables.PL_HomeCurrencyCode)
	End Sub

	''' <summary>
	''' OK needs an account, at least one data row (row 0 is the header), a positive added cost, and
	''' column 7 summing exactly to the rounded nudAutoAmount.
	''' </summary>
	Private Sub GoodToGo()
		If Len(txtAcct1.Text) = 0 Then
			OK_Button.Enabled = False
			Exit Sub
		End If
		If flxAdjustment.Rows.Count = 1 Then
			OK_Button.Enabled = False
			Exit Sub
		End If

        Dim decAddCost As Decimal
        Dim decAddCostAmnt As Decimal
        For x As Integer = 1 To flxAdjustment.Rows.Count - 1 Step 1
            decAddCost += (CDec(flxAdjustment(x, 9)) - CDec(flxAdjustment(x, 5)))
            decAddCostAmnt += CDec(flxAdjustment(x, 7))
        Next
        ' Example: nudAutoAmount is 100.00 and the column 7 shares are 60 and 40, so OK is
        ' enabled. If the shares are 60 and 30, the button stays disabled.
        If decAddCost > 0 And decAddCostAmnt = Math.Round(CDec(nudAutoAmount.Value), 2) Then
            OK_Button.Enabled = True
            Exit Sub
        End If

		OK_Button.Enabled = False
	End Sub

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		Me.Cursor = Cursors.WaitCursor
		' A pending cell edit is committed first, so the total below includes it.
		flxAdjustment.FinishEditing()

		Dim decLineTotal As Decimal
		For x As Integer = 1 To CInt(flxAdjustment.Rows.Count - 1) Step 1
			decLineTotal += (CDec(flxAdjustment(x, 9)) - CDec(flxAdjustment(x, 5)))
		Next
		' Nothing is saved here. A positive added cost only sets DialogResult OK and closes the
		' form, with the grid values left in place.
		If decLineTotal > 0 Then
			Me.Cursor = Cursors.Default
			Me.DialogResult = Windows.Forms.DialogResult.OK
			Me.Close()
		Else
			Me.Cursor = Cursors.Default
			Exit Sub
		End If
	End Sub

	Private Sub nudAutoAmount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAutoAmount.Enter
		' Selects the whole text so that typing replaces the amount.
		nudAutoAmount.Select(0, 1000)
	End Sub

	''' <summary>
	''' Every row except the last gets nudAutoAmount times its share of the total cost (or of the
	''' total quantity when optAutoCost is unchecked), rounded to 2 places. The last row takes
	''' whatever remains, so the shares add up exactly. Example: 100 over three equal rows gives
	''' 33.33, 33.33 and 34.34 minus 1.00, that is 33.34.
	''' </summary>
	Private Sub cmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGo.Click
		If nudAutoAmount.Value <= 0 Then Exit Sub
		Dim decTotCost As Decimal = 0
		Dim decTotQty As Decimal = 0
		Dim decNumToGo As Decimal = 0
		decNumToGo = nudAutoAmount.Value
		Try
			' A total cost or quantity of zero makes the division throw. The error is caught and
			' shown, and the remaining rows are left unchanged.
			For i As Integer = 1 To flxAdjustment.Rows.Count - 1 Step 1
				decTotCost = decTotCost + CDec(flxAdjustment(i, 5))
				decTotQty = decTotQty + CDec(flxAdjustment(i, 2))
			Next

			For i As Integer = 1 To flxAdjustment.Rows.Count - 1 Step 1
				Dim decCurTotCost As Decimal = CDec(flxAdjustment(i, 5))
				Dim decCurTotQty As Decimal = CDec(flxAdjustment(i, 2))

				If optAutoCost.Checked = True Then
					If i = flxAdjustment.Rows.Count - 1 Then
						flxAdjustment(i, 7) = decNumToGo
						flxAdjustment(i, 9) = decNumToGo + decCurTotCost
					Else
						Dim decValue As Decimal = decCurTotCost / decTotCost
						decValue = nudAutoAmount.Value * decValue
						decValue = Math.Round(decValue, 2)
						decNumToGo = decNumToGo - decValue
						flxAdjustment(i, 7) = Math.Round(decValue, 2)

						decValue = decCurTotCost + decValue
						decValue = Math.Round(decValue, 2)
						flxAdjustment(i, 9) = decValue
					End If
				Else
					If i = flxAdjustment.Rows.Count - 1 Then
						flxAdjustment(i, 7) = decNumToGo
						flxAdjustment(i, 9) = decNumToGo + decCurTotCost
					Else
						Dim decValue As Decimal = decCurTotQty / decTotQty
						decValue = nudAutoAmount.Value * decValue
						decValue = Math.Round(decValue, 2)
						decNumToGo = decNumToGo - decValue
						flxAdjustment(i, 7) = Math.Round(decValue, 2)

						decValue = decCurTotCost + decValue
						decValue = Math.Round(decValue, 2)
						flxAdjustment(i, 9) = decValue
					End If

				End If

				' Each row is passed through AfterEdit for column 9, which derives the unit cost
				' and the column 11 flag and refreshes the totals and the OK state.
				Dim rce As New C1.Win.C1FlexGrid.RowColEventArgs(i, 9)
				flxAdjustment_AfterEdit(Nothing, rce)
			Next
		Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
		End Try

	End Sub

	''' <summary>
	''' For each row, reads the earlier additional costs stored for that document line. Only when
	''' their total is positive does it rebase the row so that later edits start from the cost that
	''' already includes them.
	''' </summary>
	Private Sub FetchAdditionalCosts()
		Try

			If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

			For row As Integer = 1 To flxAdjustment.Rows.Count - 1 Step 1
				Dim decCurrentUnit As Decimal = 0
				Dim decCurrentTot As Decimal = 0


				Dim cmdGetDetails As New SqlClient.SqlCommand("SELECT decStockQty, decAddCost FROM tblInvoiceDocPDTAddCosts " &
															  "WHERE strInvPDocID = @SQDocID AND intLineNo = @SQLineNo", mSystemVariables.cn)
				cmdGetDetails.Parameters.AddWithValue("@SQDocID", txtSource.Text)
				cmdGetDetails.Parameters.AddWithValue("@SQLineNo", row)

				Using objDR As SqlClient.SqlDataReader = cmdGetDetails.ExecuteReader
					While objDR.Read

						' Each earlier cost is turned into a per-unit amount, rounded, and summed.
						' Example: 50 over 10 units and 30 over 10 units give 5 + 3 = 8 per unit.
						decCurrentUnit = decCurrentUnit + Math.Round(CDec(objDR.Item(1)) / CDec(objDR.Item(0)), 2)
						decCurrentTot = decCurrentTot + CDec(objDR.Item(1))
					End While
					objDR.Close()
				End Using

				If decCurrentTot > 0 Then
					' The per-unit sum is added onto column 4, so this method runs once, from
					' Load. Column 5 is recomputed from it, and columns 8 and 9 are reset to the
					' new baseline.
					flxAdjustment(row, 4) += decCurrentUnit
					flxAdjustment(row, 5) = Math.Round(flxAdjustment(row, 4) * flxAdjustment(row, 2), 2)
					flxAdjustment(row, 6) = decCurrentTot
					flxAdjustment(row, 8) = flxAdjustment(row, 4)
					flxAdjustment(row, 9) = flxAdjustment(row, 5)
				End If
			Next
			Exit Sub
		Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
			Exit Sub
		Finally
			Try
				If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
			Catch
			End Try
		End Try
	End Sub

	''' <summary>
	''' In column 6, every key except Tab is suppressed and opens the cost history, as the cell
	''' button does. Errors are ignored.
	''' </summary>
	Private Sub flxAdjustment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxAdjustment.KeyDown
		Try
			If flxAdjustment.Selection.c1 = 6 Then
				If e.KeyCode <> Keys.Tab Then
					e.SuppressKeyPress = True
					flxAdjustment.FinishEditing(True)

					Dim rce As New C1.Win.C1FlexGrid.RowColEventArgs(flxAdjustment.Selection.r1, flxAdjustment.Selection.c1)
					flxAdjustment_CellButtonClick(Nothing, rce)
				End If
			End If
		Catch
		End Try
	End Sub

	Private Sub flxAdjustment_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxAdjustment.DoubleClick
		Try
			If flxAdjustment.Selection.c1 = 6 Then
				flxAdjustment.FinishEditing(True)

				Dim rce As New C1.Win.C1FlexGrid.RowColEventArgs(flxAdjustment.Selection.r1, flxAdjustment.Selection.c1)
				flxAdjustment_CellButtonClick(Nothing, rce)
			End If
		Catch
		End Try
	End Sub

	Private Sub nudAutoAmount_ValueChanged(sender As Object, e As EventArgs) Handles nudAutoAmount.ValueChanged
		CalcUnallocated()
	End Sub

	''' <summary>
	''' Unallocated is nudAutoAmount minus the added cost. It is shown as an absolute value and
	''' coloured red when non-zero. Example: an amount of 100 with 120 allocated shows 20 in red.
	''' </summary>
	Private Sub CalcUnallocated()
		Dim decUnallocated As Decimal = 0
		Dim decLineTotal As Decimal
		For x As Integer = 1 To CInt(flxAdjustment.Rows.Count - 1) Step 1
			decLineTotal += (CDec(flxAdjustment(x, 9)) - CDec(flxAdjustment(x, 5)))
		Next
		decUnallocated = nudAutoAmount.Value - decLineTotal
		decUnallocated = Math.Round(decUnallocated, 2)
		lblTotalUnallocated.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Math.Abs(decUnallocated), mSystemVariables.PL_HomeCurrencyCode)
		If decUnallocated <> 0 Then
			lblTotalUnallocated.ForeColor = Color.Red
		Else
			lblTotalUnallocated.ForeColor = Color.Black
		End If
	End Sub

	''' <summary>
	''' Leaving the amount box re-spreads it over all rows, which overwrites any column 7 values
	''' typed by hand.
	''' </summary>
	Private Sub nudAutoAmount_Leave(sender As Object, e As EventArgs) Handles nudAutoAmount.Leave
		cmdGo.PerformClick()
	End Sub

	''' <summary>
	''' Checking ticks column 11 only on rows whose unit cost differs from column 10. Unchecking
	''' clears it on every row.
	''' </summary>
	Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
		For i As Integer = 1 To flxAdjustment.Rows.Count - 1 Step 1
			If chkSelectAll.Checked = True Then
				If CDec(flxAdjustment(i, 8)) <> CDec(flxAdjustment(i, 10)) Then
					flxAdjustment(i, 11) = chkSelectAll.Checked
				End If
			Else
				flxAdjustment(i, 11) = chkSelectAll.Checked
			End If
		Next
	End Sub
End Class
End Namespace
