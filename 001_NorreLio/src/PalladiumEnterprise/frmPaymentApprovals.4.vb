' Manages the withholding-tax fields and the file attachments on the payment approval form.
' Choosing a withholding tax code looks up its rate and puts it in the rate box. When the rate
' box's value changes, its handler recomputes the withheld amount from the payment, the vendor's
' exemptions and the tax lines, then calls CalcIT. Both tax handlers open the shared connection
' only when needed, close it in Finally, and do nothing while blnLoading is True.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPaymentApprovals
	Inherits System.Windows.Forms.Form

	Private oTaxCodes As clTaxCodes

	Friend WithEvents txtVendNumber As System.Windows.Forms.TextBox
	Friend WithEvents cboWTTaxCodeHidden As System.Windows.Forms.ComboBox
	Friend WithEvents cboWTTaxCode As System.Windows.Forms.ComboBox
	Friend WithEvents nudWithholdTax As System.Windows.Forms.NumericUpDown
	Friend WithEvents nudWithholdTaxAmt As System.Windows.Forms.NumericUpDown
	Friend WithEvents nudPayment As System.Windows.Forms.NumericUpDown
	Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton

	Private Sub nudWithholdTax_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudWithholdTax.ValueChanged
		If blnLoading = False Then
			Dim decNewAmount As Decimal = 0
			Try
				If (cboWTTaxCode.SelectedIndex >= 0) And (oTaxCodes.TaxNotSetup = False) Then
					' The hidden combo holds the tax codes at the same indexes as the visible
					' combo's items, so the two lists must stay in step.
					Dim strTaxCode As String = cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex)
					If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
					Dim clTaxExemptions As New clTaxExemptions
					' Collects the exemption names stored for this vendor number so the tax line
					' can take them into account.
					Dim oCommand = New SqlCommand("SELECT strTaxName FROM tblVendorExWT WHERE strVendName = @SQVendName", mSystemVariables.cn)
					oCommand.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
					Using oReader As SqlDataReader = oCommand.ExecuteReader
						Do While oReader.Read
							clTaxExemptions.Add(oReader(0))
						Loop
					End Using
					With oTaxCodes
						Dim cTaxLine As New clTaxLine(oTaxCodes, clTaxExemptions, Nothing)
						cTaxLine.InputTaxCode = strTaxCode
						cTaxLine.InputLineAmount = nudPayment.Value
						' Marks every detail line as included, so the loop below sums all of them.
						For X = 0 To cTaxLine.Count - 1
							cTaxLine.DetailLine(X).Included = True
						Next

						For X = 0 To cTaxLine.Count - 1
							Dim decLineTaxAmt As Decimal = 0
							' Tax amounts are negated before summing; for example, lines returning
							' -12.50 and -2.50 give a withheld amount of 15.00.
							decLineTaxAmt = cTaxLine.DetailLine(X).ReturnTaxAmount * -1
							decNewAmount = decNewAmount + decLineTaxAmt
						Next
					End With

				End If
			Catch ex As Exception
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
			Finally
				Try
					If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
				Catch ex As Exception
				End Try
			End Try
			' This runs even after an error or when no code is selected, which leaves the amount
			' at 0.
			nudWithholdTaxAmt.Value = decNewAmount
			CalcIT()
		End If
	End Sub


	Private Sub cboWTTaxCode_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboWTTaxCode.SelectedIndexChanged
		If blnLoading = False Then
			Dim decNewRate As Decimal = 0
			Try
				If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

				Dim strTaxCode As String = ""
				' With no selection the code stays empty, so the query is skipped and the rate
				' becomes 0.
				If cboWTTaxCode.SelectedIndex >= 0 Then strTaxCode = cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex)
				If strTaxCode.Length > 0 Then
					Dim cmd = New SqlCommand("SELECT decRate FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode", mSystemVariables.cn)
					cmd.Parameters.AddWithValue("@SQstrTaxCode", strTaxCode)
					Using reader As SqlDataReader = cmd.ExecuteReader
						If reader.HasRows = True Then
							reader.Read()
							decNewRate = reader(0)
						End If
						reader.Close()
					End Using
				End If
			Catch ex As Exception
				mSystemVariables.ErrorDialog.Show(ex, Me, False)
			Finally
				Try
					If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
				Catch ex As Exception
				End Try
			End Try
			' If this changes the value, it triggers nudWithholdTax_ValueChanged, which recomputes
			' the withheld amount.
			nudWithholdTax.Value = decNewRate
		End If
	End Sub

	Private Sub btnFiles_Click(sender As System.Object, e As System.EventArgs) Handles btnFiles.Click
		Dim frm2 As New frmFileBrowser
		frm2.TransactionType = frmFileBrowser.eTransactionTypes.APPaymentApprovals
		frm2.VendName = txtVendNumber.Text
		' Attachments are keyed by strTempGuid, the same value the drag-and-drop handlers use.
		frm2.TransactionID = strTempGuid
		frm2.ShowDialog(Me)

	End Sub

	Private Sub Panel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlHeader.DragDrop, pnlFooter.DragDrop
		' Files dropped on the header or footer panel go to the shared helper with the same
		' transaction key and btnFiles.
		clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
	End Sub

	Private Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnlHeader.DragEnter, pnlFooter.DragEnter
		clCommonFunctions.FileDragEnter(sender, e)
	End Sub

End Class
End Namespace
