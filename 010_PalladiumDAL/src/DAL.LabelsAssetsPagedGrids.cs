/*
 * Reads label-printing rows, depreciable assets and paged grid data from SQL Server stored
 * procedures and turns each result row into an entity in a list. Every method opens its own
 * connection through General.OpenConnection, runs one stored procedure and releases the connection
 * and command through using blocks, so calls share nothing but the connection string. The three
 * label methods and the asset method stream rows with a SqlDataReader, and the label methods hand
 * paging to the procedure as parameters. The five grid methods fill a DataSet instead, taking page
 * rows from its first table and a TotalRows count from its second, which they return through an
 * out parameter. On any exception each method calls General.CloseConnection and rethrows the
 * original exception.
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
        /// Returns one page of serial-tracked label rows from prGetBulkLabelPrintingSerial, marking
        /// every row as an inventory-serial row. The filter arguments go to the procedure unchanged
        /// and no filtering happens here, so an empty or null filter means whatever the procedure
        /// makes of it. Apart from the stored procedure name, the parameter set is the same as in
        /// GetBulkLabelPrintingItems, so a caller can switch between the two readers with the same
        /// arguments.
        /// </summary>
        public List<LabelPrintingSerialEntity> GetBulkLabelPrintingSerial(DateTime dtpSessionDate, bool blnApplyOnHand
           , String strCategory, String strSubCategory
            , String strLocation, String searchText,string pricelist, string pricelistId, bool ispricelist, bool isShowprices, DateTime afterDate,bool isShowOnHandQtyOnly, String strBinLocation, Int32 intPageSize = 25, Int32 intPageNum = 1)
        {
            try
            {
                // The connection is opened by the shared helper and disposed when the using block
                // ends, on success or on failure.
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetBulkLabelPrintingSerial", cnn))
                    {
                        // CommandTimeout is measured in seconds, so this value lets a long label
                        // query run far past the 30-second default instead of failing with a
                        // timeout.
                        cmd.CommandTimeout = 90000000;
                        cmd.CommandType = CommandType.StoredProcedure;
                        // Each argument is bound with AddWithValue, so the SQL type is inferred
                        // from the .NET value, for example DateTime for @SQDate and bit for
                        // @SQApply.
                        cmd.Parameters.AddWithValue("@SQDate", dtpSessionDate);
                        cmd.Parameters.AddWithValue("@SQApply", blnApplyOnHand);
                        cmd.Parameters.AddWithValue("@SQCategory", strCategory);
                        cmd.Parameters.AddWithValue("@SQSubCategory", strSubCategory);
                        cmd.Parameters.AddWithValue("@SQLocation", strLocation);
                        cmd.Parameters.AddWithValue("@SQSearch", searchText);
                        cmd.Parameters.AddWithValue("@SQWithPrice", ispricelist);
                        cmd.Parameters.AddWithValue("@SQPricelist", pricelist);
                        cmd.Parameters.AddWithValue("@SQuidPriceBasedID", pricelistId);
                        cmd.Parameters.AddWithValue("@SQPriceSince", afterDate);
                        cmd.Parameters.AddWithValue("@SQShowPrices ", isShowprices);
                        cmd.Parameters.AddWithValue("@SQShowOnHandQtyOnly ", isShowOnHandQtyOnly);
                        cmd.Parameters.AddWithValue("@SQBinCode ", strBinLocation);
                        // Paging is done entirely by the procedure. With the defaults the
                        // procedure is asked for page 1 with 25 rows, and the list built below
                        // holds only what comes back for that page.
                        cmd.Parameters.AddWithValue("@PageSize ", intPageSize);
                        cmd.Parameters.AddWithValue("@PageNum ", intPageNum);
                        // The reader is consumed forward-only in the loop below. Every column is
                        // looked up by name through GetOrdinal, so the procedure's column order
                        // can change without breaking the mapping, but a renamed or missing column
                        // throws IndexOutOfRangeException.
                        SqlDataReader reader = cmd.ExecuteReader();

                        List<LabelPrintingSerialEntity> list = new List<LabelPrintingSerialEntity>();
                        while (reader.Read())
                        {

                            var LabelPrintingSerial = new LabelPrintingSerialEntity();
                            // SafeGetInt32 is called once to test for null and again to take the
                            // value. A null result becomes 0, and any other result is stored as
                            // returned.
                            LabelPrintingSerial.bitSelect = General.SafeGetInt32(reader, reader.GetOrdinal("bitSelect")) == null
                                ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("bitSelect"));
                            LabelPrintingSerial.strPartNumber = General.SafeGetString(reader, reader.GetOrdinal("strPartNumber"));
                            LabelPrintingSerial.strDesc = General.SafeGetString(reader, reader.GetOrdinal("strDesc"));
                            LabelPrintingSerial.strCategory = General.SafeGetString(reader, reader.GetOrdinal("strCategory"));
                            // GetDecimal throws on a database NULL, so decSelling and decSumOnHand
                            // must always come back non-null from the procedure.
                            LabelPrintingSerial.decSelling = reader.GetDecimal(reader.GetOrdinal("decSelling"));
                            LabelPrintingSerial.decSumOnHand = reader.GetDecimal(reader.GetOrdinal("decSumOnHand"));
                            // intAmount follows the same null-to-0 rule as bitSelect. This serial
                            // reader does not clamp negative amounts, unlike the two item readers
                            // below.
                            LabelPrintingSerial.intAmount = General.SafeGetInt32(reader, reader.GetOrdinal("intAmount")) == null
                                ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAmount"));
                            LabelPrintingSerial.strSubCategory = General.SafeGetString(reader, reader.GetOrdinal("strSubCategory"));

                            // GetDateTime throws on DBNull, so the column is tested first. When
                            // the column is NULL, dteUpdatedDate keeps the entity's default value.
                            if (reader.GetValue(reader.GetOrdinal("dteUpdatedDate")) != DBNull.Value)
                            {
                                LabelPrintingSerial.dteUpdatedDate = reader.GetDateTime(reader.GetOrdinal("dteUpdatedDate"));
                            }

                            // intRowCount is copied from each row as-is. This method derives no
                            // total from it, whereas the grid methods read their count from a
                            // separate result table.
                            LabelPrintingSerial.intRowCount = General.SafeGetInt32(reader, reader.GetOrdinal("intRowCount"));
                            LabelPrintingSerial.SerialNumber = General.SafeGetString(reader, reader.GetOrdinal("SerialNumber"));
                            LabelPrintingSerial.strInvSerialType = General.SafeGetString(reader, reader.GetOrdinal("strInvSerialType"));                       
                            // Fixed to true for every row from this procedure, while
                            // GetBulkLabelPrintingItems sets it to false. Callers can therefore
                            // tell serial rows from item rows after the two lists are merged.
                            LabelPrintingSerial.InventorySerial = true;
                            // Each row records whether on-hand quantities were applied in the
                            // request that produced it.
                            LabelPrintingSerial.isUpdated = blnApplyOnHand;


                            list.Add(LabelPrintingSerial);
                        }
                        // The reader is closed before the using blocks dispose the command and
                        // connection.
                        reader.Close();
                        reader = null;

                        return list;
                    }
                }
            }
            catch (Exception)
            {
                // Called before rethrowing. The bare throw keeps the original exception and stack
                // trace for the caller, and the using block still disposes the connection while
                // the exception propagates.
                General.CloseConnection();
                throw;
            }
        }


        /// <summary>
        /// Returns one page of non-serial item label rows from prGetBulkLabelPrintingItems, taking
        /// the same arguments as GetBulkLabelPrintingSerial. It maps into the same entity type so
        /// item and serial rows can share one list. The serial-only fields are filled with fixed
        /// values here rather than read from the result set.
        /// </summary>
        public List<LabelPrintingSerialEntity> GetBulkLabelPrintingItems(DateTime dtpSessionDate, bool blnApplyOnHand
           , String strCategory, String strSubCategory
            , String strLocation, String searchText,string pricelist, string pricelistId, bool ispricelist, bool isShowprices, DateTime afterDate, bool isShowOnHandQtyOnly, String strBinLocation
            , Int32 intPageSize = 25,Int32 intPageNum = 1)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetBulkLabelPrintingItems", cnn))
                    {
                        // The timeout is in seconds, the same long value the serial reader uses.
                        cmd.CommandTimeout= 90000000;
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQDate", dtpSessionDate);
                        cmd.Parameters.AddWithValue("@SQApply", blnApplyOnHand);
                        cmd.Parameters.AddWithValue("@SQCategory", strCategory);
                        cmd.Parameters.AddWithValue("@SQSubCategory", strSubCategory);
                        cmd.Parameters.AddWithValue("@SQLocation", strLocation);
                        cmd.Parameters.AddWithValue("@SQSearch", searchText);
                        cmd.Parameters.AddWithValue("@SQWithPrice", ispricelist);
                        cmd.Parameters.AddWithValue("@SQPricelist", pricelist);
                        cmd.Parameters.AddWithValue("@SQuidPriceBasedID", pricelistId);
                        cmd.Parameters.AddWithValue("@SQPriceSince", afterDate);
                        cmd.Parameters.AddWithValue("@SQShowPrices ", isShowprices);
                        cmd.Parameters.AddWithValue("@SQShowOnHandQtyOnly ", isShowOnHandQtyOnly);
                        cmd.Parameters.AddWithValue("@SQBinCode ", strBinLocation);
                        cmd.Parameters.AddWithValue("@PageSize ", intPageSize);
                        cmd.Parameters.AddWithValue("@PageNum ", intPageNum);
                        // The result set must contain every column named below. It does not need
                        // to contain SerialNumber or strInvSerialType, because this method never
                        // reads them.
                        SqlDataReader reader = cmd.ExecuteReader();

                        List<LabelPrintingSerialEntity> list = new List<LabelPrintingSerialEntity>();
                        while (reader.Read())
                        {

                            var LabelPrintingSerial = new LabelPrintingSerialEntity();
                            // A null from SafeGetInt32 becomes 0. Otherwise the helper is called a
                            // second time for the stored value.
                            LabelPrintingSerial.bitSelect = General.SafeGetInt32(reader, reader.GetOrdinal("bitSelect")) == null
                                ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("bitSelect"));
                            LabelPrintingSerial.strPartNumber = General.SafeGetString(reader, reader.GetOrdinal("strPartNumber"));
                            LabelPrintingSerial.strDesc = General.SafeGetString(reader, reader.GetOrdinal("strDesc"));
                            LabelPrintingSerial.strCategory = General.SafeGetString(reader, reader.GetOrdinal("strCategory"));
                            // These two columns are read with GetDecimal and must never be NULL,
                            // or the read throws.
                            LabelPrintingSerial.decSelling = reader.GetDecimal(reader.GetOrdinal("decSelling"));
                            LabelPrintingSerial.decSumOnHand = reader.GetDecimal(reader.GetOrdinal("decSumOnHand"));
                            LabelPrintingSerial.intAmount = General.SafeGetInt32(reader, reader.GetOrdinal("intAmount")) == null
                                ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAmount"));

                            // When on-hand quantities are applied, negative amounts are clamped to
                            // zero, for example -3 becomes 0 and 5 stays 5. Without on-hand
                            // applied, a negative amount from the procedure passes through
                            // unchanged.
                            if (blnApplyOnHand)
                            {
                                if (LabelPrintingSerial.intAmount < 0)
                                    LabelPrintingSerial.intAmount = 0;
                            }

                            LabelPrintingSerial.strSubCategory = General.SafeGetString(reader, reader.GetOrdinal("strSubCategory"));

                            // The DBNull test guards GetDateTime, which would throw on NULL. When
                            // the column is NULL, the date keeps the entity default.
                            if (reader.GetValue(reader.GetOrdinal("dteUpdatedDate")) != DBNull.Value)
                            {
                                LabelPrintingSerial.dteUpdatedDate = reader.GetDateTime(reader.GetOrdinal("dteUpdatedDate"));
                            }
                            LabelPrintingSerial.intRowCount = General.SafeGetInt32(reader, reader.GetOrdinal("intRowCount"));
                            // Item rows are not serial rows, so InventorySerial is false and
                            // strInvSerialType is an empty string rather than null. Code that
                            // reads the type then never needs a null check.
                            LabelPrintingSerial.InventorySerial = false;
                            LabelPrintingSerial.strInvSerialType = "";
                            // Records per row whether on-hand was applied for this request, as in
                            // the serial reader.
                            LabelPrintingSerial.isUpdated = blnApplyOnHand;

                            list.Add(LabelPrintingSerial);
                        }
                        // The reader is closed explicitly here; the using blocks handle the
                        // command and connection.
                        reader.Close();
                        reader = null;

                        return list;
                    }
                }
            }
            catch (Exception)
            {
                // Runs before the exception is rethrown unchanged to the caller.
                General.CloseConnection();
                throw;
            }
        }


        /// <summary>
        /// Returns one page of label rows from prGetBulkLabelPrintingItemsSerial. The filters are
        /// the same as in the other two label readers, plus partNumbers, and the rows also carry
        /// optional price-from and price-to values and each row's serial type. Unlike the other two
        /// label readers, this one does not assign InventorySerial, so that property keeps the
        /// entity's default value.
        /// </summary>
        public List<LabelPrintingSerialEntity> GetBulkLabelPrintingItemsSerial(DateTime dtpSessionDate, bool blnApplyOnHand
           , String strCategory, String strSubCategory
            , String strLocation, String searchText, string pricelist, string pricelistId, bool ispricelist, bool isShowprices, DateTime afterDate, bool isShowOnHandQtyOnly, String strBinLocation
            ,String partNumbers, Int32 intPageSize = 25, Int32 intPageNum = 1)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetBulkLabelPrintingItemsSerial", cnn))
                    {
                        // Timeout in seconds, matching the other label readers.
                        cmd.CommandTimeout = 90000000;
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQDate", dtpSessionDate);
                        cmd.Parameters.AddWithValue("@SQApply", blnApplyOnHand);
                        cmd.Parameters.AddWithValue("@SQCategory", strCategory);
                        cmd.Parameters.AddWithValue("@SQSubCategory", strSubCategory);
                        cmd.Parameters.AddWithValue("@SQLocation", strLocation);
                        cmd.Parameters.AddWithValue("@SQSearch", searchText);
                        cmd.Parameters.AddWithValue("@SQWithPrice", ispricelist);
                        cmd.Parameters.AddWithValue("@SQPricelist", pricelist);
                        cmd.Parameters.AddWithValue("@SQuidPriceBasedID", pricelistId);
                        cmd.Parameters.AddWithValue("@SQPriceSince", afterDate);
                        cmd.Parameters.AddWithValue("@SQShowPrices ", isShowprices);
                        cmd.Parameters.AddWithValue("@SQShowOnHandQtyOnly ", isShowOnHandQtyOnly);
                        cmd.Parameters.AddWithValue("@SQBinCode ", strBinLocation);
                        // partNumbers is passed to the procedure as one string, so any splitting
                        // of several part numbers is left to the procedure.
                        cmd.Parameters.AddWithValue("@SQPartNumber ", partNumbers);                        
                        cmd.Parameters.AddWithValue("@PageSize ", intPageSize);
                        cmd.Parameters.AddWithValue("@PageNum ", intPageNum);
                        // Columns are resolved by name per row. Besides the columns shared with
                        // the item reader, the result must include decPriceFrom, decPriceTo and
                        // strInvSerialType.
                        SqlDataReader reader = cmd.ExecuteReader();

                        List<LabelPrintingSerialEntity> list = new List<LabelPrintingSerialEntity>();
                        while (reader.Read())
                        {

                            var LabelPrintingSerial = new LabelPrintingSerialEntity();
                            // A null bitSelect becomes 0, and any other value is stored as the
                            // helper returns it.
                            LabelPrintingSerial.bitSelect = General.SafeGetInt32(reader, reader.GetOrdinal("bitSelect")) == null
                                ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("bitSelect"));
                            LabelPrintingSerial.strPartNumber = General.SafeGetString(reader, reader.GetOrdinal("strPartNumber"));
                            LabelPrintingSerial.strDesc = General.SafeGetString(reader, reader.GetOrdinal("strDesc"));
                            LabelPrintingSerial.strCategory = General.SafeGetString(reader, reader.GetOrdinal("strCategory"));
                            // These two columns must be non-null, because GetDecimal throws on
                            // NULL.
                            LabelPrintingSerial.decSelling = reader.GetDecimal(reader.GetOrdinal("decSelling"));
                            LabelPrintingSerial.decSumOnHand = reader.GetDecimal(reader.GetOrdinal("decSumOnHand"));
                            // Same null-to-0 handling as in the other readers, followed by the
                            // same clamp below.
                            LabelPrintingSerial.intAmount = General.SafeGetInt32(reader, reader.GetOrdinal("intAmount")) == null
                                ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAmount"));

                            // Negative amounts become 0 only when on-hand is applied, for example
                            // -2 becomes 0. Otherwise they are kept as-is.
                            if (blnApplyOnHand)
                            {
                                if (LabelPrintingSerial.intAmount < 0)
                                    LabelPrintingSerial.intAmount = 0;
                            }

                            LabelPrintingSerial.strSubCategory = General.SafeGetString(reader, reader.GetOrdinal("strSubCategory"));

                            // The date is left at its default when the column is NULL, because
                            // GetDateTime cannot read DBNull.
                            if (reader.GetValue(reader.GetOrdinal("dteUpdatedDate")) != DBNull.Value)
                            {
                                LabelPrintingSerial.dteUpdatedDate = reader.GetDateTime(reader.GetOrdinal("dteUpdatedDate"));
                            }
                            
                            // The price bounds are optional. Each one is set only when its column
                            // is non-null, and otherwise keeps the entity's default. A row can
                            // therefore carry one bound without the other.
                            if (reader.GetValue(reader.GetOrdinal("decPriceFrom")) != DBNull.Value)
                            {
                                LabelPrintingSerial.decPriceFrom = reader.GetDecimal(reader.GetOrdinal("decPriceFrom"));
                            }
                            if (reader.GetValue(reader.GetOrdinal("decPriceTo")) != DBNull.Value)
                            {
                                LabelPrintingSerial.decPriceTo = reader.GetDecimal(reader.GetOrdinal("decPriceTo"));
                            }
                            
                            LabelPrintingSerial.intRowCount = General.SafeGetInt32(reader, reader.GetOrdinal("intRowCount"));                            
                            // isUpdated mirrors the on-hand flag of the request. The serial type
                            // is read from the procedure rather than fixed, because this result
                            // mixes items and serials.
                            LabelPrintingSerial.isUpdated = blnApplyOnHand;
                            LabelPrintingSerial.strInvSerialType = General.SafeGetString(reader, reader.GetOrdinal("strInvSerialType"));
                            list.Add(LabelPrintingSerial);
                        }
                        // The reader is closed before the command and connection are disposed.
                        reader.Close();
                        reader = null;

                        return list;
                    }
                }
            }
            catch (Exception)
            {
                // Runs before the original exception is rethrown with its stack trace intact.
                General.CloseConnection();
                throw;
            }
        }




        /// <summary>
        /// Returns every row from prGetDepreciatableAssets as a DepreciatableAsset. It takes no
        /// parameters and does no paging, so the whole result is loaded into memory in one list.
        /// </summary>
        public List<DepreciatableAsset> GetDepreciatableAssets()
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetDepreciatableAssets", cnn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // No CommandTimeout is set here, so the provider default of 30 seconds
                        // applies.
                        SqlDataReader reader = cmd.ExecuteReader();
                        List<DepreciatableAsset> list = new List<DepreciatableAsset>();
                        while (reader.Read())
                        {
                            var DepreciatableAsset = new DepreciatableAsset();
                            DepreciatableAsset.strCode = General.SafeGetString(reader, reader.GetOrdinal("strCode"));
                            // Both account-number columns and their descriptions are read through
                            // SafeGetString and stored as strings.
                            DepreciatableAsset.intDepAccNo = General.SafeGetString(reader, reader.GetOrdinal("intDepAccNo"));
                            DepreciatableAsset.AccumulatedAccDesc = General.SafeGetString(reader, reader.GetOrdinal("AccumulatedAccDesc"));
                            DepreciatableAsset.intExpAccNo = General.SafeGetString(reader, reader.GetOrdinal("intExpAccNo"));
                            DepreciatableAsset.DepreciationDesc = General.SafeGetString(reader, reader.GetOrdinal("DepreciationDesc"));

                            // The depreciation start date is optional. When the column is NULL,
                            // dteDepreciateFrom keeps its default because GetDateTime cannot read
                            // DBNull.
                            if (reader.GetValue(reader.GetOrdinal("dteDepreciateFrom")) != DBNull.Value)
                            {
                                DepreciatableAsset.dteDepreciateFrom = reader.GetDateTime(reader.GetOrdinal("dteDepreciateFrom"));
                            }


                            // DepreciableValue is read without a null check, so the procedure must
                            // always return a value for it.
                            DepreciatableAsset.DepreciableValue = reader.GetDecimal(reader.GetOrdinal("DepreciableValue"));

                            // Five depreciation codes each come with their own update flag, mapped
                            // in pairs 1 to 5. The codes may be null through SafeGetString, but
                            // the flags use GetBoolean and must be non-null bits.
                            DepreciatableAsset.strDepreciationCode1 = General.SafeGetString(reader, reader.GetOrdinal("strDepreciationCode1"));
                            DepreciatableAsset.blnUpdateGLCode1 = reader.GetBoolean(reader.GetOrdinal("blnUpdateGLCode1"));
                            DepreciatableAsset.strDepreciationCode2 = General.SafeGetString(reader, reader.GetOrdinal("strDepreciationCode2"));
                            DepreciatableAsset.blnUpdateGLCode2 = reader.GetBoolean(reader.GetOrdinal("blnUpdateGLCode2"));
                            DepreciatableAsset.strDepreciationCode3 = General.SafeGetString(reader, reader.GetOrdinal("strDepreciationCode3"));
                            DepreciatableAsset.blnUpdateGLCode3 = reader.GetBoolean(reader.GetOrdinal("blnUpdateGLCode3"));
                            DepreciatableAsset.strDepreciationCode4 = General.SafeGetString(reader, reader.GetOrdinal("strDepreciationCode4"));
                            DepreciatableAsset.blnUpdateGLCode4 = reader.GetBoolean(reader.GetOrdinal("blnUpdateGLCode4"));
                            DepreciatableAsset.strDepreciationCode5 = General.SafeGetString(reader, reader.GetOrdinal("strDepreciationCode5"));
                            DepreciatableAsset.blnUpdateGLCode5 = reader.GetBoolean(reader.GetOrdinal("blnUpdateGLCode5"));
                            DepreciatableAsset.strAssetCode = General.SafeGetString(reader, reader.GetOrdinal("strAssetCode"));
                            // The entity's PurchasePrice comes from the decPurchasePrice column,
                            // and like the other GetDecimal reads it must not be NULL.
                            DepreciatableAsset.PurchasePrice = reader.GetDecimal(reader.GetOrdinal("decPurchasePrice"));


                            list.Add(DepreciatableAsset);
                        }
                        // Closing the reader ends the result before the connection is disposed.
                        reader.Close();
                        reader = null;

                        return list;
                    }
                }
            }
            catch (Exception)
            {
                // Runs before the exception is rethrown as-is.
                General.CloseConnection();
                throw;
            }
        }

       


      

        /// <summary>
        /// Returns one page of customers for a grid, with the total matching count returned through
        /// TotalRows. Sorting, searching, active-state and order or balance filters are all carried
        /// out by prGetGridCustomer. The procedure must return two result sets: the page rows
        /// first, then a single row holding TotalRows.
        /// </summary>
        public List<GridCustomer> GetGridCustomer(int PageIndex,int PageSize,string OrderByField,bool Asc,string SearchText,bool IsActive,bool IsOnlyOrders,bool IsOnlyBalances,out int TotalRows)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetGridCustomer", cnn))
                    {
                       cmd.CommandType = CommandType.StoredProcedure;
                       // The parameter names are given without an @ prefix and are bound by name
                       // to the procedure's parameters.
                       cmd.Parameters.AddWithValue("PageIndex", PageIndex);
                       cmd.Parameters.AddWithValue("PageSize", PageSize);
                       cmd.Parameters.AddWithValue("OrderByField", OrderByField);
                       cmd.Parameters.AddWithValue("Asc", Asc);
                       cmd.Parameters.AddWithValue("SearchText", SearchText);
                       cmd.Parameters.AddWithValue("IsActive", IsActive);
                       cmd.Parameters.AddWithValue("IsOnlyOrders", IsOnlyOrders);
                       cmd.Parameters.AddWithValue("IsOnlyBalances", IsOnlyBalances);
                       // Fill loads every result set from the procedure into the DataSet as
                       // separate tables, in the order the procedure returns them.
                       var ds = new DataSet();
                       var tblCount = new DataTable();
                       var sda = new SqlDataAdapter { SelectCommand = cmd };
                       sda.Fill(ds);
                       // Table 0 holds the page rows and table 1 holds the count. A procedure that
                       // returns only one result set makes Tables[1] throw.
                       var tblGridCustomer = ds.Tables[0];
                       tblCount = ds.Tables[1];
                       // The unboxing cast requires TotalRows to be a SQL int. A bigint would
                       // throw InvalidCastException, and an empty count table makes Rows[0] throw.
                       TotalRows = (int)tblCount.Rows[0]["TotalRows"];

                        List<GridCustomer> lstGridCustomer = new List<GridCustomer>();
                        foreach (DataRow dr in tblGridCustomer.Rows)
                        {
                            var GridCustomer = new GridCustomer();
                            // Each field is a direct cast from the DataRow, so a NULL in any of
                            // these columns arrives as DBNull and the cast throws. The procedure
                            // must return non-null text, decimals and bits for every row.
                            GridCustomer.strCustName = (string)(dr["strCustName"]);
                            GridCustomer.strCustDesc = (string)(dr["strCustDesc"]);
                            GridCustomer.strCity = (string)(dr["strCity"]);
                            GridCustomer.strPhone = (string)(dr["strPhone"]);
                            GridCustomer.strField1 = (string)(dr["strField1"]);
                            GridCustomer.strField2 = (string)(dr["strField2"]);
                            GridCustomer.strField3 = (string)(dr["strField3"]);
                            GridCustomer.strField4 = (string)(dr["strField4"]);
                            GridCustomer.strField5 = (string)(dr["strField5"]);
                            GridCustomer.strField6 = (string)(dr["strField6"]);
                            GridCustomer.strCurrency = (string)(dr["strCurrency"]);
                            // Two balance columns are read, decBalDue and decBalDueF, next to
                            // strCurrency, and both must be non-null decimals.
                            GridCustomer.decBalDue = (decimal)(dr["decBalDue"]);
                            GridCustomer.decBalDueF = (decimal)(dr["decBalDueF"]);
                            GridCustomer.bitInactive = (bool)(dr["bitInactive"]);
                            lstGridCustomer.Add(GridCustomer);
                        }

                        // An empty page returns an empty list, while TotalRows still reports the
                        // procedure's overall count.
                        return lstGridCustomer;
                    }
                }
            }
            catch (Exception)
            {
                // The exception is rethrown unchanged after the shared close call. If the failure
                // happens before TotalRows is assigned, the caller never sees a value for it.
                General.CloseConnection();
                throw;
            }
        }

        /// <summary>
        /// Returns one page of inventory rows from prGetGridInventory with the overall count.
        /// Filtering by inactive state, item type, dealer-tools mode, user name and forecast item
        /// is done by the procedure. It follows the same two-table contract as the customer grid.
        /// </summary>
        public List<GridInventory> GetGridInventory(int PageIndex, int PageSize, string OrderByField, bool Asc , string SearchText , bool Inactive, bool IsItem, bool DealerToolsMode,string UserName,int InvForecastItem,out int TotalRows)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetGridInventory", cnn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("PageIndex", PageIndex);
                        cmd.Parameters.AddWithValue("PageSize", PageSize);
                        cmd.Parameters.AddWithValue("OrderByField", OrderByField);
                        cmd.Parameters.AddWithValue("Asc", Asc);
                        cmd.Parameters.AddWithValue("SearchText", SearchText);
                        cmd.Parameters.AddWithValue("Inactive", Inactive);
                        cmd.Parameters.AddWithValue("IsItem", IsItem);
                        cmd.Parameters.AddWithValue("DealerToolsMode", DealerToolsMode);
                        cmd.Parameters.AddWithValue("UserName", UserName);
                        // InvForecastItem is passed as an int, with its meaning left to the
                        // procedure.
                        cmd.Parameters.AddWithValue("InvForecastItem", InvForecastItem);
                        var ds = new DataSet();
                        var tblCount = new DataTable();
                        var sda = new SqlDataAdapter { SelectCommand = cmd };
                        sda.Fill(ds);
                        var tblGridInventory = ds.Tables[0];
                        tblCount = ds.Tables[1];
                        // The count comes from the second table's first row and must be a SQL int
                        // for the unboxing cast to succeed.
                        TotalRows = (int)tblCount.Rows[0]["TotalRows"];

                        List<GridInventory> lstGridInventory = new List<GridInventory>();
                        foreach (DataRow dr in tblGridInventory.Rows)
                        {

                            var GridInventory = new GridInventory();
                            // The casts require non-null values of exactly these types, int for
                            // intType and decimal for decSumAvail. Both barcode columns and the
                            // item code and description must be non-null strings.
                            GridInventory.intType = (int)(dr["intType"]);
                            GridInventory.strPartNumber = (string)(dr["strPartNumber"]);
                            GridInventory.strDesc = (string)(dr["strDesc"]);
                            GridInventory.decSumAvail = (decimal)(dr["decSumAvail"]);
                            GridInventory.strBarCode = (string)(dr["strBarCode"]);
                            GridInventory.strBarCode2 = (string)(dr["strBarCode2"]);
                            GridInventory.strItemCode = (string)(dr["strItemCode"]);
                            GridInventory.strItemDesc = (string)(dr["strItemDesc"]);

                            lstGridInventory.Add(GridInventory);
                        }

                        // An empty page returns an empty list, with TotalRows still set from the
                        // count table.
                        return lstGridInventory;
                    }
                }
            }
            catch (Exception)
            {
                // Runs before the original exception is rethrown.
                General.CloseConnection();
                throw;
            }
        }


        /// <summary>
        /// Returns one page of inventory rows for the journal grid from prGetGridInventoryJournals.
        /// Only paging, sort and search are sent, and the same two-result-set contract applies:
        /// rows in table 0 and the TotalRows count in table 1.
        /// </summary>
        public List<GridInventoryJournal> GetGridInventoryJournals(int PageIndex, int PageSize, string OrderByField, bool Asc, string SearchText,out int TotalRows)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetGridInventoryJournals", cnn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("PageIndex", PageIndex);
                        cmd.Parameters.AddWithValue("PageSize", PageSize);
                        cmd.Parameters.AddWithValue("OrderByField", OrderByField);
                        cmd.Parameters.AddWithValue("Asc", Asc);
                        cmd.Parameters.AddWithValue("SearchText", SearchText);
                        var ds = new DataSet();
                        var tblCount = new DataTable();
                        var sda = new SqlDataAdapter { SelectCommand = cmd };
                        sda.Fill(ds);
                        var tblGridInventoryJour = ds.Tables[0];
                        tblCount = ds.Tables[1];
                        // TotalRows must be an int column in a non-empty second table, or the cast
                        // or row lookup throws.
                        TotalRows = (int)tblCount.Rows[0]["TotalRows"];

                        List<GridInventoryJournal> lstGridInventoryJournals = new List<GridInventoryJournal>();
                        foreach (DataRow dr in tblGridInventoryJour.Rows)
                        {

                            var GridInventoryJournal = new GridInventoryJournal();
                            // A direct cast on each column means NULL values throw. The procedure
                            // must supply non-null part number, type, description, available
                            // quantity and both barcodes.
                            GridInventoryJournal.strPartNumber = (string)(dr["strPartNumber"]);
                            GridInventoryJournal.intType = (int)(dr["intType"]);
                            GridInventoryJournal.strDesc = (string)(dr["strDesc"]);
                            GridInventoryJournal.decSumAvail = (decimal)(dr["decSumAvail"]);
                            GridInventoryJournal.strBarCode = (string)(dr["strBarCode"]);
                            GridInventoryJournal.strBarCode2 = (string)(dr["strBarCode2"]);

                            lstGridInventoryJournals.Add(GridInventoryJournal);
                        }

                        // The list holds only the requested page, while TotalRows covers all
                        // matching rows.
                        return lstGridInventoryJournals;
                    }
                }
            }
            catch (Exception)
            {
                // Runs before the exception is rethrown with its original stack trace.
                General.CloseConnection();
                throw;
            }
        }

        /// <summary>
        /// Returns one page of inventory master rows with quantity and value totals, plus the
        /// overall count through TotalRows. The category, sub-category and group filters are
        /// optional. When a caller omits them, the literal default strings are sent to
        /// prGetGridInventoryMaster unchanged, so any text passed instead must match what the
        /// procedure expects.
        /// </summary>
        public List<GridInventoryMaster> GetGridInventoryMaster(int PageIndex, int PageSize, string OrderByField, bool Asc, string SearchText, bool Inactive,
            bool DealerToolsMode, string UserName,int InvForecastItem,out int TotalRows,
            string Category = "<<ALL Categories>>", string SubCategory = "<<ALL Sub Categories>>", string Group = "<< ALL Sub Category Groups>>")
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {


                    using (SqlCommand cmd = new SqlCommand("prGetGridInventoryMaster", cnn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("PageIndex", PageIndex);
                        cmd.Parameters.AddWithValue("PageSize", PageSize);
                        cmd.Parameters.AddWithValue("OrderByField", OrderByField);
                        cmd.Parameters.AddWithValue("Asc", Asc);
                        cmd.Parameters.AddWithValue("SearchText", SearchText);
                        cmd.Parameters.AddWithValue("Inactive", Inactive);
                        cmd.Parameters.AddWithValue("DealerToolsMode", DealerToolsMode);
                        cmd.Parameters.AddWithValue("UserName", UserName);
                        cmd.Parameters.AddWithValue("InvForecastItem", InvForecastItem);
                        // The three filter strings are bound as nvarchar values inferred by
                        // AddWithValue and passed through without validation.
                        cmd.Parameters.AddWithValue("Category", Category);
                        cmd.Parameters.AddWithValue("SubCategory", SubCategory);
                        cmd.Parameters.AddWithValue("Group", Group);
                        var ds = new DataSet();
                        var tblCount = new DataTable();
                        var sda = new SqlDataAdapter { SelectCommand = cmd };
                        sda.Fill(ds);
                        var tblGridInventoryMaster = ds.Tables[0];
                        tblCount = ds.Tables[1];
                        // The count is read from the second result set and must be a SQL int in
                        // its first row.
                        TotalRows = (int)tblCount.Rows[0]["TotalRows"];

                        List<GridInventoryMaster> lstGridInventoryMaster = new List<GridInventoryMaster>();
                        foreach (DataRow dr in tblGridInventoryMaster.Rows)
                        {

                            var GridInventoryMaster = new GridInventoryMaster();
                            // Every column is cast directly, so each one must be non-null and of
                            // the exact type. The five decSum columns must be decimal, bitInactive
                            // must be a bit, and strCategory must be text.
                            GridInventoryMaster.intType = (int)(dr["intType"]);
                            GridInventoryMaster.strPartNumber = (string)(dr["strPartNumber"]);
                            GridInventoryMaster.strDesc = (string)(dr["strDesc"]);
                            GridInventoryMaster.decSumAvail = (decimal)(dr["decSumAvail"]);
                            GridInventoryMaster.decSumAlloc = (decimal)(dr["decSumAlloc"]);
                            GridInventoryMaster.decSumOnHand = (decimal)(dr["decSumOnHand"]);
                            GridInventoryMaster.decSumOnOrder = (decimal)(dr["decSumOnOrder"]);
                            GridInventoryMaster.decSumValue = (decimal)(dr["decSumValue"]);
                            GridInventoryMaster.bitInactive = (bool)(dr["bitInactive"]);
                            GridInventoryMaster.decSumManuf = (decimal)(dr["decSumManuf"]);
                            GridInventoryMaster.strCategory = (string)(dr["strCategory"]);

                            lstGridInventoryMaster.Add(GridInventoryMaster);
                        }

                        // Only the requested page is returned. The full count is already in
                        // TotalRows.
                        return lstGridInventoryMaster;
                    }
                }
            }
            catch (Exception)
            {
                // Runs before the exception is rethrown unchanged.
                General.CloseConnection();
                throw;
            }
        }
        /// <summary>
        /// Returns one page of vendors and the overall count. It mirrors GetGridCustomer in
        /// parameters and in the two-result-set contract, and adds an inventory-vendor flag per
        /// row.
        /// </summary>
        public List<GridVendor> GetGridVendor(int PageIndex, int PageSize, string OrderByField, bool Asc, string SearchText, bool IsActive, bool IsOnlyOrders, bool IsOnlyBalances, out int TotalRows)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetGridVendor", cnn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("PageIndex", PageIndex);
                        cmd.Parameters.AddWithValue("PageSize", PageSize);
                        cmd.Parameters.AddWithValue("OrderByField", OrderByField);
                        cmd.Parameters.AddWithValue("Asc", Asc);
                        cmd.Parameters.AddWithValue("SearchText", SearchText);
                        cmd.Parameters.AddWithValue("IsActive", IsActive);
                        cmd.Parameters.AddWithValue("IsOnlyOrders", IsOnlyOrders);
                        cmd.Parameters.AddWithValue("IsOnlyBalances", IsOnlyBalances);
                        var ds = new DataSet();
                        var tblCount = new DataTable();
                        var sda = new SqlDataAdapter { SelectCommand = cmd };
                        // Table 0 receives the vendor rows and table 1 the single-row count.
                        sda.Fill(ds);
                        var tblGridVendor = ds.Tables[0];
                        tblCount = ds.Tables[1];
                        // The count must be a SQL int in the first row of the second table.
                        TotalRows = (int)tblCount.Rows[0]["TotalRows"];

                        List<GridVendor> lstGridVendor = new List<GridVendor>();
                        foreach (DataRow dr in tblGridVendor.Rows)
                        {
                            var GridVendor = new GridVendor();
                            // Each column is cast directly, so a NULL name, city, phone, custom
                            // field or currency throws InvalidCastException.
                            GridVendor.strVendName = (string)(dr["strVendName"]);
                            GridVendor.strVendDesc = (string)(dr["strVendDesc"]);
                            GridVendor.strCity = (string)(dr["strCity"]);
                            GridVendor.strPhone = (string)(dr["strPhone"]);
                            // bitInventoryVendor and bitInactive must be non-null bits, and both
                            // balance columns must be non-null decimals.
                            GridVendor.bitInventoryVendor = (bool)(dr["bitInventoryVendor"]);
                            GridVendor.strField1 = (string)(dr["strField1"]);
                            GridVendor.strField2 = (string)(dr["strField2"]);
                            GridVendor.strField3 = (string)(dr["strField3"]);
                            GridVendor.strField4 = (string)(dr["strField4"]);
                            GridVendor.strField5 = (string)(dr["strField5"]);
                            GridVendor.strField6 = (string)(dr["strField6"]);
                            GridVendor.strCurrency = (string)(dr["strCurrency"]);
                            GridVendor.decBalDue = (decimal)(dr["decBalDue"]);
                            GridVendor.decBalDueF = (decimal)(dr["decBalDueF"]);
                            GridVendor.bitInactive = (bool)(dr["bitInactive"]);
                            lstGridVendor.Add(GridVendor);
                        }

                        // An empty page gives an empty list, while TotalRows still reports the
                        // procedure's total.
                        return lstGridVendor;
                    }
                }
            }
            catch (Exception)
            {
                // Runs before the exception is rethrown as-is.
                General.CloseConnection();
                throw;
            }
        }

        
    }
}
