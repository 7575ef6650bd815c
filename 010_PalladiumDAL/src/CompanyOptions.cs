/*
 * Carries a flat set of company-level settings as a serializable data contract. Every property is
 * a nullable value or a string marked as an optional DataMember, so DataContractSerializer writes
 * and reads each one under its property name and does not fail when one is absent. The class holds
 * no logic, validation, defaults or links between members: whatever the sender sets is exactly
 * what the receiver gets. A null on any member means "not supplied", which is distinct from false,
 * zero or an empty string, and each consumer must decide how to treat it. No call order is needed;
 * set any subset and serialize.
 */
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    /// <summary>
    /// Under DataContract, only members that carry DataMember are serialized, so a new property
    /// added without the attribute is silently skipped on both ends. No Name or Namespace is given
    /// here, so the contract name is the class name and its namespace is derived from the CLR
    /// namespace Palladium.DAL; renaming or moving the class changes the wire shape that peers
    /// expect.
    /// </summary>
    [DataContract]
    public class CompanyOptions
    {
        /// <summary>
        /// IsRequired = false lets an incoming message omit this element, and the property then
        /// stays null. EmitDefaultValue keeps its default of true, so a null is still written out
        /// as a nil element rather than dropped. No Order is set on any member, so they go on the
        /// wire in alphabetical order, not declaration order. A peer that sends elements out of
        /// that order gets the misplaced ones skipped, and they are left null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? blnReadReceipt { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnHighPriority { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnSendDirect { get; set; }
        /// <summary>
        /// The three numbered members are separate int? values. Nothing in the class relates them,
        /// sorts them or bounds them, so any int, including zero or a negative, round-trips
        /// unchanged, and any one of the three may be null while the others are set.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intRecPeriod1 { get; set; }
        [DataMember(IsRequired = false)]
        public int? intRecPeriod2 { get; set; }
        [DataMember(IsRequired = false)]
        public int? intRecPeriod3 { get; set; }
        [DataMember(IsRequired = false)]
        public int? intPayPeriod1 { get; set; }
        [DataMember(IsRequired = false)]
        public int? intPayPeriod2 { get; set; }
        [DataMember(IsRequired = false)]
        public int? intPayPeriod3 { get; set; }
        /// <summary>
        /// String members default to null and may also arrive as an empty string. The serializer
        /// writes these two cases differently, as a nil element versus an empty element, so readers
        /// of these values should handle both.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strAutoINV { get; set; }
        [DataMember(IsRequired = false)]
        public string strAutoSO { get; set; }
        [DataMember(IsRequired = false)]
        public string strAutoQU { get; set; }
        [DataMember(IsRequired = false)]
        public string strAutoPI { get; set; }
        [DataMember(IsRequired = false)]
        public string strAutoPO { get; set; }
        /// <summary>
        /// Several settings in this class are typed int? rather than bool?, so they can carry more
        /// than two values. The class enforces no range on any of them and leaves their meaning
        /// entirely to the code that reads them.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intReqPay { get; set; }
        [DataMember(IsRequired = false)]
        public int? intReqRec { get; set; }
        /// <summary>
        /// Each bool? here has three states: null, false and true. A consumer that reads it with
        /// GetValueOrDefault() or "?? false" folds "not supplied" into false, so code that must
        /// tell them apart has to test HasValue first.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? blnTransFuture { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnSessionFuture { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnSMSAuto { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAutoSMSQu { get; set; }
        [DataMember(IsRequired = false)]
        public string strAutoSMSQu { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAutoSMSSO { get; set; }
        [DataMember(IsRequired = false)]
        public string strAutoSMSSO { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAutoSMSInv { get; set; }
        [DataMember(IsRequired = false)]
        public string strAutoSMSInv { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvRec { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvPay { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnNegInv { get; set; }
        [DataMember(IsRequired = false)]
        public int? intRefChk { get; set; }
        [DataMember(IsRequired = false)]
        public int? intRefReq { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnSortInvDesc { get; set; }
        [DataMember(IsRequired = false)]
        public string strAutoRQ { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnUseCredit { get; set; }
        /// <summary>
        /// Decimal members keep their exact value and scale through serialization, and no rounding,
        /// precision or sign rule is applied here. For example, 1500.50 is written as 1500.50 and
        /// read back as the same value with two decimal places, and a negative value is accepted
        /// just the same.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decCreditAmt { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnSendOutlook { get; set; }
        /// <summary>
        /// strEmailFrom, strSMTP, strSMTPUser and strSMTPPwd are independent of blnSMTPAuth. A true
        /// flag does not require any of the strings to be non-null, so any combination serializes
        /// and consumers must check presence themselves.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strEmailFrom { get; set; }
        [DataMember(IsRequired = false)]
        public string strSMTP { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnSMTPAuth { get; set; }
        [DataMember(IsRequired = false)]
        public string strSMTPUser { get; set; }
        /// <summary>
        /// Like every other member, this string is an optional DataMember and goes into the
        /// serialized output whenever the object is serialized, whatever value it holds.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strSMTPPwd { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnPCJournal { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnPCInvAdj { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnPCSales { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnPCPurch { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnJELinked { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvSessOnly { get; set; }
        /// <summary>
        /// decRecIntRate is a decimal? with no bounds, so zero, negatives and very large values are
        /// all accepted. Whether the value is a fraction or a whole-number percentage is not fixed
        /// by anything in this class.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decRecIntRate { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnBlockDesc { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnBlockUnit { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnQSUseMarkup { get; set; }
        /// <summary>
        /// decQSPct and blnQSUseMarkup are separate members. A true flag with a null percentage is
        /// a valid state as far as this class is concerned, so readers need their own fallback.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decQSPct { get; set; }
        /// <summary>
        /// Members ending in P sit beside their unsuffixed counterparts, such as blnBlockDesc with
        /// blnBlockDescP and intProcessDocs with intProcessDocsP. They are separate data members
        /// with separate wire names, so setting one never affects the other.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? blnBlockDescP { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnBlockUnitP { get; set; }
        [DataMember(IsRequired = false)]
        public int? intGLMode { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSpellMode { get; set; }
        [DataMember(IsRequired = false)]
        public int? intProcessDocs { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnCreditRequestActive { get; set; }
        [DataMember(IsRequired = false)]
        public int? intProcessDocsP { get; set; }
        [DataMember(IsRequired = false)]
        public int? intAutoApplyCreditNotes { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnUDFinCat { get; set; }
        [DataMember(IsRequired = false)]
        public int? intCNReasonReq { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnVendStockCodes { get; set; }
        [DataMember(IsRequired = false)]
        public int? intSalesPersonReq { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnItemNumConvActive { get; set; }
        [DataMember(IsRequired = false)]
        public int? intPDepartmentReq { get; set; }
        [DataMember(IsRequired = false)]
        public int? intRDepartmentReq { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARSplitPmtOnCOD { get; set; }
        [DataMember(IsRequired = false)]
        public int? intAPPartDeliveries { get; set; }
        [DataMember(IsRequired = false)]
        public int? intAPOverReceiving { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnBlockOrigInvReprint { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnGRVBlindReceive { get; set; }
        [DataMember(IsRequired = false)]
        public int? intAPRefChk { get; set; }
        [DataMember(IsRequired = false)]
        public int? intAPRefReq { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARAutoPrintInv { get; set; }
        [DataMember(IsRequired = false)]
        public int? intAPAuthReq { get; set; }
        [DataMember(IsRequired = false)]
        public int? intARAuthReq { get; set; }
        [DataMember(IsRequired = false)]
        public int? intPOSAuthReq { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnDSValidateDailySales { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARClearDocs { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAPClearDocs { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAPAutoPrintInv { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnWHAutoPrintInv { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnDSAutoPrintInv { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnStockTakeMethod { get; set; }
        [DataMember(IsRequired = false)]
        public int? intARCreateReturn { get; set; }
        [DataMember(IsRequired = false)]
        public int? intAPCreateReturn { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARAllowProcessTotal { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAPAllowProcessTotal { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnPCRecPayJnl { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnProjSales { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnProjFHQuotes { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnProjPurch { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnProjGRV { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnProjAllowPostInactive { get; set; }
        [DataMember(IsRequired = false)]
        public int? intDefUpdateBank { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnProjRecPayJnl { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAPPmtRequiresApprovals { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnCurrencyHasDecimal { get; set; }
        [DataMember(IsRequired = false)]
        public int? intBlockOnOverdueINV { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnFHQRequireApproval { get; set; }
        /// <summary>
        /// Each code convention is an int? value plus two segments, and each segment has an int?
        /// character count and a string character type. Nothing here checks that a count is
        /// positive, that a type string is non-empty, or that segments are supplied when the
        /// convention value is set.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intRecCodeConvention { get; set; }
        [DataMember(IsRequired = false)]
        public int? intRecCodeConSeg1CharCount { get; set; }
        [DataMember(IsRequired = false)]
        public string strRecCodeConSeg1CharType { get; set; }
        [DataMember(IsRequired = false)]
        public int? intRecCodeConSeg2CharCount { get; set; }
        [DataMember(IsRequired = false)]
        public string strRecCodeConSeg2CharType { get; set; }
        /// <summary>
        /// The intPayCodeCon group mirrors the intRecCodeCon group member for member, but the two
        /// are fully independent. Copying one group to the other has to be done field by field.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intPayCodeConvention { get; set; }
        [DataMember(IsRequired = false)]
        public int? intPayCodeConSeg1CharCount { get; set; }
        [DataMember(IsRequired = false)]
        public string strPayCodeConSeg1CharType { get; set; }
        [DataMember(IsRequired = false)]
        public int? intPayCodeConSeg2CharCount { get; set; }
        [DataMember(IsRequired = false)]
        public string strPayCodeConSeg2CharType { get; set; }
        [DataMember(IsRequired = false)]
        public string strFHQPricelist { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnWithholdingTaxAR { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnWithholdingTaxAP { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvImgOnSI { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvImgOnSO { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvImgOnSQ { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvImgOnSFHQ { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvAdjustWHTransferCost { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnProjJournal { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvImgOnCR { get; set; }
        /// <summary>
        /// intReportTimeout and intReportTimeoutVPN are plain int? values with no unit or minimum
        /// enforced here. Null, zero and negatives all pass through, so consumers must apply their
        /// own fallback.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intReportTimeout { get; set; }
        [DataMember(IsRequired = false)]
        public int? intReportTimeoutVPN { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAutoInvokeGRV { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnPCAllocPerc { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARIncludeOpenOrdersInCreditLimit { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARSalesPersonLevel { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvImgOnPI { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvImgOnPO { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvImgOnPQ { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnDisableAirtime { get; set; }
        /// <summary>
        /// intAirProvider and the strAir strings that follow are independent of blnDisableAirtime.
        /// A true flag does not clear them, and they still serialize.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intAirProvider { get; set; }
        [DataMember(IsRequired = false)]
        public string strAirURL { get; set; }
        [DataMember(IsRequired = false)]
        public string strAirAccNo { get; set; }
        [DataMember(IsRequired = false)]
        public string strAirUsername { get; set; }
        [DataMember(IsRequired = false)]
        public string strAirPassword { get; set; }
        [DataMember(IsRequired = false)]
        public string strAirKey { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvLotsOverUnder { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnSMTPRequireSSL { get; set; }
        /// <summary>
        /// intSMTPPort has no range check, so a value outside 0 to 65535 still serializes. A null
        /// port differs from 0, just as a null blnSMTPRequireSSL differs from false.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intSMTPPort { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvExtDescOnSI { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvExtDescOnSO { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvExtDescOnSQ { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvExtDescOnSFHQ { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvExtDescOnCR { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvExtDescOnPI { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvExtDescOnPO { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnInvExtDescOnPQ { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARDefSP { get; set; }
        /// <summary>
        /// intARDefDept and intAPDefDept are int?, so "no value" (null) and 0 stay distinct on the
        /// wire. Code that treats 0 as "none" must handle null as well.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intARDefDept { get; set; }
        [DataMember(IsRequired = false)]
        public int? intAPDefDept { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAirAllowDocumentCrediting { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnCentersPOS { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnPOSEnableCenters { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnPOSEnableUDF { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnPOSEnableUpsell { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARCompoundedInt { get; set; }
        [DataMember(IsRequired = false)]
        public int? intGPCalcInvLevel { get; set; }
        [DataMember(IsRequired = false)]
        public int? intGPCalcLPP { get; set; }
        [DataMember(IsRequired = false)]
        public int? intOverCreditLimit { get; set; }
        [DataMember(IsRequired = false)]
        public int? intBlockOnOverdueORD { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnBlockOnOverdueORDConvert { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnOverCreditLimitConvert { get; set; }
        /// <summary>
        /// decCreditBlockSILimit and decCreditBlockSOLimit are separate decimal? values. Neither is
        /// derived from the other or from decCreditAmt, and each may be null on its own.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decCreditBlockSILimit { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decCreditBlockSOLimit { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnWHAutoAssignPT { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnProjDelAdvice { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARDelAdvSO { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAutoInvokeDA { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARShowPricesDAProcess { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARShowPricesDAPrint { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnARRequestVAT { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decARMinValueForVAT { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnNegInvMovingAvg { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnAddSignature { get; set; }
        /// <summary>
        /// blnNonIntegrated and blnNonIntegratedChanged are two independent members. Nothing here
        /// sets the second when the first is assigned, so any change tracking between them must
        /// happen outside this class.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? blnNonIntegrated { get; set; }
        [DataMember(IsRequired = false)]
        public bool? blnNonIntegratedChanged { get; set; }
        /// <summary>
        /// intDecimalQuantity is an unbounded int?. A negative value or a very large one passes
        /// through unchanged, so consumers must clamp it before use.
        /// </summary>
        [DataMember(IsRequired = false)]
        public int? intDecimalQuantity { get; set; }
        [DataMember(IsRequired = false)]
        public int? intDepreciationCalculationMethod { get; set; }
        /// <summary>
        /// The last three members use a bit prefix but are bool? exactly like the bln members.
        /// Their property names are also their wire names, so renaming them to match the others
        /// would change the contract.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitARReceiptsOnSalesOrder { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitARUsePostDatedCheques { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitAPUsePostDatedCheques { get; set; }
    }
}
