''' <summary>
''' The session's system variables: the open company and its connection, the fiscal year dates,
''' the licence key and company name read at start-up, and the logo options of the documents.
''' The main program fills them when it opens a company.
''' </summary>
Public Module mSysVariables

    Public PL_CurrentCompanyName As String = ""
    Public PL_CurrentConnectionString As String = ""
    ''' <summary>Company and install key of the licence (clProdSet); an empty key runs the program in evaluation mode.</summary>
    Public PL_RegisteredCompanyName As String = New clProdSet(clProdSet.PalladiumApplication.Palladium).GetRegisteredCompanyName()
    Public PL_InstallKey As String = New clProdSet(clProdSet.PalladiumApplication.Palladium).GetInstallKey()
    Public PL_VPNModeOn As Boolean

    Public dteSessionDate As Date = Date.Today
    Public dteCurrentYearBegan As Date
    Public dteCurrentYearEnds As Date
    Public dteLYStarted As Date
    Public dteLYEnded As Date
    ''' <summary>Earliest and latest transaction dates the forms accept.</summary>
    Public dteEarliestAllowed As Date
    Public dteMaximumAllowed As Date

    Public blnInvAdjDisallowed As Boolean
    ''' <summary>The logged-in user's settings, loaded when the company opens.</summary>
    Public PL_UserSettings As clUserSet
    Public PL_JournalConsolidation As mEnums.PL_LedgerConsolidationMode
    Public PL_CurrentSpellCheckDictionary As mEnums.PL_SpellCheckMode

    ' Print the company logo on these documents (company setup, logo options).
    Public PL_LogoARInvoices As Boolean
    Public PL_LogoARReceipts As Boolean
    Public PL_LogoARDeliveryAdvices As Boolean
    Public PL_LogoARCustomerStatements As Boolean
    Public PL_LogoAROrders As Boolean
    Public PL_LogoARSalesStatements As Boolean
    Public PL_LogoARFreehandQuotes As Boolean
    Public PL_LogoARQuotes As Boolean
    Public PL_LogoARCollectionLetters As Boolean
    Public PL_LogoAPBulkRFQs As Boolean
    Public PL_LogoAPQuotes As Boolean
    Public PL_LogoAPOrders As Boolean
    Public PL_LogoAPInvoices As Boolean
    Public PL_LogoAPReceiving As Boolean
    Public PL_LogoAPPaymentApprovals As Boolean
    Public PL_LogoAPPayments As Boolean
    Public PL_LogoContractBilling As Boolean
    Public PL_LogoExcelOrderForm As Boolean

End Module
