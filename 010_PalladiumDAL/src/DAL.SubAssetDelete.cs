/*
 * Deletes the sub-asset record identified by an asset code and a sub-asset code, passing both to
 * the stored procedure prAssetsSub_Delete. The procedure decides which rows those codes remove.
 * The ExecuteScalar result is discarded, and any failure calls General.CloseConnection and is
 * rethrown.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using System.Windows.Forms;

namespace Palladium.DAL
{
    public partial class DAL
    {

        public void AssetsSub_Delete(string strAssetCode, string strSubAssetCode)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand mcmd = new SqlCommand("prAssetsSub_Delete", cnn))
                    {
                        mcmd.CommandType = System.Data.CommandType.StoredProcedure;
                        mcmd.Parameters.AddWithValue("strAssetCode", strAssetCode);
                        mcmd.Parameters.AddWithValue("strSubAssetCode", strSubAssetCode);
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
