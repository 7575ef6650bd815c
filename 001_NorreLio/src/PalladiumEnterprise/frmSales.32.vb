' Records a credit note as a zero-amount customer payment whose two detail lines move the credited
' total from the credit document to the original document, all inside the caller's SQL
' transaction. ProcessCreditNotes reserves the next payment ID and inserts the tblCustPay header.
' It then writes two offsetting tblCustTransDT lines, recomputes settled flags across tblCustTrans
' and saves lngNextRCNumber to tblLastIDs. It reads form controls and the shared fields
' strCustCurrencyCode, strOrigDocNumber and lngNextRCNumber. A duplicate key on the header sets
' blnDuplicateReceiptNumber, rolls back and returns False; other failures propagate to the caller.
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Properties"
#End Region

    ''' <summary>
    ''' Trans must be an open transaction on cn, because every command is enlisted in it. The
    ''' incoming lngCustTrans value is never read; the parameter is reassigned on each loop pass.
    ''' Returns True once every step after the header insert has run.
    ''' </summary>
    Private Function ProcessCreditNotes(lngJourID As Long,
                                        lngCustTrans As Long,
                                        blnIsForeign As Boolean,
                                        intAccountNumber As String,
                                        decTotal As Decimal,
                                        intTenderTypeIndex As Integer,
                                        strTenderTypeName As String,
                                        Trans As SqlClient.SqlTransaction,
                                        strReceiptNumber As String) As Boolean

        Dim lngReceivingPayAcct As Long

        ' The next ID is the current maximum plus one, or 1 when tblCustPay is empty. It is read
        ' inside Trans, so it holds only while that transaction is open.
        Dim SQLCom As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustPayID),0) + 1 FROM tblCustPay", cn, Trans)
        lngReceivingPayAcct = SQLCom.ExecuteScalar

        'Update customer Pay with new record - Insert 1
        Try
            ' The positional INSERT depends on tblCustPay's column order. The amount, the foreign
            ' amount and the deposit are all zero, so the credited value lives only in the detail
            ' lines written below.
            SQLCom = New SqlClient.SqlCommand("INSERT INTO tblCustPay VALUES (@lngCustPayID, @dteSystemDate, @dteJournalDate, @strUserName, @lngJourID, @strCustID, @strSource, @intBankAcct, " _
                                                & "@decAmount, @bitReversed, @bitReversal, @SQstrComment, @SQintPayBy, 0, @SQintDept,@SQstrCurrency,@SQbitIsForeign,@SQdecExchange,@SQdecAmountF,@SQdecDepositF,@SQbitFromInvPaymt,0,1,@SQstrBankCurrency,@decAmount,0.0000,NULL,0,0,0,@SQstrPaidBy, 0)", cn, Trans)
            SQLCom.Parameters.AddWithValue("@lngCustPayID", lngReceivingPayAcct)
            SQLCom.Parameters.AddWithValue("@dteSystemDate", Date.Today)
            SQLCom.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
            SQLCom.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
            SQLCom.Parameters.AddWithValue("@lngJourID", lngJourID)
            SQLCom.Parameters.AddWithValue("@strCustID", txtCustNumber.Text)
            SQLCom.Parameters.AddWithValue("@strSource", strReceiptNumber)
            SQLCom.Parameters.AddWithValue("@intBankAcct", intAccountNumber)
            ' Zero is consistent with the two detail lines cancelling each other, so the payment
            ' itself carries no net value.
            SQLCom.Parameters.AddWithValue("@decAmount", 0D)
            SQLCom.Parameters.AddWithValue("@bitReversed", False)
            SQLCom.Parameters.AddWithValue("@bitReversal", False)
            SQLCom.Parameters.AddWithValue("@SQstrComment", txtReference.Text)
            SQLCom.Parameters.AddWithValue("@SQintPayBy", 0)
            ' The department is NULL when the first entry is selected or departments are off.
            ' Otherwise it is the combo text up to the first space read as an integer.
            If cboDepartment.SelectedIndex = 0 Or Not PL_DepartmentsEnabled Then
                SQLCom.Parameters.AddWithValue("@SQintDept", DBNull.Value)
            Else
                SQLCom.Parameters.AddWithValue("@SQintDept", CInt(Split(cboDepartment.Text, " ")(0)))
            End If
            If Not blnIsForeign Then
                SQLCom.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
                SQLCom.Parameters.AddWithValue("@SQbitIsForeign", False)
                SQLCom.Parameters.AddWithValue("@SQdecExchange", 1D)
                SQLCom.Parameters.AddWithValue("@SQdecAmountF", 0D)
            Else
                SQLCom.Parameters.AddWithValue("@SQstrCurrency", strCustCurrencyCode)
                SQLCom.Parameters.AddWithValue("@SQbitIsForeign", True)
                ' A foreign customer is recorded in strCustCurrencyCode at the rate shown in
                ' nudExchange. The bank currency stays the home currency in both branches.
                SQLCom.Parameters.AddWithValue("@SQdecExchange", nudExchange.Value)
                SQLCom.Parameters.AddWithValue("@SQdecAmountF", 0D)
            End If
            SQLCom.Parameters.AddWithValue("@SQdecDepositF", 0D)
            SQLCom.Parameters.AddWithValue("@SQbitFromInvPaymt", False)
            SQLCom.Parameters.AddWithValue("@SQstrBankCurrency", PL_HomeCurrencyCode)
            SQLCom.Parameters.AddWithValue("@SQstrPaidBy", strTenderTypeName)
            SQLCom.ExecuteNonQuery()

        Catch ex As SqlClient.SqlException When ex.Number = 2627  'Duplicate ID
            ' Error 2627 is SQL Server's unique-key violation. Any rollback error is ignored, so
            ' the caller sees only the flag and the False result.
            blnDuplicateReceiptNumber = True
            Try
                If Not Trans Is Nothing Then
                    Trans.Rollback()
                End If
            Catch
            End Try
            Return False
        Catch
            Throw
        End Try


        ' Pass 0 posts against the credit document (txtDocNumber) and pass 1 against
        ' strOrigDocNumber. For decTotal 100, pass 0 writes amount -100 with amount owing 100, and
        ' pass 1 writes amount 100 with amount owing -100.
        For intCount = 0 To 1
            SQLCom = New SqlClient.SqlCommand("SELECT ISNULL(lngCustTrID,0) FROM tblCustTrans WHERE strInvDocID = @SQDocID", cn, Trans)
            SQLCom.Parameters.AddWithValue("@SQDocID", IIf(intCount = 0, txtDocNumber.Text, strOrigDocNumber))
            ' When no row matches, ExecuteScalar returns Nothing, which converts to 0 and fails
            ' the check below. The exception leaves rollback to the caller.
            lngCustTrans = SQLCom.ExecuteScalar
            If lngCustTrans <= 0 Then
                Throw New Exception("You cannot Credit this document as it was generated from a Cash Sale in POS.")
            End If

            'Update customer TransDT with new record - Insert 1
            SQLCom = New SqlClient.SqlCommand("INSERT INTO tblCustTransDT (dteJournalDate,lngCustTrID,lngCustPayID,decAmount,intTransType,decAmtOwingAtTime,bitReversed,dteIntDate,decAmountF,decAmtOwingAtTimeF,bitIsForeign) VALUES (@dteJournalDate,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@decAmtOwingAtTime,@bitReversed,NULL,@SQdecAmountF,@SQdecAmtOwingAtTimeF,@SQbitIsForeign)", cn, Trans)
            SQLCom.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
            SQLCom.Parameters.AddWithValue("@lngCustTrID", lngCustTrans)
            SQLCom.Parameters.AddWithValue("@lngCustPayID", lngReceivingPayAcct)
            If Not blnIsForeign Then
                SQLCom.Parameters.AddWithValue("@decAmount", IIf(intCount = 0, decTotal * -1, decTotal))
                SQLCom.Parameters.AddWithValue("@decAmtOwingAtTime", IIf(intCount = 0, decTotal, decTotal * -1))
                SQLCom.Parameters.AddWithValue("@SQdecAmountF", 0D)
                SQLCom.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", 0D)
                SQLCom.Parameters.AddWithValue("@SQbitIsForeign", False)
            Else
                ' The home amount is the foreign total converted and rounded to cents. For
                ' example, 50 at a rate of 18.5 gives 925.00, so the lines carry -925/925 in home
                ' currency and -50/50 in foreign currency.
                Dim decPayAmount As Decimal = Math.Round(decTotal * nudExchange.Value, 2)
                SQLCom.Parameters.AddWithValue("@decAmount", IIf(intCount = 0, decPayAmount * -1, decPayAmount))
                SQLCom.Parameters.AddWithValue("@decAmtOwingAtTime", IIf(intCount = 0, decPayAmount, decPayAmount * -1))
                SQLCom.Parameters.AddWithValue("@SQdecAmountF", IIf(intCount = 0, decTotal * -1, decTotal))
                SQLCom.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", IIf(intCount = 0, decTotal, decTotal * -1))
                SQLCom.Parameters.AddWithValue("@SQbitIsForeign", True)
            End If
            SQLCom.Parameters.AddWithValue("@intTransType", PL_CustTransDTType.Payment)
            SQLCom.Parameters.AddWithValue("@bitReversed", False)
            SQLCom.ExecuteNonQuery()
        Next

        ' Mark CustomerTransaction settled for items that are settled
        SQLCom = New SqlClient.SqlCommand("UPDATE tblCustTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", cn, Trans)
        ' A transaction counts as settled only when its non-reversed detail lines sum to zero in
        ' both home and foreign amounts. The update scans every transaction, not just the two
        ' touched here.
        SQLCom.ExecuteNonQuery()

        ' Mark CustomerTransaction not settled for items that have a non-zero balance
        SQLCom = New SqlClient.SqlCommand("UPDATE tblCustTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", cn, Trans)
        ' This is the inverse pass, which clears the flag on any transaction that no longer nets
        ' to zero. Running both passes keeps bitSettled consistent with the detail lines.
        SQLCom.ExecuteNonQuery()


        'Update the tblLastIDs table with the most recent RC document number used, this will be used in POS also
        Try
            ' With no WHERE clause, every row in tblLastIDs is updated. Any error here is ignored
            ' and does not change the True result.
            SQLCom = New SqlClient.SqlCommand("UPDATE tblLastIDs SET lngRCNumber = @SQNum", cn, Trans)
            SQLCom.Parameters.AddWithValue("@SQNum", lngNextRCNumber)
            SQLCom.ExecuteNonQuery()
        Catch
        End Try


        Return True
    End Function
#Region "Windows Form Designer generated code"

#End Region
End Class
End Namespace
