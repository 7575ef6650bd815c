Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

Partial Friend Class clGLEntry
    Friend Enum JournalModule
        aecjm_GeneralJournal = 0
        aecjm_VendorsAndPurchases = 1
        aecjm_CustomersAndSales = 2
        aecjm_InventoryAndServices = 3
        aecjm_BankReconciliation = 4
    End Enum

    Friend Enum JournalEntryType
        aecjet_General = 0
        aecjet_SalesInvoices = 1
        aecjet_PurchaseInvoices = 2
        aecjet_InventoryAdjustments = 3
        aecjet_BankReconEntries = 4
        aecjet_Receipts = 5
        aecjet_Payments = 6
        aecjet_ReceiptPaymentJournal = 8
    End Enum

    Friend Enum JournalEntryPayType
        Unclassifed = 0
        InvoicePayment = 1
        MiscBillPayment = 2
        CreditCardPayment = 3
    End Enum

    Friend Enum BankReconJETypes
        Income = 0
        Expense = 1
        Adjustment = 2
        SetupAdjustment = 3
    End Enum

    Friend Enum BankReconTransModuleTypes
        General = 0
        Vendor = 1
        Customer = 2
        Inventory = 3
    End Enum

    Friend Enum BankReconTransTransactionTypes
        Misc = 0
        Purchases = 1
        Sales = 2
        Payroll = 3
        Transfers = 4
        Payments = 5
        Receipts = 6
        Adjustments = 7
    End Enum

    Private Trans As SqlTransaction

    Friend Property CurrencyCode As String
        Get
            Return m_CurrencyCode
        End Get
        Set(ByVal value As String)
            m_CurrencyCode = value
        End Set
    End Property
    ''' <summary>
    ''' The property is a String over a Decimal field, so get and set both convert implicitly.
    ''' Setting text that is not a number throws InvalidCastException.
    ''' </summary>
    Friend Property ExchangeRate As String
        Get
            Return m_ExchangeRate
        End Get
        Set(ByVal value As String)
            m_ExchangeRate = value
        End Set
    End Property

    Private oJournalEntries As cJournalEntries
    Friend Source As String
    Friend Comment As String
    Friend CallingModule As JournalModule
    Friend EntryType As JournalEntryType
    Friend CustVendGenInvID As String
    Friend PayType As JournalEntryPayType
    Friend BankReconType As BankReconTransModuleTypes
    Friend BankReconTransType As BankReconTransTransactionTypes
    Private blnCommitted As Boolean
    Private m_JournalNumber As Long = 0
    Private TransDate As Date
    Private m_CurrencyCode As String = ""
    Private m_ExchangeRate As Decimal = Decimal.One

    ''' <summary>
    ''' Declared without a type, so it is Object. Each reversal loader writes it, and it keeps its
    ''' last value across loads.
    ''' </summary>
    Friend ReversingEntryDepartment = 0
    Friend IsReversed = False
    Friend ReverseDate As Date

    ''' <summary>
    ''' Trans has to be stamped before CheckFinancialYears, whose query runs on it. The year dates
    ''' that call loads are what the reversal loaders later compare against. A failure there, or an
    ''' unknown consolidation mode in cJournalEntries, makes construction throw.
    ''' </summary>
    Friend Sub New(ByRef ACTIVETRNS As SqlTransaction,
                   ByVal TransactionDate As Date,
                   ByVal CurrencyCode As String,
                   ByVal ExchangeRate As Decimal,
                   ByVal JETypeForConsolidation As Boolean)
        'Stamp the current transaction
        Trans = ACTIVETRNS
        'This code checks to see if the database is set up with a previous FY, so it is checked before
        'retrieving CompInts and General Ledger Accounts, etc. (it also checks if an FY has been setup)
        If Not CheckFinancialYears() Then Throw New ArgumentException("Current and Previous Financial Years could not be retrieved. Please close Palladium Accounting completely and go back in again.")
        'Construct a new cJournalEntries object to create entries
        oJournalEntries = New cJournalEntries(JETypeForConsolidation)
        'Set the boolean that the call has been committed back to the calling module to False
        blnCommitted = False
        'Set up the linked accounts object, to avoid repeated db calls for the linked earnings account
        LinkedAccounts = New clLinkedAccounts(TransactionDate, ACTIVETRNS)
        'Stamps the transaction date variable that all other transactions will use here
        TransDate = TransactionDate
        If Not mSystemVariables.PL_MulticurrencyEnabled Then
            m_CurrencyCode = mSystemVariables.PL_HomeCurrencyCode
        End If
        'Load this information into the properties for this new GL entry
        If Len(CurrencyCode) = 0 Then
            ' An empty code falls back to the home currency, and any other code is stored as
            ' passed.
            m_CurrencyCode = mSystemVariables.PL_HomeCurrencyCode
        Else
            m_CurrencyCode = CurrencyCode
        End If
        ' Checked even when multicurrency is off, so callers must pass a positive rate although it
        ' is then replaced by 1.
        If ExchangeRate <= 0 Then Throw New ArgumentException("Journal Entry Exchange Rate cannot be negative or zero")
        ' With multicurrency off the rate is always 1. Otherwise it is rounded to 6 places, so
        ' 1.23456789 becomes 1.234568.
        If Not mSystemVariables.PL_MulticurrencyEnabled Then
            m_ExchangeRate = 1
        Else
            'Need to keep to current exchange rate column size to eliminate rounding errors
            m_ExchangeRate = Math.Round(ExchangeRate, 6)
        End If
    End Sub

    ''' <summary>
    ''' Comment and Source here are the parameters, which hide the class fields of the same name.
    ''' Amounts are unsigned, and AmountIsCredit alone gives the side.
    ''' </summary>
    Friend Sub AddEntry(ByVal GLNumber As String, ByVal HomeAmount As Decimal, ByVal AmountIsCredit As Boolean,
                    ByVal Comment As String, Optional ByVal Department As Integer = 0, Optional ByVal ForeignAmount As Decimal = 0,
                    Optional ByVal Source As String = "", Optional ByVal ForeignBank As Boolean = False,
                    Optional ByVal Currency As String = "", Optional ByVal Exchange As Decimal = 0, Optional ByVal Journal As Boolean = False, Optional ByVal IsVerified As Boolean = False,
                    Optional ByVal Formula As String = "", Optional ByVal IsRevaluated As Boolean = False)
        'If passed an empty GL Number with a non-zero amount, the entry is invalid
        'This situation happens sometimes with loops suming amounts that exclude rows without GL numbers
        'When the amount is zero, we want to exit the sub, and ignore these invalid transaction values 
        If String.IsNullOrWhiteSpace(GLNumber) And HomeAmount <> 0 Then Throw New AccountNotFoundException("Journal Account Number not provided")
        ' A blank account is accepted only with a zero amount, and such a call adds nothing.
        If String.IsNullOrWhiteSpace(GLNumber) And HomeAmount = 0 Then Exit Sub
        'This is a very basic validity test method, enforcing that debits (positives) and credits (negative)
        'amounts are never used - it merely checks if they are negative (not the credit or debit sign)
        'Firstly, reformat the amounts so that they never contain more than 2 decimal places in the DB
        If HomeAmount < 0 Then Throw New ArgumentException("Journal Entry Amount (Home Currency) cannot be negative")
        ' Math.Round with no mode rounds halves to even, so 2.345 becomes 2.34 and 2.355 becomes
        ' 2.36.
        Dim RoundedAmount As Decimal = Math.Round(HomeAmount, 2)
        'Check that the department number passed is indeed valid, if a gl number is actually passed
        Dim dep As Integer = Department
        ' With departments off, any department passed is forced to 0, so the range checks below
        ' never throw.
        If Not mSystemVariables.PL_DepartmentsEnabled Then dep = 0
        ' Valid departments are 0 or 1000 to 9999. 999 and 10000 are rejected, while 1000 and 9999
        ' pass.
        If dep <> 0 And dep < 1000 Then Throw New ArgumentException("Journal Entry Department Number is Invalid")
        If dep > 9999 Then Throw New ArgumentException("Journal Entry Department Number is Invalid")
        'Check that the foreign amount itself is not below 0
        If ForeignAmount < 0 Then Throw New ArgumentException("Journal Entry Amount (Foreign Currency) cannot be negative")
        'If the foreign amount > 0 (eg they sent a foreign amount), ensure that the account has a foreign currency type
        If ForeignAmount > 0 Then
            'inconsistent currency-type detection
            If Not mSystemVariables.PL_MulticurrencyEnabled Then Throw New ArgumentException("Journal Entry Multicurrency is disabled but foreign currency amount was passed")
            ' A foreign amount on a home-currency entry is allowed only when the comment equals
            ' "Bank Transfer", ForeignBank is set or Journal is set. The currency codes compare
            ' case-insensitively.
            If StrComp(m_CurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 And Comment <> "Bank Transfer" And Not ForeignBank And Not Journal Then Throw New ArgumentException("Journal Entry foreign currency amount was passed with home currency type")
        End If
        ' The foreign amount rounds the same way as the home amount, but only after the checks.
        ' The per-line Currency and Exchange, not the object's own currency and rate, are what go
        ' into the entry.
        Dim ForeignRoundedAmount As Decimal = Math.Round(ForeignAmount, 2)
        'Add the entry to the objects
        oJournalEntries.Add(GLNumber, RoundedAmount, AmountIsCredit, Comment, dep, ForeignRoundedAmount, Source, Currency, Exchange, IsVerified, Formula, IsRevaluated)
    End Sub

    ''' <summary>
    ''' True if any line has a non-zero home or foreign amount, so a line with both at zero does not
    ''' count.
    ''' </summary>
    Private Function HasEntries() As Boolean
        For Each entry As cJournalEntry In oJournalEntries
            If entry.AmountHome <> 0 Or entry.AmountForeign <> 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Sum over all lines of m_CurrentEarningsEffectiveAmount, which sets the sign per account
    ''' type.
    ''' </summary>
    Private Function ReturnEffectiveCurrEarnAmount() As Decimal
        Dim Combined As Decimal
        For Each Entry As cJournalEntry In oJournalEntries
            Combined += Entry.m_CurrentEarningsEffectiveAmount
        Next
        Return Combined
    End Function

    ''' <summary>
    ''' Throws until blnCommitted is True, and the constructor sets it False.
    ''' </summary>
    Friend ReadOnly Property RETURNTransJournalNumber() As Long
        Get
            If Not blnCommitted Then
                Throw New InvalidOperationException("Invalid attempt to read Journal Number when transaction has not been committed.")
            Else
                Return m_JournalNumber
            End If
        End Get
    End Property

    ''' <summary>
    ''' No return type is declared, so it returns Object. The result is the last non-NULL intDept
    ''' among matching rows, or 0 when none match. blnCurrentYearAdj False reads tblJournalEntLY.
    ''' </summary>
    Friend Function ReturnDepartment(ByVal JournalNumber As Long, ByVal GLNumber As String, ByVal blnCurrentYearAdj As Boolean)
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = mSystemVariables.cn
        cmd.Transaction = Trans
        If blnCurrentYearAdj Then
            cmd.CommandText = "SELECT intDept FROM tblJournalEnt WHERE (lngJourID = @SQJourID) AND (intGLNumber = @SQGLNumber)"
        Else
            cmd.CommandText = "SELECT intDept FROM tblJournalEntLY WHERE (lngJourID = @SQJourID) AND (intGLNumber = @SQGLNumber)"
        End If
        cmd.Parameters.AddWithValue("@SQJourID", JournalNumber)
        cmd.Parameters.AddWithValue("@SQGLNumber", GLNumber)
        Dim dept As Object = 0
        Using dr As SqlDataReader = cmd.ExecuteReader()
            Do While dr.Read()
                If Not dr.IsDBNull(0) Then dept = CType(dr.Item(0), Integer)
            Loop
        End Using
        Return dept
    End Function

    ''' <summary>
    ''' Adds each stored line of the journal with its side swapped, so a debit of 150 is added as a
    ''' credit of 150 and the two journals net to zero. The date that picks the table is TransDate
    ''' unless UseSpecificDateForLookup is set.
    ''' </summary>
    Friend Sub LoadReversalEntryIntoObject(ByVal JournalNumber As Long, ByVal NoInventory As Boolean,
            Optional ByVal UseSpecificDateForLookup As Boolean = False,
            Optional ByVal ReversalDateToUse As Date = #12:00:00 AM#,
            Optional ByVal ForeignBank As Boolean = False,
            Optional ByVal blnJournal As Boolean = False, Optional ByVal blnAdjustPIGRVAccrualProcess As Boolean = False)
        Dim CorrectDate As Date
        If UseSpecificDateForLookup = False Then
            CorrectDate = TransDate
        Else
            CorrectDate = ReversalDateToUse
        End If
        'Check that this trans is not before the earliest allowed
        If CorrectDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed Then
            Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be reversed.")
        End If
        Dim blnCurrentYear As Boolean
        ' Dates from the current year's start read tblJournalEnt, and dates from last year's start
        ' read tblJournalEntLY. Anything earlier throws, and the earliest-allowed check above runs
        ' first.
        If CorrectDate >= NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
            blnCurrentYear = True
        ElseIf CorrectDate >= NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted Then
            blnCurrentYear = False
        Else
            Throw New InvalidUserOperationException("Cannot adjust transactions that took place in historical periods.")
        End If
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = mSystemVariables.cn
        cmd.Transaction = Trans
        ' With NoInventory off every line is read. With it on, lines on accounts listed in the
        ' intGLAsset, intGLRevenue, intGLExpCOGS or intGLVariance columns of tblAccountSets are
        ' left out, unless blnAdjustPIGRVAccrualProcess is set, in which case every line is read.
        If NoInventory = False Then
            If blnCurrentYear = True Then
                'Left Company Settings NO values from here - regardless of route taken
                cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange,bitForeignAcct" &
                        " FROM tblJournalEnt WHERE (lngJourID = @SQJourID) ORDER BY intLineNum"
            Else
                cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange,bitForeignAcct" &
                        " FROM tblJournalEntLY WHERE (lngJourID = @SQJourID) ORDER BY intLineNum"
            End If
        Else 'If it is an advice being  revesed remember to recreate inventory delta entries
            If  blnAdjustPIGRVAccrualProcess Then
                If blnCurrentYear = True Then
                    'Left Company Settings NO values from here - regardless of route taken
                    cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange,bitForeignAcct" &
                        " FROM tblJournalEnt WHERE (lngJourID = @SQJourID) ORDER BY intLineNum"
                Else
                    cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange,bitForeignAcct" &
                        " FROM tblJournalEntLY WHERE (lngJourID = @SQJourID) ORDER BY intLineNum"
                End If
            Else
                If blnCurrentYear = True Then
                'NO company settings are used here regardless of route taken
                cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange,bitForeignAcct" &
                        " FROM tblJournalEnt WHERE (lngJourID = @SQJourID) AND (intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets)) AND " &
                        "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
                        "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) ORDER BY intLineNum"
            Else
                    cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange,bitForeignAcct" &
                        " FROM tblJournalEntLY WHERE (lngJourID = @SQJourID) AND (intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets)) AND " &
                        "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
                        "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) ORDER BY intLineNum"
            End If
        End If
        End If
        cmd.Parameters.AddWithValue("@SQJourID", JournalNumber)
        Using dr As SqlDataReader = cmd.ExecuteReader()
            Do While dr.Read()
                Dim GL = CType(dr.Item(0), String)
                Dim DebitForRevsl = CType(dr.Item(1), Decimal)
                Dim CreditForRevsl = CType(dr.Item(2), Decimal)
                Dim Dept As Integer
                ' Only intDept is checked for NULL here, and a NULL in any other selected column
                ' makes its CType throw.
                If Not dr.IsDBNull(3) Then
                    Dept = CType(dr.Item(3), Integer)
                    ' ReversingEntryDepartment ends up holding the department of the last line
                    ' read that had one.
                    ReversingEntryDepartment = Dept
                Else
                    Dept = 0
                End If
                Dim DebitFgnForRevsl = CType(dr.Item(4), Decimal)
                Dim CreditFgnForRevsl = CType(dr.Item(5), Decimal)
                Dim CurrCode = CType(dr.Item(6), String)
                Dim CurrExch = CType(dr.Item(7), Decimal)
                ' A ForeignBank of True from the caller overrides each line's stored
                ' bitForeignAcct. Otherwise the stored flag is used line by line.
                Dim ForeignBank1 As Boolean = ForeignBank
                If Not ForeignBank Then
                    ForeignBank1 = CType(dr.Item(8), Boolean)
                End If
                ' A line with both a debit and a credit has only its debit reversed, and a line
                ' with neither is skipped.
                If DebitForRevsl > 0 Then
                    ' The comment is never "Bank Transfer", so a foreign amount on a home-currency
                    ' object is accepted only when ForeignBank1 or blnJournal is True. Otherwise
                    ' AddEntry throws.
                    AddEntry(GL, DebitForRevsl, True, "Correcting J" & JournalNumber, Dept, DebitFgnForRevsl, "", ForeignBank1, CurrCode, CurrExch, blnJournal)
                ElseIf CreditForRevsl > 0 Then
                    AddEntry(GL, CreditForRevsl, False, "Correcting J" & JournalNumber, Dept, CreditFgnForRevsl, "",ForeignBank1, CurrCode, CurrExch, blnJournal)
                End If
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' The table is chosen only by intYearAdj: 0 reads the current year, 1 reads last year, and any
    ''' other value reads the history table for uidYearHist, which is bound only in that case. No
    ''' earliest-allowed or year-boundary check is made here. Besides the tblAccountSets accounts,
    ''' lines on the intExpAcct accounts of tblInv items with intType 5 are left out.
    ''' </summary>
    Friend Sub LoadReversalEntryIntoObjectGRV(ByVal JournalNumber As Long, ByVal GRVDate As Date, ByVal intYearAdj As Integer, ByVal uidYearHist As Guid)
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = mSystemVariables.cn
        cmd.Transaction = Trans
        If intYearAdj = 0 Then
            'Used to be selecting journal entry ID of LY instead of TY (rather than, say, LY as provided by the caller)
        cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange" &
            " FROM tblJournalEnt WHERE (lngJourID = @SQJourID) AND (intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets)) AND " &
            "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
            "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) " &
            "AND (intGLNumber NOT IN (SELECT tblAccounts.intGLNumber FROM tblInv INNER JOIN tblAccounts ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE tblInv.intType = 5)) ORDER BY intLineNum"
        ElseIf intYearAdj = 1 Then
            cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange" &
            " FROM tblJournalEntLY WHERE (lngJourID = @SQJourID) AND (intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets)) AND " &
            "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
            "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) " &
            "AND (intGLNumber NOT IN (SELECT tblAccounts.intGLNumber FROM tblInv INNER JOIN tblAccounts ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE tblInv.intType = 5)) ORDER BY intLineNum"
        Else
            cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange" &
            " FROM tblJournalEntHist WHERE (uidYearID = @SQuidYearID) AND (lngJourID = @SQJourID) AND (intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets)) AND " &
            "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
            "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) " &
            "AND (intGLNumber NOT IN (SELECT tblAccounts.intGLNumber FROM tblInv INNER JOIN tblAccounts ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE tblInv.intType = 5)) ORDER BY intLineNum"
            cmd.Parameters.AddWithValue("@SQuidYearID", uidYearHist)
        End If
        cmd.Parameters.AddWithValue("@SQJourID", JournalNumber)
        Using dr As SqlDataReader = cmd.ExecuteReader()
            Do While dr.Read()
                Dim GL = CType(dr.Item(0), String)
                Dim DebitForRevsl = CType(dr.Item(1), Decimal)
                Dim CreditForRevsl = CType(dr.Item(2), Decimal)
                Dim Dept As Integer
                If Not dr.IsDBNull(3) Then
                    Dept = CType(dr.Item(3), Integer)
                    ReversingEntryDepartment = Dept
                Else
                    Dept = 0
                End If
                Dim DebitFgnForRevsl = CType(dr.Item(4), Decimal)
                Dim CreditFgnForRevsl = CType(dr.Item(5), Decimal)
                Dim CurrCode = CType(dr.Item(6), String)
                Dim CurrExch = CType(dr.Item(7), Decimal)
                ' Sides are swapped as in LoadReversalEntryIntoObject. ForeignBank and Journal are
                ' not passed, so a foreign amount on a home-currency object, or with multicurrency
                ' off, makes AddEntry throw.
                If DebitForRevsl > 0 Then
                    AddEntry(GL, DebitForRevsl, True, "GRV Conversion, Reversing J" & JournalNumber, Dept, DebitFgnForRevsl)
                ElseIf CreditForRevsl > 0 Then
                    AddEntry(GL, CreditForRevsl, False, "GRV Conversion, Reversing J" & JournalNumber, Dept, CreditFgnForRevsl)
                End If
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Same year selection and side swap as LoadReversalEntryIntoObjectGRV, but without the tblInv
    ''' intType 5 exclusion.
    ''' </summary>
    Friend Sub LoadReversalEntryIntoObjectDeliveryAdvice(ByVal JournalNumber As Long, ByVal DADate As Date, ByVal intYearAdj As Integer, ByVal uidYearHist As Guid)
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = mSystemVariables.cn
        cmd.Transaction = Trans
        If intYearAdj = 0 Then
            'Used to be selecting journal entry ID of LY instead of TY (rather than, say, LY as provided by the caller)
            cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange" &
               " FROM tblJournalEnt WHERE (lngJourID = @SQJourID) AND (intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets)) AND " &
               "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
               "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) ORDER BY intLineNum"
        ElseIf intYearAdj = 1 Then
            cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange" &
            " FROM tblJournalEntLY WHERE (lngJourID = @SQJourID) AND (intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets)) AND " &
            "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
            "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) ORDER BY intLineNum"
        Else
            cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange" &
            " FROM tblJournalEntHist WHERE (uidYearID = @SQuidYearID) AND (lngJourID = @SQJourID) AND (intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets)) AND " &
            "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
            "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) ORDER BY intLineNum"
            cmd.Parameters.AddWithValue("@SQuidYearID", uidYearHist)
        End If
        cmd.Parameters.AddWithValue("@SQJourID", JournalNumber)
        Using dr As SqlDataReader = cmd.ExecuteReader()
            Do While dr.Read()
                Dim GL = CType(dr.Item(0), String)
                Dim DebitForRevsl = CType(dr.Item(1), Decimal)
                Dim CreditForRevsl = CType(dr.Item(2), Decimal)
                Dim Dept As Integer
                If Not dr.IsDBNull(3) Then
                    Dept = CType(dr.Item(3), Integer)
                    ReversingEntryDepartment = Dept
                Else
                    Dept = 0
                End If
                Dim DebitFgnForRevsl = CType(dr.Item(4), Decimal)
                Dim CreditFgnForRevsl = CType(dr.Item(5), Decimal)
                Dim CurrCode = CType(dr.Item(6), String)
                Dim CurrExch = CType(dr.Item(7), Decimal)
                If DebitForRevsl > 0 Then
                    AddEntry(GL, DebitForRevsl, True, "Delivery Advice Conversion, Reversing J" & JournalNumber, Dept, DebitFgnForRevsl)
                ElseIf CreditForRevsl > 0 Then
                    AddEntry(GL, CreditForRevsl, False, "Delivery Advice Conversion, Reversing J" & JournalNumber, Dept, CreditFgnForRevsl)
                End If
            Loop
        End Using
    End Sub

     ''' <summary>
     ''' Same year selection and side swap, but only the revenue, COGS and variance accounts of
     ''' tblAccountSets are left out, so lines on intGLAsset accounts are kept and reversed.
     ''' </summary>
     Friend Sub LoadReversalEntryIntoObjectReq(ByVal JournalNumber As Long, ByVal ReqDate As Date, ByVal intYearAdj As Integer, ByVal uidYearHist As Guid)
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = mSystemVariables.cn
        cmd.Transaction = Trans
        If intYearAdj = 0 Then
            cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange" &
                 " FROM tblJournalEnt WHERE (lngJourID = @SQJourID) AND " &
                 "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
                 "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) ORDER BY intLineNum"
        ElseIf intYearAdj = 1 Then
            cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange" &
                 " FROM tblJournalEntLY WHERE (lngJourID = @SQJourID) AND " &
                 "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
                 "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) ORDER BY intLineNum"
        Else
            cmd.CommandText = "SELECT intGLNumber, decDebits, decCredits, intDept, decDebitsF, decCreditsF, strCurrency, decExchange" &
                 " FROM tblJournalEntHist WHERE (uidYearID = @SQuidYearID) AND (lngJourID = @SQJourID) AND " &
                 "(intGLNumber NOT IN (SELECT intGLRevenue FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLExpCOGS " &
                 "FROM tblAccountSets)) AND (intGLNumber NOT IN (SELECT intGLVariance FROM tblAccountSets)) ORDER BY intLineNum"
            cmd.Parameters.AddWithValue("@SQuidYearID", uidYearHist)
        End If
        cmd.Parameters.AddWithValue("@SQJourID", JournalNumber)
        Using dr As SqlDataReader = cmd.ExecuteReader()
            Do While dr.Read()
                Dim GL = CType(dr.Item(0), String)
                Dim DebitForRevsl = CType(dr.Item(1), Decimal)
                Dim CreditForRevsl = CType(dr.Item(2), Decimal)
                Dim Dept As Integer
                If Not dr.IsDBNull(3) Then
                    Dept = CType(dr.Item(3), Integer)
                    ReversingEntryDepartment = Dept
                Else
                    Dept = 0
                End If
                Dim DebitFgnForRevsl = CType(dr.Item(4), Decimal)
                Dim CreditFgnForRevsl = CType(dr.Item(5), Decimal)
                Dim CurrCode = CType(dr.Item(6), String)
                Dim CurrExch = CType(dr.Item(7), Decimal)
                If DebitForRevsl > 0 Then
                    AddEntry(GL, DebitForRevsl, True, "Internal Issue Conversion, Reversing J" & JournalNumber, Dept, DebitFgnForRevsl)
                ElseIf CreditForRevsl > 0 Then
                    AddEntry(GL, CreditForRevsl, False, "Internal Issue Conversion, Reversing J" & JournalNumber, Dept, CreditFgnForRevsl)
                End If
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Copies only the account, side, home amount and formula. Any exception yields Nothing instead
    ''' of a list, so callers must test for Nothing.
    ''' </summary>
    Friend Function GetCreditDebitEntries() As List(Of cJEEntry)
        Try
            Dim CreditDebitEntries As List(Of cJEEntry) = New List(Of cJEEntry)
            'Used to do the tempname (account GL) transfer here too - but now for a number of reasons it must be done in the calling transaction/module
            For Each entry As cJournalEntry In oJournalEntries
                'Assume that GL Numbers were all retrieved from a secure source - ie not the user entering string when adding the entries
                Dim cr As cJEEntry = New cJEEntry
                cr.GLNumber = entry.GLNumber
                cr.AmountIsCredit = entry.AmountIsCredit
                cr.AmountHome = entry.AmountHome
                cr.Formula = entry.Formula
                CreditDebitEntries.Add(cr)
            Next
            Return CreditDebitEntries
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lines of the entry being built. Whether lines for the same account and department merge is
    ''' fixed at construction from the system consolidation setting.
    ''' </summary>
    Private Class cJournalEntries
        Inherits CollectionBase
        Private mi_JETypeForConsolidation As Boolean
        Private blnConsolidateEntry As Boolean

        Public ReadOnly Property ListOf() As ArrayList
            Get
                Return MyBase.InnerList
            End Get
        End Property

        Public Sub New(ByVal iJETypeForConsolidation As Boolean)
            mi_JETypeForConsolidation = iJETypeForConsolidation
            'Determine if consolidation is to be done here - based on a modular-global
            Select Case mSysVariables.PL_JournalConsolidation
                Case mEnums.PL_LedgerConsolidationMode.PL_Consolidation_None
                    blnConsolidateEntry = False
                Case mEnums.PL_LedgerConsolidationMode.PL_Consolidation_Full
                    blnConsolidateEntry = True
                Case mEnums.PL_LedgerConsolidationMode.PL_Consolidation_EntryTypes
                    ' In entry-type mode only objects built with JETypeForConsolidation False
                    ' merge their lines.
                    blnConsolidateEntry = (Not mi_JETypeForConsolidation)
                ' Any other mode throws here, and so from the clGLEntry constructor as well.
                Case Else
                    Throw New ArgumentException("Unknown consolidation parameter passed to Journal Entry Object")
            End Select
        End Sub

        ''' <summary>
        ''' Lines merge only when consolidation is on and a line for the same account and department
        ''' already exists. On the same side the amounts add. On opposite sides the smaller is taken
        ''' from the larger: debit 100/80 plus credit 30/20 leaves debit 70/60, plus credit 130/100
        ''' leaves credit 30/20, and plus credit 100/80 removes the line.
        ''' </summary>
        Friend Sub Add(ByVal GLNumber As String, ByVal Amount As Decimal, ByVal IsCredit As Boolean, ByVal Comment As String, ByVal Department As Integer, ByVal ForeignAmount As Decimal, ByVal Source As String, Optional ByVal Currency As String = "", Optional ByVal Exchange As Decimal = 0, Optional ByVal IsVerified As Boolean = False, Optional ByVal Formula As String = "", Optional ByVal IsRevaluated As Boolean = False)
            'Amounts passed are always positive values, but can be in any currency based on the 3-char code passed. They are absolute values
            'and do not have a credit or debit sign along with them.
            'IsCredit determines if they are a credit entry, and with 2 decimal places - sign notation determines debits
            'The last stipulation is that both amounts CANNOT have the same debit or credit flag ever
            'An exception is that if an entry has an amount of 0, then that effectively reverses that entry on the other side, and the
            'complimentary entry must not be checked (credit 10, debit 10 should not consolidate - rather remove original entry)

            'This method of the class should never be exposed through the calling programming interface

            If Contains(GLNumber, Department) And blnConsolidateEntry Then
                'Simply subtracting amounts is still valid as long as in each case the same amount is subtracted
                'Public signing of all amounts is crucial for this approach
                'Check if they have the same flag type
                If Entry(GLNumber, Department).AmountIsCredit = IsCredit Then
                    'With the same type - merely add amounts to current balance
                    Entry(GLNumber, Department).AmountHome += Amount
                    ' On a merge the existing line keeps its own comment, source, currency,
                    ' exchange rate, verified flag and formula, and those of the incoming amount
                    ' are dropped.
                    Entry(GLNumber, Department).AmountForeign += ForeignAmount
                    Exit Sub
                Else
                    'Check which is larger
                    If Entry(GLNumber, Department).AmountHome > Amount Then
                        'This is a simple case because A - B can never be true if A < 0, and B > 0
                        'Check if foreign is the same (or bigger) first
                        If Entry(GLNumber, Department).AmountForeign >= ForeignAmount Then
                            'Merely deduct from existing amounts (credit sign is automatic here)
                            Entry(GLNumber, Department).AmountHome -= Amount
                            Entry(GLNumber, Department).AmountForeign -= ForeignAmount
                            Exit Sub
                        End If
                    ElseIf Entry(GLNumber, Department).AmountHome < Amount Then
                        'Check first if foreign amount if smaller or same - if same we have a problem about the credit/debit flag
                        If Entry(GLNumber, Department).AmountForeign <= ForeignAmount Then
                            'Reverse the sign on this line (no problem - debit become credit)
                            'A - B, B > A, this line changes to B - A
                            Entry(GLNumber, Department).AmountIsCredit = IsCredit
                            Entry(GLNumber, Department).AmountHome = (Amount - Entry(GLNumber, Department).AmountHome)
                            Entry(GLNumber, Department).AmountForeign = (ForeignAmount - Entry(GLNumber, Department).AmountForeign)
                            Exit Sub
                        End If
                    Else 'They have identical amounts and identical foreign amounts  - and not the same debit/credit flag
                        'This entry can thus be removed from the list, as the amounts cancel themselves out
                        If Entry(GLNumber, Department).AmountForeign = ForeignAmount Then
                            Entry(GLNumber, Department).AmountHome = 0
                            Entry(GLNumber, Department).AmountForeign = 0

                            'Call the remove method here (checks for blank entires)
                            Remove(GLNumber, Department)
                            Exit Sub
                        End If
                    End If 'Compare the Home Amounts
                End If
            End If

            'Otherwise add as a new entry to the collectionbase
            Dim MyJournalEntry As cJournalEntry = New cJournalEntry
            ' Reached whenever no merge applied. That includes opposite-side adds where the home
            ' and foreign comparisons point different ways, such as debit 100/80 against credit
            ' 50/90, or where the home amounts match but the foreign ones do not. A second line
            ' for the same account and department is then appended, and Entry and Contains only
            ' ever find the first one.
            With MyJournalEntry
                .GLNumber = GLNumber
                .Department = Department
                .AmountHome = Amount
                .AmountForeign = ForeignAmount
                .CurrencyCode = Currency
                .ExchangeRate = Exchange
                .AmountIsCredit = IsCredit
                .Comment = Comment
                .Source = Source
                .IsVerified = IsVerified
                .Formula = Formula
                .m_IsRevaluated = IsRevaluated
            End With
            MyBase.InnerList.Add(MyJournalEntry)
        End Sub

        ''' <summary>
        ''' Throws unless consolidation is on, so Add reaches it only inside its consolidation
        ''' branch.
        ''' </summary>
        Friend Default ReadOnly Property Entry(ByVal GLNumber As String, ByVal Department As Integer) As cJournalEntry
            Get
                'This method should NEVER be called if it is a non-consolidated entry object stance
                If Not blnConsolidateEntry Then Throw New InvalidOperationException("Non-Consolidated Entry cannot access consolidated methods.")
                Dim JournalEntry As cJournalEntry
                Dim i As Integer
                For i = 0 To InnerList.Count - 1 Step 1
                    JournalEntry = CType(InnerList(i), cJournalEntry)
                    ' Returns the first match only, and Nothing when the account and department
                    ' are absent.
                    If JournalEntry.GLNumber = GLNumber And JournalEntry.Department = Department Then
                        Return JournalEntry
                    End If
                Next i
                Return Nothing
            End Get
        End Property

        Private Sub Remove(ByVal GLNumber As String, ByVal Department As Integer)
            'This method should NEVER be called if it is a non-consolidated entry object stance
            If Not blnConsolidateEntry Then Throw New InvalidOperationException("Non-Consolidated Entry cannot access consolidated methods.")
            Dim JournalEntry As cJournalEntry
            Dim i As Integer
            ' Scanning from the end and stopping at the first hit means that, when an account and
            ' department appear twice, only the last matching line is removed.
            For i = (InnerList.Count - 1) To 0 Step -1
                'Loop down to avoid an infinite loop while deleting
                JournalEntry = CType(InnerList(i), cJournalEntry)
                If JournalEntry.GLNumber = GLNumber And JournalEntry.Department = Department Then
                    InnerList.Remove(JournalEntry) 'Remove and leave loop
                    Exit For
                End If
            Next i
        End Sub

        Private Function Contains(ByVal GLNumber As String, ByVal Department As Integer) As Boolean
            'Simply returns if an entry with for an account exists in the collectionbase
            Dim JournalEntry As cJournalEntry
            Dim i As Integer
            For i = 0 To InnerList.Count - 1 Step 1
                JournalEntry = CType(InnerList(i), cJournalEntry)
                If JournalEntry.GLNumber = GLNumber And JournalEntry.Department = Department Then
                    Return True
                End If
            Next i
            Return False
        End Function

    End Class

    ''' <summary>
    ''' One posting line. Amounts are non-negative, and AmountIsCredit gives the side.
    ''' </summary>
    Private Class cJournalEntry
        Friend GLNumber As String
        Friend Department As Integer
        Friend AmountHome As Decimal
        Friend AmountForeign As Decimal
        Friend CurrencyCode As String
        Friend ExchangeRate As Decimal
        Friend AmountIsCredit As Boolean
        Friend Comment As String
        Friend IsVerified As Boolean
        Friend Formula As String
        'Assume that these will be written for each and every call, all of the same type automatically
        'Used for ALOT of purposes - calculations, localized decisions about classification, current balances, etc
        Friend m_AccType As mEnums.PL_AccountType
        Private i_GroupCode As mEnums.PL_GroupCode
        Friend Property m_GroupCode As mEnums.PL_GroupCode
            Get
                Return i_GroupCode
            End Get
            Set(ByVal value As mEnums.PL_GroupCode)
                'Must validate group code to ensure that posting is allowed here
                Select Case value
                    ' Only the Accounts and Cash group codes accept postings. Any other value
                    ' throws and leaves the previous code in place.
                    Case mEnums.PL_GroupCode.PL_GroupCode_Accounts, mEnums.PL_GroupCode.PL_GroupCode_Cash
                        'Posting allowed for these account types
                        i_GroupCode = value
                    Case Else
                        'An attempt to post to a non-posting account type has been made - handle like this
                        Throw New ArgumentException("Can't Post GL Entries to Non-Account Group Types (Group Header, Group Total, Subtotal)", "Group Code")
                End Select
            End Set
        End Property
        Friend m_IsRecon As Boolean
        Friend m_DoForeignBalanceInAccount As Boolean = False
        Friend m_AccountCurrencyType As String
        Friend Source As String

        Friend m_IsReversed As Boolean = False
        Friend m_IsRevaluated As Boolean = False

        ''' <summary>
        ''' Revenue lines count as their effective amount, expense lines as its negative, and all
        ''' others as 0. A credit of 100 to revenue gives +100 and a debit of 40 to expense gives
        ''' -40, so ReturnEffectiveCurrEarnAmount gives 60.
        ''' </summary>
        Friend Function m_CurrentEarningsEffectiveAmount() As Decimal
            'Used to return the current balance based on account type and credit/debit flag (increase or decrease)
            Select Case m_AccType
                Case mEnums.PL_AccountType.PL_AccountType_Revenue
                    'Income transactions will always increase the effective amount (never below zero)
                    Return m_EffectiveAmount()
                Case mEnums.PL_AccountType.PL_AccountType_Expense
                    'Expense transactions ALWAYS decrease the effective amount (revenue, or loss)
                    Return (m_EffectiveAmount() * -1)
                Case Else
                    'Account is not an income statement account - so return nothing
                    Return 0
            End Select
        End Function

        ''' <summary>
        ''' Asset and Expense are debit-balance, and every other type, including any not listed, is
        ''' treated as credit-balance.
        ''' </summary>
        Friend Function m_AccountIsCreditType() As Boolean
            Select Case m_AccType
                Case mEnums.PL_AccountType.PL_AccountType_Asset, mEnums.PL_AccountType.PL_AccountType_Expense
                    'These two account types are debit-balance by type
                    Return False
                Case Else
                    'All other account types are credit-balance
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Signed by the account's normal side. A credit of 50 to an asset gives -50, to revenue
        ''' +50, and a debit of 50 to an asset gives +50.
        ''' </summary>
        Friend Function m_EffectiveAmount() As Decimal
            'Returns true values, given sign
            'Effective Amounts now reflect the balance flow direction of the account
            'so therefore mirror the actual balances
            If m_AccountIsCreditType() Then
                'The account is credit type (Eg liabilities, equity, income)
                If AmountIsCredit Then
                    'This is an instance of a credit entry - increase effective amount
                    Return AmountHome
                Else
                    'This is an instance of a debit entry - decrease effective amount
                    Return (AmountHome * -1)
                End If
            ElseIf AmountIsCredit Then
                'This account is debit type (eg assets, expenses), with a credit entry (abnormal decrease)
                Return (AmountHome * -1)
            Else
                'This is a normal increase of a debit account type
                Return AmountHome
            End If
        End Function
        ''' <summary>
        ''' Same sign rule, applied to AmountForeign.
        ''' </summary>
        Friend Function m_EffectiveAmountForeign() As Decimal
            'Returns true values, given sign
            'Effective Amounts now reflect the balance flow direction of the account
            'so therefore mirror the actual balances
            If m_AccountIsCreditType() Then
                'The account is credit type (Eg liabilities, equity, income)
                If AmountIsCredit Then
                    'This is an instance of a credit entry - increase effective amount
                    Return AmountForeign
                Else
                    'This is an instance of a debit entry - decrease effective amount
                    Return (AmountForeign * -1)
                End If
            ElseIf AmountIsCredit Then
                'This account is debit type (eg assets, expenses), with a credit entry (abnormal decrease)
                Return (AmountForeign * -1)
            Else
                'This is a normal increase of a debit account type
                Return AmountForeign
            End If
        End Function
    End Class

    Friend LinkedAccounts As clLinkedAccounts

    Private intActivatedUserCount As Short
    Private SessionUserName As String
    Private SessionID As Guid

    ''' <summary>
    ''' False when tblAccountsLY has no rows or the query fails.
    ''' </summary>
    Private Function CheckLastYearExists() As Boolean
        Try
            Dim cmd As SqlCommand
            Dim lngNumAccounts As Long
            cmd = New SqlCommand("SELECT ISNULL(COUNT(intGLNumber),0) FROM tblAccountsLY", mSystemVariables.cn, Trans)
            lngNumAccounts = CType(cmd.ExecuteScalar(), Long)
            If lngNumAccounts = 0 Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes only when (type 1 − type 2 − type 3) + (type 4 − type 5 − the linked current-earnings
    ''' balance) is zero. For example, 1000 − 600 − 300 = 100 and 500 − 350 − 250 = −100 sum to
    ''' zero. A type with no accounts counts as 0 here.
    ''' </summary>
    Private Function uCheckGLBalancedLastYear() As Boolean
        Try
            Dim objResult As Object
            Dim cmd As SqlCommand
            cmd = _
                New SqlCommand _
                    ("SELECT (((SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 1) - " _
                     + "(SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 2)) - " _
                     + "(SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 3)) + " _
                     + "(((SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 4) - " _
                     + "(SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 5)) - " _
                     + "(SELECT decBalance FROM tblAccountsLY WHERE bitLinkCEarnings = 1))", mSystemVariables.cn, Trans)
            objResult = cmd.ExecuteScalar()
            ' DBNull comes back when no account has bitLinkCEarnings set, and more than one such
            ' account makes the subquery fail in SQL Server.
            If objResult Is DBNull.Value Then
                Throw New AccountNotFoundException("General Ledger Accounts Not Found - Previous Year")
            ElseIf CDec(objResult) <> 0 Then
                Throw New AccountsUnbalancedException("General Ledger Accounts Unbalanced - Previous Year")
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same test on the current year, but the sums have no ISNULL. If any of the five types has no
    ''' accounts the result is NULL and AccountNotFoundException is thrown.
    ''' </summary>
    Private Function uCheckGLBalanced() As Boolean
        Try
            Dim objResult As Object
            Dim cmd As SqlCommand
            cmd = _
                New SqlCommand _
                    ("SELECT (((SELECT SUM(decBalance) FROM tblAccounts WHERE intAccType = 1) - " _
                     + "(SELECT SUM(decBalance) FROM tblAccounts WHERE intAccType = 2)) - " _
                     + "(SELECT SUM(decBalance) FROM tblAccounts WHERE intAccType = 3)) + " _
                     + "(((SELECT SUM(decBalance) FROM tblAccounts WHERE intAccType = 4) - " _
                     + "(SELECT SUM(decBalance) FROM tblAccounts WHERE intAccType = 5)) - " _
                     + "(SELECT decBalance FROM tblAccounts WHERE bitLinkCEarnings = 1))", mSystemVariables.cn, Trans)
            objResult = cmd.ExecuteScalar()
            If objResult Is DBNull.Value Then
                Throw New AccountNotFoundException("General Ledger Accounts Not Found - Current Year")
            ElseIf CDec(objResult) <> 0 Then
                Throw New AccountsUnbalancedException("General Ledger Accounts Unbalanced - Current Year")
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Dates are reloaded only when the year start in tblCompany differs from the one already held,
    ''' so a change to the other dates alone is not picked up. With no row, the held dates stay as
    ''' they are and True is still returned. Any error, such as a NULL date, returns False, and the
    ''' constructor then throws. These are shared settings, so a reload affects every later reader
    ''' in the process.
    ''' </summary>
    Private Function CheckFinancialYears() As Boolean
        Try
            Dim cmd As SqlCommand
            cmd = New SqlCommand("SELECT dteEarliestTran, dteYearEnds, dteYearStarts, dteLYStarted, dteLYEnded FROM tblCompany", mSystemVariables.cn, Trans)
            Using dr As SqlDataReader = cmd.ExecuteReader()
                If dr.HasRows Then
                    dr.Read()
                    If NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan <> CType(dr.Item(2), Date) Then
                        'Load the currently-enforced threshold for entering transactions into the System TY
                        NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed = CType(dr.Item(0), Date)
                        'Load the current year end date
                        NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds = CType(dr.Item(1), Date)
                        'Load the current year start date
                        NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan = CType(dr.Item(2), Date)
                        'Load the last year start date
                        NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted = CType(dr.Item(3), Date)
                        'Load the last year end date
                        NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded = CType(dr.Item(4), Date)
                    End If
                End If
                dr.Close()
            End Using
            Return True
        Catch ex As Exception 'This should never occur unless the System has become corrupted
            Return False
        End Try
    End Function

    'Added for CAPEX Functionality.
    Friend Function GetARAccount(ByVal strCustomerNo As String, ByVal _cn As SqlConnection, ByVal Trans As SqlTransaction) As String

        ' Returns "" when control accounts are off in tblCoOpts, when no strCustName matches, or
        ' when the column is NULL, since DBNull.ToString gives "". An empty tblCoOpts reads as
        ' False. _cn and Trans are the parameters, not the object's own transaction.
        Dim Cmd As SqlCommand
        Cmd = New SqlCommand("SELECT bitAllowControlAccAR FROM tblCoOpts", _cn, Trans)
        Dim blnControlAccounts As Boolean = CType(Cmd.ExecuteScalar(), Boolean)
        GetARAccount = ""
        If blnControlAccounts Then
            Cmd = New SqlCommand("SELECT intGLNumberAR FROM tblCustomers WHERE strCustName = @SQstrCustName", _cn, Trans)
            Cmd.Parameters.AddWithValue("SQstrCustName", strCustomerNo)
            Dim tstring As Object = Cmd.ExecuteScalar()
            If tstring Is Nothing Then
                GetARAccount = ""
            Else
                GetARAccount = tstring.ToString
            End If
        End If

    End Function


    'Added for CAPEX Functionality.
    Friend Function GetDepositAccount(ByVal strCustomerNo As String, ByVal _cn As SqlConnection, ByVal Trans As SqlTransaction) As String

        ' Same rules as GetARAccount, returning intGLNumberDeposit.
        Dim Cmd As SqlCommand
        Cmd = New SqlCommand("SELECT bitAllowControlAccAR FROM tblCoOpts", _cn, Trans)
        Dim blnControlAccounts As Boolean = CType(Cmd.ExecuteScalar(), Boolean)
        GetDepositAccount = ""
        If blnControlAccounts Then
            Cmd = New SqlCommand("SELECT intGLNumberDeposit FROM tblCustomers WHERE strCustName = @SQstrCustName", _cn, Trans)
            Cmd.Parameters.AddWithValue("SQstrCustName", strCustomerNo)
            Dim tstring As Object = Cmd.ExecuteScalar()
            If tstring Is Nothing Then
                GetDepositAccount = ""
            Else
                GetDepositAccount = tstring.ToString
            End If
        End If

    End Function

    ''' <summary>
    ''' Same rules on the vendor side, using bitAllowControlAccAP and strVendName and returning
    ''' intGLNumberAP.
    ''' </summary>
    Friend Function GetAPAccount(ByVal strVendorNo As String, ByVal _cn As SqlConnection, ByVal Trans As SqlTransaction) As String
        Dim Cmd As SqlCommand
        Cmd = New SqlCommand("SELECT bitAllowControlAccAP FROM tblCoOpts", _cn, Trans)
        Dim blnControlAccounts As Boolean = CType(Cmd.ExecuteScalar(), Boolean)
        GetAPAccount = ""
        If blnControlAccounts Then
            Cmd = New SqlCommand("SELECT intGLNumberAP FROM tblVendors WHERE strVendName = @SQstrVendName", _cn, Trans)
            Cmd.Parameters.AddWithValue("SQstrVendName", strVendorNo)
            Dim tstring As Object = Cmd.ExecuteScalar()
            If tstring Is Nothing Then
                GetAPAccount = ""
            Else
                GetAPAccount = tstring.ToString
            End If
        End If
       
    End Function

    ''' <summary>
    ''' Same rules as GetAPAccount, returning intGLNumberPrePay.
    ''' </summary>
    Friend Function GetPrePayAccount(ByVal strVendorNo As String, ByVal _cn As SqlConnection, ByVal Trans As SqlTransaction) As String
        Dim Cmd As SqlCommand
        Cmd = New SqlCommand("SELECT bitAllowControlAccAP FROM tblCoOpts", _cn, Trans)
        Dim blnControlAccounts As Boolean = CType(Cmd.ExecuteScalar(), Boolean)
        GetPrePayAccount = ""
        If blnControlAccounts Then
            Cmd = New SqlCommand("SELECT intGLNumberPrePay FROM tblVendors WHERE strVendName = @SQstrVendName", _cn, Trans)
            Cmd.Parameters.AddWithValue("SQstrVendName", strVendorNo)
            Dim tstring As Object = Cmd.ExecuteScalar()
            If tstring Is Nothing Then
                GetPrePayAccount = ""
            Else
                GetPrePayAccount = tstring.ToString
            End If
        End If

    End Function

End Class
End Namespace
