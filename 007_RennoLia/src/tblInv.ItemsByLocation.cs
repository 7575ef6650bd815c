/*
 * Loads the inventory records for one location through the GetAlltblInv stored procedure and turns
 * each returned row into a new tblInv whose fields are filled column by column by name. Every
 * field is read behind an IsDBNull check. A NULL gets a default: an empty string, zero, false, or
 * the current local time for dates. Otherwise the value is read with a getter that must match the
 * column's SQL type. The connection string comes from staticSettings.CnnString, and the
 * connection, command and reader live only for one call, so calls share nothing but that setting.
 * Objects are collected in the order the procedure returns rows.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Configuration;
using System.Data.SqlClient;

namespace RennoLia
{
    public partial class tblInv
    {
        /// <summary>
        /// Returns one object per row from GetAlltblInv filtered by the location name. The result
        /// is never null: a location with no rows gives an empty list. Any SQL, connection or cast
        /// error propagates to the caller and nothing already read is returned.
        /// </summary>
        public List<tblInv> GettblInv(string Location)
        {
            // Each call builds its own list. If the reader yields no rows, the loop below never
            // runs and this list is returned as created.
            List<tblInv> returnList = new List<tblInv>();
            ConnectionStringSettings css = ConfigurationManager.ConnectionStrings["ProvString"];
            // The using blocks close the reader, command and connection in reverse order even when
            // a read or cast throws.
            using (SqlConnection connection = new SqlConnection(staticSettings.CnnString))
            {
                // The connection is opened before the command is built. A bad connection string or
                // an unreachable server throws here, before the procedure is ever called.
                connection.Open();
                // CreateCommand binds the command to this open connection, so no separate
                // Connection assignment is needed.
                using (SqlCommand cmd = connection.CreateCommand())
                {
                    // With StoredProcedure, CommandText holds only the procedure name and the
                    // parameters are matched by name. A parameter name the procedure does not
                    // declare makes ExecuteReader throw a SqlException.
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    // The square brackets only delimit the identifier. Without a schema prefix,
                    // SQL Server resolves the name against the caller's default schema and then
                    // dbo.
                    cmd.CommandText = @"[GetAlltblInv]";
                    // The location goes in as a parameter value rather than being joined into the
                    // command text, so its contents are never parsed as SQL.
                    cmd.Parameters.Add(new SqlParameter("@strLocName", Location));
                    // Only the first result set is read, because NextResult is never called. A
                    // null Location is not sent as SQL NULL: a parameter whose Value is null
                    // counts as not supplied, so the procedure must then have a default for
                    // @strLocName or the call fails.
                    using (SqlDataReader reader = cmd.ExecuteReader())
                    {
                        // Each Read moves forward one row; the reader cannot go back, so every
                        // field of a row has to be taken before the next call.
                        while (reader.Read())
                        {
                            // A fresh instance for each row, so no value carries over from the
                            // previous row when a column is NULL.
                            tblInv tblInv = new tblInv();
                            // Every column named below must be in the procedure's result set:
                            // GetOrdinal throws IndexOutOfRangeException for an absent name, and
                            // that aborts the whole load rather than skipping the row.
                            tblInv.strPartNumber = (reader.IsDBNull(reader.GetOrdinal("strPartNumber"))) ? "" : reader.GetString(reader.GetOrdinal("strPartNumber"));
                            // Inside this loop, tblInv is the local variable, not the class. Every
                            // assignment here therefore sets a field on the new row object, and
                            // the instance this method was called on is left untouched.
                            tblInv.strDesc = (reader.IsDBNull(reader.GetOrdinal("strDesc"))) ? "" : reader.GetString(reader.GetOrdinal("strDesc"));
                            // Read with GetString, so the procedure must return this column as a
                            // character type despite the int prefix; a numeric column here throws
                            // InvalidCastException.
                            tblInv.intType = (reader.IsDBNull(reader.GetOrdinal("intType"))) ? "" : reader.GetString(reader.GetOrdinal("intType"));
                            // A NULL category and an empty-string category both load as "", so
                            // callers cannot tell them apart after loading.
                            tblInv.strCategory = (reader.IsDBNull(reader.GetOrdinal("strCategory"))) ? "" : reader.GetString(reader.GetOrdinal("strCategory"));
                            tblInv.strAcctSet = (reader.IsDBNull(reader.GetOrdinal("strAcctSet"))) ? "" : reader.GetString(reader.GetOrdinal("strAcctSet"));
                            // This account column follows the same rule as intType: GetString
                            // requires a character column. NULL gives an empty string, not zero.
                            tblInv.intExpAcct = (reader.IsDBNull(reader.GetOrdinal("intExpAcct"))) ? "" : reader.GetString(reader.GetOrdinal("intExpAcct"));
                            // A NULL decimal becomes 0m, so a zero cost here may mean either a
                            // stored zero or no value at all.
                            tblInv.decCostOnPO = (reader.IsDBNull(reader.GetOrdinal("decCostOnPO"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decCostOnPO"));
                            // A NULL bit becomes false, so an unset flag behaves the same as one
                            // switched off.
                            tblInv.bitUseLPPOnPO = (reader.IsDBNull(reader.GetOrdinal("bitUseLPPOnPO"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitUseLPPOnPO"));
                            // GetInt32 requires an int column. A smallint, bigint or decimal
                            // column throws InvalidCastException rather than converting. NULL
                            // loads as 0, the same as a stored zero.
                            tblInv.intReorderQty = (reader.IsDBNull(reader.GetOrdinal("intReorderQty"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intReorderQty"));
                            // The unit names are copied exactly as stored. No trimming or case
                            // change happens here, so trailing spaces from a char column stay in
                            // the string.
                            tblInv.strBuyUnit = (reader.IsDBNull(reader.GetOrdinal("strBuyUnit"))) ? "" : reader.GetString(reader.GetOrdinal("strBuyUnit"));
                            tblInv.strStockUnit = (reader.IsDBNull(reader.GetOrdinal("strStockUnit"))) ? "" : reader.GetString(reader.GetOrdinal("strStockUnit"));
                            // A NULL conversion factor loads as 0m, so anything that divides by
                            // this value after loading has to handle zero.
                            tblInv.decBuyToStock = (reader.IsDBNull(reader.GetOrdinal("decBuyToStock"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decBuyToStock"));
                            // GetBoolean requires a bit column. An int column holding 0 or 1
                            // throws InvalidCastException instead of being read as a flag.
                            tblInv.bitAllowPriceChg = (reader.IsDBNull(reader.GetOrdinal("bitAllowPriceChg"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitAllowPriceChg"));
                            // A missing date becomes the local time at the moment this row is
                            // read, so rows in one call can get slightly different fallback times,
                            // and a real date cannot be told apart from a missing one afterwards.
                            tblInv.dteDateLastSale = (reader.IsDBNull(reader.GetOrdinal("dteDateLastSale"))) ? DateTime.Now : reader.GetDateTime(reader.GetOrdinal("dteDateLastSale"));
                            // GetDateTime returns stored values with DateTimeKind.Unspecified,
                            // while the NULL fallback is DateTime.Now with DateTimeKind.Local. The
                            // Kind of this field therefore depends on whether the column was NULL.
                            tblInv.dteLastPurchase = (reader.IsDBNull(reader.GetOrdinal("dteLastPurchase"))) ? DateTime.Now : reader.GetDateTime(reader.GetOrdinal("dteLastPurchase"));
                            tblInv.decLastPPUnit = (reader.IsDBNull(reader.GetOrdinal("decLastPPUnit"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decLastPPUnit"));
                            tblInv.dteLastUpdated = (reader.IsDBNull(reader.GetOrdinal("dteLastUpdated"))) ? DateTime.Now : reader.GetDateTime(reader.GetOrdinal("dteLastUpdated"));
                            // The flag and the quantity below are defaulted independently. A NULL
                            // in one does not affect the other, and nothing checks that they
                            // agree.
                            tblInv.bitUseBOM = (reader.IsDBNull(reader.GetOrdinal("bitUseBOM"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitUseBOM"));
                            tblInv.intBOMQty = (reader.IsDBNull(reader.GetOrdinal("intBOMQty"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intBOMQty"));
                            tblInv.strAddInfo = (reader.IsDBNull(reader.GetOrdinal("strAddInfo"))) ? "" : reader.GetString(reader.GetOrdinal("strAddInfo"));
                            tblInv.bitInactive = (reader.IsDBNull(reader.GetOrdinal("bitInactive"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInactive"));
                            // This sum and the ones that follow, through decSumCOGSLY, are copied
                            // as returned, with NULL becoming 0m. No relationship between them is
                            // computed or checked here, such as available plus allocated matching
                            // on hand.
                            tblInv.decSumAvail = (reader.IsDBNull(reader.GetOrdinal("decSumAvail"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumAvail"));
                            tblInv.decSumAlloc = (reader.IsDBNull(reader.GetOrdinal("decSumAlloc"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumAlloc"));
                            tblInv.decSumOnHand = (reader.IsDBNull(reader.GetOrdinal("decSumOnHand"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumOnHand"));
                            tblInv.decSumValue = (reader.IsDBNull(reader.GetOrdinal("decSumValue"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumValue"));
                            tblInv.decSumOnOrder = (reader.IsDBNull(reader.GetOrdinal("decSumOnOrder"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumOnOrder"));
                            tblInv.decSumOpenQty = (reader.IsDBNull(reader.GetOrdinal("decSumOpenQty"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumOpenQty"));
                            tblInv.decSumOpenValue = (reader.IsDBNull(reader.GetOrdinal("decSumOpenValue"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumOpenValue"));
                            // The year-start value and quantity are read independently. A NULL in
                            // one gives 0m there while the other keeps its stored value.
                            tblInv.decSumValYearStart = (reader.IsDBNull(reader.GetOrdinal("decSumValYearStart"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumValYearStart"));
                            tblInv.decSumQtyYearStart = (reader.IsDBNull(reader.GetOrdinal("decSumQtyYearStart"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumQtyYearStart"));
                            tblInv.decSumAmtSoldYTD = (reader.IsDBNull(reader.GetOrdinal("decSumAmtSoldYTD"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumAmtSoldYTD"));
                            tblInv.decSumAmtSoldLY = (reader.IsDBNull(reader.GetOrdinal("decSumAmtSoldLY"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumAmtSoldLY"));
                            tblInv.decSumQtySoldYTD = (reader.IsDBNull(reader.GetOrdinal("decSumQtySoldYTD"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumQtySoldYTD"));
                            tblInv.decSumQtySoldLY = (reader.IsDBNull(reader.GetOrdinal("decSumQtySoldLY"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumQtySoldLY"));
                            tblInv.decSumCOGSYTD = (reader.IsDBNull(reader.GetOrdinal("decSumCOGSYTD"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumCOGSYTD"));
                            tblInv.decSumCOGSLY = (reader.IsDBNull(reader.GetOrdinal("decSumCOGSLY"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumCOGSLY"));
                            // GetInt64 expects a bigint column; an int column here throws
                            // InvalidCastException instead of widening.
                            tblInv.intSumNumTransYTD = (reader.IsDBNull(reader.GetOrdinal("intSumNumTransYTD"))) ? Convert.ToInt64(0) : reader.GetInt64(reader.GetOrdinal("intSumNumTransYTD"));
                            // Convert.ToInt64(0) is simply the long value 0, used as the NULL
                            // default for this count.
                            tblInv.intSumNumTransLY = (reader.IsDBNull(reader.GetOrdinal("intSumNumTransLY"))) ? Convert.ToInt64(0) : reader.GetInt64(reader.GetOrdinal("intSumNumTransLY"));
                            tblInv.bitAutoBuild = (reader.IsDBNull(reader.GetOrdinal("bitAutoBuild"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitAutoBuild"));
                            // The six strField columns are read as fixed separate names. The
                            // procedure must return all six, even for rows where most are NULL.
                            tblInv.strField1 = (reader.IsDBNull(reader.GetOrdinal("strField1"))) ? "" : reader.GetString(reader.GetOrdinal("strField1"));
                            tblInv.strField2 = (reader.IsDBNull(reader.GetOrdinal("strField2"))) ? "" : reader.GetString(reader.GetOrdinal("strField2"));
                            tblInv.strField3 = (reader.IsDBNull(reader.GetOrdinal("strField3"))) ? "" : reader.GetString(reader.GetOrdinal("strField3"));
                            tblInv.strField4 = (reader.IsDBNull(reader.GetOrdinal("strField4"))) ? "" : reader.GetString(reader.GetOrdinal("strField4"));
                            tblInv.strField5 = (reader.IsDBNull(reader.GetOrdinal("strField5"))) ? "" : reader.GetString(reader.GetOrdinal("strField5"));
                            tblInv.strField6 = (reader.IsDBNull(reader.GetOrdinal("strField6"))) ? "" : reader.GetString(reader.GetOrdinal("strField6"));
                            // A NULL barcode and an empty-string barcode both load as "". This
                            // applies to strBarCode2 below as well.
                            tblInv.strBarCode = (reader.IsDBNull(reader.GetOrdinal("strBarCode"))) ? "" : reader.GetString(reader.GetOrdinal("strBarCode"));
                            tblInv.decStandardCost = (reader.IsDBNull(reader.GetOrdinal("decStandardCost"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decStandardCost"));
                            tblInv.strBinLoc = (reader.IsDBNull(reader.GetOrdinal("strBinLoc"))) ? "" : reader.GetString(reader.GetOrdinal("strBinLoc"));
                            tblInv.bitItemNumConvUsed = (reader.IsDBNull(reader.GetOrdinal("bitItemNumConvUsed"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitItemNumConvUsed"));
                            tblInv.strSellUnit = (reader.IsDBNull(reader.GetOrdinal("strSellUnit"))) ? "" : reader.GetString(reader.GetOrdinal("strSellUnit"));
                            tblInv.strSellStockUnit = (reader.IsDBNull(reader.GetOrdinal("strSellStockUnit"))) ? "" : reader.GetString(reader.GetOrdinal("strSellStockUnit"));
                            // Like decBuyToStock, a NULL sell conversion factor loads as 0m rather
                            // than staying unset.
                            tblInv.decSellFromStock = (reader.IsDBNull(reader.GetOrdinal("decSellFromStock"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSellFromStock"));
                            tblInv.strItemSegment1 = (reader.IsDBNull(reader.GetOrdinal("strItemSegment1"))) ? "" : reader.GetString(reader.GetOrdinal("strItemSegment1"));
                            tblInv.strItemSegment2 = (reader.IsDBNull(reader.GetOrdinal("strItemSegment2"))) ? "" : reader.GetString(reader.GetOrdinal("strItemSegment2"));
                            tblInv.strItemSegment3 = (reader.IsDBNull(reader.GetOrdinal("strItemSegment3"))) ? "" : reader.GetString(reader.GetOrdinal("strItemSegment3"));
                            tblInv.strItemSegment4 = (reader.IsDBNull(reader.GetOrdinal("strItemSegment4"))) ? "" : reader.GetString(reader.GetOrdinal("strItemSegment4"));
                            // strInvNumConv is read again further down. Both reads resolve the
                            // same name to the same position in the same row, so the field keeps
                            // the same value.
                            tblInv.strInvNumConv = (reader.IsDBNull(reader.GetOrdinal("strInvNumConv"))) ? "" : reader.GetString(reader.GetOrdinal("strInvNumConv"));
                            tblInv.bitInvSerialType = (reader.IsDBNull(reader.GetOrdinal("bitInvSerialType"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInvSerialType"));
                            tblInv.strInvSerialType = (reader.IsDBNull(reader.GetOrdinal("strInvSerialType"))) ? "" : reader.GetString(reader.GetOrdinal("strInvSerialType"));
                            // A NULL repair charge loads as 0m, the same as a charge stored as
                            // zero.
                            tblInv.decRepairCharge = (reader.IsDBNull(reader.GetOrdinal("decRepairCharge"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decRepairCharge"));
                            tblInv.strBarCode2 = (reader.IsDBNull(reader.GetOrdinal("strBarCode2"))) ? "" : reader.GetString(reader.GetOrdinal("strBarCode2"));
                            tblInv.bitVoucherEnabled = (reader.IsDBNull(reader.GetOrdinal("bitVoucherEnabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitVoucherEnabled"));
                            tblInv.strVoucherCode = (reader.IsDBNull(reader.GetOrdinal("strVoucherCode"))) ? "" : reader.GetString(reader.GetOrdinal("strVoucherCode"));
                            // A NULL default sale quantity loads as 0m, not 1. The stored value is
                            // used as is.
                            tblInv.decDefSaleQty = (reader.IsDBNull(reader.GetOrdinal("decDefSaleQty"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decDefSaleQty"));
                            tblInv.strExtendedDesc = (reader.IsDBNull(reader.GetOrdinal("strExtendedDesc"))) ? "" : reader.GetString(reader.GetOrdinal("strExtendedDesc"));
                            // The eight bitInvExtDescOn flags are independent columns. Each is
                            // defaulted to false on its own, and none is derived from
                            // bitInvExtDescOnSI or any other flag.
                            tblInv.bitInvExtDescOnSI = (reader.IsDBNull(reader.GetOrdinal("bitInvExtDescOnSI"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnSI"));
                            tblInv.bitInvExtDescOnSO = (reader.IsDBNull(reader.GetOrdinal("bitInvExtDescOnSO"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnSO"));
                            tblInv.bitInvExtDescOnSQ = (reader.IsDBNull(reader.GetOrdinal("bitInvExtDescOnSQ"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnSQ"));
                            tblInv.bitInvExtDescOnSFHQ = (reader.IsDBNull(reader.GetOrdinal("bitInvExtDescOnSFHQ"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnSFHQ"));
                            tblInv.bitInvExtDescOnCR = (reader.IsDBNull(reader.GetOrdinal("bitInvExtDescOnCR"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnCR"));
                            tblInv.bitInvExtDescOnPI = (reader.IsDBNull(reader.GetOrdinal("bitInvExtDescOnPI"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnPI"));
                            tblInv.bitInvExtDescOnPO = (reader.IsDBNull(reader.GetOrdinal("bitInvExtDescOnPO"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnPO"));
                            tblInv.bitInvExtDescOnPQ = (reader.IsDBNull(reader.GetOrdinal("bitInvExtDescOnPQ"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInvExtDescOnPQ"));
                            tblInv.bitWebstoreItem = (reader.IsDBNull(reader.GetOrdinal("bitWebstoreItem"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitWebstoreItem"));
                            // strAcctSet was already set from this column. GetOrdinal resolves a
                            // name to a single position, so even if the procedure returns two
                            // columns with this name, only one of them is ever read.
                            tblInv.strAcctSet = (reader.IsDBNull(reader.GetOrdinal("strAcctSet"))) ? "" : reader.GetString(reader.GetOrdinal("strAcctSet"));
                            tblInv.strDesc = (reader.IsDBNull(reader.GetOrdinal("strDesc"))) ? "" : reader.GetString(reader.GetOrdinal("strDesc"));
                            // blnService and blnInactive are separate columns from the
                            // bit-prefixed ones. The procedure must return both spellings, and
                            // each is read with GetBoolean.
                            tblInv.blnService = (reader.IsDBNull(reader.GetOrdinal("blnService"))) ? false : reader.GetBoolean(reader.GetOrdinal("blnService"));
                            tblInv.blnInactive = (reader.IsDBNull(reader.GetOrdinal("blnInactive"))) ? false : reader.GetBoolean(reader.GetOrdinal("blnInactive"));
                            // These four GL columns are read with GetString, so each must be a
                            // character column. A NULL gives "", not zero.
                            tblInv.intGLAsset = (reader.IsDBNull(reader.GetOrdinal("intGLAsset"))) ? "" : reader.GetString(reader.GetOrdinal("intGLAsset"));
                            tblInv.intGLRevenue = (reader.IsDBNull(reader.GetOrdinal("intGLRevenue"))) ? "" : reader.GetString(reader.GetOrdinal("intGLRevenue"));
                            tblInv.intGLExpCOGS = (reader.IsDBNull(reader.GetOrdinal("intGLExpCOGS"))) ? "" : reader.GetString(reader.GetOrdinal("intGLExpCOGS"));
                            tblInv.intGLVariance = (reader.IsDBNull(reader.GetOrdinal("intGLVariance"))) ? "" : reader.GetString(reader.GetOrdinal("intGLVariance"));
                            // strCategory is read from the same column again, so the value set
                            // earlier is written back unchanged.
                            tblInv.strCategory = (reader.IsDBNull(reader.GetOrdinal("strCategory"))) ? "" : reader.GetString(reader.GetOrdinal("strCategory"));
                            // strDesc is assigned from the same column several times in this
                            // block. Every read yields the same string for the row, so the field
                            // ends with that one value.
                            tblInv.strDesc = (reader.IsDBNull(reader.GetOrdinal("strDesc"))) ? "" : reader.GetString(reader.GetOrdinal("strDesc"));
                            // bitInactive is reassigned from the same column here and twice more
                            // below. The final value is always that column's value, with false for
                            // NULL.
                            tblInv.bitInactive = (reader.IsDBNull(reader.GetOrdinal("bitInactive"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInactive"));
                            // The margin is stored exactly as returned, with no scaling to or from
                            // a fraction. NULL gives 0m.
                            tblInv.decMinMarginPerc = (reader.IsDBNull(reader.GetOrdinal("decMinMarginPerc"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decMinMarginPerc"));
                            tblInv.bitUseMinMarginPerc = (reader.IsDBNull(reader.GetOrdinal("bitUseMinMarginPerc"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitUseMinMarginPerc"));
                            // Read with GetInt32 despite the percentage in the name, so the column
                            // must be int. NULL becomes 0.
                            tblInv.intAlertOnMinMarginPerc = (reader.IsDBNull(reader.GetOrdinal("intAlertOnMinMarginPerc"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intAlertOnMinMarginPerc"));
                            tblInv.strInvNumConv = (reader.IsDBNull(reader.GetOrdinal("strInvNumConv"))) ? "" : reader.GetString(reader.GetOrdinal("strInvNumConv"));
                            tblInv.strDesc = (reader.IsDBNull(reader.GetOrdinal("strDesc"))) ? "" : reader.GetString(reader.GetOrdinal("strDesc"));
                            // intType is read again with GetString. The column must still be a
                            // character type, and the value matches the earlier read.
                            tblInv.intType = (reader.IsDBNull(reader.GetOrdinal("intType"))) ? "" : reader.GetString(reader.GetOrdinal("intType"));
                            tblInv.bitAllowHyphens = (reader.IsDBNull(reader.GetOrdinal("bitAllowHyphens"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitAllowHyphens"));
                            // Each of the four segment groups reads the same five columns with a
                            // different number: the enabled and checked flags, name, attribute and
                            // places. NULLs default to false, "", 0 and 0.
                            tblInv.bitSeg1Enabled = (reader.IsDBNull(reader.GetOrdinal("bitSeg1Enabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitSeg1Enabled"));
                            tblInv.bitSeg1Checked = (reader.IsDBNull(reader.GetOrdinal("bitSeg1Checked"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitSeg1Checked"));
                            tblInv.strSeg1Name = (reader.IsDBNull(reader.GetOrdinal("strSeg1Name"))) ? "" : reader.GetString(reader.GetOrdinal("strSeg1Name"));
                            // GetInt32 requires an int column for both attribute and places. A
                            // tinyint column throws InvalidCastException instead of widening.
                            tblInv.intSeg1Attribute = (reader.IsDBNull(reader.GetOrdinal("intSeg1Attribute"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intSeg1Attribute"));
                            tblInv.intSeg1Places = (reader.IsDBNull(reader.GetOrdinal("intSeg1Places"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intSeg1Places"));
                            tblInv.bitSeg2Enabled = (reader.IsDBNull(reader.GetOrdinal("bitSeg2Enabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitSeg2Enabled"));
                            tblInv.bitSeg2Checked = (reader.IsDBNull(reader.GetOrdinal("bitSeg2Checked"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitSeg2Checked"));
                            tblInv.strSeg2Name = (reader.IsDBNull(reader.GetOrdinal("strSeg2Name"))) ? "" : reader.GetString(reader.GetOrdinal("strSeg2Name"));
                            tblInv.intSeg2Attribute = (reader.IsDBNull(reader.GetOrdinal("intSeg2Attribute"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intSeg2Attribute"));
                            tblInv.intSeg2Places = (reader.IsDBNull(reader.GetOrdinal("intSeg2Places"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intSeg2Places"));
                            tblInv.bitSeg3Enabled = (reader.IsDBNull(reader.GetOrdinal("bitSeg3Enabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitSeg3Enabled"));
                            tblInv.bitSeg3Checked = (reader.IsDBNull(reader.GetOrdinal("bitSeg3Checked"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitSeg3Checked"));
                            tblInv.strSeg3Name = (reader.IsDBNull(reader.GetOrdinal("strSeg3Name"))) ? "" : reader.GetString(reader.GetOrdinal("strSeg3Name"));
                            tblInv.intSeg3Attribute = (reader.IsDBNull(reader.GetOrdinal("intSeg3Attribute"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intSeg3Attribute"));
                            tblInv.intSeg3Places = (reader.IsDBNull(reader.GetOrdinal("intSeg3Places"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intSeg3Places"));
                            tblInv.bitSeg4Enabled = (reader.IsDBNull(reader.GetOrdinal("bitSeg4Enabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitSeg4Enabled"));
                            tblInv.bitSeg4Checked = (reader.IsDBNull(reader.GetOrdinal("bitSeg4Checked"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitSeg4Checked"));
                            tblInv.strSeg4Name = (reader.IsDBNull(reader.GetOrdinal("strSeg4Name"))) ? "" : reader.GetString(reader.GetOrdinal("strSeg4Name"));
                            tblInv.intSeg4Attribute = (reader.IsDBNull(reader.GetOrdinal("intSeg4Attribute"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intSeg4Attribute"));
                            tblInv.intSeg4Places = (reader.IsDBNull(reader.GetOrdinal("intSeg4Places"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intSeg4Places"));
                            // This is the fourth read of bitInactive. It gives the same value, so
                            // the field's result is unchanged.
                            tblInv.bitInactive = (reader.IsDBNull(reader.GetOrdinal("bitInactive"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInactive"));
                            tblInv.bitDefault = (reader.IsDBNull(reader.GetOrdinal("bitDefault"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitDefault"));
                            // strInvSerialType is read again from the same column. It repeats the
                            // value already assigned and does not change bitInvSerialType.
                            tblInv.strInvSerialType = (reader.IsDBNull(reader.GetOrdinal("strInvSerialType"))) ? "" : reader.GetString(reader.GetOrdinal("strInvSerialType"));
                            tblInv.strDesc = (reader.IsDBNull(reader.GetOrdinal("strDesc"))) ? "" : reader.GetString(reader.GetOrdinal("strDesc"));
                            // bitMethod is a plain bit read. Its meaning is not interpreted here,
                            // and it does not influence how any other field is read.
                            tblInv.bitMethod = (reader.IsDBNull(reader.GetOrdinal("bitMethod"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitMethod"));
                            // intMin and intMax are copied independently with no check that min
                            // does not exceed max. A row with both NULL loads as 0 and 0.
                            tblInv.intMin = (reader.IsDBNull(reader.GetOrdinal("intMin"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intMin"));
                            tblInv.intMax = (reader.IsDBNull(reader.GetOrdinal("intMax"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intMax"));
                            // intFormat is taken as a raw int. No range check or mapping to named
                            // values happens here.
                            tblInv.intFormat = (reader.IsDBNull(reader.GetOrdinal("intFormat"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intFormat"));
                            tblInv.bitPrintInv = (reader.IsDBNull(reader.GetOrdinal("bitPrintInv"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitPrintInv"));
                            tblInv.bitInactive = (reader.IsDBNull(reader.GetOrdinal("bitInactive"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitInactive"));
                            // intType is read a third time from the same column. The
                            // character-type requirement and the value are the same as before.
                            tblInv.intType = (reader.IsDBNull(reader.GetOrdinal("intType"))) ? "" : reader.GetString(reader.GetOrdinal("intType"));
                            tblInv.bitTrackExpiryDate = (reader.IsDBNull(reader.GetOrdinal("bitTrackExpiryDate"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitTrackExpiryDate"));
                            // The eight intExpiryDateAuth columns are each read with GetInt32 and
                            // default to 0 on NULL. None of them depends on bitTrackExpiryDate.
                            tblInv.intExpiryDateAuthGRV = (reader.IsDBNull(reader.GetOrdinal("intExpiryDateAuthGRV"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intExpiryDateAuthGRV"));
                            tblInv.intExpiryDateAuthPI = (reader.IsDBNull(reader.GetOrdinal("intExpiryDateAuthPI"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intExpiryDateAuthPI"));
                            tblInv.intExpiryDateAuthDN = (reader.IsDBNull(reader.GetOrdinal("intExpiryDateAuthDN"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intExpiryDateAuthDN"));
                            tblInv.intExpiryDateAuthSI = (reader.IsDBNull(reader.GetOrdinal("intExpiryDateAuthSI"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intExpiryDateAuthSI"));
                            tblInv.intExpiryDateAuthCN = (reader.IsDBNull(reader.GetOrdinal("intExpiryDateAuthCN"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intExpiryDateAuthCN"));
                            tblInv.intExpiryDateAuthAD = (reader.IsDBNull(reader.GetOrdinal("intExpiryDateAuthAD"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intExpiryDateAuthAD"));
                            tblInv.intExpiryDateAuthAS = (reader.IsDBNull(reader.GetOrdinal("intExpiryDateAuthAS"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intExpiryDateAuthAS"));
                            tblInv.intExpiryDateAuthTR = (reader.IsDBNull(reader.GetOrdinal("intExpiryDateAuthTR"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intExpiryDateAuthTR"));
                            // The breakdown flag and the strBCFlag string are read independently.
                            // Nothing here checks that the five barcode part groups below are
                            // consistent with them.
                            tblInv.bitBCBreakdown = (reader.IsDBNull(reader.GetOrdinal("bitBCBreakdown"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitBCBreakdown"));
                            // strBCFlag is copied as stored. An empty string and NULL both end up
                            // as "".
                            tblInv.strBCFlag = (reader.IsDBNull(reader.GetOrdinal("strBCFlag"))) ? "" : reader.GetString(reader.GetOrdinal("strBCFlag"));
                            tblInv.bitBC1Enabled = (reader.IsDBNull(reader.GetOrdinal("bitBC1Enabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitBC1Enabled"));
                            tblInv.strBC1Type = (reader.IsDBNull(reader.GetOrdinal("strBC1Type"))) ? "" : reader.GetString(reader.GetOrdinal("strBC1Type"));
                            // GetByte expects a tinyint column, so positions are limited to 0-255;
                            // NULL becomes 0.
                            tblInv.intBC1StartPos = (reader.IsDBNull(reader.GetOrdinal("intBC1StartPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC1StartPos"));
                            // Start and end positions are copied independently, with no check that
                            // start is not greater than end. A group with both NULL loads as 0 and
                            // 0.
                            tblInv.intBC1EndPos = (reader.IsDBNull(reader.GetOrdinal("intBC1EndPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC1EndPos"));
                            tblInv.bitBC2Enabled = (reader.IsDBNull(reader.GetOrdinal("bitBC2Enabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitBC2Enabled"));
                            tblInv.strBC2Type = (reader.IsDBNull(reader.GetOrdinal("strBC2Type"))) ? "" : reader.GetString(reader.GetOrdinal("strBC2Type"));
                            // The second to fifth barcode groups follow the same four-column
                            // pattern as the first. A NULL type gives "", and NULL positions give
                            // (byte)0.
                            tblInv.intBC2StartPos = (reader.IsDBNull(reader.GetOrdinal("intBC2StartPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC2StartPos"));
                            tblInv.intBC2EndPos = (reader.IsDBNull(reader.GetOrdinal("intBC2EndPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC2EndPos"));
                            tblInv.bitBC3Enabled = (reader.IsDBNull(reader.GetOrdinal("bitBC3Enabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitBC3Enabled"));
                            tblInv.strBC3Type = (reader.IsDBNull(reader.GetOrdinal("strBC3Type"))) ? "" : reader.GetString(reader.GetOrdinal("strBC3Type"));
                            tblInv.intBC3StartPos = (reader.IsDBNull(reader.GetOrdinal("intBC3StartPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC3StartPos"));
                            tblInv.intBC3EndPos = (reader.IsDBNull(reader.GetOrdinal("intBC3EndPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC3EndPos"));
                            tblInv.bitBC4Enabled = (reader.IsDBNull(reader.GetOrdinal("bitBC4Enabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitBC4Enabled"));
                            tblInv.strBC4Type = (reader.IsDBNull(reader.GetOrdinal("strBC4Type"))) ? "" : reader.GetString(reader.GetOrdinal("strBC4Type"));
                            tblInv.intBC4StartPos = (reader.IsDBNull(reader.GetOrdinal("intBC4StartPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC4StartPos"));
                            tblInv.intBC4EndPos = (reader.IsDBNull(reader.GetOrdinal("intBC4EndPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC4EndPos"));
                            tblInv.bitBC5Enabled = (reader.IsDBNull(reader.GetOrdinal("bitBC5Enabled"))) ? false : reader.GetBoolean(reader.GetOrdinal("bitBC5Enabled"));
                            tblInv.strBC5Type = (reader.IsDBNull(reader.GetOrdinal("strBC5Type"))) ? "" : reader.GetString(reader.GetOrdinal("strBC5Type"));
                            tblInv.intBC5StartPos = (reader.IsDBNull(reader.GetOrdinal("intBC5StartPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC5StartPos"));
                            // Because these positions are read with GetByte, a smallint column
                            // throws InvalidCastException instead of narrowing. This applies even
                            // when the stored value would fit in 0-255.
                            tblInv.intBC5EndPos = (reader.IsDBNull(reader.GetOrdinal("intBC5EndPos"))) ? (byte)0 : reader.GetByte(reader.GetOrdinal("intBC5EndPos"));
                            // strVoucherCode is read again from the same column, so the value set
                            // earlier is written back unchanged.
                            tblInv.strVoucherCode = (reader.IsDBNull(reader.GetOrdinal("strVoucherCode"))) ? "" : reader.GetString(reader.GetOrdinal("strVoucherCode"));
                            // strDescription is a different column from strDesc. Both names must
                            // be present in the result set, and each is read separately.
                            tblInv.strDescription = (reader.IsDBNull(reader.GetOrdinal("strDescription"))) ? "" : reader.GetString(reader.GetOrdinal("strDescription"));
                            tblInv.strWindow = (reader.IsDBNull(reader.GetOrdinal("strWindow"))) ? "" : reader.GetString(reader.GetOrdinal("strWindow"));
                            tblInv.strValue = (reader.IsDBNull(reader.GetOrdinal("strValue"))) ? "" : reader.GetString(reader.GetOrdinal("strValue"));
                            // A NULL retail value loads as 0m, the same as a stored zero.
                            tblInv.decRetailValue = (reader.IsDBNull(reader.GetOrdinal("decRetailValue"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decRetailValue"));
                            tblInv.strVendorName = (reader.IsDBNull(reader.GetOrdinal("strVendorName"))) ? "" : reader.GetString(reader.GetOrdinal("strVendorName"));
                            // Read with GetInt32, so the column must be int whatever its name
                            // suggests. NULL becomes 0.
                            tblInv.intDecimalQuantity = (reader.IsDBNull(reader.GetOrdinal("intDecimalQuantity"))) ? 0 : reader.GetInt32(reader.GetOrdinal("intDecimalQuantity"));
                            tblInv.decSumManuf = (reader.IsDBNull(reader.GetOrdinal("decSumManuf"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decSumManuf"));
                            // This is the last column read. Columns are looked up by name, so
                            // their order in the result set does not matter, and any extra columns
                            // the procedure returns are ignored.
                            tblInv.decMovingAvgCost = (reader.IsDBNull(reader.GetOrdinal("decMovingAvgCost"))) ? 0m : reader.GetDecimal(reader.GetOrdinal("decMovingAvgCost"));

                            // Rows are added in the order the procedure returns them; no sorting
                            // or de-duplication happens here.
                            returnList.Add(tblInv);
                        }
                    }
                }
            }
            // The list is returned only after the reader, command and connection have been
            // disposed. The caller receives fully loaded objects that no longer depend on the
            // connection.
            return returnList;
        }
    }
}
