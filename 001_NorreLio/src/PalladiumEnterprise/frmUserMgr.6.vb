' Copies a user's access rights between a cUser object and the check boxes of the lvwAccessRights
' list view on a frmUserEditAdmin form, in the direction that one Boolean chooses. Each right is
' bound to one list item by a fixed tag string. FindItemIndexByTag turns that tag into an index
' into Items, and the item's Checked state is then read or set. The two branches use the same
' property-to-tag pairs, so a right loads into the form and saves back through the same item. The
' form's list must already hold the tagged items before either branch runs, and the call changes
' either oUser or the list, never both.
Imports NorreLio.PalladiumEnterprise.BI
Imports System.Security
Imports NorreLio.PalladiumEnterprise.CryProcedures.Procedures

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmUserMgr
    Inherits Form
#Region " User "
    ''' <summary>
    ''' Moves access rights one way between oUser and refForm.lvwAccessRights, and writetoDB picks
    ''' the way. Despite its name, the method makes no database call here; it only assigns
    ''' properties and Checked values. Both oUser and refForm must be non-null, and the list view
    ''' must already hold an item for every tag used below. Each statement indexes Items with
    ''' whatever FindItemIndexByTag returns. An index outside the collection makes the ListView
    ''' indexer throw ArgumentOutOfRangeException, which ends the method part way, so statements
    ''' before the failing one keep their effect and later ones never run.
    ''' </summary>
    Private Sub SetorGetUserAccessRights(ByVal writetoDB As Boolean, ByVal oUser As cUser,
                                         ByVal refForm As frmUserEditAdmin)
        'False means get from the saved data to the ui
        'True means get from the ui to the saved data
        With refForm
            ' The two branches test the same Boolean for True and for False, so exactly one of
            ' them runs on each call. When True, the list view is the source and oUser the target;
            ' when False it is the other way round. A new right therefore needs one line in each
            ' branch with the same tag and the same property. Without that, it either reaches
            ' oUser but never shows in the form, or shows in the form but is never saved back.
            If writetoDB = True Then
                'Company set up
                oUser.CoFileHandling = .lvwAccessRights.Items(FindItemIndexByTag("SYSCompanyFileHandling", .lvwAccessRights)).Checked
                ' Each line reads one item's Checked state and stores it unchanged in one property
                ' of oUser. For example, if the item tagged SYSCompanySetup is ticked,
                ' CompanySetup becomes True; if it is cleared, CompanySetup becomes False. Nothing
                ' is combined, derived or defaulted, so the ticks are the only input to these
                ' properties.
                oUser.CompanySetup = .lvwAccessRights.Items(FindItemIndexByTag("SYSCompanySetup", .lvwAccessRights)).Checked
                ' The tag text must match the item's tag exactly as FindItemIndexByTag compares
                ' it. If an item is retagged in the list and the string here is not changed, the
                ' lookup points at another item or at none, and SYSCompanyAdministration stops
                ' feeding CompanyAdmin.
                oUser.CompanyAdmin = .lvwAccessRights.Items(FindItemIndexByTag("SYSCompanyAdministration", .lvwAccessRights)).Checked
                ' Main-menu summary, top-20 transactions and transaction tabs are stored as
                ' separate flags. Nothing in this method ties one right to another, so ticking one
                ' neither ticks nor clears any other, and oUser can hold any mix of them.
                oUser.MainSummary = .lvwAccessRights.Items(FindItemIndexByTag("SYSMainMenuSummary", .lvwAccessRights)).Checked
                oUser.Top20Items = .lvwAccessRights.Items(FindItemIndexByTag("SYSTop20Transactions", .lvwAccessRights)).Checked
                oUser.TransactionTabs = .lvwAccessRights.Items(FindItemIndexByTag("SYSTransactionTabs", .lvwAccessRights)).Checked
                'Financials
                '-GL
                oUser.GLJourEnt = .lvwAccessRights.Items(FindItemIndexByTag("SYSJournalEntry", .lvwAccessRights)).Checked
                ' Journal entry, on the line above, uses a tag with the SYS prefix yet feeds
                ' GLJourEnt in the general-ledger group. Where a right sits in this method follows
                ' the section comments, not the tag prefix, and the prefix has no effect on the
                ' value stored. GLBankTransfer here feeds GLBankTrans in the usual way.
                oUser.GLBankTrans = .lvwAccessRights.Items(FindItemIndexByTag("GLBankTransfer", .lvwAccessRights)).Checked
                oUser.GLDepositSlips = .lvwAccessRights.Items(FindItemIndexByTag("GLDepositSlips", .lvwAccessRights)).Checked
                oUser.GLRecon = .lvwAccessRights.Items(FindItemIndexByTag("GLReconciliation", .lvwAccessRights)).Checked
                oUser.GLOpenItemAlloc = .lvwAccessRights.Items(FindItemIndexByTag("GLAccountOpenItemAllocation", .lvwAccessRights)).Checked
                ' GLSubsidiaryLedger feeds SubLedger, a property without the GL prefix its
                ' neighbours carry. Each line fixes its own pair, and no pair is computed from
                ' either name, so tag and property names need not resemble each other.
                oUser.SubLedger = .lvwAccessRights.Items(FindItemIndexByTag("GLSubsidiaryLedger", .lvwAccessRights)).Checked
                'Financials-GL Set up
                oUser.GLAccounts = .lvwAccessRights.Items(FindItemIndexByTag("GLAccounts", .lvwAccessRights)).Checked
                ' The set-up rights follow the same one-to-one copy. For example, with the
                ' GLDepartments item ticked and the GLAccountSets item cleared, oUser ends with
                ' GLDepartments True and GLAcctSets False, whatever they held before the call.
                oUser.GLDepartments = .lvwAccessRights.Items(FindItemIndexByTag("GLDepartments", .lvwAccessRights)).Checked
                oUser.GLAcctSets = .lvwAccessRights.Items(FindItemIndexByTag("GLAccountSets", .lvwAccessRights)).Checked
                oUser.GLJournalCodes = .lvwAccessRights.Items(FindItemIndexByTag("GLJournalCodes", .lvwAccessRights)).Checked
                oUser.GLRecPayJournal = .lvwAccessRights.Items(FindItemIndexByTag("GLReceiptPaymentJournal", .lvwAccessRights)).Checked
                ' MergeAccounts is a tag with no module prefix, yet it feeds GLMergeAccounts. A
                ' search of the tags by prefix would miss it, so when listing every general-ledger
                ' right, search the property names as well.
                oUser.GLMergeAccounts = .lvwAccessRights.Items(FindItemIndexByTag("MergeAccounts", .lvwAccessRights)).Checked
                oUser.GLContracts = .lvwAccessRights.Items(FindItemIndexByTag("GLContracts", .lvwAccessRights)).Checked
                '-AP
                oUser.APBrowser = .lvwAccessRights.Items(FindItemIndexByTag("APAccountsEnquiries", .lvwAccessRights)).Checked
                ' In payables, several tags name an approval while the property name says Allowed;
                ' APINAdjustmentApproval feeding APInvoiceAdjAllowed is one case. Checked is
                ' copied as is in both directions, so a tick always means the property is True.
                oUser.APPurchaseInvoices = .lvwAccessRights.Items(FindItemIndexByTag("APInvoices", .lvwAccessRights)).Checked
                oUser.APInvoiceAdjAllowed = .lvwAccessRights.Items(FindItemIndexByTag("APINAdjustmentApproval", .lvwAccessRights)).Checked
                oUser.APReceiving = .lvwAccessRights.Items(FindItemIndexByTag("APReceivingGRV", .lvwAccessRights)).Checked
                ' A remove right is a separate flag from its parent right. APReceivingRemove can
                ' end True while APReceiving ends False, because each tick is copied on its own
                ' and no check between them is made here.
                oUser.APReceivingRemove = .lvwAccessRights.Items(FindItemIndexByTag("APRemoveReceivingGRV", .lvwAccessRights)).Checked
                oUser.APPurchaseOrders = .lvwAccessRights.Items(FindItemIndexByTag("APOrders", .lvwAccessRights)).Checked
                oUser.APPurchaseOrdersRemove = .lvwAccessRights.Items(FindItemIndexByTag("APRemoveOrders", .lvwAccessRights)).Checked
                oUser.APPurchaseRequisitions = .lvwAccessRights.Items(FindItemIndexByTag("APRequisitionsQuotations", .lvwAccessRights)).Checked
                oUser.APPOAdjAllowed = .lvwAccessRights.Items(FindItemIndexByTag("APORAdjustmentApproval", .lvwAccessRights)).Checked
                oUser.APPurchaseRequisitionsRemove = .lvwAccessRights.Items(FindItemIndexByTag("APRemoveRequisitionsQuotations", .lvwAccessRights)).Checked
                oUser.APPRAdjAllowed = .lvwAccessRights.Items(FindItemIndexByTag("APREAdjustmentApproval", .lvwAccessRights)).Checked
                ' APBudgetOnPurchaseRequisitionsApproval feeds APPRBudOnPRApproval. Like every
                ' line, it reads only Checked and ignores the item's text. Relabelling the item in
                ' the list changes nothing here, but retagging it breaks the lookup.
                oUser.APPRBudOnPRApproval = .lvwAccessRights.Items(FindItemIndexByTag("APBudgetOnPurchaseRequisitionsApproval", .lvwAccessRights)).Checked
                oUser.APPurchaseBulkRFQ = .lvwAccessRights.Items(FindItemIndexByTag("APBulkRequestForQuotations", .lvwAccessRights)).Checked
                oUser.APPurchaseBulkRFQRemove = .lvwAccessRights.Items(FindItemIndexByTag("APRemoveBulkRequestForQuotations", .lvwAccessRights)).Checked
                ' APReturnApproval feeds APDNChangesAllowed, whose name does not follow the tag.
                ' When writing the matching line in the other branch for a right like this, copy
                ' the property and tag pair from here instead of deriving one name from the other.
                oUser.APDNChangesAllowed = .lvwAccessRights.Items(FindItemIndexByTag("APReturnApproval", .lvwAccessRights)).Checked
                ' The four APBlock properties take the ticks of the items tagged
                ' APEditLineDescription, APEditLineUnits, APEditLineDiscounts and APEditTax. No
                ' Not is applied: a ticked APEditLineDescription item leaves APBlockDescriptions
                ' True and a cleared one leaves it False. Whatever the rest of the program reads
                ' into True, this method keeps the two values equal.
                oUser.APBlockDescriptions = .lvwAccessRights.Items(FindItemIndexByTag("APEditLineDescription", .lvwAccessRights)).Checked
                oUser.APBlockUnits = .lvwAccessRights.Items(FindItemIndexByTag("APEditLineUnits", .lvwAccessRights)).Checked
                oUser.APBlockDiscounts = .lvwAccessRights.Items(FindItemIndexByTag("APEditLineDiscounts", .lvwAccessRights)).Checked
                oUser.APBlockTax = .lvwAccessRights.Items(FindItemIndexByTag("APEditTax", .lvwAccessRights)).Checked
                ' APVendorStatistics feeds APShowStatsOnDocs, and APChangeDocumentInfo feeds
                ' APChangeDocInfo. Neither gets a default here; the stored value is whatever the
                ' item held at the moment this branch ran.
                oUser.APShowStatsOnDocs = .lvwAccessRights.Items(FindItemIndexByTag("APVendorStatistics", .lvwAccessRights)).Checked
                oUser.APChangeDocInfo = .lvwAccessRights.Items(FindItemIndexByTag("APChangeDocumentInfo", .lvwAccessRights)).Checked
                ' Payment entry, payment approval and tax payment are three separate flags. A user
                ' can be given approval without entry, or the other way round, because none of
                ' them is derived from another.
                oUser.APPayments = .lvwAccessRights.Items(FindItemIndexByTag("APPayments", .lvwAccessRights)).Checked
                oUser.APPaymentApprovals = .lvwAccessRights.Items(FindItemIndexByTag("APPaymentApprovals", .lvwAccessRights)).Checked
                oUser.APPayTaxes = .lvwAccessRights.Items(FindItemIndexByTag("APTaxPayments", .lvwAccessRights)).Checked
                oUser.APBatches = .lvwAccessRights.Items(FindItemIndexByTag("APPrintBatches", .lvwAccessRights)).Checked
                oUser.APVendors = .lvwAccessRights.Items(FindItemIndexByTag("APVendors", .lvwAccessRights)).Checked
                ' APeCommerceSettings and, on the next line, AP1Categories are matched character
                ' for character against item tags. Both strings appear again in the False branch,
                ' so a change to either must be made in both places, or loading and saving will
                ' use different items.
                oUser.APECOMSettings = .lvwAccessRights.Items(FindItemIndexByTag("APeCommerceSettings", .lvwAccessRights)).Checked
                oUser.APCategories = .lvwAccessRights.Items(FindItemIndexByTag("AP1Categories", .lvwAccessRights)).Checked
                ' POApprovalsSetup and ApprovePurchaseOrders use the property name as the tag,
                ' unlike most payables lines. They sit in the payables block and are copied
                ' exactly like the rest.
                oUser.POApprovalsSetup = .lvwAccessRights.Items(FindItemIndexByTag("POApprovalsSetup", .lvwAccessRights)).Checked
                oUser.ApprovePurchaseOrders = .lvwAccessRights.Items(FindItemIndexByTag("ApprovePurchaseOrders", .lvwAccessRights)).Checked
                oUser.APPurchaseReOrders = .lvwAccessRights.Items(FindItemIndexByTag("APReOrders", .lvwAccessRights)).Checked
                ' Here the rights are read in the order GRV adjustment, return adjustment, return
                ' selection. The False branch sets return selection before return adjustment. Each
                ' statement touches its own property and its own item, so the order of lines
                ' within a block has no effect on the result.
                oUser.APGRVAdjustmentApproval = .lvwAccessRights.Items(FindItemIndexByTag("APGRVAdjustmentApproval", .lvwAccessRights)).Checked
                oUser.APReturnAdjustmentApproval = .lvwAccessRights.Items(FindItemIndexByTag("APReturnAdjustmentApproval", .lvwAccessRights)).Checked
                oUser.APReturnSelection = .lvwAccessRights.Items(FindItemIndexByTag("APReturnSelection", .lvwAccessRights)).Checked
                ' APPriceChangeApproval feeds APPriceChangeAllowed. For example, a ticked item
                ' stores True and a cleared item stores False. Checked is a Boolean, so there is
                ' no third state to handle.
                oUser.APPriceChangeAllowed = .lvwAccessRights.Items(FindItemIndexByTag("APPriceChangeApproval", .lvwAccessRights)).Checked
                oUser.APBuyers = .lvwAccessRights.Items(FindItemIndexByTag("APBuyers", .lvwAccessRights)).Checked
                oUser.APVendorReconTypes = .lvwAccessRights.Items(FindItemIndexByTag("APReconTypes", .lvwAccessRights)).Checked
                ' APReconTypes feeds APVendorReconTypes and APVendorRecon feeds
                ' APVendorReconciliation. The worksheet right on the next line uses its property
                ' name as its tag. All three reconciliation rights take only their own item's
                ' tick.
                oUser.APVendorReconciliation = .lvwAccessRights.Items(FindItemIndexByTag("APVendorRecon", .lvwAccessRights)).Checked
                oUser.APVendorReconWorksheet = .lvwAccessRights.Items(FindItemIndexByTag("APVendorReconWorksheet", .lvwAccessRights)).Checked
                '-AR
                oUser.ARBrowser = .lvwAccessRights.Items(FindItemIndexByTag("ARAccountsEnquiries", .lvwAccessRights)).Checked
                ' The receivables block is the largest group and follows the same pattern: one
                ' tag, one property, Checked copied unchanged. For example, a ticked ARInvoices
                ' item sets ARSalesInvoices True, and a cleared ARINAdjustmentApproval item sets
                ' ARInvoiceAdjAllowed False.
                oUser.ARSalesInvoices = .lvwAccessRights.Items(FindItemIndexByTag("ARInvoices", .lvwAccessRights)).Checked
                oUser.ARInvoiceAdjAllowed = .lvwAccessRights.Items(FindItemIndexByTag("ARINAdjustmentApproval", .lvwAccessRights)).Checked
                oUser.ARPrintPreview = .lvwAccessRights.Items(FindItemIndexByTag("ARPrintPreview", .lvwAccessRights)).Checked
                oUser.ARVoucherReprint = .lvwAccessRights.Items(FindItemIndexByTag("ARVoucherCodeReprint", .lvwAccessRights)).Checked
                ' ARCreditBlockApproval feeds ARCreditBlockSI, while ARORDERSCreditBlockApproval a
                ' few lines below feeds ARCreditBlockSO. The two tags differ only by the inserted
                ' ORDERS, so a slip in either one would look up a different tag than the one
                ' meant.
                oUser.ARCreditBlockSI = .lvwAccessRights.Items(FindItemIndexByTag("ARCreditBlockApproval", .lvwAccessRights)).Checked
                oUser.ARDeliveryAdvice = .lvwAccessRights.Items(FindItemIndexByTag("ARDeliveryAdvice", .lvwAccessRights)).Checked
                oUser.ARDeliveryAdviceRemove = .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveDeliveryAdvice", .lvwAccessRights)).Checked
                oUser.ARSalesOrders = .lvwAccessRights.Items(FindItemIndexByTag("AROrders", .lvwAccessRights)).Checked
                ' ARChangeCustomer feeds ARChangeCustOnSO, and ARQUChangeCustomer further down
                ' feeds ARChangeCustOnSQ. The order and quote variants are separate flags, so
                ' granting one does not grant the other.
                oUser.ARChangeCustOnSO = .lvwAccessRights.Items(FindItemIndexByTag("ARChangeCustomer", .lvwAccessRights)).Checked
                oUser.ARSalesOrdersRemove = .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveOrders", .lvwAccessRights)).Checked
                oUser.ARSOAdjAllowed = .lvwAccessRights.Items(FindItemIndexByTag("ARORAdjustmentApproval", .lvwAccessRights)).Checked
                oUser.ARCreditBlockSO = .lvwAccessRights.Items(FindItemIndexByTag("ARORDERSCreditBlockApproval", .lvwAccessRights)).Checked
                oUser.ARSalesQuotes = .lvwAccessRights.Items(FindItemIndexByTag("ARQuotes", .lvwAccessRights)).Checked
                oUser.ARChangeCustOnSQ = .lvwAccessRights.Items(FindItemIndexByTag("ARQUChangeCustomer", .lvwAccessRights)).Checked
                oUser.ARSalesQuotesRemove = .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveQuotes", .lvwAccessRights)).Checked
                oUser.ARSQAdjAllowed = .lvwAccessRights.Items(FindItemIndexByTag("ARQUAdjustmentApproval", .lvwAccessRights)).Checked
                ' ARFreehandQuotes feeds ARSalesQuSystem, and ARRemoveFreehandQuotes feeds
                ' ARSalesQuSystemRemove. The approval, purchase-document and adjustment lines in
                ' between fill the ARFHQ properties, with ARCreatePurchaseDocument feeding
                ' ARFHQCreatePurchaseOrder. All five are copied independently.
                oUser.ARSalesQuSystem = .lvwAccessRights.Items(FindItemIndexByTag("ARFreehandQuotes", .lvwAccessRights)).Checked
                oUser.ARFHQCanApprove = .lvwAccessRights.Items(FindItemIndexByTag("ARFreehandQuoteApproval", .lvwAccessRights)).Checked
                oUser.ARFHQCreatePurchaseOrder = .lvwAccessRights.Items(FindItemIndexByTag("ARCreatePurchaseDocument", .lvwAccessRights)).Checked
                oUser.ARSalesQuSystemRemove = .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveFreehandQuotes", .lvwAccessRights)).Checked
                oUser.ARFHQAdjAllowed = .lvwAccessRights.Items(FindItemIndexByTag("ARFREEAdjustmentApproval", .lvwAccessRights)).Checked
                oUser.ARCreditNotes = .lvwAccessRights.Items(FindItemIndexByTag("ARCreditNotes", .lvwAccessRights)).Checked
                ' ARCreditNoteApproval feeds ARCNChangesAllowed, and ARCREDITAdjustmentApproval
                ' feeds ARCNAdjAllowed. The capitals vary from tag to tag in this block, and each
                ' string must be kept exactly as the list items carry it.
                oUser.ARCNChangesAllowed = .lvwAccessRights.Items(FindItemIndexByTag("ARCreditNoteApproval", .lvwAccessRights)).Checked
                oUser.ARCNAdjAllowed = .lvwAccessRights.Items(FindItemIndexByTag("ARCREDITAdjustmentApproval", .lvwAccessRights)).Checked
                oUser.ARSalesCreditRequests = .lvwAccessRights.Items(FindItemIndexByTag("ARCreditRequests", .lvwAccessRights)).Checked
                oUser.ARSalesCreditRequestsRemove = .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveCreditRequests", .lvwAccessRights)).Checked
                oUser.ARCRAdjAllowed = .lvwAccessRights.Items(FindItemIndexByTag("ARCRREQAdjustmentApproval", .lvwAccessRights)).Checked
                ' ARAddCreditNoteRequestItems feeds ARAllowCreditNotesAndRequestItems. That one
                ' flag covers both credit notes and credit requests; this method keeps no separate
                ' property per document type for it.
                oUser.ARAllowCreditNotesAndRequestItems = .lvwAccessRights.Items(FindItemIndexByTag("ARAddCreditNoteRequestItems", .lvwAccessRights)).Checked
                oUser.ARPriceChangeAllowed = .lvwAccessRights.Items(FindItemIndexByTag("ARPriceChangeApproval", .lvwAccessRights)).Checked
                oUser.ARSalesPersonChangeApproval = .lvwAccessRights.Items(FindItemIndexByTag("ARSalesPersonChangeApproval", .lvwAccessRights)).Checked
                ' As in payables, the ARBlock properties take the ticks of the AREdit items with
                ' no inversion, so a ticked item means True.
                oUser.ARBlockDescriptions = .lvwAccessRights.Items(FindItemIndexByTag("AREditLineDescription", .lvwAccessRights)).Checked
                oUser.ARBlockUnits = .lvwAccessRights.Items(FindItemIndexByTag("AREditLineUnits", .lvwAccessRights)).Checked
                oUser.ARBlockUnits = .lvwAccessRights.Items(FindItemIndexByTag("AREditLineUnits", .lvwAccessRights)).Checked
                oUser.ARBlockDiscounts = .lvwAccessRights.Items(FindItemIndexByTag("AREditLineDiscounts", .lvwAccessRights)).Checked
                oUser.ARBlockTax = .lvwAccessRights.Items(FindItemIndexByTag("AREditTax", .lvwAccessRights)).Checked
                oUser.ARShowStatsOnDocs = .lvwAccessRights.Items(FindItemIndexByTag("ARCustomerStatistics", .lvwAccessRights)).Checked
                oUser.ARShowStatsOnDocs = .lvwAccessRights.Items(FindItemIndexByTag("ARCustomerStatistics", .lvwAccessRights)).Checked
                ' ARViewMarginPercentage uses the same name for tag and property, which makes it
                ' one of the easier pairs to trace between the two branches.
                oUser.ARViewMarginPercentage = .lvwAccessRights.Items(FindItemIndexByTag("ARViewMarginPercentage", .lvwAccessRights)).Checked
                oUser.ARChangeDocInfo = .lvwAccessRights.Items(FindItemIndexByTag("ARChangeDocumentInfo", .lvwAccessRights)).Checked
                oUser.ARChangeDept = .lvwAccessRights.Items(FindItemIndexByTag("ARChangeDepartment", .lvwAccessRights)).Checked
                oUser.ARChangeCenter = .lvwAccessRights.Items(FindItemIndexByTag("ARChangeProfitCenters", .lvwAccessRights)).Checked
                ' InvCanChangeSellingPrice carries an Inv prefix but is set from the
                ' ARChangeSellingPrice item inside the receivables block. The False branch uses
                ' the same pair. Moving this line to the inventory block would not change its
                ' effect, but renaming either side without the other would.
                oUser.InvCanChangeSellingPrice = .lvwAccessRights.Items(FindItemIndexByTag("ARChangeSellingPrice", .lvwAccessRights)).Checked
                oUser.ARReceipts = .lvwAccessRights.Items(FindItemIndexByTag("ARReceipts", .lvwAccessRights)).Checked
                ' Receipts and receipt reversal are separate flags, so reversal can be granted
                ' without receipts; no link between them is enforced here.
                oUser.ARReceiptsReversal = .lvwAccessRights.Items(FindItemIndexByTag("ARReceiptsReversal", .lvwAccessRights)).Checked
                oUser.ARCycle = .lvwAccessRights.Items(FindItemIndexByTag("ARCycleBilling", .lvwAccessRights)).Checked
                oUser.ARInterest = .lvwAccessRights.Items(FindItemIndexByTag("ARInterestBilling", .lvwAccessRights)).Checked
                oUser.ARCollectionLetters = .lvwAccessRights.Items(FindItemIndexByTag("ARCollectionLetters", .lvwAccessRights)).Checked
                ' ARSendCustomerPricelists feeds ARSendPricelists. Cycle billing, interest billing
                ' and collection letters, on the lines above, are stored the same way as the
                ' document rights, one tick to one property.
                oUser.ARSendPricelists = .lvwAccessRights.Items(FindItemIndexByTag("ARSendCustomerPricelists", .lvwAccessRights)).Checked
                oUser.ARBatches = .lvwAccessRights.Items(FindItemIndexByTag("ARPrintBatches", .lvwAccessRights)).Checked
                ' AREmailBatches feeds AREmail, a shorter name than the tag. As elsewhere, this
                ' line alone fixes the pair.
                oUser.AREmail = .lvwAccessRights.Items(FindItemIndexByTag("AREmailBatches", .lvwAccessRights)).Checked
                oUser.ARCustomers = .lvwAccessRights.Items(FindItemIndexByTag("ARCustomers", .lvwAccessRights)).Checked
                oUser.ARCreditControl = .lvwAccessRights.Items(FindItemIndexByTag("ARCreditControl", .lvwAccessRights)).Checked
                oUser.ARSalesPersons = .lvwAccessRights.Items(FindItemIndexByTag("ARSalesPersons", .lvwAccessRights)).Checked
                oUser.ARCategories = .lvwAccessRights.Items(FindItemIndexByTag("ARCategories", .lvwAccessRights)).Checked
                ' ARTradeDiscountMatrixTypes feeds ARMatrixType, and the edit and remove rights
                ' follow as ARMatrixTypeEdit and ARMatrixTypeRemove. They are stored separately,
                ' so editing may be allowed while removing is not.
                oUser.ARMatrixType = .lvwAccessRights.Items(FindItemIndexByTag("ARTradeDiscountMatrixTypes", .lvwAccessRights)).Checked
                oUser.ARMatrixTypeEdit = .lvwAccessRights.Items(FindItemIndexByTag("AREditMatrixType", .lvwAccessRights)).Checked
                oUser.ARMatrixTypeRemove = .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveMatrixType", .lvwAccessRights)).Checked
                oUser.AREditDeliveryMethod = .lvwAccessRights.Items(FindItemIndexByTag("AREditDeliveryMethod", .lvwAccessRights)).Checked
                ' ARContractBilling, ARContractBillingTypes and ARProcessContractBilling feed
                ' three separate properties. The middle one maps to ARContractTypes, which drops
                ' Billing from the name.
                oUser.ARContractBilling = .lvwAccessRights.Items(FindItemIndexByTag("ARContractBilling", .lvwAccessRights)).Checked
                oUser.ARContractTypes = .lvwAccessRights.Items(FindItemIndexByTag("ARContractBillingTypes", .lvwAccessRights)).Checked
                oUser.ARProcessContractBilling = .lvwAccessRights.Items(FindItemIndexByTag("ARProcessContractBilling", .lvwAccessRights)).Checked
                ' ARShipmentsAuditTrail and ARSalesOrderEDI, on the next line, use the same name
                ' for tag and property.
                oUser.ARShipmentsAuditTrail = .lvwAccessRights.Items(FindItemIndexByTag("ARShipmentsAuditTrail", .lvwAccessRights)).Checked
                oUser.ARSalesOrderEDI = .lvwAccessRights.Items(FindItemIndexByTag("ARSalesOrderEDI", .lvwAccessRights)).Checked
                oUser.ARDAAdjustmentApproval = .lvwAccessRights.Items(FindItemIndexByTag("ARDAAdjustmentApproval", .lvwAccessRights)).Checked
                ' ARConfirmDelivery feeds ARConfirmDeliveryAllowed. ARPODManagement, on the next
                ' line, closes the receivables block.
                oUser.ARConfirmDeliveryAllowed = .lvwAccessRights.Items(FindItemIndexByTag("ARConfirmDelivery", .lvwAccessRights)).Checked
                oUser.ARPODManagement = .lvwAccessRights.Items(FindItemIndexByTag("ARPODManagement", .lvwAccessRights)).Checked
                '-Inventory
                oUser.InvBrowser = .lvwAccessRights.Items(FindItemIndexByTag("ISInventoryEnquiries", .lvwAccessRights)).Checked
                ' In inventory, most tags begin with IS and most properties with Inv; ISAssembly
                ' feeding InvAssembly is one case. Several lines break that pattern, so read each
                ' pair from its own line rather than from the prefix.
                oUser.InvAssembly = .lvwAccessRights.Items(FindItemIndexByTag("ISAssembly", .lvwAccessRights)).Checked
                oUser.InvAdjustments = .lvwAccessRights.Items(FindItemIndexByTag("ISAdjustments", .lvwAccessRights)).Checked
                ' InvIntReq and InvIssReq, on the next line, use the property name as the tag,
                ' unlike their IS-prefixed neighbours.
                oUser.InvIntReq = .lvwAccessRights.Items(FindItemIndexByTag("InvIntReq", .lvwAccessRights)).Checked
                oUser.InvIssReq = .lvwAccessRights.Items(FindItemIndexByTag("InvIssReq", .lvwAccessRights)).Checked
                oUser.InvTransfer = .lvwAccessRights.Items(FindItemIndexByTag("ISTransfer", .lvwAccessRights)).Checked
                ' BinTransfer has neither prefix; it feeds the property of the same name and is
                ' otherwise handled like its neighbours.
                oUser.BinTransfer = .lvwAccessRights.Items(FindItemIndexByTag("BinTransfer", .lvwAccessRights)).Checked
                oUser.InvCount = .lvwAccessRights.Items(FindItemIndexByTag("ISStockCount", .lvwAccessRights)).Checked
                ' ISStockCountPDT feeds InvCountPDT, which is separate from the ISStockCount right
                ' above it; a user may hold one without the other.
                oUser.InvCountPDT = .lvwAccessRights.Items(FindItemIndexByTag("ISStockCountPDT", .lvwAccessRights)).Checked
                oUser.InvForecasting = .lvwAccessRights.Items(FindItemIndexByTag("ISInventoryForecasting", .lvwAccessRights)).Checked
                oUser.InvBarcodeLoader = .lvwAccessRights.Items(FindItemIndexByTag("ISBarcodeLoader", .lvwAccessRights)).Checked
                oUser.InvCostUpdater = .lvwAccessRights.Items(FindItemIndexByTag("ISItemCostUpdater", .lvwAccessRights)).Checked
                oUser.InvWorkOrder = .lvwAccessRights.Items(FindItemIndexByTag("ISWorkOrder", .lvwAccessRights)).Checked
                oUser.InvProdSchedule = .lvwAccessRights.Items(FindItemIndexByTag("ISProductionSchedule", .lvwAccessRights)).Checked
                ' ISInventoryServices feeds InvItems. The tag and the property share no word, so
                ' check this pair carefully when adding or renaming rights.
                oUser.InvItems = .lvwAccessRights.Items(FindItemIndexByTag("ISInventoryServices", .lvwAccessRights)).Checked
                oUser.InvPricelists = .lvwAccessRights.Items(FindItemIndexByTag("ISPricelists", .lvwAccessRights)).Checked
                ' The contract-pricing tags feed the InvValueBasedPrice family. The edit right's
                ' tag begins with INVS rather than IS, and that exact spelling is repeated in the
                ' False branch.
                oUser.InvValueBasedPrice = .lvwAccessRights.Items(FindItemIndexByTag("ISContractPricing", .lvwAccessRights)).Checked
                oUser.InvValueBasedPriceEdit = .lvwAccessRights.Items(FindItemIndexByTag("INVSEditContractPricing", .lvwAccessRights)).Checked
                oUser.InvValueBasedPriceRemove = .lvwAccessRights.Items(FindItemIndexByTag("ISRemoveContractPricing", .lvwAccessRights)).Checked
                oUser.InvDiscMatrix = .lvwAccessRights.Items(FindItemIndexByTag("ISPriceDiscountMatrix", .lvwAccessRights)).Checked
                oUser.InvLocations = .lvwAccessRights.Items(FindItemIndexByTag("ISLocations", .lvwAccessRights)).Checked
                oUser.InvCategories = .lvwAccessRights.Items(FindItemIndexByTag("ISCategories", .lvwAccessRights)).Checked
                oUser.InvCatMarginApproval = .lvwAccessRights.Items(FindItemIndexByTag("ISCatMarginApproval", .lvwAccessRights)).Checked
                oUser.InvNumConv = .lvwAccessRights.Items(FindItemIndexByTag("ISItemNumberingConvention", .lvwAccessRights)).Checked
                oUser.InvSerialTypes = .lvwAccessRights.Items(FindItemIndexByTag("ISSerialLotTypes", .lvwAccessRights)).Checked
                oUser.InvLotNumExpiryDates = .lvwAccessRights.Items(FindItemIndexByTag("ISLotNumberExpiryDates", .lvwAccessRights)).Checked
                ' ISItemRenumbering feeds InvItemRenaming. The words differ, and this line is the
                ' only link between them.
                oUser.InvItemRenaming = .lvwAccessRights.Items(FindItemIndexByTag("ISItemRenumbering", .lvwAccessRights)).Checked
                oUser.InvBulkLabelPrinting = .lvwAccessRights.Items(FindItemIndexByTag("ISBulkLabelPrinting", .lvwAccessRights)).Checked
                oUser.InvBulkLabelPrinting = .lvwAccessRights.Items(FindItemIndexByTag("ISBulkLabelPrinting", .lvwAccessRights)).Checked
                oUser.InvVouchers = .lvwAccessRights.Items(FindItemIndexByTag("ISVoucherCodes", .lvwAccessRights)).Checked
                oUser.InvShowItemCost = .lvwAccessRights.Items(FindItemIndexByTag("ISShowItemCost", .lvwAccessRights)).Checked
                ' ISWebstoreSetup feeds InvWebstoreSync, and ISDimensionProfiles, on the next
                ' line, feeds InvDimensions.
                oUser.InvWebstoreSync = .lvwAccessRights.Items(FindItemIndexByTag("ISWebstoreSetup", .lvwAccessRights)).Checked
                oUser.InvDimensions = .lvwAccessRights.Items(FindItemIndexByTag("ISDimensionProfiles", .lvwAccessRights)).Checked
                ' The last three inventory lines use tags equal to their property names:
                ' InvIsRepackaging, InvWorkCentres and InvEmployees. The False branch sets
                ' InvEmployees after the inventory-request lines instead. The result is the same,
                ' because no two of these statements share an item.
                oUser.InvIsRepackaging = .lvwAccessRights.Items(FindItemIndexByTag("InvIsRepackaging", .lvwAccessRights)).Checked
                oUser.InvWorkCentres = .lvwAccessRights.Items(FindItemIndexByTag("InvWorkCentres", .lvwAccessRights)).Checked
                oUser.InvEmployees = .lvwAccessRights.Items(FindItemIndexByTag("InvEmployees", .lvwAccessRights)).Checked
                'Inventory Request flow
                oUser.IRApprovalsSetup = .lvwAccessRights.Items(FindItemIndexByTag("IRApproverSetup", .lvwAccessRights)).Checked
                ' IRApproverSetup, on the line above, feeds IRApprovalsSetup; note Approver
                ' against Approvals. ApproveInventoryRequistions uses its own spelling for both
                ' tag and property, and both must stay as written to match the list item and the
                ' cUser member.
                oUser.ApproveInventoryRequistions = .lvwAccessRights.Items(FindItemIndexByTag("ApproveInventoryRequistions", .lvwAccessRights)).Checked
                'Financials-FX
                'Financials-Warehouse
                oUser.WHPickTickets = .lvwAccessRights.Items(FindItemIndexByTag("WHPickTickets", .lvwAccessRights)).Checked
                ' No statement follows the FX heading, so this method moves no right under it. The
                ' warehouse block, starting with WHPickTickets, uses the usual one-to-one copy.
                oUser.WHPrintPickTickets = .lvwAccessRights.Items(FindItemIndexByTag("WHPrintPickTickets", .lvwAccessRights)).Checked
                oUser.WHStockPick = .lvwAccessRights.Items(FindItemIndexByTag("WHStockPick", .lvwAccessRights)).Checked
                oUser.WHStockPickRemove = .lvwAccessRights.Items(FindItemIndexByTag("WHRemoveStockPick", .lvwAccessRights)).Checked
                ' WHShipmentEnquiries feeds WHShipmentBrowser. The AP, AR and inventory enquiry
                ' tags likewise feed APBrowser, ARBrowser and InvBrowser.
                oUser.WHShipmentBrowser = .lvwAccessRights.Items(FindItemIndexByTag("WHShipmentEnquiries", .lvwAccessRights)).Checked
                oUser.WHShipments = .lvwAccessRights.Items(FindItemIndexByTag("WHShipments", .lvwAccessRights)).Checked
                oUser.WHShipmentsRemove = .lvwAccessRights.Items(FindItemIndexByTag("WHRemoveShipments", .lvwAccessRights)).Checked
                oUser.WHPrintPackSlips = .lvwAccessRights.Items(FindItemIndexByTag("WHPrintPackingSlips", .lvwAccessRights)).Checked
                ' WHShipmentContainers and its remove right, on the next line, are separate flags,
                ' as with the other remove rights.
                oUser.WHContainers = .lvwAccessRights.Items(FindItemIndexByTag("WHShipmentContainers", .lvwAccessRights)).Checked
                oUser.WHContainersRemove = .lvwAccessRights.Items(FindItemIndexByTag("WHRemoveShipmentContainers", .lvwAccessRights)).Checked
                oUser.WHPrintManifests = .lvwAccessRights.Items(FindItemIndexByTag("WHPrintContainerManifests", .lvwAccessRights)).Checked
                ' The four WHDelivery tags feed WHDel properties for drivers, vehicles, routes and
                ' methods. AREditDeliveryMethod in receivables is a different item and a different
                ' property.
                oUser.WHDelDriver = .lvwAccessRights.Items(FindItemIndexByTag("WHDeliveryDrivers", .lvwAccessRights)).Checked
                oUser.WHDelVehicle = .lvwAccessRights.Items(FindItemIndexByTag("WHDeliveryVehicles", .lvwAccessRights)).Checked
                oUser.WHDelRoute = .lvwAccessRights.Items(FindItemIndexByTag("WHDeliveryRoutes", .lvwAccessRights)).Checked
                oUser.WHDelMethod = .lvwAccessRights.Items(FindItemIndexByTag("WHDeliveryMethods", .lvwAccessRights)).Checked
                'Financials-POS
                oUser.POSCashier = .lvwAccessRights.Items(FindItemIndexByTag("POSSalesCashier", .lvwAccessRights)).Checked
                ' POSEditLineDiscount feeds POSEditDiscount. It is separate from the AP and AR
                ' discount-editing rights, so each module's discount right is granted on its own.
                oUser.POSEditDiscount = .lvwAccessRights.Items(FindItemIndexByTag("POSEditLineDiscount", .lvwAccessRights)).Checked
                oUser.POSOrder = .lvwAccessRights.Items(FindItemIndexByTag("POSSalesOrders", .lvwAccessRights)).Checked
                oUser.POSQuote = .lvwAccessRights.Items(FindItemIndexByTag("POSSalesQuotes", .lvwAccessRights)).Checked
                oUser.POSConvertOrder = .lvwAccessRights.Items(FindItemIndexByTag("POSConvertSalesOrders", .lvwAccessRights)).Checked
                oUser.POSConvertQuote = .lvwAccessRights.Items(FindItemIndexByTag("POSConvertSalesQuotes", .lvwAccessRights)).Checked
                ' POSAuthorisePaymentOnAccount feeds POSAuthPayByAccount. The authorise rights are
                ' stored like any other tick, with no extra check here.
                oUser.POSAuthPayByAccount = .lvwAccessRights.Items(FindItemIndexByTag("POSAuthorisePaymentOnAccount", .lvwAccessRights)).Checked
                oUser.POSAuthoriseRefunds = .lvwAccessRights.Items(FindItemIndexByTag("POSAuthoriseRefunds", .lvwAccessRights)).Checked
                oUser.POSDrawers = .lvwAccessRights.Items(FindItemIndexByTag("POSDrawersManager", .lvwAccessRights)).Checked
                oUser.POSDrop = .lvwAccessRights.Items(FindItemIndexByTag("POSPerformDrop", .lvwAccessRights)).Checked
                oUser.POSDrop = .lvwAccessRights.Items(FindItemIndexByTag("POSPerformDrop", .lvwAccessRights)).Checked
                ' In this branch the business-management and SMS lines follow the POS lines with
                ' no heading of their own. The False branch puts them under a Business Management
                ' Tools heading, but the pairs are the same either way.
                oUser.BusManager = .lvwAccessRights.Items(FindItemIndexByTag("BUSManager", .lvwAccessRights)).Checked
                ' BUSProjectsJobCosting feeds JobCost. The BUS tags that follow feed properties
                ' with no prefix at all: Cashbook, Centers, Templates and Files.
                oUser.JobCost = .lvwAccessRights.Items(FindItemIndexByTag("BUSProjectsJobCosting", .lvwAccessRights)).Checked
                oUser.Cashbook = .lvwAccessRights.Items(FindItemIndexByTag("BUSCashBook", .lvwAccessRights)).Checked
                oUser.Centers = .lvwAccessRights.Items(FindItemIndexByTag("BUSProfitCenters", .lvwAccessRights)).Checked
                oUser.Templates = .lvwAccessRights.Items(FindItemIndexByTag("BUSCentersTemplates", .lvwAccessRights)).Checked
                oUser.Files = .lvwAccessRights.Items(FindItemIndexByTag("BUSFileCabinet", .lvwAccessRights)).Checked
                oUser.BankManager = .lvwAccessRights.Items(FindItemIndexByTag("BUSBankManager", .lvwAccessRights)).Checked
                ' The SMS rights keep SMS in both tag and property. SMSDebtCollection and
                ' SMSSendBulk, a few lines down, differ: they feed SMSCollection and SMSBulk.
                oUser.SMSMessages = .lvwAccessRights.Items(FindItemIndexByTag("SMSMessages", .lvwAccessRights)).Checked
                oUser.SMSMarketing = .lvwAccessRights.Items(FindItemIndexByTag("SMSMarketing", .lvwAccessRights)).Checked
                oUser.SMSCollection = .lvwAccessRights.Items(FindItemIndexByTag("SMSDebtCollection", .lvwAccessRights)).Checked
                oUser.SMSBulk = .lvwAccessRights.Items(FindItemIndexByTag("SMSSendBulk", .lvwAccessRights)).Checked
                oUser.SMSReminders = .lvwAccessRights.Items(FindItemIndexByTag("SMSReminders", .lvwAccessRights)).Checked
                oUser.SMSCredits = .lvwAccessRights.Items(FindItemIndexByTag("SMSCredits", .lvwAccessRights)).Checked
                'Business Intelligence
                oUser.BITab = .lvwAccessRights.Items(FindItemIndexByTag("BIBusinessIntelligence", .lvwAccessRights)).Checked
                ' BIBusinessIntelligence, on the line above, feeds BITab. The add, edit and delete
                ' rights for cubes and views follow as six separate flags, so a user may be given
                ' delete without add.
                oUser.BICubeAdd = .lvwAccessRights.Items(FindItemIndexByTag("BIAddCubes", .lvwAccessRights)).Checked
                oUser.BICubeEdit = .lvwAccessRights.Items(FindItemIndexByTag("BIEditCubes", .lvwAccessRights)).Checked
                oUser.BICubeDelete = .lvwAccessRights.Items(FindItemIndexByTag("BIDeleteCubes", .lvwAccessRights)).Checked
                oUser.BIViewAdd = .lvwAccessRights.Items(FindItemIndexByTag("BIAddViews", .lvwAccessRights)).Checked
                oUser.BIViewEdit = .lvwAccessRights.Items(FindItemIndexByTag("BIEditViews", .lvwAccessRights)).Checked
                oUser.BIViewDelete = .lvwAccessRights.Items(FindItemIndexByTag("BIDeleteViews", .lvwAccessRights)).Checked
                'Fixed Assets
                oUser.FADepreciateAsset = .lvwAccessRights.Items(FindItemIndexByTag("FADepreciateAssets", .lvwAccessRights)).Checked
                ' FADepreciateAssets, on the line above, feeds FADepreciateAsset in the singular.
                ' Further down, FAAssetsDisposal feeds FAAssetDisposal. Both spellings must match
                ' the list item and the cUser member exactly.
                oUser.FAAssets = .lvwAccessRights.Items(FindItemIndexByTag("FAAssets", .lvwAccessRights)).Checked
                oUser.FAAssetTypes = .lvwAccessRights.Items(FindItemIndexByTag("FAAssetTypes", .lvwAccessRights)).Checked
                oUser.FADepreciationMethods = .lvwAccessRights.Items(FindItemIndexByTag("FADepreciationMethods", .lvwAccessRights)).Checked
                oUser.FACostTypes = .lvwAccessRights.Items(FindItemIndexByTag("FACostTypes", .lvwAccessRights)).Checked
                oUser.FADisposalMethods = .lvwAccessRights.Items(FindItemIndexByTag("FADisposalMethods", .lvwAccessRights)).Checked
                oUser.FAAssetDisposal = .lvwAccessRights.Items(FindItemIndexByTag("FAAssetsDisposal", .lvwAccessRights)).Checked
                ' FAAssetsLocations feeds FAAssetsBuilding. The words differ, so when tracing this
                ' right, search by either name.
                oUser.FAAssetsBuilding = .lvwAccessRights.Items(FindItemIndexByTag("FAAssetsLocations", .lvwAccessRights)).Checked
                '------Manufacturing Facility    
                oUser.MFWorkOrders = .lvwAccessRights.Items(FindItemIndexByTag("MFWorkOrders", .lvwAccessRights)).Checked
                ' Manufacturing rights keep the MF prefix on both sides, and every line in this
                ' block uses the same name for tag and property. A new right here needs that name
                ' as tag and property, plus a matching line in the False branch.
                oUser.MFJobs = .lvwAccessRights.Items(FindItemIndexByTag("MFJobs", .lvwAccessRights)).Checked
                oUser.MFReverseJobs = .lvwAccessRights.Items(FindItemIndexByTag("MFReverseJobs", .lvwAccessRights)).Checked
                ' MFReverseJobEditQty is separate from MFReverseJobs, and either can be True
                ' alone.
                oUser.MFReverseJobEditQty = .lvwAccessRights.Items(FindItemIndexByTag("MFReverseJobEditQty", .lvwAccessRights)).Checked
                oUser.MFCloseJobs = .lvwAccessRights.Items(FindItemIndexByTag("MFCloseJobs", .lvwAccessRights)).Checked
                oUser.MFTransferJobs = .lvwAccessRights.Items(FindItemIndexByTag("MFTransferJobs", .lvwAccessRights)).Checked
                ' The job and bill-of-material adjustment-approval rights are stored apart from
                ' MFJobs and MFBillOfMaterial.
                oUser.MFJobAdjustApproval = .lvwAccessRights.Items(FindItemIndexByTag("MFJobAdjustApproval", .lvwAccessRights)).Checked
                ' MFProductionSchedule is a different property from InvProdSchedule, which takes
                ' the ISProductionSchedule item in the inventory block.
                oUser.MFProductionSchedule = .lvwAccessRights.Items(FindItemIndexByTag("MFProductionSchedule", .lvwAccessRights)).Checked
                oUser.MFPostWIP = .lvwAccessRights.Items(FindItemIndexByTag("MFPostWIP", .lvwAccessRights)).Checked
                oUser.MFBillOfMaterial = .lvwAccessRights.Items(FindItemIndexByTag("MFBillOfMaterial", .lvwAccessRights)).Checked
                oUser.MFBOMAdjustApproval = .lvwAccessRights.Items(FindItemIndexByTag("MFBOMAdjustApproval", .lvwAccessRights)).Checked
                oUser.MFWorkCentres = .lvwAccessRights.Items(FindItemIndexByTag("MFWorkCentres", .lvwAccessRights)).Checked
                oUser.MFLabour = .lvwAccessRights.Items(FindItemIndexByTag("MFLabour", .lvwAccessRights)).Checked
                ' MFMachinery ends the True branch. At this point every listed property of oUser
                ' reflects the list view, and the list view itself is unchanged by this branch.
                oUser.MFMachinery = .lvwAccessRights.Items(FindItemIndexByTag("MFMachinery", .lvwAccessRights)).Checked

            ElseIf writetoDB = False Then
                'Company set up
                .lvwAccessRights.Items(FindItemIndexByTag("SYSCompanyFileHandling", .lvwAccessRights)).Checked = oUser.CoFileHandling
                ' From here on, the list view is the target. Each named item's Checked is
                ' overwritten with the stored value, so any ticks made before this call are lost
                ' for those items. Items whose tags are not used here keep their previous state.
                .lvwAccessRights.Items(FindItemIndexByTag("SYSCompanySetup", .lvwAccessRights)).Checked = oUser.CompanySetup
                ' In a check-box list view, changing Checked raises the ItemCheck and ItemChecked
                ' events. Any handlers attached to lvwAccessRights therefore run for each item
                ' whose state changes while this branch is running.
                .lvwAccessRights.Items(FindItemIndexByTag("SYSCompanyAdministration", .lvwAccessRights)).Checked = oUser.CompanyAdmin
                .lvwAccessRights.Items(FindItemIndexByTag("SYSMainMenuSummary", .lvwAccessRights)).Checked = oUser.MainSummary
                ' Values come back as stored. A user with Top20Items True shows the
                ' SYSTop20Transactions item ticked, and one with False shows it cleared.
                .lvwAccessRights.Items(FindItemIndexByTag("SYSTop20Transactions", .lvwAccessRights)).Checked = oUser.Top20Items
                .lvwAccessRights.Items(FindItemIndexByTag("SYSTransactionTabs", .lvwAccessRights)).Checked = oUser.TransactionTabs
                'Financials
                '-GL
                .lvwAccessRights.Items(FindItemIndexByTag("SYSJournalEntry", .lvwAccessRights)).Checked = oUser.GLJourEnt
                ' The general-ledger lines mirror the True branch pair for pair, including
                ' SYSJournalEntry for GLJourEnt and GLSubsidiaryLedger for SubLedger.
                .lvwAccessRights.Items(FindItemIndexByTag("GLBankTransfer", .lvwAccessRights)).Checked = oUser.GLBankTrans
                .lvwAccessRights.Items(FindItemIndexByTag("GLDepositSlips", .lvwAccessRights)).Checked = oUser.GLDepositSlips
                .lvwAccessRights.Items(FindItemIndexByTag("GLReconciliation", .lvwAccessRights)).Checked = oUser.GLRecon
                .lvwAccessRights.Items(FindItemIndexByTag("GLAccountOpenItemAllocation", .lvwAccessRights)).Checked = oUser.GLOpenItemAlloc
                .lvwAccessRights.Items(FindItemIndexByTag("GLSubsidiaryLedger", .lvwAccessRights)).Checked = oUser.SubLedger
                'Financials-GL Set up
                .lvwAccessRights.Items(FindItemIndexByTag("GLAccounts", .lvwAccessRights)).Checked = oUser.GLAccounts
                .lvwAccessRights.Items(FindItemIndexByTag("GLDepartments", .lvwAccessRights)).Checked = oUser.GLDepartments
                .lvwAccessRights.Items(FindItemIndexByTag("GLAccountSets", .lvwAccessRights)).Checked = oUser.GLAcctSets
                .lvwAccessRights.Items(FindItemIndexByTag("GLJournalCodes", .lvwAccessRights)).Checked = oUser.GLJournalCodes
                .lvwAccessRights.Items(FindItemIndexByTag("GLReceiptPaymentJournal", .lvwAccessRights)).Checked = oUser.GLRecPayJournal
                ' MergeAccounts appears again without a prefix and shows GLMergeAccounts, matching
                ' the True branch.
                .lvwAccessRights.Items(FindItemIndexByTag("MergeAccounts", .lvwAccessRights)).Checked = oUser.GLMergeAccounts
                .lvwAccessRights.Items(FindItemIndexByTag("GLContracts", .lvwAccessRights)).Checked = oUser.GLContracts
                '-AP
                .lvwAccessRights.Items(FindItemIndexByTag("APAccountsEnquiries", .lvwAccessRights)).Checked = oUser.APBrowser
                ' Payables reuse the same pairs. For example, the APINAdjustmentApproval item
                ' shows APInvoiceAdjAllowed, and the APReturnApproval item further down shows
                ' APDNChangesAllowed.
                .lvwAccessRights.Items(FindItemIndexByTag("APInvoices", .lvwAccessRights)).Checked = oUser.APPurchaseInvoices
                .lvwAccessRights.Items(FindItemIndexByTag("APINAdjustmentApproval", .lvwAccessRights)).Checked = oUser.APInvoiceAdjAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("APReceivingGRV", .lvwAccessRights)).Checked = oUser.APReceiving
                .lvwAccessRights.Items(FindItemIndexByTag("APRemoveReceivingGRV", .lvwAccessRights)).Checked = oUser.APReceivingRemove
                .lvwAccessRights.Items(FindItemIndexByTag("APOrders", .lvwAccessRights)).Checked = oUser.APPurchaseOrders
                .lvwAccessRights.Items(FindItemIndexByTag("APRemoveOrders", .lvwAccessRights)).Checked = oUser.APPurchaseOrdersRemove
                .lvwAccessRights.Items(FindItemIndexByTag("APRequisitionsQuotations", .lvwAccessRights)).Checked = oUser.APPurchaseRequisitions
                .lvwAccessRights.Items(FindItemIndexByTag("APORAdjustmentApproval", .lvwAccessRights)).Checked = oUser.APPOAdjAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("APRemoveRequisitionsQuotations", .lvwAccessRights)).Checked = oUser.APPurchaseRequisitionsRemove
                .lvwAccessRights.Items(FindItemIndexByTag("APREAdjustmentApproval", .lvwAccessRights)).Checked = oUser.APPRAdjAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("APBudgetOnPurchaseRequisitionsApproval", .lvwAccessRights)).Checked = oUser.APPRBudOnPRApproval
                .lvwAccessRights.Items(FindItemIndexByTag("APBulkRequestForQuotations", .lvwAccessRights)).Checked = oUser.APPurchaseBulkRFQ
                .lvwAccessRights.Items(FindItemIndexByTag("APRemoveBulkRequestForQuotations", .lvwAccessRights)).Checked = oUser.APPurchaseBulkRFQRemove
                .lvwAccessRights.Items(FindItemIndexByTag("APReturnApproval", .lvwAccessRights)).Checked = oUser.APDNChangesAllowed
                ' The APBlock values go back to the APEdit items without inversion. A user saved
                ' with APBlockTax True shows APEditTax ticked.
                .lvwAccessRights.Items(FindItemIndexByTag("APEditLineDescription", .lvwAccessRights)).Checked = oUser.APBlockDescriptions
                .lvwAccessRights.Items(FindItemIndexByTag("APEditLineUnits", .lvwAccessRights)).Checked = oUser.APBlockUnits
                .lvwAccessRights.Items(FindItemIndexByTag("APEditLineDiscounts", .lvwAccessRights)).Checked = oUser.APBlockDiscounts
                .lvwAccessRights.Items(FindItemIndexByTag("APEditTax", .lvwAccessRights)).Checked = oUser.APBlockTax
                .lvwAccessRights.Items(FindItemIndexByTag("APVendorStatistics", .lvwAccessRights)).Checked = oUser.APShowStatsOnDocs
                .lvwAccessRights.Items(FindItemIndexByTag("APChangeDocumentInfo", .lvwAccessRights)).Checked = oUser.APChangeDocInfo
                .lvwAccessRights.Items(FindItemIndexByTag("APPayments", .lvwAccessRights)).Checked = oUser.APPayments
                .lvwAccessRights.Items(FindItemIndexByTag("APPaymentApprovals", .lvwAccessRights)).Checked = oUser.APPaymentApprovals
                .lvwAccessRights.Items(FindItemIndexByTag("APTaxPayments", .lvwAccessRights)).Checked = oUser.APPayTaxes
                .lvwAccessRights.Items(FindItemIndexByTag("APPrintBatches", .lvwAccessRights)).Checked = oUser.APBatches
                .lvwAccessRights.Items(FindItemIndexByTag("APVendors", .lvwAccessRights)).Checked = oUser.APVendors
                .lvwAccessRights.Items(FindItemIndexByTag("APeCommerceSettings", .lvwAccessRights)).Checked = oUser.APECOMSettings
                .lvwAccessRights.Items(FindItemIndexByTag("AP1Categories", .lvwAccessRights)).Checked = oUser.APCategories
                .lvwAccessRights.Items(FindItemIndexByTag("POApprovalsSetup", .lvwAccessRights)).Checked = oUser.POApprovalsSetup
                .lvwAccessRights.Items(FindItemIndexByTag("ApprovePurchaseOrders", .lvwAccessRights)).Checked = oUser.ApprovePurchaseOrders
                .lvwAccessRights.Items(FindItemIndexByTag("APReOrders", .lvwAccessRights)).Checked = oUser.APPurchaseReOrders
                .lvwAccessRights.Items(FindItemIndexByTag("APGRVAdjustmentApproval", .lvwAccessRights)).Checked = oUser.APGRVAdjustmentApproval
                ' Return selection is set before return adjustment here, the reverse of the True
                ' branch. The final ticks are the same because the two statements set different
                ' items.
                .lvwAccessRights.Items(FindItemIndexByTag("APReturnSelection", .lvwAccessRights)).Checked = oUser.APReturnSelection
                .lvwAccessRights.Items(FindItemIndexByTag("APReturnAdjustmentApproval", .lvwAccessRights)).Checked = oUser.APReturnAdjustmentApproval
                .lvwAccessRights.Items(FindItemIndexByTag("APPriceChangeApproval", .lvwAccessRights)).Checked = oUser.APPriceChangeAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("APBuyers", .lvwAccessRights)).Checked = oUser.APBuyers
                .lvwAccessRights.Items(FindItemIndexByTag("APReconTypes", .lvwAccessRights)).Checked = oUser.APVendorReconTypes
                .lvwAccessRights.Items(FindItemIndexByTag("APVendorRecon", .lvwAccessRights)).Checked = oUser.APVendorReconciliation
                .lvwAccessRights.Items(FindItemIndexByTag("APVendorReconWorksheet", .lvwAccessRights)).Checked = oUser.APVendorReconWorksheet
                '-AR
                .lvwAccessRights.Items(FindItemIndexByTag("ARAccountsEnquiries", .lvwAccessRights)).Checked = oUser.ARBrowser
                .lvwAccessRights.Items(FindItemIndexByTag("ARInvoices", .lvwAccessRights)).Checked = oUser.ARSalesInvoices
                .lvwAccessRights.Items(FindItemIndexByTag("ARINAdjustmentApproval", .lvwAccessRights)).Checked = oUser.ARInvoiceAdjAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("ARPrintPreview", .lvwAccessRights)).Checked = oUser.ARPrintPreview
                .lvwAccessRights.Items(FindItemIndexByTag("ARVoucherCodeReprint", .lvwAccessRights)).Checked = oUser.ARVoucherReprint
                ' The invoice credit-block item shows ARCreditBlockSI; the orders credit-block
                ' item below shows ARCreditBlockSO.
                .lvwAccessRights.Items(FindItemIndexByTag("ARCreditBlockApproval", .lvwAccessRights)).Checked = oUser.ARCreditBlockSI
                .lvwAccessRights.Items(FindItemIndexByTag("ARDeliveryAdvice", .lvwAccessRights)).Checked = oUser.ARDeliveryAdvice
                .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveDeliveryAdvice", .lvwAccessRights)).Checked = oUser.ARDeliveryAdviceRemove
                .lvwAccessRights.Items(FindItemIndexByTag("AROrders", .lvwAccessRights)).Checked = oUser.ARSalesOrders
                .lvwAccessRights.Items(FindItemIndexByTag("ARChangeCustomer", .lvwAccessRights)).Checked = oUser.ARChangeCustOnSO
                .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveOrders", .lvwAccessRights)).Checked = oUser.ARSalesOrdersRemove
                .lvwAccessRights.Items(FindItemIndexByTag("ARORAdjustmentApproval", .lvwAccessRights)).Checked = oUser.ARSOAdjAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("ARORDERSCreditBlockApproval", .lvwAccessRights)).Checked = oUser.ARCreditBlockSO
                .lvwAccessRights.Items(FindItemIndexByTag("ARQuotes", .lvwAccessRights)).Checked = oUser.ARSalesQuotes
                .lvwAccessRights.Items(FindItemIndexByTag("ARQUChangeCustomer", .lvwAccessRights)).Checked = oUser.ARChangeCustOnSQ
                .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveQuotes", .lvwAccessRights)).Checked = oUser.ARSalesQuotesRemove
                .lvwAccessRights.Items(FindItemIndexByTag("ARQUAdjustmentApproval", .lvwAccessRights)).Checked = oUser.ARSQAdjAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("ARFreehandQuotes", .lvwAccessRights)).Checked = oUser.ARSalesQuSystem
                ' The freehand-quote items show the ARFHQ and ARSalesQuSystem properties in the
                ' same pairing used when saving.
                .lvwAccessRights.Items(FindItemIndexByTag("ARFreehandQuoteApproval", .lvwAccessRights)).Checked = oUser.ARFHQCanApprove
                .lvwAccessRights.Items(FindItemIndexByTag("ARCreatePurchaseDocument", .lvwAccessRights)).Checked = oUser.ARFHQCreatePurchaseOrder
                .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveFreehandQuotes", .lvwAccessRights)).Checked = oUser.ARSalesQuSystemRemove
                .lvwAccessRights.Items(FindItemIndexByTag("ARFREEAdjustmentApproval", .lvwAccessRights)).Checked = oUser.ARFHQAdjAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("ARCreditNotes", .lvwAccessRights)).Checked = oUser.ARCreditNotes
                .lvwAccessRights.Items(FindItemIndexByTag("ARCreditNoteApproval", .lvwAccessRights)).Checked = oUser.ARCNChangesAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("ARCREDITAdjustmentApproval", .lvwAccessRights)).Checked = oUser.ARCNAdjAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("ARCreditRequests", .lvwAccessRights)).Checked = oUser.ARSalesCreditRequests
                .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveCreditRequests", .lvwAccessRights)).Checked = oUser.ARSalesCreditRequestsRemove
                .lvwAccessRights.Items(FindItemIndexByTag("ARCRREQAdjustmentApproval", .lvwAccessRights)).Checked = oUser.ARCRAdjAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("ARAddCreditNoteRequestItems", .lvwAccessRights)).Checked = oUser.ARAllowCreditNotesAndRequestItems
                .lvwAccessRights.Items(FindItemIndexByTag("ARPriceChangeApproval", .lvwAccessRights)).Checked = oUser.ARPriceChangeAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("ARSalesPersonChangeApproval", .lvwAccessRights)).Checked = oUser.ARSalesPersonChangeApproval
                .lvwAccessRights.Items(FindItemIndexByTag("AREditLineDescription", .lvwAccessRights)).Checked = oUser.ARBlockDescriptions
                .lvwAccessRights.Items(FindItemIndexByTag("AREditLineUnits", .lvwAccessRights)).Checked = oUser.ARBlockUnits
                .lvwAccessRights.Items(FindItemIndexByTag("AREditLineUnits", .lvwAccessRights)).Checked = oUser.ARBlockUnits
                .lvwAccessRights.Items(FindItemIndexByTag("AREditLineDiscounts", .lvwAccessRights)).Checked = oUser.ARBlockDiscounts
                .lvwAccessRights.Items(FindItemIndexByTag("AREditTax", .lvwAccessRights)).Checked = oUser.ARBlockTax
                .lvwAccessRights.Items(FindItemIndexByTag("ARCustomerStatistics", .lvwAccessRights)).Checked = oUser.ARShowStatsOnDocs
                .lvwAccessRights.Items(FindItemIndexByTag("ARCustomerStatistics", .lvwAccessRights)).Checked = oUser.ARShowStatsOnDocs
                .lvwAccessRights.Items(FindItemIndexByTag("ARViewMarginPercentage", .lvwAccessRights)).Checked = oUser.ARViewMarginPercentage
                .lvwAccessRights.Items(FindItemIndexByTag("ARChangeDocumentInfo", .lvwAccessRights)).Checked = oUser.ARChangeDocInfo
                .lvwAccessRights.Items(FindItemIndexByTag("ARChangeDepartment", .lvwAccessRights)).Checked = oUser.ARChangeDept
                .lvwAccessRights.Items(FindItemIndexByTag("ARChangeProfitCenters", .lvwAccessRights)).Checked = oUser.ARChangeCenter
                ' The ARChangeSellingPrice item shows InvCanChangeSellingPrice, the same
                ' cross-prefix pair used in the True branch.
                .lvwAccessRights.Items(FindItemIndexByTag("ARChangeSellingPrice", .lvwAccessRights)).Checked = oUser.InvCanChangeSellingPrice
                .lvwAccessRights.Items(FindItemIndexByTag("ARReceipts", .lvwAccessRights)).Checked = oUser.ARReceipts
                .lvwAccessRights.Items(FindItemIndexByTag("ARReceiptsReversal", .lvwAccessRights)).Checked = oUser.ARReceiptsReversal
                .lvwAccessRights.Items(FindItemIndexByTag("ARCycleBilling", .lvwAccessRights)).Checked = oUser.ARCycle
                .lvwAccessRights.Items(FindItemIndexByTag("ARInterestBilling", .lvwAccessRights)).Checked = oUser.ARInterest
                .lvwAccessRights.Items(FindItemIndexByTag("ARCollectionLetters", .lvwAccessRights)).Checked = oUser.ARCollectionLetters
                .lvwAccessRights.Items(FindItemIndexByTag("ARSendCustomerPricelists", .lvwAccessRights)).Checked = oUser.ARSendPricelists
                .lvwAccessRights.Items(FindItemIndexByTag("ARPrintBatches", .lvwAccessRights)).Checked = oUser.ARBatches
                .lvwAccessRights.Items(FindItemIndexByTag("AREmailBatches", .lvwAccessRights)).Checked = oUser.AREmail
                .lvwAccessRights.Items(FindItemIndexByTag("ARCustomers", .lvwAccessRights)).Checked = oUser.ARCustomers
                .lvwAccessRights.Items(FindItemIndexByTag("ARCreditControl", .lvwAccessRights)).Checked = oUser.ARCreditControl
                .lvwAccessRights.Items(FindItemIndexByTag("ARSalesPersons", .lvwAccessRights)).Checked = oUser.ARSalesPersons
                .lvwAccessRights.Items(FindItemIndexByTag("ARCategories", .lvwAccessRights)).Checked = oUser.ARCategories
                ' The three matrix-type items show ARMatrixType, ARMatrixTypeEdit and
                ' ARMatrixTypeRemove independently of one another.
                .lvwAccessRights.Items(FindItemIndexByTag("ARTradeDiscountMatrixTypes", .lvwAccessRights)).Checked = oUser.ARMatrixType
                .lvwAccessRights.Items(FindItemIndexByTag("AREditMatrixType", .lvwAccessRights)).Checked = oUser.ARMatrixTypeEdit
                .lvwAccessRights.Items(FindItemIndexByTag("ARRemoveMatrixType", .lvwAccessRights)).Checked = oUser.ARMatrixTypeRemove
                .lvwAccessRights.Items(FindItemIndexByTag("AREditDeliveryMethod", .lvwAccessRights)).Checked = oUser.AREditDeliveryMethod
                .lvwAccessRights.Items(FindItemIndexByTag("ARContractBilling", .lvwAccessRights)).Checked = oUser.ARContractBilling
                .lvwAccessRights.Items(FindItemIndexByTag("ARContractBillingTypes", .lvwAccessRights)).Checked = oUser.ARContractTypes
                .lvwAccessRights.Items(FindItemIndexByTag("ARProcessContractBilling", .lvwAccessRights)).Checked = oUser.ARProcessContractBilling
                .lvwAccessRights.Items(FindItemIndexByTag("ARShipmentsAuditTrail", .lvwAccessRights)).Checked = oUser.ARShipmentsAuditTrail
                .lvwAccessRights.Items(FindItemIndexByTag("ARSalesOrderEDI", .lvwAccessRights)).Checked = oUser.ARSalesOrderEDI
                .lvwAccessRights.Items(FindItemIndexByTag("ARDAAdjustmentApproval", .lvwAccessRights)).Checked = oUser.ARDAAdjustmentApproval
                .lvwAccessRights.Items(FindItemIndexByTag("ARConfirmDelivery", .lvwAccessRights)).Checked = oUser.ARConfirmDeliveryAllowed
                .lvwAccessRights.Items(FindItemIndexByTag("ARPODManagement", .lvwAccessRights)).Checked = oUser.ARPODManagement
                '-Inventory
                .lvwAccessRights.Items(FindItemIndexByTag("ISInventoryEnquiries", .lvwAccessRights)).Checked = oUser.InvBrowser
                ' Inventory items show the Inv properties through the same IS-to-Inv pairs used
                ' when saving.
                .lvwAccessRights.Items(FindItemIndexByTag("ISAssembly", .lvwAccessRights)).Checked = oUser.InvAssembly
                .lvwAccessRights.Items(FindItemIndexByTag("ISAdjustments", .lvwAccessRights)).Checked = oUser.InvAdjustments
                .lvwAccessRights.Items(FindItemIndexByTag("InvIntReq", .lvwAccessRights)).Checked = oUser.InvIntReq
                .lvwAccessRights.Items(FindItemIndexByTag("InvIssReq", .lvwAccessRights)).Checked = oUser.InvIssReq
                .lvwAccessRights.Items(FindItemIndexByTag("ISTransfer", .lvwAccessRights)).Checked = oUser.InvTransfer
                .lvwAccessRights.Items(FindItemIndexByTag("BinTransfer", .lvwAccessRights)).Checked = oUser.BinTransfer
                .lvwAccessRights.Items(FindItemIndexByTag("ISStockCount", .lvwAccessRights)).Checked = oUser.InvCount
                .lvwAccessRights.Items(FindItemIndexByTag("ISStockCountPDT", .lvwAccessRights)).Checked = oUser.InvCountPDT
                .lvwAccessRights.Items(FindItemIndexByTag("ISInventoryForecasting", .lvwAccessRights)).Checked = oUser.InvForecasting
                .lvwAccessRights.Items(FindItemIndexByTag("ISBarcodeLoader", .lvwAccessRights)).Checked = oUser.InvBarcodeLoader
                .lvwAccessRights.Items(FindItemIndexByTag("ISItemCostUpdater", .lvwAccessRights)).Checked = oUser.InvCostUpdater
                .lvwAccessRights.Items(FindItemIndexByTag("ISWorkOrder", .lvwAccessRights)).Checked = oUser.InvWorkOrder
                .lvwAccessRights.Items(FindItemIndexByTag("ISProductionSchedule", .lvwAccessRights)).Checked = oUser.InvProdSchedule
                .lvwAccessRights.Items(FindItemIndexByTag("ISInventoryServices", .lvwAccessRights)).Checked = oUser.InvItems
                .lvwAccessRights.Items(FindItemIndexByTag("ISPricelists", .lvwAccessRights)).Checked = oUser.InvPricelists
                .lvwAccessRights.Items(FindItemIndexByTag("ISContractPricing", .lvwAccessRights)).Checked = oUser.InvValueBasedPrice
                ' The INVS spelling must stay identical to the True branch, or the edit right will
                ' save from one item and load into another.
                .lvwAccessRights.Items(FindItemIndexByTag("INVSEditContractPricing", .lvwAccessRights)).Checked = oUser.InvValueBasedPriceEdit
                .lvwAccessRights.Items(FindItemIndexByTag("ISRemoveContractPricing", .lvwAccessRights)).Checked = oUser.InvValueBasedPriceRemove
                .lvwAccessRights.Items(FindItemIndexByTag("ISPriceDiscountMatrix", .lvwAccessRights)).Checked = oUser.InvDiscMatrix
                .lvwAccessRights.Items(FindItemIndexByTag("ISLocations", .lvwAccessRights)).Checked = oUser.InvLocations
                .lvwAccessRights.Items(FindItemIndexByTag("ISCategories", .lvwAccessRights)).Checked = oUser.InvCategories
                .lvwAccessRights.Items(FindItemIndexByTag("ISCatMarginApproval", .lvwAccessRights)).Checked = oUser.InvCatMarginApproval
                .lvwAccessRights.Items(FindItemIndexByTag("ISItemNumberingConvention", .lvwAccessRights)).Checked = oUser.InvNumConv
                .lvwAccessRights.Items(FindItemIndexByTag("ISSerialLotTypes", .lvwAccessRights)).Checked = oUser.InvSerialTypes
                .lvwAccessRights.Items(FindItemIndexByTag("ISLotNumberExpiryDates", .lvwAccessRights)).Checked = oUser.InvLotNumExpiryDates
                .lvwAccessRights.Items(FindItemIndexByTag("ISItemRenumbering", .lvwAccessRights)).Checked = oUser.InvItemRenaming
                .lvwAccessRights.Items(FindItemIndexByTag("ISBulkLabelPrinting", .lvwAccessRights)).Checked = oUser.InvBulkLabelPrinting
                .lvwAccessRights.Items(FindItemIndexByTag("ISBulkLabelPrinting", .lvwAccessRights)).Checked = oUser.InvBulkLabelPrinting
                .lvwAccessRights.Items(FindItemIndexByTag("ISVoucherCodes", .lvwAccessRights)).Checked = oUser.InvVouchers
                .lvwAccessRights.Items(FindItemIndexByTag("ISShowItemCost", .lvwAccessRights)).Checked = oUser.InvShowItemCost
                .lvwAccessRights.Items(FindItemIndexByTag("ISWebstoreSetup", .lvwAccessRights)).Checked = oUser.InvWebstoreSync
                .lvwAccessRights.Items(FindItemIndexByTag("ISDimensionProfiles", .lvwAccessRights)).Checked = oUser.InvDimensions
                ' InvIsRepackaging and InvWorkCentres, on the next line, are set here.
                ' InvEmployees follows after the inventory-request lines.
                .lvwAccessRights.Items(FindItemIndexByTag("InvIsRepackaging", .lvwAccessRights)).Checked = oUser.InvIsRepackaging
                .lvwAccessRights.Items(FindItemIndexByTag("InvWorkCentres", .lvwAccessRights)).Checked = oUser.InvWorkCentres
                'Inventory Requests flow
                .lvwAccessRights.Items(FindItemIndexByTag("IRApproverSetup", .lvwAccessRights)).Checked = oUser.IRApprovalsSetup
                .lvwAccessRights.Items(FindItemIndexByTag("ApproveInventoryRequistions", .lvwAccessRights)).Checked = oUser.ApproveInventoryRequistions
                ' InvEmployees is set after the inventory-request lines here but before them in
                ' the True branch; its position inside the branch makes no difference.
                .lvwAccessRights.Items(FindItemIndexByTag("InvEmployees", .lvwAccessRights)).Checked = oUser.InvEmployees
                'Financials-FX
                'Financials-Warehouse
                .lvwAccessRights.Items(FindItemIndexByTag("WHPickTickets", .lvwAccessRights)).Checked = oUser.WHPickTickets
                ' As in the True branch, nothing sits under the FX heading; the warehouse items
                ' follow.
                .lvwAccessRights.Items(FindItemIndexByTag("WHPrintPickTickets", .lvwAccessRights)).Checked = oUser.WHPrintPickTickets
                .lvwAccessRights.Items(FindItemIndexByTag("WHStockPick", .lvwAccessRights)).Checked = oUser.WHStockPick
                .lvwAccessRights.Items(FindItemIndexByTag("WHRemoveStockPick", .lvwAccessRights)).Checked = oUser.WHStockPickRemove
                ' The WHShipmentEnquiries item shows WHShipmentBrowser.
                .lvwAccessRights.Items(FindItemIndexByTag("WHShipmentEnquiries", .lvwAccessRights)).Checked = oUser.WHShipmentBrowser
                .lvwAccessRights.Items(FindItemIndexByTag("WHShipments", .lvwAccessRights)).Checked = oUser.WHShipments
                .lvwAccessRights.Items(FindItemIndexByTag("WHRemoveShipments", .lvwAccessRights)).Checked = oUser.WHShipmentsRemove
                .lvwAccessRights.Items(FindItemIndexByTag("WHPrintPackingSlips", .lvwAccessRights)).Checked = oUser.WHPrintPackSlips
                .lvwAccessRights.Items(FindItemIndexByTag("WHShipmentContainers", .lvwAccessRights)).Checked = oUser.WHContainers
                .lvwAccessRights.Items(FindItemIndexByTag("WHRemoveShipmentContainers", .lvwAccessRights)).Checked = oUser.WHContainersRemove
                .lvwAccessRights.Items(FindItemIndexByTag("WHPrintContainerManifests", .lvwAccessRights)).Checked = oUser.WHPrintManifests
                .lvwAccessRights.Items(FindItemIndexByTag("WHDeliveryDrivers", .lvwAccessRights)).Checked = oUser.WHDelDriver
                .lvwAccessRights.Items(FindItemIndexByTag("WHDeliveryVehicles", .lvwAccessRights)).Checked = oUser.WHDelVehicle
                .lvwAccessRights.Items(FindItemIndexByTag("WHDeliveryRoutes", .lvwAccessRights)).Checked = oUser.WHDelRoute
                .lvwAccessRights.Items(FindItemIndexByTag("WHDeliveryMethods", .lvwAccessRights)).Checked = oUser.WHDelMethod
                'Financials-POS
                .lvwAccessRights.Items(FindItemIndexByTag("POSSalesCashier", .lvwAccessRights)).Checked = oUser.POSCashier
                ' The POS items show the stored flags; POSEditLineDiscount takes POSEditDiscount.
                .lvwAccessRights.Items(FindItemIndexByTag("POSEditLineDiscount", .lvwAccessRights)).Checked = oUser.POSEditDiscount
                .lvwAccessRights.Items(FindItemIndexByTag("POSSalesOrders", .lvwAccessRights)).Checked = oUser.POSOrder
                .lvwAccessRights.Items(FindItemIndexByTag("POSSalesQuotes", .lvwAccessRights)).Checked = oUser.POSQuote
                .lvwAccessRights.Items(FindItemIndexByTag("POSConvertSalesOrders", .lvwAccessRights)).Checked = oUser.POSConvertOrder
                .lvwAccessRights.Items(FindItemIndexByTag("POSConvertSalesQuotes", .lvwAccessRights)).Checked = oUser.POSConvertQuote
                .lvwAccessRights.Items(FindItemIndexByTag("POSAuthorisePaymentOnAccount", .lvwAccessRights)).Checked = oUser.POSAuthPayByAccount
                .lvwAccessRights.Items(FindItemIndexByTag("POSAuthoriseRefunds", .lvwAccessRights)).Checked = oUser.POSAuthoriseRefunds
                .lvwAccessRights.Items(FindItemIndexByTag("POSDrawersManager", .lvwAccessRights)).Checked = oUser.POSDrawers
                .lvwAccessRights.Items(FindItemIndexByTag("POSPerformDrop", .lvwAccessRights)).Checked = oUser.POSDrop
                .lvwAccessRights.Items(FindItemIndexByTag("POSPerformDrop", .lvwAccessRights)).Checked = oUser.POSDrop
                'Business Management Tools
                .lvwAccessRights.Items(FindItemIndexByTag("BUSManager", .lvwAccessRights)).Checked = oUser.BusManager
                ' The BUS items show JobCost, Cashbook, Centers, Templates, Files and BankManager
                ' through the same pairs used when saving.
                .lvwAccessRights.Items(FindItemIndexByTag("BUSProjectsJobCosting", .lvwAccessRights)).Checked = oUser.JobCost
                .lvwAccessRights.Items(FindItemIndexByTag("BUSCashBook", .lvwAccessRights)).Checked = oUser.Cashbook
                .lvwAccessRights.Items(FindItemIndexByTag("BUSProfitCenters", .lvwAccessRights)).Checked = oUser.Centers
                .lvwAccessRights.Items(FindItemIndexByTag("BUSCentersTemplates", .lvwAccessRights)).Checked = oUser.Templates
                .lvwAccessRights.Items(FindItemIndexByTag("BUSFileCabinet", .lvwAccessRights)).Checked = oUser.Files
                .lvwAccessRights.Items(FindItemIndexByTag("BUSBankManager", .lvwAccessRights)).Checked = oUser.BankManager
                ' The SMS items mirror the True branch, including SMSDebtCollection for
                ' SMSCollection and SMSSendBulk for SMSBulk.
                .lvwAccessRights.Items(FindItemIndexByTag("SMSMessages", .lvwAccessRights)).Checked = oUser.SMSMessages
                .lvwAccessRights.Items(FindItemIndexByTag("SMSMarketing", .lvwAccessRights)).Checked = oUser.SMSMarketing
                .lvwAccessRights.Items(FindItemIndexByTag("SMSDebtCollection", .lvwAccessRights)).Checked = oUser.SMSCollection
                .lvwAccessRights.Items(FindItemIndexByTag("SMSSendBulk", .lvwAccessRights)).Checked = oUser.SMSBulk
                .lvwAccessRights.Items(FindItemIndexByTag("SMSReminders", .lvwAccessRights)).Checked = oUser.SMSReminders
                .lvwAccessRights.Items(FindItemIndexByTag("SMSCredits", .lvwAccessRights)).Checked = oUser.SMSCredits

                'BI 
                .lvwAccessRights.Items(FindItemIndexByTag("BIBusinessIntelligence", .lvwAccessRights)).Checked = oUser.BITab
                ' The BI items show the six cube and view rights, each independently of the
                ' others.
                .lvwAccessRights.Items(FindItemIndexByTag("BIAddCubes", .lvwAccessRights)).Checked = oUser.BICubeAdd
                .lvwAccessRights.Items(FindItemIndexByTag("BIEditCubes", .lvwAccessRights)).Checked = oUser.BICubeEdit
                .lvwAccessRights.Items(FindItemIndexByTag("BIDeleteCubes", .lvwAccessRights)).Checked = oUser.BICubeDelete
                .lvwAccessRights.Items(FindItemIndexByTag("BIAddViews", .lvwAccessRights)).Checked = oUser.BIViewAdd
                .lvwAccessRights.Items(FindItemIndexByTag("BIEditViews", .lvwAccessRights)).Checked = oUser.BIViewEdit
                .lvwAccessRights.Items(FindItemIndexByTag("BIDeleteViews", .lvwAccessRights)).Checked = oUser.BIViewDelete

                'Fixed Assets
                .lvwAccessRights.Items(FindItemIndexByTag("FADepreciateAssets", .lvwAccessRights)).Checked = oUser.FADepreciateAsset
                ' The fixed-asset items show their stored flags; FAAssetsLocations takes
                ' FAAssetsBuilding.
                .lvwAccessRights.Items(FindItemIndexByTag("FAAssets", .lvwAccessRights)).Checked = oUser.FAAssets
                .lvwAccessRights.Items(FindItemIndexByTag("FAAssetTypes", .lvwAccessRights)).Checked = oUser.FAAssetTypes
                .lvwAccessRights.Items(FindItemIndexByTag("FADepreciationMethods", .lvwAccessRights)).Checked = oUser.FADepreciationMethods
                .lvwAccessRights.Items(FindItemIndexByTag("FACostTypes", .lvwAccessRights)).Checked = oUser.FACostTypes
                .lvwAccessRights.Items(FindItemIndexByTag("FADisposalMethods", .lvwAccessRights)).Checked = oUser.FADisposalMethods
                .lvwAccessRights.Items(FindItemIndexByTag("FAAssetsDisposal", .lvwAccessRights)).Checked = oUser.FAAssetDisposal
                .lvwAccessRights.Items(FindItemIndexByTag("FAAssetsLocations", .lvwAccessRights)).Checked = oUser.FAAssetsBuilding

                '------Manufacturing Facility    
                .lvwAccessRights.Items(FindItemIndexByTag("MFWorkOrders", .lvwAccessRights)).Checked = oUser.MFWorkOrders
                ' The manufacturing items use identical tag and property names here too.
                .lvwAccessRights.Items(FindItemIndexByTag("MFJobs", .lvwAccessRights)).Checked = oUser.MFJobs
                .lvwAccessRights.Items(FindItemIndexByTag("MFReverseJobs", .lvwAccessRights)).Checked = oUser.MFReverseJobs
                .lvwAccessRights.Items(FindItemIndexByTag("MFReverseJobEditQty", .lvwAccessRights)).Checked = oUser.MFReverseJobEditQty
                .lvwAccessRights.Items(FindItemIndexByTag("MFCloseJobs", .lvwAccessRights)).Checked = oUser.MFCloseJobs
                .lvwAccessRights.Items(FindItemIndexByTag("MFTransferJobs", .lvwAccessRights)).Checked = oUser.MFTransferJobs
                .lvwAccessRights.Items(FindItemIndexByTag("MFJobAdjustApproval", .lvwAccessRights)).Checked = oUser.MFJobAdjustApproval
                .lvwAccessRights.Items(FindItemIndexByTag("MFProductionSchedule", .lvwAccessRights)).Checked = oUser.MFProductionSchedule
                .lvwAccessRights.Items(FindItemIndexByTag("MFPostWIP", .lvwAccessRights)).Checked = oUser.MFPostWIP
                .lvwAccessRights.Items(FindItemIndexByTag("MFBillOfMaterial", .lvwAccessRights)).Checked = oUser.MFBillOfMaterial
                .lvwAccessRights.Items(FindItemIndexByTag("MFBOMAdjustApproval", .lvwAccessRights)).Checked = oUser.MFBOMAdjustApproval
                .lvwAccessRights.Items(FindItemIndexByTag("MFWorkCentres", .lvwAccessRights)).Checked = oUser.MFWorkCentres
                .lvwAccessRights.Items(FindItemIndexByTag("MFLabour", .lvwAccessRights)).Checked = oUser.MFLabour
                ' MFMachinery ends the False branch. The form now shows each listed right as
                ' stored in oUser, and oUser itself is left untouched by this branch.
                .lvwAccessRights.Items(FindItemIndexByTag("MFMachinery", .lvwAccessRights)).Checked = oUser.MFMachinery
            End If
        End With
    End Sub


#End Region

End Class
End Namespace
