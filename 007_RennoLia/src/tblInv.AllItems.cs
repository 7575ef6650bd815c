/*
 * Loads every row returned by the stored procedure GetAlltblInv into a list of tblInv objects, one
 * object per row. GettblInv opens a SQL Server connection, runs the procedure with no parameters,
 * and reads the result forward once with a SqlDataReader. For each row it copies each named column
 * into the member of the same name on a new tblInv, using an empty string, zero, false or the
 * current time when the column is NULL. The connection, command and reader sit in nested using
 * blocks, so they are disposed in reverse order when the loop ends or an exception escapes.
 * Nothing is kept between calls, and each call builds and returns a fresh list.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.SqlClient;
using System.Configuration;

namespace RennoLia
{
    public partial class tblInv
    {
        /// <summary>
        /// Returns an empty list, never null, when the procedure yields no rows; otherwise the list
        /// holds one object per row in the order the reader delivers them. The method neither reads
        /// nor changes the instance it is called on, because every assignment below targets the
        /// local object, so any tblInv, even a freshly constructed one, can serve as the receiver.
        /// Any exception from opening the connection, running the procedure or reading a column
        /// propagates to the caller, and the partly filled list is lost with it.
        /// </summary>
        public List<tblInv> GettblInv()
        {
            // The list is created before any database work, so it is the single container for the
            // result, and it is handed back only after the reader has been fully consumed.
            List<tblInv> lst = new List<tblInv>();

            ConnectionStringSettings settings = ConfigurationManager.ConnectionStrings["ProvString"];

            // The connection string is taken from staticSettings.CnnString each time the method
            // runs. The using block closes and disposes the connection even when an exception
            // leaves the block, so a failure partway through the rows does not leave a connection
            // open.
            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                // ExecuteReader needs an open connection. Opening it here means a bad connection
                // string or an unreachable server fails at this point, before the command is
                // built.
                cnn.Open();
                // CreateCommand binds the command to cnn. No transaction is attached and
                // CommandTimeout is left unchanged, so the provider's default timeout applies to
                // the procedure call.
                using (SqlCommand command = cnn.CreateCommand())
                {
                    // With CommandType.StoredProcedure, CommandText is treated as a procedure name
                    // rather than as SQL text. Since no parameters are added, the procedure must
                    // either take none or supply a default for every parameter it declares, or the
                    // call fails.
                    command.CommandType = System.Data.CommandType.StoredProcedure;
                    // The square brackets quote the procedure name as an identifier. The name must
                    // match the procedure in the database the connection string points at.
                    command.CommandText = "[GetAlltblInv]";
                    // The reader is forward-only, so each column has to be read while the reader
                    // is positioned on its row. It is disposed before the command and the
                    // connection because of the nesting order of the using blocks. Only the first
                    // result set is read; any further result sets the procedure returns are
                    // ignored.
                    using (SqlDataReader dr = command.ExecuteReader())
                    {
                        // Read advances to the next row and returns false once the rows run out.
                        // If the procedure returns no rows, it returns false on the first call,
                        // the loop body never runs, and the empty list is returned.
                        while (dr.Read())
                        {
                            // The local variable shares its name with the type, and all the member
                            // assignments below go to this new object, not to the receiver of the
                            // method. Creating one object per row keeps the list entries
                            // independent, so changing one entry after the call does not affect
                            // another.
                            tblInv tblInv = new tblInv();
                            // Every block follows the same pattern. GetOrdinal finds the column by
                            // name and throws IndexOutOfRangeException if the procedure did not
                            // return it. IsDBNull tests for NULL, and a typed getter reads the
                            // value without any conversion, throwing InvalidCastException on a
                            // type mismatch. Because columns are found by name, their order in the
                            // result does not matter, but every name must be present. For example,
                            // a NULL strPartNumber becomes "", and a value such as AB-100 is
                            // copied as it stands.
                            if (!dr.IsDBNull(dr.GetOrdinal("strPartNumber")))
                                tblInv.strPartNumber = dr.GetString(dr.GetOrdinal("strPartNumber"));
                            else
                                tblInv.strPartNumber = "";

                            // This is the first of several assignments to strDesc from the same
                            // column. Each later one overwrites this value with the same column's
                            // value for the same row, so the object ends up with what the last
                            // assignment reads.
                            if (!dr.IsDBNull(dr.GetOrdinal("strDesc")))
                                tblInv.strDesc = dr.GetString(dr.GetOrdinal("strDesc"));
                            else
                                tblInv.strDesc = "";

                            // intType is read with GetString, so the column must come back as a
                            // character type. An integer column here would throw
                            // InvalidCastException instead of being converted.
                            if (!dr.IsDBNull(dr.GetOrdinal("intType")))
                                tblInv.intType = dr.GetString(dr.GetOrdinal("intType"));
                            else
                                tblInv.intType = "";

                            // strCategory is assigned again further down from the same column; the
                            // later assignment is the one that determines the stored value.
                            if (!dr.IsDBNull(dr.GetOrdinal("strCategory")))
                                tblInv.strCategory = dr.GetString(dr.GetOrdinal("strCategory"));
                            else
                                tblInv.strCategory = "";

                            // strAcctSet is also assigned a second time later from the same
                            // column, with the same NULL-to-empty rule.
                            if (!dr.IsDBNull(dr.GetOrdinal("strAcctSet")))
                                tblInv.strAcctSet = dr.GetString(dr.GetOrdinal("strAcctSet"));
                            else
                                tblInv.strAcctSet = "";

                            // intExpAcct is read with GetString like intType, so the column must
                            // be a string type despite the prefix of its name.
                            if (!dr.IsDBNull(dr.GetOrdinal("intExpAcct")))
                                tblInv.intExpAcct = dr.GetString(dr.GetOrdinal("intExpAcct"));
                            else
                                tblInv.intExpAcct = "";

                            // GetDecimal requires the column to arrive as a decimal value; a float
                            // column would throw rather than convert. Mapping NULL to 0 means that
                            // after loading, a missing cost and a real cost of zero look the same.
                            if (!dr.IsDBNull(dr.GetOrdinal("decCostOnPO")))
                                tblInv.decCostOnPO = dr.GetDecimal(dr.GetOrdinal("decCostOnPO"));
                            else
                                tblInv.decCostOnPO = 0;

                            // A NULL bit becomes false, so NULL and an explicit 0 cannot be told
                            // apart once the object is built.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitUseLPPOnPO")))
                                tblInv.bitUseLPPOnPO = dr.GetBoolean(dr.GetOrdinal("bitUseLPPOnPO"));
                            else
                                tblInv.bitUseLPPOnPO = false;

                            // GetInt32 needs an int column exactly; smallint, tinyint or bigint
                            // columns throw InvalidCastException even if the value would fit.
                            if (!dr.IsDBNull(dr.GetOrdinal("intReorderQty")))
                                tblInv.intReorderQty = dr.GetInt32(dr.GetOrdinal("intReorderQty"));
                            else
                                tblInv.intReorderQty = 0;

                            // Unit names default to "" when NULL, so code that reads strBuyUnit or
                            // strStockUnit can rely on a non-null string.
                            if (!dr.IsDBNull(dr.GetOrdinal("strBuyUnit")))
                                tblInv.strBuyUnit = dr.GetString(dr.GetOrdinal("strBuyUnit"));
                            else
                                tblInv.strBuyUnit = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strStockUnit")))
                                tblInv.strStockUnit = dr.GetString(dr.GetOrdinal("strStockUnit"));
                            else
                                tblInv.strStockUnit = "";

                            // decBuyToStock defaults to 0 on NULL. Any caller that divides by this
                            // member receives zero for such rows and must handle it.
                            if (!dr.IsDBNull(dr.GetOrdinal("decBuyToStock")))
                                tblInv.decBuyToStock = dr.GetDecimal(dr.GetOrdinal("decBuyToStock"));
                            else
                                tblInv.decBuyToStock = 0;

                            // NULL falls back to false, the same as an explicit 0 in the column.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitAllowPriceChg")))
                                tblInv.bitAllowPriceChg = dr.GetBoolean(dr.GetOrdinal("bitAllowPriceChg"));
                            else
                                tblInv.bitAllowPriceChg = false;

                            // A NULL date becomes DateTime.Now, the local clock at the moment this
                            // row is read, not a fixed sentinel. For example, two rows with NULL
                            // here read a few milliseconds apart get slightly different times, and
                            // neither can be told apart from a genuinely recorded date.
                            if (!dr.IsDBNull(dr.GetOrdinal("dteDateLastSale")))
                                tblInv.dteDateLastSale = dr.GetDateTime(dr.GetOrdinal("dteDateLastSale"));
                            else
                                tblInv.dteDateLastSale = DateTime.Now;

                            // dteLastPurchase uses the same current-time fallback, taken
                            // separately from the one above, so the two fields of one row can
                            // differ by a few ticks when both are NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("dteLastPurchase")))
                                tblInv.dteLastPurchase = dr.GetDateTime(dr.GetOrdinal("dteLastPurchase"));
                            else
                                tblInv.dteLastPurchase = DateTime.Now;

                            // decLastPPUnit defaults to 0 when NULL, in the same way as the other
                            // decimal members.
                            if (!dr.IsDBNull(dr.GetOrdinal("decLastPPUnit")))
                                tblInv.decLastPPUnit = dr.GetDecimal(dr.GetOrdinal("decLastPPUnit"));
                            else
                                tblInv.decLastPPUnit = 0;

                            // dteLastUpdated also falls back to the current local time when NULL,
                            // evaluated again at this point.
                            if (!dr.IsDBNull(dr.GetOrdinal("dteLastUpdated")))
                                tblInv.dteLastUpdated = dr.GetDateTime(dr.GetOrdinal("dteLastUpdated"));
                            else
                                tblInv.dteLastUpdated = DateTime.Now;

                            // bitUseBOM and intBOMQty are read independently; a NULL in either
                            // gives false or 0 without regard to the other.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitUseBOM")))
                                tblInv.bitUseBOM = dr.GetBoolean(dr.GetOrdinal("bitUseBOM"));
                            else
                                tblInv.bitUseBOM = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("intBOMQty")))
                                tblInv.intBOMQty = dr.GetInt32(dr.GetOrdinal("intBOMQty"));
                            else
                                tblInv.intBOMQty = 0;

                            // strAddInfo defaults to "" when NULL, the same rule as the other
                            // string columns.
                            if (!dr.IsDBNull(dr.GetOrdinal("strAddInfo")))
                                tblInv.strAddInfo = dr.GetString(dr.GetOrdinal("strAddInfo"));
                            else
                                tblInv.strAddInfo = "";

                            // bitInactive is assigned again several times below from the same
                            // column. Each time it reads the same value for the row, so the result
                            // is unchanged by the repeats.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                                tblInv.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            else
                                tblInv.bitInactive = false;

                            // The run of decSum columns that starts here is read with GetDecimal,
                            // and each maps NULL to 0. A sum that is NULL in the database is
                            // therefore indistinguishable from a sum of zero on the loaded object.
                            if (!dr.IsDBNull(dr.GetOrdinal("decSumAvail")))
                                tblInv.decSumAvail = dr.GetDecimal(dr.GetOrdinal("decSumAvail"));
                            else
                                tblInv.decSumAvail = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumAlloc")))
                                tblInv.decSumAlloc = dr.GetDecimal(dr.GetOrdinal("decSumAlloc"));
                            else
                                tblInv.decSumAlloc = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumOnHand")))
                                tblInv.decSumOnHand = dr.GetDecimal(dr.GetOrdinal("decSumOnHand"));
                            else
                                tblInv.decSumOnHand = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumValue")))
                                tblInv.decSumValue = dr.GetDecimal(dr.GetOrdinal("decSumValue"));
                            else
                                tblInv.decSumValue = 0;

                            // decSumOnOrder follows the same decimal pattern, with NULL becoming
                            // 0.
                            if (!dr.IsDBNull(dr.GetOrdinal("decSumOnOrder")))
                                tblInv.decSumOnOrder = dr.GetDecimal(dr.GetOrdinal("decSumOnOrder"));
                            else
                                tblInv.decSumOnOrder = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumOpenQty")))
                                tblInv.decSumOpenQty = dr.GetDecimal(dr.GetOrdinal("decSumOpenQty"));
                            else
                                tblInv.decSumOpenQty = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumOpenValue")))
                                tblInv.decSumOpenValue = dr.GetDecimal(dr.GetOrdinal("decSumOpenValue"));
                            else
                                tblInv.decSumOpenValue = 0;

                            // The year-start value and quantity are separate columns, each
                            // defaulting to 0 on its own.
                            if (!dr.IsDBNull(dr.GetOrdinal("decSumValYearStart")))
                                tblInv.decSumValYearStart = dr.GetDecimal(dr.GetOrdinal("decSumValYearStart"));
                            else
                                tblInv.decSumValYearStart = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumQtyYearStart")))
                                tblInv.decSumQtyYearStart = dr.GetDecimal(dr.GetOrdinal("decSumQtyYearStart"));
                            else
                                tblInv.decSumQtyYearStart = 0;

                            // The year-to-date and last-year amounts are read separately; nothing
                            // here checks that one is consistent with the other.
                            if (!dr.IsDBNull(dr.GetOrdinal("decSumAmtSoldYTD")))
                                tblInv.decSumAmtSoldYTD = dr.GetDecimal(dr.GetOrdinal("decSumAmtSoldYTD"));
                            else
                                tblInv.decSumAmtSoldYTD = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumAmtSoldLY")))
                                tblInv.decSumAmtSoldLY = dr.GetDecimal(dr.GetOrdinal("decSumAmtSoldLY"));
                            else
                                tblInv.decSumAmtSoldLY = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumQtySoldYTD")))
                                tblInv.decSumQtySoldYTD = dr.GetDecimal(dr.GetOrdinal("decSumQtySoldYTD"));
                            else
                                tblInv.decSumQtySoldYTD = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumQtySoldLY")))
                                tblInv.decSumQtySoldLY = dr.GetDecimal(dr.GetOrdinal("decSumQtySoldLY"));
                            else
                                tblInv.decSumQtySoldLY = 0;

                            // The COGS totals use the same decimal read and zero default as the
                            // sums above.
                            if (!dr.IsDBNull(dr.GetOrdinal("decSumCOGSYTD")))
                                tblInv.decSumCOGSYTD = dr.GetDecimal(dr.GetOrdinal("decSumCOGSYTD"));
                            else
                                tblInv.decSumCOGSYTD = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("decSumCOGSLY")))
                                tblInv.decSumCOGSLY = dr.GetDecimal(dr.GetOrdinal("decSumCOGSLY"));
                            else
                                tblInv.decSumCOGSLY = 0;

                            // GetInt64 requires a bigint column. An int column throws
                            // InvalidCastException here even though its value would fit in a long,
                            // so the column type and this getter must stay matched.
                            if (!dr.IsDBNull(dr.GetOrdinal("intSumNumTransYTD")))
                                tblInv.intSumNumTransYTD = dr.GetInt64(dr.GetOrdinal("intSumNumTransYTD"));
                            else
                                tblInv.intSumNumTransYTD = 0;

                            // intSumNumTransLY uses GetInt64 as well, so the same bigint
                            // requirement applies to this column.
                            if (!dr.IsDBNull(dr.GetOrdinal("intSumNumTransLY")))
                                tblInv.intSumNumTransLY = dr.GetInt64(dr.GetOrdinal("intSumNumTransLY"));
                            else
                                tblInv.intSumNumTransLY = 0;

                            // bitAutoBuild maps NULL to false, like every other bit column in this
                            // method.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitAutoBuild")))
                                tblInv.bitAutoBuild = dr.GetBoolean(dr.GetOrdinal("bitAutoBuild"));
                            else
                                tblInv.bitAutoBuild = false;

                            // strField1 through strField6 are six independent columns, each
                            // defaulting to "" when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("strField1")))
                                tblInv.strField1 = dr.GetString(dr.GetOrdinal("strField1"));
                            else
                                tblInv.strField1 = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strField2")))
                                tblInv.strField2 = dr.GetString(dr.GetOrdinal("strField2"));
                            else
                                tblInv.strField2 = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strField3")))
                                tblInv.strField3 = dr.GetString(dr.GetOrdinal("strField3"));
                            else
                                tblInv.strField3 = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strField4")))
                                tblInv.strField4 = dr.GetString(dr.GetOrdinal("strField4"));
                            else
                                tblInv.strField4 = "";

                            // strField5 follows the same pattern as the other generic string
                            // fields.
                            if (!dr.IsDBNull(dr.GetOrdinal("strField5")))
                                tblInv.strField5 = dr.GetString(dr.GetOrdinal("strField5"));
                            else
                                tblInv.strField5 = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strField6")))
                                tblInv.strField6 = dr.GetString(dr.GetOrdinal("strField6"));
                            else
                                tblInv.strField6 = "";

                            // strBarCode and strBarCode2 below are separate columns; a NULL in one
                            // does not affect the other.
                            if (!dr.IsDBNull(dr.GetOrdinal("strBarCode")))
                                tblInv.strBarCode = dr.GetString(dr.GetOrdinal("strBarCode"));
                            else
                                tblInv.strBarCode = "";

                            // decStandardCost defaults to 0 when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("decStandardCost")))
                                tblInv.decStandardCost = dr.GetDecimal(dr.GetOrdinal("decStandardCost"));
                            else
                                tblInv.decStandardCost = 0;

                            // strBinLoc defaults to "" when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("strBinLoc")))
                                tblInv.strBinLoc = dr.GetString(dr.GetOrdinal("strBinLoc"));
                            else
                                tblInv.strBinLoc = "";

                            // bitItemNumConvUsed is read as a boolean and is independent of
                            // strInvNumConv, which is read further down.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitItemNumConvUsed")))
                                tblInv.bitItemNumConvUsed = dr.GetBoolean(dr.GetOrdinal("bitItemNumConvUsed"));
                            else
                                tblInv.bitItemNumConvUsed = false;

                            // strSellUnit, strSellStockUnit and decSellFromStock are separate
                            // columns; a NULL factor gives 0 even when both unit names are
                            // present.
                            if (!dr.IsDBNull(dr.GetOrdinal("strSellUnit")))
                                tblInv.strSellUnit = dr.GetString(dr.GetOrdinal("strSellUnit"));
                            else
                                tblInv.strSellUnit = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strSellStockUnit")))
                                tblInv.strSellStockUnit = dr.GetString(dr.GetOrdinal("strSellStockUnit"));
                            else
                                tblInv.strSellStockUnit = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("decSellFromStock")))
                                tblInv.decSellFromStock = dr.GetDecimal(dr.GetOrdinal("decSellFromStock"));
                            else
                                tblInv.decSellFromStock = 0;

                            // strItemSegment1 to strItemSegment4 each default to "" when NULL.
                            // Nothing here checks them against the segment settings read later.
                            if (!dr.IsDBNull(dr.GetOrdinal("strItemSegment1")))
                                tblInv.strItemSegment1 = dr.GetString(dr.GetOrdinal("strItemSegment1"));
                            else
                                tblInv.strItemSegment1 = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strItemSegment2")))
                                tblInv.strItemSegment2 = dr.GetString(dr.GetOrdinal("strItemSegment2"));
                            else
                                tblInv.strItemSegment2 = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strItemSegment3")))
                                tblInv.strItemSegment3 = dr.GetString(dr.GetOrdinal("strItemSegment3"));
                            else
                                tblInv.strItemSegment3 = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strItemSegment4")))
                                tblInv.strItemSegment4 = dr.GetString(dr.GetOrdinal("strItemSegment4"));
                            else
                                tblInv.strItemSegment4 = "";

                            // strInvNumConv is read again further down from the same column, with
                            // the same NULL-to-empty rule.
                            if (!dr.IsDBNull(dr.GetOrdinal("strInvNumConv")))
                                tblInv.strInvNumConv = dr.GetString(dr.GetOrdinal("strInvNumConv"));
                            else
                                tblInv.strInvNumConv = "";

                            // bitInvSerialType is a boolean column, while strInvSerialType below
                            // is a separate string column that shares most of the name. Each is
                            // read with its own getter.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitInvSerialType")))
                                tblInv.bitInvSerialType = dr.GetBoolean(dr.GetOrdinal("bitInvSerialType"));
                            else
                                tblInv.bitInvSerialType = false;

                            // strInvSerialType is assigned a second time later from the same
                            // column.
                            if (!dr.IsDBNull(dr.GetOrdinal("strInvSerialType")))
                                tblInv.strInvSerialType = dr.GetString(dr.GetOrdinal("strInvSerialType"));
                            else
                                tblInv.strInvSerialType = "";

                            // decRepairCharge defaults to 0 when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("decRepairCharge")))
                                tblInv.decRepairCharge = dr.GetDecimal(dr.GetOrdinal("decRepairCharge"));
                            else
                                tblInv.decRepairCharge = 0;

                            // strBarCode2 defaults to "" when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("strBarCode2")))
                                tblInv.strBarCode2 = dr.GetString(dr.GetOrdinal("strBarCode2"));
                            else
                                tblInv.strBarCode2 = "";

                            // bitVoucherEnabled defaults to false, and strVoucherCode just below
                            // is read regardless of it.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitVoucherEnabled")))
                                tblInv.bitVoucherEnabled = dr.GetBoolean(dr.GetOrdinal("bitVoucherEnabled"));
                            else
                                tblInv.bitVoucherEnabled = false;

                            // strVoucherCode is read again near the end of the method from the
                            // same column.
                            if (!dr.IsDBNull(dr.GetOrdinal("strVoucherCode")))
                                tblInv.strVoucherCode = dr.GetString(dr.GetOrdinal("strVoucherCode"));
                            else
                                tblInv.strVoucherCode = "";

                            // decDefSaleQty maps NULL to 0.
                            if (!dr.IsDBNull(dr.GetOrdinal("decDefSaleQty")))
                                tblInv.decDefSaleQty = dr.GetDecimal(dr.GetOrdinal("decDefSaleQty"));
                            else
                                tblInv.decDefSaleQty = 0;

                            // strExtendedDesc defaults to "" when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("strExtendedDesc")))
                                tblInv.strExtendedDesc = dr.GetString(dr.GetOrdinal("strExtendedDesc"));
                            else
                                tblInv.strExtendedDesc = "";

                            // The bitInvExtDescOn flags that follow are separate boolean columns,
                            // one per suffix, each defaulting to false on its own.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitInvExtDescOnSI")))
                                tblInv.bitInvExtDescOnSI = dr.GetBoolean(dr.GetOrdinal("bitInvExtDescOnSI"));
                            else
                                tblInv.bitInvExtDescOnSI = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitInvExtDescOnSO")))
                                tblInv.bitInvExtDescOnSO = dr.GetBoolean(dr.GetOrdinal("bitInvExtDescOnSO"));
                            else
                                tblInv.bitInvExtDescOnSO = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitInvExtDescOnSQ")))
                                tblInv.bitInvExtDescOnSQ = dr.GetBoolean(dr.GetOrdinal("bitInvExtDescOnSQ"));
                            else
                                tblInv.bitInvExtDescOnSQ = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitInvExtDescOnSFHQ")))
                                tblInv.bitInvExtDescOnSFHQ = dr.GetBoolean(dr.GetOrdinal("bitInvExtDescOnSFHQ"));
                            else
                                tblInv.bitInvExtDescOnSFHQ = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitInvExtDescOnCR")))
                                tblInv.bitInvExtDescOnCR = dr.GetBoolean(dr.GetOrdinal("bitInvExtDescOnCR"));
                            else
                                tblInv.bitInvExtDescOnCR = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitInvExtDescOnPI")))
                                tblInv.bitInvExtDescOnPI = dr.GetBoolean(dr.GetOrdinal("bitInvExtDescOnPI"));
                            else
                                tblInv.bitInvExtDescOnPI = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitInvExtDescOnPO")))
                                tblInv.bitInvExtDescOnPO = dr.GetBoolean(dr.GetOrdinal("bitInvExtDescOnPO"));
                            else
                                tblInv.bitInvExtDescOnPO = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitInvExtDescOnPQ")))
                                tblInv.bitInvExtDescOnPQ = dr.GetBoolean(dr.GetOrdinal("bitInvExtDescOnPQ"));
                            else
                                tblInv.bitInvExtDescOnPQ = false;

                            // bitWebstoreItem is the last flag in this run and also defaults to
                            // false.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitWebstoreItem")))
                                tblInv.bitWebstoreItem = dr.GetBoolean(dr.GetOrdinal("bitWebstoreItem"));
                            else
                                tblInv.bitWebstoreItem = false;

                            // This second strAcctSet assignment replaces the value set earlier
                            // with the value from the same column, so the object keeps the same
                            // result.
                            if (!dr.IsDBNull(dr.GetOrdinal("strAcctSet")))
                                tblInv.strAcctSet = dr.GetString(dr.GetOrdinal("strAcctSet"));
                            else
                                tblInv.strAcctSet = "";

                            // Another strDesc assignment from the same column; it overwrites the
                            // earlier one with the identical value.
                            if (!dr.IsDBNull(dr.GetOrdinal("strDesc")))
                                tblInv.strDesc = dr.GetString(dr.GetOrdinal("strDesc"));
                            else
                                tblInv.strDesc = "";

                            // blnService and blnInactive are separate columns from the bitInactive
                            // column read elsewhere. Each is read on its own and defaults to
                            // false.
                            if (!dr.IsDBNull(dr.GetOrdinal("blnService")))
                                tblInv.blnService = dr.GetBoolean(dr.GetOrdinal("blnService"));
                            else
                                tblInv.blnService = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("blnInactive")))
                                tblInv.blnInactive = dr.GetBoolean(dr.GetOrdinal("blnInactive"));
                            else
                                tblInv.blnInactive = false;

                            // The intGL columns are all read with GetString, so each must come
                            // back as a character type. An integer column would throw rather than
                            // be converted.
                            if (!dr.IsDBNull(dr.GetOrdinal("intGLAsset")))
                                tblInv.intGLAsset = dr.GetString(dr.GetOrdinal("intGLAsset"));
                            else
                                tblInv.intGLAsset = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intGLRevenue")))
                                tblInv.intGLRevenue = dr.GetString(dr.GetOrdinal("intGLRevenue"));
                            else
                                tblInv.intGLRevenue = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intGLExpCOGS")))
                                tblInv.intGLExpCOGS = dr.GetString(dr.GetOrdinal("intGLExpCOGS"));
                            else
                                tblInv.intGLExpCOGS = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intGLVariance")))
                                tblInv.intGLVariance = dr.GetString(dr.GetOrdinal("intGLVariance"));
                            else
                                tblInv.intGLVariance = "";

                            // This second strCategory read overwrites the first with the same
                            // column's value.
                            if (!dr.IsDBNull(dr.GetOrdinal("strCategory")))
                                tblInv.strCategory = dr.GetString(dr.GetOrdinal("strCategory"));
                            else
                                tblInv.strCategory = "";

                            // strDesc is assigned once more here from the same column.
                            if (!dr.IsDBNull(dr.GetOrdinal("strDesc")))
                                tblInv.strDesc = dr.GetString(dr.GetOrdinal("strDesc"));
                            else
                                tblInv.strDesc = "";

                            // bitInactive is assigned again from the same column.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                                tblInv.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            else
                                tblInv.bitInactive = false;

                            // decMinMarginPerc, bitUseMinMarginPerc and intAlertOnMinMarginPerc
                            // are read independently. A NULL in any of them gives 0 or false
                            // without reference to the others.
                            if (!dr.IsDBNull(dr.GetOrdinal("decMinMarginPerc")))
                                tblInv.decMinMarginPerc = dr.GetDecimal(dr.GetOrdinal("decMinMarginPerc"));
                            else
                                tblInv.decMinMarginPerc = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitUseMinMarginPerc")))
                                tblInv.bitUseMinMarginPerc = dr.GetBoolean(dr.GetOrdinal("bitUseMinMarginPerc"));
                            else
                                tblInv.bitUseMinMarginPerc = false;

                            // GetInt32 is used here, so this column must be an int.
                            if (!dr.IsDBNull(dr.GetOrdinal("intAlertOnMinMarginPerc")))
                                tblInv.intAlertOnMinMarginPerc = dr.GetInt32(dr.GetOrdinal("intAlertOnMinMarginPerc"));
                            else
                                tblInv.intAlertOnMinMarginPerc = 0;

                            // The second read of strInvNumConv overwrites the earlier value with
                            // the same column's value.
                            if (!dr.IsDBNull(dr.GetOrdinal("strInvNumConv")))
                                tblInv.strInvNumConv = dr.GetString(dr.GetOrdinal("strInvNumConv"));
                            else
                                tblInv.strInvNumConv = "";

                            // strDesc is read yet again from the same column.
                            if (!dr.IsDBNull(dr.GetOrdinal("strDesc")))
                                tblInv.strDesc = dr.GetString(dr.GetOrdinal("strDesc"));
                            else
                                tblInv.strDesc = "";

                            // intType is read again with GetString, so the same string-column
                            // requirement applies.
                            if (!dr.IsDBNull(dr.GetOrdinal("intType")))
                                tblInv.intType = dr.GetString(dr.GetOrdinal("intType"));
                            else
                                tblInv.intType = "";

                            // bitAllowHyphens defaults to false when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitAllowHyphens")))
                                tblInv.bitAllowHyphens = dr.GetBoolean(dr.GetOrdinal("bitAllowHyphens"));
                            else
                                tblInv.bitAllowHyphens = false;

                            // Four segments follow, each with the same five columns: Enabled,
                            // Checked, Name, Attribute and Places. The flags map NULL to false,
                            // the name to "", and Attribute and Places are read with GetInt32 and
                            // map NULL to 0.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitSeg1Enabled")))
                                tblInv.bitSeg1Enabled = dr.GetBoolean(dr.GetOrdinal("bitSeg1Enabled"));
                            else
                                tblInv.bitSeg1Enabled = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitSeg1Checked")))
                                tblInv.bitSeg1Checked = dr.GetBoolean(dr.GetOrdinal("bitSeg1Checked"));
                            else
                                tblInv.bitSeg1Checked = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strSeg1Name")))
                                tblInv.strSeg1Name = dr.GetString(dr.GetOrdinal("strSeg1Name"));
                            else
                                tblInv.strSeg1Name = "";

                            // intSeg1Attribute and intSeg1Places both require int columns because
                            // of GetInt32.
                            if (!dr.IsDBNull(dr.GetOrdinal("intSeg1Attribute")))
                                tblInv.intSeg1Attribute = dr.GetInt32(dr.GetOrdinal("intSeg1Attribute"));
                            else
                                tblInv.intSeg1Attribute = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intSeg1Places")))
                                tblInv.intSeg1Places = dr.GetInt32(dr.GetOrdinal("intSeg1Places"));
                            else
                                tblInv.intSeg1Places = 0;

                            // The settings for segment 2 are read in the same pattern as segment
                            // 1.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitSeg2Enabled")))
                                tblInv.bitSeg2Enabled = dr.GetBoolean(dr.GetOrdinal("bitSeg2Enabled"));
                            else
                                tblInv.bitSeg2Enabled = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitSeg2Checked")))
                                tblInv.bitSeg2Checked = dr.GetBoolean(dr.GetOrdinal("bitSeg2Checked"));
                            else
                                tblInv.bitSeg2Checked = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strSeg2Name")))
                                tblInv.strSeg2Name = dr.GetString(dr.GetOrdinal("strSeg2Name"));
                            else
                                tblInv.strSeg2Name = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intSeg2Attribute")))
                                tblInv.intSeg2Attribute = dr.GetInt32(dr.GetOrdinal("intSeg2Attribute"));
                            else
                                tblInv.intSeg2Attribute = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intSeg2Places")))
                                tblInv.intSeg2Places = dr.GetInt32(dr.GetOrdinal("intSeg2Places"));
                            else
                                tblInv.intSeg2Places = 0;

                            // The settings for segment 3 use the same five columns and the same
                            // defaults.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitSeg3Enabled")))
                                tblInv.bitSeg3Enabled = dr.GetBoolean(dr.GetOrdinal("bitSeg3Enabled"));
                            else
                                tblInv.bitSeg3Enabled = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitSeg3Checked")))
                                tblInv.bitSeg3Checked = dr.GetBoolean(dr.GetOrdinal("bitSeg3Checked"));
                            else
                                tblInv.bitSeg3Checked = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strSeg3Name")))
                                tblInv.strSeg3Name = dr.GetString(dr.GetOrdinal("strSeg3Name"));
                            else
                                tblInv.strSeg3Name = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intSeg3Attribute")))
                                tblInv.intSeg3Attribute = dr.GetInt32(dr.GetOrdinal("intSeg3Attribute"));
                            else
                                tblInv.intSeg3Attribute = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intSeg3Places")))
                                tblInv.intSeg3Places = dr.GetInt32(dr.GetOrdinal("intSeg3Places"));
                            else
                                tblInv.intSeg3Places = 0;

                            // The settings for segment 4 complete the set; nothing here checks
                            // that enabled segments have non-zero places.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitSeg4Enabled")))
                                tblInv.bitSeg4Enabled = dr.GetBoolean(dr.GetOrdinal("bitSeg4Enabled"));
                            else
                                tblInv.bitSeg4Enabled = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("bitSeg4Checked")))
                                tblInv.bitSeg4Checked = dr.GetBoolean(dr.GetOrdinal("bitSeg4Checked"));
                            else
                                tblInv.bitSeg4Checked = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strSeg4Name")))
                                tblInv.strSeg4Name = dr.GetString(dr.GetOrdinal("strSeg4Name"));
                            else
                                tblInv.strSeg4Name = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intSeg4Attribute")))
                                tblInv.intSeg4Attribute = dr.GetInt32(dr.GetOrdinal("intSeg4Attribute"));
                            else
                                tblInv.intSeg4Attribute = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intSeg4Places")))
                                tblInv.intSeg4Places = dr.GetInt32(dr.GetOrdinal("intSeg4Places"));
                            else
                                tblInv.intSeg4Places = 0;

                            // bitInactive is read again from the same column.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                                tblInv.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            else
                                tblInv.bitInactive = false;

                            // bitDefault defaults to false when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitDefault")))
                                tblInv.bitDefault = dr.GetBoolean(dr.GetOrdinal("bitDefault"));
                            else
                                tblInv.bitDefault = false;

                            // strInvSerialType is read again here, replacing the earlier value
                            // with the same column's value.
                            if (!dr.IsDBNull(dr.GetOrdinal("strInvSerialType")))
                                tblInv.strInvSerialType = dr.GetString(dr.GetOrdinal("strInvSerialType"));
                            else
                                tblInv.strInvSerialType = "";

                            // This is the last strDesc assignment, so it sets the value the object
                            // keeps. Every earlier one read the same column, so for any given row
                            // the result is unchanged.
                            if (!dr.IsDBNull(dr.GetOrdinal("strDesc")))
                                tblInv.strDesc = dr.GetString(dr.GetOrdinal("strDesc"));
                            else
                                tblInv.strDesc = "";

                            // bitMethod defaults to false when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitMethod")))
                                tblInv.bitMethod = dr.GetBoolean(dr.GetOrdinal("bitMethod"));
                            else
                                tblInv.bitMethod = false;

                            // intMin and intMax are read separately and default to 0. No check
                            // here ensures that intMin is not greater than intMax.
                            if (!dr.IsDBNull(dr.GetOrdinal("intMin")))
                                tblInv.intMin = dr.GetInt32(dr.GetOrdinal("intMin"));
                            else
                                tblInv.intMin = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intMax")))
                                tblInv.intMax = dr.GetInt32(dr.GetOrdinal("intMax"));
                            else
                                tblInv.intMax = 0;

                            // intFormat defaults to 0 when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("intFormat")))
                                tblInv.intFormat = dr.GetInt32(dr.GetOrdinal("intFormat"));
                            else
                                tblInv.intFormat = 0;

                            // bitPrintInv defaults to false when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitPrintInv")))
                                tblInv.bitPrintInv = dr.GetBoolean(dr.GetOrdinal("bitPrintInv"));
                            else
                                tblInv.bitPrintInv = false;

                            // This is the final bitInactive assignment, reading the same column as
                            // the earlier ones.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                                tblInv.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            else
                                tblInv.bitInactive = false;

                            // This is the final intType assignment, still read with GetString.
                            if (!dr.IsDBNull(dr.GetOrdinal("intType")))
                                tblInv.intType = dr.GetString(dr.GetOrdinal("intType"));
                            else
                                tblInv.intType = "";

                            // bitTrackExpiryDate and the intExpiryDateAuth columns below are read
                            // independently. The int columns are read with GetInt32, and each maps
                            // NULL to 0 regardless of the flag.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitTrackExpiryDate")))
                                tblInv.bitTrackExpiryDate = dr.GetBoolean(dr.GetOrdinal("bitTrackExpiryDate"));
                            else
                                tblInv.bitTrackExpiryDate = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("intExpiryDateAuthGRV")))
                                tblInv.intExpiryDateAuthGRV = dr.GetInt32(dr.GetOrdinal("intExpiryDateAuthGRV"));
                            else
                                tblInv.intExpiryDateAuthGRV = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intExpiryDateAuthPI")))
                                tblInv.intExpiryDateAuthPI = dr.GetInt32(dr.GetOrdinal("intExpiryDateAuthPI"));
                            else
                                tblInv.intExpiryDateAuthPI = 0;

                            // Each intExpiryDateAuth column has its own suffix and follows the
                            // same int rule.
                            if (!dr.IsDBNull(dr.GetOrdinal("intExpiryDateAuthDN")))
                                tblInv.intExpiryDateAuthDN = dr.GetInt32(dr.GetOrdinal("intExpiryDateAuthDN"));
                            else
                                tblInv.intExpiryDateAuthDN = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intExpiryDateAuthSI")))
                                tblInv.intExpiryDateAuthSI = dr.GetInt32(dr.GetOrdinal("intExpiryDateAuthSI"));
                            else
                                tblInv.intExpiryDateAuthSI = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intExpiryDateAuthCN")))
                                tblInv.intExpiryDateAuthCN = dr.GetInt32(dr.GetOrdinal("intExpiryDateAuthCN"));
                            else
                                tblInv.intExpiryDateAuthCN = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intExpiryDateAuthAD")))
                                tblInv.intExpiryDateAuthAD = dr.GetInt32(dr.GetOrdinal("intExpiryDateAuthAD"));
                            else
                                tblInv.intExpiryDateAuthAD = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intExpiryDateAuthAS")))
                                tblInv.intExpiryDateAuthAS = dr.GetInt32(dr.GetOrdinal("intExpiryDateAuthAS"));
                            else
                                tblInv.intExpiryDateAuthAS = 0;

                            // intExpiryDateAuthTR closes the expiry-date run and follows the same
                            // rule.
                            if (!dr.IsDBNull(dr.GetOrdinal("intExpiryDateAuthTR")))
                                tblInv.intExpiryDateAuthTR = dr.GetInt32(dr.GetOrdinal("intExpiryDateAuthTR"));
                            else
                                tblInv.intExpiryDateAuthTR = 0;

                            // bitBCBreakdown and strBCFlag are read first, then five numbered
                            // groups of four columns each: Enabled, Type, StartPos and EndPos.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitBCBreakdown")))
                                tblInv.bitBCBreakdown = dr.GetBoolean(dr.GetOrdinal("bitBCBreakdown"));
                            else
                                tblInv.bitBCBreakdown = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strBCFlag")))
                                tblInv.strBCFlag = dr.GetString(dr.GetOrdinal("strBCFlag"));
                            else
                                tblInv.strBCFlag = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("bitBC1Enabled")))
                                tblInv.bitBC1Enabled = dr.GetBoolean(dr.GetOrdinal("bitBC1Enabled"));
                            else
                                tblInv.bitBC1Enabled = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strBC1Type")))
                                tblInv.strBC1Type = dr.GetString(dr.GetOrdinal("strBC1Type"));
                            else
                                tblInv.strBC1Type = "";

                            // GetByte requires a tinyint column, which holds 0 to 255. An int or
                            // smallint column here throws InvalidCastException, and a NULL becomes
                            // 0.
                            if (!dr.IsDBNull(dr.GetOrdinal("intBC1StartPos")))
                                tblInv.intBC1StartPos = dr.GetByte(dr.GetOrdinal("intBC1StartPos"));
                            else
                                tblInv.intBC1StartPos = 0;

                            // The end position is read separately from the start position, and no
                            // check here ensures that start is not after end.
                            if (!dr.IsDBNull(dr.GetOrdinal("intBC1EndPos")))
                                tblInv.intBC1EndPos = dr.GetByte(dr.GetOrdinal("intBC1EndPos"));
                            else
                                tblInv.intBC1EndPos = 0;

                            // The second barcode group repeats the pattern: a flag, a type string
                            // and two tinyint positions.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitBC2Enabled")))
                                tblInv.bitBC2Enabled = dr.GetBoolean(dr.GetOrdinal("bitBC2Enabled"));
                            else
                                tblInv.bitBC2Enabled = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strBC2Type")))
                                tblInv.strBC2Type = dr.GetString(dr.GetOrdinal("strBC2Type"));
                            else
                                tblInv.strBC2Type = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intBC2StartPos")))
                                tblInv.intBC2StartPos = dr.GetByte(dr.GetOrdinal("intBC2StartPos"));
                            else
                                tblInv.intBC2StartPos = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intBC2EndPos")))
                                tblInv.intBC2EndPos = dr.GetByte(dr.GetOrdinal("intBC2EndPos"));
                            else
                                tblInv.intBC2EndPos = 0;

                            // The third barcode group follows the same four-column pattern.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitBC3Enabled")))
                                tblInv.bitBC3Enabled = dr.GetBoolean(dr.GetOrdinal("bitBC3Enabled"));
                            else
                                tblInv.bitBC3Enabled = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strBC3Type")))
                                tblInv.strBC3Type = dr.GetString(dr.GetOrdinal("strBC3Type"));
                            else
                                tblInv.strBC3Type = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intBC3StartPos")))
                                tblInv.intBC3StartPos = dr.GetByte(dr.GetOrdinal("intBC3StartPos"));
                            else
                                tblInv.intBC3StartPos = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intBC3EndPos")))
                                tblInv.intBC3EndPos = dr.GetByte(dr.GetOrdinal("intBC3EndPos"));
                            else
                                tblInv.intBC3EndPos = 0;

                            // The fourth barcode group follows the same four-column pattern.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitBC4Enabled")))
                                tblInv.bitBC4Enabled = dr.GetBoolean(dr.GetOrdinal("bitBC4Enabled"));
                            else
                                tblInv.bitBC4Enabled = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strBC4Type")))
                                tblInv.strBC4Type = dr.GetString(dr.GetOrdinal("strBC4Type"));
                            else
                                tblInv.strBC4Type = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intBC4StartPos")))
                                tblInv.intBC4StartPos = dr.GetByte(dr.GetOrdinal("intBC4StartPos"));
                            else
                                tblInv.intBC4StartPos = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intBC4EndPos")))
                                tblInv.intBC4EndPos = dr.GetByte(dr.GetOrdinal("intBC4EndPos"));
                            else
                                tblInv.intBC4EndPos = 0;

                            // The fifth barcode group is the last one, with the same tinyint
                            // requirement on both positions.
                            if (!dr.IsDBNull(dr.GetOrdinal("bitBC5Enabled")))
                                tblInv.bitBC5Enabled = dr.GetBoolean(dr.GetOrdinal("bitBC5Enabled"));
                            else
                                tblInv.bitBC5Enabled = false;

                            if (!dr.IsDBNull(dr.GetOrdinal("strBC5Type")))
                                tblInv.strBC5Type = dr.GetString(dr.GetOrdinal("strBC5Type"));
                            else
                                tblInv.strBC5Type = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("intBC5StartPos")))
                                tblInv.intBC5StartPos = dr.GetByte(dr.GetOrdinal("intBC5StartPos"));
                            else
                                tblInv.intBC5StartPos = 0;

                            if (!dr.IsDBNull(dr.GetOrdinal("intBC5EndPos")))
                                tblInv.intBC5EndPos = dr.GetByte(dr.GetOrdinal("intBC5EndPos"));
                            else
                                tblInv.intBC5EndPos = 0;

                            // strVoucherCode is assigned a second time from the same column, so it
                            // keeps the same value as the earlier read.
                            if (!dr.IsDBNull(dr.GetOrdinal("strVoucherCode")))
                                tblInv.strVoucherCode = dr.GetString(dr.GetOrdinal("strVoucherCode"));
                            else
                                tblInv.strVoucherCode = "";

                            // strDescription is a different column from strDesc and is read into
                            // its own member.
                            if (!dr.IsDBNull(dr.GetOrdinal("strDescription")))
                                tblInv.strDescription = dr.GetString(dr.GetOrdinal("strDescription"));
                            else
                                tblInv.strDescription = "";

                            // strWindow and strValue default to "" when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("strWindow")))
                                tblInv.strWindow = dr.GetString(dr.GetOrdinal("strWindow"));
                            else
                                tblInv.strWindow = "";

                            if (!dr.IsDBNull(dr.GetOrdinal("strValue")))
                                tblInv.strValue = dr.GetString(dr.GetOrdinal("strValue"));
                            else
                                tblInv.strValue = "";

                            // decRetailValue defaults to 0 when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("decRetailValue")))
                                tblInv.decRetailValue = dr.GetDecimal(dr.GetOrdinal("decRetailValue"));
                            else
                                tblInv.decRetailValue = 0;

                            // strVendorName defaults to "" when NULL.
                            if (!dr.IsDBNull(dr.GetOrdinal("strVendorName")))
                                tblInv.strVendorName = dr.GetString(dr.GetOrdinal("strVendorName"));
                            else
                                tblInv.strVendorName = "";

                            // intDecimalQuantity requires an int column and defaults to 0.
                            if (!dr.IsDBNull(dr.GetOrdinal("intDecimalQuantity")))
                                tblInv.intDecimalQuantity = dr.GetInt32(dr.GetOrdinal("intDecimalQuantity"));
                            else
                                tblInv.intDecimalQuantity = 0;

                            // decSumManuf follows the same decimal rule as the other decSum
                            // columns.
                            if (!dr.IsDBNull(dr.GetOrdinal("decSumManuf")))
                                tblInv.decSumManuf = dr.GetDecimal(dr.GetOrdinal("decSumManuf"));
                            else
                                tblInv.decSumManuf = 0;

                            // decMovingAvgCost is the last column read for the row, and it maps
                            // NULL to 0.
                            if (!dr.IsDBNull(dr.GetOrdinal("decMovingAvgCost")))
                                tblInv.decMovingAvgCost = dr.GetDecimal(dr.GetOrdinal("decMovingAvgCost"));
                            else
                                tblInv.decMovingAvgCost = 0;
                            // The object is added only after every column has been read. If any
                            // lookup or getter throws for a row, that row is never added and the
                            // exception leaves the method.
                            lst.Add(tblInv);
                        }
                    }
                }
            }
            // By this point the reader, command and connection have all been disposed. The
            // returned objects hold only copied values, so they remain usable with no link back to
            // the database.
            return lst;
        }
    }
}
