/*
 * Holds one flat set of public auto-properties with no logic, validation or constructor, plus a
 * static query, GetLastDate, that needs no instance. GetLastDate opens its own connection from
 * staticSettings.CnnString, reads the latest dteLastUpdated value in the tblInv table, and returns
 * it. If the query or the conversion fails, it returns null instead. Connection opening sits
 * outside the error handling, so a failure there reaches the caller. The class is partial, so
 * other declarations of tblInv may add members.
 */
using System;
using System.Data;
using System.Data.SqlClient;

/// <summary>
/// Summary description for tblInv
/// </summary>

namespace RennoLia
{
    public partial class tblInv
    {
        /// <summary>
        /// Every property here is a plain get/set pair, so an unset string stays null and an unset
        /// number or flag stays at its type's default.
        /// </summary>
        public string strPartNumber { get; set; }

        public string strDesc { get; set; }

        /// <summary>
        /// Held as a string despite its prefix, so callers assign text here, not a number.
        /// </summary>
        public string intType { get; set; }

        public string strCategory { get; set; }

        public string strAcctSet { get; set; }

        public string intExpAcct { get; set; }

        public decimal decCostOnPO { get; set; }

        public bool bitUseLPPOnPO { get; set; }

        public int intReorderQty { get; set; }

        public string strBuyUnit { get; set; }

        public string strStockUnit { get; set; }

        public decimal decBuyToStock { get; set; }

        public bool bitAllowPriceChg { get; set; }

        /// <summary>
        /// DateTime properties are not nullable, so an unset date reads as DateTime.MinValue and
        /// cannot be told apart from that value.
        /// </summary>
        public DateTime dteDateLastSale { get; set; }

        public DateTime dteLastPurchase { get; set; }

        public decimal decLastPPUnit { get; set; }

        public DateTime dteLastUpdated { get; set; }

        public bool bitUseBOM { get; set; }

        public int intBOMQty { get; set; }

        public string strAddInfo { get; set; }

        public bool bitInactive { get; set; }

        public decimal decSumAvail { get; set; }

        public decimal decSumAlloc { get; set; }

        public decimal decSumOnHand { get; set; }

        public decimal decSumValue { get; set; }

        public decimal decSumOnOrder { get; set; }

        public decimal decSumOpenQty { get; set; }

        public decimal decSumOpenValue { get; set; }

        public decimal decSumValYearStart { get; set; }

        public decimal decSumQtyYearStart { get; set; }

        public decimal decSumAmtSoldYTD { get; set; }

        public decimal decSumAmtSoldLY { get; set; }

        public decimal decSumQtySoldYTD { get; set; }

        public decimal decSumQtySoldLY { get; set; }

        public decimal decSumCOGSYTD { get; set; }

        public decimal decSumCOGSLY { get; set; }

        /// <summary>
        /// Both transaction counts use long, so converting them to int needs an explicit cast.
        /// </summary>
        public long intSumNumTransYTD { get; set; }

        public long intSumNumTransLY { get; set; }

        public bool bitAutoBuild { get; set; }

        public string strField1 { get; set; }

        public string strField2 { get; set; }

        public string strField3 { get; set; }

        public string strField4 { get; set; }

        public string strField5 { get; set; }

        public string strField6 { get; set; }

        public string strBarCode { get; set; }

        public decimal decStandardCost { get; set; }

        public string strBinLoc { get; set; }

        public bool bitItemNumConvUsed { get; set; }

        public string strSellUnit { get; set; }

        public string strSellStockUnit { get; set; }

        public decimal decSellFromStock { get; set; }

        public string strItemSegment1 { get; set; }

        public string strItemSegment2 { get; set; }

        public string strItemSegment3 { get; set; }

        public string strItemSegment4 { get; set; }

        public string strInvNumConv { get; set; }

        public bool bitInvSerialType { get; set; }

        public string strInvSerialType { get; set; }

        public decimal decRepairCharge { get; set; }

        public string strBarCode2 { get; set; }

        public bool bitVoucherEnabled { get; set; }

        public string strVoucherCode { get; set; }

        public decimal decDefSaleQty { get; set; }

        public string strExtendedDesc { get; set; }

        public bool bitInvExtDescOnSI { get; set; }

        public bool bitInvExtDescOnSO { get; set; }

        public bool bitInvExtDescOnSQ { get; set; }

        public bool bitInvExtDescOnSFHQ { get; set; }

        public bool bitInvExtDescOnCR { get; set; }

        public bool bitInvExtDescOnPI { get; set; }

        public bool bitInvExtDescOnPO { get; set; }

        public bool bitInvExtDescOnPQ { get; set; }

        public bool bitWebstoreItem { get; set; }

        public bool blnService { get; set; }

        public bool blnInactive { get; set; }

        /// <summary>
        /// The four GL properties are strings, like intType and intExpAcct above.
        /// </summary>
        public string intGLAsset { get; set; }

        public string intGLRevenue { get; set; }

        public string intGLExpCOGS { get; set; }

        public string intGLVariance { get; set; }

        public decimal decMinMarginPerc { get; set; }

        public bool bitUseMinMarginPerc { get; set; }

        public int intAlertOnMinMarginPerc { get; set; }

        public bool bitAllowHyphens { get; set; }

        /// <summary>
        /// Segments 1 to 4 each repeat the same five properties: enabled, checked, name, attribute
        /// and places.
        /// </summary>
        public bool bitSeg1Enabled { get; set; }

        public bool bitSeg1Checked { get; set; }

        public string strSeg1Name { get; set; }

        public int intSeg1Attribute { get; set; }

        public int intSeg1Places { get; set; }

        public bool bitSeg2Enabled { get; set; }

        public bool bitSeg2Checked { get; set; }

        public string strSeg2Name { get; set; }

        public int intSeg2Attribute { get; set; }

        public int intSeg2Places { get; set; }

        public bool bitSeg3Enabled { get; set; }

        public bool bitSeg3Checked { get; set; }

        public string strSeg3Name { get; set; }

        public int intSeg3Attribute { get; set; }

        public int intSeg3Places { get; set; }

        public bool bitSeg4Enabled { get; set; }

        public bool bitSeg4Checked { get; set; }

        public string strSeg4Name { get; set; }

        public int intSeg4Attribute { get; set; }

        public int intSeg4Places { get; set; }

        public bool bitDefault { get; set; }

        public bool bitMethod { get; set; }

        public int intMin { get; set; }

        public int intMax { get; set; }

        public int intFormat { get; set; }

        public bool bitPrintInv { get; set; }

        public bool bitTrackExpiryDate { get; set; }

        public int intExpiryDateAuthGRV { get; set; }

        public int intExpiryDateAuthPI { get; set; }

        public int intExpiryDateAuthDN { get; set; }

        public int intExpiryDateAuthSI { get; set; }

        public int intExpiryDateAuthCN { get; set; }

        public int intExpiryDateAuthAD { get; set; }

        public int intExpiryDateAuthAS { get; set; }

        public int intExpiryDateAuthTR { get; set; }

        public bool bitBCBreakdown { get; set; }

        public string strBCFlag { get; set; }

        /// <summary>
        /// Blocks 1 to 5 each repeat enabled, type, start position and end position.
        /// </summary>
        public bool bitBC1Enabled { get; set; }

        public string strBC1Type { get; set; }

        /// <summary>
        /// Start and end positions are bytes, so they hold only 0 to 255, and an int needs an
        /// explicit cast to be stored here.
        /// </summary>
        public byte intBC1StartPos { get; set; }

        public byte intBC1EndPos { get; set; }

        public bool bitBC2Enabled { get; set; }

        public string strBC2Type { get; set; }

        public byte intBC2StartPos { get; set; }

        public byte intBC2EndPos { get; set; }

        public bool bitBC3Enabled { get; set; }

        public string strBC3Type { get; set; }

        public byte intBC3StartPos { get; set; }

        public byte intBC3EndPos { get; set; }

        public bool bitBC4Enabled { get; set; }

        public string strBC4Type { get; set; }

        public byte intBC4StartPos { get; set; }

        public byte intBC4EndPos { get; set; }

        public bool bitBC5Enabled { get; set; }

        public string strBC5Type { get; set; }

        public byte intBC5StartPos { get; set; }

        public byte intBC5EndPos { get; set; }

        public string strDescription { get; set; }

        public string strWindow { get; set; }

        public string strValue { get; set; }

        public decimal decRetailValue { get; set; }

        public string strPricelist { get; set; }

        public decimal decSelling { get; set; }

        public DateTime dteStartDate { get; set; }

        public DateTime dteFinishDate { get; set; }

        public string strVendorName { get; set; }

        public int intDecimalQuantity { get; set; }

        public string strCuVeID { get; set; }

        public string strSubCategory { get; set; }

        public decimal decSumManuf { get; set; }

        public string strSubCategoryGroup { get; set; }

        public decimal decMovingAvgCost { get; set; }

        /// <summary>
        /// Int32 is the same type as int.
        /// </summary>
        public Int32 intRecordCount { get; set; }

        public string strMainCategory { get; set; }

        public decimal BudgetQty { get; set; }

        public string BudgetFrequency { get; set; }

        public decimal decTransferOrder { get; set; }

        public decimal decGoodsInTransit { get; set; }

        /// <summary>
        /// Returns the largest dteLastUpdated in tblInv, or null when the table has no such value
        /// or the read or conversion throws.
        /// </summary>
        public static DateTime? GetLastDate()
        {
            // Stays null unless the conversion below succeeds, which gives the method its null
            // result on every caught failure.
            DateTime? LastDate = null;
            String sql = "";
            // MAX without GROUP BY always yields exactly one row. If the table is empty or every
            // dteLastUpdated is NULL, that row holds NULL. The NOLOCK hint reads without taking
            // shared locks, so the result can include changes that are not yet committed.
            sql = "SELECT max ([dteLastUpdated]) as LastDate FROM [tblInv] (NOLOCK)";

            using (SqlConnection conn = new SqlConnection(staticSettings.CnnString))
            {
                // Opening happens before the try, so an unreachable server or a bad connection
                // string throws to the caller instead of returning null.
                conn.Open();
                using (SqlCommand cmd = conn.CreateCommand())
                {
                    try
                    {
                        cmd.CommandType = System.Data.CommandType.Text;
                        cmd.CommandText = sql;
                        // A SQL NULL comes back as DBNull.Value, and Convert.ToDateTime throws
                        // InvalidCastException on it. The empty catch then leaves LastDate null.
                        // For example, an empty table yields null, not DateTime.MinValue.
                        LastDate = Convert.ToDateTime(cmd.ExecuteScalar());
                    }
                    catch
                    {
                        //ignore
                    }
                }
            }
            // The using blocks have already disposed the command and the connection by this point,
            // whether or not the query succeeded.
            return LastDate;
        }

    }
}
