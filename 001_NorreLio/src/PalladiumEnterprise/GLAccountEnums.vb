Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The five account types of the chart of accounts, numbered as tblAccountType and
''' PL_AccountType (Assets 1 … Expense 5); clAcctLegend.IsCorrectAccount checks an account number
''' against one of them.
''' </summary>
Public Enum EnumAcctTypes
    Assets = 1
    Liabilities = 2
    Equity = 3
    Revenue = 4
    Expense = 5
End Enum

''' <summary>The account classes, numbered as tblAccountClass.intAcctClassID (tblAccounts.intAccClass).</summary>
Public Enum EnumAccountClass
    Assets = 0
    CashAsset = 1
    Bank = 2
    AccountReceiveable = 3
    AllowDoubtDebts = 4
    Inventory = 5
    Investment = 6
    FixedAsset = 7
    AccumDeprec = 8
    OtherAsset = 9
    Liability = 10
    CashLiability = 11
    CreditCard = 12
    AccountPayable = 13
    OtherPayable = 14
    SalesTaxPay = 15
    PayrollTaxPay = 16
    EmployeeDeductPay = 17
    IncomeTaxPay = 18
    ShortTermdebt = 19
    LongTermdebt = 20
    Equity = 21
    CashEquity = 22
    Contributions = 23
    Withdrawals = 24
    ShareCapital = 25
    Dividends = 26
    RetainedEarnings = 27
    CurrentEarnings = 28
    Revenue = 29
    OperatingRevenue = 30
    NonOperaRevenue = 31
    OtherRevenue = 32
    Gain = 33
    Expense = 34
    COGS = 35
    OperatingExpense = 36
    SGEXP = 37
    AmortDepec = 38
    BadDebtExpense = 39
    EmployeeBenefits = 40
    PayrollExpense = 41
    InterestExpense = 42
    IncomeTaxExpense = 43
    NonOpeExpense = 44
    Loss = 45
End Enum

''' <summary>tblAccounts.intGroupCode: a full (G) account or a sub-account (A), as the segment setups list them.</summary>
Public Enum EnumAccountGroup
    FullAccount = 1
    SubAccount = 2
End Enum
End Namespace

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The account classes the financial report preview (clFinancialReportPreview) sets apart, as it
''' passes them to the income statement's query in the places of its cost of sales, interest, tax
''' and operating revenue classes (ucRptIncome passes 35, 42, 43 and 30 there) and as
''' arFinancialPreview titles their groups (1 cost of sales, 4 interest, 5 tax, 0 revenue).
''' </summary>
Public Module mAccountClassGroups
    Public Const AccountClassIncome As Integer = EnumAccountClass.COGS
    Public Const AccountClassCostofSales As Integer = EnumAccountClass.InterestExpense
    Public Const AccountClassExpense As Integer = EnumAccountClass.IncomeTaxExpense
    Public Const AccountClassEquity As Integer = EnumAccountClass.OperatingRevenue
End Module
End Namespace
