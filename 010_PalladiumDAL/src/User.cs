/*
 * Defines a data-contract record for one user: a few identity strings, a last-login time, an
 * identifier, two integer values and a long run of nullable Boolean flags, plus three lists kept
 * outside the contract. Every member marked DataMember is a nullable or reference type and is
 * optional, so a payload that omits any of them still deserializes, with that member left null.
 * The class holds no logic at all: no constructor, no validation and no link between flags. Any
 * meaning given to a flag, or to null, is decided by the code that reads it. Serialization is
 * driven only by the attributes, so renaming, retyping or removing a marked property changes the
 * wire contract.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    /// <summary>
    /// DataContract switches the serializer to opt-in mode: only members carrying DataMember are
    /// written or read, which is why the three lists at the end never travel. With no Name or
    /// Namespace given, the contract is named User and its namespace is derived from Palladium.DAL.
    /// Renaming the class or moving it to another namespace therefore breaks compatibility with
    /// peers that still hold the old contract.
    /// </summary>
    [DataContract]
    public class User
    {
        /// <summary>
        /// No DataMember in this class sets Name or Order. Each serialized member is therefore
        /// named exactly after its property, and members are written sorted by name rather than in
        /// declaration order. For example, bitARVoucerReprint, declared near the end, is written
        /// before every bln member because bit sorts ahead of bln, and intAPDept comes before
        /// intARDept.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strUserName { get; set; }

        [DataMember(IsRequired = false)]
        public string strName { get; set; }

        [DataMember(IsRequired = false)]
        public string strCellNumber { get; set; }

        /// <summary>
        /// An omitted string member comes back null rather than empty, so a reader calling
        /// something like strEmail.Length or Trim() on it needs a null check first.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strEmail { get; set; }

        [DataMember(IsRequired = false)]
        public string strPassword { get; set; }

        /// <summary>
        /// Boolean? has three states, true, false and null, and the class never turns null into
        /// false. A reader testing blnIsAdmin == true gets false for both null and false, whereas
        /// blnIsAdmin != false gets true for null, and GetValueOrDefault() maps null to false. The
        /// test has to be chosen deliberately, because an omitted field and an explicit false are
        /// different values here.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnIsAdmin { get; set; }

        /// <summary>
        /// IsRequired = false means a payload lacking this element still deserializes, and the
        /// property keeps its default of null. With IsRequired = true the same payload would throw
        /// a SerializationException, so turning that setting on for any member makes older payloads
        /// that lack the member unreadable.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnIsLockedOut { get; set; }

        /// <summary>
        /// EmitDefaultValue is left at its default of true, so a null flag is still written out as
        /// an explicit nil value rather than dropped. A receiver sees the member present but empty,
        /// which deserializes back to null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnMustChange { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnCompany { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnCoFileHandle { get; set; }

        /// <summary>
        /// From here on, every flag is a plain auto-property with no backing logic. Setting one
        /// never changes another, so granting or clearing a set of related flags means assigning
        /// each one separately.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnGL { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPayables { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPayPayments { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnReceivables { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnRecReceipts { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInventory { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvAdjust { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvCount { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnSMS { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBusMgr { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPOS { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnProjects { get; set; }

        /// <summary>
        /// DateTime? lets a user with no stored value carry null rather than DateTime.MinValue.
        /// Lifted comparisons yield false when either side is null, so dteLastLogin &lt; someDate
        /// and dteLastLogin &gt;= someDate are both false for a null value. Code comparing login
        /// times has to handle null before relying on either result.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime? dteLastLogin { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnCashBook { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnReminders { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnMarketing { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnCollection { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPOSCash { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnCoAdmin { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnMainSum { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAcctSets { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnJournal { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBankTrans { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBankRecon { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPurch { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPTax { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARCredit { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARSales { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARBatch { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvPricelists { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvLoc { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvCats { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvAssbly { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvTrans { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnSMSCredits { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPOSDrop { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBulkSMS { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLExpense { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnDeposits { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvPDT { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARPersons { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPBatch { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPBrowser { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARBrowser { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnTemplates { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAREmail { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHRec { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHPick { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHBatch { get; set; }

        /// <summary>
        /// Guid? rather than Guid, so an unset identifier is null instead of Guid.Empty. Reading
        /// .Value while HasValue is false throws InvalidOperationException, and code that keys
        /// lookups on this property has to deal with the null case.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Guid? uID { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFiles { get; set; }

        /// <summary>
        /// A single string stored on its own. Nothing in the class ties it to the InvLocs list
        /// below, so the two can disagree and neither is derived from the other.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strLocName { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnCycle { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInterest { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPOrders { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPReq { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAROrders { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARQuotes { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARQuSys { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHStPick { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvBrowser { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHShp { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHPrPack { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHCont { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHMani { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHShBrow { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnJobCost { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnDept { get; set; }
        
        [DataMember(IsRequired = false)]
        public Boolean? blnSubLedger { get; set; }
        
        [DataMember(IsRequired = false)]
        public Boolean? blnCLetters { get; set; }
        
        [DataMember(IsRequired = false)]
        public Boolean? blnTop20 { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnTransTab { get; set; }
        
        [DataMember(IsRequired = false)]
        public Boolean? blnRecPayJournal { get; set; }
        
        [DataMember(IsRequired = false)]
        public Boolean? blnARCats { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvDiscMatrix { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARBlockDesc { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARBlockUnit { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARBlockDiscount { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPBlockDesc { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPBlockUnit { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPBlockDiscount { get; set; }
        
        [DataMember(IsRequired = false)]
        public Boolean? blnWHDelDriver { get; set; }
        
        [DataMember(IsRequired = false)]
        public Boolean? blnWHDelVehicle { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHDelRoute { get; set; }

        /// <summary>
        /// Stored independently of blnARCreditRequestsRemove further down. Either can be true,
        /// false or null whatever the other holds.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnARCreditRequests { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBITab { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBICubeAdd { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBICubeEdit { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBICubeDelete { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBIViewAdd { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBIViewEdit { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBIViewDelete { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARSendPricelists { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvNumConv { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvSerialTypes { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPCats { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARPrintPreview { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARCNChangesAllowed { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARPriceChangeAllowed { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPDNChangesAllowed { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARInvoiceAdjAllowed { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARAllowCreditNotesAndRequestItems { get; set; }

        /// <summary>
        /// Unrelated in this class to blnAPPendingPayApprovals declared later. Both are separate
        /// optional members, and setting one leaves the other as it was.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnAPPaymentApprovals { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvForecasting { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvBarcode { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvItemCostUpdater { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvItemRenaming { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPECOMSettings { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPShowStatsOnDocs { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARShowStatsOnDocs { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLOpenItemAlloc { get; set; }

        /// <summary>
        /// Names that share a prefix, such as blnGLLR and the blnGLLRFin and blnGLLRTran members
        /// after it, are still separate, unrelated properties. The class enforces no parent-child
        /// rule, so a payload may carry blnGLLRFinTrialBal as true while blnGLLR is null or false.
        /// Any gating by the shorter-named flag is done, if at all, by the code that reads them.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnGLLR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFin { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinBalSheetStd { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinBalSheetComp { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinIncomeStd { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinIncomeComp { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinIncomeMulti { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinIncomeGP { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinIncomeMini { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinTrialBal { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinPerMovement { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRFinMultiCompany { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRTran { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRTranLedger { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRTranEntryType { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRTranTax { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRTranDocTran { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRBudgets { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRBudgetsAmounts { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRBudgetsCompIncome { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRBudgetsCompIncomeF { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRBudgetsCompBalSheet { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRDept { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRDeptBalSheetStd { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRDeptIncomeStd { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRDeptIncomeComp { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRDeptTrialBal { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRDeptLedger { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRDeptBudgetAmounts { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRDeptCompIncome { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRLists { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRListsAccounts { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRListsAccountSets { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRListsJournalCodes { get; set; }

        /// <summary>
        /// The same holds for this run. blnGLCR neither implies nor limits blnGLCRFin,
        /// blnGLCRTranAllocMissing or the others, and each one is read and written independently.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnGLCR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRFin { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRFinIncome { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRFinIncomeMulti { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRTran { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRTranAlloc { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRTranAllocMissing { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRBudget { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRBudgetCompBudget { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRLists { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLCRListsProfitCenters { get; set; }

        /// <summary>
        /// Adding a new flag to this or any other run is tolerated in both directions. Because of
        /// IsRequired = false, an older payload without the flag yields null. Since the class does
        /// not implement IExtensibleDataObject, an older copy of it drops the unknown member when
        /// reading a newer payload, and loses that member if it serializes the object again.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnAPPR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRFin { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRFinVendorAged { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRTran { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRTranVendorPurchases { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRTranPendingPurchaseOrders { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRTranPendingPurchaseReq { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRTranVendorTran { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRLists { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRListsVendors { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRListsContacts { get; set; }

        /// <summary>
        /// Removing or renaming a member does not behave like adding one. A peer that still sends
        /// the old name has that value dropped silently, and the receiving side sees null. A reader
        /// that tests == true then treats the dropped value exactly like false.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnARRR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFin { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinCustAged { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinCallSheet { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinCustStatements { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinSalesStatements { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinInvoiceGP { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinCustProfiability { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinCustSalesTargets { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinCustSalesTrends { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinSPPerf { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRFinSPTargets { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTran { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranCustSales { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranSPSales { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranSPMissing { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranInvoiceDocs { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranCashUp { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranPendingSalesOrders { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranClosedSalesOrders { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranCredits { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranCustTran { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranOpenQuotes { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRLists { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRListsPricelist { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRListsCustomers { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRListsSalesPersons { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRListsContactsList { get; set; }

        /// <summary>
        /// An unset flag costs nothing in memory logic but not on the wire. With EmitDefaultValue
        /// left true, every null member is still written as a nil element when the object is
        /// serialized. Payload size therefore grows with the number of members, not with how many
        /// of them are set.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnIR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRFin { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRFinInvAged { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRFinInvValuation { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRFinLocSum { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRFinInvLoc { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRFinQuantity { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRFinQuantityLoc { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRFinInvSalesTargets { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTran { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranInvSales { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranInvTran { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranInvLedger { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranInvLedgerLoc { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranNegInvCorrections { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranPricelistChangeLog { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranSegInvMovement { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranSegInvSales { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranSerializedItemTracking { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRLists { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRListsPricing { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRListsInventory { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRListsStockCountSheets { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRListsAdjustments { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWROrders { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWROrdersPendingPurchaseOrders { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWROrdersPendingSalesOrders { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPOSR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPOSRFin { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPOSRFinDrawerClosing { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPOSRFinCashierVariance { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPOSRLists { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnPOSRListsCashDrawers { get; set; }

        /// <summary>
        /// blnBR and the blnBRProj and blnBRAdmin members after it follow the same pattern:
        /// independent nullable values, with no ordering or dependency among them beyond what a
        /// reader imposes.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnBR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRProj { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRProjTender { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRProjAlloc { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRProjMissingAllow { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRProjSalesMatrix { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRProjPurchMatrix { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRProjCombinedMatrix { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRProjActvsBudget { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRAdmin { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnBRAdminHistory { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnSMSRLog { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLJournalReports { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLTransactionReports { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPaymentsReports { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPTransactionsReports { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARReceiptsReports { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARTransactionsReports { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnISalesReports { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnITransactionsReports { get; set; }

        /// <summary>
        /// Although it is declared after blnSMSRLog, this member is written before it, because a
        /// name that is a prefix of another sorts first.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnSMSR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFHQCanApprove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFHQCreatePurchaseOrder { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARViewMarginPercentage { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPendingPayApprovals { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnGLLRTranCashBook { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRTranVendAccrual { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRListsItemWhereUsed { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranBillOfMaterials { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPBulkRFQ { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvProdSchedule { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRListsProductionSchedule { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRTranBulkRFQ { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnRecReceiptsReversal { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranSalesSummary { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnDashMain { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnDashAR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARChangeCustOnSO { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARChangeCustOnSQ { get; set; }

        /// <summary>
        /// Each ...Remove flag sits beside its base flag only by name. For example,
        /// blnAPOrdersRemove can be true while blnAPOrders is false or null, and nothing in the
        /// class stops that combination.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnAPOrdersRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPReqRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAROrdersRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARQuotesRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARCreditRequestsRemove { get; set; }

        /// <summary>
        /// Sorting by name places this member between blnAPBlockDiscount and blnAPBlockUnit on the
        /// wire, since D &lt; T &lt; U, even though it is declared far below them. Hand-built
        /// payloads and tests that expect declaration order need to follow the sorted order
        /// instead.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnAPBlockTax { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARBlockTax { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPBulkRFQRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARQuSysRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHStPickRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHRecRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHShpRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnWHContRemove { get; set; }

        /// <summary>
        /// These three members are distinct properties. Setting blnARMatrixTypeEdit or
        /// blnARMatrixTypeRemove has no effect on blnARMatrixType, and the reverse holds too.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnARMatrixType { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARMatrixTypeEdit { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARMatrixTypeRemove { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRTranInvEfficiency { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvLotNumExpiryDates { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRTranMatrixTypeChangeLog { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvBulkLabelPrinting { get; set; }

        /// <summary>
        /// Uses the same Boolean? type as the bln members despite the different prefix, so the same
        /// true, false and null handling applies. The prefix only changes the serialized name and,
        /// through sorting, puts this member ahead of all bln members.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? bitInvVoucher { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnInvShowItemCost { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? bitInvWebstoreSync { get; set; }

        /// <summary>
        /// A free string stored apart from the SalesPersons list. The class does not derive either
        /// one from the other or keep them in step.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strSalesName { get; set; }

        /// <summary>
        /// int? so that an unassigned value is null rather than 0. Calling .Value without checking
        /// HasValue throws InvalidOperationException when it is null. The number is not checked
        /// against the Departments list.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intARDept { get; set; }

        /// <summary>
        /// Independent of intARDept. The two may hold the same number, different numbers or null,
        /// in any combination.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intAPDept { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? bitARVoucerReprint { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARChangeDocInfo { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPChangeDocInfo { get; set; }

        /// <summary>
        /// The blnFA flags from here through the blnFAR run are ordinary independent members. A
        /// true blnFAR does not switch on blnFARSummary or any other member that shares its prefix.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnFADepreciateAsset { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFAAssets { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFAAssetTypes { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFADepreciationMethods { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFACostTypes { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFADisposalMethods { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFAR { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFARSummary { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFARAssetListing { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFARDisposals { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFARDepreciationListing { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFARAssetPurchases { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFARAssetEfficiency { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnIRListsInvIntReq { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFAAssetsDisposal { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFAAssetsLocations { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnFARAssetRegister { get; set; }

        /// <summary>
        /// Each dashboard-named flag is separate from blnDashMain and blnDashAR above. A payload
        /// can set any subset of them, and unset ones come back null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnDashAP { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnDashInventory { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnDashWarehouse { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnDashBusiness { get; set; }

        /// <summary>
        /// The four PostDatedCheques members differ only by their prefix and are not linked.
        /// Setting blnARPostDatedCheques leaves blnARRRPostDatedCheques untouched.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnARPostDatedCheques { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPostDatedCheques { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnARRRPostDatedCheques { get; set; }

        [DataMember(IsRequired = false)]
        public Boolean? blnAPPRPostDatedCheques { get; set; }

        /// <summary>
        /// This is the last member that carries DataMember. A member declared after it without that
        /// attribute is invisible to the data-contract serializers.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Boolean? blnIRFinInvBin { get; set; }

        /// <summary>
        /// Without DataMember this list is neither written nor read by the contract. A User
        /// received over it has Departments null, because there is no initializer or constructor
        /// and deserialization leaves unmarked members at their default. Iterating it without a
        /// null check throws NullReferenceException. Being virtual, its getter and setter can be
        /// overridden by a derived type.
        /// </summary>
        public virtual List<Department> Departments { get; set; }

        /// <summary>
        /// Like Departments, this list is outside the contract, null on a new or deserialized User
        /// until code assigns it, and overridable because it is virtual. Assigning it has no effect
        /// on strLocName.
        /// </summary>
        public virtual List<InvLoc> InvLocs { get; set; }

        /// <summary>
        /// Also outside the contract. Filling it before serialization sends none of its items, so
        /// the receiver's copy starts out null.
        /// </summary>
        public virtual List<SalesPerson> SalesPersons { get; set; }
    }
}
