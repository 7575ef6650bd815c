/*
 * Reads fixed-asset rows from SQL Server into Asset objects through three methods of the partial
 * DAL class. Each method opens its own connection with General.OpenConnection and
 * _connectionString, runs one command, walks a SqlDataReader, and copies columns by name into new
 * Asset instances. Assets_Search sends only the criteria set on a sample Asset to prAssets_Search
 * and returns every row. Assets_Select runs prAssets_Select and returns the first row, or an empty
 * Asset when there is none. AssetsWithAssetRepairCost_Search runs inline SQL that lists every
 * asset with a repair cost for one document line. The methods share no state beyond
 * _connectionString, need no call order, and route every failure through General.CloseConnection
 * before rethrowing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;


namespace Palladium.DAL
{
     public partial class DAL
    {
        /// <summary>
        /// Treats _assets as a query-by-example filter. Each property that is not null becomes a
        /// named parameter of prAssets_Search, and each returned row becomes a new Asset in the
        /// list, in the reader's row order. When nothing matches, the result is an empty list, not
        /// null. A null _assets throws at the first property check, which is inside the try, so it
        /// also passes through the catch below.
        /// </summary>
        public List<Asset> Assets_Search(Asset _assets)
        {
            // Everything from opening the connection to mapping the last row sits in this try, so
            // a failure at any stage reaches the same catch.
            try
            {
                // The using blocks dispose the command and connection whether the method returns
                // or throws. The returned list therefore holds only plain Asset objects and no
                // live database resources.
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                using (SqlCommand cmd = new SqlCommand("prAssets_Search", cnn))
                {
                    // Without this, SqlClient would treat "prAssets_Search" as SQL text instead of
                    // a procedure name.
                    cmd.CommandType = CommandType.StoredProcedure;

                    // A null property is left off the command completely, so the procedure
                    // receives only the criteria the caller filled in. For example, setting only
                    // strAssetCode and bitInactive sends exactly two parameters. An empty string
                    // is not null, so it is sent as a value.
                    if (_assets.strAssetCode != null) cmd.Parameters.AddWithValue("strAssetCode", _assets.strAssetCode); // NVC
                    if (_assets.strAssetDesc != null) cmd.Parameters.AddWithValue("strAssetDesc", _assets.strAssetDesc); // NVC
                    if (_assets.strAssetTypeCode != null) cmd.Parameters.AddWithValue("strAssetTypeCode", _assets.strAssetTypeCode); // NVC
                    // The same null test applies to the non-text criteria. An unset Guid, number
                    // or date is omitted rather than sent as a database NULL.
                    if (_assets.uidCenterID != null) cmd.Parameters.AddWithValue("uidCenterID", _assets.uidCenterID); // UI
                    if (_assets.strProjNumber != null) cmd.Parameters.AddWithValue("strProjNumber", _assets.strProjNumber); // NVC
                    if (_assets.decQuantity != null) cmd.Parameters.AddWithValue("decQuantity", _assets.decQuantity); // D
                    if (_assets.dteDepreciateFrom != null) cmd.Parameters.AddWithValue("dteDepreciateFrom", _assets.dteDepreciateFrom); // DT
                    if (_assets.strSerialNumber != null) cmd.Parameters.AddWithValue("strSerialNumber", _assets.strSerialNumber); // NVC
                    if (_assets.strTagNumber != null) cmd.Parameters.AddWithValue("strTagNumber", _assets.strTagNumber); // NVC
                    if (_assets.dteDisposalDate != null) cmd.Parameters.AddWithValue("dteDisposalDate", _assets.dteDisposalDate); // DT
                    if (_assets.strDisposalCode != null) cmd.Parameters.AddWithValue("strDisposalCode", _assets.strDisposalCode); // NVC
                    if (_assets.decDisposalAmount != null) cmd.Parameters.AddWithValue("decDisposalAmount", _assets.decDisposalAmount); // D
                    if (_assets.strVendNumber != null) cmd.Parameters.AddWithValue("strVendNumber", _assets.strVendNumber); // NVC
                    if (_assets.dtePurchaseDate != null) cmd.Parameters.AddWithValue("dtePurchaseDate", _assets.dtePurchaseDate); // DT
                    if (_assets.strFinanceMethod != null) cmd.Parameters.AddWithValue("strFinanceMethod", _assets.strFinanceMethod); // NVC
                    if (_assets.decIntRate != null) cmd.Parameters.AddWithValue("decIntRate", _assets.decIntRate); // D
                    if (_assets.intPeriod != null) cmd.Parameters.AddWithValue("intPeriod", _assets.intPeriod); // I
                    if (_assets.strAccNumber != null) cmd.Parameters.AddWithValue("strAccNumber", _assets.strAccNumber); // NVC
                    if (_assets.strCapexOrder != null) cmd.Parameters.AddWithValue("strCapexOrder", _assets.strCapexOrder); // NVC
                    if (_assets.decPurchasePrice != null) cmd.Parameters.AddWithValue("decPurchasePrice", _assets.decPurchasePrice); // D
                    if (_assets.decResidualValue != null) cmd.Parameters.AddWithValue("decResidualValue", _assets.decResidualValue); // D
                    if (_assets.decInsuredValue != null) cmd.Parameters.AddWithValue("decInsuredValue", _assets.decInsuredValue); // D
                    if (_assets.decSalvageValue != null) cmd.Parameters.AddWithValue("decSalvageValue", _assets.decSalvageValue); // D
                    if (_assets.decReplacementValue != null) cmd.Parameters.AddWithValue("decReplacementValue", _assets.decReplacementValue); // D
                    if (_assets.decDepreciableValue != null) cmd.Parameters.AddWithValue("decDepreciableValue", _assets.decDepreciableValue); // D
                    if (_assets.dteLastDeprecationDate != null) cmd.Parameters.AddWithValue("dteLastDeprecationDate", _assets.dteLastDeprecationDate); // DT
                    if (_assets.decRemainingValue != null) cmd.Parameters.AddWithValue("decRemainingValue", _assets.decRemainingValue); // D
                    if (_assets.strField1 != null) cmd.Parameters.AddWithValue("strField1", _assets.strField1); // NVC
                    if (_assets.strField2 != null) cmd.Parameters.AddWithValue("strField2", _assets.strField2); // NVC
                    if (_assets.strField3 != null) cmd.Parameters.AddWithValue("strField3", _assets.strField3); // NVC
                    if (_assets.strField4 != null) cmd.Parameters.AddWithValue("strField4", _assets.strField4); // NVC
                    if (_assets.strField5 != null) cmd.Parameters.AddWithValue("strField5", _assets.strField5); // NVC
                    if (_assets.strField6 != null) cmd.Parameters.AddWithValue("strField6", _assets.strField6); // NVC
                    if (_assets.strField7 != null) cmd.Parameters.AddWithValue("strField7", _assets.strField7); // NVC
                    if (_assets.strField8 != null) cmd.Parameters.AddWithValue("strField8", _assets.strField8); // NVC
                    if (_assets.strField9 != null) cmd.Parameters.AddWithValue("strField9", _assets.strField9); // NVC
                    if (_assets.strField10 != null) cmd.Parameters.AddWithValue("strField10", _assets.strField10); // NVC
                    if (_assets.strField11 != null) cmd.Parameters.AddWithValue("strField11", _assets.strField11); // NVC
                    if (_assets.strField12 != null) cmd.Parameters.AddWithValue("strField12", _assets.strField12); // NVC
                    if (_assets.strNotes != null) cmd.Parameters.AddWithValue("strNotes", _assets.strNotes); // NVC
                    // For the flags, false is a value and is sent as a criterion. Only null leaves
                    // a flag out of the search.
                    if (_assets.bitInactive != null) cmd.Parameters.AddWithValue("bitInactive", _assets.bitInactive); // B
                    if (_assets.bitIsSubAsset != null) cmd.Parameters.AddWithValue("bitIsSubAsset", _assets.bitIsSubAsset); // B
                    if (_assets.lngJourID != null) cmd.Parameters.AddWithValue("lngJourID", _assets.lngJourID); // I
                    if (_assets.decRevaluationValue != null) cmd.Parameters.AddWithValue("decRevaluationValue", _assets.decRevaluationValue); // D
                    if (_assets.bitIsRevaluationValueActive != null) cmd.Parameters.AddWithValue("bitIsRevaluationValueActive", _assets.bitIsRevaluationValueActive); // B
                    if (_assets.decProfitOrLossOnSale != null) cmd.Parameters.AddWithValue("decProfitOrLossOnSale", _assets.decProfitOrLossOnSale); // D
                    if (_assets.decOpeningAccumulatedDepreciation1 != null) cmd.Parameters.AddWithValue("decOpeningAccumulatedDepreciation1", _assets.decOpeningAccumulatedDepreciation1); // D
                    if (_assets.decOpeningAccumulatedDepreciation2 != null) cmd.Parameters.AddWithValue("decOpeningAccumulatedDepreciation2", _assets.decOpeningAccumulatedDepreciation2); // D
                    if (_assets.decOpeningAccumulatedDepreciation3 != null) cmd.Parameters.AddWithValue("decOpeningAccumulatedDepreciation3", _assets.decOpeningAccumulatedDepreciation3); // D
                    if (_assets.decOpeningAccumulatedDepreciation4 != null) cmd.Parameters.AddWithValue("decOpeningAccumulatedDepreciation4", _assets.decOpeningAccumulatedDepreciation4); // D
                    if (_assets.decOpeningAccumulatedDepreciation5 != null) cmd.Parameters.AddWithValue("decOpeningAccumulatedDepreciation5", _assets.decOpeningAccumulatedDepreciation5); // D
                    if (_assets.strBarCode != null) cmd.Parameters.AddWithValue("strBarCode", _assets.strBarCode); // NVC
                    if (_assets.strVendorInvoiceNumber != null) cmd.Parameters.AddWithValue("strVendorInvoiceNumber", _assets.strVendorInvoiceNumber); // NVC
                    if (_assets.strDepreciationCode1 != null) cmd.Parameters.AddWithValue("strDepreciationCode1", _assets.strDepreciationCode1); // NVC
                    if (_assets.strDepreciationCode2 != null) cmd.Parameters.AddWithValue("strDepreciationCode2", _assets.strDepreciationCode2); // NVC
                    if (_assets.strDepreciationCode3 != null) cmd.Parameters.AddWithValue("strDepreciationCode3", _assets.strDepreciationCode3); // NVC
                    if (_assets.strDepreciationCode4 != null) cmd.Parameters.AddWithValue("strDepreciationCode4", _assets.strDepreciationCode4); // NVC
                    if (_assets.strDepreciationCode5 != null) cmd.Parameters.AddWithValue("strDepreciationCode5", _assets.strDepreciationCode5); // NVC

                    // Rows are read one at a time and each column is found by name through
                    // GetOrdinal. The procedure's result set must contain every column named
                    // below, in any order. A missing column makes GetOrdinal throw, and that
                    // reaches the catch.
                    SqlDataReader rd = cmd.ExecuteReader();
                    List<Asset> rslt = new List<Asset>();
                    // Each Read moves to the next row and builds one Asset from it. Reading stops
                    // when the reader has no more rows.
                    while (rd.Read())
                    {
                        // Starts each row with a fresh Asset, so a property this loop does not
                        // assign keeps the default from new Asset().
                        var item = new Asset();
                        // SafeGetString is used for every text column, so text columns need no
                        // separate DBNull test in this method.
                        item.strAssetCode = General.SafeGetString(rd, rd.GetOrdinal("strAssetCode"));
                        item.strAssetDesc = General.SafeGetString(rd, rd.GetOrdinal("strAssetDesc"));
                        item.strAssetTypeCode = General.SafeGetString(rd, rd.GetOrdinal("strAssetTypeCode"));
                        // Nullable columns are first compared with DBNull.Value. When the column
                        // is NULL, the typed getter is skipped and the property keeps its default.
                        if (rd.GetValue(rd.GetOrdinal("uidCenterID")) != System.DBNull.Value)
                            item.uidCenterID = rd.GetGuid(rd.GetOrdinal("uidCenterID"));

                        item.strProjNumber = General.SafeGetString(rd, rd.GetOrdinal("strProjNumber"));
                        // Same guard for quantity: GetDecimal is reached only when the column
                        // holds a value.
                        if (rd.GetValue(rd.GetOrdinal("decQuantity")) != System.DBNull.Value)
                            item.decQuantity = rd.GetDecimal(rd.GetOrdinal("decQuantity"));
                        if (rd.GetValue(rd.GetOrdinal("dteDepreciateFrom")) != System.DBNull.Value)
                            item.dteDepreciateFrom = rd.GetDateTime(rd.GetOrdinal("dteDepreciateFrom"));

                        item.strSerialNumber = General.SafeGetString(rd, rd.GetOrdinal("strSerialNumber"));
                        item.strTagNumber = General.SafeGetString(rd, rd.GetOrdinal("strTagNumber"));
                        // Disposal date, amount and purchase date below use the same guarded read,
                        // so an asset with none of these set still maps without error.
                        if (rd.GetValue(rd.GetOrdinal("dteDisposalDate")) != System.DBNull.Value)
                            item.dteDisposalDate = rd.GetDateTime(rd.GetOrdinal("dteDisposalDate"));

                        item.strDisposalCode = General.SafeGetString(rd, rd.GetOrdinal("strDisposalCode"));
                        if (rd.GetValue(rd.GetOrdinal("decDisposalAmount")) != System.DBNull.Value)
                            item.decDisposalAmount = rd.GetDecimal(rd.GetOrdinal("decDisposalAmount"));
                        
                        item.strVendNumber = General.SafeGetString(rd, rd.GetOrdinal("strVendNumber"));
                        if (rd.GetValue(rd.GetOrdinal("dtePurchaseDate")) != System.DBNull.Value)
                            item.dtePurchaseDate = rd.GetDateTime(rd.GetOrdinal("dtePurchaseDate"));

                        item.strFinanceMethod = General.SafeGetString(rd, rd.GetOrdinal("strFinanceMethod"));
                        // This read and the other direct GetDecimal and GetBoolean reads have no
                        // DBNull guard. They throw if the column is NULL, so the procedure must
                        // return values for them.
                        item.decIntRate = rd.GetDecimal(rd.GetOrdinal("decIntRate"));
                        // SafeGetInt32's result is compared with null. When it is null, intPeriod
                        // becomes 0; otherwise the helper is called a second time and its value is
                        // used. Example: a NULL column gives 0, and 12 gives 12.
                        item.intPeriod = (General.SafeGetInt32(rd, rd.GetOrdinal("intPeriod")) == null) ? 0 : General.SafeGetInt32(rd, rd.GetOrdinal("intPeriod"));
                        item.strAccNumber = General.SafeGetString(rd, rd.GetOrdinal("strAccNumber"));
                        item.strCapexOrder = General.SafeGetString(rd, rd.GetOrdinal("strCapexOrder"));
                        // The purchase price and the value columns down to decDepreciableValue all
                        // follow the unguarded pattern above, so each must be non-NULL in the
                        // result.
                        item.decPurchasePrice = rd.GetDecimal(rd.GetOrdinal("decPurchasePrice"));
                        item.decResidualValue = rd.GetDecimal(rd.GetOrdinal("decResidualValue"));
                        item.decInsuredValue = rd.GetDecimal(rd.GetOrdinal("decInsuredValue"));
                        item.decSalvageValue = rd.GetDecimal(rd.GetOrdinal("decSalvageValue"));
                        item.decReplacementValue = rd.GetDecimal(rd.GetOrdinal("decReplacementValue"));
                        item.decDepreciableValue = rd.GetDecimal(rd.GetOrdinal("decDepreciableValue"));
                        // The last depreciation date and the remaining value are guarded, so
                        // either may be NULL in the result set.
                        if (rd.GetValue(rd.GetOrdinal("dteLastDeprecationDate")) != System.DBNull.Value)
                            item.dteLastDeprecationDate = rd.GetDateTime(rd.GetOrdinal("dteLastDeprecationDate"));
                        if (rd.GetValue(rd.GetOrdinal("decRemainingValue")) != System.DBNull.Value)
                            item.decRemainingValue = rd.GetDecimal(rd.GetOrdinal("decRemainingValue"));

                        item.strField1 = General.SafeGetString(rd, rd.GetOrdinal("strField1"));
                        item.strField2 = General.SafeGetString(rd, rd.GetOrdinal("strField2"));
                        item.strField3 = General.SafeGetString(rd, rd.GetOrdinal("strField3"));
                        item.strField4 = General.SafeGetString(rd, rd.GetOrdinal("strField4"));
                        item.strField5 = General.SafeGetString(rd, rd.GetOrdinal("strField5"));
                        item.strField6 = General.SafeGetString(rd, rd.GetOrdinal("strField6"));
                        item.strField7 = General.SafeGetString(rd, rd.GetOrdinal("strField7"));
                        item.strField8 = General.SafeGetString(rd, rd.GetOrdinal("strField8"));
                        item.strField9 = General.SafeGetString(rd, rd.GetOrdinal("strField9"));
                        item.strField10 = General.SafeGetString(rd, rd.GetOrdinal("strField10"));
                        item.strField11 = General.SafeGetString(rd, rd.GetOrdinal("strField11"));
                        item.strField12 = General.SafeGetString(rd, rd.GetOrdinal("strField12"));
                        item.strNotes = General.SafeGetString(rd, rd.GetOrdinal("strNotes"));
                        // GetBoolean expects a bit column and throws on NULL, so both flags must
                        // come back non-NULL.
                        item.bitInactive = rd.GetBoolean(rd.GetOrdinal("bitInactive"));
                        item.bitIsSubAsset = rd.GetBoolean(rd.GetOrdinal("bitIsSubAsset"));
                        // Same null-to-zero pattern as intPeriod, but through SafeGetInt64. A NULL
                        // lngJourID becomes 0, and any other value is read again and stored.
                        item.lngJourID = (General.SafeGetInt64(rd, rd.GetOrdinal("lngJourID")) == null) ? 0 : General.SafeGetInt64(rd, rd.GetOrdinal("lngJourID"));
                        item.decRevaluationValue = rd.GetDecimal(rd.GetOrdinal("decRevaluationValue"));
                        item.bitIsRevaluationValueActive = rd.GetBoolean(rd.GetOrdinal("bitIsRevaluationValueActive"));
                        item.decProfitOrLossOnSale = rd.GetDecimal(rd.GetOrdinal("decProfitOrLossOnSale"));
                        // The five opening accumulated depreciation columns are read unguarded, so
                        // each must be non-NULL.
                        item.decOpeningAccumulatedDepreciation1 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation1"));
                        item.decOpeningAccumulatedDepreciation2 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation2"));
                        item.decOpeningAccumulatedDepreciation3 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation3"));
                        item.decOpeningAccumulatedDepreciation4 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation4"));
                        item.decOpeningAccumulatedDepreciation5 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation5"));
                        item.strBarCode = General.SafeGetString(rd, rd.GetOrdinal("strBarCode"));
                        item.strVendorInvoiceNumber = General.SafeGetString(rd, rd.GetOrdinal("strVendorInvoiceNumber"));
                        // The five depreciation code columns are text, read through SafeGetString
                        // like the other string columns.
                        item.strDepreciationCode1 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode1"));
                        item.strDepreciationCode2 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode2"));
                        item.strDepreciationCode3 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode3"));
                        item.strDepreciationCode4 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode4"));
                        item.strDepreciationCode5 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode5"));
                        // The item is added only after every column maps. An exception partway
                        // through a row drops the whole list, because the catch rethrows.
                        rslt.Add(item);
                    }
                    // The reader is closed before the method returns, inside both using blocks, so
                    // it closes ahead of the command and connection.
                    rd.Close();
                    rd = null;
                    return rslt;
                }
            }
            catch(Exception ex)
            {
                // Any exception from opening, executing or mapping arrives here.
                // General.CloseConnection runs before the exception is passed on, so callers still
                // see the failure.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Returns one Asset per row of tblAssets, with only the code, description, type code and
        /// AssetRepairCost set. The cost comes from the repair row that matches the given document,
        /// vendor, part number and line number. _intLineNo defaults to 0 when the caller omits it.
        /// </summary>
        public List<Asset> AssetsWithAssetRepairCost_Search(Asset _assets, string _docID, string _vendID, string _partNumber, int? _intLineNo = 0)
        {
            try
            {
                // The command text is a single SELECT built from string literals. Every
                // caller-supplied value enters it only through the @ parameters bound below, never
                // by concatenation.
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                using (SqlCommand cmd = new SqlCommand("SELECT tblAssets.strAssetCode , " +
                                                             "tblAssets.strAssetDesc , " +
                                                             "tblassets.strAssetTypeCode , " +
                                                                "ISNULL((SELECT decCost " +
                                                                             "FROM tblAssetRepairs " +
                                                                             "WHERE tblAssetRepairs.strAssetCode = tblAssets.strAssetCode " +
                                                                             "AND tblAssetRepairs.strInvPDocID = @strDocID " +
                                                                             "AND tblAssetRepairs.strVendNumber = @strVendID " +
                                                                             "AND tblAssetRepairs.strPartNumber = @strPartNumber " +
                                                                             "AND tblAssetRepairs.intLineNo = " +
                                                                             "(CASE  " +
                                                                                            "WHEN @intLineNo <> NULL THEN @intLineNo " +
                                                                                            "WHEN   @intLineNo <> 0 THEN @intLineNo " +
                                                                                            "ELSE 0 " +
                                                                                            "END)), 0) " +
                                                         "AS AssetRepairCost" +
                                                         " FROM tblAssets " +
                                                         "Order by AssetRepairCost desc " , cnn))
                {
                    // The scalar subquery picks decCost from the tblAssetRepairs row with the same
                    // asset code, document, vendor, part and line. ISNULL turns "no matching row"
                    // into 0, so every asset is listed, and ORDER BY puts the highest cost first.
                    // Example: asset A with a matched cost of 150.00 and asset B with none come
                    // back as A 150.00, then B 0. More than one matching repair row makes the
                    // scalar subquery raise an error.
                    cmd.CommandType = CommandType.Text;
                    // With CommandType.Text, a parameter whose value is null is not sent, and SQL
                    // Server then reports it as not supplied. These three string arguments
                    // therefore need non-null values.
                    cmd.Parameters.AddWithValue("@strDocID", _docID);
                    cmd.Parameters.AddWithValue("@strVendID", _vendID);
                    cmd.Parameters.AddWithValue("@strPartNumber", _partNumber);
                    cmd.Parameters.AddWithValue("@intLineNo", (object)_intLineNo ?? DBNull.Value);

                    // Only the four selected columns exist in this result, so the mapping below
                    // reads just those.
                    SqlDataReader rd = cmd.ExecuteReader();
                    List<Asset> rslt = new List<Asset>();
                    while (rd.Read())
                    {
                        var item = new Asset();
                        item.strAssetCode = General.SafeGetString(rd, rd.GetOrdinal("strAssetCode"));
                        item.strAssetDesc = General.SafeGetString(rd, rd.GetOrdinal("strAssetDesc"));
                        item.strAssetTypeCode = General.SafeGetString(rd, rd.GetOrdinal("strAssetTypeCode"));
                        // ISNULL guarantees a value here, so the unguarded GetDecimal does not
                        // meet a database NULL.
                        item.AssetRepairCost = rd.GetDecimal(rd.GetOrdinal("AssetRepairCost"));

                        // All other Asset properties keep their new Asset() defaults, so callers
                        // must not read depreciation or value fields from these items.
                        rslt.Add(item);
                    }
                    // Closing the reader before the using blocks end lets the command and
                    // connection be disposed afterward.
                    rd.Close();
                    rd = null;
                    return rslt;
                }
            }
            catch (Exception ex)
            {
                // Same failure path as Assets_Search: General.CloseConnection runs and the
                // exception is rethrown to the caller.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Looks up one asset through prAssets_Select by code, with an optional line number and
        /// vendor invoice number also passed. The first returned row is mapped exactly as in
        /// Assets_Search. When no row comes back, a fresh Asset is returned, never null, and
        /// callers detect "not found" from its empty fields, such as strAssetCode left at its
        /// default.
        /// </summary>
        public Asset Assets_Select(string strAssetCode
            , int? intLineNo = null
            , string strVendorInvoiceNumber = null
            )
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                using (SqlCommand cmd = new SqlCommand("prAssets_Select", cnn))
                {
                    // Needed so SqlClient treats "prAssets_Select" as a procedure name.
                    cmd.CommandType = CommandType.StoredProcedure;
                    // Unlike Assets_Search, all three parameters are added on every call, whether
                    // or not the caller supplied a value.
                    cmd.Parameters.AddWithValue("strAssetCode", strAssetCode);
                    cmd.Parameters.AddWithValue("intLineNo", intLineNo);
                    cmd.Parameters.AddWithValue("strVendorInvoiceNumber", strVendorInvoiceNumber);

                    // The Asset is created before reading so the method has an object to return
                    // even when the result set is empty.
                    SqlDataReader rd = cmd.ExecuteReader();
                    Asset item = new Asset();
                    // An if rather than a while: only the first row is used, and any further rows
                    // are ignored.
                    if (rd.Read())
                    {
                        item.strAssetCode = General.SafeGetString(rd, rd.GetOrdinal("strAssetCode"));
                        item.strAssetDesc = General.SafeGetString(rd, rd.GetOrdinal("strAssetDesc"));
                        item.strAssetTypeCode = General.SafeGetString(rd, rd.GetOrdinal("strAssetTypeCode"));
                        // This column-to-property mapping repeats the one in Assets_Search line
                        // for line. A column added or renamed in the procedures has to be changed
                        // in both places.
                        if (rd.GetValue(rd.GetOrdinal("uidCenterID")) != System.DBNull.Value) item.uidCenterID = rd.GetGuid(rd.GetOrdinal("uidCenterID"));
                        item.strProjNumber = General.SafeGetString(rd, rd.GetOrdinal("strProjNumber"));
                        if (rd.GetValue(rd.GetOrdinal("decQuantity")) != System.DBNull.Value) item.decQuantity = rd.GetDecimal(rd.GetOrdinal("decQuantity"));
                        if (rd.GetValue(rd.GetOrdinal("dteDepreciateFrom")) != System.DBNull.Value) item.dteDepreciateFrom = rd.GetDateTime(rd.GetOrdinal("dteDepreciateFrom"));
                        item.strSerialNumber = General.SafeGetString(rd, rd.GetOrdinal("strSerialNumber"));
                        item.strTagNumber = General.SafeGetString(rd, rd.GetOrdinal("strTagNumber"));
                        if (rd.GetValue(rd.GetOrdinal("dteDisposalDate")) != System.DBNull.Value) item.dteDisposalDate = rd.GetDateTime(rd.GetOrdinal("dteDisposalDate"));
                        item.strDisposalCode = General.SafeGetString(rd, rd.GetOrdinal("strDisposalCode"));
                        if (rd.GetValue(rd.GetOrdinal("decDisposalAmount")) != System.DBNull.Value) item.decDisposalAmount = rd.GetDecimal(rd.GetOrdinal("decDisposalAmount"));
                        item.strVendNumber = General.SafeGetString(rd, rd.GetOrdinal("strVendNumber"));
                        if (rd.GetValue(rd.GetOrdinal("dtePurchaseDate")) != System.DBNull.Value) item.dtePurchaseDate = rd.GetDateTime(rd.GetOrdinal("dtePurchaseDate"));
                        item.strFinanceMethod = General.SafeGetString(rd, rd.GetOrdinal("strFinanceMethod"));
                        // decIntRate and the other unguarded decimal and boolean reads below throw
                        // on a NULL column, just as in Assets_Search.
                        item.decIntRate = rd.GetDecimal(rd.GetOrdinal("decIntRate"));
                        // A NULL period becomes 0; otherwise SafeGetInt32 is called again and its
                        // value is used.
                        item.intPeriod = (General.SafeGetInt32(rd, rd.GetOrdinal("intPeriod")) == null) ? 0 : General.SafeGetInt32(rd, rd.GetOrdinal("intPeriod"));
                        item.strAccNumber = General.SafeGetString(rd, rd.GetOrdinal("strAccNumber"));
                        item.strCapexOrder = General.SafeGetString(rd, rd.GetOrdinal("strCapexOrder"));
                        item.decPurchasePrice = rd.GetDecimal(rd.GetOrdinal("decPurchasePrice"));
                        item.decResidualValue = rd.GetDecimal(rd.GetOrdinal("decResidualValue"));
                        item.decInsuredValue = rd.GetDecimal(rd.GetOrdinal("decInsuredValue"));
                        item.decSalvageValue = rd.GetDecimal(rd.GetOrdinal("decSalvageValue"));
                        item.decReplacementValue = rd.GetDecimal(rd.GetOrdinal("decReplacementValue"));
                        item.decDepreciableValue = rd.GetDecimal(rd.GetOrdinal("decDepreciableValue"));
                        // Both of these columns are guarded, so a NULL leaves the property at its
                        // default instead of throwing.
                        if (rd.GetValue(rd.GetOrdinal("dteLastDeprecationDate")) != System.DBNull.Value) item.dteLastDeprecationDate = rd.GetDateTime(rd.GetOrdinal("dteLastDeprecationDate"));
                        if (rd.GetValue(rd.GetOrdinal("decRemainingValue")) != System.DBNull.Value) item.decRemainingValue = rd.GetDecimal(rd.GetOrdinal("decRemainingValue"));
                        item.strField1 = General.SafeGetString(rd, rd.GetOrdinal("strField1"));
                        item.strField2 = General.SafeGetString(rd, rd.GetOrdinal("strField2"));
                        item.strField3 = General.SafeGetString(rd, rd.GetOrdinal("strField3"));
                        item.strField4 = General.SafeGetString(rd, rd.GetOrdinal("strField4"));
                        item.strField5 = General.SafeGetString(rd, rd.GetOrdinal("strField5"));
                        item.strField6 = General.SafeGetString(rd, rd.GetOrdinal("strField6"));
                        item.strField7 = General.SafeGetString(rd, rd.GetOrdinal("strField7"));
                        item.strField8 = General.SafeGetString(rd, rd.GetOrdinal("strField8"));
                        item.strField9 = General.SafeGetString(rd, rd.GetOrdinal("strField9"));
                        item.strField10 = General.SafeGetString(rd, rd.GetOrdinal("strField10"));
                        item.strField11 = General.SafeGetString(rd, rd.GetOrdinal("strField11"));
                        item.strField12 = General.SafeGetString(rd, rd.GetOrdinal("strField12"));
                        item.strNotes = General.SafeGetString(rd, rd.GetOrdinal("strNotes"));
                        item.bitInactive = rd.GetBoolean(rd.GetOrdinal("bitInactive"));
                        item.bitIsSubAsset = rd.GetBoolean(rd.GetOrdinal("bitIsSubAsset"));
                        // A NULL journal id becomes 0 by the same double-call pattern through
                        // SafeGetInt64.
                        item.lngJourID = (General.SafeGetInt64(rd, rd.GetOrdinal("lngJourID")) == null) ? 0 : General.SafeGetInt64(rd, rd.GetOrdinal("lngJourID"));
                        item.decRevaluationValue = rd.GetDecimal(rd.GetOrdinal("decRevaluationValue"));
                        item.bitIsRevaluationValueActive = rd.GetBoolean(rd.GetOrdinal("bitIsRevaluationValueActive"));
                        item.decProfitOrLossOnSale = rd.GetDecimal(rd.GetOrdinal("decProfitOrLossOnSale"));
                        item.decOpeningAccumulatedDepreciation1 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation1"));
                        item.decOpeningAccumulatedDepreciation2 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation2"));
                        item.decOpeningAccumulatedDepreciation3 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation3"));
                        item.decOpeningAccumulatedDepreciation4 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation4"));
                        item.decOpeningAccumulatedDepreciation5 = rd.GetDecimal(rd.GetOrdinal("decOpeningAccumulatedDepreciation5"));
                        item.strBarCode = General.SafeGetString(rd, rd.GetOrdinal("strBarCode"));
                        item.strVendorInvoiceNumber = General.SafeGetString(rd, rd.GetOrdinal("strVendorInvoiceNumber"));
                        item.strDepreciationCode1 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode1"));
                        item.strDepreciationCode2 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode2"));
                        item.strDepreciationCode3 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode3"));
                        item.strDepreciationCode4 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode4"));
                        item.strDepreciationCode5 = General.SafeGetString(rd, rd.GetOrdinal("strDepreciationCode5"));
                    }
                    // Returned whether or not a row was read. An empty result yields an Asset
                    // whose properties all keep their constructor defaults.
                    return item;
                }
            }
            catch (Exception ex)
            {
                // Failures take the same path as in the other two methods: General.CloseConnection
                // runs, then the exception goes back to the caller.
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
