/*
 * Searches asset types by sending the non-null fields of a filter AssetType to the stored
 * procedure prAssetTypes_Search and mapping every row it returns into a new AssetType. The filter
 * object is only read and never filled; the results come back as separate instances in reader
 * order. Parameters are built field for field as in AssetTypes_Save, and rows are mapped as in
 * AssetTypes_Select, so the three methods must change together. The connection and command exist
 * only for the call, and any failure calls General.CloseConnection and is rethrown.
 */
using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;

namespace Palladium.DAL
{
    public partial class DAL
    {

        /// <summary>
        /// A filter with every field null sends no parameters, so the procedure applies its own
        /// default to each one and decides what that matches. When nothing matches, the result is
        /// an empty list, not null.
        /// </summary>
        public List<AssetType> AssetTypes_Search(AssetType _assetTypes)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prAssetTypes_Search", cnn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // A filter is added only for a non-null field. For example, a filter with
                        // only strCode set sends a single strCode parameter, and the procedure's
                        // defaults decide all the other criteria.
                        if (_assetTypes.strCode != null) { cmd.Parameters.AddWithValue("strCode", _assetTypes.strCode); }
                        if (_assetTypes.strDescription != null) { cmd.Parameters.AddWithValue("strDescription", _assetTypes.strDescription); }
                        if (_assetTypes.intDepAccNo != null) { cmd.Parameters.AddWithValue("intDepAccNo", _assetTypes.intDepAccNo); }
                        if (_assetTypes.intExpAccNo != null) { cmd.Parameters.AddWithValue("intExpAccNo", _assetTypes.intExpAccNo); }
                        if (_assetTypes.intAssetAccNo != null) { cmd.Parameters.AddWithValue("intAssetAccNo", _assetTypes.intAssetAccNo); }
                        if (_assetTypes.intRepairAccNo != null) { cmd.Parameters.AddWithValue("intRepairAccNo", _assetTypes.intRepairAccNo); }
                        if (_assetTypes.strDepreciationCode1 != null) { cmd.Parameters.AddWithValue("strDepreciationCode1", _assetTypes.strDepreciationCode1); }
                        if (_assetTypes.blnUpdateGLCode1 != null) { cmd.Parameters.AddWithValue("blnUpdateGLCode1", _assetTypes.blnUpdateGLCode1); }
                        if (_assetTypes.strDepreciationCode2 != null) { cmd.Parameters.AddWithValue("strDepreciationCode2", _assetTypes.strDepreciationCode2); }
                        if (_assetTypes.blnUpdateGLCode2 != null) { cmd.Parameters.AddWithValue("blnUpdateGLCode2", _assetTypes.blnUpdateGLCode2); }
                        if (_assetTypes.strDepreciationCode3 != null) { cmd.Parameters.AddWithValue("strDepreciationCode3", _assetTypes.strDepreciationCode3); }
                        if (_assetTypes.blnUpdateGLCode3 != null) { cmd.Parameters.AddWithValue("blnUpdateGLCode3", _assetTypes.blnUpdateGLCode3); }
                        if (_assetTypes.strDepreciationCode4 != null) { cmd.Parameters.AddWithValue("strDepreciationCode4", _assetTypes.strDepreciationCode4); }
                        if (_assetTypes.blnUpdateGLCode4 != null) { cmd.Parameters.AddWithValue("blnUpdateGLCode4", _assetTypes.blnUpdateGLCode4); }
                        if (_assetTypes.strDepreciationCode5 != null) { cmd.Parameters.AddWithValue("strDepreciationCode5", _assetTypes.strDepreciationCode5); }
                        if (_assetTypes.blnUpdateGLCode5 != null) { cmd.Parameters.AddWithValue("blnUpdateGLCode5", _assetTypes.blnUpdateGLCode5); }
                        if (_assetTypes.bitInactive != null) { cmd.Parameters.AddWithValue("bitInactive", _assetTypes.bitInactive); }
                        if (_assetTypes.blnNBVDisplay1 != null) { cmd.Parameters.AddWithValue("blnNBVDisplay1", _assetTypes.blnNBVDisplay1); }
                        if (_assetTypes.blnNBVDisplay2 != null) { cmd.Parameters.AddWithValue("blnNBVDisplay2", _assetTypes.blnNBVDisplay2); }
                        if (_assetTypes.blnNBVDisplay3 != null) { cmd.Parameters.AddWithValue("blnNBVDisplay3", _assetTypes.blnNBVDisplay3); }
                        if (_assetTypes.blnNBVDisplay4 != null) { cmd.Parameters.AddWithValue("blnNBVDisplay4", _assetTypes.blnNBVDisplay4); }
                        if (_assetTypes.blnNBVDisplay5 != null) { cmd.Parameters.AddWithValue("blnNBVDisplay5", _assetTypes.blnNBVDisplay5); }
                        if (_assetTypes.strProfitLossOnSaleAccNo != null) { cmd.Parameters.AddWithValue("strProfitLossOnSaleAccNo", _assetTypes.strProfitLossOnSaleAccNo); }
                        // The reader stays open until the loop finishes, so every row is read on
                        // this connection before it is closed.
                        SqlDataReader dr = cmd.ExecuteReader();
                        List<AssetType> assettypes = new List<AssetType>();
                        while (dr.Read())
                        {
                            // Each row becomes a new AssetType, so entries in the returned list
                            // share no state with the filter or with each other.
                            AssetType _assettype = new AssetType();
                            _assettype.strCode = General.SafeGetString(dr, dr.GetOrdinal("strCode"));
                            _assettype.strDescription = General.SafeGetString(dr, dr.GetOrdinal("strDescription"));
                            // The account-number columns are read through General.SafeGetString,
                            // not through an integer getter. These properties therefore hold
                            // whatever that helper returns for the column.
                            _assettype.intDepAccNo = General.SafeGetString(dr, dr.GetOrdinal("intDepAccNo"));
                            _assettype.intExpAccNo = General.SafeGetString(dr, dr.GetOrdinal("intExpAccNo"));
                            _assettype.intAssetAccNo = General.SafeGetString(dr, dr.GetOrdinal("intAssetAccNo"));
                            _assettype.intRepairAccNo = General.SafeGetString(dr, dr.GetOrdinal("intRepairAccNo"));
                            _assettype.strDepreciationCode1 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode1"));
                            // Flag columns are read with GetBoolean and no DBNull check. A NULL in
                            // any of them throws SqlNullValueException, and the whole search fails
                            // through the catch block.
                            _assettype.blnUpdateGLCode1 = dr.GetBoolean(dr.GetOrdinal("blnUpdateGLCode1"));
                            _assettype.strDepreciationCode2 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode2"));
                            _assettype.blnUpdateGLCode2 = dr.GetBoolean(dr.GetOrdinal("blnUpdateGLCode2"));
                            _assettype.strDepreciationCode3 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode3"));
                            _assettype.blnUpdateGLCode3 = dr.GetBoolean(dr.GetOrdinal("blnUpdateGLCode3"));
                            _assettype.strDepreciationCode4 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode4"));
                            _assettype.blnUpdateGLCode4 = dr.GetBoolean(dr.GetOrdinal("blnUpdateGLCode4"));
                            _assettype.strDepreciationCode5 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode5"));
                            _assettype.blnUpdateGLCode5 = dr.GetBoolean(dr.GetOrdinal("blnUpdateGLCode5"));
                            _assettype.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            _assettype.blnNBVDisplay1 = dr.GetBoolean(dr.GetOrdinal("blnNBVDisplay1"));
                            _assettype.blnNBVDisplay2 = dr.GetBoolean(dr.GetOrdinal("blnNBVDisplay2"));
                            _assettype.blnNBVDisplay3 = dr.GetBoolean(dr.GetOrdinal("blnNBVDisplay3"));
                            _assettype.blnNBVDisplay4 = dr.GetBoolean(dr.GetOrdinal("blnNBVDisplay4"));
                            _assettype.blnNBVDisplay5 = dr.GetBoolean(dr.GetOrdinal("blnNBVDisplay5"));
                            _assettype.strProfitLossOnSaleAccNo = General.SafeGetString(dr, dr.GetOrdinal("strProfitLossOnSaleAccNo"));

                            assettypes.Add(_assettype);
                        }
                        // The reader is closed before the method returns, while the connection is
                        // still open; the using blocks then dispose the command and then the
                        // connection.
                        dr.Close();
                        dr = null;
                        return assettypes;
                    }
                }
            }
            catch (System.Exception e)
            {
                // Any failure lands here, including a column name that GetOrdinal cannot find.
                // General.CloseConnection is called and the same exception is thrown on to the
                // caller, so no partial list is returned.
                General.CloseConnection();
                throw e;
            }
        }
    }
}
