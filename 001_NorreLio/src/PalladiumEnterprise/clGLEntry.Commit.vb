Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

Partial Friend Class clGLEntry

    ''' <summary>
    ''' Posts the entry on the caller's transaction: the journal header (tblJournal), its lines
    ''' (tblJournalEnt, decAmount signed by the account's normal side, as the ledger reports read
    ''' it), each account's balance moved by the line's effect on its normal side (foreign balance too
    ''' where the account keeps a foreign currency) and the linked current earnings account by the
    ''' revenue/expense effect; then
    ''' the ledger must still balance. BankRecon records the lines on reconciled accounts in
    ''' tblBankRecTrans for the bank reconciliation (the bank forms pass True). The other three
    ''' arguments are passed by the callers (mostly False, False, 0); nothing in the code shows what
    ''' they meant, so they change nothing here. An entry without amounts posts nothing and its
    ''' journal number is 0. The forms check the earliest allowed date themselves; entries dated in
    ''' last year (tblJournalLY/tblJournalEntLY) are not written here and are refused.
    ''' </summary>
    Friend Sub uCommit(Optional ByVal BankRecon As Boolean = False, Optional ByVal Reserved2 As Boolean = False,
                       Optional ByVal Reserved3 As Boolean = False, Optional ByVal Reserved4 As Decimal = 0)
        If blnCommitted Then Throw New InvalidOperationException("Journal Entry has already been committed.")
        If Not HasEntries() Then
            m_JournalNumber = 0
            blnCommitted = True
            Exit Sub
        End If
        If TransDate < mSysVariables.dteCurrentYearBegan Then
            Throw New InvalidUserOperationException("Journal entries dated before the current financial year cannot be posted.")
        End If

        'Classify every line by its account and check that the entry balances
        Dim Total As Decimal = 0
        Dim cmdAcct As New SqlCommand("SELECT intAccType, ISNULL(intGroupCode, 0), ISNULL(bitRecon, 0), ISNULL(strCurrency, '') FROM tblAccounts WHERE intGLNumber = @SQGL", mSystemVariables.cn, Trans)
        cmdAcct.Parameters.Add("@SQGL", SqlDbType.NVarChar)
        For Each entry As cJournalEntry In oJournalEntries
            cmdAcct.Parameters("@SQGL").Value = entry.GLNumber
            Using dr As SqlDataReader = cmdAcct.ExecuteReader(CommandBehavior.SingleRow)
                If Not dr.Read() Then Throw New AccountNotFoundException("General Ledger Account " & entry.GLNumber & " Not Found")
                entry.m_AccType = If(dr.IsDBNull(0), 0, CInt(dr.Item(0)))
                entry.m_GroupCode = CInt(dr.Item(1))
                entry.m_IsRecon = CBool(dr.Item(2))
                entry.m_AccountCurrencyType = CStr(dr.Item(3))
            End Using
            entry.m_DoForeignBalanceInAccount = entry.AmountForeign <> 0 AndAlso Len(entry.m_AccountCurrencyType) > 0 AndAlso
                StrComp(entry.m_AccountCurrencyType, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            Total += If(entry.AmountIsCredit, -entry.AmountHome, entry.AmountHome)
        Next
        If Total <> 0 Then Throw New AccountsUnbalancedException("Journal Entry does not balance (debits less credits: " & Format(Total, "0.00") & ").")

        Dim cmdJournal As New SqlCommand("INSERT INTO tblJournal (bitIstobeReversed, dteJournalDate, dteReverseDate, intEntryType, intModule, strComment, strSource, strUserName, dteSystemDate, strCuVeGeInID, intPayType) " &
                                         "VALUES (@SQReverse, @SQDate, @SQReverseDate, @SQType, @SQModule, @SQComment, @SQSource, @SQUser, GETDATE(), @SQCuVeGeInID, @SQPayType); SELECT CAST(SCOPE_IDENTITY() AS bigint)", mSystemVariables.cn, Trans)
        cmdJournal.Parameters.AddWithValue("@SQReverse", CBool(IsReversed))
        cmdJournal.Parameters.AddWithValue("@SQDate", TransDate)
        cmdJournal.Parameters.AddWithValue("@SQReverseDate", If(CBool(IsReversed), CObj(ReverseDate), DBNull.Value))
        cmdJournal.Parameters.AddWithValue("@SQType", CInt(EntryType))
        cmdJournal.Parameters.AddWithValue("@SQModule", CInt(CallingModule))
        cmdJournal.Parameters.AddWithValue("@SQComment", If(Comment, ""))
        cmdJournal.Parameters.AddWithValue("@SQSource", If(Source, ""))
        cmdJournal.Parameters.AddWithValue("@SQUser", If(mSystemVariables.PL_oCurrentUser Is Nothing, "", mSystemVariables.PL_oCurrentUser.UserName))
        cmdJournal.Parameters.AddWithValue("@SQCuVeGeInID", If(CustVendGenInvID, ""))
        cmdJournal.Parameters.AddWithValue("@SQPayType", CInt(PayType))
        Dim JournalNumber As Long = CLng(cmdJournal.ExecuteScalar())

        Dim cmdLine As New SqlCommand("INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decAmount, decAmountF, decDebits, decCredits, decDebitsF, decCreditsF, strComment, intDept, strFormula, strCurrency, decExchange, bitForeignAcct) " &
                                      "VALUES (@SQJourID, @SQLine, @SQGL, @SQAmount, @SQAmountF, @SQDebits, @SQCredits, @SQDebitsF, @SQCreditsF, @SQComment, @SQDept, @SQFormula, @SQCurrency, @SQExchange, @SQForeign)", mSystemVariables.cn, Trans)
        Dim cmdBalance As New SqlCommand("UPDATE tblAccounts SET decBalance = ISNULL(decBalance, 0) + @SQEffect, decBalanceF = ISNULL(decBalanceF, 0) + @SQEffectF, bitUsed = 1 WHERE intGLNumber = @SQGL", mSystemVariables.cn, Trans)
        Dim cmdRecon As New SqlCommand("INSERT INTO tblBankRecTrans (strSource, lngJourID, intLineNum, dteJourDate) VALUES (@SQSource, @SQJourID, @SQLine, @SQDate)", mSystemVariables.cn, Trans)
        Dim LineNumber As Integer = 0
        For Each entry As cJournalEntry In oJournalEntries
            If entry.AmountHome = 0 And entry.AmountForeign = 0 Then Continue For
            LineNumber += 1
            Dim Signed As Decimal = entry.m_EffectiveAmount()
            Dim SignedF As Decimal = entry.m_EffectiveAmountForeign()
            cmdLine.Parameters.Clear()
            cmdLine.Parameters.AddWithValue("@SQJourID", JournalNumber)
            cmdLine.Parameters.AddWithValue("@SQLine", LineNumber)
            cmdLine.Parameters.AddWithValue("@SQGL", entry.GLNumber)
            cmdLine.Parameters.AddWithValue("@SQAmount", Signed)
            cmdLine.Parameters.AddWithValue("@SQAmountF", SignedF)
            cmdLine.Parameters.AddWithValue("@SQDebits", If(entry.AmountIsCredit, 0D, entry.AmountHome))
            cmdLine.Parameters.AddWithValue("@SQCredits", If(entry.AmountIsCredit, entry.AmountHome, 0D))
            cmdLine.Parameters.AddWithValue("@SQDebitsF", If(entry.AmountIsCredit, 0D, entry.AmountForeign))
            cmdLine.Parameters.AddWithValue("@SQCreditsF", If(entry.AmountIsCredit, entry.AmountForeign, 0D))
            cmdLine.Parameters.AddWithValue("@SQComment", If(String.IsNullOrEmpty(entry.Comment), If(Comment, ""), entry.Comment))
            cmdLine.Parameters.AddWithValue("@SQDept", entry.Department)
            cmdLine.Parameters.AddWithValue("@SQFormula", If(entry.Formula, ""))
            cmdLine.Parameters.AddWithValue("@SQCurrency", If(String.IsNullOrEmpty(entry.CurrencyCode), m_CurrencyCode, entry.CurrencyCode))
            cmdLine.Parameters.AddWithValue("@SQExchange", If(entry.ExchangeRate > 0, entry.ExchangeRate, m_ExchangeRate))
            cmdLine.Parameters.AddWithValue("@SQForeign", entry.m_DoForeignBalanceInAccount)
            cmdLine.ExecuteNonQuery()

            cmdBalance.Parameters.Clear()
            cmdBalance.Parameters.AddWithValue("@SQEffect", entry.m_EffectiveAmount())
            cmdBalance.Parameters.AddWithValue("@SQEffectF", If(entry.m_DoForeignBalanceInAccount, entry.m_EffectiveAmountForeign(), 0D))
            cmdBalance.Parameters.AddWithValue("@SQGL", entry.GLNumber)
            cmdBalance.ExecuteNonQuery()

            If BankRecon And entry.m_IsRecon Then
                cmdRecon.Parameters.Clear()
                cmdRecon.Parameters.AddWithValue("@SQSource", If(Source, ""))
                cmdRecon.Parameters.AddWithValue("@SQJourID", JournalNumber)
                cmdRecon.Parameters.AddWithValue("@SQLine", LineNumber)
                cmdRecon.Parameters.AddWithValue("@SQDate", TransDate)
                cmdRecon.ExecuteNonQuery()
            End If
        Next

        'Revenue and expense lines move the current earnings account, so the ledger keeps balancing
        Dim Earnings As Decimal = ReturnEffectiveCurrEarnAmount()
        If Earnings <> 0 Then
            Dim cmdEarnings As New SqlCommand("UPDATE tblAccounts SET decBalance = ISNULL(decBalance, 0) + @SQEffect, bitUsed = 1 WHERE intGLNumber = @SQGL", mSystemVariables.cn, Trans)
            cmdEarnings.Parameters.AddWithValue("@SQEffect", Earnings)
            cmdEarnings.Parameters.AddWithValue("@SQGL", LinkedAccounts.CurrentEarnings)
            cmdEarnings.ExecuteNonQuery()
        End If
        uCheckGLBalanced()

        m_JournalNumber = JournalNumber
        blnCommitted = True
    End Sub

End Class

End Namespace
