' Holds process-wide display strings that name reports, transactions and setup screens, plus one
' helper that lets a WPF window be owned by a Windows Forms form. The strings are public Shared
' fields that other code reads directly. The helper works only through WindowInteropHelper, tying
' the WPF window to the form's native handle so that the two window systems act as one owner and
' owned pair.
Imports System.Windows.Interop
Imports System.Windows
Imports System.Windows.Forms

Namespace NorreLio.PalladiumEnterprise
Public NotInheritable Class Common


    ''' <summary>
    ''' Each value below is a Shared field rather than a Const, so it is set when the type is
    ''' initialized, and an assignment at run time changes it for every caller in the application
    ''' domain.
    ''' </summary>
    Public Shared strDepartmentalBalanceSheet As String = "Departmental Balance Sheet"
    Public Shared strDepartmentalIncomeSheet As String = "Departmental Income Sheet"
    Public Shared strDepartmentalTrialBalance As String = "Departmental Trial Balance"
    Public Shared strDepartmentalBudgets As String = "Departmental Budgets"

    Public Shared strGeneralLedgerByDepartment As String = "General Ledger by Department"
    Public Shared strComparativeIncomeStatementDepartment As String = "Comparative Income Statement (Department)"

    Public Shared strGeneralLedgerTransaction As String = "General Ledger Transaction"
    Public Shared strJournalEntriesTransaction As String = "Journal Entries Transaction"
    Public Shared strCashBookTransaction As String = "Cash Book Transaction"
    Public Shared strSalesTaxesTransaction As String = "Sales Taxes Transaction"
    Public Shared strDocumentTransaction As String = "Document Transaction"

    Public Shared strDepartmentalIncomeComparative As String = "DepartmentalIncomeComparative"
    Public Shared strBudgets As String = "Budgets"
    Public Shared strComparativeIncomeStatement As String = "Comparative Income Statement"
    Public Shared strFiscalComparativeIncomeStatement As String = "Fiscal Comparative Income Statement"
    Public Shared strComparativeBudgetBalanceSheet As String = "Comparative Budget Balance Sheet"
    Public Shared strBalanceSheet As String = "Balance Sheet"
    Public Shared strComparativeBalanceSheet As String = "Comparative Balance Sheet"
    Public Shared strIncomeStatement As String = "Income Statement"
    Public Shared strComparativeIncomeStatementFinance As String = "Comparative Income Statement Finance"
    Public Shared strMultiPeriodIncomeStatement As String = "Multi-Period Income Statement"
    Public Shared strGrossProfitIncomeStatement As String = "Gross Profit Income Statement"
    Public Shared strMiniIncomeStatement As String = "Mini Income Statement"
    Public Shared strTrialBalance As String = "Trial Balance"
    Public Shared strPeriodicMovement As String = "Periodic Movement"

    Public Shared strProfitCenterIncome As String = "Profit Center Income"
    Public Shared strProfitCenterIncomeMultiPeriod As String = "Profit Center Income (Multi-Period)"
    Public Shared strProfitCenterAllocations As String = "Profit Center Allocations"
    Public Shared strMissingAllocations As String = "Missing Allocations"
    Public Shared strProfitCenterComparativetoBudget As String = "Profit Center Comparative to Budget"
    Public Shared strProfitCentersList As String = "Profit Centers List"

    Public Shared strRecurringInvoice As String = "Recurring Invoice"
    Public Shared strContractExpiry As String = "Contract Expiry"
    Public Shared strContractReconciliation As String = "Contract Reconciliation"
    Public Shared strPurchaseDocuments As String = "Purchase Documents"
    Public Shared strPurchaseDocumentsDirect As String = "Purchase Documents Direct"

    Public Shared strWHReceiving As String = "GRV Receiving"
    Public Shared strInvSynBin As String = "Inventory by Bin"

    Public Shared strContractIncome As String = "Comparative Contract Income Statement"
    Public Shared strActiveContract As String = "Active Contract Report"
    Public Shared strPODManagement As String = "POD Management"
    Public Shared strImportPOD As String = "Import POD"


    Public Shared strChartOfAccounts As String = "Chart of Accounts"
    Public Shared strAccountSets As String = "Account Sets"
    Public Shared strJouranalCodes As String = "Journal Codes"

    Public Shared strListInvService As String = "List Inv Services"


    ''' <summary>
    ''' Makes the WPF window an owned window of the form, so Windows keeps it above its owner and
    ''' hides and restores it when the owner is minimized and restored. Call it before showing
    ''' wpfWindow, because the owner has to be set before the window is shown. Reading
    ''' ownerForm.Handle creates the form's native handle if it does not exist yet, and passing
    ''' Nothing for the form throws NullReferenceException.
    ''' </summary>
    Public Shared Sub SetWPFScreenOwnerAsWindowsForm(ByVal ownerForm As System.Windows.Forms.Form, ByVal wpfWindow As Window)
        ' The helper only reads and writes the WPF window's owner handle. It need not outlive this
        ' call, because the window itself keeps the owner.
        Dim wih As WindowInteropHelper = New WindowInteropHelper(wpfWindow)
        wih.Owner = ownerForm.Handle
    End Sub
End Class
End Namespace
