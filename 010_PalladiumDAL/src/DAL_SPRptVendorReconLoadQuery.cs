/*
 * Runs the SPRptVendorReconLoadQuery report procedure for a reconciliation date and returns its
 * first result table.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// The reconciliation date and the reconciled flag (false by default) are always sent. The
        /// vendor number is sent only when it is not blank.
        /// </summary>
        public DataTable ucRptVendorReconLoadQuery_1( DateTime dteReconDate, string strVendorNo="", bool blnIsReconciled= false)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPRptVendorReconLoadQuery", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@dteReconDate", dteReconDate);
                        if (!string.IsNullOrWhiteSpace(strVendorNo))
                            cmd.Parameters.AddWithValue("@strVendorNo", strVendorNo);
                        cmd.Parameters.AddWithValue("@IsReconciled", blnIsReconciled);
                        

                        var sda = new SqlDataAdapter();
                        sda.SelectCommand = cmd;
                        var ds = new DataSet();
                        try
                        {
                            sda.Fill(ds);
                            // Only the first table is returned; if no result set comes back,
                            // Tables[0] throws.
                            return ds.Tables[0];

                        }
                        catch (SqlException)
                        {
                            throw;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Both SQL and other errors end here, where General.CloseConnection runs before
                // the exception is rethrown.
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
