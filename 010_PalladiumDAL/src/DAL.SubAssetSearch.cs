/*
 * Searches sub-asset records through the stored procedure prAssetsSub_Search, using the non-null
 * codes of a filter AssetsSub as parameters, and maps each row into a new AssetsSub. With both
 * codes null, no parameters are sent and the procedure's defaults decide what matches. An empty
 * result gives an empty list. The reader is closed before the connection is disposed, and any
 * failure calls General.CloseConnection and is rethrown.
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

        public List<AssetsSub> AssetsSub_Search(AssetsSub _assetsSub)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prAssetsSub_Search", cnn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        if (_assetsSub.strAssetCode != null) { cmd.Parameters.AddWithValue("strAssetCode", _assetsSub.strAssetCode); }
                        if (_assetsSub.strSubAssetCode != null) { cmd.Parameters.AddWithValue("strSubAssetCode", _assetsSub.strSubAssetCode); }
                        SqlDataReader dr = cmd.ExecuteReader();
                        List<AssetsSub> assetssub = new List<AssetsSub>();
                        while (dr.Read())
                        {
                            // Each row becomes a new object, so the filter passed in is never
                            // changed and the returned entries share no state with it.
                            AssetsSub _asset = new AssetsSub();
                            _asset.strAssetCode = General.SafeGetString(dr, dr.GetOrdinal("strAssetCode"));
                            _asset.strSubAssetCode = General.SafeGetString(dr, dr.GetOrdinal("strSubAssetCode"));

                            assetssub.Add(_asset);
                        }
                        dr.Close();
                        dr = null;
                        return assetssub;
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
