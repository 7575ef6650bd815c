/*
 * Saves an AssetType by passing its fields as parameters to the stored procedure
 * prAssetTypes_Save. Whether that inserts or updates is decided inside the procedure, not here.
 * Only fields that are not null become parameters, so a field that is absent falls back to that
 * parameter's default in the procedure. The connection and command exist only for the call, and
 * any failure calls General.CloseConnection before the exception is rethrown.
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
        /// AssetTypes_Search builds its parameters from the same list of fields. A new AssetType
        /// field therefore has to be added here, to the parameter list in AssetTypes_Search, and to
        /// the row readers in AssetTypes_Search and AssetTypes_Select before it will round-trip.
        /// </summary>
        public void AssetTypes_Save(AssetType _assetTypes)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand mcmd = new SqlCommand("prAssetTypes_Save", cnn))
                    {
                        mcmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // Each parameter is named after its property. A null field is left out
                        // completely rather than sent as NULL, and SQL Server then uses the
                        // procedure's default for that parameter or fails the call if the
                        // parameter has none. For example, saving with only strDescription null
                        // sends every other parameter and leaves out strDescription.
                        if (_assetTypes.strCode != null) { mcmd.Parameters.AddWithValue("strCode", _assetTypes.strCode); }
                        if (_assetTypes.strDescription != null) { mcmd.Parameters.AddWithValue("strDescription", _assetTypes.strDescription); }
                        if (_assetTypes.intDepAccNo != null) { mcmd.Parameters.AddWithValue("intDepAccNo", _assetTypes.intDepAccNo); }
                        if (_assetTypes.intExpAccNo != null) { mcmd.Parameters.AddWithValue("intExpAccNo", _assetTypes.intExpAccNo); }
                        if (_assetTypes.intAssetAccNo != null) { mcmd.Parameters.AddWithValue("intAssetAccNo", _assetTypes.intAssetAccNo); }
                        if (_assetTypes.intRepairAccNo != null) { mcmd.Parameters.AddWithValue("intRepairAccNo", _assetTypes.intRepairAccNo); }
                        if (_assetTypes.strDepreciationCode1 != null) { mcmd.Parameters.AddWithValue("strDepreciationCode1", _assetTypes.strDepreciationCode1); }
                        // AddWithValue infers the SQL type from the runtime value, so a boolean
                        // flag goes to the server as bit and a string as nvarchar.
                        if (_assetTypes.blnUpdateGLCode1 != null) { mcmd.Parameters.AddWithValue("blnUpdateGLCode1", _assetTypes.blnUpdateGLCode1); }
                        if (_assetTypes.strDepreciationCode2 != null) { mcmd.Parameters.AddWithValue("strDepreciationCode2", _assetTypes.strDepreciationCode2); }
                        if (_assetTypes.blnUpdateGLCode2 != null) { mcmd.Parameters.AddWithValue("blnUpdateGLCode2", _assetTypes.blnUpdateGLCode2); }
                        if (_assetTypes.strDepreciationCode3 != null) { mcmd.Parameters.AddWithValue("strDepreciationCode3", _assetTypes.strDepreciationCode3); }
                        if (_assetTypes.blnUpdateGLCode3 != null) { mcmd.Parameters.AddWithValue("blnUpdateGLCode3", _assetTypes.blnUpdateGLCode3); }
                        if (_assetTypes.strDepreciationCode4 != null) { mcmd.Parameters.AddWithValue("strDepreciationCode4", _assetTypes.strDepreciationCode4); }
                        if (_assetTypes.blnUpdateGLCode4 != null) { mcmd.Parameters.AddWithValue("blnUpdateGLCode4", _assetTypes.blnUpdateGLCode4); }
                        if (_assetTypes.strDepreciationCode5 != null) { mcmd.Parameters.AddWithValue("strDepreciationCode5", _assetTypes.strDepreciationCode5); }
                        if (_assetTypes.blnUpdateGLCode5 != null) { mcmd.Parameters.AddWithValue("blnUpdateGLCode5", _assetTypes.blnUpdateGLCode5); }
                        if (_assetTypes.bitInactive != null) { mcmd.Parameters.AddWithValue("bitInactive", _assetTypes.bitInactive); }
                        if (_assetTypes.blnNBVDisplay1 != null) { mcmd.Parameters.AddWithValue("blnNBVDisplay1", _assetTypes.blnNBVDisplay1); }
                        if (_assetTypes.blnNBVDisplay2 != null) { mcmd.Parameters.AddWithValue("blnNBVDisplay2", _assetTypes.blnNBVDisplay2); }
                        if (_assetTypes.blnNBVDisplay3 != null) { mcmd.Parameters.AddWithValue("blnNBVDisplay3", _assetTypes.blnNBVDisplay3); }
                        if (_assetTypes.blnNBVDisplay4 != null) { mcmd.Parameters.AddWithValue("blnNBVDisplay4", _assetTypes.blnNBVDisplay4); }
                        if (_assetTypes.blnNBVDisplay5 != null) { mcmd.Parameters.AddWithValue("blnNBVDisplay5", _assetTypes.blnNBVDisplay5); }
                        if (_assetTypes.strProfitLossOnSaleAccNo != null) { mcmd.Parameters.AddWithValue("strProfitLossOnSaleAccNo", _assetTypes.strProfitLossOnSaleAccNo); }
                        // ExecuteScalar runs the procedure and its first-column result, if there
                        // is one, is discarded. Success shows only in the method returning without
                        // an exception.
                        mcmd.ExecuteScalar();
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
