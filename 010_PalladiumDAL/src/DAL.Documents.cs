/*
 * Stores, searches and deletes document records, including the file bytes held in varFile, through
 * three stored procedures. Each call opens its own connection via General.OpenConnection with
 * _connectionString. Documents_Save sends each non-null Document property as a parameter, except
 * bitItemLine, which is always sent. Documents_Search sends most of the same properties as filters
 * and maps every result row back into a new Document. Documents_Delete removes one record by its
 * lngDocumentID, and all three methods call General.CloseConnection and rethrow when anything
 * fails.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Methods - Declaration Section

        /// <summary>
        /// Delete the Documents data
        /// 
        /// </summary>
        public void Documents_Delete(Int64 lngDocumentID)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDocuments_Delete", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // lngDocumentID is a plain Int64, so it is always sent. The ExecuteScalar
                        // result is discarded, so an ID with no matching row gives the caller no
                        // sign.
                        cmd.Parameters.AddWithValue("lngDocumentID", lngDocumentID);
                        cmd.ExecuteScalar();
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
        /// Save the Documents data
        /// 
        /// </summary>
        public void Documents_Save(Document _documents)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDocuments_Save", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // Each optional property becomes a parameter only when it is non-null. A
                        // null property sends no argument at all, which leaves its handling to
                        // prDocuments_Save.
                        if (_documents.lngDocumentID != null)
                        {
                            cmd.Parameters.AddWithValue("lngDocumentID", _documents.lngDocumentID);
                        }

                        if (_documents.strDocumentNumber != null)
                        {
                            cmd.Parameters.AddWithValue("strDocumentNumber", _documents.strDocumentNumber);
                        }

                        if (_documents.strFileName != null)
                        {
                            cmd.Parameters.AddWithValue("strFileName", _documents.strFileName);
                        }

                        if (_documents.strDescription != null)
                        {
                            cmd.Parameters.AddWithValue("strDescription", _documents.strDescription);
                        }

                        if (_documents.strExtension != null)
                        {
                            cmd.Parameters.AddWithValue("strExtension", _documents.strExtension);
                        }

                        // varFile carries the file content. AddWithValue infers the SQL type from
                        // the value, so a byte array is sent as binary in this same call.
                        if (_documents.varFile != null)
                        {
                            cmd.Parameters.AddWithValue("varFile", _documents.varFile);
                        }

                        if (_documents.dteModified != null)
                        {
                            cmd.Parameters.AddWithValue("dteModified", _documents.dteModified);
                        }

                        if (_documents.strType != null)
                        {
                            cmd.Parameters.AddWithValue("strType", _documents.strType);
                        }

                        if (_documents.intSize != null)
                        {
                            cmd.Parameters.AddWithValue("intSize", _documents.intSize);
                        }

                        if (_documents.strUserName != null)
                        {
                            cmd.Parameters.AddWithValue("strUserName", _documents.strUserName);
                        }

                        if (_documents.bitEnc != null)
                        {
                            cmd.Parameters.AddWithValue("bitEnc", _documents.bitEnc);
                        }

                        if (_documents.intAttachOn != null)
                        {
                            cmd.Parameters.AddWithValue("intAttachOn", _documents.intAttachOn);
                        }

                        // bitItemLine is the one parameter that is never left out: a null value is
                        // sent as false, so the procedure always receives it.
                        if (_documents.bitItemLine != null)
                        {
                            cmd.Parameters.AddWithValue("bitItemLine", _documents.bitItemLine);
                        }
                        else
                        {
                            cmd.Parameters.AddWithValue("bitItemLine", false);
                        }

                        // intLineNo is sent by Save, but Documents_Search has no filter for it, so
                        // it can be stored here but not searched on.
                        if (_documents.intLineNo != null)
                        {
                            cmd.Parameters.AddWithValue("intLineNo", _documents.intLineNo);
                        }

                        if (_documents.bitPosted != null)
                        {
                            cmd.Parameters.AddWithValue("bitPosted", _documents.bitPosted);
                        }
                        cmd.ExecuteScalar();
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
        /// Search the Documents data
        /// 
        /// </summary>
        public List<Document> Documents_Search(Document _documents)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDocuments_Search", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // Filters follow Save's rule of sending only non-null properties, with two
                        // differences: bitItemLine is omitted when null instead of defaulting to
                        // false, and intLineNo is never sent.
                        if (_documents.lngDocumentID != null)
                        {
                            cmd.Parameters.AddWithValue("lngDocumentID", _documents.lngDocumentID);
                        }
                        if (_documents.strDocumentNumber != null)
                        {
                            cmd.Parameters.AddWithValue("strDocumentNumber", _documents.strDocumentNumber);
                        }
                        if (_documents.strFileName != null)
                        {
                            cmd.Parameters.AddWithValue("strFileName", _documents.strFileName);
                        }
                        if (_documents.strDescription != null)
                        {
                            cmd.Parameters.AddWithValue("strDescription", _documents.strDescription);
                        }
                        if (_documents.strExtension != null)
                        {
                            cmd.Parameters.AddWithValue("strExtension", _documents.strExtension);
                        }
                        // varFile is accepted as a filter too, so a Document whose varFile is set
                        // sends its whole byte content with the search.
                        if (_documents.varFile != null)
                        {
                            cmd.Parameters.AddWithValue("varFile", _documents.varFile);
                        }
                        if (_documents.dteModified != null)
                        {
                            cmd.Parameters.AddWithValue("dteModified", _documents.dteModified);
                        }
                        if (_documents.strType != null)
                        {
                            cmd.Parameters.AddWithValue("strType", _documents.strType);
                        }
                        if (_documents.intSize != null)
                        {
                            cmd.Parameters.AddWithValue("intSize", _documents.intSize);
                        }
                        if (_documents.strUserName != null)
                        {
                            cmd.Parameters.AddWithValue("strUserName", _documents.strUserName);
                        }
                        if (_documents.bitEnc != null)
                        {
                            cmd.Parameters.AddWithValue("bitEnc", _documents.bitEnc);
                        }
                        if (_documents.intAttachOn != null)
                        {
                            cmd.Parameters.AddWithValue("intAttachOn", _documents.intAttachOn);
                        }                       
                        if (_documents.bitItemLine != null)
                        {
                            cmd.Parameters.AddWithValue("bitItemLine", _documents.bitItemLine);
                        }                        
                        if (_documents.bitPosted != null)
                        {
                            cmd.Parameters.AddWithValue("bitPosted", _documents.bitPosted);
                        }
                        SqlDataReader dr = cmd.ExecuteReader();
                        List<Document> documentsList = new List<Document>();
                        while (dr.Read())
                        {
                            Document _dr = new Document();
                            // SafeGetInt64 or SafeGetInt32 is called twice for each integer
                            // column, and a null result falls back to 0. A NULL lngDocumentID
                            // becomes 0, while an ID of 42 stays 42.
                            _dr.lngDocumentID = General.SafeGetInt64(dr, dr.GetOrdinal("lngDocumentID")) == null ? 0 :General.SafeGetInt64(dr, dr.GetOrdinal("lngDocumentID"));
                            _dr.strDocumentNumber = General.SafeGetString(dr, dr.GetOrdinal("strDocumentNumber"));
                            _dr.strFileName = General.SafeGetString(dr, dr.GetOrdinal("strFileName"));
                            _dr.strDescription = General.SafeGetString(dr, dr.GetOrdinal("strDescription"));
                            _dr.strExtension = General.SafeGetString(dr, dr.GetOrdinal("strExtension"));
                            // The binary column is checked against DBNull first. A NULL leaves
                            // varFile null; otherwise the value is cast to byte[], so every
                            // matched row's file content is loaded into memory with the list.
                            _dr.varFile = dr.GetValue(dr.GetOrdinal("varFile")) == DBNull.Value ? null : (byte[])dr.GetValue(dr.GetOrdinal("varFile"));
                            // A NULL dteModified is skipped, so the field keeps whatever a new
                            // Document holds by default.
                            if (dr.GetValue(dr.GetOrdinal("dteModified")) != DBNull.Value)
                            {
                                _dr.dteModified = dr.GetDateTime(dr.GetOrdinal("dteModified"));
                            }
                            _dr.strType = General.SafeGetString(dr, dr.GetOrdinal("strType"));
                            // intSize is read through SafeGetInt64, while intAttachOn and
                            // intLineNo below use SafeGetInt32. A NULL size becomes 0 and a size
                            // of 2048 stays 2048.
                            _dr.intSize = General.SafeGetInt64(dr, dr.GetOrdinal("intSize")) == null ? 0 :General.SafeGetInt64(dr, dr.GetOrdinal("intSize"));
                            _dr.strUserName = General.SafeGetString(dr, dr.GetOrdinal("strUserName"));
                            // The three bit columns use GetBoolean without a null guard, so a NULL
                            // in bitEnc, bitItemLine or bitPosted throws and fails the whole
                            // search through the catch.
                            _dr.bitEnc =  dr.GetBoolean(dr.GetOrdinal("bitEnc"));
                            _dr.intAttachOn = General.SafeGetInt32(dr, dr.GetOrdinal("intAttachOn")) == null ? 0 :General.SafeGetInt32(dr, dr.GetOrdinal("intAttachOn"));
                            _dr.bitItemLine =  dr.GetBoolean(dr.GetOrdinal("bitItemLine"));
                            _dr.intLineNo = General.SafeGetInt32(dr, dr.GetOrdinal("intLineNo")) == null ? 0 :General.SafeGetInt32(dr, dr.GetOrdinal("intLineNo"));
                            _dr.bitPosted =  dr.GetBoolean(dr.GetOrdinal("bitPosted"));
                            documentsList.Add(_dr);
                        }
                        dr.Close();
                        dr = null;
                        // The list is created before the first read, so no matches gives an empty
                        // list rather than null.
                        return documentsList;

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
    }
}
