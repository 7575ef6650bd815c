/*
 * Searches item segment setups through the prItemSegmentSetup_Search procedure, using the fields
 * of the passed ItemSegmentSetup as optional filters. Each non-null field becomes a parameter, and
 * each returned row is mapped into a new ItemSegmentSetup that is added to an
 * ItemSegmentSetupList.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        public ItemSegmentSetupList ItemSegmentSetup_Search_Binding(ItemSegmentSetup itemSegmentSetup)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prItemSegmentSetup_Search", connection))
                    {
                        command.CommandType = CommandType.StoredProcedure;
                        // Only non-null fields are sent, so a filter left null is left out of the
                        // call, while an empty strCode is still sent because only null is checked.
                        if (itemSegmentSetup.intSegmentSetupId != null)
                        {
                            command.Parameters.AddWithValue("intSegmentSetupId", itemSegmentSetup.intSegmentSetupId);
                        }
                        if (itemSegmentSetup.intSegmentId != null)
                        {
                            command.Parameters.AddWithValue("intSegmentId", itemSegmentSetup.intSegmentId);
                        }
                        if (itemSegmentSetup.strCode != null)
                        {
                            command.Parameters.AddWithValue("strCode", itemSegmentSetup.strCode);
                        }
                        if (itemSegmentSetup.strDescription != null)
                        {
                            command.Parameters.AddWithValue("strDescription", itemSegmentSetup.strDescription);
                        }
                        if (itemSegmentSetup.strInvNumConv != null)
                        {
                            command.Parameters.AddWithValue("strInvNumConv", itemSegmentSetup.strInvNumConv);
                        }
                        // The reader is closed explicitly after the loop rather than by a using
                        // block.
                        SqlDataReader sqlReader = command.ExecuteReader();
                        ItemSegmentSetupList itemSegmentSetupList = new ItemSegmentSetupList();
                        // With no matching rows the loop never runs and an empty list is returned.
                        while (sqlReader.Read())
                        {
                            ItemSegmentSetup itemSegmentsSetup = new ItemSegmentSetup();
                            // If the helper returns null the field becomes 0; otherwise the helper
                            // is called a second time for the same column and that value is
                            // stored.
                            itemSegmentsSetup.intSegmentSetupId = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSegmentSetupId")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSegmentSetupId"));
                            itemSegmentsSetup.intSegmentId = General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSegmentId")) == null ? 0 : General.SafeGetInt32(sqlReader, sqlReader.GetOrdinal("intSegmentId"));
                            itemSegmentsSetup.strCode = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strCode"));
                            itemSegmentsSetup.strDescription = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strDescription"));
                            itemSegmentsSetup.strInvNumConv = General.SafeGetString(sqlReader, sqlReader.GetOrdinal("strInvNumConv"));
                            itemSegmentSetupList.Add(itemSegmentsSetup);
                        }
                        sqlReader.Close();
                        sqlReader = null;
                        return itemSegmentSetupList;
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                // Any connection from the using block is already disposed here; the exception is
                // rethrown after General.CloseConnection.
                throw ex;
            }
        }
    }
}
