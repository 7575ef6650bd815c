/*
 * Carries one fixed-asset record as a data contract for DataContractSerializer: codes, purchase
 * and disposal details, valuation amounts, twelve free-text fields, five depreciation code and
 * opening accumulated depreciation slots, and status flags. Every [DataMember] property is either
 * nullable or a reference type and is optional, so a message that omits a member leaves it null.
 * Members without [DataMember] (Inactive, DisposalMethods, AssetRepairCost, intLineNo) are left
 * out of serialized data and exist only in memory. The only value the class computes is Inactive,
 * which it derives from bitInactive.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Palladium.DAL
{
    [DataContract]
    public class Asset
    {
        /// <summary>
        /// No DataMember here gives a Name, so each property's own name is its serialized member
        /// name; renaming a property changes the data it reads and writes.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strAssetCode {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strAssetDesc {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strAssetTypeCode {  get;  set; }                  
        /// <summary>
        /// An omitted value arrives as null rather than Guid.Empty.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Guid? uidCenterID {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strProjNumber {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decQuantity {  get;  set; }            
        [DataMember(IsRequired = false)]
        public DateTime? dteDepreciateFrom {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strSerialNumber {  get;  set; } 
        [DataMember(IsRequired = false)]
        public string strTagNumber {  get;  set; }
        /// <summary>
        /// dteDisposalDate, strDisposalCode and decDisposalAmount are separate optional values; the
        /// class does not require them to be set together.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime? dteDisposalDate {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strDisposalCode {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decDisposalAmount {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strVendNumber {  get;  set; }
        [DataMember(IsRequired = false)]
        public DateTime? dtePurchaseDate {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strFinanceMethod {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decIntRate {  get;  set; }
        [DataMember(IsRequired = false)]
        public int? intPeriod {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strAccNumber {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strCapexOrder {  get;  set; }
        /// <summary>
        /// The valuation amounts below are stored exactly as given and no property computes one
        /// from another, so decRemainingValue or decDepreciableValue change only when a caller
        /// assigns them.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decPurchasePrice {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decResidualValue {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decInsuredValue {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decSalvageValue {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decReplacementValue {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decDepreciableValue {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decRevaluationValue {  get;  set; }
        [DataMember(IsRequired = false)]
        public DateTime? dteLastDeprecationDate {  get;  set; }
        [DataMember(IsRequired = false)]
        public decimal? decRemainingValue {  get;  set; }
        /// <summary>
        /// strField1 to strField12 are twelve open string slots with no validation in this class.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strField1 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField2 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField3 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField4 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField5 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField6 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField7 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField8 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField9 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField10 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField11 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strField12 {  get;  set; }
        [DataMember(IsRequired = false)]
        public string strNotes {  get;  set; }
        /// <summary>
        /// bitInactive is the stored flag behind Inactive, and null counts the same as false there.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitInactive {  get;  set; }
        [DataMember(IsRequired = false)]
        public bool? bitIsSubAsset { get; set; }
        [DataMember(IsRequired = false)]
        public bool? bitIsRevaluationValueActive { get; set; }
        [DataMember(IsRequired = false)] 
        public long? lngJourID { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decProfitOrLossOnSale { get; set; }
        
        /// <summary>
        /// Keeps only the last value the Inactive getter computed; nothing else in the class reads
        /// it.
        /// </summary>
        private eActivityType _inactive;
        /// <summary>
        /// Not a data member, so DataContractSerializer skips it; on a received object it is null
        /// until code assigns a list.
        /// </summary>
        public virtual List<DisposalMethod> DisposalMethods { get; set; }
        /// <summary>
        /// Recomputed from bitInactive on every read, so it follows later changes: true gives
        /// eActivityType.Inactive, while false or null both give eActivityType.Active.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                _inactive = bitInactive == true ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }
        /// <summary>
        /// AssetRepairCost and intLineNo have no [DataMember] and are left out of serialized data;
        /// AssetRepairCost is a plain decimal and reads 0 until set.
        /// </summary>
        public decimal AssetRepairCost { get; set; }      
        public int? intLineNo { get; set; }   

        /// <summary>
        /// The five opening accumulated depreciation amounts and the five strDepreciationCode
        /// values use the same 1 to 5 numbering as AssetType's depreciation slots; nothing in this
        /// class pairs them.
        /// </summary>
        [DataMember(IsRequired = false)]
        public decimal? decOpeningAccumulatedDepreciation1 { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decOpeningAccumulatedDepreciation2 { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decOpeningAccumulatedDepreciation3 { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decOpeningAccumulatedDepreciation4 { get; set; }
        [DataMember(IsRequired = false)]
        public decimal? decOpeningAccumulatedDepreciation5 { get; set; }
        [DataMember(IsRequired = false)]
        public string strBarCode { get; set; }
        [DataMember(IsRequired = false)]
        public string strVendorInvoiceNumber { get; set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode1 { get; set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode2 { get; set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode3 { get; set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode4 { get; set; }
        [DataMember(IsRequired = false)]
        public string strDepreciationCode5 { get; set; }
    }
}
