' Manages two grids on the bulk RFQ form and then hands off conversion of the approved lines. In
' the vendor grid, pressing Enter or the cell button in column 1 opens a vendor picker. The pick
' is then looked up in tblVendors to fill the description, currency and email, duplicates are
' rejected, and a blank row is kept at the bottom. In the approval grid, the vendor chosen in
' column 4 pulls its currency from the vendor grid, and edits to quantity or percent recompute
' columns 8 and 9. The convert button is enabled while any approval row has a vendor. The shared
' connection cn is opened and closed around each lookup.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports OpenPop.Mime
Imports NorreLio.PalladiumEnterprise.POP3.Common
Imports OpenPop.Common.Logging
Imports System.Net.NetworkInformation
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Enterprise.UserControls
Imports NorreLio.Palladium.Enterprise.Interfaces
Imports NorreLio.Palladium.Enterprise.ViewModels
Imports NorreLio.Palladium.Dal.DataAccess.Repositories

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Treats Enter in the vendor column as a press of the cell button, so keyboard users get the
	''' picker too.
	''' </summary>
	Private Sub flxVendors_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxVendors.KeyDown

		Try

		
		' Acts only when the selection starts in column 1 and does not include header row 0.
		If ((flxVendors.Selection.c1 = 1) And Not (flxVendors.Selection.ContainsRow(0))) Then

			If e.KeyCode = Keys.Return Then
				e.SuppressKeyPress = True 'otherwise the next row gets selected immediately upon our showing of the browse form!

				' Ends the active cell editor first so the editor does not hold the cell while the
				' picker is shown.
				flxVendors.FinishEditing(True)

				Dim ee As New C1.Win.C1FlexGrid.RowColEventArgs(flxVendors.Selection.r1, flxVendors.Selection.c1)

				flxVendors_CellButtonClick(Nothing, ee)

			End If

		End If

		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Column 1 only: shows the vendor picker and, on OK, writes the picked number and name into
	''' the row and runs the lookup. The Finally block also runs on Cancel, so a blank trailing row
	''' is still ensured.
	''' </summary>
	Private Sub flxVendors_CellButtonClick(ByVal sender As Object,
																							ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxVendors.CellButtonClick
		Try

			If e.Col = 1 Then

				Using oVendorPicker As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)

				If oVendorPicker.ShowDialog(Me) <> DialogResult.OK Then
					Exit Sub
				End If

				flxVendors.FinishEditing(True)

				' Clears the whole row first so currency or email from a previously chosen vendor
				' does not linger.
				flxVendors.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
				flxVendors(e.Row, e.Col) = oVendorPicker.strVendNumberPicked
				flxVendors(e.Row, 2) = oVendorPicker.strVendNamePicked

				FlxAfterEdit_Vendors(e.Col, e.Row)

				oVendorPicker.Dispose()
				End Using

			End If

		Catch ex As Exception
			' On any failure the row is emptied and the cursor returned to column 1 for a fresh
			' entry.
			flxVendors.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
			flxVendors.Select(e.Row, 1, True)

		Finally
			ValidateGridAddNewIfNeeded_Vendors()
		End Try

	End Sub


	''' <summary>
	''' Column 1 resolves the entered value against tblVendors and then rejects duplicates. Column 4
	''' caps the email at 250 characters and warns when it is blank. The Boolean result is never
	''' assigned, so callers always get False.
	''' </summary>
	Friend Function FlxAfterEdit_Vendors(ByVal Col As Integer,
															ByVal Row As Integer) As Boolean

		Try


			If Col = 1 Then

				Dim strVendNumber As String = flxVendors(Row, Col)

				' The row is wiped before the lookup, so if anything fails below, the row stays
				' empty rather than half-filled.
				flxVendors.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

				If Len(strVendNumber) = 0 Then
					ValidateGridAddNewIfNeeded_Vendors()
					Exit Function
				End If

				Try

					If (cn.State <> ConnectionState.Open) Then
						cn.Open()
					End If

					Dim cmdName As New SqlCommand() With {
 .Connection = cn,
 .CommandText = "SELECT strVendName, strVendDesc, strCurrency, strEmail FROM tblVendors WHERE (strVendName = @SQVendName)"
}

						' The grid value is matched against strVendName as a typed NVarChar
						' parameter, not concatenated into the SQL.
						cmdName.Parameters.AddWithValue("@SQVendName", strVendNumber).SqlDbType = SqlDbType.NVarChar

						Using Rs As SqlDataReader = cmdName.ExecuteReader(CommandBehavior.SingleRow)

							If Rs.HasRows Then

								Rs.Read()

								flxVendors(Row, 1) = CStr(Rs(0))
								flxVendors(Row, 2) = CStr(Rs(1))
								flxVendors(Row, 3) = CStr(Rs(2))
								flxVendors(Row, 4) = CStr(Rs(3))

							Else

								' An unknown vendor beeps, empties the row and reopens the picker.
								' Picking again re-enters this function, so the loop only ends on
								' a valid vendor or Cancel.
								Rs.Close()

								Beep()

								flxVendors.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
								flxVendors.Select(Row, 1, True)

								Dim ee As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
								flxVendors_CellButtonClick(Nothing, ee)

								Exit Function
							End If

							Rs.Close()

						End Using

				Catch ex As Exception
					flxVendors.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
					flxVendors.Select(Row, 1, True)
					ErrorDialog.Show(ex, Me, False)
					Exit Function

				Finally
					Try
						' ConnectionState.Closed is zero, so any other state converts to True
						' under Option Strict Off and the connection is closed.
						If cn.State Then
							cn.Close()
						End If
					Catch
					End Try

				End Try

				Dim i As Integer

				' The duplicate test is case-insensitive and skips the edited row. For example,
				' "abc" on row 3 matches "ABC" on row 1, which triggers the warning and clears row
				' 3.
				For i = 1 To flxVendors.Rows.Count - 1
					If i <> Row Then
						If StrComp(CStr(flxVendors(i, 1)), strVendNumber, vbTextCompare) = 0 Then
							MessageBox.Show("Added " & PL_NameVendors & " (" & strVendNumber & ") already exists - on row: " & i, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
							flxVendors.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
							Exit Function
						End If
					End If
				Next

			End If 'col = 1

			If Col = 4 Then
				' Mid keeps characters 1 to 250, so a 300-character address is cut to its first
				' 250.
				If Len(CStr(flxVendors(Row, 4))) > 250 Then
					flxVendors(Row, 4) = Mid(flxVendors(Row, 4), 1, 250)
				End If
				If CStr(flxVendors(Row, 4)).Length = 0 Then
					flxVendors(Row, 4) = ""
					MessageBox.Show("Email Address cannot be Blank.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				End If
			End If

		Catch ex As Exception

			ErrorDialog.Show(ex, Me, False)
			flxVendors.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
			flxVendors.Select(Row, 1, True)

		End Try

		flxVendors.AutoSizeRows()

		ValidateGridAddNewIfNeeded_Vendors()

	End Function

	''' <summary>
	''' Appends one empty row when every data row has a value in column 1. It returns early at the
	''' first blank column 1, so at most one row is added per call, and the new row is scrolled into
	''' view.
	''' </summary>
	Friend Sub ValidateGridAddNewIfNeeded_Vendors()

		'even while we are adding a row, our AfterEdit routine can call into us

		Dim i As Integer

		For i = 1 To flxVendors.Rows.Count - 1
			If Len(CStr(flxVendors(i, 1))) = 0 Then

				Exit Sub
			End If
		Next

		flxVendors.Rows.Count = flxVendors.Rows.Count + 1
		flxVendors.ShowCell(flxVendors.Rows.Count - 1, 0)

	End Sub

	''' <summary>
	''' Deletion is cancelled for every row, so the approval grid keeps all its lines.
	''' </summary>
	Private Sub flxRequireApproval_BeforeDeleteRow(ByVal sender As Object,
								ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRequireApproval.BeforeDeleteRow
		e.Cancel = True
	End Sub

	Private Sub flxRequireApproval_BeforeEdit(ByVal sender As Object,
																		ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRequireApproval.BeforeEdit
		If e.Row <> 0 Then 'don't cancel edits for header
			' Quantity (6) and percent (7) stay locked until the row has a vendor in column 4.
			If (e.Col = 6 Or e.Col = 7) And Len(CStr(flxRequireApproval(e.Row, 4))) = 0 Then
				e.Cancel = True
			End If
		End If
	End Sub

	Private Sub flxRequireApproval_AfterEdit(ByVal sender As Object,
	ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRequireApproval.AfterEdit
		' Skips recalculation while the form is closing, as flagged by its Tag.
		If Me.Tag = "Closing" Then Exit Sub

		FlxAfterEdit_RequireApproval(e.Col, e.Row)

		CheckConvertAllowed()

	End Sub

	Friend Function FlxAfterEdit_RequireApproval(ByVal Col As Integer,
																							ByVal Row As Integer) As Boolean

		Try

			If Col = 4 Then

				Dim strVendName As String = ""
				Dim strVendNumber As String = ""
				' Column 4 holds text whose part before the first tab is the vendor; text without
				' a tab counts as no vendor and clears column 5.
				If InStr(flxRequireApproval(Row, 4), vbTab) = 0 Then
					strVendName = ""
				Else
					strVendName = Mid(flxRequireApproval(Row, 4), 1, InStr(flxRequireApproval(Row, 4), vbTab) - 1)
				End If

				If Len(strVendName) = 0 Then
					flxRequireApproval(Row, 5) = strVendNumber
					Exit Function
				End If

				Dim t As Integer

				' Copies the matching vendor's currency (vendor grid column 3) into column 5. If
				' no vendor row matches, column 5 keeps its old value.
				For t = 1 To flxVendors.Rows.Count - 1
					If StrComp(strVendName, CStr(flxVendors(t, 1)), vbTextCompare) = 0 Then
						flxRequireApproval(Row, 5) = CStr(flxVendors(t, 3))
						Exit For
					End If
				Next

			End If

			If Col = 6 Then

				' Negative quantities are turned positive before use.
				If CDec(flxRequireApproval(Row, 6)) < CDec(0) Then
					flxRequireApproval(Row, 6) = CDec(flxRequireApproval(Row, 6)) * CInt(-1)
				End If

				Dim DecLine_CU As Decimal = CDec(flxRequireApproval(Row, 3))
				Dim Qty_LU As Decimal = CDec(flxRequireApproval(Row, 6))

				Dim DecMrkPct As Decimal = CDec(flxRequireApproval(Row, 7))

				' Column 8 is quantity times cost minus the rounded percent amount, and column 9
				' is that amount as a negative. Example: cost 1.333, quantity 3, percent 10 gives
				' Ext 4.00 and DecMRK -0.40. Column 8 then uses the unrounded 3.999, so 3.999 -
				' 0.40 = 3.599, rounded to 3.60.
				Dim Ext As Decimal = Math.Round(Qty_LU * DecLine_CU, 2)
				Dim markP As Decimal = Ext
				markP *= DecMrkPct / 100
				Dim DecMRK As Decimal = (markP)
				DecMRK = Math.Round(DecMRK, 2)
				DecMRK = DecMRK * -1
				Dim EXTMRKP As Decimal = Qty_LU * DecLine_CU + DecMRK
				EXTMRKP = Math.Round(EXTMRKP, 2)
				flxRequireApproval(Row, 8) = EXTMRKP
				flxRequireApproval(Row, 9) = DecMRK
			End If
			If Col = 6 Then

				If CDec(flxRequireApproval(Row, 6)) < CDec(0) Then
					flxRequireApproval(Row, 6) = CDec(flxRequireApproval(Row, 6)) * CInt(-1)
				End If

				Dim DecLine_CU As Decimal = CDec(flxRequireApproval(Row, 3))
				Dim Qty_LU As Decimal = CDec(flxRequireApproval(Row, 6))

				Dim DecMrkPct As Decimal = CDec(flxRequireApproval(Row, 7))

				Dim Ext As Decimal = Math.Round(Qty_LU * DecLine_CU, 2)
				Dim markP As Decimal = Ext
				markP *= DecMrkPct / 100
				Dim DecMRK As Decimal = (markP)
				DecMRK = Math.Round(DecMRK, 2)
				DecMRK = DecMRK * -1
				Dim EXTMRKP As Decimal = Qty_LU * DecLine_CU + DecMRK
				EXTMRKP = Math.Round(EXTMRKP, 2)
				flxRequireApproval(Row, 8) = EXTMRKP
				flxRequireApproval(Row, 9) = DecMRK
			End If


			' Same calculation after a percent edit, with a negative percent made positive first;
			' an empty cost or quantity makes CDec throw and shows the error dialog.
			If Col = 7 Then

				If CDec(flxRequireApproval(Row, 7)) < CDec(0) Then
					flxRequireApproval(Row, 7) = CDec(flxRequireApproval(Row, 7)) * CInt(-1)
				End If

				Dim DecLine_CU As Decimal = CDec(flxRequireApproval(Row, 3))
				Dim Qty_LU As Decimal = CDec(flxRequireApproval(Row, 6))

				Dim DecMrkPct As Decimal = CDec(flxRequireApproval(Row, 7))

				Dim Ext As Decimal = Math.Round(Qty_LU * DecLine_CU, 2)
				Dim markP As Decimal = Ext
				markP *= DecMrkPct / 100
				Dim DecMRK As Decimal = (markP)
				DecMRK = Math.Round(DecMRK, 2)
				DecMRK = DecMRK * -1
				Dim EXTMRKP As Decimal = Qty_LU * DecLine_CU + DecMRK
				EXTMRKP = Math.Round(EXTMRKP, 2)
				flxRequireApproval(Row, 8) = EXTMRKP
				flxRequireApproval(Row, 9) = DecMRK

			End If

		Catch ex As Exception

			ErrorDialog.Show(ex, Me, False)

			flxRequireApproval.Select(Row, 1, True)


		End Try

		flxRequireApproval.AutoSizeRows()

	End Function

	''' <summary>
	''' Starts disabled and enables the button as soon as any approval row has a vendor, so an error
	''' in the scan leaves it disabled.
	''' </summary>
	Private Sub CheckConvertAllowed()

		btnConvertAP.Enabled = False
		Try
			Dim i As Integer

			For i = 1 To flxRequireApproval.Rows.Count - 1
				If CStr(flxRequireApproval(i, 4)).Length > 0 Then
					btnConvertAP.Enabled = True
				End If
			Next
		Catch ex As Exception
			ErrorDialog.Show(ex, Me, False)
			btnConvertAP.Enabled = False
		End Try

	End Sub

	Private Sub btnConvertAP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConvertAP.Click

		' Index 0 converts to a requisition ("PQ") and index 1 to a purchase order ("PO"), each
		' only if the current user holds that module right. Any other index does nothing.
		Select Case cboConvertAP.SelectedIndex

			Case 0
				If PL_oCurrentUser.APPurchaseRequisitions = False Then
					Try
						' The privilege exception is thrown and caught at once only so ErrorDialog
						' can present it before leaving.
						Throw New NorreLio.Palladium.Common.Settings.UserPrivilegeException("Your current security rights do not include the purchase requisition module.")
					Catch oPriv As Exception
						ErrorDialog.Show(oPriv, Me, False)
						Exit Sub
					End Try
				End If

				ConvertAP("PQ")

			Case 1

				If PL_oCurrentUser.APPurchaseOrders = False Then
					Try
						Throw New NorreLio.Palladium.Common.Settings.UserPrivilegeException("Your current security rights do not include the purchase order module.")
					Catch oPriv As Exception
						ErrorDialog.Show(oPriv, Me, False)
						Exit Sub
					End Try
				End If
				ConvertAP("PO")

		End Select

	End Sub

End Class
End Namespace
