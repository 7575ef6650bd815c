' Reopens a receipt that has already been posted, so it can be viewed and reprinted on the
' receipts form. LoadRC finds the receipt by ID or by source document and fills the header
' controls from tblCustPay and tblCustomers. It then adds one grid row for each customer
' transaction the receipt settled, with amounts split into VAT-exclusive, owing, withholding and
' allocated figures. It ends by setting the currency controls and calling the exchange, tax and
' lock-down routines in a fixed order. blnLoading stays True for the whole database phase and is
' reset in the Finally block.
Imports System.Security.Cryptography.X509Certificates
Imports DevExpress.Pdf.Native.BouncyCastle.Crypto
Imports Palladium
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
	Inherits Form

#Region "LoadRC"
	''' <summary>
	''' PayID wins when it is nonzero. When PayID is 0 and DocNumber is given, the ID is looked up
	''' from tblCustPay.strSource instead.
	''' </summary>
	Friend Sub LoadRC(ByVal PayID As Long, Optional ByVal DocNumber As String = "", Optional ByVal blnIsAllowReceiptToSalesOrder As Boolean = False)
		lngPayIDLoaded = PayID
		'Style for deposit rows in the grid.
		Dim s As C1.Win.C1FlexGrid.CellStyle = flxReceipts.Styles.Add("Deposits")
		s.Font = New Font(Font, FontStyle.Regular)
		s.ForeColor = Color.Red
		' blnLoading is reset in the Finally block, even when the load exits early.
		blnLoading = True
		blnPosted = True
		dtReceiptsData.Clear()
		' Columns are only built on the first load, so a reload clears the rows but keeps the same
		' column layout.
		If dtReceiptsData.Columns.Count = 0 Then
			AddColumns()
		End If
		flxReceipts.DataSource = dtReceiptsData
		Dim style As C1.Win.C1FlexGrid.CellStyle = flxReceipts.Styles.Add("Deposits")
		style.Font = New Font(Font, FontStyle.Regular)
		style.ForeColor = Color.Red
		'Set values in Deposit rows.
		For Each r As C1.Win.C1FlexGrid.Row In flxReceipts.Rows
			' Row 0 is the fixed header row. Column 14 holds the transaction type, and type 2 rows
			' get the red Deposits style.
			If r.Index > 0 Then
				If CInt(r(14)) = 2 Then r.Style = style
			End If
		Next
		'Hide unnamed columns
		For Each co As C1.Win.C1FlexGrid.Column In flxReceipts.Cols
			' Column 9 and every column from 13 onward are hidden. They hold IDs, types and
			' local-currency mirrors that the code below reads back.
			If co.Index > 12 Or co.Index = 9 Then co.Visible = False
		Next
		Dim blnIsForeign As Boolean = False
		Dim blnBankIsForeign As Boolean = False
		Try
			If cn.State <> ConnectionState.Open Then cn.Open()
			Dim strWHTaxCode As String = ""
			If lngPayIDLoaded = 0 And DocNumber.Length > 0 Then
				Dim SQCMDDoc = New SqlClient.SqlCommand("SELECT lngCustPayID FROM tblCustPay WHERE strSource = @SQDocNumber", cn)
				SQCMDDoc.Parameters.AddWithValue("@SQDocNumber", DocNumber)
				' If no receipt matches, ExecuteScalar returns Nothing and CLng turns it into 0.
				' The count check below then decides whether the form closes.
				lngPayIDLoaded = CLng(SQCMDDoc.ExecuteScalar)
			End If
			Dim SQcmdCheck As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select Count(*) from tblCustPay Where lngCustPayID =@SQPayIDLoaded", cn)
			SQcmdCheck.Parameters.AddWithValue("@SQPayIDLoaded", lngPayIDLoaded)
			Dim lngRecordCount As Long = SQcmdCheck.ExecuteScalar
			' A zero count closes the form and exits. The Finally block still runs, so blnLoading
			' is reset and the connection is closed.
			If lngRecordCount <= 0 Then
				Me.Visible = False
				MessageBox.Show("No Drill-Down is Available on this Document as the Receipt has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
				Me.Close()
				Exit Sub
			End If


			Dim strCustNumber As String = ""
			' The reader is read by ordinal, so the select list order matters. For example, 2 is
			' the journal date, 16 the foreign flag, 18 and 19 the foreign amount and deposit, and
			' 26 to 29 the withholding fields.
			Dim SQcmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT [lngCustPayID],[dteSystemDate],[dteJournalDate],[strUserName],[lngJourID],[strCustName],[strSource],[intBankAcct],[decAmount],[bitReversed],[bitReversal],[strComment],[strPaidBy],[decDeposit],[intDept],[strCurrency],[bitIsForeign],[decExchange],[decAmountF],[decDepositF],[bitFromInvPaymt],[blnForeignBank],[decBankExchange],[strBankCurrency],[decBankAmount],[decBankAmountF],strWHTaxCode, decWHPerc, decWHAmt, decWHAmtF FROM tblCustPay WHERE [lngCustPayID] = @SQPayID", cn)
			SQcmd.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
			Using RCReader As SqlClient.SqlDataReader = SQcmd.ExecuteReader
				RCReader.Read()
				' A DateTimePicker throws if its Value is below MinDate, so MinDate is lowered
				' first to accept an older journal date.
				If CDate(RCReader.Item(2)) < dtpDocDate.MinDate Then dtpDocDate.MinDate = CDate(RCReader.Item(2))
				dtpDocDate.Value = CDate(RCReader.Item(2))
				strCustNumber = CStr(RCReader.Item(5))
				txtSourceDoc.Text = CStr(RCReader.Item(6))
				' When a department is stored, the bank account is shown in its
				' department-qualified display form. Otherwise the raw number is shown.
				If Not RCReader.IsDBNull(14) Then txtAcct1.Text = mSysFunctions.GetAccountNumberForDisplay(CStr(RCReader.Item(7)), CInt(RCReader.Item(14))) Else txtAcct1.Text = CStr(RCReader.Item(7))
				txtComment.Text = CStr(RCReader.Item(11))
				cboPaidBy.Text = Convert.ToString(RCReader.Item(12))
				' A foreign receipt shows the customer-currency amounts (columns 18 and 19) and a
				' local one shows columns 8 and 13. The same flag picks column 29 or 28 for the
				' withholding amount below.
				If CBool(RCReader.Item(16)) Then
					nudReceiptAmt.Value = CDec(RCReader.Item(18))
					nudDeposit.Value = CDec(RCReader.Item(19))
					blnIsForeign = True
				Else
					nudReceiptAmt.Value = CDec(RCReader.Item(8))
					nudDeposit.Value = CDec(RCReader.Item(13))
					blnIsForeign = False
				End If
				strCustCurrencyCode = CStr(RCReader.Item(15))
				nudCustExchange.Value = CDec(RCReader.Item(17))
				strBankCurrencyCode = CStr(RCReader.Item(23))
				' A foreign bank account shows the bank exchange controls and the foreign bank
				' amount (25). A local one shows the local amount (24).
				If CBool(RCReader.Item(21)) Then
					lblBankExchange.Visible = True
					nudBankExchange.Visible = True
					nudBankExchange.Value = CDec(RCReader.Item(22))
					nudBankAmount.Value = CDec(RCReader.Item(25))
					blnBankIsForeign = True
				Else
					lblBankExchange.Visible = False
					nudBankExchange.Visible = False
					nudBankAmount.Value = CDec(RCReader.Item(24))
					blnBankIsForeign = False
				End If
				If Not RCReader.IsDBNull(26) Then
					Try
						strWHTaxCode = CStr(RCReader.Item(26))
					Catch
					End Try

				End If
				nudWithholdTax.Value = CDec(RCReader.Item(27))
				If Not blnIsForeign Then
					nudWithholdTaxAmt.Value = CDec(RCReader.Item(28))
				Else
					nudWithholdTaxAmt.Value = CDec(RCReader.Item(29))
				End If
				RCReader.Close()
			End Using
			txtCustNumber.Text = strCustNumber
			Dim SQCMD1 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
			' GetAccountNumber converts the display form back to the plain GL number, so the
			' account description can be found.
			SQCMD1.Parameters.AddWithValue("@SQNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))
			txtDesc1.Text = CStr(SQCMD1.ExecuteScalar)
			' If the customer exists, these values replace the currency code read from the
			' receipt. If no customer row is found, the earlier values stay.
			Dim sqCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strCustDesc, strCurrency, bitWithholdTax, strWithholdTaxCode, intNAPrintMethod FROM tblCustomers WHERE strCustName = @SQCustName", cn)
			sqCommand.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
			Using reader As SqlClient.SqlDataReader = sqCommand.ExecuteReader
				If reader.HasRows Then
					reader.Read()
					txtCustName.Text = CStr(reader.Item(0))
					strCustCurrencyCode = CStr(reader.Item(1))
					blnWithHoldTaxCust = CBool(reader.Item(2))
					intNAConsolidated = CInt(reader.Item(4))
				End If
				reader.Close()
			End Using
			GridColumnResize()

			'Set WT Combo
			cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxCust
			' The index is found in the hidden combo and applied to the visible one, so both lists
			' must hold their items in the same order. FindStringExact gives -1 when nothing
			' matches, which clears the selection.
			If strWHTaxCode.Length > 0 Then cboWTTaxCode.SelectedIndex = cboWTTaxCodeHidden.FindStringExact(strWHTaxCode)
			' The net receipt is grossed up by the withholding rate. For example, 950 at 5% gives
			' 950 / 0.95 = 1000. A rate of 100 divides by zero and is caught by the outer handler.
			decReceiptAmtWHT = nudReceiptAmt.Value / (1 - (nudWithholdTax.Value / 100))
			Dim D As C1.Win.C1FlexGrid.Row
			If cn.State <> ConnectionState.Open Then cn.Open()
			Dim command1 As SqlClient.SqlCommand = New SqlClient.SqlCommand
			' The first half of the UNION takes invoice and journal transactions, with VAT from
			' tblInvoiceDoc. The second half takes order-only transactions, with VAT from
			' tblOrderDoc. Both sum the type 3 and type 2 detail amounts per transaction and skip
			' any transaction with a type 1 line for this payment. The second column is the JE
			' document for Payment-type transactions and the invoice or order document otherwise.
			Dim sqlString4 As String = "SELECT tblCustTrans.strInvDepNumber, CASE WHEN tblCustTrans.intTransType = @SQintTransType THEN ISNULL(tblCustTrans.strJEDocID, '') ELSE ISNULL(tblCustTrans.strInvDocID, '') END ," _
			& "tblCustTrans.dteJournalDate,tblCustTrans.strSoNumber,tblCustTrans.bitIsForeign,tblCustTrans.decInvAmount,tblCustTrans.decInvAmountF,tblCustTransDT.decAmtOwingAtTime,tblCustTransDT.decAmtOwingAtTimeF," _
			& "SUM(CASE tblCustTransDT.intTransType WHEN 3 THEN tblCustTransDT.decAmount ELSE 0 END),SUM(CASE tblCustTransDT.intTransType WHEN 3 THEN tblCustTransDT.decAmountF ELSE 0 END)," _
			& "SUM(CASE tblCustTransDT.intTransType WHEN 2 THEN tblCustTransDT.decAmount ELSE 0 END) ,SUM(CASE tblCustTransDT.intTransType WHEN 2 THEN tblCustTransDT.decAmountF ELSE 0 END) ," _
			& "tblCustTrans.lngCustTrID ,tblCustTrans.intTransType ,ISNULL(tblInvoiceDoc.decVAT, 0) ,ISNULL(tblInvoiceDoc.decVATF, 0) ,tblCustTrans.strCustName " _
			& "FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID LEFT JOIN tblInvoiceDoc ON tblCustTrans.strInvDocID = tblInvoiceDoc.strInvDocID WHERE (tblCustTransDT.lngCustPayID = @SQPayID) AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL)) AND (tblCustTransDT.lngCustTrID NOT IN ( SELECT lngCustTrID FROM tblCustTransDT WHERE lngCustPayID = @SQPayID AND intTransType = 1 )) " _
			& "GROUP BY tblCustTrans.strCustName,tblCustTrans.strInvDepNumber ,CASE WHEN tblCustTrans.intTransType = @SQintTransType THEN ISNULL(tblCustTrans.strJEDocID, '') ELSE ISNULL(tblCustTrans.strInvDocID, '') END ,tblCustTrans.dteJournalDate ,tblCustTrans.strSoNumber ,tblCustTrans.bitIsForeign ,tblCustTrans.decInvAmount ,tblCustTrans.decInvAmountF ,tblCustTransDT.decAmtOwingAtTime ,tblCustTransDT.decAmtOwingAtTimeF ,tblCustTrans.lngCustTrID ,tblCustTrans.intTransType ,tblInvoiceDoc.decVAT ,tblInvoiceDoc.decVATF "
			sqlString4 &= " UNION "
			sqlString4 &= " SELECT tblCustTrans.strInvDepNumber, CASE WHEN tblCustTrans.intTransType = @SQintTransType THEN ISNULL(tblCustTrans.strJEDocID, '') ELSE ISNULL(tblCustTrans.strOrdDocID, '') END ,tblCustTrans.dteJournalDate ,tblCustTrans.strSoNumber ,tblCustTrans.bitIsForeign ,tblCustTrans.decInvAmount ,tblCustTrans.decInvAmountF ,tblCustTransDT.decAmtOwingAtTime ,tblCustTransDT.decAmtOwingAtTimeF ,SUM(CASE tblCustTransDT.intTransType WHEN 3 THEN tblCustTransDT.decAmount ELSE 0 END) ,SUM(CASE tblCustTransDT.intTransType WHEN 3 THEN tblCustTransDT.decAmountF ELSE 0 END) ,SUM(CASE tblCustTransDT.intTransType WHEN 2 THEN tblCustTransDT.decAmount ELSE 0 END) ,SUM(CASE tblCustTransDT.intTransType WHEN 2 THEN tblCustTransDT.decAmountF ELSE 0 END) ,tblCustTrans.lngCustTrID ,tblCustTrans.intTransType ,ISNULL(tblOrderDoc.decVAT, 0) ,ISNULL(tblOrderDoc.decVATF, 0) ,tblCustTrans.strCustName FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID LEFT JOIN tblOrderDoc ON tblCustTrans.strOrdDocID = tblOrderDoc.strOrdDocID WHERE (tblCustTransDT.lngCustPayID = @SQPayID) AND (tblCustTrans.strOrdDocID IS NOT NULL) AND (tblCustTrans.strInvDocID IS NULL) AND (tblCustTransDT.lngCustTrID NOT IN (SELECT lngCustTrID FROM tblCustTransDT WHERE lngCustPayID = @SQPayID AND intTransType = 1 ) ) " _
			& "GROUP BY tblCustTrans.strCustName ,tblCustTrans.strInvDepNumber ,CASE WHEN tblCustTrans.intTransType = @SQintTransType THEN ISNULL(tblCustTrans.strJEDocID, '') ELSE ISNULL(tblCustTrans.strOrdDocID, '') END ,tblCustTrans.dteJournalDate ,tblCustTrans.strSoNumber ,tblCustTrans.bitIsForeign ,tblCustTrans.decInvAmount ,tblCustTrans.decInvAmountF ,tblCustTransDT.decAmtOwingAtTime ,tblCustTransDT.decAmtOwingAtTimeF ,tblCustTrans.lngCustTrID ,tblCustTrans.intTransType ,tblOrderDoc.decVAT ,tblOrderDoc.decVATF " _
			& "ORDER BY tblCustTrans.strCustName,tblCustTrans.intTransType ,tblCustTrans.strInvDepNumber "

			command1.Connection = cn
			command1.CommandText = sqlString4
			command1.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
			' The Payment enum value is passed as @SQintTransType, so the CASE expressions pick
			' strJEDocID only for payment transactions.
			command1.Parameters.AddWithValue("@SQintTransType", mEnums.PL_CustTransType.Payment)
			Using reader As SqlClient.SqlDataReader = command1.ExecuteReader
				Do While reader.Read
					D = flxReceipts.Rows.Add()
					D.Item(0) = CStr(reader.Item(17))
					D.Item(1) = CStr(reader.Item(0))
					If Not reader.IsDBNull(1) Then
						D.Item(2) = CStr(reader.Item(1))
					Else
						D.Item(2) = ""
					End If
					D.Item(3) = CDate(reader.Item(2))
					D.Item(4) = CStr(reader.Item(3))
					If Not CBool(reader.Item(4)) Then
						' blnIsForeign is overwritten for each row. After the loop it holds the
						' last row's flag, or the header's flag if no rows came back, and this
						' drives the total label below.
						blnIsForeign = False
					Else
						blnIsForeign = True
					End If
					If Not blnIsForeign Then

						' Column 5 is the invoice amount excluding VAT and column 6 includes it.
						' For local rows, the local mirror columns 15 to 18 are set to zero.
						D.Item(5) = CDec(reader.Item(5)) - CDec(reader.Item(15))
						D.Item(6) = CDec(reader.Item(5))
						D.Item(15) = 0
						Try
							' The amount owing is scaled to its VAT-exclusive share. For example,
							' invoice 1150, VAT 150 and owing 575 give 1000 × 0.5 = 500. A zero
							' invoice amount throws, and the value falls back to 0.
							D.Item(7) = ((CDec(reader.Item(5)) - CDec(reader.Item(15))) * (CDec(reader.Item(7)) / CDec(reader.Item(5))))
						Catch
							D.Item(7) = 0D
						End Try

						D.Item(8) = CDec(reader.Item(7))
						Try
							' Withholding is the rate applied to that VAT-exclusive owing figure.
							' For example, 5% of 500 gives 25.
							D.Item(9) = ((nudWithholdTax.Value / 100) * (CDec(reader.Item(5)) - CDec(reader.Item(15))) * (CDec(reader.Item(7)) / CDec(reader.Item(5))))
						Catch
							D.Item(9) = 0D
						End Try

						D.Item(16) = 0D
						' The type 3 total is shown negated only when it is nonzero.
						If CDec(reader.Item(9)) <> 0 Then
							D.Item(11) = CDec(reader.Item(9)) * -1
							D.Item(17) = 0D
						Else
							D.Item(11) = 0D
						End If
						D.Item(12) = CDec(reader.Item(11)) * -1
						D.Item(18) = 0D
					Else

						' Foreign rows use the foreign-currency columns (6, 8, 10 and 12) for
						' display. The local equivalents are kept in hidden columns 15 to 18.
						D.Item(5) = CDec(reader.Item(6)) - CDec(reader.Item(16))
						D.Item(6) = CDec(reader.Item(6))
						D.Item(15) = CDec(reader.Item(5))
						Try
							D.Item(7) = ((CDec(reader.Item(6)) - CDec(reader.Item(16))) * (CDec(reader.Item(8)) / CDec(reader.Item(6))))
						Catch
							D.Item(7) = 0D
						End Try
						D.Item(8) = CDec(reader.Item(8))
						Try
							D.Item(9) = ((nudWithholdTax.Value / 100) * (CDec(reader.Item(6)) - CDec(reader.Item(16))) * (CDec(reader.Item(8)) / CDec(reader.Item(6))))
						Catch
							D.Item(9) = 0D
						End Try

						D.Item(16) = CDec(reader.Item(7))
						If CDec(reader.Item(10)) <> 0 Then
							D.Item(11) = CDec(reader.Item(10)) * -1
							D.Item(17) = CDec(reader.Item(9)) * -1
						Else
							D.Item(11) = 0D
						End If
						D.Item(12) = CDec(reader.Item(12)) * -1
						D.Item(18) = CDec(reader.Item(11)) * -1
					End If
					D.Item(10) = 0D
					D.Item(13) = CLng(reader.Item(13))

					D.Item(14) = CInt(reader.Item(14))
					Try
						' Column 21 works out to column 12 × column 7 / column 8, the
						' VAT-exclusive part of the type 2 amount. For example, 230 with 500 and
						' 575 gives 230 / 1.15 = 200. A zero in column 7 falls back to 0.
						D.Item(21) = D.Item(12) / (1 + ((D.Item(8) - D.Item(7)) / D.Item(7)))
					Catch
						D.Item(21) = 0D
					End Try
					If CInt(reader.Item(14)) = 2 Then
						D.Style = s
					End If
				Loop
				reader.Close()
			End Using

			' When reprinting originals is blocked and the receipt was already printed, the copy
			' form is forced and the form choices are locked.
			If blnBlockOrigReceiptReprint Then
				Dim SQcmdPrinted As SqlClient.SqlCommand = New SqlClient.SqlCommand("select bitPrinted from tblCustPay Where lngCustPayID = @SQPayIDLoaded", cn)
				SQcmdPrinted.Parameters.AddWithValue("@SQPayIDLoaded", lngPayIDLoaded)
				Using reader As SqlClient.SqlDataReader = SQcmdPrinted.ExecuteReader
					If reader.HasRows Then
						reader.Read()
						If reader.Item(0) = True Then
							cboDocForm.SelectedIndex = intRCCopyDefault
							cboDocForm.Enabled = False
							chkDocFormAll.Enabled = False
						End If
					End If
					reader.Close()
				End Using
			End If

			'To avoid cancel warning on Form Code
			strTempGuid = txtSourceDoc.Text
			' The amount columns 5 to 12 get right-aligned headings and two-decimal number
			' formatting.
			flxReceipts.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
			flxReceipts.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
			flxReceipts.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
			flxReceipts.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
			flxReceipts.Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
			flxReceipts.Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
			flxReceipts.Cols(11).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
			flxReceipts.Cols(12).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
			flxReceipts.Cols(5).Format = "N2"
			flxReceipts.Cols(6).Format = "N2"
			flxReceipts.Cols(7).Format = "N2"
			flxReceipts.Cols(8).Format = "N2"
			flxReceipts.Cols(9).Format = "N2"
			flxReceipts.Cols(10).Format = "N2"
			flxReceipts.Cols(11).Format = "N2"
			flxReceipts.Cols(12).Format = "N2"

		Catch ex As Exception
			' After an error the form is cleared and the method exits before the currency and
			' recalculation steps. The Finally block still runs.
			mSystemVariables.ErrorDialog.Show(ex, Me, False)
			ClearForm(True)
			Exit Sub
		Finally
			blnLoading = False
			Try
				' ConnectionState.Closed is 0, so any other state counts as True and the
				' connection is closed.
				If cn.State Then cn.Close()
			Catch
			End Try
		End Try
		' The customer exchange controls are shown for foreign receipts but always stay disabled,
		' because a posted receipt's rate is only displayed.
		If blnIsForeign Then
			lblTotalAmt.Text = "Total (" & strCustCurrencyCode & "):"
			lblCustExchange.Visible = True
			lblCustExchange.Text = String.Format("{0} Exchange:", strCustCurrencyCode)
			nudCustExchange.Visible = True
			nudCustExchange.Enabled = False
			cmdCustExchange.Visible = True
			cmdCustExchange.Enabled = False
		Else
			lblTotalAmt.Text = "Total:"
			lblCustExchange.Visible = False
			nudCustExchange.Visible = False
			nudCustExchange.Enabled = False
			cmdCustExchange.Visible = False
			cmdCustExchange.Enabled = False
		End If
		If blnBankIsForeign Then
			lblBankExchange.Visible = True
			lblBankExchange.Text = String.Format("{0} Exchange:", strBankCurrencyCode)
			nudBankExchange.Visible = True
			cmdBankExchange.Visible = True
		Else
			lblBankExchange.Visible = False
			nudBankExchange.Visible = False
			cmdBankExchange.Visible = False
		End If
		' The order matters here. Exchange values are computed first, and blnWTChanged is set
		' before CalcIT(True). LockDownAfterRecord then decides btnRecord, whose Enabled state the
		' credit request button copies.
		CalcCustExchange()
		blnWTChanged = True
		CalcIT(True)
		LockDownAfterRecord()
		If btnRecord.Enabled Then
			btnProcessCreditRequest.Enabled = True
		Else
			btnProcessCreditRequest.Enabled = False
		End If
	End Sub
#End Region

End Class
End Namespace
