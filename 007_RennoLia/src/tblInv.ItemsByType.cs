/*
 * Loads inventory rows from SQL Server stored procedures into lists of tblInv objects, and returns
 * the row count for a paged query. Each query method opens its own connection from
 * staticSettings.CnnString and builds a stored-procedure command with named parameters. It reads
 * rows through a SqlDataReader and copies each column into a field, replacing database nulls with
 * "", 0, false or a fixed text. After copying, the two list methods build a slash-joined category
 * path and adjust the allocated and on-order totals by the transfer-order quantity. The paged list
 * method and the count method send the same filter parameters to two procedures, so a caller can
 * pair one page of rows with a total for the same filters.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using RennoLia;

namespace RennoLia
{
    public partial class tblInv
    {
        /// <summary>
        /// Runs [GettblInvByCriteria] with only the type, date, filter type and an optional price
        /// list taken from objRecord, and returns one new tblInv per result row. objRecord is only
        /// read, never changed or returned. No location, paging or search parameters are sent, so
        /// how the procedure treats those is decided on the database side.
        /// </summary>
        public List<tblInv> GettblInvByType(tblInv objRecord, string CurrentPriceListDate, int FilterType)
        {
            // The list starts empty and stays empty when the procedure returns no rows, so callers
            // get an empty list rather than null.
            List<tblInv> Records = new List<tblInv>();

            var strProvider = ConfigurationManager.ConnectionStrings["ProvString"];

            // The connection lives in a using block, so it is closed and disposed even when
            // ExecuteReader or a column read throws partway through the rows.
            using (var con = new SqlConnection(staticSettings.CnnString))
            {
                con.Open();

                using (SqlCommand cmd = con.CreateCommand())
                {
                    // With StoredProcedure, CommandText is taken as a procedure name and each
                    // SqlParameter is bound by its name, so the order of the Add calls does not
                    // matter.
                    cmd.CommandType = CommandType.StoredProcedure;

                    cmd.CommandText = "[GettblInvByCriteria]";
                    // objRecord.intType is a string field here, so the parameter is sent with the
                    // type SqlParameter infers from that value.
                    cmd.Parameters.Add(new SqlParameter("@intType", objRecord.intType));
                    // The date is passed as the string it arrives in, so any conversion to a date
                    // type happens on the SQL Server side.
                    cmd.Parameters.Add(new SqlParameter("@Date", CurrentPriceListDate));
                    cmd.Parameters.Add(new SqlParameter("@FilterType", FilterType));

                    // @strPricelist is added only for a non-null, non-empty value, so with no
                    // price list the call depends on how the procedure handles a missing
                    // @strPricelist. A string of only spaces is still sent.
                    if (objRecord.strPricelist != null && objRecord.strPricelist != "")
                    {
                        cmd.Parameters.Add(new SqlParameter("@strPricelist", objRecord.strPricelist));
                    }

                    // Both values are in seconds. The command gets the same limit as the
                    // connection string's connect timeout, which is 15 when the string sets none.
                    cmd.CommandTimeout = con.ConnectionTimeout;

                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        // Each Read moves to the next row, and every row produces a separate
                        // tblInv. No row is merged or skipped, so duplicate rows from the
                        // procedure give duplicate records.
                        while (dr.Read())
                        {
                            // The new object starts with the class's own defaults, which the block
                            // below then overwrites column by column.
                            tblInv newRecord = new tblInv();

                            // Each column is checked with IsDBNull before its typed getter,
                            // because GetString, GetDecimal and the others throw on a database
                            // null. GetOrdinal throws when the named column is missing, so the
                            // procedure must return every column read below, whatever filter was
                            // applied.
                            if (dr.IsDBNull(dr.GetOrdinal("strPartNumber")) == true)
                            {
                                newRecord.strPartNumber = "";
                            }
                            else
                            {
                                newRecord.strPartNumber = dr.GetString(dr.GetOrdinal("strPartNumber"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strDesc")) == true)
                            {
                                newRecord.strDesc = "";
                            }
                            else
                            {
                                newRecord.strDesc = dr.GetString(dr.GetOrdinal("strDesc"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("intType")) == true)
                            {
                                // A null type becomes the empty string, not "0", because the field
                                // holds text.
                                newRecord.intType = "";
                            }
                            else
                            {
                                // The column must be a tinyint for GetByte to succeed. The byte is
                                // stored as its decimal text, so a value of 3 becomes "3".
                                newRecord.intType = dr.GetByte(dr.GetOrdinal("intType")).ToString();
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strCategory")) == true)
                            {
                                // The database column strCategory fills strMainCategory. The
                                // strCategory field is built later from the three category levels.
                                newRecord.strMainCategory = "";
                            }
                            else
                            {
                                newRecord.strMainCategory = dr.GetString(dr.GetOrdinal("strCategory"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strSubCategory")) == true)
                            {
                                newRecord.strSubCategory = "";
                            }
                            else
                            {
                                newRecord.strSubCategory = dr.GetString(dr.GetOrdinal("strSubCategory"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strSubCategoryGroup")) == true)
                            {
                                newRecord.strSubCategoryGroup = "";
                            }
                            else
                            {
                                newRecord.strSubCategoryGroup = dr.GetString(dr.GetOrdinal("strSubCategoryGroup"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decLastPPUnit")) == true)
                            {
                                // Numeric nulls become 0, so the later transfer-order arithmetic
                                // never meets a null.
                                newRecord.decLastPPUnit = 0;
                            }
                            else
                            {
                                newRecord.decLastPPUnit = dr.GetDecimal(dr.GetOrdinal("decLastPPUnit"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("bitUseBOM")) == true)
                            {
                                // Flag nulls become false, so a missing flag reads the same as an
                                // explicit 0 in the database.
                                newRecord.bitUseBOM = false;
                            }
                            else
                            {
                                newRecord.bitUseBOM = dr.GetBoolean(dr.GetOrdinal("bitUseBOM"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("bitInactive")) == true)
                            {
                                newRecord.bitInactive = false;
                            }
                            else
                            {
                                newRecord.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumAvail")) == true)
                            {
                                newRecord.decSumAvail = 0;
                            }
                            else
                            {
                                newRecord.decSumAvail = dr.GetDecimal(dr.GetOrdinal("decSumAvail"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumAlloc")) == true)
                            {
                                newRecord.decSumAlloc = 0;
                            }
                            else
                            {
                                newRecord.decSumAlloc = dr.GetDecimal(dr.GetOrdinal("decSumAlloc"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumOnHand")) == true)
                            {
                                newRecord.decSumOnHand = 0;
                            }
                            else
                            {
                                newRecord.decSumOnHand = dr.GetDecimal(dr.GetOrdinal("decSumOnHand"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumValue")) == true)
                            {
                                newRecord.decSumValue = 0;
                            }
                            else
                            {
                                newRecord.decSumValue = dr.GetDecimal(dr.GetOrdinal("decSumValue"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumOnOrder")) == true)
                            {
                                newRecord.decSumOnOrder = 0;
                            }
                            else
                            {
                                newRecord.decSumOnOrder = dr.GetDecimal(dr.GetOrdinal("decSumOnOrder"));
                            }

                            // The six free-text fields follow the same null-to-empty rule, so
                            // callers can read them without null checks.
                            if (dr.IsDBNull(dr.GetOrdinal("strField1")) == true)
                            {
                                newRecord.strField1 = "";
                            }
                            else
                            {
                                newRecord.strField1 = dr.GetString(dr.GetOrdinal("strField1"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strField2")) == true)
                            {
                                newRecord.strField2 = "";
                            }
                            else
                            {
                                newRecord.strField2 = dr.GetString(dr.GetOrdinal("strField2"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strField3")) == true)
                            {
                                newRecord.strField3 = "";
                            }
                            else
                            {
                                newRecord.strField3 = dr.GetString(dr.GetOrdinal("strField3"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strField4")) == true)
                            {
                                newRecord.strField4 = "";
                            }
                            else
                            {
                                newRecord.strField4 = dr.GetString(dr.GetOrdinal("strField4"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strField5")) == true)
                            {
                                newRecord.strField5 = "";
                            }
                            else
                            {
                                newRecord.strField5 = dr.GetString(dr.GetOrdinal("strField5"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strField6")) == true)
                            {
                                newRecord.strField6 = "";
                            }
                            else
                            {
                                newRecord.strField6 = dr.GetString(dr.GetOrdinal("strField6"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strBarCode")) == true)
                            {
                                newRecord.strBarCode = "";
                            }
                            else
                            {
                                newRecord.strBarCode = dr.GetString(dr.GetOrdinal("strBarCode"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("bitInvSerialType")) == true)
                            {
                                newRecord.bitInvSerialType = false;
                            }
                            else
                            {
                                newRecord.bitInvSerialType = dr.GetBoolean(dr.GetOrdinal("bitInvSerialType"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strBarCode2")) == true)
                            {
                                newRecord.strBarCode2 = "";
                            }
                            else
                            {
                                newRecord.strBarCode2 = dr.GetString(dr.GetOrdinal("strBarCode2"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("bitTrackExpiryDate")) == true)
                            {
                                newRecord.bitTrackExpiryDate = false;
                            }
                            else
                            {
                                newRecord.bitTrackExpiryDate = dr.GetBoolean(dr.GetOrdinal("bitTrackExpiryDate"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strPricelist")) == true)
                            {
                                newRecord.strPricelist = "";
                            }
                            else
                            {
                                // In this overload the price list comes from the result row. The
                                // paged overload below takes it from the request object instead.
                                newRecord.strPricelist = dr.GetString(dr.GetOrdinal("strPricelist"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSelling")) == true)
                            {
                                newRecord.decSelling = 0;
                            }
                            else
                            {
                                newRecord.decSelling = dr.GetDecimal(dr.GetOrdinal("decSelling"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("intDecimalQuantity")) == true)
                            {
                                newRecord.intDecimalQuantity = 0;
                            }
                            else
                            {
                                // GetInt32 needs an int column. A bigint or smallint column would
                                // throw InvalidCastException here instead of being converted.
                                newRecord.intDecimalQuantity = dr.GetInt32(dr.GetOrdinal("intDecimalQuantity"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strCuVeID")))
                            {
                                newRecord.strCuVeID = "";
                            }
                            else
                            {
                                newRecord.strCuVeID = dr.GetString(dr.GetOrdinal("strCuVeID"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumManuf")) == true)
                            {
                                newRecord.decSumManuf = 0;
                            }
                            else
                            {
                                newRecord.decSumManuf = dr.GetDecimal(dr.GetOrdinal("decSumManuf"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("decMovingAvgCost")) == true)
                            {
                                newRecord.decMovingAvgCost = 0;
                            }
                            else
                            {
                                newRecord.decMovingAvgCost = dr.GetDecimal(dr.GetOrdinal("decMovingAvgCost"));
                            }
                            // Builds a path such as "Tools/Hand/Screws", where a level is added
                            // only when every level above it is present. For example, "Tools", ""
                            // and "Screws" give "Tools", because the empty subcategory stops the
                            // group from being added. A blank main category gives "" whatever the
                            // lower levels hold. Whitespace-only values count as blank, but
                            // non-blank values are joined untrimmed.
                            if (!string.IsNullOrWhiteSpace(newRecord.strMainCategory))
                            {
                                newRecord.strCategory = newRecord.strMainCategory;
                                if (!string.IsNullOrWhiteSpace(newRecord.strSubCategory))
                                {
                                    newRecord.strCategory = newRecord.strCategory + "/" + newRecord.strSubCategory;
                                    if (!string.IsNullOrWhiteSpace(newRecord.strSubCategoryGroup))
                                    {
                                        newRecord.strCategory = newRecord.strCategory + "/" + newRecord.strSubCategoryGroup;
                                    }
                                }
                            }
                            else
                            {
                                newRecord.strCategory = "";
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("BudgetQty")) == true)
                            {
                                newRecord.BudgetQty = 0;
                            }
                            else
                            {
                                newRecord.BudgetQty = dr.GetDecimal(dr.GetOrdinal("BudgetQty"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("BudgetFrequency")) == true)
                            {
                                // A null budget frequency becomes the fixed text "No Budget"
                                // instead of the empty string, so code that shows or compares this
                                // field sees that text.
                                newRecord.BudgetFrequency = "No Budget";
                            }
                            else
                            {
                                newRecord.BudgetFrequency = dr.GetString(dr.GetOrdinal("BudgetFrequency"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decTransferOrder")) == true)
                            {
                                newRecord.decTransferOrder = 0;
                            }
                            else
                            {
                                newRecord.decTransferOrder = dr.GetDecimal(dr.GetOrdinal("decTransferOrder"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decGoodsInTransit")) == true)
                            {
                                newRecord.decGoodsInTransit = 0;
                            }
                            else
                            {
                                newRecord.decGoodsInTransit = dr.GetDecimal(dr.GetOrdinal("decGoodsInTransit"));
                            }

                            // These adjustments must run after decTransferOrder, decSumAlloc and
                            // decSumOnOrder have all been read, or they would work on default
                            // values. A negative transfer quantity is added to the allocated
                            // total, so an allocation of 10 with a transfer of -4 becomes 6.
                            if (newRecord.decTransferOrder < 0)
                            {
                                newRecord.decSumAlloc = newRecord.decSumAlloc + newRecord.decTransferOrder;
                            }

                            // A positive transfer quantity is taken off the on-order total, so an
                            // on-order of 20 with a transfer of 5 becomes 15. A transfer of
                            // exactly 0 changes neither total. decSumAvail and decSumOnHand are
                            // left as read.
                            if (newRecord.decTransferOrder > 0)
                            {
                                newRecord.decSumOnOrder = newRecord.decSumOnOrder - newRecord.decTransferOrder;
                            }

                            // Negative goods in transit are clamped to 0, while positive values
                            // pass through unchanged.
                            if (newRecord.decGoodsInTransit < 0)
                            {
                                newRecord.decGoodsInTransit = 0;
                            }

                            Records.Add(newRecord);

                        }

                    }

                }

            }

            // The reader, command and connection have all been disposed by now, and the records
            // hold only copied values, so the list can be used freely after return.
            return Records;

        }

        /// <summary>
        /// Runs [GettblInvByCriteriaCount] with the same filters as the paged list overload and
        /// returns the count from its intRowCount column. Here the price list arrives as a plain
        /// string argument, not through a tblInv.
        /// </summary>
        public int GettblInvByTypeCount(string intType, string CurrentPriceListDate, string Location, int FilterType, int PageSize = 25, int PageNum = 1, string Search = "", string strCategory = "", string strSubCategory = "", string strGroupSubCategory = "", string strVendorSelected = "", string strEmployeeSelected = "", bool bitIsBom = false, bool bitIsSNLotTrack = false, string columnName = "", string strPricelist = "")
        {
            // Stays 0 when the procedure returns no rows or only a null count.
            int TotalCounts = 0;

            var strProvider = ConfigurationManager.ConnectionStrings["ProvString"];

            using (var con = new SqlConnection(staticSettings.CnnString))
            {
                con.Open();

                using (SqlCommand cmd = con.CreateCommand())
                {
                    // This is 9000 seconds, which is the floor that the Math.Max call below keeps
                    // unless the connect timeout is larger.
                    cmd.CommandTimeout = 9000;
                    cmd.CommandType = CommandType.StoredProcedure;

                    cmd.CommandText = "[GettblInvByCriteriaCount]";
                    cmd.Parameters.Add(new SqlParameter("@strLocName", Location));
                    cmd.Parameters.Add(new SqlParameter("@intType", intType));
                    cmd.Parameters.Add(new SqlParameter("@Date", CurrentPriceListDate));
                    cmd.Parameters.Add(new SqlParameter("@FilterType", FilterType));
                    // The same non-empty rule applies as in the list methods, so the count and
                    // list calls stay in step only when both receive the same price list text.
                    if (strPricelist != null && strPricelist != "")
                    {
                        cmd.Parameters.Add(new SqlParameter("@strPricelist", strPricelist));
                    }
                    // Paging values are sent to the count procedure as well, so it gets exactly
                    // the parameter set the list call sends. What it does with them is decided in
                    // the procedure.
                    cmd.Parameters.Add(new SqlParameter("@PageSize", PageSize));
                    cmd.Parameters.Add(new SqlParameter("@PageNum", PageNum));
                    cmd.Parameters.Add(new SqlParameter("@Search", Search));
                    cmd.Parameters.Add(new SqlParameter("@Category", strCategory));
                    cmd.Parameters.Add(new SqlParameter("@SubCategory", strSubCategory));
                    cmd.Parameters.Add(new SqlParameter("@SubCategoryGroup", strGroupSubCategory));
                    cmd.Parameters.Add(new SqlParameter("@VendorName", strVendorSelected));
                    cmd.Parameters.Add(new SqlParameter("@EmployeeName", strEmployeeSelected));
                    // The bool values are sent with the bit type that SqlParameter infers from a
                    // bool.
                    cmd.Parameters.Add(new SqlParameter("@BomItem", bitIsBom));
                    cmd.Parameters.Add(new SqlParameter("@SNLotTrack", bitIsSNLotTrack));
                    cmd.Parameters.Add(new SqlParameter("@ColumnName", columnName));

                    // Keeps the larger of the two limits, in seconds. For example, 9000 and a
                    // connect timeout of 15 give 9000.
                    cmd.CommandTimeout = Math.Max(cmd.CommandTimeout, con.ConnectionTimeout);

                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        // Every row overwrites TotalCounts, so if the procedure returns more than
                        // one row, the last row's count is the one returned.
                        while (dr.Read())
                        {
                            if (dr.IsDBNull(dr.GetOrdinal("intRowCount")) == true)
                            {
                                TotalCounts = 0;
                            }
                            else
                            {
                                // intRowCount must be an int column for GetInt32 to succeed.
                                TotalCounts = dr.GetInt32(dr.GetOrdinal("intRowCount"));
                            }

                        }

                    }

                }

            }

            return TotalCounts;

        }

        /// <summary>
        /// The paged overload. It sends location, paging, search, category, vendor, employee, BOM,
        /// serial/lot and column filters to [GettblInvByCriteria] and copies each returned row as
        /// the first overload does. It also copies each row's count into intRecordCount. Calling
        /// GettblInvByTypeCount with the same arguments gives the total for the same filters.
        /// </summary>
        public List<tblInv> GettblInvByType(tblInv objRecord, string CurrentPriceListDate, string Location, int FilterType, int PageSize = 25, int PageNum = 1, string Search = "", string strCategory = "", string strSubCategory = "", string strGroupSubCategory = "", string strVendorSelected = "", string strEmployeeSelected = "", bool bitIsBom = false, bool bitIsSNLotTrack = false, string columnName = "")
        {
            List<tblInv> Records = new List<tblInv>();

            var strProvider = ConfigurationManager.ConnectionStrings["ProvString"];

            using (var con = new SqlConnection(staticSettings.CnnString))
            {
                con.Open();

                using (SqlCommand cmd = con.CreateCommand())
                {
                    // Long timeout in seconds, as in the count method, later raised to the connect
                    // timeout if that is larger.
                    cmd.CommandTimeout = 9000;

                    cmd.CommandType = CommandType.StoredProcedure;

                    cmd.CommandText = "[GettblInvByCriteria]";
                    // Location is sent as given, including null or empty, so any filtering by
                    // location name is decided by the procedure.
                    cmd.Parameters.Add(new SqlParameter("@strLocName", Location));
                    cmd.Parameters.Add(new SqlParameter("@intType", objRecord.intType));
                    cmd.Parameters.Add(new SqlParameter("@Date", CurrentPriceListDate));
                    cmd.Parameters.Add(new SqlParameter("@FilterType", FilterType));

                    // The price list still travels on objRecord, so callers must set
                    // objRecord.strPricelist before the call for price-list filtering to apply.
                    if (objRecord.strPricelist != null && objRecord.strPricelist != "")
                    {
                        cmd.Parameters.Add(new SqlParameter("@strPricelist", objRecord.strPricelist));
                    }

                    // PageSize defaults to 25 and PageNum to 1. How a page number maps to rows is
                    // decided inside the procedure.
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
                    // columnName is passed through as plain text to @ColumnName; this method does
                    // not check it against HasColumn or any list of names.
                    cmd.Parameters.Add(new SqlParameter("@ColumnName", columnName));

                    // In seconds, as in the count method, so a connect timeout above 9000 wins.
                    cmd.CommandTimeout = Math.Max(cmd.CommandTimeout, con.ConnectionTimeout);

                    using (SqlDataReader dr = cmd.ExecuteReader())
                    {
                        while (dr.Read())
                        {
                            // Column mapping below matches the first overload except for the price
                            // list source and the added row count.
                            tblInv newRecord = new tblInv();

                            if (dr.IsDBNull(dr.GetOrdinal("strPartNumber")) == true)
                            {
                                newRecord.strPartNumber = "";
                            }
                            else
                            {
                                newRecord.strPartNumber = dr.GetString(dr.GetOrdinal("strPartNumber"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strDesc")) == true)
                            {
                                newRecord.strDesc = "";
                            }
                            else
                            {
                                newRecord.strDesc = dr.GetString(dr.GetOrdinal("strDesc"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("intType")) == true)
                            {
                                newRecord.intType = "";
                            }
                            else
                            {
                                newRecord.intType = dr.GetByte(dr.GetOrdinal("intType")).ToString();
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strCategory")) == true)
                            {
                                newRecord.strMainCategory = "";
                            }
                            else
                            {
                                newRecord.strMainCategory = dr.GetString(dr.GetOrdinal("strCategory"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strSubCategory")) == true)
                            {
                                newRecord.strSubCategory = "";
                            }
                            else
                            {
                                newRecord.strSubCategory = dr.GetString(dr.GetOrdinal("strSubCategory"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strSubCategoryGroup")) == true)
                            {
                                newRecord.strSubCategoryGroup = "";
                            }
                            else
                            {
                                newRecord.strSubCategoryGroup = dr.GetString(dr.GetOrdinal("strSubCategoryGroup"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decLastPPUnit")) == true)
                            {
                                newRecord.decLastPPUnit = 0;
                            }
                            else
                            {
                                newRecord.decLastPPUnit = dr.GetDecimal(dr.GetOrdinal("decLastPPUnit"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("bitUseBOM")) == true)
                            {
                                newRecord.bitUseBOM = false;
                            }
                            else
                            {
                                newRecord.bitUseBOM = dr.GetBoolean(dr.GetOrdinal("bitUseBOM"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("bitInactive")) == true)
                            {
                                newRecord.bitInactive = false;
                            }
                            else
                            {
                                newRecord.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumAvail")) == true)
                            {
                                newRecord.decSumAvail = 0;
                            }
                            else
                            {
                                newRecord.decSumAvail = dr.GetDecimal(dr.GetOrdinal("decSumAvail"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumAlloc")) == true)
                            {
                                newRecord.decSumAlloc = 0;
                            }
                            else
                            {
                                newRecord.decSumAlloc = dr.GetDecimal(dr.GetOrdinal("decSumAlloc"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumOnHand")) == true)
                            {
                                newRecord.decSumOnHand = 0;
                            }
                            else
                            {
                                newRecord.decSumOnHand = dr.GetDecimal(dr.GetOrdinal("decSumOnHand"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumValue")) == true)
                            {
                                newRecord.decSumValue = 0;
                            }
                            else
                            {
                                newRecord.decSumValue = dr.GetDecimal(dr.GetOrdinal("decSumValue"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumOnOrder")) == true)
                            {
                                newRecord.decSumOnOrder = 0;
                            }
                            else
                            {
                                newRecord.decSumOnOrder = dr.GetDecimal(dr.GetOrdinal("decSumOnOrder"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strField1")) == true)
                            {
                                newRecord.strField1 = "";
                            }
                            else
                            {
                                newRecord.strField1 = dr.GetString(dr.GetOrdinal("strField1"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strField2")) == true)
                            {
                                newRecord.strField2 = "";
                            }
                            else
                            {
                                newRecord.strField2 = dr.GetString(dr.GetOrdinal("strField2"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strField3")) == true)
                            {
                                newRecord.strField3 = "";
                            }
                            else
                            {
                                newRecord.strField3 = dr.GetString(dr.GetOrdinal("strField3"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strField4")) == true)
                            {
                                newRecord.strField4 = "";
                            }
                            else
                            {
                                newRecord.strField4 = dr.GetString(dr.GetOrdinal("strField4"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strField5")) == true)
                            {
                                newRecord.strField5 = "";
                            }
                            else
                            {
                                newRecord.strField5 = dr.GetString(dr.GetOrdinal("strField5"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("strField6")) == true)
                            {
                                newRecord.strField6 = "";
                            }
                            else
                            {
                                newRecord.strField6 = dr.GetString(dr.GetOrdinal("strField6"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strBarCode")) == true)
                            {
                                newRecord.strBarCode = "";
                            }
                            else
                            {
                                newRecord.strBarCode = dr.GetString(dr.GetOrdinal("strBarCode"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("bitInvSerialType")) == true)
                            {
                                newRecord.bitInvSerialType = false;
                            }
                            else
                            {
                                newRecord.bitInvSerialType = dr.GetBoolean(dr.GetOrdinal("bitInvSerialType"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strBarCode2")) == true)
                            {
                                newRecord.strBarCode2 = "";
                            }
                            else
                            {
                                newRecord.strBarCode2 = dr.GetString(dr.GetOrdinal("strBarCode2"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("bitTrackExpiryDate")) == true)
                            {
                                newRecord.bitTrackExpiryDate = false;
                            }
                            else
                            {
                                newRecord.bitTrackExpiryDate = dr.GetBoolean(dr.GetOrdinal("bitTrackExpiryDate"));
                            }


                            // The price list is copied from the request, not read from the row, so
                            // every returned record carries the caller's value. A whitespace-only
                            // request value becomes "" on the records, although that same value
                            // was still sent as @strPricelist because the check above only looks
                            // for null or "".
                            if (String.IsNullOrWhiteSpace(objRecord.strPricelist))
                            {
                                newRecord.strPricelist = "";
                            }
                            else
                            {
                                newRecord.strPricelist = objRecord.strPricelist;
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSelling")) == true)
                            {
                                newRecord.decSelling = 0;
                            }
                            else
                            {
                                newRecord.decSelling = dr.GetDecimal(dr.GetOrdinal("decSelling"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("intDecimalQuantity")) == true)
                            {
                                newRecord.intDecimalQuantity = 0;
                            }
                            else
                            {
                                newRecord.intDecimalQuantity = dr.GetInt32(dr.GetOrdinal("intDecimalQuantity"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("strCuVeID")))
                            {
                                newRecord.strCuVeID = "";
                            }
                            else
                            {
                                newRecord.strCuVeID = dr.GetString(dr.GetOrdinal("strCuVeID"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decSumManuf")) == true)
                            {
                                newRecord.decSumManuf = 0;
                            }
                            else
                            {
                                newRecord.decSumManuf = dr.GetDecimal(dr.GetOrdinal("decSumManuf"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decMovingAvgCost")) == true)
                            {
                                newRecord.decMovingAvgCost = 0;
                            }
                            else
                            {
                                newRecord.decMovingAvgCost = dr.GetDecimal(dr.GetOrdinal("decMovingAvgCost"));
                            }

                            // intRowCount is read on every row without an IsDBNull check, so the
                            // procedure must return a non-null int there for each row or GetInt32
                            // throws.
                            newRecord.intRecordCount = dr.GetInt32(dr.GetOrdinal("intRowCount"));
                            // Same category path rule as the first overload: levels are joined
                            // with "/" only while each higher level is non-blank.
                            if (!string.IsNullOrWhiteSpace(newRecord.strMainCategory))
                            {
                                newRecord.strCategory = newRecord.strMainCategory;
                                if (!string.IsNullOrWhiteSpace(newRecord.strSubCategory))
                                {
                                    newRecord.strCategory = newRecord.strCategory + "/" + newRecord.strSubCategory;
                                    if (!string.IsNullOrWhiteSpace(newRecord.strSubCategoryGroup))
                                    {
                                        newRecord.strCategory = newRecord.strCategory + "/" + newRecord.strSubCategoryGroup;
                                    }
                                }
                            }
                            else
                            {
                                newRecord.strCategory = "";
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("BudgetQty")) == true)
                            {
                                newRecord.BudgetQty = 0;
                            }
                            else
                            {
                                newRecord.BudgetQty = dr.GetDecimal(dr.GetOrdinal("BudgetQty"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("BudgetFrequency")) == true)
                            {
                                // Same "No Budget" fallback as the first overload, so both methods
                                // give the same text for a null frequency.
                                newRecord.BudgetFrequency = "No Budget";
                            }
                            else
                            {
                                newRecord.BudgetFrequency = dr.GetString(dr.GetOrdinal("BudgetFrequency"));
                            }
                            if (dr.IsDBNull(dr.GetOrdinal("decTransferOrder")) == true)
                            {
                                newRecord.decTransferOrder = 0;
                            }
                            else
                            {
                                newRecord.decTransferOrder = dr.GetDecimal(dr.GetOrdinal("decTransferOrder"));
                            }

                            if (dr.IsDBNull(dr.GetOrdinal("decGoodsInTransit")) == true)
                            {
                                newRecord.decGoodsInTransit = 0;
                            }
                            else
                            {
                                newRecord.decGoodsInTransit = dr.GetDecimal(dr.GetOrdinal("decGoodsInTransit"));
                            }

                            // Same transfer-order adjustment as the first overload. A negative
                            // transfer lowers allocation, and a positive one lowers on-order. For
                            // example, an allocation of 8 with a transfer of -3 becomes 5, and an
                            // on-order of 12 with a transfer of 2 becomes 10.
                            if (newRecord.decTransferOrder < 0)
                            {
                                newRecord.decSumAlloc = newRecord.decSumAlloc + newRecord.decTransferOrder;
                            }

                            if (newRecord.decTransferOrder > 0)
                            {
                                newRecord.decSumOnOrder = newRecord.decSumOnOrder - newRecord.decTransferOrder;
                            }

                            // Negative goods in transit are clamped to 0, as in the first
                            // overload.
                            if (newRecord.decGoodsInTransit < 0)
                            {
                                newRecord.decGoodsInTransit = 0;
                            }

                            Records.Add(newRecord);

                        }

                    }

                }
            }

            // Holds at most the rows the procedure returned for the requested page; an empty list
            // when none match.
            return Records;
        }

        /// <summary>
        /// Returns true when any column of the record has the given name, compared with the
        /// invariant culture and ignoring case, so "strDesc" matches "STRDESC". The scan stops at
        /// the first match. A record with no columns, or a name not present, gives false.
        /// </summary>
        public bool HasColumn(IDataRecord dr, string columnName)
        {
            for (int i = 0; i < dr.FieldCount; i++)
            {
                if (dr.GetName(i).Equals(columnName, StringComparison.InvariantCultureIgnoreCase))
                    return true;
            }

            return false;
        }
    }
}
