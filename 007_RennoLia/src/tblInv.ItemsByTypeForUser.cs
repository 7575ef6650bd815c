/*
 * Loads inventory item rows for a user from SQL Server stored procedures and turns each row into a
 * tblInv object, with a separate call that returns only a row count. The unpaged and paged list
 * methods both call GettblInvByCriteriaByUser and run the same per-row mapping: every column is
 * checked for DBNull and given a default, a slash-joined category path is built, and the
 * transfer-order and goods-in-transit figures are adjusted before the record is added. The count
 * method calls GettblInvByCriteriaByUserCount with the same filter parameters as the paged list,
 * so a caller can pair it with a page of results. Each call opens and disposes its own connection,
 * command and reader, so no state is shared between calls.
 */
using System.Collections.Generic;
using System.Text;
using System.Data.SqlClient;
using System.Configuration;
namespace RennoLia
{
    public partial class tblInv
    {
        public List<tblInv> GettblInvByTypeByUser(tblInv objRecord, string UserName, int FilterType)
        {
            // The list is created before the connection opens, so it comes back empty when the
            // reader yields no rows.
            List<tblInv> objDB = new List<tblInv>();
            var ProvString = ConfigurationManager.ConnectionStrings["ProvString"];
            // The connection, command and reader all sit in using blocks, so the connection is
            // closed even when a column lookup or cast throws partway through reading.
            using (SqlConnection myConnection = new SqlConnection(staticSettings.CnnString))
            {
                //standard stored proc exectue code...
                myConnection.Open();
                using (SqlCommand objCommand = myConnection.CreateCommand())
                {
                    // CommandType must be StoredProcedure so the bracketed name in CommandText
                    // runs as a procedure call with the parameters below, not as a text batch.
                    objCommand.CommandType = System.Data.CommandType.StoredProcedure;
                    objCommand.CommandText = "[GettblInvByCriteriaByUser]";
                    // objRecord.intType is a string on this class, since it is filled with a
                    // byte's ToString further down, so the procedure receives the type as text; a
                    // null objRecord makes this line throw.
                    objCommand.Parameters.Add(new SqlParameter("@intType", objRecord.intType));
                    objCommand.Parameters.Add(new SqlParameter("@UserName", UserName));
                    objCommand.Parameters.Add(new SqlParameter("@FilterType", FilterType));
                    // This overload uses the connection's timeout, in seconds, as the command
                    // timeout, unlike the paged overload, which starts from 9000; a CommandTimeout
                    // of 0 means the command waits without limit.
                    objCommand.CommandTimeout = myConnection.ConnectionTimeout;
                    //execute query
                    using (SqlDataReader objResult = objCommand.ExecuteReader())
                    {
                        // Each Read moves to the next row and builds one new tblInv, so the list
                        // keeps the procedure's row order and duplicate rows stay duplicates.
                        while (objResult.Read())
                        {
                            //initialize tempory record
                            tblInv objtempRecord = new tblInv();
                            //load record
                            if (objResult.IsDBNull(objResult.GetOrdinal("strPartNumber")))
                            { objtempRecord.strPartNumber = ""; }
                            else
                            { objtempRecord.strPartNumber = objResult.GetString(objResult.GetOrdinal("strPartNumber")); }

                            // Every column here is found by name with GetOrdinal, which throws
                            // IndexOutOfRangeException if the procedure stops returning that name,
                            // so its result set must keep all of them. NULL strings become "",
                            // NULL flags false and NULL numbers 0, so callers never see null in
                            // these fields.
                            if (objResult.IsDBNull(objResult.GetOrdinal("strDesc")))
                            { objtempRecord.strDesc = ""; }
                            else
                            { objtempRecord.strDesc = objResult.GetString(objResult.GetOrdinal("strDesc")); }

                            // intType is read with GetByte, so the column must come back as a SQL
                            // tinyint; any other integer type makes GetByte throw
                            // InvalidCastException. The byte is stored as decimal text, e.g. 3
                            // becomes "3", and NULL becomes "" rather than "0".
                            if (objResult.IsDBNull(objResult.GetOrdinal("intType")))
                            { objtempRecord.intType = ""; }
                            else
                            {
                                objtempRecord.intType = objResult.GetByte(objResult.GetOrdinal("intType")).ToString();
                            }

                            // The database column strCategory is loaded into strMainCategory, not
                            // strCategory; strCategory is filled later with the path built from
                            // this and the two levels below.
                            if (objResult.IsDBNull(objResult.GetOrdinal("strCategory")))
                            { objtempRecord.strMainCategory = ""; }
                            else
                            { objtempRecord.strMainCategory = objResult.GetString(objResult.GetOrdinal("strCategory")); }


                            // strSubCategory and strSubCategoryGroup are the second and third
                            // levels of that path; NULL here becomes "", which ends the path at
                            // the level above.
                            if (objResult.IsDBNull(objResult.GetOrdinal("strSubCategory")))
                            { objtempRecord.strSubCategory = ""; }
                            else
                            { objtempRecord.strSubCategory = objResult.GetString(objResult.GetOrdinal("strSubCategory")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strSubCategoryGroup")))
                            { objtempRecord.strSubCategoryGroup = ""; }
                            else
                            { objtempRecord.strSubCategoryGroup = objResult.GetString(objResult.GetOrdinal("strSubCategoryGroup")); }

                            // bitUseBOM and bitInactive are read with GetBoolean, so they must be
                            // SQL bit columns; NULL is treated as false.
                            if (objResult.IsDBNull(objResult.GetOrdinal("bitUseBOM")))
                            { objtempRecord.bitUseBOM = false; }
                            else
                            { objtempRecord.bitUseBOM = objResult.GetBoolean(objResult.GetOrdinal("bitUseBOM")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("bitInactive")))
                            { objtempRecord.bitInactive = false; }
                            else
                            { objtempRecord.bitInactive = objResult.GetBoolean(objResult.GetOrdinal("bitInactive")); }

                            // The decimal sums are read with GetDecimal, so the columns must be
                            // SQL decimal or money types; NULL becomes 0, so the later arithmetic
                            // on decSumAlloc and decSumOnOrder never meets a null.
                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumAvail")))
                            { objtempRecord.decSumAvail = 0; }
                            else
                            { objtempRecord.decSumAvail = objResult.GetDecimal(objResult.GetOrdinal("decSumAvail")); }

                            // decSumAlloc holds the raw database value here and may be lowered
                            // below by a negative transfer-order quantity.
                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumAlloc")))
                            { objtempRecord.decSumAlloc = 0; }
                            else
                            { objtempRecord.decSumAlloc = objResult.GetDecimal(objResult.GetOrdinal("decSumAlloc")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumOnHand")))
                            { objtempRecord.decSumOnHand = 0; }
                            else
                            { objtempRecord.decSumOnHand = objResult.GetDecimal(objResult.GetOrdinal("decSumOnHand")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumValue")))
                            { objtempRecord.decSumValue = 0; }
                            else
                            { objtempRecord.decSumValue = objResult.GetDecimal(objResult.GetOrdinal("decSumValue")); }

                            // decSumOnOrder is likewise the raw value here and may be reduced
                            // below by a positive transfer-order quantity.
                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumOnOrder")))
                            { objtempRecord.decSumOnOrder = 0; }
                            else
                            { objtempRecord.decSumOnOrder = objResult.GetDecimal(objResult.GetOrdinal("decSumOnOrder")); }

                            // strField1 through strField6 are copied as plain strings with "" for
                            // NULL and get no further processing.
                            if (objResult.IsDBNull(objResult.GetOrdinal("strField1")))
                            { objtempRecord.strField1 = ""; }
                            else
                            { objtempRecord.strField1 = objResult.GetString(objResult.GetOrdinal("strField1")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField2")))
                            { objtempRecord.strField2 = ""; }
                            else
                            { objtempRecord.strField2 = objResult.GetString(objResult.GetOrdinal("strField2")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField3")))
                            { objtempRecord.strField3 = ""; }
                            else
                            { objtempRecord.strField3 = objResult.GetString(objResult.GetOrdinal("strField3")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField4")))
                            { objtempRecord.strField4 = ""; }
                            else
                            { objtempRecord.strField4 = objResult.GetString(objResult.GetOrdinal("strField4")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField5")))
                            { objtempRecord.strField5 = ""; }
                            else
                            { objtempRecord.strField5 = objResult.GetString(objResult.GetOrdinal("strField5")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField6")))
                            { objtempRecord.strField6 = ""; }
                            else
                            { objtempRecord.strField6 = objResult.GetString(objResult.GetOrdinal("strField6")); }

                            // strBarCode and strBarCode2 are loaded separately, and each has its
                            // own NULL-to-empty default.
                            if (objResult.IsDBNull(objResult.GetOrdinal("strBarCode")))
                            { objtempRecord.strBarCode = ""; }
                            else
                            { objtempRecord.strBarCode = objResult.GetString(objResult.GetOrdinal("strBarCode")); }

                            // bitInvSerialType and bitTrackExpiryDate are bit columns; NULL reads
                            // as false.
                            if (objResult.IsDBNull(objResult.GetOrdinal("bitInvSerialType")))
                            { objtempRecord.bitInvSerialType = false; }
                            else
                            { objtempRecord.bitInvSerialType = objResult.GetBoolean(objResult.GetOrdinal("bitInvSerialType")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strBarCode2")))
                            { objtempRecord.strBarCode2 = ""; }
                            else
                            { objtempRecord.strBarCode2 = objResult.GetString(objResult.GetOrdinal("strBarCode2")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("bitTrackExpiryDate")))
                            { objtempRecord.bitTrackExpiryDate = false; }
                            else
                            { objtempRecord.bitTrackExpiryDate = objResult.GetBoolean(objResult.GetOrdinal("bitTrackExpiryDate")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decLastPPUnit")))
                            { objtempRecord.decLastPPUnit = 0; }
                            else
                            { objtempRecord.decLastPPUnit = objResult.GetDecimal(objResult.GetOrdinal("decLastPPUnit")); }

                            // intDecimalQuantity is read with GetInt32, so the column must be a
                            // SQL int; a tinyint or smallint column makes this throw
                            // InvalidCastException.
                            if (objResult.IsDBNull(objResult.GetOrdinal("intDecimalQuantity")))
                            { objtempRecord.intDecimalQuantity = 0; }
                            else
                            { objtempRecord.intDecimalQuantity = objResult.GetInt32(objResult.GetOrdinal("intDecimalQuantity")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strCuVeID")))
                            { objtempRecord.strCuVeID = ""; }
                            else
                            { objtempRecord.strCuVeID = objResult.GetString(objResult.GetOrdinal("strCuVeID")); }


                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumManuf")))
                            { objtempRecord.decSumManuf = 0; }
                            else
                            { objtempRecord.decSumManuf = objResult.GetDecimal(objResult.GetOrdinal("decSumManuf")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decMovingAvgCost")))
                            { objtempRecord.decMovingAvgCost = 0; }
                            else
                            { objtempRecord.decMovingAvgCost = objResult.GetDecimal(objResult.GetOrdinal("decMovingAvgCost")); }

                            //set Category Paste Value
                            if (!string.IsNullOrWhiteSpace(objtempRecord.strMainCategory))
                            {
                                // The path is built only when the main category is not null, empty
                                // or whitespace, and the lower levels are then appended with "/"
                                // between them. Main "Tools", sub "Hand" and group "Saws" give
                                // "Tools/Hand/Saws"; main "Tools" with an empty sub gives just
                                // "Tools", and the group is ignored even if it has a value.
                                objtempRecord.strCategory = objtempRecord.strMainCategory;

                                //set strCategory Value
                                if (!string.IsNullOrWhiteSpace(objtempRecord.strSubCategory))
                                {
                                    // The sub category is appended only when it has non-whitespace
                                    // text; the group check is nested inside this one, so a group
                                    // with no sub category never reaches the path.
                                    objtempRecord.strCategory = objtempRecord.strCategory + "/" + objtempRecord.strSubCategory;

                                    //set strCategory Value
                                    if (!string.IsNullOrWhiteSpace(objtempRecord.strSubCategoryGroup))
                                    {
                                        objtempRecord.strCategory = objtempRecord.strCategory + "/" + objtempRecord.strSubCategoryGroup;
                                    }
                                }
                            }
                            else
                            {
                                // A blank main category gives an empty path whatever the lower
                                // levels hold; main "" with sub "Hand" still gives "".
                                objtempRecord.strCategory = "";
                            }

                            // BudgetQty is read as decimal and is 0 when NULL.
                            if (objResult.IsDBNull(objResult.GetOrdinal("BudgetQty")))
                            { objtempRecord.BudgetQty = 0; }
                            else
                            { objtempRecord.BudgetQty = objResult.GetDecimal(objResult.GetOrdinal("BudgetQty")); }

                            // A NULL BudgetFrequency becomes the text "No Budget" rather than "",
                            // so any code that checks for a missing budget must compare against
                            // that exact text.
                            if (objResult.IsDBNull(objResult.GetOrdinal("BudgetFrequency")))
                            { objtempRecord.BudgetFrequency = "No Budget"; }
                            else
                            { objtempRecord.BudgetFrequency = objResult.GetString(objResult.GetOrdinal("BudgetFrequency")); }

                            // decTransferOrder and decGoodsInTransit must be loaded before the
                            // adjustments below, which read them; if the adjustments ran first
                            // they would see the default 0 and change nothing.
                            if (objResult.IsDBNull(objResult.GetOrdinal("decTransferOrder")))
                            { objtempRecord.decTransferOrder = 0; }
                            else
                            { objtempRecord.decTransferOrder = objResult.GetDecimal(objResult.GetOrdinal("decTransferOrder")); }

                            // decGoodsInTransit is read as decimal; below, only negative values
                            // are changed, and it is not added into any other sum.
                            if (objResult.IsDBNull(objResult.GetOrdinal("decGoodsInTransit")))
                            { objtempRecord.decGoodsInTransit = 0; }
                            else
                            { objtempRecord.decGoodsInTransit = objResult.GetDecimal(objResult.GetOrdinal("decGoodsInTransit")); }

                            // A negative transfer-order quantity is added to decSumAlloc, which
                            // lowers it: decSumAlloc 10 and decTransferOrder -3 give 7. A zero
                            // value passes neither this test nor the next, so both sums stay as
                            // read.
                            if (objtempRecord.decTransferOrder < 0)
                            {
                                objtempRecord.decSumAlloc += objtempRecord.decTransferOrder;
                            }

                            // A positive transfer-order quantity is taken off decSumOnOrder:
                            // decSumOnOrder 20 and decTransferOrder 5 give 15. Only one of the two
                            // adjustments can run for a row, since the value cannot be both below
                            // and above zero.
                            if (objtempRecord.decTransferOrder > 0)
                            {
                                objtempRecord.decSumOnOrder -= objtempRecord.decTransferOrder;
                            }

                            // Negative goods in transit are clamped to 0, e.g. -4 becomes 0, while
                            // 0 and positive values are kept; decSumAvail, decSumOnHand and the
                            // other sums are not touched by any of these steps.
                            if (objtempRecord.decGoodsInTransit < 0)
                            {
                                objtempRecord.decGoodsInTransit = 0;
                            }
                            //add to list
                            objDB.Add(objtempRecord);
                        }
                    }
                }
            }

            //return values
            return objDB;
        }
        /// <summary>
        /// Returns the row count from the intRowCount column that GettblInvByCriteriaByUserCount
        /// yields, for the same filter set the paged list overload takes. Page size and page number
        /// are sent too, defaulting to 25 and 1; callers pairing this with a page should pass the
        /// same arguments as to the list call so both procedures see the same filters. Unlike the
        /// list overloads, intType is passed in directly as a string rather than read from a
        /// tblInv.
        /// </summary>
        public int GettblInvByTypeByUserCount(string intType, string UserName, string Location, int FilterType, int PageSize = 25, int PageNum = 1, string Search = "", string strCategory = "", string strSubCategory = "", string strGroupSubCategory = "", string strVendorSelected = "", string strEmployeeSelected = "", bool bitIsBom = false, bool bitIsSNLotTrack = false, string columnName = "")
        {
            // Stays 0 when the procedure returns no rows, so an empty result reads as a count of
            // zero.
            int iOutput = 0;

            var ProvString = ConfigurationManager.ConnectionStrings["ProvString"];
            // Each call opens its own connection from staticSettings.CnnString; nothing is kept
            // between calls.
            using (SqlConnection myConnection = new SqlConnection(staticSettings.CnnString))
            {
                //standard stored proc exectue code...
                myConnection.Open();
                using (SqlCommand objCommand = myConnection.CreateCommand())
                {
                    // The timeout starts at 9000 seconds and is raised below only if the
                    // connection's own timeout is larger.
                    objCommand.CommandTimeout = 9000;
                    objCommand.CommandType = System.Data.CommandType.StoredProcedure;
                    objCommand.CommandText = "[GettblInvByCriteriaByUserCount]";
                    objCommand.Parameters.Add(new SqlParameter("@intType", intType));
                    objCommand.Parameters.Add(new SqlParameter("@UserName", UserName));
                    // Parameter names must match the procedure's declared parameters exactly, and
                    // several differ from the C# names: Location goes to @strLocName and
                    // strGroupSubCategory to @SubCategoryGroup.
                    objCommand.Parameters.Add(new SqlParameter("@strLocName", Location));
                    objCommand.Parameters.Add(new SqlParameter("@FilterType", FilterType));
                    objCommand.Parameters.Add(new SqlParameter("@PageSize", PageSize));
                    objCommand.Parameters.Add(new SqlParameter("@PageNum", PageNum));
                    objCommand.Parameters.Add(new SqlParameter("@Search", Search));
                    objCommand.Parameters.Add(new SqlParameter("@Category", strCategory));
                    objCommand.Parameters.Add(new SqlParameter("@SubCategory", strSubCategory));
                    objCommand.Parameters.Add(new SqlParameter("@SubCategoryGroup", strGroupSubCategory));
                    objCommand.Parameters.Add(new SqlParameter("@VendorName", strVendorSelected));
                    objCommand.Parameters.Add(new SqlParameter("@EmployeeName", strEmployeeSelected));
                    // The two bool flags are sent as SQL bit values.
                    objCommand.Parameters.Add(new SqlParameter("@BomItem", bitIsBom));
                    objCommand.Parameters.Add(new SqlParameter("@SNLotTrack", bitIsSNLotTrack));
                    objCommand.Parameters.Add(new SqlParameter("@ColumnName", columnName));
                    // Math.Max keeps the larger timeout; with a 15-second connection timeout the
                    // result stays 9000, and a connection timeout of 0 also leaves 9000, since 0
                    // is the smaller value.
                    objCommand.CommandTimeout = System.Math.Max(objCommand.CommandTimeout, myConnection.ConnectionTimeout);
                    //execute query
                    using (SqlDataReader objResult = objCommand.ExecuteReader())
                    {
                        // If the procedure yields more than one row, each Read overwrites iOutput,
                        // so the last row's intRowCount is the one returned.
                        while (objResult.Read())
                        {
                            // A NULL intRowCount gives 0; a non-NULL value must be a SQL int,
                            // because GetInt32 throws InvalidCastException for bigint and other
                            // types.
                            if (objResult.IsDBNull(objResult.GetOrdinal("intRowCount")))
                            { iOutput = 0; }
                            else
                            { iOutput = objResult.GetInt32(objResult.GetOrdinal("intRowCount")); }
                        }
                    }
                }
            }

            //return values
            return iOutput;
        }
        /// <summary>
        /// Paged, filtered overload of the list method. It sends location, page size, page number,
        /// search text, the three category levels, vendor, employee, the BOM and serial/lot flags
        /// and the column name to GettblInvByCriteriaByUser, then maps each row as the unpaged
        /// overload does and also sets intRecordCount from intRowCount. The count method above
        /// takes the same filter list, so the two can be called with matching arguments. The two
        /// mapping blocks are separate copies, so a column change must be made in both.
        /// </summary>
        public List<tblInv> GettblInvByTypeByUser(tblInv objRecord, string UserName, string Location, int FilterType, int PageSize = 25, int PageNum = 1, string Search = "", string strCategory = "", string strSubCategory = "", string strGroupSubCategory = "", string strVendorSelected = "", string strEmployeeSelected = "", bool bitIsBom = false, bool bitIsSNLotTrack = false, string columnName = "")
        {
            // Returned empty, never null, when the requested page has no rows.
            List<tblInv> objDB = new List<tblInv>();
            var ProvString = ConfigurationManager.ConnectionStrings["ProvString"];
            using (SqlConnection myConnection = new SqlConnection(staticSettings.CnnString))
            {
                //standard stored proc exectue code...
                myConnection.Open();
                using (SqlCommand objCommand = myConnection.CreateCommand())
                {
                    // Same timeout scheme as the count method: 9000 seconds unless the connection
                    // timeout is larger.
                    objCommand.CommandTimeout = 9000;
                    objCommand.CommandType = System.Data.CommandType.StoredProcedure;
                    objCommand.CommandText = "[GettblInvByCriteriaByUser]";
                    // As in the unpaged overload, only intType is read from objRecord, and a null
                    // objRecord throws here.
                    objCommand.Parameters.Add(new SqlParameter("@intType", objRecord.intType));
                    objCommand.Parameters.Add(new SqlParameter("@UserName", UserName));
                    objCommand.Parameters.Add(new SqlParameter("@strLocName", Location));
                    objCommand.Parameters.Add(new SqlParameter("@FilterType", FilterType));
                    // PageSize and PageNum are passed as given, with no range check; which rows
                    // make up a page is decided by the procedure.
                    objCommand.Parameters.Add(new SqlParameter("@PageSize", PageSize));
                    objCommand.Parameters.Add(new SqlParameter("@PageNum", PageNum));
                    objCommand.Parameters.Add(new SqlParameter("@Search", Search));
                    objCommand.Parameters.Add(new SqlParameter("@Category", strCategory));
                    objCommand.Parameters.Add(new SqlParameter("@SubCategory", strSubCategory));
                    objCommand.Parameters.Add(new SqlParameter("@SubCategoryGroup", strGroupSubCategory));
                    objCommand.Parameters.Add(new SqlParameter("@VendorName", strVendorSelected));
                    objCommand.Parameters.Add(new SqlParameter("@EmployeeName", strEmployeeSelected));
                    objCommand.Parameters.Add(new SqlParameter("@BomItem", bitIsBom));
                    objCommand.Parameters.Add(new SqlParameter("@SNLotTrack", bitIsSNLotTrack));
                    objCommand.Parameters.Add(new SqlParameter("@ColumnName", columnName));
                    objCommand.CommandTimeout = System.Math.Max(objCommand.CommandTimeout, myConnection.ConnectionTimeout);
                    //execute query
                    using (SqlDataReader objResult = objCommand.ExecuteReader())
                    {
                        // Row handling matches the unpaged overload field for field, apart from
                        // the intRowCount read below.
                        while (objResult.Read())
                        {
                            //initialize tempory record
                            tblInv objtempRecord = new tblInv();
                            //load record
                            if (objResult.IsDBNull(objResult.GetOrdinal("strPartNumber")))
                            { objtempRecord.strPartNumber = ""; }
                            else
                            { objtempRecord.strPartNumber = objResult.GetString(objResult.GetOrdinal("strPartNumber")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strDesc")))
                            { objtempRecord.strDesc = ""; }
                            else
                            { objtempRecord.strDesc = objResult.GetString(objResult.GetOrdinal("strDesc")); }

                            // The same tinyint requirement for intType holds here: GetByte throws
                            // for any other column type.
                            if (objResult.IsDBNull(objResult.GetOrdinal("intType")))
                            { objtempRecord.intType = ""; }
                            else
                            {
                                objtempRecord.intType = objResult.GetByte(objResult.GetOrdinal("intType")).ToString();
                            }

                            // Again the database strCategory goes into strMainCategory, and
                            // strCategory is rebuilt as a path below.
                            if (objResult.IsDBNull(objResult.GetOrdinal("strCategory")))
                            { objtempRecord.strMainCategory = ""; }
                            else
                            { objtempRecord.strMainCategory = objResult.GetString(objResult.GetOrdinal("strCategory")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strSubCategory")))
                            { objtempRecord.strSubCategory = "";  }
                            else
                            { objtempRecord.strSubCategory = objResult.GetString(objResult.GetOrdinal("strSubCategory")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strSubCategoryGroup")))
                            { objtempRecord.strSubCategoryGroup = ""; }
                            else
                            { objtempRecord.strSubCategoryGroup = objResult.GetString(objResult.GetOrdinal("strSubCategoryGroup")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("bitUseBOM")))
                            { objtempRecord.bitUseBOM = false; }
                            else
                            { objtempRecord.bitUseBOM = objResult.GetBoolean(objResult.GetOrdinal("bitUseBOM")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("bitInactive")))
                            { objtempRecord.bitInactive = false; }
                            else
                            { objtempRecord.bitInactive = objResult.GetBoolean(objResult.GetOrdinal("bitInactive")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumAvail")))
                            { objtempRecord.decSumAvail = 0; }
                            else
                            { objtempRecord.decSumAvail = objResult.GetDecimal(objResult.GetOrdinal("decSumAvail")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumAlloc")))
                            { objtempRecord.decSumAlloc = 0; }
                            else
                            { objtempRecord.decSumAlloc = objResult.GetDecimal(objResult.GetOrdinal("decSumAlloc")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumOnHand")))
                            { objtempRecord.decSumOnHand = 0; }
                            else
                            { objtempRecord.decSumOnHand = objResult.GetDecimal(objResult.GetOrdinal("decSumOnHand")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumValue")))
                            { objtempRecord.decSumValue = 0; }
                            else
                            { objtempRecord.decSumValue = objResult.GetDecimal(objResult.GetOrdinal("decSumValue")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumOnOrder")))
                            { objtempRecord.decSumOnOrder = 0; }
                            else
                            { objtempRecord.decSumOnOrder = objResult.GetDecimal(objResult.GetOrdinal("decSumOnOrder")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField1")))
                            { objtempRecord.strField1 = ""; }
                            else
                            { objtempRecord.strField1 = objResult.GetString(objResult.GetOrdinal("strField1")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField2")))
                            { objtempRecord.strField2 = ""; }
                            else
                            { objtempRecord.strField2 = objResult.GetString(objResult.GetOrdinal("strField2")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField3")))
                            { objtempRecord.strField3 = ""; }
                            else
                            { objtempRecord.strField3 = objResult.GetString(objResult.GetOrdinal("strField3")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField4")))
                            { objtempRecord.strField4 = ""; }
                            else
                            { objtempRecord.strField4 = objResult.GetString(objResult.GetOrdinal("strField4")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField5")))
                            { objtempRecord.strField5 = ""; }
                            else
                            { objtempRecord.strField5 = objResult.GetString(objResult.GetOrdinal("strField5")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strField6")))
                            { objtempRecord.strField6 = ""; }
                            else
                            { objtempRecord.strField6 = objResult.GetString(objResult.GetOrdinal("strField6")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strBarCode")))
                            { objtempRecord.strBarCode = ""; }
                            else
                            { objtempRecord.strBarCode = objResult.GetString(objResult.GetOrdinal("strBarCode")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("bitInvSerialType")))
                            { objtempRecord.bitInvSerialType = false; }
                            else
                            { objtempRecord.bitInvSerialType =  objResult.GetBoolean(objResult.GetOrdinal("bitInvSerialType")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strBarCode2")))
                            { objtempRecord.strBarCode2 = ""; }
                            else
                            { objtempRecord.strBarCode2 = objResult.GetString(objResult.GetOrdinal("strBarCode2")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("bitTrackExpiryDate")))
                            { objtempRecord.bitTrackExpiryDate = false; }
                            else
                            { objtempRecord.bitTrackExpiryDate = objResult.GetBoolean(objResult.GetOrdinal("bitTrackExpiryDate")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decLastPPUnit")))
                            {objtempRecord.decLastPPUnit = 0; }
                            else
                            {objtempRecord.decLastPPUnit = objResult.GetDecimal(objResult.GetOrdinal("decLastPPUnit")); }

                            // intDecimalQuantity must again be a SQL int for GetInt32 to succeed.
                            if (objResult.IsDBNull(objResult.GetOrdinal("intDecimalQuantity")))
                            { objtempRecord.intDecimalQuantity = 0; }
                            else
                            { objtempRecord.intDecimalQuantity = objResult.GetInt32(objResult.GetOrdinal("intDecimalQuantity"));  }

                            if (objResult.IsDBNull(objResult.GetOrdinal("strCuVeID")))
                            { objtempRecord.strCuVeID = ""; }
                            else
                            {objtempRecord.strCuVeID = objResult.GetString(objResult.GetOrdinal("strCuVeID")); }


                            if (objResult.IsDBNull(objResult.GetOrdinal("decSumManuf")))
                            { objtempRecord.decSumManuf = 0; }
                            else
                            { objtempRecord.decSumManuf = objResult.GetDecimal(objResult.GetOrdinal("decSumManuf")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decMovingAvgCost")))
                            { objtempRecord.decMovingAvgCost = 0; }
                            else
                            { objtempRecord.decMovingAvgCost = objResult.GetDecimal(objResult.GetOrdinal("decMovingAvgCost")); }

                            // intRowCount is read with no DBNull check, so every row must carry a
                            // non-NULL int here; a NULL makes GetInt32 throw SqlNullValueException
                            // and the whole call fails. The value is stored on each record as
                            // intRecordCount; the count method reads a column of the same name
                            // from its own procedure.
                            objtempRecord.intRecordCount = objResult.GetInt32(objResult.GetOrdinal("intRowCount"));

                            //set Category Paste Value
                            if (!string.IsNullOrWhiteSpace(objtempRecord.strMainCategory))
                            {
                                // Path building matches the unpaged overload: main, then sub, then
                                // group, joined with "/", and each level is added only when every
                                // level above it is not blank.
                                objtempRecord.strCategory = objtempRecord.strMainCategory;

                                //set strCategory Value
                                if (!string.IsNullOrWhiteSpace(objtempRecord.strSubCategory))
                                {
                                    objtempRecord.strCategory = objtempRecord.strCategory + "/" + objtempRecord.strSubCategory;

                                    //set strCategory Value
                                    if (!string.IsNullOrWhiteSpace(objtempRecord.strSubCategoryGroup))
                                    {
                                        objtempRecord.strCategory = objtempRecord.strCategory + "/" + objtempRecord.strSubCategoryGroup;
                                    }
                                }
                            }
                            else
                            {
                                // A blank main category leaves strCategory empty, whatever the
                                // lower levels hold.
                                objtempRecord.strCategory = "";
                            }

                            if (objResult.IsDBNull(objResult.GetOrdinal("BudgetQty")))
                            { objtempRecord.BudgetQty = 0; }
                            else
                            { objtempRecord.BudgetQty = objResult.GetDecimal(objResult.GetOrdinal("BudgetQty")); }

                            // NULL again becomes the literal "No Budget", not "".
                            if (objResult.IsDBNull(objResult.GetOrdinal("BudgetFrequency")))
                            { objtempRecord.BudgetFrequency = "No Budget"; }
                            else
                            { objtempRecord.BudgetFrequency = objResult.GetString(objResult.GetOrdinal("BudgetFrequency")); }

                            // Transfer order and goods in transit are read before the adjustments
                            // below, which depend on them, as in the unpaged overload.
                            if (objResult.IsDBNull(objResult.GetOrdinal("decTransferOrder")))
                            { objtempRecord.decTransferOrder = 0; }
                            else
                            { objtempRecord.decTransferOrder = objResult.GetDecimal(objResult.GetOrdinal("decTransferOrder")); }

                            if (objResult.IsDBNull(objResult.GetOrdinal("decGoodsInTransit")))
                            { objtempRecord.decGoodsInTransit = 0; }
                            else
                            { objtempRecord.decGoodsInTransit = objResult.GetDecimal(objResult.GetOrdinal("decGoodsInTransit")); }

                            // A negative transfer order lowers decSumAlloc, e.g. 8 plus -2 gives
                            // 6.
                            if (objtempRecord.decTransferOrder < 0)
                            {
                                objtempRecord.decSumAlloc += objtempRecord.decTransferOrder;
                            }

                            // A positive transfer order lowers decSumOnOrder, e.g. 12 minus 4
                            // gives 8.
                            if (objtempRecord.decTransferOrder > 0)
                            {
                                objtempRecord.decSumOnOrder -= objtempRecord.decTransferOrder;
                            }

                            // Negative goods in transit become 0; zero and positive values are
                            // kept as read.
                            if (objtempRecord.decGoodsInTransit < 0)
                            {
                                objtempRecord.decGoodsInTransit = 0;
                            }
                            //add to list
                            objDB.Add(objtempRecord);
                        }
                    }
                }
            }

            //return values
            return objDB;
        }

    }
}
