/*
 * Saves a sub-asset record by sending its asset code and sub-asset code to the stored procedure
 * prAssetsSub_Save. Each code is sent only when it is not null, so an omitted code falls back to
 * the procedure's default for that parameter. The ExecuteScalar result is discarded, and any
 * failure calls General.CloseConnection and is rethrown.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using System.Windows.Forms;

namespace Palladium.DAL
{
    public partial class DAL
    {

        public void AssetsSub_Save(AssetsSub _assetsSub)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand mcmd = new SqlCommand("prAssetsSub_Save", cnn))
                    {
                        mcmd.CommandType = System.Data.CommandType.StoredProcedure;
                        if (_assetsSub.strAssetCode != null) { mcmd.Parameters.AddWithValue("strAssetCode", _assetsSub.strAssetCode); }
                        if (_assetsSub.strSubAssetCode != null) { mcmd.Parameters.AddWithValue("strSubAssetCode", _assetsSub.strSubAssetCode); }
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
