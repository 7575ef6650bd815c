/*
 * Deletes one asset type by passing its code to the stored procedure prAssetTypes_Delete. The
 * value ExecuteScalar returns is discarded, and on any failure the method calls
 * General.CloseConnection and rethrows.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using System.Windows.Forms;

namespace Palladium.DAL
{
    public partial class DAL
    {

        public void AssetTypes_Delete(string strCode)
        {
            try
            {
                using (SqlConnection cnn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand mcmd = new SqlCommand("prAssetTypes_Delete", cnn))
                    {
                        mcmd.CommandType = System.Data.CommandType.StoredProcedure;
                        mcmd.Parameters.AddWithValue("strCode", strCode);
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
