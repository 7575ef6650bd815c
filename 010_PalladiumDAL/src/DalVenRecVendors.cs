/*
 * Reads and writes vendor reconciliation data through SQL Server stored procedures: a list of
 * reconciliation reasons, reconciliation headers with their detail lines, and a parallel set of RE
 * records keyed by a name string instead of a numeric ID. Most methods open their own connection
 * from the instance connection string, run one procedure, and either map the result into model
 * objects or hand back a raw DataTable. The two save methods and the RE delete instead run on a
 * connection and transaction the caller supplies, so several writes can be committed or rolled
 * back together. On failure the self-connecting methods call General.CloseConnection and rethrow,
 * while the two transactional saves return 0 instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;


namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Vendor Recon Reasons
        /// <summary>
        /// Returns every reason row the procedure yields, mapped to VenReconReasons objects in
        /// reader order. Both filters are optional: a parameter is added only when its argument
        /// asks for it, so calling with the defaults sends the procedure no parameters at all.
        /// </summary>
        public List<VenReconReasons> VenReconReasons_SelectAll(bool Isactive = false, string SearchText = "")
        {
            try
            {
                // General.OpenConnection supplies a connection built from this instance's
                // connection string; the using block disposes it when the method returns or
                // throws.
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendorReconReasons_SelectAll", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The flag is sent only when Isactive is true, and its value is then
                        // !Isactive, which is false. For example, Isactive = true sends
                        // bitInactive = false, while Isactive = false omits bitInactive entirely.
                        if (Isactive)
                        {
                            cmd.Parameters.AddWithValue("bitInactive", !Isactive);
                        }
                        // Null, empty or whitespace-only text adds no search parameter, so "  "
                        // behaves the same as the default "".
                        if (!string.IsNullOrWhiteSpace(SearchText))
                        {
                            cmd.Parameters.AddWithValue("strSearchText", SearchText);
                        }
                        // Columns are looked up by name with GetOrdinal on each row, so a column
                        // missing from the result set throws and reaches the catch below.
                        SqlDataReader objSDR = cmd.ExecuteReader();
                        List<VenReconReasons> vendorReconReasonsList = new List<VenReconReasons>();

                        while (objSDR.Read())
                        {
                            VenReconReasons vendorReconReasons = new VenReconReasons();

                            // SafeGetInt64 is called twice: if the first call returns null, 0 is
                            // stored; otherwise the second call's value is stored.
                            vendorReconReasons.lngID = General.SafeGetInt64(objSDR, objSDR.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(objSDR, objSDR.GetOrdinal("lngID"));
                            vendorReconReasons.strName = General.SafeGetString(objSDR, objSDR.GetOrdinal("strName"));
                            // Read with GetBoolean and no null check, so the column must not be
                            // NULL or the exception reaches the catch below.
                            vendorReconReasons.bitInactive = objSDR.GetBoolean(objSDR.GetOrdinal("bitInactive"));
                            vendorReconReasonsList.Add(vendorReconReasons);
                        }
                        // The reader is closed once every row has been mapped; the connection is
                        // released afterwards by the using block.
                        objSDR.Close();
                        objSDR = null;
                        return vendorReconReasonsList;
                    }
                }
            }
            catch (Exception e)
            {
                // Runs before the rethrow on any failure, whether from opening the connection,
                // running the procedure or mapping a column.
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Sends all three fields of the reason to the save procedure; how an lngID value is
        /// treated is decided inside the procedure. Nothing is returned, so a caller learns of a
        /// failure only through the rethrown exception.
        /// </summary>
        public void VenReconReason_Save(VenReconReasons venReconReason)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendorReconReasons_Save", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("lngId", venReconReason.lngID);
                        cmd.Parameters.AddWithValue("strName", venReconReason.strName);
                        cmd.Parameters.AddWithValue("bitInactive", venReconReason.bitInactive);
                        cmd.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Removes one reason by ID through ExecuteScalar and discards whatever value the procedure
        /// returns.
        /// </summary>
        public void VenReconReason_Delete(long lngId)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendorReconReasons_Delete", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("lngID", lngId);
                        cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Returns the value the count procedure yields for the given reason ID. The first column
        /// of the first row is cast directly to int, so the procedure must return an SQL int; a
        /// NULL or another numeric type makes the cast throw, and the exception is rethrown.
        /// </summary>
        public int VenReconReason_Check(long lngId)
        {
            int count = 0;
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prGetVendorReconReasonCount", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        cmd.Parameters.AddWithValue("lngId", lngId);


                        count = (int)cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
            return count;
        }
        #endregion

        #region VendorRecon
        /// <summary>
        /// Writes one reconciliation header on the caller's connection inside the caller's
        /// transaction. No using wraps cn, so the connection and transaction stay open for further
        /// writes, and the caller must commit or roll back. The procedure's scalar result is
        /// converted to long and returned; for example, a returned 42 yields 42.
        /// </summary>
        public long VenRecon_Save(VendorRecon venRecon, SqlTransaction transaction, SqlConnection cn )
        {

            long Result = 0;
            try
            {
                using (SqlCommand cmd = new SqlCommand("prVendorRecon_Save", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;

                    cmd.Parameters.AddWithValue("lngVenReconId", venRecon.lngVenReconID);
                    cmd.Parameters.AddWithValue("strVendorNo", venRecon.strVendorNo);
                    cmd.Parameters.AddWithValue("dteReconDate", venRecon.dteReconDate);
                    cmd.Parameters.AddWithValue("decLedgerBalance", venRecon.decLedgerBalance);
                    cmd.Parameters.AddWithValue("decStatementBalance", venRecon.decStatementBalance);
                    cmd.Parameters.AddWithValue("strUserName", venRecon.strUserName);
                    cmd.Parameters.AddWithValue("strComment", venRecon.strComment);


                   // A null scalar, such as one from a procedure that selects no row, converts to
                   // 0. Any exception raised here lands in the catch below.
                   Result = Convert.ToInt64(cmd.ExecuteScalar());
                }
            }
            catch (Exception ex)
            {
                // Every exception, including one raised by the command inside the transaction,
                // becomes a return value of 0 instead of being thrown. The caller must therefore
                // treat 0 as a failure and decide whether to roll back.
                Result = 0;
            }
            return Result;
        }

        /// <summary>
        /// Loads one reconciliation for a vendor and date. The procedure returns two result sets:
        /// the header is taken from the first row of the first set, and the detail lines come from
        /// the second. When no header row comes back, a new VendorRecon with default values is
        /// returned rather than null.
        /// </summary>
        public VendorRecon VendorRecon_Select(string strVendorNo,DateTime dteReconDate)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendorRecon_Select", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("strVendorNo", strVendorNo);
                        cmd.Parameters.AddWithValue("dteReconDate", dteReconDate);
                        VendorRecon VenReconlist = new VendorRecon();
                        SqlDataAdapter sda = new SqlDataAdapter();
                        DataSet ds = new DataSet();
                        sda.SelectCommand = cmd;
                        // Fill loads each result set into ds in order, as Tables[0], Tables[1] and
                        // so on. The connection is already open, so it stays open after the fill.
                        sda.Fill(ds);

                        // Only the first header row is mapped; any further rows in Tables[0] are
                        // ignored.
                        if (ds != null && ds.Tables[0].Rows.Count > 0)
                        {
                            // Each header value is turned into text and parsed back into its
                            // target type. These columns must therefore be non-NULL, because the
                            // empty text produced from DBNull fails to parse and the exception is
                            // rethrown.
                            VenReconlist.lngVenReconID =  Convert.ToInt64(ds.Tables[0].Rows[0]["lngVenReconID"].ToString());
                            VenReconlist.dteReconDate = Convert.ToDateTime(ds.Tables[0].Rows[0]["dteReconDate"].ToString());
                            VenReconlist.strVendorNo = ds.Tables[0].Rows[0]["strVendorNo"].ToString();
                            VenReconlist.strVendorName = ds.Tables[0].Rows[0]["strVendorName"].ToString();
                            VenReconlist.decLedgerBalance = Convert.ToDecimal(ds.Tables[0].Rows[0]["decLedgerBalance"].ToString());
                            VenReconlist.decStatementBalance = Convert.ToDecimal(ds.Tables[0].Rows[0]["decStatementBalance"].ToString());
                            VenReconlist.strComment = ds.Tables[0].Rows[0]["strComment"] == null ? "" : ds.Tables[0].Rows[0]["strComment"].ToString();
                            VenReconlist.strCurrency = ds.Tables[0].Rows[0]["strCurrency"] == null ? "" : ds.Tables[0].Rows[0]["strCurrency"].ToString();

                            List<VendorReconDT> vendorReconDT = new List<VendorReconDT>();
                            // The detail list is attached only when the second table has rows.
                            // With zero detail rows, VendorReconDT keeps the value a new
                            // VendorRecon starts with.
                            if (ds.Tables[1] != null && ds.Tables[1].Rows.Count > 0)
                            {
                                for (int i = 0; i < ds.Tables[1].Rows.Count; i++)
                                {
                                    VendorReconDT venReconDT = new VendorReconDT();
                                    // In the detail columns, DBNull maps to a fallback value: 0
                                    // for IDs and amounts, and the current local time for dteDate.
                                    // For example, a NULL decCredit with a decDebit of 150.00
                                    // yields a line with credit 0 and debit 150.00.
                                    venReconDT.lngVenReconID = Convert.ToInt64(ds.Tables[1].Rows[i]["lngVenReconID"] == DBNull.Value ? "0" : ds.Tables[1].Rows[i]["lngVenReconID"].ToString());
                                    venReconDT.lngReconReason = ds.Tables[1].Rows[i]["lngReconReason"] == DBNull.Value ? 0 : Convert.ToInt64(ds.Tables[1].Rows[i]["lngReconReason"].ToString());
                                    venReconDT.strSource = ds.Tables[1].Rows[i]["strSource"] == null ? "" : ds.Tables[1].Rows[i]["strSource"].ToString();
                                    venReconDT.dteDate = ds.Tables[1].Rows[i]["dteDate"] == DBNull.Value ? DateTime.Now : Convert.ToDateTime(ds.Tables[1].Rows[i]["dteDate"].ToString());
                                    venReconDT.strComment = ds.Tables[1].Rows[i]["strComment"] == null ? "" : ds.Tables[1].Rows[i]["strComment"].ToString();
                                    venReconDT.decCredit = ds.Tables[1].Rows[i]["decCredit"] == DBNull.Value ? 0 : Convert.ToDecimal(ds.Tables[1].Rows[i]["decCredit"].ToString());
                                    venReconDT.decDebit = ds.Tables[1].Rows[i]["decDebit"] == DBNull.Value ? 0 : Convert.ToDecimal(ds.Tables[1].Rows[i]["decDebit"].ToString());
                                    vendorReconDT.Add(venReconDT);
                                }
                                VenReconlist.VendorReconDT = vendorReconDT;
                            }
                        }
                      

                        return VenReconlist;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Returns the first result set of the search procedure for the given text and date range
        /// as a DataTable, for callers that work with rows directly instead of model objects. If
        /// the procedure returns no result set, an empty DataTable is returned.
        /// </summary>
        public DataTable VendorRecon_SelectAll(string strSearch, DateTime dteStartDate, DateTime dteFinishDate)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendorRecon_SelectAll", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("strSearch", strSearch);
                        cmd.Parameters.AddWithValue("dteStartDate", dteStartDate);
                        cmd.Parameters.AddWithValue("dteFinishDate", dteFinishDate);
                      
                        SqlDataAdapter sda = new SqlDataAdapter();
                        DataSet ds = new DataSet();
                        DataTable dt = new DataTable();
                        sda.SelectCommand = cmd;
                        sda.Fill(ds);
                        if (ds != null && ds.Tables.Count > 0)
                        {
                            // Only the first result set is kept; any further sets the procedure
                            // returns are discarded.
                            dt = ds.Tables[0];
                        }
                        return dt;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Returns the worksheet rows for a reconciliation date as a raw DataTable. Unlike
        /// VenReconReasons_SelectAll, this method always sends bitIsActive, carrying the Isactive
        /// argument unchanged (false by default).
        /// </summary>
        public DataTable VenRecon_SelectAll(DateTime ReconDate, bool Isactive = false)
        {
           
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendorReconWorksheet_SelectAll", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("dteReconDate", ReconDate);
                        cmd.Parameters.AddWithValue("bitIsActive", Isactive);
                        SqlDataAdapter sda = new SqlDataAdapter();
                        DataSet ds = new DataSet();
                        DataTable dt = new DataTable();
                        sda.SelectCommand = cmd;
                        sda.Fill(ds);
                        if (ds != null && ds.Tables.Count > 0)
                        {
                            // As in VendorRecon_SelectAll, only Tables[0] is returned, and an
                            // empty DataTable is returned when the procedure yields no result set.
                            dt = ds.Tables[0];
                        }
                        return dt;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
        #endregion

        #region VendorReconRE
        /// <summary>
        /// Transactional counterpart of VenRecon_Save for records keyed by strREName; it sends no
        /// numeric ID and no user name. It shares that method's contract: the caller supplies the
        /// open connection and transaction and must finish them, and any exception is reported as a
        /// return value of 0.
        /// </summary>
        public long VenReconRE_Save(VendorReconRE venRecon, SqlTransaction transaction, SqlConnection cn)
        {

            long Result = 0;
            try
            {
                using (SqlCommand cmd = new SqlCommand("prVendorReconRE_Save", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("strREName", venRecon.strREName);
                    cmd.Parameters.AddWithValue("strVendorNo", venRecon.strVendorNo);
                    cmd.Parameters.AddWithValue("dteReconDate", venRecon.dteReconDate);
                    cmd.Parameters.AddWithValue("decLedgerBalance", venRecon.decLedgerBalance);
                    cmd.Parameters.AddWithValue("decStatementBalance", venRecon.decStatementBalance);
                    cmd.Parameters.AddWithValue("strComment", venRecon.strComment);
                    Result = Convert.ToInt64(cmd.ExecuteScalar());
                }
            }
            catch (Exception ex)
            {
                Result = 0;
            }
            return Result;
        }
        /// <summary>
        /// Lists RE records, optionally filtered by non-blank search text in the same way as
        /// VenReconReasons_SelectAll, and maps three columns from each row.
        /// </summary>
        public List<VendorReconRE> VenReconRE_SelectAll(string SearchText = "")
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendorReconRE_SelectAll", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        if (!string.IsNullOrWhiteSpace(SearchText))
                        {
                            cmd.Parameters.AddWithValue("strSearchText", SearchText);
                        }
                        SqlDataReader objSDR = cmd.ExecuteReader();
                        List<VendorReconRE> vendorReconReasonsList = new List<VendorReconRE>();

                        while (objSDR.Read())
                        {
                            VendorReconRE vendorReconReasons = new VendorReconRE();
                          
                                vendorReconReasons.strREName = General.SafeGetString(objSDR, objSDR.GetOrdinal("strREName"));
                            // This column is read without a null check, unlike the two string
                            // columns, so a NULL dteLastProcDate raises an exception that the
                            // catch rethrows.
                            vendorReconReasons.dteLastProcDate = objSDR.GetDateTime(objSDR.GetOrdinal("dteLastProcDate"));
                                vendorReconReasons.strVendorNo = General.SafeGetString(objSDR, objSDR.GetOrdinal("strVendorNo"));
                            
                            vendorReconReasonsList.Add(vendorReconReasons);
                        }
                        // The reader is closed after the last row; the connection is then disposed
                        // by the using block.
                        objSDR.Close();
                        objSDR = null;
                        return vendorReconReasonsList;
                    }
                }
            }
            catch (Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }

        /// <summary>
        /// Loads one RE record by name, using the same two-result-set layout as VendorRecon_Select:
        /// the header comes from the first row of Tables[0] and the details from Tables[1]. A name
        /// with no header row yields a new VendorReconRE with default values.
        /// </summary>
        public VendorReconRE VendorReconRE_Select(string strREName)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendorReconRE_Select", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("strREName", strREName);
                        VendorReconRE VenReconlist = new VendorReconRE();
                        SqlDataAdapter sda = new SqlDataAdapter();
                        DataSet ds = new DataSet();
                        sda.SelectCommand = cmd;
                        sda.Fill(ds);

                        // Only the first header row is mapped, and the same text round-trip as in
                        // VendorRecon_Select requires these header columns to be non-NULL.
                        if (ds != null && ds.Tables[0].Rows.Count > 0)
                        {
                            VenReconlist.strREName = ds.Tables[0].Rows[0]["strREName"].ToString();
                            VenReconlist.dteReconDate = Convert.ToDateTime(ds.Tables[0].Rows[0]["dteReconDate"].ToString());
                            VenReconlist.strVendorNo = ds.Tables[0].Rows[0]["strVendorNo"].ToString();
                            VenReconlist.strVendorName = ds.Tables[0].Rows[0]["strVendorName"].ToString();
                            VenReconlist.decLedgerBalance = Convert.ToDecimal(ds.Tables[0].Rows[0]["decLedgerBalance"].ToString());
                            VenReconlist.decStatementBalance = Convert.ToDecimal(ds.Tables[0].Rows[0]["decStatementBalance"].ToString());
                            VenReconlist.strComment = ds.Tables[0].Rows[0]["strComment"] == null ? "" : ds.Tables[0].Rows[0]["strComment"].ToString();
                            VenReconlist.strCurrency = ds.Tables[0].Rows[0]["strCurrency"] == null ? "" : ds.Tables[0].Rows[0]["strCurrency"].ToString();

                            List<VendorReconREDT> vendorReconDT = new List<VendorReconREDT>();
                            if (ds.Tables[1] != null && ds.Tables[1].Rows.Count > 0)
                            {
                                for (int i = 0; i < ds.Tables[1].Rows.Count; i++)
                                {
                                    VendorReconREDT venReconDT = new VendorReconREDT();
                                    // Detail rows here carry the RE name in place of a numeric
                                    // header ID; the other fallbacks match VendorRecon_Select,
                                    // including the current time for a NULL dteDate.
                                    venReconDT.strREName = ds.Tables[1].Rows[i]["strREName"] == null ? "" : ds.Tables[1].Rows[i]["strREName"].ToString();
                                    venReconDT.lngReconReason = ds.Tables[1].Rows[i]["lngReconReason"] == DBNull.Value ? 0 : Convert.ToInt64(ds.Tables[1].Rows[i]["lngReconReason"].ToString());
                                    venReconDT.strSource = ds.Tables[1].Rows[i]["strSource"] == null ? "" : ds.Tables[1].Rows[i]["strSource"].ToString();
                                    venReconDT.dteDate = ds.Tables[1].Rows[i]["dteDate"] == DBNull.Value ? DateTime.Now : Convert.ToDateTime(ds.Tables[1].Rows[i]["dteDate"].ToString());
                                    venReconDT.strComment = ds.Tables[1].Rows[i]["strComment"] == null ? "" : ds.Tables[1].Rows[i]["strComment"].ToString();
                                    venReconDT.decCredit = ds.Tables[1].Rows[i]["decCredit"] == DBNull.Value ? 0 : Convert.ToDecimal(ds.Tables[1].Rows[i]["decCredit"].ToString());
                                    venReconDT.decDebit = ds.Tables[1].Rows[i]["decDebit"] == DBNull.Value ? 0 : Convert.ToDecimal(ds.Tables[1].Rows[i]["decDebit"].ToString());
                                    vendorReconDT.Add(venReconDT);
                                }
                                // The detail list is attached only when Tables[1] has rows.
                                VenReconlist.VendorReconDT = vendorReconDT;
                            }
                        }


                        return VenReconlist;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
            /// <summary>
            /// Deletes an RE record on the caller's connection inside the caller's transaction.
            /// Unlike the two transactional saves, this method rethrows failures so the caller can
            /// react, and it leaves the connection for the caller to manage rather than calling
            /// General.CloseConnection.
            /// </summary>
            public void VendorReconRE_Delete(string strREName, SqlTransaction transaction, SqlConnection cn)
        {
            try
            {
                using (SqlCommand cmd = new SqlCommand("prVendorReconRE_Delete", cn, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("strREName", strREName);
                    cmd.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
