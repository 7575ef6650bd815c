/*
 * Loads a single asset type by code through the stored procedure prAssetTypes_Select and copies
 * the first row into an AssetType. Columns are mapped the same way as in AssetTypes_Search. A
 * connection is opened for each call and disposed together with its command, and any failure calls
 * General.CloseConnection and is rethrown.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using System.Windows.Forms;

namespace Palladium.DAL
{
    public partial class DAL
    {

        /// <summary>
        /// Never returns null. When no row matches the code, the result is a new AssetType with
        /// every property left at its initial value, so "not found" shows only through those
        /// values.
        /// </summary>
        public AssetType AssetTypes_Select(string strCode)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prAssetTypes_Select", cnn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("strCode", strCode);
                        SqlDataReader dr = cmd.ExecuteReader();
                        // The object is created before Read, so the same instance is returned
                        // whether or not a row exists.
                        AssetType _assettype = new AssetType();
                        // This is an if rather than a while: only the first row is copied, and any
                        // further rows the procedure returns are ignored.
                        if (dr.Read())
                        {
                            _assettype.strCode = General.SafeGetString(dr, dr.GetOrdinal("strCode"));
                            _assettype.strDescription = General.SafeGetString(dr, dr.GetOrdinal("strDescription"));
                            _assettype.intDepAccNo = General.SafeGetString(dr, dr.GetOrdinal("intDepAccNo"));
                            _assettype.intExpAccNo = General.SafeGetString(dr, dr.GetOrdinal("intExpAccNo"));
                            _assettype.intAssetAccNo = General.SafeGetString(dr, dr.GetOrdinal("intAssetAccNo"));
                            _assettype.intRepairAccNo = General.SafeGetString(dr, dr.GetOrdinal("intRepairAccNo"));
                            _assettype.strDepreciationCode1 = General.SafeGetString(dr, dr.GetOrdinal("strDepreciationCode1"));
                            // GetBoolean has no DBNull guard, so a NULL flag in the found row
                            // throws and the lookup fails through the catch block.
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
                        }
                        return _assettype;
                    }
                }
            }
            catch (System.Exception e)
            {
                General.CloseConnection();
                throw e;
            }
        }
    }
}
