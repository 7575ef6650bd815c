' Shows an already posted vendor payment in the payments form for viewing. LoadPY finds the
' payment's id, from a source document number if no id is given, and checks that the payment still
' exists. It then fills the grid with the transactions the payment settled and fills the header
' fields from the payment, vendor and account rows. After that it sets the exchange-rate controls
' and calls CalcVendExchange, CalcIT and LockDownAfterRecord. The connection cn is opened at the
' start and closed in Finally, and blnLoading stays True only while the queries run.
' CalcVendExchange does its work only when blnCalcVendExchange is set, and it clears that flag
' afterwards.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form

#Region " Control Variables "
#End Region
#Region " Public Methods "
    ''' <summary>
    ''' When PayID is 0 and a DocNumber is given, the id is taken from the tblVendPay row whose
    ''' strSource matches; if no row matches, the count check below finds nothing and the form
    ''' closes.
    ''' </summary>
    Friend Sub LoadPY(ByVal PayID As Int64, Optional ByVal DocNumber As String = "")
        Dim cnCMD As SqlCommand
        Dim blnForeignVend As Boolean
        Dim blnForeignBank As Boolean
        Dim oCellStyle As C1.Win.C1FlexGrid.CellStyle
        Dim cmdVendCurr As SqlCommand
        Dim cmdGetVAccNumDetails As SqlCommand

        lngPayIDLoaded = PayID
        ' Rows with transaction type 2 get this red, regular-weight style further down.
        oCellStyle = Me.flxPayments.Styles.Add("Deposits")
        oCellStyle.Font = New Font(Me.Font, FontStyle.Regular)

        oCellStyle.ForeColor = Color.Red
        ' blnLoading stays True until Finally, so it is cleared even when loading fails or the
        ' form closes early.
        blnLoading = True
        blnPosted = True
        ' Keeping one row leaves only the header, which removes lines from any earlier load.
        Me.flxPayments.Rows.Count = 1
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Some Logic to podule if it came from AP Invoice
            If lngPayIDLoaded = 0 And DocNumber.Length > 0 Then
                'If it comes from Payments List Screen
                Dim cmdCheckCusID As New SqlCommand("SELECT lngVendPayID FROM tblVendPay WHERE strSource = @SQDocNumber", cn)

                cmdCheckCusID.Parameters.AddWithValue("@SQDocNumber", DocNumber)

                lngPayIDLoaded = cmdCheckCusID.ExecuteScalar

            End If

            Dim cmdCheckInDB As New SqlCommand("Select Count(*) from tblVendPay Where lngVendPayID = @SQPayIDLoaded", cn)
            cmdCheckInDB.Parameters.AddWithValue("@SQPayIDLoaded", lngPayIDLoaded)

            ' Finally still runs after this Return, so blnLoading is reset and cn is closed.
            If CLng(cmdCheckInDB.ExecuteScalar) <= 0 Then
                'object is not in DB anymore // payment has bee reversed
                MessageBox.Show("No Drill-Down is Available on this Document as the Payment has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Close()
                Return
            End If

            ' Gets each transaction linked to this payment, except any transaction that also has a
            ' type 1 detail row for it. Reader columns 9 and 10 sum the local and foreign amounts
            ' of type 3 detail rows, and 11 and 12 do the same for type 2. Column 1 is the JE
            ' document for payment-type transactions and the invoice document otherwise. Columns
            ' 15 and 16 hold the VAT, which is 0 when no invoice document joins.
            cnCMD = New SqlCommand("SELECT tblVendTrans.strInvDepNumber, " & _
                                        "CASE WHEN tblVendTrans.intTransType = @SQintTransType THEN " & _
                                        "ISNULL(tblVendTrans.strJEDocID, '') ELSE ISNULL(tblVendTrans.strInvPDocID, '') END, " & _
                                        "tblVendTrans.dteJournalDate, " & _
                                        "tblVendTrans.strPoNumber, " & _
                                        "tblVendTrans.bitIsForeign, " & _
                                        "tblVendTrans.decInvAmount, " & _
                                        "tblVendTrans.decInvAmountF, " & _
                                        "tblVendTransDT.decAmtOwingAtTime, " & _
                                        "tblVendTransDT.decAmtOwingAtTimeF, " & _
                                        "SUM(CASE tblVendTransDT.intTransType WHEN 3 THEN tblVendTransDT.decAmount ELSE 0 END), " & _
                                        "SUM(CASE tblVendTransDT.intTransType WHEN 3 THEN tblVendTransDT.decAmountF ELSE 0 END), " & _
                                        "SUM(CASE tblVendTransDT.intTransType WHEN 2 THEN tblVendTransDT.decAmount ELSE 0 END), " & _
                                        "SUM(CASE tblVendTransDT.intTransType WHEN 2 THEN tblVendTransDT.decAmountF ELSE 0 END), " & _
                                        "tblVendTrans.lngVendTrID, " & _
                                        "tblVendTrans.intTransType, " & _
                                        "ISNULL(tblInvoiceDocP.decVAT,0), " & _
                                        "ISNULL(tblInvoiceDocP.decVATF,0) " & _
                                        "FROM tblVendTrans INNER JOIN tblVendTransDT ON " & _
                                        "tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                        "LEFT JOIN tblInvoiceDocP ON tblVendTrans.strInvPDocID = tblInvoiceDocP.strInvPDocID " & _
                                        " WHERE (tblVendTransDT.lngVendPayID = @SQPayID) AND " & _
                                        "(tblVendTransDT.lngVendTrID NOT IN " & _
                                        "(SELECT lngVendTrID FROM tblVendTransDT " & _
                                        "WHERE lngVendPayID = @SQPayID AND intTransType = 1)) " & _
                                        "GROUP BY tblVendTrans.strInvDepNumber, " & _
                                        "CASE WHEN tblVendTrans.intTransType = @SQintTransType THEN " & _
                                        "ISNULL(tblVendTrans.strJEDocID, '') ELSE ISNULL(tblVendTrans.strInvPDocID, '') END, tblVendTrans.dteJournalDate, tblVendTrans.strPoNumber, " & _
                                        "tblVendTrans.bitIsForeign, tblVendTrans.decInvAmount, " & _
                                        "tblVendTrans.decInvAmountF, tblVendTransDT.decAmtOwingAtTime, " & _
                                        "tblVendTransDT.decAmtOwingAtTimeF, tblVendTrans.lngVendTrID, tblVendTrans.intTransType, tblInvoiceDocP.decVAT, tblInvoiceDocP.decVATF " & _
                                        "ORDER BY tblVendTrans.intTransType,tblVendTrans.strInvDepNumber", cn)

            cnCMD.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            cnCMD.Parameters.AddWithValue("@SQintTransType", mEnums.PL_VendTransType.Payments)
            Using sdr As SqlDataReader = cnCMD.ExecuteReader
                Do While sdr.Read
                    With Me.flxPayments.Rows.Add
                        .Item(0) = CStr(sdr.Item(0))
                        If Not sdr.IsDBNull(1) Then .Item(1) = CStr(sdr.Item(1)) Else .Item(1) = ""
                        .Item(2) = CDate(sdr.Item(2))
                        .Item(3) = CStr(sdr.Item(3))
                        ' For a local vendor, grid columns 4 to 11 hold local amounts and the
                        ' foreign columns 14 to 17 are 0. For a foreign vendor, columns 4 to 11
                        ' hold foreign amounts and 14 to 17 hold the local ones.
                        If CBool(sdr.Item(4)) = False Then blnForeignVend = False Else blnForeignVend = True
                        If blnForeignVend = False Then
                            .Item(4) = CDec(sdr.Item(5)) - CDec(sdr.Item(15))
                            .Item(5) = CDec(sdr.Item(5))
                            .Item(14) = 0D
                            Try
                                ' This is the amount still owing, net of VAT. Example: invoice 115
                                ' with VAT 15 and 57.5 owing gives 100 × 57.5/115 = 50. A zero
                                ' invoice amount makes the division throw, and the Catch then
                                ' stores 0.
                                .Item(6) = (CDec(sdr.Item(5)) - CDec(sdr.Item(15))) * (CDec(sdr.Item(7)) / CDec(sdr.Item(5)))
                            Catch
                                .Item(6) = 0D
                            End Try

                            .Item(7) = CDec(sdr.Item(7))
                            Try
                                ' The withholding percentage is applied to that same net owing
                                ' figure, so 10% of 50 gives 5.
                                .Item(8) = (Me.nudWithholdTax.Value / 100) * ((CDec(sdr.Item(5)) - CDec(sdr.Item(15))) * (CDec(sdr.Item(7)) / CDec(sdr.Item(5))))
                            Catch
                                .Item(8) = 0D
                            End Try
                            .Item(15) = 0D
                            ' Type 3 and type 2 sums are negated so the grid shows them as
                            ' reductions.
                            If Not CDec(sdr.Item(9)) = 0 Then
                                .Item(10) = CDec(sdr.Item(9)) * -1
                                .Item(16) = 0D
                            Else
                                .Item(10) = 0D
                                .Item(16) = 0D

                            End If
                            .Item(11) = (CDec(sdr.Item(11)) * -1)
                            .Item(17) = 0D

                        Else
                            ' This uses the same formulas as the local branch, but with the
                            ' foreign columns 6, 8, 10 and 12 and the foreign VAT in 16.
                            .Item(4) = CDec(sdr.Item(6)) - CDec(sdr.Item(16))
                            .Item(5) = CDec(sdr.Item(6))
                            .Item(14) = CDec(sdr.Item(5))
                            Try
                                .Item(6) = (CDec(sdr.Item(6)) - CDec(sdr.Item(16))) * (CDec(sdr.Item(8)) / CDec(sdr.Item(6)))
                            Catch
                                .Item(6) = 0D
                            End Try
                            .Item(7) = CDec(sdr.Item(8))
                            Try
                                .Item(8) = (Me.nudWithholdTax.Value / 100) * ((CDec(sdr.Item(6)) - CDec(sdr.Item(16))) * (CDec(sdr.Item(8)) / CDec(sdr.Item(6))))
                            Catch
                                .Item(8) = 0D
                            End Try

                            .Item(15) = CDec(sdr.Item(7))
                            If Not CDec(sdr.Item(10)) = 0 Then
                                .Item(10) = (CDec(sdr.Item(10)) * -1)
                                .Item(16) = CDec(sdr.Item(9)) * -1
                            Else
                                .Item(10) = 0D
                            End If
                            .Item(11) = (CDec(sdr.Item(12)) * -1)
                            .Item(17) = CDec(sdr.Item(11)) * -1
                        End If
                        .Item(9) = 0D
                        'INV Document ID
                        .Item(12) = CLng(sdr.Item(13))
                        .Item(13) = CInt(sdr.Item(14))

                        If .Item(4) = 0D Then
                            .Item(20) = 0D

                        Else

                            Try
                                ' Dividing by 1 + (owing − net owing)/net owing is the same as
                                ' multiplying by net owing/owing, which scales the type 2 amount
                                ' down to its share without VAT. Example: 50 net of 57.5 owing
                                ' gives 1.15, so −57.5 becomes −50. A net owing of 0 is caught and
                                ' gives 0.
                                .Item(20) = .Item(11) / (1 + ((.Item(7) - .Item(6)) / .Item(6)))
                            Catch 'Div.by0
                                .Item(20) = 0
                            End Try
                        End If



                        If CInt(sdr.Item(14)) = 2 Then
                            .Style = oCellStyle
                        End If
                    End With
                Loop
                sdr.Close()
            End Using


            Dim strWTCode As String = ""
            Dim cnKSDFromInvoice As SqlCommand
            cnKSDFromInvoice = New SqlCommand("SELECT dteJournalDate, strVendName, strSource, intBankAcct, strComment, strPaidBy, decDeposit, decDepositF, intDept, bitIsForeign, decExchange, strCurrency, decAmount, blnForeignBank, decBankExchange, strBankCurrency, decBankAmount, decBankAmountF, strReference, strWHTaxCode, decWHPerc, decWHAmt, decWHAmtF FROM tblVendPay WHERE lngVendPayID = @SQPayID", cn)

            cnKSDFromInvoice.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

            Using sdr As SqlDataReader = cnKSDFromInvoice.ExecuteReader()
                ' A single row is expected; the count check above has already confirmed the
                ' payment exists.
                sdr.Read()
                ' A DateTimePicker throws if Value is below MinDate, so MinDate is lowered first
                ' to let older payments load.
                If CDate(sdr.Item(0)) < Me.dtpDocDate.MinDate Then Me.dtpDocDate.MinDate = CDate(sdr.Item(0))
                Me.dtpDocDate.Value = CDate(sdr.Item(0))
                Me.txtVendNumber.Text = CStr(sdr.Item(1))
                Me.txtSourceDoc.Text = CStr(sdr.Item(2))
                ' When a department is stored, the account is formatted together with it;
                ' otherwise the raw bank account value is shown.
                If Not sdr.IsDBNull(8) Then Me.txtAcct1.Text = GetAccountNumberForDisplay(CStr(sdr.Item(3)), CInt(sdr.Item(8))) Else Me.txtAcct1.Text = CStr(sdr.Item(3))
                Me.txtComment.Text = CStr(sdr.Item(4))
                Me.cboPaidBy.Text = CStr(sdr.Item(5))
                ' The prepayment is read from the local or foreign column according to the
                ' payment's vendor-foreign flag. The exchange rate is set only for foreign
                ' vendors.
                If CBool(sdr.Item(9)) = False Then
                    Me.nudPrePayment.Value = CDec(sdr.Item(6))
                    blnForeignVend = False
                Else
                    Me.nudPrePayment.Value = CDec(sdr.Item(7))
                    Me.nudExchange.Value = CDec(sdr.Item(10))
                    blnForeignVend = True
                End If
                ' This currency is replaced by the vendor table's currency below if the vendor is
                ' found.
                Me.strVendCurrencyCode = CStr(sdr.Item(11))
                Me.strBankCurrencyCode = CStr(sdr.Item(15))
                ' Setting nudBankAmount.Value raises its ValueChanged event, which recalculates
                ' the vendor exchange at once if the value changed.
                If CBool(sdr.Item(13)) = True Then
                    lblBankExchange.Visible = True
                    nudBankExchange.Visible = True
                    nudBankExchange.Value = CDec(sdr.Item(14))
                    nudBankAmount.Value = CDec(sdr.Item(17))
                    blnForeignBank = True
                Else
                    lblBankExchange.Visible = False
                    nudBankExchange.Visible = False
                    nudBankAmount.Value = CDec(sdr.Item(16))
                    blnForeignBank = False
                End If
                If Not sdr.IsDBNull(18) Then txtReference.Text = CStr(sdr.Item(18)) Else txtReference.Text = ""
                If Not sdr.IsDBNull(19) Then
                    'get tax Code
                    Try
                        strWTCode = CStr(sdr.Item(19))
                    Catch
                    End Try
                End If
                Me.nudWithholdTax.Value = CDec(sdr.Item(20))
                ' The withholding amount follows the bank-foreign flag (column 13), not the
                ' vendor-foreign flag used for the prepayment.
                If CBool(sdr.Item(13)) = False Then
                    Me.nudWithholdTaxAmt.Value = CDec(sdr.Item(21))
                Else
                    Me.nudWithholdTaxAmt.Value = CDec(sdr.Item(22))
                End If
                sdr.Close()
            End Using
            'check currency type of vendor
            cmdVendCurr = New SqlCommand("SELECT strCurrency, bitWithholdTax, strWithholdTaxCode, strVendDesc FROM tblVendors WHERE strVendName = @SQVendName", cn)
            cmdVendCurr.Parameters.AddWithValue("@SQVendName", Me.txtVendNumber.Text)

            Using sdr As SqlDataReader = cmdVendCurr.ExecuteReader()
                If sdr.HasRows Then
                    sdr.Read()
                    Me.strVendCurrencyCode = CStr(sdr.Item(0))
                    Me.blnWithHoldTaxVendor = CBool(sdr.Item(1))
                    Me.txtVendName.Text = CStr(sdr.Item(3))
                End If
                sdr.Close()
            End Using

            ' Withholding codes can be chosen only when the global setting and the vendor flag are
            ' both on. The index found in the hidden combo is used for the visible one, so both
            ' combos must list their codes in the same order.
            Me.cboWTTaxCode.Enabled = (blnWithHoldTaxEnabled And blnWithHoldTaxVendor)
            If strWTCode.Length > 0 Then Me.cboWTTaxCode.SelectedIndex = Me.cboWTTaxCodeHidden.FindStringExact(strWTCode)
            'Add Vendor Name to Name
            cmdGetVAccNumDetails = New SqlCommand("SELECT strVendDesc FROM tblVendors WHERE strVendName = @SQVendName", cn)
            cmdGetVAccNumDetails.Parameters.AddWithValue("@SQVendName", Me.txtVendNumber.Text)
            ' This overwrites the vendor description already set from cmdVendCurr.
            Me.txtVendName.Text = CStr(cmdGetVAccNumDetails.ExecuteScalar)

            Dim cmdGetAccDetails As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
            cmdGetAccDetails.Parameters.AddWithValue("@SQNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))

            Me.txtDesc1.Text = CStr(cmdGetAccDetails.ExecuteScalar)
            ' The source document text is the key used to look up attached files at the end of the
            ' method.
            strTempGuid = Me.txtSourceDoc.Text
        Catch ex As Exception
            ' On any error the form is cleared and the method returns before the exchange,
            ' lock-down and attachment steps; Finally still runs.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
            Return
        Finally
            blnLoading = False
            Try
                ' Errors while closing the connection are ignored so they cannot hide the result
                ' of the load.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The exchange controls for a foreign vendor are shown but kept disabled, because a posted
        ' payment is only viewed.
        If blnForeignVend = True Then
            lblTotalAmt.Text = "Total (" & strVendCurrencyCode & "):"
            lblExchange.Visible = True
            lblExchange.Text = String.Format("{0} Exchange:", strVendCurrencyCode)
            nudExchange.Visible = True
            nudExchange.Enabled = False
            cmdExchange.Visible = True
            cmdExchange.Enabled = False
        Else
            lblTotalAmt.Text = "Total:"
            lblExchange.Visible = False
            nudExchange.Visible = False
            nudExchange.Enabled = False
            cmdExchange.Visible = False
            cmdExchange.Enabled = False
        End If
        If blnForeignBank = True Then
            lblBankExchange.Visible = True
            lblBankExchange.Text = String.Format("{0} Exchange:", Me.strBankCurrencyCode)
            nudBankExchange.Visible = True
            cmdBankExchange.Visible = True
        Else
            lblBankExchange.Visible = False
            nudBankExchange.Visible = False
            cmdBankExchange.Visible = False
        End If
        strTempGuid = Me.txtSourceDoc.Text
        ' This does nothing unless blnCalcVendExchange is True. The nudBankAmount handler may
        ' already have run it during the load and cleared the flag.
        CalcVendExchange()
        Me.blnWTChanged = True
        CalcIT()
        LockDownAfterRecord()

        'attachment control
        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

    End Sub
#End Region
#Region " Private Methods "
    ''' <summary>
    ''' Computes the local amount as bank amount × bank exchange and the vendor exchange as local
    ''' amount ÷ payment amount. Example: 1000 at 1.2 gives 1200, and 1200 ÷ 800 gives 1.5. Both
    ''' values are kept as strings. When a value is 0, its step is skipped and the previous value
    ''' stays, and a zero exchange result is replaced by 1.
    ''' </summary>
    Private Sub CalcVendExchange()
        If blnCalcVendExchange = True Then

            If Me.nudBankExchange.Value > 0 Then
                Me.decLocalAmount = CStr(CDec(Me.nudBankAmount.Value) * Me.nudBankExchange.Value)
            End If
            If Me.nudPayAmt.Value > 0 Then
                Me.decVendExchange = CStr(CDbl(Me.decLocalAmount) / CDec(Me.nudPayAmt.Value))
            End If
            If CDbl(Me.decVendExchange) = 0 Then
                Me.decVendExchange = CStr(1)
            End If
            ' NumericUpDown throws if the value is outside its Minimum and Maximum range.
            Me.nudExchange.Value = CDec(Me.decVendExchange)

        End If
        ' The flag is cleared every time, so each request runs the calculation at most once.
        blnCalcVendExchange = False
    End Sub
    ''' <summary>
    ''' This handles nudBankAmount even though its name says otherwise: every change to the value
    ''' triggers a recalculation.
    ''' </summary>
    Private Sub nudLocalAmount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBankAmount.ValueChanged
        blnCalcVendExchange = True
        CalcVendExchange()
    End Sub
    Private Sub nudLocalAmount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBankAmount.Enter
        ' Selects all the text when the control is entered, so typing replaces the old amount.
        Me.nudBankAmount.Select(0, 1000)
    End Sub
#End Region
End Class
End Namespace
