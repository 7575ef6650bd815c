/*
 * Saves, deletes and searches item segment setup rows, and saves item segment format setups, all
 * through stored procedures. The save and search methods add a parameter only for properties that
 * are not null, so the procedure receives just the fields that were set. One save overload and the
 * delete and search methods open their own connection. The other save overload and
 * ItemSegmentFormatSetup_Save run on a connection and transaction the caller passes in, so several
 * saves can share one transaction. Search results come back as a BindingList.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.ComponentModel;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Saves one segment setup on its own connection, passing the previous number convention as
        /// strOldInvNumConv when it is given.
        /// </summary>
        public void ItemSegmentSetup_Save(ItemSegmentSetup itemSegmentSetup, string strOldInvNumConv)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prItemSegmentSetup_Save", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        // Each property is nullable; a null property means "not sent" rather than
                        // "send NULL".
                        if (itemSegmentSetup.intSegmentSetupId != null)
                        {
                            cmd.Parameters.AddWithValue("intSegmentSetupId", itemSegmentSetup.intSegmentSetupId);
                        }
                        if (itemSegmentSetup.intSegmentId != null)
                        {
                            cmd.Parameters.AddWithValue("intSegmentId", itemSegmentSetup.intSegmentId);
                        }
                        if (itemSegmentSetup.strCode != null)
                        {
                            cmd.Parameters.AddWithValue("strCode", itemSegmentSetup.strCode);
                        }
                        if (itemSegmentSetup.strDescription != null)
                        {
                            cmd.Parameters.AddWithValue("strDescription", itemSegmentSetup.strDescription);
                        }
                        if (itemSegmentSetup.strInvNumConv != null)
                        {
                            cmd.Parameters.AddWithValue("strInvNumConv", itemSegmentSetup.strInvNumConv);
                        }
                        if (strOldInvNumConv != null)
                        {
                            cmd.Parameters.AddWithValue("strOldInvNumConv", strOldInvNumConv);
                        }

                        // Only the procedure's side effect is used; the value ExecuteScalar
                        // returns is discarded.
                        cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                // General.CloseConnection is called only in the overloads that opened their own
                // connection.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Same parameters as the other overload, but it runs on the caller's connection and
        /// transaction. stroldSegmentFormat is sent under the name strOldInvNumConv.
        /// </summary>
        public void ItemSegmentSetup_Save(ItemSegmentSetup itemSegmentSetup, string stroldSegmentFormat, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                using (SqlCommand cmd = new SqlCommand("prItemSegmentSetup_Save", connection, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;

                    if (itemSegmentSetup.intSegmentSetupId != null)
                    {
                        cmd.Parameters.AddWithValue("intSegmentSetupId", itemSegmentSetup.intSegmentSetupId);
                    }
                    if (itemSegmentSetup.intSegmentId != null)
                    {
                        cmd.Parameters.AddWithValue("intSegmentId", itemSegmentSetup.intSegmentId);
                    }
                    if (itemSegmentSetup.strCode != null)
                    {
                        cmd.Parameters.AddWithValue("strCode", itemSegmentSetup.strCode);
                    }
                    if (itemSegmentSetup.strDescription != null)
                    {
                        cmd.Parameters.AddWithValue("strDescription", itemSegmentSetup.strDescription);
                    }
                    if (itemSegmentSetup.strInvNumConv != null)
                    {
                        cmd.Parameters.AddWithValue("strInvNumConv", itemSegmentSetup.strInvNumConv);
                    }
                    if (stroldSegmentFormat != null)
                    {
                        cmd.Parameters.AddWithValue("strOldInvNumConv", stroldSegmentFormat);
                    }

                    cmd.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                // The exception goes back without General.CloseConnection, because the caller owns
                // the connection and decides about the transaction.
                throw ex;
            }
        }

        /// <summary>
        /// Saves a number format setup holding up to four segments. Each segment has enabled,
        /// checked, name, attribute and places values, and there are also the type, hyphen,
        /// inactive, default and number-type settings. Every null property is skipped. For example,
        /// a setup that fills only segment 1 sends no Seg2 to Seg4 parameters at all.
        /// </summary>
        public void ItemSegmentFormatSetup_Save(ItemSegmentFormatSetup itemSegmentFormatSetup, string strOldInvNumConv, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                using (SqlCommand cmd = new SqlCommand("prItemSegmentFormatSetup_Save", connection, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;

                    if (itemSegmentFormatSetup.strInvNumConv != null)
                    {
                        cmd.Parameters.AddWithValue("strInvNumConv", itemSegmentFormatSetup.strInvNumConv);
                    }
                    if (itemSegmentFormatSetup.strDesc != null)
                    {
                        cmd.Parameters.AddWithValue("strDesc", itemSegmentFormatSetup.strDesc);
                    }
                    if (itemSegmentFormatSetup.intType != null)
                    {
                        cmd.Parameters.AddWithValue("intType", itemSegmentFormatSetup.intType);
                    }
                    if (itemSegmentFormatSetup.bitAllowHyphens != null)
                    {
                        cmd.Parameters.AddWithValue("bitAllowHyphens", itemSegmentFormatSetup.bitAllowHyphens);
                    }
                    if (itemSegmentFormatSetup.bitSeg1Enabled != null)
                    {
                        cmd.Parameters.AddWithValue("bitSeg1Enabled", itemSegmentFormatSetup.bitSeg1Enabled);
                    }
                    if (itemSegmentFormatSetup.bitSeg1Checked != null)
                    {
                        cmd.Parameters.AddWithValue("bitSeg1Checked", itemSegmentFormatSetup.bitSeg1Checked);
                    }
                    if (itemSegmentFormatSetup.strSeg1Name != null)
                    {
                        cmd.Parameters.AddWithValue("strSeg1Name", itemSegmentFormatSetup.strSeg1Name);
                    }
                    if (itemSegmentFormatSetup.intSeg1Attribute != null)
                    {
                        cmd.Parameters.AddWithValue("intSeg1Attribute", itemSegmentFormatSetup.intSeg1Attribute);
                    }
                    if (itemSegmentFormatSetup.intSeg1Places != null)
                    {
                        cmd.Parameters.AddWithValue("intSeg1Places", itemSegmentFormatSetup.intSeg1Places);
                    }
                    if (itemSegmentFormatSetup.bitSeg2Enabled != null)
                    {
                        cmd.Parameters.AddWithValue("bitSeg2Enabled", itemSegmentFormatSetup.bitSeg2Enabled);
                    }
                    if (itemSegmentFormatSetup.bitSeg2Checked != null)
                    {
                        cmd.Parameters.AddWithValue("bitSeg2Checked", itemSegmentFormatSetup.bitSeg2Checked);
                    }
                    if (itemSegmentFormatSetup.strSeg2Name != null)
                    {
                        cmd.Parameters.AddWithValue("strSeg2Name", itemSegmentFormatSetup.strSeg2Name);
                    }
                    if (itemSegmentFormatSetup.intSeg2Attribute != null)
                    {
                        cmd.Parameters.AddWithValue("intSeg2Attribute", itemSegmentFormatSetup.intSeg2Attribute);
                    }
                    if (itemSegmentFormatSetup.intSeg2Places != null)
                    {
                        cmd.Parameters.AddWithValue("intSeg2Places", itemSegmentFormatSetup.intSeg2Places);
                    }
                    if (itemSegmentFormatSetup.bitSeg3Enabled != null)
                    {
                        cmd.Parameters.AddWithValue("bitSeg3Enabled", itemSegmentFormatSetup.bitSeg3Enabled);
                    }
                    if (itemSegmentFormatSetup.bitSeg3Checked != null)
                    {
                        cmd.Parameters.AddWithValue("bitSeg3Checked", itemSegmentFormatSetup.bitSeg3Checked);
                    }
                    if (itemSegmentFormatSetup.strSeg3Name != null)
                    {
                        cmd.Parameters.AddWithValue("strSeg3Name", itemSegmentFormatSetup.strSeg3Name);
                    }
                    if (itemSegmentFormatSetup.intSeg3Attribute != null)
                    {
                        cmd.Parameters.AddWithValue("intSeg3Attribute", itemSegmentFormatSetup.intSeg3Attribute);
                    }
                    if (itemSegmentFormatSetup.intSeg3Places != null)
                    {
                        cmd.Parameters.AddWithValue("intSeg3Places", itemSegmentFormatSetup.intSeg3Places);
                    }
                    if (itemSegmentFormatSetup.bitSeg4Enabled != null)
                    {
                        cmd.Parameters.AddWithValue("bitSeg4Enabled", itemSegmentFormatSetup.bitSeg4Enabled);
                    }
                    if (itemSegmentFormatSetup.bitSeg4Checked != null)
                    {
                        cmd.Parameters.AddWithValue("bitSeg4Checked", itemSegmentFormatSetup.bitSeg4Checked);
                    }
                    if (itemSegmentFormatSetup.strSeg4Name != null)
                    {
                        cmd.Parameters.AddWithValue("strSeg4Name", itemSegmentFormatSetup.strSeg4Name);
                    }
                    if (itemSegmentFormatSetup.intSeg4Attribute != null)
                    {
                        cmd.Parameters.AddWithValue("intSeg4Attribute", itemSegmentFormatSetup.intSeg4Attribute);
                    }
                    if (itemSegmentFormatSetup.intSeg4Places != null)
                    {
                        cmd.Parameters.AddWithValue("intSeg4Places", itemSegmentFormatSetup.intSeg4Places);
                    }
                    if (itemSegmentFormatSetup.bitInactive != null)
                    {
                        cmd.Parameters.AddWithValue("bitInactive", itemSegmentFormatSetup.bitInactive);
                    }
                    if (itemSegmentFormatSetup.bitDefault != null)
                    {
                        cmd.Parameters.AddWithValue("bitDefault", itemSegmentFormatSetup.bitDefault);
                    }
                    if (itemSegmentFormatSetup.intNumberType != null)
                    {
                        cmd.Parameters.AddWithValue("intNumberType", itemSegmentFormatSetup.intNumberType);
                    }
                    if (strOldInvNumConv != null)
                    {
                        cmd.Parameters.AddWithValue("strOldInvNumConv", strOldInvNumConv);
                    }

                    cmd.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes one segment setup by id on its own connection; the id is always sent.
        /// </summary>
        public void ItemSegmentSetup_Delete(int intSegmentSetupId)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prItemSegmentSetup_Delete", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("intSegmentSetupId", intSegmentSetupId);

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
        /// Uses the non-null properties of itemSegmentSetup as search criteria for
        /// prItemSegmentSetup_Search and maps each returned row into a new ItemSegmentSetup. An
        /// empty result gives an empty list.
        /// </summary>
        public BindingList<ItemSegmentSetup> ItemSegmentSetup_Search(ItemSegmentSetup itemSegmentSetup)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prItemSegmentSetup_Search", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        if (itemSegmentSetup.intSegmentSetupId != null)
                        {
                            cmd.Parameters.AddWithValue("intSegmentSetupId", itemSegmentSetup.intSegmentSetupId);
                        }
                        if (itemSegmentSetup.intSegmentId != null)
                        {
                            cmd.Parameters.AddWithValue("intSegmentId", itemSegmentSetup.intSegmentId);
                        }
                        if (itemSegmentSetup.strCode != null)
                        {
                            cmd.Parameters.AddWithValue("strCode", itemSegmentSetup.strCode);
                        }
                        if (itemSegmentSetup.strDescription != null)
                        {
                            cmd.Parameters.AddWithValue("strDescription", itemSegmentSetup.strDescription);
                        }
                        if (itemSegmentSetup.strInvNumConv != null)
                        {
                            cmd.Parameters.AddWithValue("strInvNumConv", itemSegmentSetup.strInvNumConv);
                        }


                        SqlDataReader reader = cmd.ExecuteReader();
                        BindingList<ItemSegmentSetup> itemSegmentSetupList = new BindingList<ItemSegmentSetup>();
                        while (reader.Read())
                        {
                            ItemSegmentSetup item = new ItemSegmentSetup();
                            // Each id is read twice, and a NULL id becomes 0. For example, a row
                            // whose intSegmentId is NULL yields intSegmentId = 0, while a value of
                            // 5 stays 5.
                            item.intSegmentSetupId = (General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId")) == null) ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentSetupId"));
                            item.intSegmentId = General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intSegmentId"));
                            item.strCode = General.SafeGetString(reader, reader.GetOrdinal("strCode"));
                            item.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                            // Text columns go through SafeGetString.
                            item.strInvNumConv = General.SafeGetString(reader, reader.GetOrdinal("strInvNumConv"));
                            
                            itemSegmentSetupList.Add(item);
                        }
                        reader.Close();
                        reader = null;
                        return itemSegmentSetupList;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }
    }
}
