Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise

    ''' <summary>
    ''' The main program's shared state: the connection to the open company, the logged-in user,
    ''' the company's options and labels (read by frmMain.SwitchComapny from tblCoOpts, tblCoOptsN,
    ''' tblCurrency and tblPosOpts), and the values the forms pass to one another.
    ''' </summary>
    Public Module mSystemVariables

#Region "Connection, user and main window"

        ''' <summary>
        ''' Shared by the whole program. SwitchComapny replaces it with a connection to the opened
        ''' company; each user opens and closes it around its own work.
        ''' </summary>
        Friend cn As SqlConnection = New SqlConnection
        Friend PL_oCurrentUser As cUser
        Friend MainForm As frmMain
        Friend ErrorDialog As New frmErrorDialog
        ''' <summary>Formats amounts per currency; made after a company is opened (it reads tblCurrency).</summary>
        Friend oCurrencyFormat As clCurrencyFormat

        ' The last company database opened and verified, and the server it is on.
        Friend PL_PCDatabase As String = ""
        Friend PL_PCServerLocation As String = ""
        Friend PL_PCPortString As String = ""
        Friend PL_PCUserName As String = ""
        Friend PL_PCPassword As String = ""

        Friend PL_ProductVersion As String = My.Application.Info.Version.ToString
        Friend PL_IsDemoMode As Boolean
        Friend PL_MessageDisplay As String = "Do you want to continue?"
        Friend PL_ReportFooter As String = "Powered by Northwind Systems Ltd® - ©2015 (www.northwind-systems.example)"
        Friend PL_ReportTimeout As Integer = 90
        Friend PL_ReportImageWidth As Integer = 120
        Friend PL_ReportImageHeight As Integer = 120
        Friend PL_MinDate As Date = New Date(1900, 1, 1)
        Friend PL_MaxDate As Date = New Date(9998, 12, 31)
        ''' <summary>The date mask of the WPF report setups' date boxes (x:Static), as their sibling setups write it.</summary>
        Public DateEditFormat As String = "dd-MMM-yyyy"
        ''' <summary>The mask of the WPF amount boxes' style (x:Static), as the bank manager's amount boxes write it.</summary>
        Public Money As String = "n2"

#End Region

#Region "Company options"

        ''' <summary>
        ''' tblAccounts.intAccClass of the expense classes the dashboard charts plot on their own
        ''' (the numbering of the account classes, as in 013's PL_AccountClass).
        ''' </summary>
        Friend Enum PL_AccountClass
            Cost_of_Sales = 35
            Interest = 42
            Tax = 43
        End Enum

        ''' <summary>tblCoOpts.intCashStatus, in the order of the company options' cash book choices.</summary>
        Friend Enum PL_CashBookStatus
            EnableBoth = 0
            CashBookOnly = 1
            CashBookDisabled = 2
        End Enum

        Friend PL_CashBookEnabled As PL_CashBookStatus
        Friend PL_HistoryOn As Boolean
        Friend PL_InvSortDescription As Boolean
        Friend PL_AutoApplyCreditNotes As Boolean
        Friend PL_UserDefinedFinancialCategory As Boolean
        Friend PL_CreditRequestActive As Boolean
        Friend PL_ItemNumConvention As Boolean
        Friend PL_ARCreateReturn As Integer
        Friend PL_APCreateReturn As Integer
        Friend PL_CurrencyDecimal As Integer = 2
        Friend PL_VoucherIntegrationDisabled As Boolean
        Friend PL_CompoundedInterest As Boolean = True
        Friend PL_DAFromSO As Boolean
        Friend PL_NonIntegratedStock As Boolean
        Friend PL_AutoIssuePT As Boolean
        Friend PL_AutoPrintPT As Boolean
        Friend PL_ManStandardCost As Boolean
        Friend PL_BinAllow As Boolean
        Friend PL_IREmpMandatory As Boolean
        Friend PL_IRIssueToInvoice As Boolean
        Friend PL_NonBudgetItemRefNo As Boolean
        Friend PL_IsVendAttchEmailPassword As Boolean
        Friend PL_IsCustAttchEmailPassword As Boolean
        ''' <summary>tblCoOpts.intWHOverPicking: 0 refuses over-picking, 1 only warns.</summary>
        Friend PL_WHOverPicking As Integer
        Friend PL_MulticurrencyEnabled As Boolean
        Friend PL_DepartmentsEnabled As Boolean
        Friend PL_SMSDisabled As Boolean
        Friend PL_POSDisabled As Boolean
        Friend PL_POSAIBC As Boolean
        Friend PL_PosPricelist As String = ""
        Friend PL_UsePosPricelist As Boolean

        Friend PL_HomeCurrencyCode As String = ""
        Friend PL_HomeCurrencyName As String = ""
        Friend PL_HomeCurrencySymbol As String = ""
        Friend PL_CountryTelCode As String = ""
        Friend PL_SMSTelCode As String = ""

#End Region

#Region "Company labels (tblCoOptsN)"

        Friend PL_NameStateProv As String = "Province"
        Friend PL_NamePostal As String = "Postal"
        Friend PL_NameBusinessNo As String = "Reg No."
        Friend PL_NameCheque As String = "Cheque"
        Friend PL_NameCustomer As String = "Customer"
        Friend PL_NameVendors As String = "Vendor"
        Friend PL_NameBuyer As String = "Buyer"
        Friend PL_NameRecord As String = "Record"
        Friend PL_NameOpen As String = "Open"
        Friend PL_NameVendInv As String = "Vend Inv #"
        Friend PL_NameVoucher As String = "Voucher"
        Friend PL_NameDepMethod1 As String = "Book Value"
        Friend PL_NameDepMethod2 As String = "Tax Value"
        Friend PL_NameDepMethod3 As String = "Depreciation Method 3"
        Friend PL_NameDepMethod4 As String = "Depreciation Method 4"
        Friend PL_NameDepMethod5 As String = "Depreciation Method 5"
        Friend PL_NameContact As String = "Contact"
        Friend PL_NameContact2 As String = "Contact2"
        Friend PL_NameCityProv As String = "City"
        Friend PL_NameBuyoutCostEdit As String = "Buyout Cost Edit"
        Friend PL_NameUnitCost As String = "Unit Cost"
        Friend PL_AssetLocationLabel1 As String = "Building"
        Friend PL_AssetLocationLabel2 As String = "Floor"
        Friend PL_AssetLocationLabel3 As String = "Room"
        Friend PL_RptProfitLossAfterTaxLabel As String = "PROFIT AFTER TAX"
        Friend PL_RptProfitLossBeforeTaxLabel As String = "PROFIT BEFORE TAX"
        Friend PL_RptGrossProfitLabel As String = "GROSS PROFIT"
        Friend PL_RptOperatingProfitLabel As String = "OPERATING PROFIT"
        Friend PL_StateProvMandatory As Boolean
        Friend PL_PostalMandatory As Boolean
        Friend PL_BusinessNoMandatory As Boolean
        Friend PL_CityProvMandatory As Boolean
        Friend PL_HPAddInfoOverdueInterest As String = "OVERDUE INTEREST"

#End Region

#Region "Values passed between forms"

        Friend lastclicked As Integer
        Friend CreatorUser As String = ""
        Friend TempBool As Boolean
        Friend PL_Setuptype As String = ""
        Friend PL_NeworEdit As String = ""
        Friend PL_ApproverEdit As String = ""
        Friend PL_NotificationMethod As String = ""
        Friend PL_PO_ReportString As String = ""
        Friend PL_DocID As String = ""
        Friend PL_IsEditing As Boolean
        Friend PL_InterestBillingInProgress As Boolean
        Friend blnUsingPOApprovals As Boolean
        Friend POApprSetCurrentGridInsertIndex As Integer

#End Region

    End Module

End Namespace
