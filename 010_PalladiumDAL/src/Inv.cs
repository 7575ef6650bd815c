/*
 * Carries one inventory item record as a serializable data contract, one property per stored
 * value, with the trailing comments naming the column each property maps to. Every serialized
 * property is either a string or a nullable value type, so any value missing from a payload comes
 * back as null rather than a default such as 0 or false. The five lists of related records and the
 * computed Inactive property have no DataMember attribute, so they are never written out or read
 * back and exist only on the in-memory object. Inactive is recomputed from bitInactive on every
 * read, so the two can never disagree.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Windows.Forms;

namespace Palladium.DAL
{
    #region Data Contractt
    /// <summary>
    /// With DataContract, serialization is opt-in: DataContractSerializer and
    /// DataContractJsonSerializer handle only members marked DataMember, and every other member of
    /// the class is ignored in both directions.
    /// </summary>
    [DataContract]
    public class Inv
    {
        /// <summary>
        /// DataContractSerializer does not run constructors when it deserializes, so any setup
        /// placed here would apply only to objects created with new, not to objects rebuilt from a
        /// payload.
        /// </summary>
        public Inv()
        {
        }

        #region MemberVars
        /// <summary>
        /// Holds only the value computed by the most recent read of Inactive; it has no DataMember,
        /// so it is not serialized and has no meaning on its own.
        /// </summary>
        private eActivityType _inactive;
        #endregion

        #region Properties
        /// <summary>
        /// IsRequired = false on this and every later member lets a payload leave the member out
        /// without failing deserialization; the property then stays null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strPartNumber { get; set; }   // INVENTORY.strPart
        [DataMember(IsRequired = false)]
        public string strDesc { get; set; }    // INVENTORY.strDesc

        /// <summary>
        /// Int16 holds only -32768 to 32767, so a larger stored value cannot be placed here; null
        /// means no value was supplied.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Int16> intType { get; set; }     // INVENTORY.intType

        [DataMember(IsRequired = false)]
        public string strCategory { get; set; }     // INVENTORY.strCategory
        [DataMember(IsRequired = false)]
        public string strAcctSet { get; set; }     // INVENTORY.strAcctSet

        [DataMember(IsRequired = false)]
        public string intExpAcct { get; set; }    // INVENTORY.intExpAcct
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decCostOnPO { get; set; }  // INVENTORY.decRevPrice 

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitUseLPPOnPO { get; set; }  // INVENTORY.decMarginAmt 
        [DataMember(IsRequired = false)]
        public Nullable<Int32> intReorderQty { get; set; }    // INVENTORY.intPOReOrderQty

        [DataMember(IsRequired = false)]
        public string strBuyUnit { get; set; }     // INVENTORY.strPOPurchaseUnit

        [DataMember(IsRequired = false)]
        public string strStockUnit { get; set; }     // INVENTORY.strPOStockUnit
        /// <summary>
        /// Being nullable keeps an unset value apart from a stored zero, so code reading this
        /// property has to handle both null and 0 separately.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decBuyToStock { get; set; }  // INVENTORY.decPOConvertQty

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitAllowPriceChg { get; set; }  // INVENTORY.bitPOUpdatePrice 
        /// <summary>
        /// The four DateTime? properties from here to dteLastUpdated are independent; each is null
        /// when no date was supplied, not DateTime.MinValue.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<DateTime> dteDateLastSale { get; set; }  // INVENTORY.dteDateLastSold
        [DataMember(IsRequired = false)]
        public Nullable<DateTime> dteLastPurchase { get; set; }  // INVENTORY.dteLastPurchased
        [DataMember(IsRequired = false)]
        public Nullable<decimal> decLastPPUnit { get; set; }  // INVENTORY.decLastPPUnit
        [DataMember(IsRequired = false)]
        public Nullable<DateTime> dteLastUpdated { get; set; }     // INVENTORY.dteDateLastUpdated

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitUseBOM { get; set; }  // INVENTORY.bitBuildBOM 
        [DataMember(IsRequired = false)]
        public Nullable<Int32> intBOMQty { get; set; }    // INVENTORY.intBuildQty 

        [DataMember(IsRequired = false)]
        public string strAddInfo { get; set; }     // INVENTORY.strAddInf
        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInactive { get; set; }   // INVENTORY.bitInactive

        /// <summary>
        /// The decSum properties from here through decSumCOGSLY are all Nullable&lt;Decimal&gt;, so
        /// a missing summary figure reads as null and is never treated as zero.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumAvail { get; set; }    // INVENTORY.decSumAvail

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumAlloc { get; set; }    // INVENTORY.decSumAlloc

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumOnHand { get; set; }    // INVENTORY.decSumOnHand

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumValue { get; set; }    // INVENTORY.decSumValue 

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumOnOrder { get; set; }    // INVENTORY.decSumOnOrder

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumOpenQty { get; set; }    // INVENTORY.decSumOpenQty

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumOpenValue { get; set; }    // INVENTORY.decSumOpenValue 

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumValYearStart { get; set; }    // INVENTORY.decSumValYearStart

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumQtyYearStart { get; set; }    // INVENTORY.decSumQtyYearStart

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumAmtSoldYTD { get; set; }    // INVENTORY.decSumAmtSoldYTD

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumAmtSoldLY { get; set; }    // INVENTORY.decSumAmtSoldLY

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumQtySoldYTD { get; set; }    // INVENTORY.decSumQtySoldYTD

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumQtySoldLY { get; set; }    // INVENTORY.decSumQtySoldLY

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumCOGSYTD { get; set; }    // INVENTORY.decSumCOGSYTD

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumCOGSLY { get; set; }    // INVENTORY.decSumCOGSLY

        /// <summary>
        /// These two counts use Int64, a wider range than the Int16 and Int32 quantity properties
        /// above.
        /// </summary>
        [DataMember(IsRequired = false)]
        public Nullable<Int64> intSumNumTransYTD { get; set; }    // INVENTORY.intSumNumTransYTD

        [DataMember(IsRequired = false)]
        public Nullable<Int64> intSumNumTransLY { get; set; }    // INVENTORY.intSumNumTransLY

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitAutoBuild { get; set; }    // INVENTORY.bitDMI

        /// <summary>
        /// strField1 to strField6 are six separate free-text strings with no type or length rule
        /// applied here, each mapping to the same-named column.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strField1 { get; set; }    // INVENTORY.strField1

        [DataMember(IsRequired = false)]
        public string strField2 { get; set; }    // INVENTORY.strField2

        [DataMember(IsRequired = false)]
        public string strField3 { get; set; }    // INVENTORY.strField3

        [DataMember(IsRequired = false)]
        public string strField4 { get; set; }    // INVENTORY.strField4

        [DataMember(IsRequired = false)]
        public string strField5 { get; set; }    // INVENTORY.strField5

        [DataMember(IsRequired = false)]
        public string strField6 { get; set; }    // INVENTORY.strField6

        [DataMember(IsRequired = false)]
        public string strBarCode { get; set; }    // INVENTORY.strBarCode

        [DataMember(IsRequired = false)]
        public Nullable<decimal> decStandardCost { get; set; }    // INVENTORY.decStandardCost

        [DataMember(IsRequired = false)]
        public string strBinLoc { get; set; }    // INVENTORY.strBinLoc

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitItemNumConvUsed { get; set; }    // INVENTORY.bitItemNumConvUsed

        [DataMember(IsRequired = false)]
        public string strSellUnit { get; set; }    // INVENTORY.strSalePurchaseUnit

        [DataMember(IsRequired = false)]
        public string strSellStockUnit { get; set; }    // INVENTORY.strSaleStockUnit

        [DataMember(IsRequired = false)]
        public Nullable<decimal> decSellFromStock { get; set; }    // INVENTORY.decSaleConvertQty

        /// <summary>
        /// The four segment strings are set independently, so any of them can be null while the
        /// others hold values.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strItemSegment1 { get; set; }    // INVENTORY.strItemSegment1

        [DataMember(IsRequired = false)]
        public string strItemSegment2 { get; set; }    // INVENTORY.strItemSegment2

        [DataMember(IsRequired = false)]
        public string strItemSegment3 { get; set; }    // INVENTORY.strItemSegment3

        [DataMember(IsRequired = false)]
        public string strItemSegment4 { get; set; }    // INVENTORY.strItemSegment4

        /// <summary>
        /// Holds a string under the same name as InvNumConv.strInvNumConv; nothing in this class
        /// checks that the value matches an existing InvNumConv.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strInvNumConv { get; set; }    // INVENTORY.strInvNumConv

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInvSerialType { get; set; }    // INVENTORY.bitInvSerialType

        [DataMember(IsRequired = false)]
        public string strInvSerialType { get; set; }    // INVENTORY.strInvSerialType

        [DataMember(IsRequired = false)]
        public Nullable<decimal> decRepairCharge { get; set; }    // INVENTORY.decRepairCharge

        [DataMember(IsRequired = false)]
        public string strBarCode2 { get; set; }    // INVENTORY.strBarCode2

        /// <summary>
        /// bool? and decimal? are the same types as Nullable&lt;Boolean&gt; and
        /// Nullable&lt;decimal&gt;; only the spelling differs from the properties around them.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool? bitVoucherEnabled { get; set; }    // INVENTORY.bitVoucherEnabled

        [DataMember(IsRequired = false)]
        public string strVoucherCode { get; set; }    // INVENTORY.strVoucherCode

        [DataMember(IsRequired = false)]
        public decimal? decDefSaleQty { get; set; }    // INVENTORY.decDefSaleQty

        /// <summary>
        /// The eight bitInvExtDescOn flags after this are separate nullable switches; each can be
        /// true, false or null whatever value the others hold.
        /// </summary>
        [DataMember(IsRequired = false)]
        public string strExtendedDesc { get; set; }    // INVENTORY.strExtendedDesc

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInvExtDescOnSI { get; set; }    // INVENTORY.bitInvExtDescOnSI

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInvExtDescOnSO { get; set; }    // INVENTORY.bitInvExtDescOnSO

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInvExtDescOnSQ { get; set; }    // INVENTORY.bitInvExtDescOnSQ

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInvExtDescOnSFHQ { get; set; }    // INVENTORY.bitInvExtDescOnSFHQ

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInvExtDescOnCR { get; set; }    // INVENTORY.bitInvExtDescOnCR

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInvExtDescOnPI { get; set; }    // INVENTORY.bitInvExtDescOnPI

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInvExtDescOnPO { get; set; }    // INVENTORY.bitInvExtDescOnPO

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitInvExtDescOnPQ { get; set; }    // INVENTORY.bitInvExtDescOnPQ

        [DataMember(IsRequired = false)]
        public Nullable<Boolean> bitWebstoreItem { get; set; }    // INVENTORY.bitWebstoreItem

        [DataMember(IsRequired = false)]
        public Nullable<Decimal> decSumManuf { get; set; }    // INVENTORY.decSumManuf

        #endregion
        #region Virtual Parent Objects
        /// <summary>
        /// None of these lists has a DataMember attribute, so they never travel with a serialized
        /// Inv. Because the constructor creates none of them, each is null until code assigns it.
        /// Marking them virtual lets a derived class override them.
        /// </summary>
        public virtual List<AccountSet> AccountSets { get; set; }
        public virtual List<InvCat> InvCats { get; set; }
        public virtual List<InvNumConv> InvNumConvs { get; set; }
        public virtual List<InvSerialType> InvSerialTypes { get; set; }
        public virtual List<VoucherCode> VoucherCodes { get; set; }
        #endregion
        #region Niceties
        /// <summary>
        /// This property has a getter only and is computed from bitInactive. For example, true
        /// gives eActivityType.Inactive, while false and null both give eActivityType.Active.
        /// </summary>
        public eActivityType Inactive
        {
            get
            {
                // The lifted comparison null == true evaluates to false, which is why an unset
                // bitInactive counts as active.
                _inactive = (this.bitInactive == true) ? eActivityType.Inactive : eActivityType.Active;
                return _inactive;
            }
        }

        #endregion

    }
    #endregion
}
