/*
 * Runs inventory stored procedures for aging, open quantities and item search, and turns their
 * results into lists for callers. Every method follows the same path: open a connection through
 * General.OpenConnection, call one stored procedure by name with named parameters, read the rows
 * or the single value, close the reader and return. The three summary methods pack a value and a
 * quantity into a List<decimal> by position instead of returning an object, so callers depend on
 * that order. Inv_Search builds a filter from whichever Inv properties are set and maps every
 * returned column back onto a new Inv. On any exception each method calls General.CloseConnection
 * before rethrowing, so no method returns a partial result.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        //*******************************************************************
        public List<InvAgedValue> GetInvAgedValuesForNewAging(string SQPartNumber, DateTime SQAsAt, string SQLocName)
        {
            // The try covers opening, executing and reading, so a failure at any of these steps
            // reaches the catch below and the caller never gets a half-filled list.
            try
            {
                // Both usings dispose the command and connection when the method returns,
                // including the early return from inside the block; the catch handles only the
                // failure path.
                using (SqlConnection con = General.OpenConnection(this._connectionString))
                using (SqlCommand cmd = new SqlCommand("prGetInvAgedValuesForNewAging", con))
                {
                    // With StoredProcedure the command text is taken as a procedure name, and the
                    // parameters below are bound to that procedure's arguments by name.
                    cmd.CommandType = CommandType.StoredProcedure;
                    // The three values are passed as given; a null string here is not turned into
                    // DBNull by this code, so callers should supply real values.
                    cmd.Parameters.AddWithValue("SQPartNumber", SQPartNumber);
                    cmd.Parameters.AddWithValue("SQAsAt", SQAsAt);
                    cmd.Parameters.AddWithValue("SQLocName", SQLocName);

                    // The reader is read forward only, one row per loop pass, while the connection
                    // stays open.
                    SqlDataReader rdr = cmd.ExecuteReader();

                    // An empty list is returned when the procedure yields no rows; callers must
                    // handle that case themselves.
                    List<InvAgedValue> list = new List<InvAgedValue>();
                    // Each row becomes one InvAgedValue, in the order the procedure returns them.
                    while (rdr.Read())
                    {
                        InvAgedValue item = new InvAgedValue();
                        // A SQL NULL journal date leaves dteJournalDate at whatever default
                        // InvAgedValue gives it, instead of making GetDateTime throw.
                        if ((rdr.GetValue(rdr.GetOrdinal("dteJournalDate"))) != System.DBNull.Value)
                        {
                            item.dteJournalDate = rdr.GetDateTime(rdr.GetOrdinal("dteJournalDate"));
                        }

                        // The same NULL guard as the date: a NULL value column leaves Expr2
                        // unassigned.
                        if ((rdr.GetValue(rdr.GetOrdinal("decValue"))) != System.DBNull.Value)
                        {
                            // The decValue column is stored in Expr2, not Expr1; callers reading
                            // value and quantity must use these property names as mapped here.
                            item.Expr2 = rdr.GetDecimal(rdr.GetOrdinal("decValue"));
                        }

                        if ((rdr.GetValue(rdr.GetOrdinal("decQty"))) != System.DBNull.Value)
                        {
                            // The decQty column is stored in Expr1, so Expr1 holds the quantity
                            // and Expr2 the value for every row.
                            item.Expr1 = rdr.GetDecimal(rdr.GetOrdinal("decQty"));
                        }

                        // The location is read through General.SafeGetString rather than
                        // GetString, so a NULL location does not go through a direct GetString
                        // call.
                        item.Location = General.SafeGetString(rdr, rdr.GetOrdinal("strLocName"));

                        list.Add(item);
                    }
                    // The reader is closed before returning so the connection is free when the
                    // using block disposes it.
                    rdr.Close();
                    rdr = null;

                    return list;
                }
            }
            catch (Exception ex) //Handle the exception
            {
                //Close the connection first!!!!
                General.CloseConnection();
                // The catch closes the shared connection through General.CloseConnection and then
                // rethrows the same exception object, so the caller still sees the failure.
                throw ex;
            }
        }

        //*******************************************************************
        public List<decimal> GetInvAgedValuesForNewAgingSalesData(string SQPartNumber, DateTime SQAsAt, string SQLocName)
        {
            // Same try, using and catch shape as the method above; only the procedure name and the
            // way rows are collected differ.
            try
            {
                using (SqlConnection con = General.OpenConnection(this._connectionString))
                using (SqlCommand cmd = new SqlCommand("prGetInvAgedValuesForNewAgingSalesData", con))
                {
                    // The parameters match GetInvAgedValuesForNewAging, so both calls can be made
                    // with the same part, date and location to pair detail rows with these sales
                    // totals.
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("SQPartNumber", SQPartNumber);
                    cmd.Parameters.AddWithValue("SQAsAt", SQAsAt);
                    cmd.Parameters.AddWithValue("SQLocName", SQLocName);

                    SqlDataReader rdr = cmd.ExecuteReader();

                    // The result is positional: index 0 is the summed value and index 1 the summed
                    // quantity, and callers read it by index.
                    List<decimal> list = new List<decimal>();
                    // Normally one summary row is expected. With more rows each one is inserted at
                    // the front: rows (10, 2) then (30, 5) give [30, 5, 10, 2], so indexes 0 and 1
                    // always hold the last row read.
                    while (rdr.Read())
                    {
                        // A NULL sum is skipped rather than stored, which shifts positions; the
                        // list does not hold a placeholder for a missing value.
                        if ((rdr.GetValue(rdr.GetOrdinal("decSumValue"))) != System.DBNull.Value)
                        {
                            // Insert at 0 puts the value ahead of anything already in the list.
                            list.Insert(0, rdr.GetDecimal(rdr.GetOrdinal("decSumValue")));
                        }

                        // Insert at index 1 is only valid when the list already has an element, so
                        // this step relies on the value column having just been inserted for the
                        // same row.
                        if ((rdr.GetValue(rdr.GetOrdinal("decSumQty"))) != System.DBNull.Value)
                        {
                            // After this the value sits at 0 and the quantity right behind it at
                            // 1.
                            list.Insert(1, rdr.GetDecimal(rdr.GetOrdinal("decSumQty")));
                        }
                    }
                    // Closed before the using disposes the connection, as in the other readers
                    // here.
                    rdr.Close();
                    rdr = null;

                    return list;
                }
            }
            catch (Exception ex) //Handle the exception
            {
                //Close the connection first!!!!
                General.CloseConnection();
                // Rethrows after closing the shared connection, so no partial list reaches the
                // caller.
                throw ex;
            }
        }

        //*******************************************************************
        public DateTime GetMaxPurchaseDateForInvAgedValues(string SQPartNumber, DateTime SQAsAt, string SQLocName)
        {
            // Returns a single date instead of a list, using ExecuteScalar rather than a reader.
            try
            {
                using (SqlConnection con = General.OpenConnection(this._connectionString))
                using (SqlCommand cmd = new SqlCommand("prGetMaxPurchaseDateForInvAgedValues", con))
                {
                    // The procedure is called by name with the same three arguments as the aging
                    // list methods.
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("SQPartNumber", SQPartNumber);
                    cmd.Parameters.AddWithValue("SQAsAt", SQAsAt);
                    cmd.Parameters.AddWithValue("SQLocName", SQLocName);

                    // ExecuteScalar returns null when there are no rows and DBNull when the value
                    // is SQL NULL. Either one gives DateTime.MinValue instead of being cast to
                    // DateTime.
                    object scalar = cmd.ExecuteScalar();
                    // ExecuteScalar reads only the first column of the first row; a non-null value
                    // that is not a DateTime makes the cast throw and lands in the catch.
                    // DateTime.MinValue therefore stands for no date found.
                    DateTime result = (scalar == null || scalar == DBNull.Value) ? DateTime.MinValue : (DateTime)scalar;
                    return result;
                }
            }
            catch (Exception ex) //Handle the exception
            {
                //Close the connection first!!!!
                General.CloseConnection();
                // Same failure handling as the other methods: close the shared connection, then
                // rethrow.
                throw ex;
            }
        }

        //*******************************************************************
        public List<decimal> GetInvAgedValues(string SQPartNumber, DateTime SQAsAt, string SQLocName)
        {
            // Same pattern as GetInvAgedValuesForNewAgingSalesData but calls prGetInvAgedValues,
            // giving a value and quantity pair for the same part, date and location.
            try
            {
                using (SqlConnection con = General.OpenConnection(this._connectionString))
                using (SqlCommand cmd = new SqlCommand("prGetInvAgedValues", con))
                {
                    // Stored procedure call with the shared three-argument signature.
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("SQPartNumber", SQPartNumber);
                    cmd.Parameters.AddWithValue("SQAsAt", SQAsAt);
                    cmd.Parameters.AddWithValue("SQLocName", SQLocName);

                    SqlDataReader rdr = cmd.ExecuteReader();

                    // Positional result: index 0 the summed value, index 1 the summed quantity,
                    // empty when no rows come back.
                    List<decimal> list = new List<decimal>();
                    // With several rows, later rows are inserted ahead of earlier ones, so the
                    // first two slots hold the last row read.
                    while (rdr.Read())
                    {
                        // A NULL sum is left out, so the remaining entries shift position.
                        if ((rdr.GetValue(rdr.GetOrdinal("decSumValue"))) != System.DBNull.Value)
                        {
                            list.Insert(0, rdr.GetDecimal(rdr.GetOrdinal("decSumValue")));
                        }

                        if ((rdr.GetValue(rdr.GetOrdinal("decSumQty"))) != System.DBNull.Value)
                        {
                            // Insert at 1 needs an element at index 0 first, which the value
                            // insert above supplies for the same row.
                            list.Insert(1, rdr.GetDecimal(rdr.GetOrdinal("decSumQty")));
                        }
                    }
                    // The reader is closed before the using disposes the connection.
                    rdr.Close();
                    rdr = null;

                    return list;
                }
            }
            catch (Exception ex) //Handle the exception
            {
                //Close the connection first!!!!
                General.CloseConnection();
                // Closes the shared connection and rethrows to the caller.
                throw ex;
            }
        }

        
        //*******************************************************************
        public List<decimal> GetOpenQtyAndValueFromInvItemAndLocation(string SQPartNumber, string SQLocName)
        {
            // Unlike the aging methods there is no as-at date: open quantity and value are looked
            // up by part number and location alone.
            try
            {
                using (SqlConnection con = General.OpenConnection(this._connectionString))
                using (SqlCommand cmd = new SqlCommand("prGetOpenQtyAndValueFromInvItemAndLocation", con))
                {
                    // Only two parameters are bound, matching the procedure's two arguments.
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("SQPartNumber", SQPartNumber);
                    cmd.Parameters.AddWithValue("SQLocName", SQLocName);

                    SqlDataReader rdr = cmd.ExecuteReader();

                    // Same positional layout as the aging totals: value at index 0, quantity at
                    // index 1.
                    List<decimal> list = new List<decimal>();
                    while (rdr.Read())
                    {
                        // Rows with a NULL open value skip the insert, and the quantity insert
                        // below then depends on an element already being in the list.
                        if ((rdr.GetValue(rdr.GetOrdinal("decOpenValue"))) != System.DBNull.Value)
                        {
                            // For one row with value 250 and quantity 4 the list ends as [250, 4].
                            list.Insert(0, rdr.GetDecimal(rdr.GetOrdinal("decOpenValue")));
                        }

                        if ((rdr.GetValue(rdr.GetOrdinal("decOpenQty"))) != System.DBNull.Value)
                        {
                            // Insert at index 1 places the quantity right after the value just
                            // inserted for this row.
                            list.Insert(1, rdr.GetDecimal(rdr.GetOrdinal("decOpenQty")));
                        }
                    }
                    // Closed before return so the connection disposes cleanly.
                    rdr.Close();
                    rdr = null;

                    return list;
                }
            }
            catch (Exception ex) //Handle the exception
            {
                //Close the connection first!!!!
                General.CloseConnection();
                // Same close-then-rethrow handling as the methods above.
                throw ex;
            }
        }

        //*******************************************************************
        public List<Inv> Inv_Search(Inv _inv)               
        {
            // The Inv passed in acts as a search filter: each property that is not null becomes
            // one named parameter, and a null property sends no parameter at all.
            try
            {
                using (SqlConnection con = General.OpenConnection(this._connectionString))
                using (SqlCommand cmd = new SqlCommand("prInv_Search", con))
                {
                    // Stored procedure mode; parameter names match Inv property names one for one.
                    cmd.CommandType = CommandType.StoredProcedure;
                    // Each check is independent, so any mix of properties can be set; setting none
                    // calls the procedure with no arguments.
                    if (_inv.strPartNumber != null)
                    { cmd.Parameters.AddWithValue("strPartNumber", _inv.strPartNumber); }
                    if (_inv.strDesc != null)
                    { cmd.Parameters.AddWithValue("strDesc", _inv.strDesc); }
                    // The comparison with null only excludes a value when the property can hold
                    // null; a property that cannot hold null always passes.
                    if (_inv.intType != null)
                    { cmd.Parameters.AddWithValue("intType", _inv.intType); }
                    if (_inv.strCategory != null)
                    { cmd.Parameters.AddWithValue("strCategory", _inv.strCategory); }
                    if (_inv.intExpAcct != null)
                    { cmd.Parameters.AddWithValue("intExpAcct", _inv.intExpAcct); }
                    if (_inv.decCostOnPO != null)
                    { cmd.Parameters.AddWithValue("decCostOnPO", _inv.decCostOnPO); }
                    if (_inv.bitUseLPPOnPO != null)
                    { cmd.Parameters.AddWithValue("bitUseLPPOnPO", _inv.bitUseLPPOnPO); }
                    if (_inv.intReorderQty != null)
                    { cmd.Parameters.AddWithValue("intReorderQty", _inv.intReorderQty); }
                    if (_inv.strBuyUnit != null)
                    { cmd.Parameters.AddWithValue("strBuyUnit", _inv.strBuyUnit); }
                    if (_inv.strStockUnit != null)
                    { cmd.Parameters.AddWithValue("strStockUnit", _inv.strStockUnit); }
                    if (_inv.decBuyToStock != null)
                    { cmd.Parameters.AddWithValue("decBuyToStock", _inv.decBuyToStock); }
                    if (_inv.bitAllowPriceChg != null)
                    { cmd.Parameters.AddWithValue("bitAllowPriceChg", _inv.bitAllowPriceChg); }
                    // Dates are sent as set on the filter, with no conversion or range check here.
                    if (_inv.dteDateLastSale != null)
                    { cmd.Parameters.AddWithValue("dteDateLastSale", _inv.dteDateLastSale); }
                    if (_inv.dteLastPurchase != null)
                    { cmd.Parameters.AddWithValue("dteLastPurchase", _inv.dteLastPurchase); }
                    if (_inv.decLastPPUnit != null)
                    { cmd.Parameters.AddWithValue("decLastPPUnit", _inv.decLastPPUnit); }
                    if (_inv.dteLastUpdated != null)
                    { cmd.Parameters.AddWithValue("dteLastUpdated", _inv.dteLastUpdated); }
                    if (_inv.bitUseBOM != null)
                    { cmd.Parameters.AddWithValue("bitUseBOM", _inv.bitUseBOM); }
                    if (_inv.intBOMQty != null)
                    { cmd.Parameters.AddWithValue("intBOMQty", _inv.intBOMQty); }
                    if (_inv.strAddInfo != null)
                    { cmd.Parameters.AddWithValue("strAddInfo", _inv.strAddInfo); }
                    if (_inv.bitInactive != null)
                    { cmd.Parameters.AddWithValue("bitInactive", _inv.bitInactive); }
                    if (_inv.decSumAvail != null)
                    { cmd.Parameters.AddWithValue("decSumAvail", _inv.decSumAvail); }
                    if (_inv.decSumAlloc != null)
                    { cmd.Parameters.AddWithValue("decSumAlloc", _inv.decSumAlloc); }
                    if (_inv.decSumOnHand != null)
                    { cmd.Parameters.AddWithValue("decSumOnHand", _inv.decSumOnHand); }
                    if (_inv.decSumValue != null)
                    { cmd.Parameters.AddWithValue("decSumValue", _inv.decSumValue); }
                    if (_inv.decSumOnOrder != null)
                    { cmd.Parameters.AddWithValue("decSumOnOrder", _inv.decSumOnOrder); }
                    if (_inv.decSumOpenQty != null)
                    { cmd.Parameters.AddWithValue("decSumOpenQty", _inv.decSumOpenQty); }
                    if (_inv.decSumOpenValue != null)
                    { cmd.Parameters.AddWithValue("decSumOpenValue", _inv.decSumOpenValue); }
                    if (_inv.decSumValYearStart != null)
                    { cmd.Parameters.AddWithValue("decSumValYearStart", _inv.decSumValYearStart); }
                    if (_inv.decSumQtyYearStart != null)
                    { cmd.Parameters.AddWithValue("decSumQtyYearStart", _inv.decSumQtyYearStart); }
                    if (_inv.decSumAmtSoldYTD != null)
                    { cmd.Parameters.AddWithValue("decSumAmtSoldYTD", _inv.decSumAmtSoldYTD); }
                    if (_inv.decSumAmtSoldLY != null)
                    { cmd.Parameters.AddWithValue("decSumAmtSoldLY", _inv.decSumAmtSoldLY); }
                    if (_inv.decSumQtySoldYTD != null)
                    { cmd.Parameters.AddWithValue("decSumQtySoldYTD", _inv.decSumQtySoldYTD); }
                    if (_inv.decSumQtySoldLY != null)
                    { cmd.Parameters.AddWithValue("decSumQtySoldLY", _inv.decSumQtySoldLY); }
                    if (_inv.decSumCOGSYTD != null)
                    { cmd.Parameters.AddWithValue("decSumCOGSYTD", _inv.decSumCOGSYTD); }
                    if (_inv.decSumCOGSLY != null)
                    { cmd.Parameters.AddWithValue("decSumCOGSLY", _inv.decSumCOGSLY); }
                    if (_inv.intSumNumTransYTD != null)
                    { cmd.Parameters.AddWithValue("intSumNumTransYTD", _inv.intSumNumTransYTD); }
                    if (_inv.intSumNumTransLY != null)
                    { cmd.Parameters.AddWithValue("intSumNumTransLY", _inv.intSumNumTransLY); }
                    if (_inv.bitAutoBuild != null)
                    { cmd.Parameters.AddWithValue("bitAutoBuild", _inv.bitAutoBuild); }
                    if (_inv.strField1 != null)
                    { cmd.Parameters.AddWithValue("strField1", _inv.strField1); }
                    if (_inv.strField2 != null)
                    { cmd.Parameters.AddWithValue("strField2", _inv.strField2); }
                    if (_inv.strField3 != null)
                    { cmd.Parameters.AddWithValue("strField3", _inv.strField3); }
                    if (_inv.strField4 != null)
                    { cmd.Parameters.AddWithValue("strField4", _inv.strField4); }
                    if (_inv.strField5 != null)
                    { cmd.Parameters.AddWithValue("strField5", _inv.strField5); }
                    if (_inv.strField6 != null)
                    { cmd.Parameters.AddWithValue("strField6", _inv.strField6); }
                    if (_inv.strBarCode != null)
                    { cmd.Parameters.AddWithValue("strBarCode", _inv.strBarCode); }
                    if (_inv.decStandardCost != null)
                    { cmd.Parameters.AddWithValue("decStandardCost", _inv.decStandardCost); }
                    if (_inv.bitItemNumConvUsed != null)
                    { cmd.Parameters.AddWithValue("bitItemNumConvUsed", _inv.bitItemNumConvUsed); }
                    if (_inv.strSellUnit != null)
                    { cmd.Parameters.AddWithValue("strSellUnit", _inv.strSellUnit); }
                    if (_inv.strSellStockUnit != null)
                    { cmd.Parameters.AddWithValue("strSellStockUnit", _inv.strSellStockUnit); }
                    if (_inv.decSellFromStock != null)
                    { cmd.Parameters.AddWithValue("decSellFromStock", _inv.decSellFromStock); }
                    if (_inv.strItemSegment1 != null)
                    { cmd.Parameters.AddWithValue("strItemSegment1", _inv.strItemSegment1); }
                    if (_inv.strItemSegment2 != null)
                    { cmd.Parameters.AddWithValue("strItemSegment2", _inv.strItemSegment2); }
                    if (_inv.strItemSegment3 != null)
                    { cmd.Parameters.AddWithValue("strItemSegment3", _inv.strItemSegment3); }
                    if (_inv.strItemSegment4 != null)
                    { cmd.Parameters.AddWithValue("strItemSegment4", _inv.strItemSegment4); }
                    if (_inv.strInvNumConv != null)
                    { cmd.Parameters.AddWithValue("strInvNumConv", _inv.strInvNumConv); }
                    if (_inv.bitInvSerialType != null)
                    { cmd.Parameters.AddWithValue("bitInvSerialType", _inv.bitInvSerialType); }
                    if (_inv.strInvSerialType != null)
                    { cmd.Parameters.AddWithValue("strInvSerialType", _inv.strInvSerialType); }
                    if (_inv.decRepairCharge != null)
                    { cmd.Parameters.AddWithValue("decRepairCharge", _inv.decRepairCharge); }
                    if (_inv.strBarCode2 != null)
                    { cmd.Parameters.AddWithValue("strBarCode2", _inv.strBarCode2); }
                    // The parameter list continues in the same property order as the mapping
                    // below, which keeps the two halves easy to compare when a column is added.
                    if (_inv.bitVoucherEnabled != null)
                    { cmd.Parameters.AddWithValue("bitVoucherEnabled", _inv.bitVoucherEnabled); }

                    if (_inv.strVoucherCode != null)
                    { cmd.Parameters.AddWithValue("strVoucherCode", _inv.strVoucherCode); }
                    if (_inv.decDefSaleQty != null)
                    { cmd.Parameters.AddWithValue("decDefSaleQty", _inv.decDefSaleQty); }
                    if (_inv.strExtendedDesc != null)
                    { cmd.Parameters.AddWithValue("strExtendedDesc", _inv.strExtendedDesc); }
                    if (_inv.bitInvExtDescOnSI != null)
                    { cmd.Parameters.AddWithValue("bitInvExtDescOnSI", _inv.bitInvExtDescOnSI); }
                    if (_inv.bitInvExtDescOnSO != null)
                    { cmd.Parameters.AddWithValue("bitInvExtDescOnSO", _inv.bitInvExtDescOnSO); }
                    if (_inv.bitInvExtDescOnSQ != null)
                    { cmd.Parameters.AddWithValue("bitInvExtDescOnSQ", _inv.bitInvExtDescOnSQ); }

                    if (_inv.bitInvExtDescOnSFHQ != null)
                    { cmd.Parameters.AddWithValue("bitInvExtDescOnSFHQ", _inv.bitInvExtDescOnSFHQ); }
                    if (_inv.bitInvExtDescOnCR != null)
                    { cmd.Parameters.AddWithValue("bitInvExtDescOnCR", _inv.bitInvExtDescOnCR); }
                    if (_inv.bitInvExtDescOnPI != null)
                    { cmd.Parameters.AddWithValue("bitInvExtDescOnPI", _inv.bitInvExtDescOnPI); }
                    if (_inv.bitInvExtDescOnPO != null)
                    { cmd.Parameters.AddWithValue("bitInvExtDescOnPO", _inv.bitInvExtDescOnPO); }
                    if (_inv.bitInvExtDescOnPQ != null)
                    { cmd.Parameters.AddWithValue("bitInvExtDescOnPQ", _inv.bitInvExtDescOnPQ); }
                    if (_inv.bitWebstoreItem != null)
                    { cmd.Parameters.AddWithValue("bitWebstoreItem", _inv.bitWebstoreItem); }
                    // The last filter parameter; a new Inv property needs both a check here and a
                    // read in the loop below.
                    if (_inv.decSumManuf != null)
                    { cmd.Parameters.AddWithValue("decSumManuf", _inv.decSumManuf); }

                    // The reader must return every column read in the loop; GetOrdinal throws
                    // IndexOutOfRangeException for a missing column name.
                    SqlDataReader rdr = cmd.ExecuteReader();

                    // Each row becomes a new Inv; an empty result gives an empty list.
                    var list = new List<Inv>();
                    while (rdr.Read())
                    {
                        var item = new Inv();

                        // String columns go through General.SafeGetString, so a NULL string does
                        // not go through a direct GetString call.
                        item.strPartNumber = General.SafeGetString(rdr, rdr.GetOrdinal("strPartNumber"));
                        item.strDesc = General.SafeGetString(rdr, rdr.GetOrdinal("strDesc"));
                        // The as cast yields null for DBNull or for any value that is not a 16-bit
                        // integer, so intType can come back null.
                        item.intType = rdr.GetValue(rdr.GetOrdinal("intType")) as Int16?;
                        item.strCategory = General.SafeGetString(rdr, rdr.GetOrdinal("strCategory"));
                        // intExpAcct is read as a string through SafeGetString even though its
                        // name starts with int.
                        item.intExpAcct = General.SafeGetString(rdr, rdr.GetOrdinal("intExpAcct"));
                        // GetDecimal and GetBoolean have no NULL guard, so a NULL in any such
                        // column throws SqlNullValueException and lands in the catch.
                        item.decCostOnPO = rdr.GetDecimal(rdr.GetOrdinal("decCostOnPO"));
                        item.bitUseLPPOnPO = rdr.GetBoolean(rdr.GetOrdinal("bitUseLPPOnPO"));
                        // SafeGetInt32 is called twice; a null result becomes 0, otherwise the
                        // second call's value is stored.
                        item.intReorderQty = (General.SafeGetInt32(rdr, rdr.GetOrdinal("intReorderQty")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intReorderQty")));
                        item.strBuyUnit = General.SafeGetString(rdr, rdr.GetOrdinal("strBuyUnit"));
                        item.strStockUnit = General.SafeGetString(rdr, rdr.GetOrdinal("strStockUnit"));
                        item.decBuyToStock = rdr.GetDecimal(rdr.GetOrdinal("decBuyToStock"));
                        item.bitAllowPriceChg = rdr.GetBoolean(rdr.GetOrdinal("bitAllowPriceChg"));

                        // The three date columns are the only non-string fields guarded against
                        // NULL; a NULL leaves the property at the default of a new Inv.
                        if ((rdr.GetValue(rdr.GetOrdinal("dteDateLastSale"))) != System.DBNull.Value)
                        {
                            item.dteDateLastSale = rdr.GetDateTime(rdr.GetOrdinal("dteDateLastSale"));
                        }
                        
                        if ((rdr.GetValue(rdr.GetOrdinal("dteLastPurchase"))) != System.DBNull.Value)
                        {
                            item.dteLastPurchase = rdr.GetDateTime(rdr.GetOrdinal("dteLastPurchase"));
                        }
                     
                        item.decLastPPUnit = rdr.GetDecimal(rdr.GetOrdinal("decLastPPUnit"));
                        
                        if ((rdr.GetValue(rdr.GetOrdinal("dteLastUpdated"))) != System.DBNull.Value)
                        {
                            item.dteLastUpdated = rdr.GetDateTime(rdr.GetOrdinal("dteLastUpdated"));
                        }

                        item.bitUseBOM = rdr.GetBoolean(rdr.GetOrdinal("bitUseBOM"));
                        // Same null-to-zero rule as the reorder quantity.
                        item.intBOMQty = (General.SafeGetInt32(rdr, rdr.GetOrdinal("intBOMQty")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intBOMQty")));
                        item.strAddInfo = General.SafeGetString(rdr, rdr.GetOrdinal("strAddInfo"));
                        item.bitInactive = rdr.GetBoolean(rdr.GetOrdinal("bitInactive"));
                        item.decSumAvail = rdr.GetDecimal(rdr.GetOrdinal("decSumAvail"));
                        item.decSumAlloc = rdr.GetDecimal(rdr.GetOrdinal("decSumAlloc"));
                        item.decSumOnHand = rdr.GetDecimal(rdr.GetOrdinal("decSumOnHand"));
                        item.decSumValue = rdr.GetDecimal(rdr.GetOrdinal("decSumValue"));
                        item.decSumOnOrder = rdr.GetDecimal(rdr.GetOrdinal("decSumOnOrder"));
                        item.decSumOpenQty = rdr.GetDecimal(rdr.GetOrdinal("decSumOpenQty"));

                        item.decSumOpenValue = rdr.GetDecimal(rdr.GetOrdinal("decSumOpenValue"));
                        item.decSumValYearStart = rdr.GetDecimal(rdr.GetOrdinal("decSumValYearStart"));
                        item.decSumQtyYearStart = rdr.GetDecimal(rdr.GetOrdinal("decSumQtyYearStart"));
                        item.decSumAmtSoldYTD = rdr.GetDecimal(rdr.GetOrdinal("decSumAmtSoldYTD"));
                        item.decSumAmtSoldLY = rdr.GetDecimal(rdr.GetOrdinal("decSumAmtSoldLY"));
                        item.decSumQtySoldYTD = rdr.GetDecimal(rdr.GetOrdinal("decSumQtySoldYTD"));
                        
                        item.decSumQtySoldLY = rdr.GetDecimal(rdr.GetOrdinal("decSumQtySoldLY"));
                        item.decSumCOGSYTD = rdr.GetDecimal(rdr.GetOrdinal("decSumCOGSYTD"));
                        item.decSumCOGSLY = rdr.GetDecimal(rdr.GetOrdinal("decSumCOGSLY"));
                        // The transaction counts use SafeGetInt64, with null mapped to 0 in the
                        // same way.
                        item.intSumNumTransYTD = (General.SafeGetInt64(rdr, rdr.GetOrdinal("intSumNumTransYTD")) == null ? 0 : General.SafeGetInt64(rdr, rdr.GetOrdinal("intSumNumTransYTD")));
                        item.intSumNumTransLY = (General.SafeGetInt64(rdr, rdr.GetOrdinal("intSumNumTransLY")) == null ? 0 : General.SafeGetInt64(rdr, rdr.GetOrdinal("intSumNumTransLY")));
                        
                        item.bitAutoBuild = rdr.GetBoolean(rdr.GetOrdinal("bitAutoBuild"));
                        item.strField1 = General.SafeGetString(rdr, rdr.GetOrdinal("strField1"));
                        item.strField2 = General.SafeGetString(rdr, rdr.GetOrdinal("strField2"));
                        item.strField3 = General.SafeGetString(rdr, rdr.GetOrdinal("strField3"));
                        item.strField4 = General.SafeGetString(rdr, rdr.GetOrdinal("strField4"));

                        item.strField5 = General.SafeGetString(rdr, rdr.GetOrdinal("strField5"));
                        item.strField6 = General.SafeGetString(rdr, rdr.GetOrdinal("strField6"));
                        item.strBarCode = General.SafeGetString(rdr, rdr.GetOrdinal("strBarCode"));
                        item.decStandardCost = rdr.GetDecimal(rdr.GetOrdinal("decStandardCost"));
                        item.bitItemNumConvUsed = rdr.GetBoolean(rdr.GetOrdinal("bitItemNumConvUsed"));
                        item.strSellUnit = General.SafeGetString(rdr, rdr.GetOrdinal("strSellUnit"));
                        item.strSellStockUnit = General.SafeGetString(rdr, rdr.GetOrdinal("strSellStockUnit"));
                        item.decSellFromStock = rdr.GetDecimal(rdr.GetOrdinal("decSellFromStock"));
                        item.strItemSegment1 = General.SafeGetString(rdr, rdr.GetOrdinal("strItemSegment1"));
                        item.strItemSegment2 = General.SafeGetString(rdr, rdr.GetOrdinal("strItemSegment2"));
                        item.strItemSegment3 = General.SafeGetString(rdr, rdr.GetOrdinal("strItemSegment3"));
                        item.strItemSegment4 = General.SafeGetString(rdr, rdr.GetOrdinal("strItemSegment4"));
                        item.strInvNumConv = General.SafeGetString(rdr, rdr.GetOrdinal("strInvNumConv"));
                        item.bitInvSerialType = rdr.GetBoolean(rdr.GetOrdinal("bitInvSerialType"));
                        item.strInvSerialType = General.SafeGetString(rdr, rdr.GetOrdinal("strInvSerialType"));
                        item.decRepairCharge = rdr.GetDecimal(rdr.GetOrdinal("decRepairCharge"));
                        item.strBarCode2 = General.SafeGetString(rdr, rdr.GetOrdinal("strBarCode2"));
                        item.bitVoucherEnabled = rdr.GetBoolean(rdr.GetOrdinal("bitVoucherEnabled"));
                        item.strVoucherCode = General.SafeGetString(rdr, rdr.GetOrdinal("strVoucherCode"));
                        item.decDefSaleQty = rdr.GetDecimal(rdr.GetOrdinal("decDefSaleQty"));
                        item.strExtendedDesc = General.SafeGetString(rdr, rdr.GetOrdinal("strExtendedDesc"));
                        item.bitInvExtDescOnSI = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnSI"));
                        item.bitInvExtDescOnSO = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnSO"));
                        item.bitInvExtDescOnSQ = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnSQ"));
                        item.bitInvExtDescOnSFHQ = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnSFHQ"));
                        item.bitInvExtDescOnCR = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnCR"));
                        item.bitInvExtDescOnPI = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnPI"));
                        item.bitInvExtDescOnPO = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnPO"));
                        item.bitInvExtDescOnPQ = rdr.GetBoolean(rdr.GetOrdinal("bitInvExtDescOnPQ"));
                        item.bitWebstoreItem = rdr.GetBoolean(rdr.GetOrdinal("bitWebstoreItem"));
                        // The last column read; its order matches the filter list above.
                        item.decSumManuf = rdr.GetDecimal(rdr.GetOrdinal("decSumManuf"));
                        
                        // The item is added only after every column read succeeds, so one bad row
                        // aborts the whole search.
                        list.Add(item);
                    }
                    // The reader is closed before return, and the using then disposes the command
                    // and connection.
                    rdr.Close();
                    rdr = null;

                    return list;
                }
            }
            catch (Exception ex) //Handle the exception
            {
                //Close the connection first!!!!
                General.CloseConnection();
                // Closes the shared connection and rethrows, so the caller gets the exception
                // instead of a partial list.
                throw ex;
            }

        }

    }
}
