/*
 * Moves bin-level quantity lines between InvDocDTBin objects and stored procedures for repack,
 * order, assembly, WIP, invoice and close-job documents, and runs report, category,
 * ledger-account, contract and XML export procedures. Methods that take a SqlConnection and
 * SqlTransaction run inside the caller's transaction, so several writes commit or roll back
 * together. The other methods open their own connection from _connectionString and dispose it
 * before returning. Row-mapping methods build a new list by column name and return it empty when
 * no rows come back. On failure every method calls General.CloseConnection; all rethrow except
 * GLAccountMerge_Validate, which returns false.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Xml;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Inventory Docs
        /// <summary>
        /// Writes one bin line of a repack document through the caller's connection and
        /// transaction. Only the command is disposed here; the caller keeps the connection and
        /// transaction and must commit or roll back. The command has to be given the transaction,
        /// because ADO.NET rejects a command on a connection with a pending local transaction
        /// unless it is enlisted in it. The result is ExecuteNonQuery's affected-row count as the
        /// server reports it, which is -1 when the procedure runs with NOCOUNT on.
        /// </summary>
        public int SaveInvRepackDocDTBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction)
        {
            int intResult = 0;
            try
            {
                using (SqlCommand objSqlCommand = new SqlCommand("prInvRepackDocDTBin_Save", connection, transaction))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    // AddWithValue infers each SQL type from the .NET type of the property. A null
                    // strDocId would be treated as a parameter that was not supplied, not as SQL
                    // NULL.
                    objSqlCommand.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    objSqlCommand.Parameters.AddWithValue("@SQstrRepackDocID", invDocDTBin.strDocId);
                    objSqlCommand.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    objSqlCommand.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    objSqlCommand.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        /// <summary>
        /// Removes the bin lines of a repack document in the caller's transaction, using only the
        /// document id and no line number. If a caller runs this and then SaveInvRepackDocDTBin in
        /// the same transaction, a rollback after a failed save also undoes the delete.
        /// </summary>
        public int DeleteInvRepackDocDTBin(string strRepackDocID, SqlConnection connection, SqlTransaction transaction)
        {
            int intResult = 0;
            try
            {
                using (SqlCommand objSqlCommand = new SqlCommand("prInvRepackDocDTBin_Delete", connection, transaction))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQstrRepackDocID", strRepackDocID);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        public int SaveOrderDocPGDTBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction)
        {
            int intResult = 0;
            try
            {
                using (SqlCommand objSqlCommand = new SqlCommand("prOrderDocPGDTBin_Save", connection, transaction))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    objSqlCommand.Parameters.AddWithValue("@SQstrOrdPGDocID", invDocDTBin.strDocId);
                    objSqlCommand.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    objSqlCommand.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    objSqlCommand.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        /// <summary>
        /// Opens its own connection from _connectionString rather than taking the caller's, so it
        /// runs outside any transaction the caller holds. It returns one InvDocDTBin per row, with
        /// strBinCode and strPartNum filled in addition to the saved fields. When nothing matches
        /// it returns an empty list, never null.
        /// </summary>
        public List<InvDocDTBin> ListOrderDocPGDTBin(string strOrdPGDocID)
        {
            List<InvDocDTBin> lstInvDocDTBin = new List<InvDocDTBin>();
            try
            {
                // The using blocks dispose the reader, command and connection in reverse order
                // when the block ends, before the list is returned.
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prOrderDocPGDTBin_List", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQstrOrdPGDocID", strOrdPGDocID);
                    using (SqlDataReader objSqlDataReader = objSqlCommand.ExecuteReader())
                    {
                        // HasRows only guards the loop. With no rows, Read would return false at
                        // once and the result would be the same empty list.
                        if (objSqlDataReader.HasRows)
                        {
                            while (objSqlDataReader.Read())
                            {
                                InvDocDTBin invDocDTBin = new InvDocDTBin();
                                // GetOrdinal finds the column by name on every row, so the
                                // procedure's column order does not matter, but a renamed column
                                // throws IndexOutOfRangeException. Convert.ToInt64 throws on
                                // DBNull, so lngId must not be NULL in the result.
                                invDocDTBin.lngId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngId")));
                                invDocDTBin.strDocId = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strOrdPGDocID")));
                                invDocDTBin.intLineNo = Convert.ToInt32(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("intLineNo")));
                                // lngBinId and decQty go through ToString first. A DBNull becomes
                                // an empty string, which Convert.ToInt64 and Convert.ToDecimal
                                // reject with FormatException. A decimal 12.50 becomes the text
                                // "12.50" in the current culture and parses back to 12.50 under
                                // that same culture.
                                invDocDTBin.lngBinId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngBinId")).ToString());
                                invDocDTBin.strBinCode = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strBinCode")));
                                invDocDTBin.decQty = Convert.ToDecimal(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("decQty")).ToString());
                                // Only this list and ListInvoiceDocPDTBin read a part number, and
                                // they fill different properties: strPartNum here and
                                // strPartNumber there.
                                invDocDTBin.strPartNum = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strPartNum")));
                                lstInvDocDTBin.Add(invDocDTBin);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return lstInvDocDTBin;
        }

        public int SaveInvAsmDocDTBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction)
        {
            int intResult = 0;
            try
            {
                using (SqlCommand objSqlCommand = new SqlCommand("prInvAsmDocDTBin_Save", connection, transaction))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    objSqlCommand.Parameters.AddWithValue("@strAsmDocID", invDocDTBin.strDocId);
                    objSqlCommand.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    objSqlCommand.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    objSqlCommand.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        public int DeleteInvAsmDocDTBin(string strAsmDocID, SqlConnection connection, SqlTransaction transaction)
        {
            int intResult = 0;
            try
            {
                using (SqlCommand objSqlCommand = new SqlCommand("prInvAsmDocDTBin_Delete", connection, transaction))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQstrAsmDocID", strAsmDocID);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        /// <summary>
        /// Reads assembly bin lines on its own connection. Unlike the other list methods in this
        /// file, it sends intLineNo as well as the document id, so the procedure gets a single
        /// document line to filter on. Returns an empty list when nothing matches.
        /// </summary>
        public List<InvDocDTBin> GetInvAsmDocDTBin(string strDocId, int intLineNo)
        {
            List<InvDocDTBin> lstInvDocDTBin = new List<InvDocDTBin>();
            try
            {
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prInvAsmDocDTBin_List", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQstrDocID", strDocId);
                    objSqlCommand.Parameters.AddWithValue("@SQintLineNo", intLineNo);
                    using (SqlDataReader objSqlDataReader = objSqlCommand.ExecuteReader())
                    {
                        if (objSqlDataReader.HasRows)
                        {
                            while (objSqlDataReader.Read())
                            {
                                InvDocDTBin invDocDTBin = new InvDocDTBin();
                                invDocDTBin.lngId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngId")));
                                // The procedure is given @SQstrDocID but must return the id in a
                                // column named strAsmDocID, because that is the name read here.
                                invDocDTBin.strDocId = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strAsmDocID")));
                                invDocDTBin.intLineNo = Convert.ToInt32(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("intLineNo")));
                                invDocDTBin.lngBinId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngBinId")).ToString());
                                invDocDTBin.strBinCode = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strBinCode")));
                                invDocDTBin.decQty = Convert.ToDecimal(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("decQty")).ToString());
                                lstInvDocDTBin.Add(invDocDTBin);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return lstInvDocDTBin;
        }

        public int SaveOrderDocDABin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction)
        {
            int intResult = 0;
            try
            {
                using (SqlCommand objSqlCommand = new SqlCommand("prOrderDocDADTBin_Save", connection, transaction))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    objSqlCommand.Parameters.AddWithValue("@SQstrOrdDADocID", invDocDTBin.strDocId);
                    objSqlCommand.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    objSqlCommand.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    objSqlCommand.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        /// <summary>
        /// Returns the bin lines of one such document together with their bin codes. No part number
        /// column is read, so strPartNum and strPartNumber are left unset.
        /// </summary>
        public List<InvDocDTBin> ListOrderDocDADTBin(string strOrderDADocID)
        {
            List<InvDocDTBin> lstInvDocDTBin = new List<InvDocDTBin>();
            try
            {
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prOrderDocDADTBin_List", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQstrOrdDADocID", strOrderDADocID);
                    using (SqlDataReader objSqlDataReader = objSqlCommand.ExecuteReader())
                    {
                        if (objSqlDataReader.HasRows)
                        {
                            while (objSqlDataReader.Read())
                            {
                                InvDocDTBin invDocDTBin = new InvDocDTBin();
                                invDocDTBin.lngId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngId")));
                                invDocDTBin.strDocId = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strOrdDADocID")));
                                invDocDTBin.intLineNo = Convert.ToInt32(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("intLineNo")));
                                invDocDTBin.lngBinId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngBinId")).ToString());
                                invDocDTBin.strBinCode = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strBinCode")));
                                invDocDTBin.decQty = Convert.ToDecimal(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("decQty")).ToString());
                                lstInvDocDTBin.Add(invDocDTBin);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return lstInvDocDTBin;
        }
        #endregion

        #region MES

        /// <summary>
        /// Runs GenerateInventoryXML inside the caller's transaction and loads its XML output into
        /// the document the caller passes in. xmlDataDoc must already be an instance because Load
        /// is called on it; whatever it held before is replaced. ExecuteXmlReader requires the
        /// procedure's result to be XML.
        /// </summary>
        public void GenerateInventoryXML(SqlConnection connection, SqlTransaction transaction,
            ref XmlDataDocument xmlDataDoc, string partNumber = "", string transType = "C")
        {
            try
            {
                using (SqlCommand sqlCommand = new SqlCommand("GenerateInventoryXML", connection, transaction))
                {
                    sqlCommand.CommandType = CommandType.StoredProcedure;

                    // Both arguments are always sent. Without a part number the procedure receives
                    // an empty string rather than NULL, and transType defaults to "C".
                    sqlCommand.Parameters.AddWithValue("@PartNumber", partNumber);
                    sqlCommand.Parameters.AddWithValue("@TransType", transType);

                    using (XmlReader sqlXmlreader = sqlCommand.ExecuteXmlReader())
                    {
                        // The first Read moves the reader onto its first node, and Load then reads
                        // the XML from that position into xmlDataDoc.
                        while (sqlXmlreader.Read())
                        {
                            xmlDataDoc.Load(sqlXmlreader);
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
        /// Follows the same flow as GenerateInventoryXML, run against GenerateXml_OX and keyed by
        /// woNumber. An omitted woNumber reaches the procedure as an empty string.
        /// </summary>
        public void GenerateOX_XML(SqlConnection connection, SqlTransaction transaction,
            ref XmlDataDocument xmlDataDoc, string woNumber = "", string transType = "C")
        {
            try
            {
                using (SqlCommand sqlCommand = new SqlCommand("GenerateXml_OX", connection, transaction))
                {
                    sqlCommand.CommandType = CommandType.StoredProcedure;

                    sqlCommand.Parameters.AddWithValue("@WONumber", woNumber);
                    sqlCommand.Parameters.AddWithValue("@TransType", transType);

                    // As in GenerateInventoryXML, the caller's document is overwritten by the XML
                    // this procedure returns.
                    using (XmlReader sqlXmlreader = sqlCommand.ExecuteXmlReader())
                    {
                        while (sqlXmlreader.Read())
                        {
                            xmlDataDoc.Load(sqlXmlreader);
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
        /// Follows the same flow against GenerateXml_RX, keyed by trfDocId. isfromLocation has no
        /// default and comes before the optional parameters, so every caller must choose it; it is
        /// sent as a bit.
        /// </summary>
        public void GenerateRX_XML(SqlConnection connection, SqlTransaction transaction, ref XmlDataDocument xmlDataDoc,
            bool isfromLocation, string trfDocId = "", string transType = "C")
        {
            try
            {
                using (SqlCommand sqlCommand = new SqlCommand("GenerateXml_RX", connection, transaction))
                {
                    sqlCommand.CommandType = CommandType.StoredProcedure;

                    sqlCommand.Parameters.AddWithValue("@TrfDocID", trfDocId);
                    sqlCommand.Parameters.AddWithValue("@TransType", transType);
                    sqlCommand.Parameters.AddWithValue("@IsFromLocation", isfromLocation);

                    using (XmlReader sqlXmlreader = sqlCommand.ExecuteXmlReader())
                    {
                        while (sqlXmlreader.Read())
                        {
                            xmlDataDoc.Load(sqlXmlreader);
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
        #endregion

        #region Manufacturing
        public int SaveManWIPCompInvBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction)
        {
            int intResult = 0;
            try
            {
                using (SqlCommand objSqlCommand = new SqlCommand("prManWIPCompInvBin_Save", connection, transaction))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    objSqlCommand.Parameters.AddWithValue("@strWIPDocID", invDocDTBin.strDocId);
                    objSqlCommand.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    objSqlCommand.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    objSqlCommand.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        /// <summary>
        /// Opens its own connection and returns the bin lines of document strDocID. The id is read
        /// from the strInvPDocID column and the part number into strPartNumber. Returns an empty
        /// list when no rows come back.
        /// </summary>
        public List<InvDocDTBin> ListInvoiceDocPDTBin(string strDocID)
        {
            List<InvDocDTBin> lstInvDocDTBin = new List<InvDocDTBin>();

            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand sqlCommand = new SqlCommand("prInvoiceDocPDTBin_List", sqlConnection))
                {
                    sqlCommand.CommandType = CommandType.StoredProcedure;
                    // This parameter name has no leading @, unlike most names in this file.
                    sqlCommand.Parameters.AddWithValue("SQstrInvPDocID", strDocID);
                    using (SqlDataReader dataReader = sqlCommand.ExecuteReader())
                    {
                        if (dataReader.HasRows)
                        {
                            while (dataReader.Read())
                            {
                                InvDocDTBin invDocDTBin = new InvDocDTBin();
                                invDocDTBin.lngId = Convert.ToInt64(dataReader.GetValue(dataReader.GetOrdinal("lngId")));
                                invDocDTBin.strDocId = Convert.ToString(dataReader.GetValue(dataReader.GetOrdinal("strInvPDocID")));
                                invDocDTBin.intLineNo = Convert.ToInt32(dataReader.GetValue(dataReader.GetOrdinal("intLineNo")));
                                invDocDTBin.lngBinId = Convert.ToInt64(dataReader.GetValue(dataReader.GetOrdinal("lngBinId")).ToString());
                                invDocDTBin.strBinCode = Convert.ToString(dataReader.GetValue(dataReader.GetOrdinal("strBinCode")));
                                invDocDTBin.decQty = Convert.ToDecimal(dataReader.GetValue(dataReader.GetOrdinal("decQty")).ToString());
                                invDocDTBin.strPartNumber = Convert.ToString(dataReader.GetValue(dataReader.GetOrdinal("strPartNumber")));
                                lstInvDocDTBin.Add(invDocDTBin);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return lstInvDocDTBin;
        }
        #endregion

        #region Close Job
        public int SaveManCloseJobBin(InvDocDTBin invDocDTBin, SqlConnection connection, SqlTransaction transaction)
        {
            int intResult = 0;
            try
            {
                using (SqlCommand objSqlCommand = new SqlCommand("prManCloseJobBin_Save", connection, transaction))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQlngId", invDocDTBin.lngId);
                    objSqlCommand.Parameters.AddWithValue("@SQstrOrdPGDocID", invDocDTBin.strDocId);
                    objSqlCommand.Parameters.AddWithValue("@SQintLineNo", invDocDTBin.intLineNo);
                    objSqlCommand.Parameters.AddWithValue("@SQlngBinId", invDocDTBin.lngBinId);
                    objSqlCommand.Parameters.AddWithValue("@SQdecQty", invDocDTBin.decQty);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        public List<InvDocDTBin> ListManCloseJobBin(string strOrdPGDocID)
        {
            List<InvDocDTBin> lstInvDocDTBin = new List<InvDocDTBin>();

            try
            {
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prManCloseJobBin_List", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQstrInvDocId", strOrdPGDocID);
                    using (SqlDataReader objSqlDataReader = objSqlCommand.ExecuteReader())
                    {
                        if (objSqlDataReader.HasRows)
                        {
                            while (objSqlDataReader.Read())
                            {
                                InvDocDTBin invDocDTBin = new InvDocDTBin();
                                invDocDTBin.lngId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngId")));
                                invDocDTBin.strDocId = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strInvDocId")));
                                invDocDTBin.intLineNo = Convert.ToInt32(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("intLineNo")));
                                invDocDTBin.lngBinId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngBinId")).ToString());
                                invDocDTBin.strBinCode = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strBinCode")));
                                invDocDTBin.decQty = Convert.ToDecimal(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("decQty")).ToString());
                                lstInvDocDTBin.Add(invDocDTBin);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return lstInvDocDTBin;
        }
        #endregion

        #region Job

        public List<InvDocDTBin> ListManWIPBin(string stJobDocID)
        {
            List<InvDocDTBin> lstInvDocDTBin = new List<InvDocDTBin>();

            try
            {
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prManWIPBin_List", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQstrInvDocId", stJobDocID);
                    using (SqlDataReader objSqlDataReader = objSqlCommand.ExecuteReader())
                    {
                        if (objSqlDataReader.HasRows)
                        {
                            while (objSqlDataReader.Read())
                            {
                                InvDocDTBin invDocDTBin = new InvDocDTBin();
                                invDocDTBin.lngId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngId")));
                                invDocDTBin.strDocId = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strWIPDocId")));
                                invDocDTBin.intLineNo = Convert.ToInt32(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("intLineNo")));
                                invDocDTBin.lngBinId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngBinId")).ToString());
                                invDocDTBin.strBinCode = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strBinCode")));
                                invDocDTBin.decQty = Convert.ToDecimal(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("decQty")).ToString());
                                lstInvDocDTBin.Add(invDocDTBin);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return lstInvDocDTBin;
        }
        #endregion

        #region Reports

        /// <summary>
        /// Lists bins at location strLocName as InvBinExt rows carrying only id, code and
        /// description. bitIncludeInActive and bitItem are always sent, with defaults of false and
        /// true.
        /// </summary>
        public List<InvBinExt> RptListItemBin(string strLocName, string strSearch = "", bool bitIncludeInActive = false, bool bitItem = true)
        {
            List<InvBinExt> lstInvBinExt = new List<InvBinExt>();

            try
            {
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prRptGetBinItemsForSetup", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("SQstrLocName", strLocName);
                    // A blank or whitespace search leaves the parameter out entirely instead of
                    // sending an empty string, so the procedure's declared default for it applies.
                    if (!string.IsNullOrWhiteSpace(strSearch))
                        objSqlCommand.Parameters.AddWithValue("SQstrSearch", strSearch);
                    objSqlCommand.Parameters.AddWithValue("SQbitIncludeInActive", bitIncludeInActive);
                    objSqlCommand.Parameters.AddWithValue("SQbitItem", bitItem);

                    using (SqlDataReader objSqlDataReader = objSqlCommand.ExecuteReader())
                    {
                        if (objSqlDataReader.HasRows)
                        {
                            while (objSqlDataReader.Read())
                            {
                                InvBinExt invBinExt = new InvBinExt();
                                // Here lngBinId is converted directly, not through ToString, so a
                                // DBNull throws InvalidCastException rather than FormatException.
                                invBinExt.lngBinId = Convert.ToInt64(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("lngBinId")));
                                invBinExt.strBinCode = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strBinCode")));
                                invBinExt.strDescription = Convert.ToString(objSqlDataReader.GetValue(objSqlDataReader.GetOrdinal("strDescription")));
                                lstInvBinExt.Add(invBinExt);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return lstInvBinExt;
        }

        /// <summary>
        /// Returns the first result set of the bin-by-item listing procedure as a DataTable, for
        /// location strLocName and date dteDate. Unlike RptListItemBin, strSearch is always sent,
        /// so an empty search reaches the procedure as an empty string.
        /// </summary>
        public DataTable RptItemBinListingSummary(string strLocName, DateTime dteDate, bool bitSynopsis = false, string strSearch = "", bool bitItem = true)
        {
            DataTable dtResult = new DataTable();
            try
            {
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prRptGetBinLocationItemsByBinByItem", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("SQstrLocName", strLocName);
                    objSqlCommand.Parameters.AddWithValue("SQstrSearch", strSearch);
                    objSqlCommand.Parameters.AddWithValue("SQdteDate", dteDate);
                    objSqlCommand.Parameters.AddWithValue("SQbitSynopsis", bitSynopsis);
                    objSqlCommand.Parameters.AddWithValue("SQbitItem", bitItem);

                    DataSet ds = new DataSet();
                    DataTable dt = new DataTable();
                    SqlDataAdapter da = new SqlDataAdapter() { SelectCommand = objSqlCommand };
                    // Fill runs the procedure on the already open connection, leaves it open for
                    // the using block to dispose, and adds one table to ds per result set.
                    da.Fill(ds);

                    // Only the first result set is returned and any later ones are dropped. If the
                    // procedure returns no result set at all, Tables[0] throws.
                    dtResult = ds.Tables[0];
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return dtResult;
        }

        #endregion

        #region General Ledger - Categories

        /// <summary>
        /// Runs on its own connection and starts no transaction. Returns ExecuteNonQuery's
        /// affected-row count.
        /// </summary>
        public int DeleteSubCategory(string strCategory, string strParentCategory)
        {
            // This can stay unassigned because every path out of the try either sets it from
            // ExecuteNonQuery or throws.
            int intResult;
            try
            {
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prInvCategory_DeleteSubCategoryByCategory", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQstrCategory", strCategory);
                    objSqlCommand.Parameters.AddWithValue("@SQstrParentCategory", strParentCategory);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        public int DeleteSubCategoryGroup(string strCategory, string strParentSubCategory, string strParentCategory)
        {
            int intResult;
            try
            {
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prInvCategory_DeleteSubCategoryGroupByCategory", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQstrCategory", strCategory);
                    objSqlCommand.Parameters.AddWithValue("@SQstrParentSubCategory", strParentSubCategory);
                    objSqlCommand.Parameters.AddWithValue("@SQstrParentCategory", strParentCategory);
                    intResult = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intResult;
        }

        #endregion

        #region GL Accounts
        public int GLAccountsMerge(string strFromAccount, string strToAccount, string strToAccountDesc, SqlConnection connection, SqlTransaction transaction)
        {
            int intReturn = 0;
            try
            {
                using (SqlCommand objSqlCommand = new SqlCommand("prAccounts_Merge", connection, transaction))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQintGLNumberFrom", strFromAccount);
                    objSqlCommand.Parameters.AddWithValue("@SQintGLNumberTo", strToAccount);
                    objSqlCommand.Parameters.AddWithValue("@SQstrGLDescTo", strToAccountDesc);
                    intReturn = objSqlCommand.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
            return intReturn;
        }

        /// <summary>
        /// Returns true only when prAccountsMerge_ValidateDept returns no rows for the pair of
        /// accounts. For example, a result with one row gives false and an empty result gives true.
        /// Exceptions are caught and turned into false, so a failure to run the check looks the
        /// same to the caller as a check that found rows.
        /// </summary>
        public Boolean GLAccountMerge_Validate(string strFromAccount, string strToAccount)
        {
            Boolean blnResult = true;
            try
            {
                using (SqlConnection objSqlConnection = General.OpenConnection(_connectionString))
                using (SqlCommand objSqlCommand = new SqlCommand("prAccountsMerge_ValidateDept", objSqlConnection))
                {
                    objSqlCommand.CommandType = CommandType.StoredProcedure;
                    objSqlCommand.Parameters.AddWithValue("@SQintGLNumberFrom", strFromAccount);
                    objSqlCommand.Parameters.AddWithValue("@SQintGLNumberTo", strToAccount);
                    using (SqlDataReader objSqlDataReader = objSqlCommand.ExecuteReader())
                    {
                        // Row contents are never read; only whether any row exists matters.
                        if (objSqlDataReader.HasRows)
                        {
                            blnResult = false;
                        }
                    }
                }
            }
            catch (Exception)
            {
                General.CloseConnection();
                blnResult = false;
            }
            return blnResult;
        }
        #endregion

        #region Contracts
        /// <summary>
        /// Fills a DataTable with whatever columns prOptContractType_List returns. As in
        /// RptListItemBin, the search parameter is left out when searchText is blank.
        /// </summary>
        public DataTable ListContractType(string searchText = "")
        {
            DataTable dataTable = new DataTable();
            try
            {
                using (SqlConnection sqlConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand sqlCommand = new SqlCommand("prOptContractType_List", sqlConnection))
                    {
                        sqlCommand.CommandType = CommandType.StoredProcedure;
                        if (!string.IsNullOrWhiteSpace(searchText))
                            sqlCommand.Parameters.AddWithValue("@SQstrSearchText", searchText);

                        SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(sqlCommand);
                        // Fill runs on the connection that is already open, and the using blocks
                        // dispose it afterwards.
                        sqlDataAdapter.Fill(dataTable);
                    }
                }
            }
            catch (Exception exception)
            {
                General.CloseConnection();
                throw exception;
            }
            return dataTable;
        }

        /// <summary>
        /// Saves a contract header and then its detail lines in one transaction that this method
        /// opens, commits or rolls back itself. Returns the header id the procedure writes back.
        /// </summary>
        public long Contracts_Save(Contracts contracts)
        {
            long r = 0;
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    // The transaction belongs to this method's own connection, so every command
                    // below must be created with it.
                    SqlTransaction transaction = connection.BeginTransaction();
                    try
                    {
                        using (SqlCommand sqlCommand = new SqlCommand("prContracts_Save", connection, transaction))
                        {
                            sqlCommand.CommandType = CommandType.StoredProcedure;
                            sqlCommand.Parameters.AddWithValue("@SQlngId", contracts.lngId);
                            // InputOutput sends the current id and reads back the id the procedure
                            // leaves in the parameter. For example, a new contract sent with lngId
                            // 0 might come back as 57, and that value becomes r.
                            sqlCommand.Parameters["@SQlngId"].Direction = ParameterDirection.InputOutput;

                            sqlCommand.Parameters.AddWithValue("@SQlngContractType", contracts.lngContractType);
                            sqlCommand.Parameters.AddWithValue("@SQstrDescription", contracts.strDescription);
                            sqlCommand.Parameters.AddWithValue("@SQstrContractNumber", contracts.strContractNumber);
                            sqlCommand.Parameters.AddWithValue("@SQstrContactPerson", contracts.strContactPerson);
                            sqlCommand.Parameters.AddWithValue("@SQintGLNumber", contracts.intGLNumber);
                            sqlCommand.Parameters.AddWithValue("@SQstrUserName", contracts.strUserName);
                            sqlCommand.Parameters.AddWithValue("@SQbitInactive", contracts.bitInactive);
                            sqlCommand.ExecuteNonQuery();
                            // A DBNull in the output parameter makes Convert.ToInt64 throw, and
                            // the catch below then rolls back the header write.
                            r = Convert.ToInt64(sqlCommand.Parameters["@SQlngId"].Value);
                        }
                        // Detail lines are written only when r is non-zero and the list is
                        // non-null and non-empty. When r is 0 the details are skipped, but the
                        // header call is still committed.
                        if (r != 0)
                        {
                            if (contracts.lstContractsDT != null)
                            {
                                if (contracts.lstContractsDT.Count > 0)
                                {
                                    using (SqlCommand sqlCommand = new SqlCommand("prContractsDT_Save", connection, transaction))
                                    {
                                        sqlCommand.CommandType = CommandType.StoredProcedure;
                                        for (int i = 0; i < contracts.lstContractsDT.Count; i++)
                                        {
                                            // One command is reused for every detail line, so its
                                            // parameters are cleared each time. Without Clear, the
                                            // second line would add a second set of parameters
                                            // with the same names.
                                            sqlCommand.Parameters.Clear();
                                            sqlCommand.Parameters.AddWithValue("@SQlngId", contracts.lstContractsDT[i].lngId);
                                            sqlCommand.Parameters["@SQlngId"].Direction = ParameterDirection.InputOutput;
                                            // Each detail is linked to the header through r, not
                                            // through any id already on the detail object, so the
                                            // details of a new contract link to the id just
                                            // created.
                                            sqlCommand.Parameters.AddWithValue("@SQlngContractId", r);

                                            sqlCommand.Parameters.AddWithValue("@SQdteFromDate", contracts.lstContractsDT[i].dteFromDate);
                                            sqlCommand.Parameters.AddWithValue("@SQdteToDate", contracts.lstContractsDT[i].dteToDate);
                                            sqlCommand.Parameters.AddWithValue("@SQdecAmount", contracts.lstContractsDT[i].decAmount);
                                            // The header's strUserName is recorded on every detail
                                            // line.
                                            sqlCommand.Parameters.AddWithValue("@SQstrUserName", contracts.strUserName);
                                            sqlCommand.ExecuteNonQuery();
                                            long lngDTId = Convert.ToInt64(sqlCommand.Parameters["@SQlngId"].Value);
                                        }
                                    }
                                }
                            }
                        }
                        // Commit runs only after the header and every detail have succeeded. An
                        // exception anywhere before it reaches the rollback, so either all rows of
                        // the contract are saved or none are.
                        transaction.Commit();
                    }
                    catch (Exception exception)
                    {
                        // Rollback undoes the header and any details already written. The
                        // exception then passes through the outer catch, which calls
                        // General.CloseConnection again before rethrowing.
                        transaction.Rollback();
                        General.CloseConnection();
                        throw exception;
                    }
                }
            }
            catch (Exception exception)
            {
                General.CloseConnection();
                throw exception;
            }
            // r is the header id read back from the procedure, or 0 when the procedure reported 0.
            return r;
        }

        #endregion
    }
}
