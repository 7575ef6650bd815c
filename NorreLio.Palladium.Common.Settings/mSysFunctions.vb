''' <summary>
''' Shared rules of the ledger: account/department strings, fiscal periods, statement dates and
''' account class and type names.
''' </summary>
Public Module mSysFunctions

    ''' <summary>Separates the GL account from the department in "account/department".</summary>
    Private Const DeptSeparator As String = "/"

    ''' <summary>
    ''' The GL account part of an account string as the pickers show it ("4000-100/3" gives
    ''' "4000-100"); a string without a department is returned trimmed.
    ''' </summary>
    Public Function GetAccountNumber(ByVal AccountString As String) As String
        If AccountString Is Nothing Then Return ""
        Dim intPos As Integer = InStr(AccountString, DeptSeparator)
        If intPos > 0 Then Return Trim(Left(AccountString, intPos - 1))
        Return Trim(AccountString)
    End Function

    ''' <summary>
    ''' The department of an account string ("4000-100/3" gives 3); 0 when it names none. A
    ''' department that is not a number raises InvalidCastException.
    ''' </summary>
    Public Function GetDepartmentNumber(ByVal AccountString As String) As Integer
        If AccountString Is Nothing Then Return 0
        Dim intPos As Integer = InStr(AccountString, DeptSeparator)
        If intPos = 0 Then Return 0
        Dim strDept As String = Trim(Mid(AccountString, intPos + 1))
        If strDept.Length = 0 Then Return 0
        Return CInt(strDept)
    End Function

    ''' <summary>
    ''' The account string shown for a GL account and department: "4000-100/3", or the bare
    ''' account when the department is 0.
    ''' </summary>
    Public Function GetAccountNumberForDisplay(ByVal AccountNumber As String, Optional ByVal DepartmentNumber As Integer = 0) As String
        If DepartmentNumber = 0 Then Return AccountNumber
        Return AccountNumber & DeptSeparator & DepartmentNumber
    End Function

    ''' <summary>
    ''' The fiscal period (1 = first month of the current year) that a date falls in; dates past
    ''' the year end give periods above 12 and dates before its start 0 or less.
    ''' </summary>
    Public Function FiscalPeriod(ByVal TheDate As Date) As Integer
        Return CInt(DateDiff(DateInterval.Month, mSysVariables.dteCurrentYearBegan, TheDate)) + 1
    End Function

    ''' <summary>The fiscal period of a date counted from the start of last year.</summary>
    Public Function FiscalPeriodLY(ByVal TheDate As Date) As Integer
        Return CInt(DateDiff(DateInterval.Month, mSysVariables.dteLYStarted, TheDate)) + 1
    End Function

    ''' <summary>Keeps only the digits of a phone or fax number ("(555) 123-4567" gives "5551234567").</summary>
    Public Function StripCharsFromNumber(ByVal Number As String) As String
        If Number Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In Number
            If Char.IsDigit(c) Then sb.Append(c)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The statement date an invoice falls on: with EndOfMonth the last day of the invoice's
    ''' month; with a day of the month (1 to 31) the next statement run on or after the invoice
    ''' date, on the month's last day where the month is shorter.
    ''' </summary>
    Public Function GetStatementDate(ByVal InvoiceDate As Date, ByVal StatementDateIs As mEntEnums.PL_TermsStatementDateIs) As Date
        Dim intDay As Integer = CInt(StatementDateIs)
        If intDay < 0 OrElse intDay > 31 Then Throw New ArgumentOutOfRangeException(NameOf(StatementDateIs))
        Dim dteMonth As New Date(InvoiceDate.Year, InvoiceDate.Month, 1)
        If intDay = mEntEnums.PL_TermsStatementDateIs.EndOfMonth Then Return dteMonth.AddMonths(1).AddDays(-1)
        Dim dteRun As Date = dteMonth.AddDays(Math.Min(intDay, Date.DaysInMonth(dteMonth.Year, dteMonth.Month)) - 1)
        If dteRun >= InvoiceDate.Date Then Return dteRun
        dteMonth = dteMonth.AddMonths(1)
        Return dteMonth.AddDays(Math.Min(intDay, Date.DaysInMonth(dteMonth.Year, dteMonth.Month)) - 1)
    End Function

    ''' <summary>
    ''' File name (in the program folder) of the spell checker's main dictionary for the company's
    ''' spell check option.
    ''' </summary>
    Public Function GetCurrentDictionaryFileName() As String
        If mSysVariables.PL_CurrentSpellCheckDictionary = mEnums.PL_SpellCheckMode.English_UK Then Return "C1Spell_en-GB.dct"
        Return "C1Spell_en-US.dct"
    End Function

    ''' <summary>
    ''' Display name of an account class (tblAccounts.intAccClass); a number outside 0–45 gives an
    ''' empty string.
    ''' </summary>
    Public Function AccountClass(ByVal AccClass As Integer) As String
        Static strNames() As String = {"Asset", "Asset Cash", "Bank", "Accounts Receivable", "Allowance For Bad Debts", "Inventory",
            "Investments", "Fixed Asset", "Accum Amort And Depreciation", "Other Asset", "Liability", "Liablity Cash", "Credit Card",
            "Accounts Payable", "Other Payable", "Sales Tax Payable", "Payroll Tax Payable", "Employee Deductions Payable",
            "Income Tax Payable", "Short Term Debt", "Long Term Debt", "Equity", "Equity Cash", "Owner Parnter Contributions",
            "Owner Partner Withdrawls", "Share Capital", "Dividends", "Retained Earnings", "Current Earnings", "Revenue",
            "Operating Revenue", "Non Operating Revenue", "Other Revenue", "Gain", "Expense", "Cost Of Goods Sold", "Operating Expense",
            "General And Admin Expense", "Amort And Depreciation Expense", "Bad Debt Expense", "Employee Benefit Expense",
            "Payroll Expense", "Interest Expense", "Income Tax Expense", "Non Operating Expense", "Loss"}
        If AccClass < 0 OrElse AccClass >= strNames.Length Then Return ""
        Return strNames(AccClass)
    End Function

    ''' <summary>
    ''' Name of an account type of the chart of accounts legend (PL_AccountType 1–5); any other
    ''' number gives an empty string.
    ''' </summary>
    Public Function AccountLegend(ByVal AccType As Integer) As String
        Select Case AccType
            Case mEnums.PL_AccountType.ASSET : Return "Assets"
            Case mEnums.PL_AccountType.LIABILITY : Return "Liabilities"
            Case mEnums.PL_AccountType.EQUITY : Return "Equity"
            Case mEnums.PL_AccountType.INCOME : Return "Revenue"
            Case mEnums.PL_AccountType.EXPENSE : Return "Expenses"
            Case Else : Return ""
        End Select
    End Function

End Module
