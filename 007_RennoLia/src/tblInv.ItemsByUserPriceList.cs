/*
 * Loads inventory items for a user, price list and date by calling SQL Server stored procedures
 * through ADO.NET, and counts how many items match a filter. Each method opens its own connection
 * from staticSettings.CnnString, runs one procedure and reads its rows; the two list methods turn
 * every row into a new tblInv and replace database nulls with empty strings, zeros, false or "No
 * Budget". After a row's columns are read, both list methods build a slash-separated category
 * path, fold the transfer-order quantity into allocated or on-order stock, and clamp negative
 * goods in transit to zero. The count method and the paged list method take the same filter,
 * paging and column-name arguments. No state is shared between calls apart from the connection
 * string.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace RennoLia
{
    public partial class tblInv
    {
        /// <summary>
        /// Short overload that sends only type, user, price list, date and filter type, with no
        /// location, paging or search arguments. From objRecord it reads only intType, so objRecord
        /// must not be null or a NullReferenceException is thrown before any query runs. Returns
        /// one tblInv per row the procedure returns, in the order it returns them, or an empty list
        /// when there are none. Any SQL or cast error propagates to the caller after the using
        /// blocks dispose the reader, command and connection.
        /// </summary>
        public List<tblInv> GettblInvByTypeByUserByPriceList(tblInv objRecord
            , string UserName
            , string PriceList
            , string CurrentPriceListDate
            , int FilterType)
        {
            // Created before the connection opens, so an empty result still returns an empty list
            // and never null.
            List<tblInv> objResults = new List<tblInv>();

            // The using block closes and disposes the connection when the method leaves, including
            // when an exception is thrown while reading.
            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                // Open must come before CreateCommand and ExecuteReader; ExecuteReader fails on a
                // closed connection.
                cnn.Open();

                using (SqlCommand cmd = cnn.CreateCommand())
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    // Same procedure name as the paged overload below, but this call passes no
                    // @strLocName, @PageSize, @PageNum or search parameters, so their values are
                    // left to whatever the procedure does when they are absent.
                    cmd.CommandText = "[GettblInvByCriteriaByUserByPriceList]";
                    // intType is a string on this class (see how rows fill it below), so the
                    // procedure receives it as a string parameter.
                    cmd.Parameters.Add(new SqlParameter("@intType", objRecord.intType));
                    cmd.Parameters.Add(new SqlParameter("@UserName", UserName));
                    cmd.Parameters.Add(new SqlParameter("@PriceList", PriceList));
                    // The date goes to the server as a string, so any conversion to a date type
                    // and its format rules happen in the procedure, not here.
                    cmd.Parameters.Add(new SqlParameter("@Date", CurrentPriceListDate));
                    cmd.Parameters.Add(new SqlParameter("@FilterType", FilterType));

                    // The command timeout is taken from the connection's login timeout in seconds,
                    // which is 15 for SqlConnection unless the connection string sets another
                    // value. The other two methods use at least 9000 seconds instead, so this
                    // overload times out far sooner on slow queries.
                    cmd.CommandTimeout = cnn.ConnectionTimeout;

                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        // Read returns false once the rows run out, so the loop runs zero times
                        // for an empty result. Every GetOrdinal call below throws
                        // IndexOutOfRangeException if the procedure's result set lacks that column
                        // name, so the result set must contain every column named in this loop.
                        while (dr.Read())
                        {
                            tblInv objrec = new tblInv();

                            // Each column follows the same pattern: check IsDBNull first, then
                            // call the typed getter. The typed getters throw on null, so the check
                            // is what lets a null column become "" here instead of an exception.
                            if (dr.IsDBNull(dr.GetOrdinal(@"strPartNumber")))
                            {
                                objrec.strPartNumber = "";
                            }
                            else
                            {
                                objrec.strPartNumber = dr.GetString(dr.GetOrdinal(@"strPartNumber"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strDesc")))
                            {
                                objrec.strDesc = "";
                            }
                            else
                            {
                                objrec.strDesc = dr.GetString(dr.GetOrdinal(@"strDesc"));
                            }

                            // GetByte means the column must be a tinyint; another SQL type throws
                            // InvalidCastException. The byte is stored as its decimal text, for
                            // example 3 becomes "3", and null becomes "".
                            if (dr.IsDBNull(dr.GetOrdinal(@"intType")))
                            {
                                objrec.intType = "";
                            }
                            else
                            {
                                objrec.intType = dr.GetByte(dr.GetOrdinal(@"intType")).ToString();
                            }

                            // The strCategory column is stored in strMainCategory, not
                            // strCategory, because strCategory is rebuilt below as the full
                            // category path.
                            if (dr.IsDBNull(dr.GetOrdinal(@"strCategory")))
                            {
                                objrec.strMainCategory = "";
                            }
                            else
                            {
                                objrec.strMainCategory = dr.GetString(dr.GetOrdinal(@"strCategory"));
                            }


                            if (dr.IsDBNull(dr.GetOrdinal(@"strSubCategory")))
                            {
                                objrec.strSubCategory = "";
                            }
                            else
                            {
                                objrec.strSubCategory = dr.GetString(dr.GetOrdinal(@"strSubCategory"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strSubCategoryGroup")))
                            {
                                objrec.strSubCategoryGroup = "";
                            }
                            else
                            {
                                objrec.strSubCategoryGroup = dr.GetString(dr.GetOrdinal(@"strSubCategoryGroup"));
                            }

                            // Bit columns map to bool, with null treated as false.
                            if (dr.IsDBNull(dr.GetOrdinal(@"bitUseBOM")))
                            {
                                objrec.bitUseBOM = false;
                            }
                            else
                            {
                                objrec.bitUseBOM = dr.GetBoolean(dr.GetOrdinal(@"bitUseBOM"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"bitInactive")))
                            {
                                objrec.bitInactive = false;
                            }
                            else
                            {
                                objrec.bitInactive = dr.GetBoolean(dr.GetOrdinal(@"bitInactive"));
                            }

                            // Decimal quantity columns default to 0 when null. decSumAlloc and
                            // decSumOnOrder read here are later adjusted by the transfer-order
                            // value, so they do not always end up equal to the column values.
                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumAvail")))
                            {
                                objrec.decSumAvail = 0;
                            }
                            else
                            {
                                objrec.decSumAvail = dr.GetDecimal(dr.GetOrdinal(@"decSumAvail"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumAlloc")))
                            {
                                objrec.decSumAlloc = 0;
                            }
                            else
                            {
                                objrec.decSumAlloc = dr.GetDecimal(dr.GetOrdinal(@"decSumAlloc"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumOnHand")))
                            {
                                objrec.decSumOnHand = 0;
                            }
                            else
                            {
                                objrec.decSumOnHand = dr.GetDecimal(dr.GetOrdinal(@"decSumOnHand"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumValue")))
                            {
                                objrec.decSumValue = 0;
                            }
                            else
                            {
                                objrec.decSumValue = dr.GetDecimal(dr.GetOrdinal(@"decSumValue"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumOnOrder")))
                            {
                                objrec.decSumOnOrder = 0;
                            }
                            else
                            {
                                objrec.decSumOnOrder = dr.GetDecimal(dr.GetOrdinal(@"decSumOnOrder"));
                            }

                            // strField1 to strField6 are copied as plain strings, with null
                            // becoming "".
                            if (dr.IsDBNull(dr.GetOrdinal(@"strField1")))
                            {
                                objrec.strField1 = "";
                            }
                            else
                            {
                                objrec.strField1 = dr.GetString(dr.GetOrdinal(@"strField1"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField2")))
                            {
                                objrec.strField2 = "";
                            }
                            else
                            {
                                objrec.strField2 = dr.GetString(dr.GetOrdinal(@"strField2"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField3")))
                            {
                                objrec.strField3 = "";
                            }
                            else
                            {
                                objrec.strField3 = dr.GetString(dr.GetOrdinal(@"strField3"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField4")))
                            {
                                objrec.strField4 = "";
                            }
                            else
                            {
                                objrec.strField4 = dr.GetString(dr.GetOrdinal(@"strField4"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField5")))
                            {
                                objrec.strField5 = "";
                            }
                            else
                            {
                                objrec.strField5 = dr.GetString(dr.GetOrdinal(@"strField5"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField6")))
                            {
                                objrec.strField6 = "";
                            }
                            else
                            {
                                objrec.strField6 = dr.GetString(dr.GetOrdinal(@"strField6"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strBarCode")))
                            {
                                objrec.strBarCode = "";
                            }
                            else
                            {
                                objrec.strBarCode = dr.GetString(dr.GetOrdinal(@"strBarCode"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"bitInvSerialType")))
                            {
                                objrec.bitInvSerialType = false;
                            }
                            else
                            {
                                objrec.bitInvSerialType = dr.GetBoolean(dr.GetOrdinal(@"bitInvSerialType"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strBarCode2")))
                            {
                                objrec.strBarCode2 = "";
                            }
                            else
                            {
                                objrec.strBarCode2 = dr.GetString(dr.GetOrdinal(@"strBarCode2"));
                            }

                            // In this overload the price list name comes from the result column;
                            // the paged overload fills it from its PriceList argument instead.
                            if (dr.IsDBNull(dr.GetOrdinal(@"strPricelist")))
                            {
                                objrec.strPricelist = "";
                            }
                            else
                            {
                                objrec.strPricelist = dr.GetString(dr.GetOrdinal(@"strPricelist"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSelling")))
                            {
                                objrec.decSelling = 0;
                            }
                            else
                            {
                                objrec.decSelling = dr.GetDecimal(dr.GetOrdinal(@"decSelling"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"bitTrackExpiryDate")))
                            {
                                objrec.bitTrackExpiryDate = false;
                            }
                            else
                            {
                                objrec.bitTrackExpiryDate = dr.GetBoolean(dr.GetOrdinal(@"bitTrackExpiryDate"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decLastPPUnit")))
                            {
                                objrec.decLastPPUnit = 0;
                            }
                            else
                            {
                                objrec.decLastPPUnit = dr.GetDecimal(dr.GetOrdinal(@"decLastPPUnit"));
                            }

                            // GetInt32 means the column must be an SQL int; a smallint or bigint
                            // column throws InvalidCastException.
                            if (dr.IsDBNull(dr.GetOrdinal(@"intDecimalQuantity")))
                            {
                                objrec.intDecimalQuantity = 0;
                            }
                            else
                            {
                                objrec.intDecimalQuantity = dr.GetInt32(dr.GetOrdinal(@"intDecimalQuantity"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strCuVeID")))
                            {
                                objrec.strCuVeID = "";
                            }
                            else
                            {
                                objrec.strCuVeID = dr.GetString(dr.GetOrdinal(@"strCuVeID"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumManuf")))
                            {
                                objrec.decSumManuf = 0;
                            }
                            else
                            {
                                objrec.decSumManuf = dr.GetDecimal(dr.GetOrdinal(@"decSumManuf"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumManuf")))
                            {
                                objrec.decSumManuf = 0;
                            }
                            else
                            {
                                objrec.decSumManuf = dr.GetDecimal(dr.GetOrdinal(@"decSumManuf"));
                            }


                            if (dr.IsDBNull(dr.GetOrdinal(@"decMovingAvgCost")))
                            {
                                objrec.decMovingAvgCost = 0;
                            }
                            else
                            {
                                objrec.decMovingAvgCost = dr.GetDecimal(dr.GetOrdinal(@"decMovingAvgCost"));
                            }

                            // Builds strCategory from the three category parts read above, so it
                            // must run after they are set. A whitespace-only part counts as empty.
                            // Example: "Tools", "Power", "Drills" gives "Tools/Power/Drills";
                            // "Tools", "", "Drills" gives "Tools", because the group is only
                            // appended inside the subcategory branch; an empty main category gives
                            // "" whatever the other two hold.
                            if (!string.IsNullOrWhiteSpace(objrec.strMainCategory))
                            {
                                objrec.strCategory = objrec.strMainCategory;

                                if (!string.IsNullOrWhiteSpace(objrec.strSubCategory))
                                {
                                    objrec.strCategory = objrec.strCategory + "/" + objrec.strSubCategory;
                                    if (!string.IsNullOrWhiteSpace(objrec.strSubCategoryGroup))
                                    {
                                        objrec.strCategory = objrec.strCategory + "/" + objrec.strSubCategoryGroup;
                                    }
                                }
                            }
                            else
                            {
                                objrec.strCategory = "";
                            }

                            // A null budget quantity becomes 0.
                            if (dr.IsDBNull(dr.GetOrdinal(@"BudgetQty")))
                            {
                                objrec.BudgetQty = 0; 
                            }
                            else
                            {
                                objrec.BudgetQty = dr.GetDecimal(dr.GetOrdinal(@"BudgetQty"));
                            }
                            // A null budget frequency becomes the literal text "No Budget" rather
                            // than "", so callers see that text for items without a budget.
                            if (dr.IsDBNull(dr.GetOrdinal(@"BudgetFrequency")))
                            {
                                objrec.BudgetFrequency = "No Budget";
                            }
                            else
                            {
                                objrec.BudgetFrequency = dr.GetString(dr.GetOrdinal(@"BudgetFrequency"));
                            }

                            // Both transfer-order and goods-in-transit values must be read before
                            // the adjustments below, which depend on them.
                            if (dr.IsDBNull(dr.GetOrdinal(@"decTransferOrder")))
                            {
                                objrec.decTransferOrder = 0;
                            }
                            else
                            {
                                objrec.decTransferOrder = dr.GetDecimal(dr.GetOrdinal(@"decTransferOrder"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decGoodsInTransit")))
                            {
                                objrec.decGoodsInTransit = 0;
                            }
                            else
                            {
                                objrec.decGoodsInTransit = dr.GetDecimal(dr.GetOrdinal(@"decGoodsInTransit"));
                            }


                            // A negative transfer order is added to the allocated quantity, which
                            // lowers it: allocated 10 and transfer order -3 give allocated 7.
                            if (objrec.decTransferOrder < 0)
                            {
                                objrec.decSumAlloc = objrec.decSumAlloc + objrec.decTransferOrder;
                            }

                            // A positive transfer order is subtracted from on order: on order 20
                            // and transfer order 5 give 15. A transfer order of 0, or a null one
                            // read as 0, changes neither quantity, and decSumAvail and
                            // decSumOnHand are never adjusted here.
                            if (objrec.decTransferOrder > 0)
                            {
                                objrec.decSumOnOrder = objrec.decSumOnOrder - objrec.decTransferOrder;
                            }

                            // Goods in transit is never negative on the returned object: -4
                            // becomes 0, while 0 and positive values are kept.
                            if (objrec.decGoodsInTransit < 0)
                            {
                                objrec.decGoodsInTransit = 0;
                            }

                            // Rows are appended in the order the reader returns them, so any sort
                            // order comes from the procedure.
                            objResults.Add(objrec);
                        }
                    }
                }
            }

            return objResults;
        }

        public int GettblInvByTypeByUserByPriceListCount(
            string Types
            , string UserName
            , string PriceList
            , string CurrentPriceListDate
            , string Location
            , int FilterType
            , int PageSize = 25
            , int PageNum = 1
            , string Search = ""
            , string strCategory = ""
            , string strSubCategory = ""
            , string strGroupSubCategory = ""
            , string strVendorSelected = ""
            , string strEmployeeSelected = ""
            , bool bitIsBom = false
            , bool bitIsSNLotTrack = false
            , string columnName = ""
            )
        {
            // Stays 0 when the reader has no rows, which makes an empty result indistinguishable
            // from a count of zero.
            int recordCount = 0;

            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();

                using (SqlCommand cmd = cnn.CreateCommand())
                {
                    // The 9000-second timeout set here is only a lower bound; the Max call further
                    // down can raise it but never lower it.
                    cmd.CommandTimeout = 9000;
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "[GettblInvByCriteriaByUserByPriceListCount]";
                    // The caller's Types string goes straight to the @intType parameter, so its
                    // format must match whatever the procedure expects for that parameter.
                    cmd.Parameters.Add(new SqlParameter("@intType", Types));
                    cmd.Parameters.Add(new SqlParameter("@UserName", UserName));
                    cmd.Parameters.Add(new SqlParameter("@PriceList", PriceList));
                    cmd.Parameters.Add(new SqlParameter("@Date", CurrentPriceListDate));
                    cmd.Parameters.Add(new SqlParameter("@strLocName", Location));
                    cmd.Parameters.Add(new SqlParameter("@FilterType", FilterType));
                    // Paging values reach the count procedure as well, with defaults 25 and 1, so
                    // the count and the page query receive identical parameter lists.
                    cmd.Parameters.Add(new SqlParameter("@PageSize", PageSize));
                    cmd.Parameters.Add(new SqlParameter("@PageNum", PageNum));
                    cmd.Parameters.Add(new SqlParameter("@Search", Search));
                    cmd.Parameters.Add(new SqlParameter("@Category", strCategory));
                    cmd.Parameters.Add(new SqlParameter("@SubCategory", strSubCategory));
                    cmd.Parameters.Add(new SqlParameter("@SubCategoryGroup", strGroupSubCategory));
                    cmd.Parameters.Add(new SqlParameter("@VendorName", strVendorSelected));
                    cmd.Parameters.Add(new SqlParameter("@EmployeeName", strEmployeeSelected));
                    cmd.Parameters.Add(new SqlParameter("@BomItem", bitIsBom));
                    cmd.Parameters.Add(new SqlParameter("@SNLotTrack", bitIsSNLotTrack));
                    cmd.Parameters.Add(new SqlParameter("@ColumnName", columnName)); 

                    // Keeps the larger of the two timeouts in seconds: a login timeout of 15
                    // leaves 9000, while a login timeout of 10000 raises the command timeout to
                    // 10000.
                    cmd.CommandTimeout = System.Math.Max(cmd.CommandTimeout, cnn.ConnectionTimeout);

                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        // Each row overwrites recordCount, so if the procedure returns several
                        // rows the value from the last one is returned. A null count sets 0, and
                        // GetInt32 requires an SQL int column.
                        while (dr.Read())
                        {
                            if (dr.IsDBNull(dr.GetOrdinal(@"intRowCount")))
                            {
                                recordCount = 0;
                            }
                            else
                            {
                                recordCount = dr.GetInt32(dr.GetOrdinal(@"intRowCount"));
                            }
                        }
                    }
                }
            }
            // Returned after the using blocks have closed the reader and connection.
            return recordCount;
        }
        
        /// <summary>
        /// Paged overload that calls the same procedure as the short overload but adds location,
        /// paging, search, category, vendor, employee, BOM, serial/lot and column-name arguments,
        /// most with optional defaults. objRecord supplies only intType and must not be null. It
        /// differs from the short overload in three ways: the timeout floor of 9000 seconds,
        /// strPricelist taken from the PriceList argument instead of a column, and intRecordCount
        /// set on each row from intRowCount.
        /// </summary>
        public List<tblInv> GettblInvByTypeByUserByPriceList(
            tblInv objRecord
            , string UserName
            , string PriceList
            , string CurrentPriceListDate
            , string Location
            , int FilterType
            , int PageSize = 25
            , int PageNum = 1
            , string Search = ""
            , string strCategory = ""
            , string strSubCategory = ""
            , string strGroupSubCategory = ""
            , string strVendorSelected = ""
            , string strEmployeeSelected = ""
            , bool bitIsBom = false
            , bool bitIsSNLotTrack = false
            , string columnName = "")
        {

            // Returned empty, never null, when the page has no rows.
            List<tblInv> objResults = new List<tblInv>();

            using (SqlConnection cnn = new SqlConnection(staticSettings.CnnString))
            {
                cnn.Open();

                using (SqlCommand cmd = cnn.CreateCommand())
                {
                    // Same timeout rule as the count method: at least 9000 seconds, raised to the
                    // login timeout if that is larger.
                    cmd.CommandTimeout = 9000;
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "[GettblInvByCriteriaByUserByPriceList]";
                    // Passes objRecord.intType, a string, as the type filter.
                    cmd.Parameters.Add(new SqlParameter("@intType", objRecord.intType));
                    cmd.Parameters.Add(new SqlParameter("@UserName", UserName));
                    cmd.Parameters.Add(new SqlParameter("@PriceList", PriceList));
                    cmd.Parameters.Add(new SqlParameter("@Date", CurrentPriceListDate));
                    // Location is sent here but not by the short overload, so the two overloads
                    // can return different rows for the same type, user and price list.
                    cmd.Parameters.Add(new SqlParameter("@strLocName", Location));
                    cmd.Parameters.Add(new SqlParameter("@FilterType", FilterType));
                    cmd.Parameters.Add(new SqlParameter("@PageSize", PageSize));
                    cmd.Parameters.Add(new SqlParameter("@PageNum", PageNum));
                    cmd.Parameters.Add(new SqlParameter("@Search", Search));
                    cmd.Parameters.Add(new SqlParameter("@Category", strCategory));
                    cmd.Parameters.Add(new SqlParameter("@SubCategory", strSubCategory));
                    cmd.Parameters.Add(new SqlParameter("@SubCategoryGroup", strGroupSubCategory));
                    cmd.Parameters.Add(new SqlParameter("@VendorName", strVendorSelected));
                    cmd.Parameters.Add(new SqlParameter("@EmployeeName", strEmployeeSelected));
                    cmd.Parameters.Add(new SqlParameter("@BomItem", bitIsBom));
                    cmd.Parameters.Add(new SqlParameter("@SNLotTrack", bitIsSNLotTrack));
                    cmd.Parameters.Add(new SqlParameter("@ColumnName", columnName));

                    // Example: with a 30-second login timeout the command keeps 9000 seconds.
                    cmd.CommandTimeout = System.Math.Max(cmd.CommandTimeout, cnn.ConnectionTimeout);

                    // Disposing the reader when the block ends closes it, which frees the
                    // connection for disposal by the outer using.
                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        while (dr.Read())
                        {
                            // A fresh object per row, so no values carry over from one row to the
                            // next.
                            tblInv objrec = new tblInv();

                            // Mapping below follows the short overload column for column, with the
                            // differences noted where they occur.
                            if (dr.IsDBNull(dr.GetOrdinal(@"strPartNumber")))
                            {
                                objrec.strPartNumber = "";
                            }
                            else
                            {
                                objrec.strPartNumber = dr.GetString(dr.GetOrdinal(@"strPartNumber"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strDesc")))
                            {
                                objrec.strDesc = "";
                            }
                            else
                            {
                                objrec.strDesc = dr.GetString(dr.GetOrdinal(@"strDesc"));
                            }

                            // Requires a tinyint column here too; the byte is stored as text and
                            // null becomes "".
                            if (dr.IsDBNull(dr.GetOrdinal(@"intType")))
                            {
                                objrec.intType = "";
                            }
                            else
                            {
                                objrec.intType = dr.GetByte(dr.GetOrdinal(@"intType")).ToString();
                            }

                            // As in the short overload, this column fills strMainCategory so that
                            // strCategory can be rebuilt as a path further down.
                            if (dr.IsDBNull(dr.GetOrdinal(@"strCategory")))
                            {
                                objrec.strMainCategory = "";
                            }
                            else
                            {
                                objrec.strMainCategory = dr.GetString(dr.GetOrdinal(@"strCategory"));
                            }


                            if (dr.IsDBNull(dr.GetOrdinal(@"strSubCategory")))
                            {
                                objrec.strSubCategory = "";
                            }
                            else
                            {
                                objrec.strSubCategory = dr.GetString(dr.GetOrdinal(@"strSubCategory"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strSubCategoryGroup")))
                            {
                                objrec.strSubCategoryGroup = "";
                            }
                            else
                            {
                                objrec.strSubCategoryGroup = dr.GetString(dr.GetOrdinal(@"strSubCategoryGroup"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"bitUseBOM")))
                            {
                                objrec.bitUseBOM = false;
                            }
                            else
                            {
                                objrec.bitUseBOM = dr.GetBoolean(dr.GetOrdinal(@"bitUseBOM"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"bitInactive")))
                            {
                                objrec.bitInactive = false;
                            }
                            else
                            {
                                objrec.bitInactive = dr.GetBoolean(dr.GetOrdinal(@"bitInactive"));
                            }

                            // Null quantities become 0 before the transfer-order adjustments below
                            // use decSumAlloc and decSumOnOrder.
                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumAvail")))
                            {
                                objrec.decSumAvail = 0;
                            }
                            else
                            {
                                objrec.decSumAvail = dr.GetDecimal(dr.GetOrdinal(@"decSumAvail"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumAlloc")))
                            {
                                objrec.decSumAlloc = 0;
                            }
                            else
                            {
                                objrec.decSumAlloc = dr.GetDecimal(dr.GetOrdinal(@"decSumAlloc"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumOnHand")))
                            {
                                objrec.decSumOnHand = 0;
                            }
                            else
                            {
                                objrec.decSumOnHand = dr.GetDecimal(dr.GetOrdinal(@"decSumOnHand"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumValue")))
                            {
                                objrec.decSumValue = 0;
                            }
                            else
                            {
                                objrec.decSumValue = dr.GetDecimal(dr.GetOrdinal(@"decSumValue"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumOnOrder")))
                            {
                                objrec.decSumOnOrder = 0;
                            }
                            else
                            {
                                objrec.decSumOnOrder = dr.GetDecimal(dr.GetOrdinal(@"decSumOnOrder"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField1")))
                            {
                                objrec.strField1 = "";
                            }
                            else
                            {
                                objrec.strField1 = dr.GetString(dr.GetOrdinal(@"strField1"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField2")))
                            {
                                objrec.strField2 = "";
                            }
                            else
                            {
                                objrec.strField2 = dr.GetString(dr.GetOrdinal(@"strField2"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField3")))
                            {
                                objrec.strField3 = "";
                            }
                            else
                            {
                                objrec.strField3 = dr.GetString(dr.GetOrdinal(@"strField3"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField4")))
                            {
                                objrec.strField4 = "";
                            }
                            else
                            {
                                objrec.strField4 = dr.GetString(dr.GetOrdinal(@"strField4"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField5")))
                            {
                                objrec.strField5 = "";
                            }
                            else
                            {
                                objrec.strField5 = dr.GetString(dr.GetOrdinal(@"strField5"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strField6")))
                            {
                                objrec.strField6 = "";
                            }
                            else
                            {
                                objrec.strField6 = dr.GetString(dr.GetOrdinal(@"strField6"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strBarCode")))
                            {
                                objrec.strBarCode = "";
                            }
                            else
                            {
                                objrec.strBarCode = dr.GetString(dr.GetOrdinal(@"strBarCode"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"bitInvSerialType")))
                            {
                                objrec.bitInvSerialType = false;
                            }
                            else
                            {
                                objrec.bitInvSerialType = dr.GetBoolean(dr.GetOrdinal(@"bitInvSerialType"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strBarCode2")))
                            {
                                objrec.strBarCode2 = "";
                            }
                            else
                            {
                                objrec.strBarCode2 = dr.GetString(dr.GetOrdinal(@"strBarCode2"));
                            }

                            // No strPricelist column is read here: every row gets the caller's
                            // PriceList argument verbatim, or "" when it is null, empty or
                            // whitespace. So all rows of one call carry the same price list name
                            // regardless of what the procedure returns.
                            if (string.IsNullOrWhiteSpace(PriceList))
                            {
                                objrec.strPricelist = "";
                            }
                            else
                            {
                                objrec.strPricelist = PriceList;
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decSelling")))
                            {
                                objrec.decSelling = 0;
                            }
                            else
                            {
                                objrec.decSelling = dr.GetDecimal(dr.GetOrdinal(@"decSelling"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"bitTrackExpiryDate")))
                            {
                                objrec.bitTrackExpiryDate = false;
                            }
                            else
                            {
                                objrec.bitTrackExpiryDate = dr.GetBoolean(dr.GetOrdinal(@"bitTrackExpiryDate"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decLastPPUnit")))
                            {
                                objrec.decLastPPUnit = 0;
                            }
                            else
                            {
                                objrec.decLastPPUnit = dr.GetDecimal(dr.GetOrdinal(@"decLastPPUnit"));
                            }

                            // Requires an SQL int column; another integer width throws
                            // InvalidCastException.
                            if (dr.IsDBNull(dr.GetOrdinal(@"intDecimalQuantity")))
                            {
                                objrec.intDecimalQuantity = 0;
                            }
                            else
                            {
                                objrec.intDecimalQuantity = dr.GetInt32(dr.GetOrdinal(@"intDecimalQuantity"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"strCuVeID")))
                            {
                                objrec.strCuVeID = "";
                            }
                            else
                            {
                                objrec.strCuVeID = dr.GetString(dr.GetOrdinal(@"strCuVeID"));
                            }

                            // Manufactured quantity defaults to 0 when null.
                            if (dr.IsDBNull(dr.GetOrdinal(@"decSumManuf")))
                            {
                                objrec.decSumManuf = 0;
                            }
                            else
                            {
                                objrec.decSumManuf = dr.GetDecimal(dr.GetOrdinal(@"decSumManuf"));
                            }


                            if (dr.IsDBNull(dr.GetOrdinal(@"decMovingAvgCost")))
                            {
                                objrec.decMovingAvgCost = 0;
                            }
                            else
                            {
                                objrec.decMovingAvgCost = dr.GetDecimal(dr.GetOrdinal(@"decMovingAvgCost"));
                            }

                            // Read without an IsDBNull check, so this column must exist and be
                            // non-null on every row, or GetInt32 throws. The value is copied onto
                            // each row object as intRecordCount.
                            objrec.intRecordCount = dr.GetInt32(dr.GetOrdinal(@"intRowCount"));

                            // Same category path rule as the short overload: "Parts", "Filters",
                            // "" gives "Parts/Filters", and a blank main category gives "".
                            if (!string.IsNullOrWhiteSpace(objrec.strMainCategory))
                            {
                                objrec.strCategory = objrec.strMainCategory;

                                if (!string.IsNullOrWhiteSpace(objrec.strSubCategory))
                                {
                                    objrec.strCategory = objrec.strCategory + "/" + objrec.strSubCategory;
                                    if (!string.IsNullOrWhiteSpace(objrec.strSubCategoryGroup))
                                    {
                                        objrec.strCategory = objrec.strCategory + "/" + objrec.strSubCategoryGroup;
                                    }
                                }
                            }
                            else
                            {
                                objrec.strCategory = "";
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"BudgetQty")))
                            {
                                objrec.BudgetQty = 0;
                            }
                            else
                            {
                                objrec.BudgetQty = dr.GetDecimal(dr.GetOrdinal(@"BudgetQty"));
                            }
                            // Items with no budget frequency get the text "No Budget", matching
                            // the short overload.
                            if (dr.IsDBNull(dr.GetOrdinal(@"BudgetFrequency")))
                            {
                                objrec.BudgetFrequency = "No Budget";
                            }
                            else
                            {
                                objrec.BudgetFrequency = dr.GetString(dr.GetOrdinal(@"BudgetFrequency"));
                            }

                            // Read before the adjustments below, which depend on these two values.
                            if (dr.IsDBNull(dr.GetOrdinal(@"decTransferOrder")))
                            {
                                objrec.decTransferOrder = 0;
                            }
                            else
                            {
                                objrec.decTransferOrder = dr.GetDecimal(dr.GetOrdinal(@"decTransferOrder"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal(@"decGoodsInTransit")))
                            {
                                objrec.decGoodsInTransit = 0;
                            }
                            else
                            {
                                objrec.decGoodsInTransit = dr.GetDecimal(dr.GetOrdinal(@"decGoodsInTransit"));
                            }


                            // Example: allocated 12 with transfer order -2 becomes 10.
                            if (objrec.decTransferOrder < 0)
                            {
                                objrec.decSumAlloc = objrec.decSumAlloc + objrec.decTransferOrder;
                            }

                            // Example: on order 8 with transfer order 8 becomes 0; a negative
                            // transfer order never reaches this branch, so on order is never
                            // raised here.
                            if (objrec.decTransferOrder > 0)
                            {
                                objrec.decSumOnOrder = objrec.decSumOnOrder - objrec.decTransferOrder;
                            }

                            // Clamps negative goods in transit to 0, as in the short overload.
                            if (objrec.decGoodsInTransit < 0)
                            {
                                objrec.decGoodsInTransit = 0;
                            }

                            // Appended in reader order, so the page order is the procedure's
                            // order.
                            objResults.Add(objrec);
                        }
                    }
                }
            }

            // Holds at most the rows the procedure returned for the requested page.
            return objResults;
        }
    }
}
