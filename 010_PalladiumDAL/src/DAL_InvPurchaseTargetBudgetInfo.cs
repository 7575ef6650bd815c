/*
 * Fetches one set of purchase budget figures for an item through a stored procedure and returns
 * them as an InvPurchaseTargetBudgetInfo. The figures are period and year-to-date budget and
 * commitment, plus a description and an approver.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Both date ranges, the item and the two document numbers are always sent. A dept of -1
        /// means the department parameter is left off. Only the first row is read. With no rows, a
        /// new InvPurchaseTargetBudgetInfo is returned with its default values.
        /// </summary>
        public InvPurchaseTargetBudgetInfo CalculatePurchaseTargetBudgetInfo_Select(DateTime periodStartDate, DateTime periodEndDate, DateTime finYearStartDate, DateTime finYearEndDate, string itemName, string docNumber = "", string convertingDocNumber = "", int dept = -1)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prCalculatePurchaseTargetBudgetInfo_Select", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@periodStartDate", periodStartDate);
                        cmd.Parameters.AddWithValue("@periodEndDate", periodEndDate);
                        cmd.Parameters.AddWithValue("@finYearStartDate", finYearStartDate);
                        cmd.Parameters.AddWithValue("@finYearEndDate", finYearEndDate);
                        cmd.Parameters.AddWithValue("@item", itemName);
                        cmd.Parameters.AddWithValue("@docNumber", docNumber);
                        cmd.Parameters.AddWithValue("@convertingDocNumber", convertingDocNumber);

                        if (dept != -1)
                            cmd.Parameters.AddWithValue("@Dept", dept);

                        SqlDataReader reader = cmd.ExecuteReader();

                        InvPurchaseTargetBudgetInfo result = new InvPurchaseTargetBudgetInfo();

                        // Any rows after the first are ignored; the reader is closed when the
                        // connection's using block disposes it.
                        if (reader.Read())
                        {
                            // GetDecimal throws on a NULL value, so the four amount columns must
                            // be non-null decimal columns. The two text fields use SafeGetString.
                            result.PeriodBudget = reader.GetDecimal(reader.GetOrdinal("periodBudget"));
                            result.PeriodCommitment = reader.GetDecimal(reader.GetOrdinal("periodCommitment"));
                            result.YearToDateBudget = reader.GetDecimal(reader.GetOrdinal("yearToDateBudget"));
                            result.YearToDateCommitment = reader.GetDecimal(reader.GetOrdinal("yearToDateCommitment"));
                            result.Description = General.SafeGetString(reader, reader.GetOrdinal("description"));
                            result.ApprovedBy = General.SafeGetString(reader, reader.GetOrdinal("approvedBy"));
                        }

                        return result;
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
