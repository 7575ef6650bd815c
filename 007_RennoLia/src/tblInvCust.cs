/*
 * Loads every row that the stored procedure GetAlltblInvCust returns and turns each into a
 * tblInvCust object, which pairs an item's fields with a customer's fields in one flat record.
 * GettblInvCust opens its own connection from staticSettings.CnnString and runs the procedure with
 * no parameters. It reads the rows forward-only and copies each column by name into a fresh
 * instance. Database nulls become fixed defaults: "" for strings, 0 for numbers, false for flags,
 * DateTime.Now for dates and Guid.Empty for the guid. The list is returned in reader order. The
 * procedure's result set must supply every mapped column, each with a SQL type that matches the
 * typed getter used for it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;

namespace RennoLia
{
    /// <summary>
    /// The class is both the row shape and its own loader. Every property is public with no checks,
    /// so any caller can change a loaded value. Nothing in the class writes changes back to the
    /// database.
    /// </summary>
    public class tblInvCust
    {
        /// <summary>
        /// strPartNumber and strCustName are filled from columns of the same names. After a load
        /// through GettblInvCust they hold "" rather than null when the column was null.
        /// </summary>
        public string strPartNumber { get; set; }
        public string strCustName { get; set; }
        /// <summary>
        /// lngID is a 64-bit integer read with GetInt64, so its column must be bigint. A null
        /// arrives as 0.
        /// </summary>
        public Int64 lngID { get; set; }
        public string strItemCode { get; set; }
        public string strItemDesc { get; set; }
        public string strDesc { get; set; }
        /// <summary>
        /// intType is an unsigned byte (0 to 255) read with GetByte, so its column must be tinyint.
        /// An int or smallint column would make the read throw InvalidCastException and abort the
        /// whole load.
        /// </summary>
        public Byte intType { get; set; }
        public string strCategory { get; set; }
        public string strAcctSet { get; set; }
        /// <summary>
        /// Despite its int prefix, intExpAcct is a string read with GetString, so its column must
        /// hold character data. Code that needs a number has to parse it, and a null arrives as "".
        /// </summary>
        public string intExpAcct { get; set; }
        /// <summary>
        /// Each Decimal property is read with GetDecimal, which needs a SQL decimal or numeric
        /// column. A null becomes 0, so callers of these fields see a stored zero and a null the
        /// same way.
        /// </summary>
        public Decimal decCostOnPO { get; set; }
        /// <summary>
        /// Each bool property is read with GetBoolean, which needs a bit column. A null becomes
        /// false.
        /// </summary>
        public bool bitUseLPPOnPO { get; set; }
        /// <summary>
        /// intReorderQty is read with GetInt32 and needs an int column. A null becomes 0.
        /// </summary>
        public int intReorderQty { get; set; }
        public string strBuyUnit { get; set; }
        public string strStockUnit { get; set; }
        public decimal decBuyToStock { get; set; }
        public bool bitAllowPriceChg { get; set; }
        /// <summary>
        /// When their column is null, the DateTime properties get DateTime.Now: the local clock at
        /// the moment that row is mapped, not a value from the database. Two null dates in one load
        /// can therefore differ by the time the loop spent between them.
        /// </summary>
        public DateTime dteDateLastSale { get; set; }
        public DateTime dteLastPurchase { get; set; }
        public Decimal decLastPPUnit { get; set; }
        public DateTime dteLastUpdated { get; set; }
        public bool bitUseBOM { get; set; }
        public int intBOMQty { get; set; }
        public string strAddInfo { get; set; }
        public bool bitInactive { get; set; }
        /// <summary>
        /// The decSum group is carried exactly as the procedure returns it. Nothing here recomputes
        /// or cross-checks these values; for example, decSumAvail is not derived from decSumOnHand
        /// and decSumAlloc in this class.
        /// </summary>
        public Decimal decSumAvail { get; set; }
        public Decimal decSumAlloc { get; set; }
        public Decimal decSumOnHand { get; set; }
        public Decimal decSumValue { get; set; }
        public Decimal decSumOnOrder { get; set; }
        public Decimal decSumOpenQty { get; set; }
        public Decimal decSumOpenValue { get; set; }
        public Decimal decSumValYearStart { get; set; }
        public Decimal decSumQtyYearStart { get; set; }
        public Decimal decSumAmtSoldYTD { get; set; }
        public Decimal decSumAmtSoldLY { get; set; }
        public Decimal decSumQtySoldYTD { get; set; }
        public Decimal decSumQtySoldLY { get; set; }
        public Decimal decSumCOGSYTD { get; set; }
        public Decimal decSumCOGSLY { get; set; }
        /// <summary>
        /// intSumNumTransYTD and intSumNumTransLY are Int64 despite their int prefix. They are read
        /// with GetInt64, so their columns must be bigint.
        /// </summary>
        public Int64 intSumNumTransYTD { get; set; }
        public Int64 intSumNumTransLY { get; set; }
        public bool bitAutoBuild { get; set; }
        /// <summary>
        /// strField1 to strField6 take their values from columns of the same names. Like every
        /// string property, they hold "" rather than null after a load.
        /// </summary>
        public string strField1 { get; set; }
        public string strField2 { get; set; }
        public string strField3 { get; set; }
        public string strField4 { get; set; }
        public string strField5 { get; set; }
        public string strField6 { get; set; }
        public string strBarCode { get; set; }
        /// <summary>
        /// decStandardCost follows the decimal rule: null becomes 0. Nothing here compares it with
        /// decCostOnPO or decLastPPUnit.
        /// </summary>
        public Decimal decStandardCost { get; set; }
        public string strBinLoc { get; set; }
        public bool bitItemNumConvUsed { get; set; }
        public string strSellUnit { get; set; }
        public string strSellStockUnit { get; set; }
        public Decimal decSellFromStock { get; set; }
        /// <summary>
        /// strItemSegment1 to strItemSegment4 are four independent string columns. This class
        /// neither joins nor splits them.
        /// </summary>
        public string strItemSegment1 { get; set; }
        public string strItemSegment2 { get; set; }
        public string strItemSegment3 { get; set; }
        public string strItemSegment4 { get; set; }
        public string strInvNumConv { get; set; }
        /// <summary>
        /// bitInvSerialType and strInvSerialType come from separate columns, a bit and a string.
        /// Nothing here keeps them consistent with each other.
        /// </summary>
        public bool bitInvSerialType { get; set; }
        public string strInvSerialType { get; set; }
        public Decimal decRepairCharge { get; set; }
        public string strBarCode2 { get; set; }
        public bool bitVoucherEnabled { get; set; }
        public string strVoucherCode { get; set; }
        public decimal decDefSaleQty { get; set; }
        public string strExtendedDesc { get; set; }
        /// <summary>
        /// The eight bitInvExtDescOn flags are each read from their own bit column, and a null
        /// becomes false.
        /// </summary>
        public bool bitInvExtDescOnSI { get; set; }
        public bool bitInvExtDescOnSO { get; set; }
        public bool bitInvExtDescOnSQ { get; set; }
        public bool bitInvExtDescOnSFHQ { get; set; }
        public bool bitInvExtDescOnCR { get; set; }
        public bool bitInvExtDescOnPI { get; set; }
        public bool bitInvExtDescOnPO { get; set; }
        public bool bitInvExtDescOnPQ { get; set; }
        public bool bitWebstoreItem { get; set; }
        /// <summary>
        /// The address and contact strings from strStreet1 through strEmail follow the string rule:
        /// a null column becomes "".
        /// </summary>
        public string strStreet1 { get; set; }
        public string strStreet2 { get; set; }
        public string strCity { get; set; }
        public string strProvince { get; set; }
        public string strPostal { get; set; }
        public string strPhone { get; set; }
        public string strCellPhone { get; set; }
        public string strFax { get; set; }
        public string strEmail { get; set; }
        public string strVAT { get; set; }
        public string strCK { get; set; }
        /// <summary>
        /// decBalDue, decYTDPurch and decOpenOrders come from separate columns from their
        /// F-suffixed counterparts. This class does no conversion between the two sets.
        /// </summary>
        public Decimal decBalDue { get; set; }
        public Decimal decYTDPurch { get; set; }
        public Decimal decOpenOrders { get; set; }
        public int intDelMethod { get; set; }
        public string strContact { get; set; }
        public string strTaxCode { get; set; }
        public DateTime dteSince { get; set; }
        public string strNotes { get; set; }
        /// <summary>
        /// uID is read with GetGuid, which needs a uniqueidentifier column. A null becomes
        /// Guid.Empty.
        /// </summary>
        public Guid uID { get; set; }
        public string strCustDesc { get; set; }
        public string strCountry { get; set; }
        public string strTerm { get; set; }
        public int intDept { get; set; }
        public string strCurrency { get; set; }
        public decimal decBalDueF { get; set; }
        public decimal decYTDPurchF { get; set; }
        public decimal decOpenOrdersF { get; set; }
        /// <summary>
        /// strField7 to strField12 are filled later in the mapping than strField1 to strField6, but
        /// the same null-to-"" rule applies.
        /// </summary>
        public string strField7 { get; set; }
        public string strField8 { get; set; }
        public string strField9 { get; set; }
        public string strField10 { get; set; }
        public string strField11 { get; set; }
        public string strField12 { get; set; }
        public string strCustCategory { get; set; }
        public string strCountryCode { get; set; }
        public string strTenderType { get; set; }
        /// <summary>
        /// decTradeDiscPerc is stored exactly as the column holds it. This class does not rescale
        /// or validate it.
        /// </summary>
        public decimal decTradeDiscPerc { get; set; }
        public bool bitWithholdTax { get; set; }
        public string strWithholdTaxCode { get; set; }
        /// <summary>
        /// decSumManuf is the last property the mapping fills.
        /// </summary>
        public decimal decSumManuf { get; set; }

        /// <summary>
        /// An instance built with this constructor has null strings, zero numbers,
        /// DateTime.MinValue dates and Guid.Empty until a caller sets them. Only GettblInvCust
        /// replaces nulls with "", so objects built by hand do not share that guarantee.
        /// </summary>
        public tblInvCust() { }
        /// <summary>
        /// Reads nothing from the instance it is called on. Each call opens a new connection, runs
        /// the procedure and returns a new list of new instances, so an instance is needed only to
        /// reach the method, as in new tblInvCust().GettblInvCust(). Every string property of a
        /// returned object is non-null.
        /// </summary>
        public List<tblInvCust> GettblInvCust()
        {
            // Created before any database work, so a procedure that returns no rows still yields
            // an empty list and never null.
            List<tblInvCust> lst_out = new List<tblInvCust>();
            // The using block disposes the connection on every exit, including exceptions. Nothing
            // is caught: a failure to open, to run the procedure or to map any column reaches the
            // caller, and the rows read so far are dropped with the local list.
            using (SqlConnection con = new SqlConnection(staticSettings.CnnString))
            {
                // The connection must be open before ExecuteReader. A command from CreateCommand
                // is already bound to this connection, so no separate Connection assignment is
                // needed.
                con.Open();
                using (SqlCommand cmd = con.CreateCommand())
                {
                    // With CommandType.StoredProcedure, CommandText is the procedure name, and the
                    // square brackets are T-SQL identifier quoting. No parameters are added, so a
                    // version of the procedure with required parameters would make ExecuteReader
                    // throw.
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "[GetAlltblInvCust]";
                    // The reader is forward-only and sits inside the connection's using block, so
                    // it is disposed before the connection closes. Each column can only be read
                    // from the current row.
                    using (SqlDataReader rdr = cmd.ExecuteReader())
                    {
                        // Each Read moves to the next row and returns false when the rows run out.
                        // With zero rows the body never runs.
                        while (rdr.Read())
                        {
                            // A new instance for every row keeps list entries from sharing state.
                            // Reusing one object would leave the list holding many references to
                            // the last row.
                            tblInvCust recOut = new tblInvCust();
                            #region mapit
                            // Every mapping follows one pattern. GetOrdinal finds the column by
                            // name, and a name missing from the result set throws
                            // IndexOutOfRangeException, ending the whole load. IsDBNull is checked
                            // first because typed getters such as GetString throw
                            // SqlNullValueException on a null. The default is assigned instead.
                            // GetOrdinal runs twice per column: once for the check and once for
                            // the read.
                            if (rdr.IsDBNull(rdr.GetOrdinal("strPartNumber"))) { recOut.strPartNumber = ""; }
                            else { recOut.strPartNumber = rdr.GetString(rdr.GetOrdinal("strPartNumber")); } 
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCustName"))) { recOut.strCustName = ""; }
                            else { recOut.strCustName = rdr.GetString(rdr.GetOrdinal("strCustName")); }
                            // GetInt64 matches the Int64 property. A null becomes 0, so a row with
                            // no lngID looks like a row whose lngID is 0.
                            if (rdr.IsDBNull(rdr.GetOrdinal("lngID"))) { recOut.lngID = 0; }
                            else { recOut.lngID = rdr.GetInt64(rdr.GetOrdinal("lngID")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strItemCode"))) { recOut.strItemCode = ""; }
                            else { recOut.strItemCode = rdr.GetString(rdr.GetOrdinal("strItemCode")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strItemDesc"))) { recOut.strItemDesc = ""; }
                            else { recOut.strItemDesc = rdr.GetString(rdr.GetOrdinal("strItemDesc")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strPartNumber"))) { recOut.strPartNumber = ""; }
                            else { recOut.strPartNumber = rdr.GetString(rdr.GetOrdinal("strPartNumber")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strDesc"))) { recOut.strDesc = ""; }
                            else { recOut.strDesc = rdr.GetString(rdr.GetOrdinal("strDesc")); }
                            // GetByte needs a tinyint column. A null becomes 0, the same as a
                            // stored 0.
                            if (rdr.IsDBNull(rdr.GetOrdinal("intType"))) { recOut.intType = 0; }
                            else { recOut.intType = rdr.GetByte(rdr.GetOrdinal("intType")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCategory"))) { recOut.strCategory = ""; }
                            else { recOut.strCategory = rdr.GetString(rdr.GetOrdinal("strCategory")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strAcctSet"))) { recOut.strAcctSet = ""; }
                            else { recOut.strAcctSet = rdr.GetString(rdr.GetOrdinal("strAcctSet")); }
                            // Read as a string to match the property type. A numeric column here
                            // would make GetString throw InvalidCastException.
                            if (rdr.IsDBNull(rdr.GetOrdinal("intExpAcct"))) { recOut.intExpAcct = ""; }
                            else { recOut.intExpAcct = rdr.GetString(rdr.GetOrdinal("intExpAcct")); }
                            // This is the first decimal column. The same IsDBNull-then-GetDecimal
                            // rule, with 0 as the null default, applies to every decimal that
                            // follows.
                            if (rdr.IsDBNull(rdr.GetOrdinal("decCostOnPO"))) { recOut.decCostOnPO = 0; }
                            else { recOut.decCostOnPO = rdr.GetDecimal(rdr.GetOrdinal("decCostOnPO")); }
                            // This is the first bit column. Every bool mapping after it
                            // substitutes false for null.
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitUseLPPOnPO"))) { recOut.bitUseLPPOnPO = false; }
                            else { recOut.bitUseLPPOnPO = rdr.GetBoolean(rdr.GetOrdinal("bitUseLPPOnPO")); }
                            // GetInt32 needs an int column. A bigint or smallint column would
                            // throw InvalidCastException here.
                            if (rdr.IsDBNull(rdr.GetOrdinal("intReorderQty"))) { recOut.intReorderQty = 0; }
                            else { recOut.intReorderQty = rdr.GetInt32(rdr.GetOrdinal("intReorderQty")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strBuyUnit"))) { recOut.strBuyUnit = ""; }
                            else { recOut.strBuyUnit = rdr.GetString(rdr.GetOrdinal("strBuyUnit")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strStockUnit"))) { recOut.strStockUnit = ""; }
                            else { recOut.strStockUnit = rdr.GetString(rdr.GetOrdinal("strStockUnit")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decBuyToStock"))) { recOut.decBuyToStock = 0; }
                            else { recOut.decBuyToStock = rdr.GetDecimal(rdr.GetOrdinal("decBuyToStock")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitAllowPriceChg"))) { recOut.bitAllowPriceChg = false; }
                            else { recOut.bitAllowPriceChg = rdr.GetBoolean(rdr.GetOrdinal("bitAllowPriceChg")); }
                            // A null date takes DateTime.Now at the moment this row is mapped. For
                            // example, a row mapped at 10:15:02 local time with a null
                            // dteDateLastSale gets 10:15:02 of that day, not anything stored in
                            // the database.
                            if (rdr.IsDBNull(rdr.GetOrdinal("dteDateLastSale"))) { recOut.dteDateLastSale = DateTime.Now; }
                            else { recOut.dteDateLastSale = rdr.GetDateTime(rdr.GetOrdinal("dteDateLastSale")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("dteLastPurchase"))) { recOut.dteLastPurchase = DateTime.Now; }
                            else { recOut.dteLastPurchase = rdr.GetDateTime(rdr.GetOrdinal("dteLastPurchase")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decLastPPUnit"))) { recOut.decLastPPUnit = 0; }
                            else { recOut.decLastPPUnit = rdr.GetDecimal(rdr.GetOrdinal("decLastPPUnit")); }
                            // This is another date with the DateTime.Now default, evaluated
                            // separately from the earlier dates, so its value can trail theirs
                            // slightly.
                            if (rdr.IsDBNull(rdr.GetOrdinal("dteLastUpdated"))) { recOut.dteLastUpdated = DateTime.Now; }
                            else { recOut.dteLastUpdated = rdr.GetDateTime(rdr.GetOrdinal("dteLastUpdated")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitUseBOM"))) { recOut.bitUseBOM = false; }
                            else { recOut.bitUseBOM = rdr.GetBoolean(rdr.GetOrdinal("bitUseBOM")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("intBOMQty"))) { recOut.intBOMQty = 0; }
                            else { recOut.intBOMQty = rdr.GetInt32(rdr.GetOrdinal("intBOMQty")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strAddInfo"))) { recOut.strAddInfo = ""; }
                            else { recOut.strAddInfo = rdr.GetString(rdr.GetOrdinal("strAddInfo")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInactive"))) { recOut.bitInactive = false; }
                            else { recOut.bitInactive = rdr.GetBoolean(rdr.GetOrdinal("bitInactive")); }
                            // The decSum columns are copied one by one with the decimal rule. None
                            // of them is computed from the others in this method.
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumAvail"))) { recOut.decSumAvail = 0; }
                            else { recOut.decSumAvail = rdr.GetDecimal(rdr.GetOrdinal("decSumAvail")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumAlloc"))) { recOut.decSumAlloc = 0; }
                            else { recOut.decSumAlloc = rdr.GetDecimal(rdr.GetOrdinal("decSumAlloc")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumOnHand"))) { recOut.decSumOnHand = 0; }
                            else { recOut.decSumOnHand = rdr.GetDecimal(rdr.GetOrdinal("decSumOnHand")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumValue"))) { recOut.decSumValue = 0; }
                            else { recOut.decSumValue = rdr.GetDecimal(rdr.GetOrdinal("decSumValue")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumOnOrder"))) { recOut.decSumOnOrder = 0; }
                            else { recOut.decSumOnOrder = rdr.GetDecimal(rdr.GetOrdinal("decSumOnOrder")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumOpenQty"))) { recOut.decSumOpenQty = 0; }
                            else { recOut.decSumOpenQty = rdr.GetDecimal(rdr.GetOrdinal("decSumOpenQty")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumOpenValue"))) { recOut.decSumOpenValue = 0; }
                            else { recOut.decSumOpenValue = rdr.GetDecimal(rdr.GetOrdinal("decSumOpenValue")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumValYearStart"))) { recOut.decSumValYearStart = 0; }
                            else { recOut.decSumValYearStart = rdr.GetDecimal(rdr.GetOrdinal("decSumValYearStart")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumQtyYearStart"))) { recOut.decSumQtyYearStart = 0; }
                            else { recOut.decSumQtyYearStart = rdr.GetDecimal(rdr.GetOrdinal("decSumQtyYearStart")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumAmtSoldYTD"))) { recOut.decSumAmtSoldYTD = 0; }
                            else { recOut.decSumAmtSoldYTD = rdr.GetDecimal(rdr.GetOrdinal("decSumAmtSoldYTD")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumAmtSoldLY"))) { recOut.decSumAmtSoldLY = 0; }
                            else { recOut.decSumAmtSoldLY = rdr.GetDecimal(rdr.GetOrdinal("decSumAmtSoldLY")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumQtySoldYTD"))) { recOut.decSumQtySoldYTD = 0; }
                            else { recOut.decSumQtySoldYTD = rdr.GetDecimal(rdr.GetOrdinal("decSumQtySoldYTD")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumQtySoldLY"))) { recOut.decSumQtySoldLY = 0; }
                            else { recOut.decSumQtySoldLY = rdr.GetDecimal(rdr.GetOrdinal("decSumQtySoldLY")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumCOGSYTD"))) { recOut.decSumCOGSYTD = 0; }
                            else { recOut.decSumCOGSYTD = rdr.GetDecimal(rdr.GetOrdinal("decSumCOGSYTD")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumCOGSLY"))) { recOut.decSumCOGSLY = 0; }
                            else { recOut.decSumCOGSLY = rdr.GetDecimal(rdr.GetOrdinal("decSumCOGSLY")); }
                            // GetInt64 needs bigint columns for both transaction counts. A null
                            // becomes 0.
                            if (rdr.IsDBNull(rdr.GetOrdinal("intSumNumTransYTD"))) { recOut.intSumNumTransYTD = 0; }
                            else { recOut.intSumNumTransYTD = rdr.GetInt64(rdr.GetOrdinal("intSumNumTransYTD")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("intSumNumTransLY"))) { recOut.intSumNumTransLY = 0; }
                            else { recOut.intSumNumTransLY = rdr.GetInt64(rdr.GetOrdinal("intSumNumTransLY")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitAutoBuild"))) { recOut.bitAutoBuild = false; }
                            else { recOut.bitAutoBuild = rdr.GetBoolean(rdr.GetOrdinal("bitAutoBuild")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField1"))) { recOut.strField1 = ""; }
                            else { recOut.strField1 = rdr.GetString(rdr.GetOrdinal("strField1")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField2"))) { recOut.strField2 = ""; }
                            else { recOut.strField2 = rdr.GetString(rdr.GetOrdinal("strField2")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField3"))) { recOut.strField3 = ""; }
                            else { recOut.strField3 = rdr.GetString(rdr.GetOrdinal("strField3")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField4"))) { recOut.strField4 = ""; }
                            else { recOut.strField4 = rdr.GetString(rdr.GetOrdinal("strField4")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField5"))) { recOut.strField5 = ""; }
                            else { recOut.strField5 = rdr.GetString(rdr.GetOrdinal("strField5")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField6"))) { recOut.strField6 = ""; }
                            else { recOut.strField6 = rdr.GetString(rdr.GetOrdinal("strField6")); }
                            // strBarCode and, later, strBarCode2 are read from separate columns.
                            // Neither is checked against the other.
                            if (rdr.IsDBNull(rdr.GetOrdinal("strBarCode"))) { recOut.strBarCode = ""; }
                            else { recOut.strBarCode = rdr.GetString(rdr.GetOrdinal("strBarCode")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decStandardCost"))) { recOut.decStandardCost = 0; }
                            else { recOut.decStandardCost = rdr.GetDecimal(rdr.GetOrdinal("decStandardCost")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strBinLoc"))) { recOut.strBinLoc = ""; }
                            else { recOut.strBinLoc = rdr.GetString(rdr.GetOrdinal("strBinLoc")); }
                            // A bit column is expected. If the procedure returned this flag as an
                            // int, GetBoolean would throw InvalidCastException.
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitItemNumConvUsed"))) { recOut.bitItemNumConvUsed = false; }
                            else { recOut.bitItemNumConvUsed = rdr.GetBoolean(rdr.GetOrdinal("bitItemNumConvUsed")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strSellUnit"))) { recOut.strSellUnit = ""; }
                            else { recOut.strSellUnit = rdr.GetString(rdr.GetOrdinal("strSellUnit")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strSellStockUnit"))) { recOut.strSellStockUnit = ""; }
                            else { recOut.strSellStockUnit = rdr.GetString(rdr.GetOrdinal("strSellStockUnit")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSellFromStock"))) { recOut.decSellFromStock = 0; }
                            else { recOut.decSellFromStock = rdr.GetDecimal(rdr.GetOrdinal("decSellFromStock")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strItemSegment1"))) { recOut.strItemSegment1 = ""; }
                            else { recOut.strItemSegment1 = rdr.GetString(rdr.GetOrdinal("strItemSegment1")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strItemSegment2"))) { recOut.strItemSegment2 = ""; }
                            else { recOut.strItemSegment2 = rdr.GetString(rdr.GetOrdinal("strItemSegment2")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strItemSegment3"))) { recOut.strItemSegment3 = ""; }
                            else { recOut.strItemSegment3 = rdr.GetString(rdr.GetOrdinal("strItemSegment3")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strItemSegment4"))) { recOut.strItemSegment4 = ""; }
                            else { recOut.strItemSegment4 = rdr.GetString(rdr.GetOrdinal("strItemSegment4")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strInvNumConv"))) { recOut.strInvNumConv = ""; }
                            else { recOut.strInvNumConv = rdr.GetString(rdr.GetOrdinal("strInvNumConv")); }
                            // The flag and the string named InvSerialType are two distinct
                            // columns, read in turn with GetBoolean and GetString.
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInvSerialType"))) { recOut.bitInvSerialType = false; }
                            else { recOut.bitInvSerialType = rdr.GetBoolean(rdr.GetOrdinal("bitInvSerialType")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strInvSerialType"))) { recOut.strInvSerialType = ""; }
                            else { recOut.strInvSerialType = rdr.GetString(rdr.GetOrdinal("strInvSerialType")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decRepairCharge"))) { recOut.decRepairCharge = 0; }
                            else { recOut.decRepairCharge = rdr.GetDecimal(rdr.GetOrdinal("decRepairCharge")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strBarCode2"))) { recOut.strBarCode2 = ""; }
                            else { recOut.strBarCode2 = rdr.GetString(rdr.GetOrdinal("strBarCode2")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitVoucherEnabled"))) { recOut.bitVoucherEnabled = false; }
                            else { recOut.bitVoucherEnabled = rdr.GetBoolean(rdr.GetOrdinal("bitVoucherEnabled")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strVoucherCode"))) { recOut.strVoucherCode = ""; }
                            else { recOut.strVoucherCode = rdr.GetString(rdr.GetOrdinal("strVoucherCode")); }
                            // decDefSaleQty is decimal, not integer, so fractional quantities
                            // survive the read.
                            if (rdr.IsDBNull(rdr.GetOrdinal("decDefSaleQty"))) { recOut.decDefSaleQty = 0; }
                            else { recOut.decDefSaleQty = rdr.GetDecimal(rdr.GetOrdinal("decDefSaleQty")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strExtendedDesc"))) { recOut.strExtendedDesc = ""; }
                            else { recOut.strExtendedDesc = rdr.GetString(rdr.GetOrdinal("strExtendedDesc")); }
                            // These eight flags each need their own bit column in the result set.
                            // A missing one makes GetOrdinal throw before any later column is
                            // read.
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInvExtDescOnSI"))) { recOut.bitInvExtDescOnSI = false; }
                            else { recOut.bitInvExtDescOnSI = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnSI")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInvExtDescOnSO"))) { recOut.bitInvExtDescOnSO = false; }
                            else { recOut.bitInvExtDescOnSO = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnSO")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInvExtDescOnSQ"))) { recOut.bitInvExtDescOnSQ = false; }
                            else { recOut.bitInvExtDescOnSQ = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnSQ")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInvExtDescOnSFHQ"))) { recOut.bitInvExtDescOnSFHQ = false; }
                            else { recOut.bitInvExtDescOnSFHQ = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnSFHQ")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInvExtDescOnCR"))) { recOut.bitInvExtDescOnCR = false; }
                            else { recOut.bitInvExtDescOnCR = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnCR")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInvExtDescOnPI"))) { recOut.bitInvExtDescOnPI = false; }
                            else { recOut.bitInvExtDescOnPI = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnPI")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInvExtDescOnPO"))) { recOut.bitInvExtDescOnPO = false; }
                            else { recOut.bitInvExtDescOnPO = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnPO")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInvExtDescOnPQ"))) { recOut.bitInvExtDescOnPQ = false; }
                            else { recOut.bitInvExtDescOnPQ = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnPQ")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitWebstoreItem"))) { recOut.bitWebstoreItem = false; }
                            else { recOut.bitWebstoreItem = rdr.GetBoolean(rdr.GetOrdinal("bitWebstoreItem")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCustName"))) { recOut.strCustName = ""; }
                            else { recOut.strCustName = rdr.GetString(rdr.GetOrdinal("strCustName")); }
                            // This begins the customer address and contact columns. Each is a
                            // string with "" for null.
                            if (rdr.IsDBNull(rdr.GetOrdinal("strStreet1"))) { recOut.strStreet1 = ""; }
                            else { recOut.strStreet1 = rdr.GetString(rdr.GetOrdinal("strStreet1")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strStreet2"))) { recOut.strStreet2 = ""; }
                            else { recOut.strStreet2 = rdr.GetString(rdr.GetOrdinal("strStreet2")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCity"))) { recOut.strCity = ""; }
                            else { recOut.strCity = rdr.GetString(rdr.GetOrdinal("strCity")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strProvince"))) { recOut.strProvince = ""; }
                            else { recOut.strProvince = rdr.GetString(rdr.GetOrdinal("strProvince")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strPostal"))) { recOut.strPostal = ""; }
                            else { recOut.strPostal = rdr.GetString(rdr.GetOrdinal("strPostal")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strPhone"))) { recOut.strPhone = ""; }
                            else { recOut.strPhone = rdr.GetString(rdr.GetOrdinal("strPhone")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCellPhone"))) { recOut.strCellPhone = ""; }
                            else { recOut.strCellPhone = rdr.GetString(rdr.GetOrdinal("strCellPhone")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strFax"))) { recOut.strFax = ""; }
                            else { recOut.strFax = rdr.GetString(rdr.GetOrdinal("strFax")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strEmail"))) { recOut.strEmail = ""; }
                            else { recOut.strEmail = rdr.GetString(rdr.GetOrdinal("strEmail")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strVAT"))) { recOut.strVAT = ""; }
                            else { recOut.strVAT = rdr.GetString(rdr.GetOrdinal("strVAT")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCK"))) { recOut.strCK = ""; }
                            else { recOut.strCK = rdr.GetString(rdr.GetOrdinal("strCK")); }
                            // These are balance and purchase amounts, copied with the decimal rule
                            // and null as 0.
                            if (rdr.IsDBNull(rdr.GetOrdinal("decBalDue"))) { recOut.decBalDue = 0; }
                            else { recOut.decBalDue = rdr.GetDecimal(rdr.GetOrdinal("decBalDue")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decYTDPurch"))) { recOut.decYTDPurch = 0; }
                            else { recOut.decYTDPurch = rdr.GetDecimal(rdr.GetOrdinal("decYTDPurch")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decOpenOrders"))) { recOut.decOpenOrders = 0; }
                            else { recOut.decOpenOrders = rdr.GetDecimal(rdr.GetOrdinal("decOpenOrders")); }
                            // GetInt32 needs an int column. A null becomes 0.
                            if (rdr.IsDBNull(rdr.GetOrdinal("intDelMethod"))) { recOut.intDelMethod = 0; }
                            else { recOut.intDelMethod = rdr.GetInt32(rdr.GetOrdinal("intDelMethod")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitInactive"))) { recOut.bitInactive = false; }
                            else { recOut.bitInactive = rdr.GetBoolean(rdr.GetOrdinal("bitInactive")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("dteLastUpdated"))) { recOut.dteLastUpdated = DateTime.Now; }
                            else { recOut.dteLastUpdated = rdr.GetDateTime(rdr.GetOrdinal("dteLastUpdated")); }
                            // strContact follows the string rule.
                            if (rdr.IsDBNull(rdr.GetOrdinal("strContact"))) { recOut.strContact = ""; }
                            else { recOut.strContact = rdr.GetString(rdr.GetOrdinal("strContact")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField1"))) { recOut.strField1 = ""; }
                            else { recOut.strField1 = rdr.GetString(rdr.GetOrdinal("strField1")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField2"))) { recOut.strField2 = ""; }
                            else { recOut.strField2 = rdr.GetString(rdr.GetOrdinal("strField2")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField3"))) { recOut.strField3 = ""; }
                            else { recOut.strField3 = rdr.GetString(rdr.GetOrdinal("strField3")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField4"))) { recOut.strField4 = ""; }
                            else { recOut.strField4 = rdr.GetString(rdr.GetOrdinal("strField4")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField5"))) { recOut.strField5 = ""; }
                            else { recOut.strField5 = rdr.GetString(rdr.GetOrdinal("strField5")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField6"))) { recOut.strField6 = ""; }
                            else { recOut.strField6 = rdr.GetString(rdr.GetOrdinal("strField6")); }
                            // strTaxCode follows the string rule. strWithholdTaxCode is a separate
                            // column read later.
                            if (rdr.IsDBNull(rdr.GetOrdinal("strTaxCode"))) { recOut.strTaxCode = ""; }
                            else { recOut.strTaxCode = rdr.GetString(rdr.GetOrdinal("strTaxCode")); }
                            // dteSince gets DateTime.Now for a null, the same as the item dates,
                            // and is evaluated at this point in the row's mapping.
                            if (rdr.IsDBNull(rdr.GetOrdinal("dteSince"))) { recOut.dteSince = DateTime.Now; }
                            else { recOut.dteSince = rdr.GetDateTime(rdr.GetOrdinal("dteSince")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strNotes"))) { recOut.strNotes = ""; }
                            else { recOut.strNotes = rdr.GetString(rdr.GetOrdinal("strNotes")); }
                            // GetGuid needs a uniqueidentifier column. A null becomes Guid.Empty.
                            if (rdr.IsDBNull(rdr.GetOrdinal("uID"))) { recOut.uID = Guid.Empty; }
                            else { recOut.uID = rdr.GetGuid(rdr.GetOrdinal("uID")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCustDesc"))) { recOut.strCustDesc = ""; }
                            else { recOut.strCustDesc = rdr.GetString(rdr.GetOrdinal("strCustDesc")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCountry"))) { recOut.strCountry = ""; }
                            else { recOut.strCountry = rdr.GetString(rdr.GetOrdinal("strCountry")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strTerm"))) { recOut.strTerm = ""; }
                            else { recOut.strTerm = rdr.GetString(rdr.GetOrdinal("strTerm")); }
                            // intDept is read with GetInt32, so a smallint or tinyint column would
                            // throw InvalidCastException.
                            if (rdr.IsDBNull(rdr.GetOrdinal("intDept"))) { recOut.intDept = 0; }
                            else { recOut.intDept = rdr.GetInt32(rdr.GetOrdinal("intDept")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCurrency"))) { recOut.strCurrency = ""; }
                            else { recOut.strCurrency = rdr.GetString(rdr.GetOrdinal("strCurrency")); }
                            // The F-suffixed amounts are read from their own columns. None of them
                            // is computed from decBalDue, decYTDPurch or decOpenOrders.
                            if (rdr.IsDBNull(rdr.GetOrdinal("decBalDueF"))) { recOut.decBalDueF = 0; }
                            else { recOut.decBalDueF = rdr.GetDecimal(rdr.GetOrdinal("decBalDueF")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decYTDPurchF"))) { recOut.decYTDPurchF = 0; }
                            else { recOut.decYTDPurchF = rdr.GetDecimal(rdr.GetOrdinal("decYTDPurchF")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("decOpenOrdersF"))) { recOut.decOpenOrdersF = 0; }
                            else { recOut.decOpenOrdersF = rdr.GetDecimal(rdr.GetOrdinal("decOpenOrdersF")); }
                            // strField7 to strField12 are read like the earlier strField columns.
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField7"))) { recOut.strField7 = ""; }
                            else { recOut.strField7 = rdr.GetString(rdr.GetOrdinal("strField7")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField8"))) { recOut.strField8 = ""; }
                            else { recOut.strField8 = rdr.GetString(rdr.GetOrdinal("strField8")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField9"))) { recOut.strField9 = ""; }
                            else { recOut.strField9 = rdr.GetString(rdr.GetOrdinal("strField9")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField10"))) { recOut.strField10 = ""; }
                            else { recOut.strField10 = rdr.GetString(rdr.GetOrdinal("strField10")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField11"))) { recOut.strField11 = ""; }
                            else { recOut.strField11 = rdr.GetString(rdr.GetOrdinal("strField11")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strField12"))) { recOut.strField12 = ""; }
                            else { recOut.strField12 = rdr.GetString(rdr.GetOrdinal("strField12")); }
                            // strCustCategory is a separate column from the item's strCategory,
                            // and each is mapped independently.
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCustCategory"))) { recOut.strCustCategory = ""; }
                            else { recOut.strCustCategory = rdr.GetString(rdr.GetOrdinal("strCustCategory")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strCountryCode"))) { recOut.strCountryCode = ""; }
                            else { recOut.strCountryCode = rdr.GetString(rdr.GetOrdinal("strCountryCode")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strTenderType"))) { recOut.strTenderType = ""; }
                            else { recOut.strTenderType = rdr.GetString(rdr.GetOrdinal("strTenderType")); }
                            // The discount is copied unchanged: a stored 5 stays 5 and a stored
                            // 0.05 stays 0.05. Nothing here interprets the scale.
                            if (rdr.IsDBNull(rdr.GetOrdinal("decTradeDiscPerc"))) { recOut.decTradeDiscPerc = 0; }
                            else { recOut.decTradeDiscPerc = rdr.GetDecimal(rdr.GetOrdinal("decTradeDiscPerc")); }
                            // This is the last bit column mapped. A null becomes false.
                            if (rdr.IsDBNull(rdr.GetOrdinal("bitWithholdTax"))) { recOut.bitWithholdTax = false; }
                            else { recOut.bitWithholdTax = rdr.GetBoolean(rdr.GetOrdinal("bitWithholdTax")); }
                            if (rdr.IsDBNull(rdr.GetOrdinal("strWithholdTaxCode"))) { recOut.strWithholdTaxCode = ""; }
                            else { recOut.strWithholdTaxCode = rdr.GetString(rdr.GetOrdinal("strWithholdTaxCode")); }
                            // This is the final column read for the row. Only after it succeeds
                            // does the row reach the list.
                            if (rdr.IsDBNull(rdr.GetOrdinal("decSumManuf"))) { recOut.decSumManuf = 0; }
                            else { recOut.decSumManuf = rdr.GetDecimal(rdr.GetOrdinal("decSumManuf")); }
                            #endregion mapit
                            // The object is added only after every column has mapped. A row that
                            // throws partway is never added, and the exception ends the load.
                            lst_out.Add(recOut);
                        }
                    }
                }
            }
            // Rows come back in the order the reader delivered them. No sorting or filtering
            // happens here, so any order comes from the procedure.
            return lst_out;
        }
    }
}
