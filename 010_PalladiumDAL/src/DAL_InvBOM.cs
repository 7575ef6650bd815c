/*
 * Reads and writes bill-of-materials (BOM) component lines for inventory documents in SQL Server.
 * It also looks up an item number format's number type and runs one report query. The read methods
 * each open their own connection with General.OpenConnection and run a query or stored procedure.
 * They map the rows into InvBOM objects or a DataTable, and on any exception they call
 * General.CloseConnection and rethrow. GetItemBOM and GetItemBOMBind call the same procedure with
 * the same filters and map rows the same way; they differ mainly in the collection type they
 * return. SaveSalesBOM and DeleteSalesBOM run on the caller's open connection and transaction, so
 * the caller decides their order and whether to commit or roll back.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.ComponentModel;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Returns intNumberType from the tblInvNumConv row whose strInvNumConv equals the
        /// argument. If no row matches, the result is 0. If several rows match, each pass of the
        /// loop overwrites the result, so the last row read decides the value.
        /// </summary>
        public Nullable<int> GetItemNumberType(string invNumConv)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SELECT [strInvNumConv],[intNumberType] from tblInvNumConv where strInvNumConv=@SQstrInvNumConv", cn))
                    {
                        if (invNumConv != null)
                        {
                            cmd.Parameters.AddWithValue("@SQstrInvNumConv", invNumConv);
                        }

                        SqlDataReader reader = cmd.ExecuteReader();
                        // Starts at 0 rather than null, so a lookup that finds no row yields 0
                        // even though the return type is nullable.
                        Nullable<int> blnResult = 0;

                        while (reader.Read())
                        {
                            Nullable<int> intResult = General.SafeGetInt32(reader, reader.GetOrdinal("intNumberType"));
                            // A NULL intNumberType is turned into 0. For example, rows holding
                            // NULL and then 3 return 3, while a single row holding NULL returns 0.
                            blnResult = intResult == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intNumberType"));

                        }
                        // The reader is closed before the using blocks dispose the command and the
                        // connection.
                        reader.Close();
                        reader = null;
                        return blnResult;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure lands here, from opening the connection through reading rows.
                // General.CloseConnection runs and the exception is rethrown, so callers still see
                // the error.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Returns the BOM component lines that prItemBOM_SelectAll yields for a document date,
        /// narrowed by whichever optional filters are set. A filter left at its default ("" or 0)
        /// is not added to the command at all, so the procedure gets no value for it. When no rows
        /// come back, the list is empty rather than null.
        /// </summary>
        public List<InvBOM> GetItemBOM(DateTime dteDocDate, string strPartNumber = "", string strLocName = "", string strDocId = "", string strDocType = "", int intLineNo = 0, int intGPCalcLPP = 0, int intGPCalcInvLevel = 0, string strPricelist = "")
        {
            List<InvBOM> Itemlist = new List<InvBOM>();
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prItemBOM_SelectAll", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        // Whitespace-only strings count as unset, the same as empty ones.
                        if (!string.IsNullOrWhiteSpace(strPartNumber))
                        {
                            cmd.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber);
                        }

                        if (!string.IsNullOrWhiteSpace(strPartNumber))
                        {
                            cmd.Parameters.AddWithValue("@SQstrLocName", strLocName);
                        }

                        // Zero means "no filter" for the line number and both GP calc values, so 0
                        // itself can never be sent as a real value.
                        if (intLineNo != 0)
                        {
                            cmd.Parameters.AddWithValue("@SQintLineNo", intLineNo);
                        }

                        if (intGPCalcLPP != 0)
                        {
                            cmd.Parameters.AddWithValue("@SQGPCalcLPP", intGPCalcLPP);
                        }

                        if (intGPCalcInvLevel != 0)
                        {
                            cmd.Parameters.AddWithValue("@SQGPCalcInvLevel", intGPCalcInvLevel);
                        }

                        if (!string.IsNullOrWhiteSpace(strPricelist))
                        {
                            cmd.Parameters.AddWithValue("@SQPricelist", strPricelist);
                        }

                        // The document type is sent only together with a document id; a type
                        // passed without an id is dropped.
                        if (!string.IsNullOrWhiteSpace(strDocId))
                        {
                            cmd.Parameters.AddWithValue("@SQstrDocId", strDocId);
                            cmd.Parameters.AddWithValue("@SQstrDocType", strDocType);
                        }

                        // The document date is the one parameter that is always sent.
                        cmd.Parameters.AddWithValue("@SQDocDate", dteDocDate);

                        SqlDataReader reader = cmd.ExecuteReader();



                        // Each result row becomes one InvBOM. Columns are found by name through
                        // GetOrdinal, which throws IndexOutOfRangeException if the procedure's
                        // result set lacks any of the named columns.
                        while (reader.Read())
                        {
                            InvBOM item = new InvBOM();
                            item.strPartNumber = General.SafeGetString(reader, reader.GetOrdinal("strPartNumber"));
                            item.strDesc = General.SafeGetString(reader, reader.GetOrdinal("strDesc"));
                            item.strDocId = General.SafeGetString(reader, reader.GetOrdinal("strDocId"));
                            // The bin id is kept as text; a NULL bin id becomes an empty string,
                            // because DBNull.ToString returns "".
                            item.lngBinId = reader.GetValue(reader.GetOrdinal("lngBinId")).ToString();
                            item.strBinCode = General.SafeGetString(reader, reader.GetOrdinal("strBinCode"));
                            item.strBinLocation = General.SafeGetString(reader, reader.GetOrdinal("strBinCode"));
                            // Convert.ToInt32 and Convert.ToDecimal throw InvalidCastException on
                            // DBNull, so these columns must come back non-null.
                            item.intLineNo = Convert.ToInt32(reader.GetValue(reader.GetOrdinal("intLineNo")));
                            item.decBOMQty = Convert.ToDecimal(reader.GetValue(reader.GetOrdinal("decBOMQty")));
                            item.decQty = Convert.ToDecimal(reader.GetValue(reader.GetOrdinal("decQty")));
                            item.decUsedQty = Convert.ToDecimal(reader.GetValue(reader.GetOrdinal("decQty")));
                            item.strItemPartNumber = General.SafeGetString(reader, reader.GetOrdinal("strItemPartNumber"));
                            item.strItemPartNumberDesc = General.SafeGetString(reader, reader.GetOrdinal("strItemPartNumDesc"));
                            item.intMainLineNo = Convert.ToInt32(reader.GetValue(reader.GetOrdinal("intMainLineNo")));
                            // This flag decides, further down, which location the line gets.
                            item.IsAutoBuildSameLoc = Convert.ToBoolean(reader.GetValue(reader.GetOrdinal("bitAutoBuildSameLoc")));
                            // The GPCalc column is stored in decGLCalc.
                            item.decGLCalc = Convert.ToDecimal(reader.GetValue(reader.GetOrdinal("GPCalc")));

                            item.strUOM = General.SafeGetString(reader, reader.GetOrdinal("strUOM"));
                            // decSelling is set only for a non-null value; otherwise it keeps
                            // whatever a new InvBOM holds.
                            if (reader.GetValue(reader.GetOrdinal("decSelling")) != DBNull.Value)
                            {
                                item.decSelling = reader.GetDecimal(reader.GetOrdinal("decSelling"));
                            }

                            // Lines flagged auto-build-same-location take the caller's strLocName
                            // argument instead of the row's own location. For example, with
                            // strLocName "MAIN" and bitAutoBuildSameLoc = 1, the item's location
                            // is "MAIN" whatever the row's strLocName column says.
                            if (item.IsAutoBuildSameLoc)
                            {
                                item.strLocName = strLocName;
                            }
                            else
                            {
                                item.strLocName = General.SafeGetString(reader, reader.GetOrdinal("strLocName"));
                            }
                            Itemlist.Add(item);
                        }
                        reader.Close();
                        reader = null;
                        return Itemlist;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        public BindingList<InvBOM> GetItemBOMBind(DateTime dteDocDate, string strPartNumber = "", string strLocName = "", string strDocId = "", string strDocType = "", int intLineNo = 0, int intGPCalcLPP = 0, int intGPCalcInvLevel = 0, string strPricelist = "")
        {
            BindingList<InvBOM> Itemlist = new BindingList<InvBOM>();
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prItemBOM_SelectAll", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        // Blank or whitespace part numbers are treated as unset, so the parameter
                        // is left off.
                        if (!string.IsNullOrWhiteSpace(strPartNumber))
                        {
                            cmd.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber);
                        }

                        if (!string.IsNullOrWhiteSpace(strPartNumber))
                        {
                            cmd.Parameters.AddWithValue("@SQstrLocName", strLocName);
                        }

                        if (intLineNo != 0)
                        {
                            cmd.Parameters.AddWithValue("@SQintLineNo", intLineNo);
                        }

                        if (intGPCalcLPP != 0)
                        {
                            cmd.Parameters.AddWithValue("@SQGPCalcLPP", intGPCalcLPP);
                        }

                        if (intGPCalcInvLevel != 0)
                        {
                            cmd.Parameters.AddWithValue("@SQGPCalcInvLevel", intGPCalcInvLevel);
                        }

                        if (!string.IsNullOrWhiteSpace(strPricelist))
                        {
                            cmd.Parameters.AddWithValue("@SQPricelist", strPricelist);
                        }

                        // As in GetItemBOM, the document type travels only with a non-blank
                        // document id.
                        if (!string.IsNullOrWhiteSpace(strDocId))
                        {
                            cmd.Parameters.AddWithValue("@SQstrDocId", strDocId);
                            cmd.Parameters.AddWithValue("@SQstrDocType", strDocType);
                        }

                        cmd.Parameters.AddWithValue("@SQdteDocDate", dteDocDate);
                        
                        SqlDataReader reader = cmd.ExecuteReader();



                        while (reader.Read())
                        {
                            // Each row is mapped exactly as in GetItemBOM, with the same NULL
                            // rules: Convert throws on NULL in the converted columns, and
                            // SafeGetString reads the text columns.
                            InvBOM item = new InvBOM();
                            item.strPartNumber = General.SafeGetString(reader, reader.GetOrdinal("strPartNumber"));
                            item.strDesc = General.SafeGetString(reader, reader.GetOrdinal("strDesc"));
                            item.strDocId = General.SafeGetString(reader, reader.GetOrdinal("strDocId"));
                            item.lngBinId = reader.GetValue(reader.GetOrdinal("lngBinId")).ToString();
                            item.strBinCode = General.SafeGetString(reader, reader.GetOrdinal("strBinCode"));
                            item.strBinLocation = General.SafeGetString(reader, reader.GetOrdinal("strBinCode"));
                            item.intLineNo = Convert.ToInt32(reader.GetValue(reader.GetOrdinal("intLineNo")));
                            item.decBOMQty = Convert.ToDecimal(reader.GetValue(reader.GetOrdinal("decBOMQty")));
                            item.decQty = Convert.ToDecimal(reader.GetValue(reader.GetOrdinal("decQty")));
                            item.strItemPartNumber = General.SafeGetString(reader, reader.GetOrdinal("strItemPartNumber"));
                            item.strItemPartNumberDesc = General.SafeGetString(reader, reader.GetOrdinal("strItemPartNumDesc"));
                            item.intMainLineNo = Convert.ToInt32(reader.GetValue(reader.GetOrdinal("intMainLineNo")));

                            item.IsAutoBuildSameLoc = Convert.ToBoolean(reader.GetValue(reader.GetOrdinal("bitAutoBuildSameLoc")));
                            item.decGLCalc = Convert.ToDecimal(reader.GetValue(reader.GetOrdinal("GPCalc")));
                            item.strUOM = General.SafeGetString(reader, reader.GetOrdinal("strUOM"));
                            if (reader.GetValue(reader.GetOrdinal("decSelling")) != DBNull.Value)
                            {
                                item.decSelling = reader.GetDecimal(reader.GetOrdinal("decSelling"));
                            }

                            // Auto-build-same-location lines take the caller's location argument;
                            // all other lines keep the location from their row.
                            if (item.IsAutoBuildSameLoc)
                            {
                                item.strLocName = strLocName;
                            }
                            else
                            {
                                item.strLocName = General.SafeGetString(reader, reader.GetOrdinal("strLocName"));
                            }
                            Itemlist.Add(item);
                        }
                        reader.Close();
                        reader = null;
                        return Itemlist;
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
        /// Runs the RptGetCenterLogicOnLoaded procedure and returns its first result table. Every
        /// argument is passed straight through with no optional handling, so the caller has to
        /// supply all nine values.
        /// </summary>
        public DataTable RptGetCenterLogicOnLoaded(bool optCurrentYear_IsChecked, bool chkInactive_IsChecked, int strSplit_Length, string txtLoc_Text, string strSplit_0, string strSplit_1, string strSplit_2, string strSplit_3, string strSearch)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("RptGetCenterLogicOnLoaded", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@optCurrentYear_IsChecked", optCurrentYear_IsChecked);
                        cmd.Parameters.AddWithValue("@chkInactive_IsChecked", chkInactive_IsChecked);
                        cmd.Parameters.AddWithValue("@strSplit_Length", strSplit_Length);
                        cmd.Parameters.AddWithValue("@txtLoc_Text", txtLoc_Text);
                        cmd.Parameters.AddWithValue("@strSplit_0", strSplit_0);
                        cmd.Parameters.AddWithValue("@strSplit_1", strSplit_1);
                        cmd.Parameters.AddWithValue("@strSplit_2", strSplit_2);
                        cmd.Parameters.AddWithValue("@strSplit_3", strSplit_3);
                        cmd.Parameters.AddWithValue("@strSearch", strSearch);

                        // The adapter fills a DataSet on the connection that is already open. Fill
                        // leaves an already open connection open, and the using block disposes it
                        // afterwards.
                        var sda = new SqlDataAdapter();
                        sda.SelectCommand = cmd;
                        var ds = new DataSet();
                        try
                        {
                            sda.Fill(ds);
                            // Only the first table is returned; if the procedure produces no
                            // result set, Tables[0] throws.
                            return ds.Tables[0];

                        }
                        catch (SqlException)
                        {
                            // The SqlException is rethrown unchanged, and the outer catch then
                            // calls General.CloseConnection and rethrows it again.
                            throw;
                        }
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
        /// Saves every line in lstBOM with one prSalesBOM_Save call each, inside the caller's
        /// transaction. It returns true once all calls succeed. An empty list makes no calls and
        /// still returns true. A failure part-way leaves the earlier rows written in the
        /// transaction, and it is up to the caller to roll back.
        /// </summary>
        public bool SaveSalesBOM(List<InvBOM> lstBOM, System.Data.SqlClient.SqlConnection cn, System.Data.SqlClient.SqlTransaction Trans,string strTransactionType)
        {
            try
            {
                using (SqlCommand cmd = new SqlCommand("prSalesBOM_Save", cn, Trans))
                {
                    cmd.CommandType = CommandType.StoredProcedure;

                    for (int i = 0; i < lstBOM.Count; i++)
                    {
                        // One command object serves every line, so its parameters are cleared on
                        // each pass; otherwise the previous line's values would still be attached.
                        cmd.Parameters.Clear();
                        cmd.Parameters.AddWithValue("SQstrInvDocId", lstBOM[i].strDocId);
                        cmd.Parameters.AddWithValue("SQintLineNo", lstBOM[i].intLineNo);
                        cmd.Parameters.AddWithValue("SQintMainLineNo", lstBOM[i].intMainLineNo);
                        // The component's part number (strItemPartNumber) is what goes out as
                        // SQstrPartNumber, not the parent strPartNumber.
                        cmd.Parameters.AddWithValue("SQstrPartNumber", lstBOM[i].strItemPartNumber);
                        cmd.Parameters.AddWithValue("SQstrLocation", lstBOM[i].strLocName);
                        cmd.Parameters.AddWithValue("SQdecQty", lstBOM[i].decQty);
                        cmd.Parameters.AddWithValue("SQlngBinId", lstBOM[i].lngBinId);
                        // Every line in the batch gets the same transaction type.
                        cmd.Parameters.AddWithValue("SQstrTransactionType", strTransactionType);
                        cmd.Parameters.AddWithValue("SQdecBOMQty", lstBOM[i].decBOMQty);
                        cmd.Parameters.AddWithValue("SQdecGLCalc", lstBOM[i].decSelling);
                        cmd.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception ex)
            {
                // There is no General.CloseConnection call here, because the connection belongs to
                // the caller.
                throw ex;
            }
            return true;
        }

        /// <summary>
        /// Removes the saved sales BOM rows for one document and transaction type through
        /// prSalesBOM_Delete. It runs on the caller's connection and transaction, and exceptions
        /// are passed back to the caller.
        /// </summary>
        public void DeleteSalesBOM(string strDocID, System.Data.SqlClient.SqlConnection cn, System.Data.SqlClient.SqlTransaction Trans,string strTransactionType)
        {
            try
            {
                using (SqlCommand cmd = new SqlCommand("prSalesBOM_Delete", cn, Trans))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.Clear();
                    cmd.Parameters.AddWithValue("SQstrInvDocId", strDocID);
                    cmd.Parameters.AddWithValue("SQstrTransactionType", strTransactionType);

                    cmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
