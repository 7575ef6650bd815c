/*
 * Saves and searches inventory image rows through two stored procedures. Saving sends a whole
 * DataTable in one call, while searching adds only the filters that are set and maps each result
 * row into an InvImage. Each method opens its own connection through General.OpenConnection and
 * calls General.CloseConnection before rethrowing any exception.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Data;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region <<InvImgae>>

        public void InvImage_Save(DataTable tblInvImg)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prInvImage_Save", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // The whole table goes as one structured (table-valued) parameter, so its
                        // columns must match the table type the procedure expects, and all rows
                        // travel in a single round trip.
                        cmd.Parameters.AddWithValue("@tvpTblInvImage", tblInvImg).SqlDbType = SqlDbType.Structured;
                        cmd.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception ex)
            {
                // By this point the using blocks have already disposed the command and connection,
                // since they sit inside the try.
                General.CloseConnection();
                throw ex;
            }
        }

        public List<InvImage> InvImage_Search(InvImage _invImage)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prInvImg_Search", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;

                        // A filter is added only when its value is set, so an InvImage with
                        // nothing set sends no parameters and the procedure's own defaults decide
                        // which rows come back.
                        if (_invImage.imageID.HasValue) { cmd.Parameters.AddWithValue("@Image_ID", _invImage.imageID); }
                        if (_invImage.strPartNumber != null) { cmd.Parameters.AddWithValue("@strPartNumber", _invImage.strPartNumber); }
                        if (_invImage.isDefaultImage != null) { cmd.Parameters.AddWithValue("@bitDefaultImage", _invImage.isDefaultImage); }

                        SqlDataReader dr = cmd.ExecuteReader();

                        List<InvImage> _invImgList = new List<InvImage>();

                        while (dr.Read())
                        {
                            InvImage invImg = new InvImage();
                            // A NULL Image_ID becomes 0 rather than null.
                            invImg.imageID = General.SafeGetInt32(dr, dr.GetOrdinal("Image_ID")) != null ? General.SafeGetInt32(dr, dr.GetOrdinal("Image_ID")) : 0;
                            invImg.strPartNumber = General.SafeGetString(dr, dr.GetOrdinal("strPartNumber"));
                            // DBNull becomes null, so callers can tell a missing image from an
                            // empty byte array.
                            invImg.imageData = dr.GetValue(dr.GetOrdinal("imgData")) == DBNull.Value ? null : (byte[])dr.GetValue(dr.GetOrdinal("imgData"));
                            invImg.isDefaultImage = General.SafeGetInt64(dr, dr.GetOrdinal("bitDefaultImage"));

                            _invImgList.Add(invImg);
                        }
                        // The reader is closed before the list is returned, and the connection is
                        // disposed when the using block exits.
                        dr.Close();
                        dr = null;
                        return _invImgList;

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
