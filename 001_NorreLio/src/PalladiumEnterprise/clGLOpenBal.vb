' Sets a general-ledger account's opening balance to a new amount inside a caller-supplied SQL
' transaction, then adjusts the linked retained-earnings and current-earnings accounts so the
' offset follows the change. Every check runs before the first UPDATE, so a rejected call writes
' nothing: the currency, the foreign-amount rules, the linked accounts and the account row. Each
' balance change is made as a pair: subtract the old opening figure, then add the new one, so the
' stored values end up shifted by the difference. A prior-year change is applied to the last-year
' table first. It is then carried into the current-year table's opening, balance and last-year
' columns.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The only state is the transaction handed to the constructor. Every command built in
''' DoOpenBalance is enlisted in it, so the caller's commit or rollback covers all the balance
''' updates together.
''' </summary>
Friend Class clGLOpenBal

    Private Trans As SqlClient.SqlTransaction

    ''' <summary>
    ''' The reference is only stored. Committing or rolling back stays with the caller.
    ''' </summary>
    Friend Sub New(ByRef ACTIVETRNS As SqlClient.SqlTransaction)
        Trans = ACTIVETRNS
    End Sub


    ''' <summary>
    ''' Amount is the new opening balance, not an increment: the old opening figure is read back and
    ''' reversed before Amount is applied, so calling twice with 150 leaves the opening at 150.
    ''' CurrentYear picks the current-year table (True) or the last-year table with carry-forward
    ''' into the current year (False). ForeignAmount defaults to 0, which skips the foreign-value
    ''' checks.
    ''' </summary>
    Friend Sub DoOpenBalance(ByVal Account As String, ByVal Amount As Decimal, ByVal CurrentYear As Boolean, ByVal CurrencyCode As String, Optional ByVal ForeignAmount As Decimal = 0)

        '/// Check that account exists and get the type
        Dim objAccountLegent As New clAcctLegend(True, Trans)
        ' The type decides the sign of every earnings-account offset below and whether the
        ' current-earnings account is touched at all.
        Dim AccountType As PL_AccountType = objAccountLegent.AccountType(Account)

        '/// Check currency code passed
        If Len(CurrencyCode) = 0 = True Then
            Throw New ArgumentException("Currency Type not passed in for opening balances.")
        End If

        '/// Check foreign amount can be passed in
        If ForeignAmount <> 0 = True Then
            If (objAccountLegent.AccountType(Account) = PL_AccountType.plAsset Or objAccountLegent.AccountType(Account) = PL_AccountType.plLiability) = False Then
                Throw New ArgumentException("Foreign value cannot be passed in for opening balances on non asset or liability accounts.")
            End If
            If PL_MulticurrencyEnabled = False Then
                Throw New ArgumentException("Foreign value cannot be passed in for opening balances when multicurrency is disabled.")
            ElseIf StrComp(CurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                Throw New ArgumentException("Foreign value cannot be passed in for opening balances on home currency type accounts.")
            End If
        End If

        '/// Get R/E account
        Dim strREarningsCode As String = New SqlClient.SqlCommand("SELECT ISNULL(intGLNumber,0) FROM tblAccounts WHERE bitLinkREarnings = 1", cn, Trans).ExecuteScalar
        If strREarningsCode = "0" Or strREarningsCode Is Nothing Then Throw New LinkedAccountsNotSetupException("Retained Earnings Account.")

        '/// Get C/E account
        Dim strCEarningsCode As String = New SqlClient.SqlCommand("SELECT ISNULL(intGLNumber,0) FROM tblAccounts WHERE bitLinkCEarnings = 1", cn, Trans).ExecuteScalar
        If strCEarningsCode = "0" Or strCEarningsCode Is Nothing Then Throw New LinkedAccountsNotSetupException("Current Earnings Account.")

        '/// Get last year earnings accounts
        Dim strLYREarningsCode As String
        Dim strLYCEarningsCode As String
        ' The last-year links are looked up only for a prior-year change, but still before any
        ' update, so a missing link aborts the call without partial writes.
        If CurrentYear = False Then
            strLYREarningsCode = New SqlClient.SqlCommand("SELECT ISNULL(intGLNumber,0) FROM tblAccountsLY WHERE bitLinkREarnings = 1", cn, Trans).ExecuteScalar
            If strLYREarningsCode = "0" Or strLYREarningsCode Is Nothing Then Throw New LinkedAccountsNotSetupException("Retained Earnings Account (Previous Year).")
            strLYCEarningsCode = New SqlClient.SqlCommand("SELECT ISNULL(intGLNumber,0) FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn, Trans).ExecuteScalar
            If strLYCEarningsCode = "0" Or strLYCEarningsCode Is Nothing Then Throw New LinkedAccountsNotSetupException("Current Earnings Account (Previous Year).")
        End If


        If CurrentYear = True Then

            Dim OldOpenBal As Decimal = Nothing
            Dim dblBalance As Decimal
            Dim dblOBForeign As Decimal = Nothing
            Dim dblForeignBalance As Decimal
            Dim CurrAcctCurrency As String = ""
            ' The stored opening figures are needed so they can be reversed, and the account's
            ' currency is read to validate CurrencyCode.
            Dim objCommand As New SqlClient.SqlCommand("SELECT decOpenBalance, decBalance, strCurrency, decOpenBalanceF, decBalanceF FROM tblAccounts WHERE (intGLNumber = @SQAccount)", cn, Trans)
            objCommand.Parameters.AddWithValue("@SQAccount", Account)
            Using objDataReader As SqlClient.SqlDataReader = objCommand.ExecuteReader
                ' HasRows is Boolean, so comparing it with 0 is true when the account number
                ' matched no row.
                If objDataReader.HasRows = 0 Then Throw New AccountNotFoundException(Account) Else objDataReader.Read()
                ' Columns are read by position and must stay in the SELECT's order.
                OldOpenBal = objDataReader(0) : dblBalance = objDataReader(1) : CurrAcctCurrency = objDataReader(2) : dblOBForeign = objDataReader(3) : dblForeignBalance = objDataReader(4)
                objDataReader.Close()
            End Using

            ' Checked after the read because the expected currency lives on the account row; it
            ' still precedes every UPDATE.
            If StrComp(CurrencyCode, CurrAcctCurrency, CompareMethod.Text) <> 0 Then Throw New ArgumentException("Opening Balances: Currency passed does not match account currency.")

            '/// Update GL account
            Dim SQStr As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccounts SET decOpenBalance = decOpenBalance + @SQOpen, decBalance = decBalance + @SQBalance, decOpenBalanceF = decOpenBalanceF + @SQOpenF, decBalanceF = decBalanceF + @SQBalanceF, bitUsed = 1 WHERE intGLNumber = @SQAcctNumber", cn, Trans)
            Dim SQStrO As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccounts SET decOpenBalance = decOpenBalance - @SQOpen, decBalance = decBalance - @SQBalance, decOpenBalanceF = decOpenBalanceF - @SQOpenF, decBalanceF = decBalanceF - @SQBalanceF WHERE intGLNumber = @SQAcctNumber", cn, Trans)
            SQStrO.Parameters.Clear()
            SQStrO.Parameters.AddWithValue("@SQOpen", OldOpenBal)
            SQStrO.Parameters.AddWithValue("@SQBalance", OldOpenBal)
            SQStrO.Parameters.AddWithValue("@SQOpenF", dblOBForeign)
            SQStrO.Parameters.AddWithValue("@SQBalanceF", dblOBForeign)
            SQStrO.Parameters.AddWithValue("@SQAcctNumber", Account)
            ' The foreign columns are reversed with the stored foreign opening figure, so the
            ' foreign opening ends at ForeignAmount and the foreign balance moves by the same
            ' difference.
            SQStrO.ExecuteNonQuery()
            SQStr.Parameters.Clear()
            SQStr.Parameters.AddWithValue("@SQOpen", Amount)
            SQStr.Parameters.AddWithValue("@SQBalance", Amount)
            SQStr.Parameters.AddWithValue("@SQOpenF", ForeignAmount)
            SQStr.Parameters.AddWithValue("@SQBalanceF", ForeignAmount)
            SQStr.Parameters.AddWithValue("@SQAcctNumber", Account)
            SQStr.ExecuteNonQuery()

            '/// Update R/E account
            Dim ReOpenBal As Decimal = 0
            Dim dblREBalance As Decimal = 0
            ' Asset and expense changes reach retained earnings with the same sign; every other
            ' type, including liability and revenue, is negated. Example: a liability moving from
            ' 100 to 150 subtracts -100 then adds -150, lowering the retained-earnings opening and
            ' balance by 50.
            If AccountType = PL_AccountType.plAsset Or AccountType = PL_AccountType.plExpense Then
                ReOpenBal = Amount
                dblREBalance = OldOpenBal
            Else
                ReOpenBal = Amount * -1
                dblREBalance = OldOpenBal * -1
            End If
            ' Both commands are reused for each account, so clearing removes the previous
            ' account's values before the new set is added.
            SQStrO.Parameters.Clear()
            SQStrO.Parameters.AddWithValue("@SQOpen", dblREBalance)
            SQStrO.Parameters.AddWithValue("@SQBalance", dblREBalance)
            ' Earnings offsets are posted in home currency only; passing zero leaves their foreign
            ' columns unchanged.
            SQStrO.Parameters.AddWithValue("@SQOpenF", 0D)
            SQStrO.Parameters.AddWithValue("@SQBalanceF", 0D)
            SQStrO.Parameters.AddWithValue("@SQAcctNumber", strREarningsCode)
            SQStrO.ExecuteNonQuery()
            SQStr.Parameters.Clear()
            SQStr.Parameters.AddWithValue("@SQOpen", ReOpenBal)
            SQStr.Parameters.AddWithValue("@SQBalance", ReOpenBal)
            SQStr.Parameters.AddWithValue("@SQOpenF", 0D)
            SQStr.Parameters.AddWithValue("@SQBalanceF", 0D)
            SQStr.Parameters.AddWithValue("@SQAcctNumber", strREarningsCode)
            SQStr.ExecuteNonQuery()

            '/// Update C/E account
            If AccountType = PL_AccountType.plRevenue Or AccountType = PL_AccountType.plExpense Then
                ' Revenue keeps the same sign and expense is negated, the opposite of the
                ' retained-earnings rule for these two types. For either type the two earnings
                ' accounts therefore move by equal and opposite amounts. ReOpenBal and
                ' dblREBalance can be overwritten here because nothing later in this path reads
                ' the retained-earnings values.
                If AccountType = PL_AccountType.plRevenue Then
                    ReOpenBal = Amount
                    dblREBalance = OldOpenBal
                ElseIf AccountType = PL_AccountType.plExpense Then
                    ReOpenBal = Amount * -1
                    dblREBalance = OldOpenBal * -1
                End If
                SQStrO.Parameters.Clear()
                SQStrO.Parameters.AddWithValue("@SQOpen", dblREBalance)
                SQStrO.Parameters.AddWithValue("@SQBalance", dblREBalance)
                SQStrO.Parameters.AddWithValue("@SQOpenF", 0D)
                SQStrO.Parameters.AddWithValue("@SQBalanceF", 0D)
                SQStrO.Parameters.AddWithValue("@SQAcctNumber", strCEarningsCode)
                SQStrO.ExecuteNonQuery()
                SQStr.Parameters.Clear()
                SQStr.Parameters.AddWithValue("@SQOpen", ReOpenBal)
                SQStr.Parameters.AddWithValue("@SQBalance", ReOpenBal)
                SQStr.Parameters.AddWithValue("@SQOpenF", 0D)
                SQStr.Parameters.AddWithValue("@SQBalanceF", 0D)
                SQStr.Parameters.AddWithValue("@SQAcctNumber", strCEarningsCode)
                SQStr.ExecuteNonQuery()
            End If

        Else
            '/// For last year
            Dim OldOpenBal As Decimal = Nothing
            Dim dblBalance As Decimal = Nothing
            Dim CurrAcctCurrency As String = ""
            Dim dblOBForeign As Decimal = Nothing
            Dim dblForeignBalance As Decimal
            ' Same read and checks as the current-year path, but against tblAccountsLY. OldOpenBal
            ' and dblOBForeign from this row drive both the last-year reversal and the
            ' carry-forward below.
            Dim objCommand As New SqlClient.SqlCommand("SELECT decOpenBalance, decBalance, strCurrency, decOpenBalanceF, decBalanceF FROM tblAccountsLY WHERE (intGLNumber = @SQAccount)", cn, Trans)
            objCommand.Parameters.AddWithValue("@SQAccount", Account)
            Using objDataReader As SqlClient.SqlDataReader = objCommand.ExecuteReader
                If objDataReader.HasRows = 0 Then Throw New AccountNotFoundException(Account) Else objDataReader.Read()
                OldOpenBal = objDataReader(0) : dblBalance = objDataReader(1) : CurrAcctCurrency = objDataReader(2) : dblOBForeign = objDataReader(3) : dblForeignBalance = objDataReader(4)
                objDataReader.Close()
            End Using

            If StrComp(CurrencyCode, CurrAcctCurrency, CompareMethod.Text) <> 0 Then Throw New ArgumentException("Opening Balances: Currency passed does not match account currency.")

            '/// Update GL account
            Dim SQStr As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccountsLY SET decOpenBalance = decOpenBalance + @SQOpen, decBalance = decBalance + @SQBalance, decOpenBalanceF = decOpenBalanceF + @SQOpenF, decBalanceF = decBalanceF + @SQBalanceF, bitUsed = 1 WHERE intGLNumber = @SQAcctNumber", cn, Trans)
            Dim SQStrO As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccountsLY SET decOpenBalance = decOpenBalance - @SQOpen, decBalance = decBalance - @SQBalance, decOpenBalanceF = decOpenBalanceF - @SQOpenF, decBalanceF = decBalanceF - @SQBalanceF WHERE intGLNumber = @SQAcctNumber", cn, Trans)
            SQStrO.Parameters.Clear()
            SQStrO.Parameters.AddWithValue("@SQOpen", OldOpenBal)
            SQStrO.Parameters.AddWithValue("@SQBalance", OldOpenBal)
            SQStrO.Parameters.AddWithValue("@SQOpenF", dblOBForeign)
            SQStrO.Parameters.AddWithValue("@SQBalanceF", dblOBForeign)
            SQStrO.Parameters.AddWithValue("@SQAcctNumber", Account)
            SQStrO.ExecuteNonQuery()
            SQStr.Parameters.Clear()
            SQStr.Parameters.AddWithValue("@SQOpen", Amount)
            SQStr.Parameters.AddWithValue("@SQBalance", Amount)
            SQStr.Parameters.AddWithValue("@SQOpenF", ForeignAmount)
            SQStr.Parameters.AddWithValue("@SQBalanceF", ForeignAmount)
            SQStr.Parameters.AddWithValue("@SQAcctNumber", Account)
            SQStr.ExecuteNonQuery()

            '/// Update R/E account
            Dim ReOpenBal As Decimal = 0
            Dim dblREBalance As Decimal = 0
            ' Same sign rule as the current-year path. ReOpenBal and dblREBalance must stay
            ' unchanged from here on, because the carry-forward into tblAccounts reuses them.
            If AccountType = PL_AccountType.plAsset Or AccountType = PL_AccountType.plExpense Then
                ReOpenBal = Amount
                dblREBalance = OldOpenBal
            Else
                ReOpenBal = Amount * -1
                dblREBalance = OldOpenBal * -1
            End If
            SQStrO.Parameters.Clear()
            SQStrO.Parameters.AddWithValue("@SQOpen", dblREBalance)
            SQStrO.Parameters.AddWithValue("@SQBalance", dblREBalance)
            SQStrO.Parameters.AddWithValue("@SQOpenF", 0D)
            SQStrO.Parameters.AddWithValue("@SQBalanceF", 0D)
            SQStrO.Parameters.AddWithValue("@SQAcctNumber", strLYREarningsCode)
            SQStrO.ExecuteNonQuery()
            SQStr.Parameters.Clear()
            SQStr.Parameters.AddWithValue("@SQOpen", ReOpenBal)
            SQStr.Parameters.AddWithValue("@SQBalance", ReOpenBal)
            SQStr.Parameters.AddWithValue("@SQOpenF", 0D)
            SQStr.Parameters.AddWithValue("@SQBalanceF", 0D)
            SQStr.Parameters.AddWithValue("@SQAcctNumber", strLYREarningsCode)
            SQStr.ExecuteNonQuery()

            '/// Update C/E account
            Dim CeOpenBal As Decimal = 0
            ' Unlike the current-year path, current-earnings values get their own variables here,
            ' so the retained-earnings values above survive for the carry-forward.
            Dim dblCEBalance As Decimal = 0
            If AccountType = PL_AccountType.plRevenue Or AccountType = PL_AccountType.plExpense Then
                If AccountType = PL_AccountType.plRevenue Then
                    CeOpenBal = Amount
                    dblCEBalance = OldOpenBal
                ElseIf AccountType = PL_AccountType.plExpense Then
                    CeOpenBal = Amount * -1
                    dblCEBalance = OldOpenBal * -1
                End If
                SQStrO.Parameters.Clear()
                SQStrO.Parameters.AddWithValue("@SQOpen", dblCEBalance)
                SQStrO.Parameters.AddWithValue("@SQBalance", dblCEBalance)
                SQStrO.Parameters.AddWithValue("@SQOpenF", 0D)
                SQStrO.Parameters.AddWithValue("@SQBalanceF", 0D)
                SQStrO.Parameters.AddWithValue("@SQAcctNumber", strLYCEarningsCode)
                SQStrO.ExecuteNonQuery()
                SQStr.Parameters.Clear()
                SQStr.Parameters.AddWithValue("@SQOpen", CeOpenBal)
                SQStr.Parameters.AddWithValue("@SQBalance", CeOpenBal)
                SQStr.Parameters.AddWithValue("@SQOpenF", 0D)
                SQStr.Parameters.AddWithValue("@SQBalanceF", 0D)
                SQStr.Parameters.AddWithValue("@SQAcctNumber", strLYCEarningsCode)
                SQStr.ExecuteNonQuery()
            End If


            ' Carries the prior-year change into the current-year table. @SQAmtChange2 moves
            ' decOpenBalance, @SQAmtChange moves decBalance, @SQAmtChange3 moves decLYOpenBalance
            ' and @SQAmtChange1 moves decLYEndBalance, each with an f twin for the foreign column.
            ' SQStrOCY subtracts, SQStrCY adds, and only the add sets bitUsedLY.
            Dim SQStrCY As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccounts SET decOpenBalance = decOpenBalance + @SQAmtChange2, decBalance = decBalance + @SQAmtChange, decLYOpenBalance = decLYOpenBalance + @SQAmtChange3, decLYEndBalance = decLYEndBalance + @SQAmtChange1, decOpenBalanceF = decOpenBalanceF + @SQAmtChange2f,decBalanceF = decBalanceF + @SQAmtChangef, decLYOpenBalanceF = decLYOpenBalanceF + @SQAmtChange3f, decLYEndBalanceF = decLYEndBalanceF + @SQAmtChange1f, bitUsedLY = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)
            Dim SQStrOCY As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblAccounts SET decOpenBalance = decOpenBalance - @SQAmtChange2, decBalance = decBalance - @SQAmtChange, decLYOpenBalance = decLYOpenBalance - @SQAmtChange3, decLYEndBalance = decLYEndBalance - @SQAmtChange1, decOpenBalanceF = decOpenBalanceF - @SQAmtChange2f, decBalanceF = decBalanceF - @SQAmtChangef, decLYOpenBalanceF = decLYOpenBalanceF - @SQAmtChange3f, decLYEndBalanceF = decLYEndBalanceF - @SQAmtChange1f WHERE intGLNumber = @SQGLNumber", cn, Trans)

            ' Revenue and expense changes alter only the last-year opening and end figures of the
            ' current-year row; its own opening and balance get zero.
            If AccountType = PL_AccountType.plRevenue Or AccountType = PL_AccountType.plExpense Then
                SQStrOCY.Parameters.Clear()
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange2", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange3", OldOpenBal)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange1", OldOpenBal)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange2f", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChangef", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange3f", dblOBForeign)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange1f", dblOBForeign)
                SQStrOCY.Parameters.AddWithValue("@SQGLNumber", Account)
                SQStrOCY.ExecuteNonQuery()
                SQStrCY.Parameters.Clear()
                SQStrCY.Parameters.AddWithValue("@SQAmtChange2", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange3", Amount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange1", Amount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange2f", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChangef", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange3f", ForeignAmount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange1f", ForeignAmount)
                SQStrCY.Parameters.AddWithValue("@SQGLNumber", Account)
                SQStrCY.ExecuteNonQuery()
            Else
                ' Other types roll into the current year: all four columns move by Amount minus
                ' the old last-year opening. Example: an asset moving from 100 to 150 raises the
                ' current opening, balance, last-year opening and last-year end by 50 each. The
                ' foreign columns move likewise, by ForeignAmount minus the old foreign figure.
                SQStrOCY.Parameters.Clear()
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange2", OldOpenBal)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange", OldOpenBal)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange3", OldOpenBal)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange1", OldOpenBal)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange2f", dblOBForeign)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChangef", dblOBForeign)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange3f", dblOBForeign)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange1f", dblOBForeign)
                SQStrOCY.Parameters.AddWithValue("@SQGLNumber", Account)
                SQStrOCY.ExecuteNonQuery()
                SQStrCY.Parameters.Clear()
                SQStrCY.Parameters.AddWithValue("@SQAmtChange2", Amount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange", Amount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange3", Amount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange1", Amount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange2f", ForeignAmount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChangef", ForeignAmount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange3f", ForeignAmount)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange1f", ForeignAmount)
                SQStrCY.Parameters.AddWithValue("@SQGLNumber", Account)
                SQStrCY.ExecuteNonQuery()
            End If


            ' For every account type, the current-year retained-earnings account takes the
            ' retained-earnings difference computed for the last-year table in all four home
            ' columns.
            SQStrOCY.Parameters.Clear()
            SQStrOCY.Parameters.AddWithValue("@SQAmtChange2", dblREBalance)
            SQStrOCY.Parameters.AddWithValue("@SQAmtChange", dblREBalance)
            SQStrOCY.Parameters.AddWithValue("@SQAmtChange3", dblREBalance)
            SQStrOCY.Parameters.AddWithValue("@SQAmtChange1", dblREBalance)
            SQStrOCY.Parameters.AddWithValue("@SQAmtChange2f", 0D)
            SQStrOCY.Parameters.AddWithValue("@SQAmtChangef", 0D)
            SQStrOCY.Parameters.AddWithValue("@SQAmtChange3f", 0D)
            SQStrOCY.Parameters.AddWithValue("@SQAmtChange1f", 0D)
            SQStrOCY.Parameters.AddWithValue("@SQGLNumber", strREarningsCode)
            SQStrOCY.ExecuteNonQuery()
            SQStrCY.Parameters.Clear()
            SQStrCY.Parameters.AddWithValue("@SQAmtChange2", ReOpenBal)
            SQStrCY.Parameters.AddWithValue("@SQAmtChange", ReOpenBal)
            SQStrCY.Parameters.AddWithValue("@SQAmtChange3", ReOpenBal)
            SQStrCY.Parameters.AddWithValue("@SQAmtChange1", ReOpenBal)
            SQStrCY.Parameters.AddWithValue("@SQAmtChange2f", 0D)
            SQStrCY.Parameters.AddWithValue("@SQAmtChangef", 0D)
            SQStrCY.Parameters.AddWithValue("@SQAmtChange3f", 0D)
            SQStrCY.Parameters.AddWithValue("@SQAmtChange1f", 0D)
            SQStrCY.Parameters.AddWithValue("@SQGLNumber", strREarningsCode)
            SQStrCY.ExecuteNonQuery()

            ' For revenue and expense, the current-earnings difference goes only into the
            ' last-year columns of the current-year current-earnings account; its current opening
            ' and balance are left alone.
            If AccountType = PL_AccountType.plRevenue Or AccountType = PL_AccountType.plExpense Then
                SQStrOCY.Parameters.Clear()
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange2", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange3", dblCEBalance)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange1", dblCEBalance)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange2f", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChangef", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange3f", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange1f", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQGLNumber", strCEarningsCode)
                SQStrOCY.ExecuteNonQuery()
                SQStrCY.Parameters.Clear()
                SQStrCY.Parameters.AddWithValue("@SQAmtChange2", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange3", CeOpenBal)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange1", CeOpenBal)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange2f", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChangef", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange3f", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange1f", 0D)
                SQStrCY.Parameters.AddWithValue("@SQGLNumber", strCEarningsCode)
                SQStrCY.ExecuteNonQuery()
                ' The same current-earnings difference then lands in the opening and balance of
                ' the current-year retained-earnings account, leaving its last-year columns
                ' untouched. Example: an expense moving from 100 to 150 gave that account +50 in
                ' all four columns above, and here it gets -50. Its opening and balance therefore
                ' end unchanged, while its last-year columns stay up by 50.
                SQStrOCY.Parameters.Clear()
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange2", dblCEBalance)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange", dblCEBalance)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange3", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange1", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange2f", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChangef", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange3f", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQAmtChange1f", 0D)
                SQStrOCY.Parameters.AddWithValue("@SQGLNumber", strREarningsCode)
                SQStrOCY.ExecuteNonQuery()
                SQStrCY.Parameters.Clear()
                SQStrCY.Parameters.AddWithValue("@SQAmtChange2", CeOpenBal)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange", CeOpenBal)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange3", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange1", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange2f", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChangef", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange3f", 0D)
                SQStrCY.Parameters.AddWithValue("@SQAmtChange1f", 0D)
                SQStrCY.Parameters.AddWithValue("@SQGLNumber", strREarningsCode)
                SQStrCY.ExecuteNonQuery()
            End If

        End If
    End Sub

End Class
End Namespace
