''' <summary>
''' Holds state shared across the application: one SQL Server connection, a reference to the main
''' form and the current company name. It also holds two account enumerations and two helpers that
''' turn account numbers and account class numbers into display text. Module members are shared and
''' have no instances, so every caller in the assembly reads and writes the same fields. Nothing
''' shown here assigns the connection, form or company name, so they stay Nothing until other code
''' sets them.
''' </summary>
Public Module mSystemVariables

    ''' <summary>
    ''' A single module-level connection, so every caller uses the same object; it is Nothing until
    ''' some code assigns it.
    ''' </summary>
    Friend cn As System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Shared reference to a frmMCR instance; like the connection, it is Nothing until assigned, so
    ''' callers that read it first get a null reference.
    ''' </summary>
    Friend MCRMain As frmMCR
    ''' <summary>
    ''' Starts as Nothing rather than an empty string, so code that reads it before it is set gets
    ''' Nothing.
    ''' </summary>
    Friend PL_CurrentCompanyName As String

    ''' <summary>
    ''' Being Const, the value is fixed at compile time and copied into each place that uses it, so
    ''' changing it requires rebuilding those places.
    ''' </summary>
    Friend Const PL_DatabasePrefix As String = "paldb"
    ''' <summary>
    ''' Unlike the prefix above, this is an ordinary field, so code can replace the footer text at
    ''' runtime.
    ''' </summary>
    Friend PL_ReportFooter As String = "Powered by Northwind Systems Ltd® - ©2015 (www.northwind-systems.example)"


#Region "Enums"
    ''' <summary>
    ''' AccountClass turns these same numbers into text, so adding or renumbering a member needs a
    ''' matching Case there.
    ''' </summary>
    Friend Enum PL_AccountClass
        ''' <summary>
        ''' Asset is 0, so an uninitialised PL_AccountClass variable reads as Asset rather than as
        ''' an unset value.
        ''' </summary>
        Asset = 0
        AssetCash = 1
        Bank = 2
        AccountsReceivable = 3
        AllowanceForBadDebts = 4
        Inventory = 5
        Investments = 6
        FixedAsset = 7
        AccumAmortAndDepreciation = 8
        OtherAsset = 9
        ''' <summary>
        ''' Members run in consecutive blocks, each opened by its general class: Asset 0–9,
        ''' Liability 10–20, Equity 21–28, Revenue 29–33, Expense 34–45. A range test such as 10 to
        ''' 20 therefore picks out every liability class.
        ''' </summary>
        Liability = 10
        LiablityCash = 11
        CreditCard = 12
        AccountsPayable = 13
        OtherPayable = 14
        SalesTaxPayable = 15
        PayrollTaxPayable = 16
        EmployeeDeductionsPayable = 17
        IncomeTaxPayable = 18
        ShortTermDebt = 19
        LongTermDebt = 20
        Equity = 21
        EquityCash = 22
        OwnerParnterContributions = 23
        OwnerPartnerWithdrawls = 24
        ShareCapital = 25
        Dividends = 26
        RetainedEarnings = 27
        CurrentEarnings = 28
        Revenue = 29
        OperatingRevenue = 30
        NonOperatingRevenue = 31
        OtherRevenue = 32
        Gain = 33
        Expense = 34
        CostOfGoodsSold = 35
        OperatingExpense = 36
        GeneralAndAdminExpense = 37
        AmortAndDepreciationExpense = 38
        BadDebtExpense = 39
        EmployeeBenefitExpense = 40
        PayrollExpense = 41
        InterestExpense = 42
        IncomeTaxExpense = 43
        NonOperatingExpense = 44
        Loss = 45
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, unlike PL_AccountClass, so 0 is not a named account type.
    ''' </summary>
    Friend Enum PL_AccountType
        Asset = 1
        Liability = 2
        Equity = 3
        Revenue = 4
        Expense = 5
    End Enum

#End Region

    ''' <summary>
    ''' The number is turned into text and split after the fourth character, e.g. 10002000 gives
    ''' "1000-2000". Fewer than five digits leave a bare trailing dash (123 gives "123-"). Digits
    ''' past the eighth are dropped (123456789 gives "1234-5678"). A minus sign counts as one of the
    ''' first four characters.
    ''' </summary>
    Friend Function GetAccountNumberForDisplay(ByVal AccountNumber As Integer) As String
        ' The Integer is converted to text implicitly, and Mid returns an empty string when the
        ' start position is past the end, so short numbers give a trailing dash instead of an
        ' error. For example, 1234 gives "1234-".
        Return Mid(AccountNumber, 1, 4) & "-" & Mid(AccountNumber, 5, 4)
    End Function

    ''' <summary>
    ''' Returns the display name for a PL_AccountClass value. Any number outside 0–45 gives an empty
    ''' string rather than an error.
    ''' </summary>
    Public Function AccountClass(ByVal AccClass As Integer) As String
        ' Each Case assigns to the function's own name, which is its return value. Select stops at
        ' the first matching Case, so that string is the result.
        Select Case AccClass
            Case 0
                AccountClass = "Asset"
            Case 1
                AccountClass = "Asset Cash"
            Case 2
                ' The Case numbers mirror PL_AccountClass, so passing PL_AccountClass.Bank widens
                ' to 2 and returns "Bank".
                AccountClass = "Bank"
            Case 3
                AccountClass = "Accounts Receivable"
            Case 4
                AccountClass = "Allowance For Bad Debts"
            Case 5
                AccountClass = "Inventory"
            Case 6
                AccountClass = "Investments"
            Case 7
                AccountClass = "Fixed Asset"
            Case 8
                AccountClass = "Accum Amort And Depreciation"
            Case 9
                AccountClass = "Other Asset"
            Case 10
                AccountClass = "Liability"
            Case 11
                AccountClass = "Liablity Cash"
            Case 12
                AccountClass = "Credit Card"
            Case 13
                AccountClass = "Accounts Payable"
            Case 14
                AccountClass = "Other Payable"
            Case 15
                AccountClass = "Sales Tax Payable"
            Case 16
                AccountClass = "Payroll Tax Payable"
            Case 17
                AccountClass = "Employee Deductions Payable"
            Case 18
                AccountClass = "Income Tax Payable"
            Case 19
                AccountClass = "Short Term Debt"
            Case 20
                AccountClass = "Long Term Debt"
            Case 21
                AccountClass = "Equity"
            Case 22
                AccountClass = "Equity Cash"
            Case 23
                AccountClass = "Owner Parnter Contributions"
            Case 24
                AccountClass = "Owner Partner Withdrawls"
            Case 25
                AccountClass = "Share Capital"
            Case 26
                AccountClass = "Dividends"
            Case 27
                AccountClass = "Retained Earnings"
            Case 28
                AccountClass = "Current Earnings"
            Case 29
                AccountClass = "Revenue"
            Case 30
                AccountClass = "Operating Revenue"
            Case 31
                AccountClass = "Non Operating Revenue"
            Case 32
                AccountClass = "Other Revenue"
            Case 33
                AccountClass = "Gain"
            Case 34
                AccountClass = "Expense"
            Case 35
                AccountClass = "Cost Of Goods Sold"
            Case 36
                AccountClass = "Operating Expense"
            Case 37
                AccountClass = "General And Admin Expense"
            Case 38
                AccountClass = "Amort And Depreciation Expense"
            Case 39
                AccountClass = "Bad Debt Expense"
            Case 40
                AccountClass = "Employee Benefit Expense"
            Case 41
                AccountClass = "Payroll Expense"
            Case 42
                AccountClass = "Interest Expense"
            Case 43
                AccountClass = "Income Tax Expense"
            Case 44
                AccountClass = "Non Operating Expense"
            Case 45
                AccountClass = "Loss"
            ' Without this explicit assignment, an unmatched number would return Nothing, because
            ' that is the default for a String function that never assigns its result.
            Case Else
                AccountClass = ""
        End Select

    End Function

End Module
