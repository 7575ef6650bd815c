/*
 * Each public method wraps one SQL Server stored procedure for inventory bins or for the bin rows
 * attached to document lines (issue/requisition, invoice, sales RE, purchase RE and pick ticket).
 * Reads that take no connection open their own through General.OpenConnection and dispose it when
 * the using block ends. They return either a List built row by row from a SqlDataReader or the
 * first table of a filled DataSet. The saves, the deletes, the location rename and
 * BinExt_SearchTrans instead run on a connection and transaction the caller passes in, so their
 * effects commit or roll back with the caller's other work, and the caller keeps ownership of
 * both. RemovePickingBinFlag is the one write that opens its own connection. Every method catches
 * any exception, calls General.CloseConnection and rethrows; InvBinExt and InvDocDTBin carry
 * values both into parameters and out of result rows.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL {
    public partial class DAL {

        #region PalladiumDAL

        #region INVENTORY-BIN-EXT REALTION TO INVENTORY

        /// <summary>
        /// get list of production Bins
        /// </summary>
        /// <param name="invBinExt"></param>
        /// <returns>return List of InvBinExt</returns>
        public List<InvBinExt> BinExtProduction_Search(InvBinExt invBinExt, string strSearchText = "") {
            // The list starts empty and is returned as is when the procedure yields no rows, so
            // callers get an empty list rather than null.
            List<InvBinExt> invBinExtList = new List<InvBinExt>();
            try {
                // This connection belongs to the method; the using block disposes it once the
                // reader has been drained and the list is built, or when an exception leaves the
                // block.
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("prInvBinProduction_Search", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // A null, empty or whitespace filter is left off the call instead of being
                        // sent as an empty string. For example, with only strBinCode "A1" set,
                        // @SQBinCode is the only text parameter, and it goes alongside the two
                        // flags.
                        if (!string.IsNullOrWhiteSpace(invBinExt.strLocName))
                            cmd.Parameters.AddWithValue("@SQstrLocationName", invBinExt.strLocName);
                        if (!string.IsNullOrWhiteSpace(invBinExt.strBinCode))
                            cmd.Parameters.AddWithValue("@SQBinCode", invBinExt.strBinCode);
                        if (!string.IsNullOrWhiteSpace(invBinExt.strPartNumber))
                            cmd.Parameters.AddWithValue("@SQstrPartNumber", invBinExt.strPartNumber);
                        if (!string.IsNullOrWhiteSpace(invBinExt.strUserName))
                            cmd.Parameters.AddWithValue("@SQUserName", invBinExt.strUserName);
                        // strSearchText defaults to "", which this same check skips, so omitting
                        // the argument and passing whitespace reach the procedure identically.
                        if (!string.IsNullOrWhiteSpace(strSearchText))
                            cmd.Parameters.AddWithValue("@SQSearchText", strSearchText);
                        // Unlike the text filters, both flags are sent on every call, so a false
                        // on the input object reaches the procedure as 0 and is never treated as
                        // an omitted filter.
                        cmd.Parameters.AddWithValue("@SQbitDefault", invBinExt.bitDefault);
                        cmd.Parameters.AddWithValue("@SQbitAllowed", invBinExt.bitAllowed);
                        // 900 seconds is fifteen minutes, against SqlCommand's default of 30
                        // seconds; BinExt_SearchTrans does not raise its timeout.
                        cmd.CommandTimeout = 900;
                        using (SqlDataReader dr = cmd.ExecuteReader()) {
                            // HasRows only guards the loop; Read alone would also stop at once on
                            // an empty result.
                            if (dr.HasRows) {
                                while (dr.Read()) {
                                    InvBinExt invBinExt2 = new InvBinExt();
                                    // Columns are found by name on each row, so the procedure may
                                    // return them in any order, but a missing column name makes
                                    // GetOrdinal throw IndexOutOfRangeException.
                                    invBinExt2.strPartNumber = Convert.ToString(dr.GetValue(dr.GetOrdinal("strPartNumber")));
                                    invBinExt2.strLocName = Convert.ToString(dr.GetValue(dr.GetOrdinal("strLocName"))); ;
                                    // Int64 conversion works on the raw value, so a NULL bin id
                                    // arrives as DBNull and throws InvalidCastException.
                                    invBinExt2.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")));
                                    invBinExt2.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
                                    invBinExt2.strDescription = Convert.ToString(dr.GetValue(dr.GetOrdinal("strDescription"))); ;
                                    // Decimal columns are turned to text and parsed back. A NULL
                                    // becomes an empty string and makes the parse throw
                                    // FormatException. Both ToString and the parse use the current
                                    // culture, so a value such as 12.5 round-trips whatever the
                                    // decimal separator.
                                    invBinExt2.decAvail = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAvail")).ToString());
                                    invBinExt2.decAlloc = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAlloc")).ToString());
                                    invBinExt2.decOnHand = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decOnHand")).ToString());
                                    invBinExt2.decMaximumQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decMaximumQty")).ToString());
                                    // Booleans are also parsed from text, so the column must read
                                    // as True or False in any letter case; a NULL gives an empty
                                    // string and a FormatException.
                                    invBinExt2.bitAllowed = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitAllowed")).ToString());
                                    invBinExt2.bitDefault = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitDefault")).ToString());
                                    // IsAllowEditing, intItemType and bitProductionBin are filled
                                    // only by this production search; BinExt_SearchTrans reads the
                                    // picking flag instead and leaves these three unset.
                                    invBinExt2.IsAllowEditing = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("IsAllowEditing")).ToString());
                                    // intItemType is converted straight from the raw value, so a
                                    // NULL here throws InvalidCastException rather than the
                                    // FormatException the text-parsed columns give.
                                    invBinExt2.intItemType = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intItemType")));
                                    invBinExt2.bitProductionBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitProductionBin")).ToString());
                                    invBinExt2.bitStockingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitStockingBin")).ToString());
                                    // Each row becomes a new InvBinExt; the input object only
                                    // supplies filters and is not changed.
                                    invBinExtList.Add(invBinExt2);
                                }
                            }
                        }
                    }
                }
            } catch (Exception ex) {
                // The try also covers the reader loop, so a conversion failure on any row throws
                // away the rows already read, and the caller gets the exception instead of a
                // partial list.
                General.CloseConnection();
                throw ex;
            }
            return invBinExtList;
        }

        /// <summary>
        /// get Bins of a location
        /// </summary>
        /// <param name="strLocName"></param>
        /// <returns>return DataTable of Bins</returns>
        public DataTable BinExt_Search_Location(string strLocName) {
            // This returns the raw first result table of prInvBin_Search_Location instead of
            // mapping rows into InvBinExt objects, so callers read columns by name from the
            // DataTable.
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("prInvBin_Search_Location", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.CommandTimeout = 900;
                        // The location name is added with no blank check, unlike the optional
                        // filters of the two searches.
                        cmd.Parameters.AddWithValue("@SQstrLocationName", strLocName);

                        // Fill reads every result set the procedure returns into the DataSet, but
                        // only the first is handed back.
                        SqlDataAdapter da = new SqlDataAdapter();
                        DataSet IdempieresDataSet = new DataSet();
                        da.SelectCommand = cmd;
                        // Fill leaves an already open connection open; here the using block closes
                        // it once Tables[0] has been taken.
                        da.Fill(IdempieresDataSet);
                        // The DataTable is detached data and stays usable after the connection is
                        // disposed; if the procedure returns no result set, Tables[0] throws.
                        return IdempieresDataSet.Tables[0];
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// get list of Bins within a transaction
        /// </summary>
        /// <param name="invBinExt"></param>
        /// <returns>return List of InvBinExt</returns>
        public List<InvBinExt> BinExt_SearchTrans(InvBinExt invBinExt, SqlTransaction Trans, SqlConnection cn, string strSearchText = "") {
            // The same row mapping as the production search, but it runs prInvBin_Search on the
            // caller's connection. Statements in the same transaction can see rows that
            // transaction has written but not yet committed.
            List<InvBinExt> invBinExtList = new List<InvBinExt>();
            try {

                // cn is used as given, with no open call and no using block, so it must already be
                // open and it stays open after return for the caller to dispose.
                using (SqlCommand cmd = new SqlCommand("prInvBin_Search", cn)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    // On a connection with a pending local transaction, SqlClient refuses to run a
                    // command whose Transaction is not that transaction, so this assignment is
                    // needed whenever Trans is live.
                    cmd.Transaction = Trans;
                    if (!string.IsNullOrWhiteSpace(invBinExt.strLocName))
                        cmd.Parameters.AddWithValue("@SQstrLocationName", invBinExt.strLocName);
                    if (!string.IsNullOrWhiteSpace(invBinExt.strBinCode))
                        cmd.Parameters.AddWithValue("@SQBinCode", invBinExt.strBinCode);
                    if (!string.IsNullOrWhiteSpace(invBinExt.strPartNumber))
                        cmd.Parameters.AddWithValue("@SQstrPartNumber", invBinExt.strPartNumber);
                    if (!string.IsNullOrWhiteSpace(invBinExt.strUserName))
                        cmd.Parameters.AddWithValue("@SQUserName", invBinExt.strUserName);
                    if (!string.IsNullOrWhiteSpace(strSearchText))
                        cmd.Parameters.AddWithValue("@SQSearchText", strSearchText);
                    // The flags are sent on every call, the same as in the production search,
                    // while the text filters are skipped when blank.
                    cmd.Parameters.AddWithValue("@SQbitDefault", invBinExt.bitDefault);
                    cmd.Parameters.AddWithValue("@SQbitAllowed", invBinExt.bitAllowed);

                    // No CommandTimeout is set, so this search uses the 30-second default rather
                    // than the 900 seconds of the production search.
                    using (SqlDataReader dr = cmd.ExecuteReader()) {
                        if (dr.HasRows) {
                            while (dr.Read()) {
                                InvBinExt invBinExt2 = new InvBinExt();
                                invBinExt2.strPartNumber = Convert.ToString(dr.GetValue(dr.GetOrdinal("strPartNumber")));
                                invBinExt2.strLocName = Convert.ToString(dr.GetValue(dr.GetOrdinal("strLocName"))); ;
                                invBinExt2.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")));
                                invBinExt2.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
                                invBinExt2.strDescription = Convert.ToString(dr.GetValue(dr.GetOrdinal("strDescription"))); ;
                                invBinExt2.decAvail = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAvail")).ToString());
                                invBinExt2.decAlloc = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAlloc")).ToString());
                                invBinExt2.decOnHand = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decOnHand")).ToString());
                                invBinExt2.decMaximumQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decMaximumQty")).ToString());
                                invBinExt2.bitAllowed = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitAllowed")).ToString());
                                invBinExt2.bitDefault = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitDefault")).ToString());
                                // The result column read here is IsPickingBin, stored into
                                // bitPickingBin; the production search reads neither.
                                invBinExt2.bitPickingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("IsPickingBin")).ToString());
                                invBinExt2.bitStockingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitStockingBin")).ToString());
                                invBinExtList.Add(invBinExt2);
                            }
                        }

                    }
                }
            } catch (Exception ex) {
                // This method does not roll back Trans; after CloseConnection the exception goes
                // back to the caller, which owns the transaction.
                General.CloseConnection();
                throw ex;
            }
            return invBinExtList;
        }

        /// <summary>
        /// get all item for a certain Inv. location & Inv. bin
        /// </summary>
        /// <param name="strBinCode"></param>
        /// <param name="strLocationName"></param>
        /// <returns></returns>
        public DataTable GetItemsForInvLocationBin(string strBinCode, string strLocationName) {
            // The call asks for one bin code within one location. The method takes the bin code
            // first, but the location parameter is added first; the names, not the order, tie
            // values to procedure parameters.
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("prGetItemsForInvLocationBin", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;

                        // Both keys are sent with no blank check, and the default 30-second
                        // timeout applies here, not the 900 seconds used by
                        // BinExt_Search_Location.
                        cmd.Parameters.AddWithValue("@SQstrLocationName", strLocationName);
                        cmd.Parameters.AddWithValue("@SQstrBinCode", strBinCode);

                        SqlDataAdapter da = new SqlDataAdapter();
                        DataSet IdempieresDataSet = new DataSet();
                        da.SelectCommand = cmd;
                        da.Fill(IdempieresDataSet);
                        // As in BinExt_Search_Location, only the first result table is returned,
                        // and it outlives the disposed connection.
                        return IdempieresDataSet.Tables[0];
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// add or update row in invbinext table. if row does not exist it adds, if row exist it modify. the bin is considered updatable if:
        /// * the row exist
        /// * if bitdefault = 0, that row belong to the item, 
        /// </summary>
        /// <param name="invBinExt"></param>
        /// <returns>number of rows affected</returns>
        public int SaveInvBinExtItems(InvBinExt invBinExt, SqlConnection connection, SqlTransaction transaction) {
            // The returned count is what ExecuteNonQuery reports for the procedure: rows touched
            // by its insert, update or delete statements, or -1 if they all run under SET NOCOUNT
            // ON.
            int retVal = 0;
            try {
                // The three-argument SqlCommand constructor binds the caller's transaction, so the
                // save commits or rolls back with the rest of the caller's work.
                using (SqlCommand cmd = new SqlCommand("prInvBinExt_Save", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    // Part number, location name and bin id identify the row. Every quantity and
                    // both flags are sent as well, so a save made to change only decMaximumQty
                    // still sends whatever decAvail, decAlloc and decOnHand hold on the object.
                    cmd.Parameters.AddWithValue("@SQstrPartNumber", invBinExt.strPartNumber);
                    cmd.Parameters.AddWithValue("@SQstrLocationName", invBinExt.strLocName);
                    cmd.Parameters.AddWithValue("@SQlngBinId", invBinExt.lngBinId);
                    cmd.Parameters.AddWithValue("@SQdecAvail", invBinExt.decAvail);
                    cmd.Parameters.AddWithValue("@SQdecAlloc", invBinExt.decAlloc);
                    cmd.Parameters.AddWithValue("@SQdecOnHand", invBinExt.decOnHand);
                    cmd.Parameters.AddWithValue("@SQdecMaximumQty", invBinExt.decMaximumQty);
                    cmd.Parameters.AddWithValue("@SQbitAllowed", invBinExt.bitAllowed);
                    // bitDefault is sent as the object holds it; this method does not check the
                    // ownership condition the summary describes.
                    cmd.Parameters.AddWithValue("@SQbitDefault", invBinExt.bitDefault);
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                // This method leaves the caller's transaction as it is; rolling it back is the
                // caller's job.
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        /// <summary>
        /// save missing bins if not exists
        /// </summary>
        /// <param name="strPartNumber"></param>
        /// <param name="strLocName"></param>
        /// <param name="connection"></param>
        /// <param name="transaction"></param>
        /// <returns></returns>
        public int SaveInvBinExtByItemByLocation(string strPartNumber, string strLocName, SqlConnection connection, SqlTransaction transaction) {
            // Only a part number and a location are sent, so which bin rows get written is decided
            // inside prSaveInvExtBin_ByItemByLocation; the return is the ExecuteNonQuery count for
            // that run.
            int retVal = 0;
            try {
                using (SqlCommand cmd = new SqlCommand("prSaveInvExtBin_ByItemByLocation", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber);
                    // The location goes in under @SQstrLocName, not the @SQstrLocationName used by
                    // the bin search and save procedures.
                    cmd.Parameters.AddWithValue("@SQstrLocName", strLocName);
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        /// <summary>
        /// Same shape as SaveInvBinExtByItemByLocation but against
        /// prSaveInvExtBin_ByItemByLocationNew and with a location only, so no item filter reaches
        /// the procedure.
        /// </summary>
        public int SaveInvBinExtByItemByLocationNew(string strLocName, SqlConnection connection, SqlTransaction transaction) {
            int retVal = 0;
            try {
                // This also runs on the caller's connection and transaction, so it commits or
                // rolls back with the caller's other work.
                using (SqlCommand cmd = new SqlCommand("prSaveInvExtBin_ByItemByLocationNew", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@SQstrLocName", strLocName);
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        /// <summary>
        /// Delete Bin from invbinext table. if row exist & if bitdefault = 0, only in that case row can be deleted.
        /// </summary>
        /// <param name="invBinExt"></param>
        /// <param name="connection"></param>
        /// <param name="transaction"></param>
        /// <returns></returns>
        public int DeleteInvBinExtItem(InvBinExt invBinExt, SqlConnection connection, SqlTransaction transaction) {
            // The row is identified by part number, location name and bin id alone; quantities and
            // flags on invBinExt are not sent, and this method makes no bitDefault check itself.
            int retVal = 0;
            try {
                using (SqlCommand cmd = new SqlCommand("prInvBinExt_Delete", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@SQstrPartNumber", invBinExt.strPartNumber);
                    cmd.Parameters.AddWithValue("@SQstrLocationName", invBinExt.strLocName);
                    cmd.Parameters.AddWithValue("@SQlngBinId", invBinExt.lngBinId);
                    // A count of 0 or -1 can come back without an exception, so a delete the
                    // procedure declines does not surface as an error here.
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        /// <summary>
        /// update all records with old location name with new location name
        /// </summary>
        /// <param name="oldStrLocationName"></param>
        /// <param name="newStrLocationName"></param>
        /// <param name="connection"></param>
        /// <param name="transaction"></param>
        /// <returns></returns>
        public int UpdateLocationNameToInvBinTable(string oldStrLocationName, string newStrLocationName, SqlConnection connection, SqlTransaction transaction) {
            int retVal = 0;

            try {
                // Running the rename on the caller's transaction lets it roll back together with
                // any other changes the caller makes for the same location.
                using (SqlCommand cmd = new SqlCommand("prUpdateLocationNameToInvBinTables", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    // Old name first, new name second; swapping the arguments would ask the
                    // procedure to rename in the opposite direction.
                    cmd.Parameters.AddWithValue("@SQstrOldLocationName", oldStrLocationName);
                    cmd.Parameters.AddWithValue("@SQstrNewLocationName", newStrLocationName);

                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        /// <summary>
        /// get the bins of a location for an item
        /// </summary>
        /// <param name="strLocationName"></param>
        /// <param name="strPartNumber"></param>
        /// <param name="strSearchText"></param>
        /// <param name="strBinIds"></param>
        /// <param name="blnZeroOnHand"></param>
        /// <param name="UserName"></param>
        /// <returns></returns>
        public DataTable GetLocationBins(string strLocationName, string strPartNumber, string strSearchText = "", string strBinIds = "", bool blnZeroOnHand = false, string UserName = "") {
            // Location and part number are sent on every call, search text and bin ids only when
            // they have text. The zero-on-hand flag and user name are also sent on every call, so
            // UserName's "" default reaches the procedure as an empty string rather than as an
            // omitted parameter.
            try {
                using (SqlConnection connection = General.OpenConnection(_connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("prGetLocationBins", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQstrLocationName", strLocationName);
                        cmd.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber);
                        if (!string.IsNullOrWhiteSpace(strSearchText))
                            cmd.Parameters.AddWithValue("@SQstrSearchText", strSearchText);
                        // strBinIds is one string passed through unchanged; any list it encodes is
                        // split by the procedure, not here.
                        if (!string.IsNullOrWhiteSpace(strBinIds))
                            cmd.Parameters.AddWithValue("@SQstrBinIds", strBinIds);
                        // blnZeroOnHand defaults to false and is sent as a bit even when the
                        // caller leaves it out.
                        cmd.Parameters.AddWithValue("@SQblnZeroOnHand", blnZeroOnHand);
                        cmd.Parameters.AddWithValue("@SQstrUserName", UserName); 

                        // The first result table is returned under the default 30-second timeout,
                        // the same as GetItemsForInvLocationBin.
                        SqlDataAdapter da = new SqlDataAdapter();
                        DataSet IdempieresDataSet = new DataSet();
                        da.SelectCommand = cmd;
                        da.Fill(IdempieresDataSet);
                        return IdempieresDataSet.Tables[0];
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Remove Picking Bin Flags in Bin master
        /// </summary>
        /// <param name="strLocationName"></param>
        /// <returns></returns>
        public int RemovePickingBinFlag(string strLocationName) {
            // It opens its own connection and sets no transaction, so the change is not part of
            // any transaction the caller may hold elsewhere.
            try {
                using (SqlConnection connection = General.OpenConnection(_connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("RemovePickingBinFlag", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // A blank name is sent as DBNull.Value, an explicit SQL NULL, rather than
                        // left off the call as the search methods do; what a NULL location means
                        // is up to the procedure.
                        if (!string.IsNullOrWhiteSpace(strLocationName))
                            cmd.Parameters.AddWithValue("@SQLocName", strLocationName);
                        else
                            cmd.Parameters.AddWithValue("@SQLocName", DBNull.Value);
                        // ExecuteNonQuery's count is returned directly, and the using blocks still
                        // dispose the command and connection on this return.
                        return cmd.ExecuteNonQuery();
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion

        #region INVOICE-DOC-DT RELATION TO INVENTORY

        /// <summary>
        /// save lines in invissdocdtbin table
        /// </summary>
        /// <param name="invDocDTBin"></param>
        /// <param name="connection"></param>
        /// <param name="transaction"></param>
        /// <returns></returns>
        public int SaveInvIssReqDocDTBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction) {
            // One call writes one bin row for one document line: lngId, document id, line number,
            // bin id and quantity all come from invDocDTBin, with strDocId sent as
            // @SQstrInvIssReqDocID.
            int retVal = 0;
            try {
                // It runs on the caller's transaction, so a caller saving bin rows for several
                // lines can commit or roll them back together.
                using (SqlCommand cmd = new SqlCommand("prInvIssReqDocDTBin_Save", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    cmd.Parameters.AddWithValue("@SQstrInvIssReqDocID", invDocDTBin.strDocId);
                    cmd.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    cmd.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    cmd.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        /// <summary>
        /// This lists the bin rows of one issue/requisition document by its id alone, with no line
        /// filter, unlike the invoice and RE lookups below.
        /// </summary>
        public List<InvDocDTBin> ListInvIssReqDTBin(string strInvIssReqDocID) {
            List<InvDocDTBin> invDocDTBinList = new List<InvDocDTBin>();
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("prInvIssReqDTBin_List", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQstrInvIssReqDocID", strInvIssReqDocID);
                        using (SqlDataReader dr = cmd.ExecuteReader()) {
                            if (dr.HasRows) {
                                while (dr.Read()) {
                                    // lngId is not read from the result, so it keeps whatever a
                                    // new InvDocDTBin starts with; the other list methods here do
                                    // fill it.
                                    InvDocDTBin invDocDTBin = new InvDocDTBin();
                                    invDocDTBin.strDocId = Convert.ToString(dr.GetValue(dr.GetOrdinal("strInvIssReqDocID")));
                                    // intLineNo is converted from the raw value, so a NULL throws
                                    // InvalidCastException.
                                    invDocDTBin.intLineNo = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intLineNo")));
                                    // lngBinId goes through ToString before ToInt64, so a NULL bin
                                    // id throws FormatException rather than InvalidCastException.
                                    invDocDTBin.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")).ToString());
                                    invDocDTBin.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
                                    // decQty is parsed from current-culture text, the same as the
                                    // bin quantities, and a NULL throws FormatException.
                                    invDocDTBin.decQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decQty")).ToString());
                                    invDocDTBinList.Add(invDocDTBin);
                                }
                            }
                        }
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return invDocDTBinList;
        }

        /// <summary>
        /// save lines in invoicedocdtbin table
        /// </summary>
        /// <param name="invDocDTBin"></param>
        /// <param name="connection"></param>
        /// <param name="transaction"></param>
        /// <returns></returns>
        public int SaveInvoiceDocBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction) {
            // This sends the same five values as SaveInvIssReqDocDTBin, with strDocId going in as
            // @SQstrInvDocID.
            int retVal = 0;
            try {
                using (SqlCommand cmd = new SqlCommand("prInvoiceDocBin_Save", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    cmd.Parameters.AddWithValue("@SQstrInvDocID", invDocDTBin.strDocId);
                    cmd.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    cmd.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    cmd.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        public int SaveSalesREDTBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction) {
            int retVal = 0;
            try {
                using (SqlCommand cmd = new SqlCommand("prSalesREDTBin_Save", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    cmd.Parameters.AddWithValue("@SQstrREName", invDocDTBin.strDocId);
                    cmd.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    cmd.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    cmd.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        public int SavePurchaseREDTBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction) {
            int retVal = 0;
            try {
                using (SqlCommand cmd = new SqlCommand("prPurchaseREDTBin_Save", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    cmd.Parameters.AddWithValue("@SQstrREName", invDocDTBin.strDocId);
                    cmd.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    cmd.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    cmd.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        /// <summary>
        /// The call asks for one invoice line by document id and line number together; the
        /// strInvDocID column maps back into strDocId.
        /// </summary>
        public List<InvDocDTBin> GetInvoiceDocBin(string strDocId, int intLineNo) {
            List<InvDocDTBin> invDocDTBinList = new List<InvDocDTBin>();
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("prInvoiceDocDTBin_List", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQstrDocID", strDocId);
                        cmd.Parameters.AddWithValue("@SQintLineNo", intLineNo);
                        using (SqlDataReader dr = cmd.ExecuteReader()) {
                            if (dr.HasRows) {
                                while (dr.Read()) {
                                    InvDocDTBin invDocDTBin = new InvDocDTBin();
                                    // lngId is converted from the raw value, so a NULL throws
                                    // InvalidCastException.
                                    invDocDTBin.lngId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngId")));
                                    invDocDTBin.strDocId = Convert.ToString(dr.GetValue(dr.GetOrdinal("strInvDocID")));
                                    invDocDTBin.intLineNo = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intLineNo")));
                                    invDocDTBin.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")).ToString());
                                    invDocDTBin.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
                                    invDocDTBin.decQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decQty")).ToString());
                                    invDocDTBinList.Add(invDocDTBin);
                                }
                            }
                        }
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return invDocDTBinList;
        }

        /// <summary>
        /// The strREName column is read back into strDocId, mirroring how SaveSalesREDTBin sends
        /// it.
        /// </summary>
        public List<InvDocDTBin> GetSalesREBin(string strDocId, int intLineNo) {
            List<InvDocDTBin> invDocDTBinList = new List<InvDocDTBin>();
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("prSalesREDTBin_List", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The lookup sends @SQstrDocID, although the matching save sends the same
                        // value as @SQstrREName.
                        cmd.Parameters.AddWithValue("@SQstrDocID", strDocId);
                        cmd.Parameters.AddWithValue("@SQintLineNo", intLineNo);
                        using (SqlDataReader dr = cmd.ExecuteReader()) {
                            if (dr.HasRows) {
                                while (dr.Read()) {
                                    InvDocDTBin invDocDTBin = new InvDocDTBin();
                                    invDocDTBin.lngId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngId")));
                                    invDocDTBin.strDocId = Convert.ToString(dr.GetValue(dr.GetOrdinal("strREName")));
                                    invDocDTBin.intLineNo = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intLineNo")));
                                    invDocDTBin.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")).ToString());
                                    invDocDTBin.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
                                    invDocDTBin.decQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decQty")).ToString());
                                    invDocDTBinList.Add(invDocDTBin);
                                }
                            }
                        }
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return invDocDTBinList;
        }

        /// <summary>
        /// Same as GetSalesREBin but against prPurchaseREDTBin_List, again reading strREName into
        /// strDocId.
        /// </summary>
        public List<InvDocDTBin> GetPurchaseREBin(string strDocId, int intLineNo) {
            List<InvDocDTBin> invDocDTBinList = new List<InvDocDTBin>();
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("prPurchaseREDTBin_List", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQstrDocID", strDocId);
                        cmd.Parameters.AddWithValue("@SQintLineNo", intLineNo);
                        using (SqlDataReader dr = cmd.ExecuteReader()) {
                            if (dr.HasRows) {
                                while (dr.Read()) {
                                    InvDocDTBin invDocDTBin = new InvDocDTBin();
                                    invDocDTBin.lngId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngId")));
                                    invDocDTBin.strDocId = Convert.ToString(dr.GetValue(dr.GetOrdinal("strREName")));
                                    invDocDTBin.intLineNo = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intLineNo")));
                                    invDocDTBin.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")).ToString());
                                    invDocDTBin.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
                                    invDocDTBin.decQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decQty")).ToString());
                                    invDocDTBinList.Add(invDocDTBin);
                                }
                            }
                        }
                    }
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return invDocDTBinList;
        }

        #endregion

        #region PICK-TICKETS-DT RELATION TO INVENTORY

        /// <summary>
        /// save lines in picktickdtbin table
        /// </summary>
        /// <param name="invDocDTBin"></param>
        /// <param name="connection"></param>
        /// <param name="transaction"></param>
        /// <returns></returns>
        public int SavePickTicketsDTBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction, bool? IsPickingBin = false) {
            // IsPickingBin is nullable and defaults to false. It is the only value here not taken
            // from invDocDTBin, so invDocDTBin.bitPickingBin is not what this save sends, even
            // though ListPickTicketsDTBin fills that field.
            int retVal = 0;
            try {
                using (SqlCommand cmd = new SqlCommand("prPickTicketsDTBin_Save", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    cmd.Parameters.AddWithValue("@SQstrPkTkDocID", invDocDTBin.strDocId);
                    cmd.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    cmd.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    cmd.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    // With the default argument, the procedure receives 0 for @SQbitPickingBin.
                    cmd.Parameters.AddWithValue("@SQbitPickingBin", IsPickingBin);
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        /// <summary>
        /// delete
        /// </summary>
        /// <param name="strPkTkDocID"></param>
        /// <param name="connection"></param>
        /// <param name="transaction"></param>
        /// <returns></returns>
        public int DeletePickTicketsDTBin(string strPkTkDocID, SqlConnection connection, SqlTransaction transaction) {
            // Only the ticket id is sent, with no line or bin key, unlike DeleteInvBinExtItem's
            // three-part key.
            int retVal = 0;

            try {
                using (SqlCommand cmd = new SqlCommand("prPickTicketsDTBin_Delete", connection, transaction)) {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@SQstrPkTkDocID", strPkTkDocID);
                    retVal = cmd.ExecuteNonQuery();
                }
            } catch (Exception ex) {
                General.CloseConnection();
                throw ex;
            }
            return retVal;
        }

        /// <summary>
        /// It fills more fields than the other list methods: the picking flag, part number and
        /// location, with the location read from the strLocation column into strLocName.
        /// </summary>
        public List<InvDocDTBin> ListPickTicketsDTBin(string strPkTkDocID) {
            List<InvDocDTBin> invDocDTBinList = new List<InvDocDTBin>();
            try {
                using (SqlConnection connection = General.OpenConnection(this._connectionString)) {
                    using (SqlCommand cmd = new SqlCommand("prPickTicketsDTBin_List", connection)) {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQstrPkTkDocID", strPkTkDocID);
                        using (SqlDataReader dr = cmd.ExecuteReader()) {
                            if (dr.HasRows) {
                                while (dr.Read()) {
                                    InvDocDTBin invDocDTBin = new InvDocDTBin();
                                    invDocDTBin.lngId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngId")));
                                    invDocDTBin.strDocId = Convert.ToString(dr.GetValue(dr.GetOrdinal("strPkTkDocID")));
                                    invDocDTBin.intLineNo = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intLineNo")));
                                    invDocDTBin.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")).ToString());
                                    invDocDTBin.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
                                    invDocDTBin.decQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decQty")).ToString());
                                    // bitPickingBin is parsed from text, so it must read True or
                                    // False, and a NULL throws FormatException.
                                    invDocDTBin.bitPickingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitPickingBin")).ToString());
                                    invDocDTBin.strPartNumber = Convert.ToString(dr.GetValue(dr.GetOrdinal("strPartNumber")));
                                    // The column is named strLocation here, not the strLocName the
                                    // bin searches read; the names must match what
                                    // prPickTicketsDTBin_List returns or GetOrdinal throws.
                                    invDocDTBin.strLocName = Convert.ToString(dr.GetValue(dr.GetOrdinal("strLocation")));
                                    invDocDTBinList.Add(invDocDTBin);
                                }
                            }
                        }
                    }
                }
            } catch (Exception ex) {
                // As in the other readers, a failure on any row discards the list built so far and
                // rethrows after CloseConnection.
                General.CloseConnection();
                throw ex;
            }
            return invDocDTBinList;
        }

        #endregion

        #endregion PalladiumDAL
    }
}
