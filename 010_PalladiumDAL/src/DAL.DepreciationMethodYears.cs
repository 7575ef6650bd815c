/*
 * Writes and reads depreciation-method year rows through two stored procedures. Each call opens
 * its own connection with General.OpenConnection and the shared _connectionString field.
 * DepreciationMethodYears_Save sends the record's non-null properties as parameters.
 * DepreciationMethodYears_Search sends the same properties as filters and turns every returned row
 * into a new DepreciationMethodYear. Both methods call General.CloseConnection on any failure and
 * then rethrow, so callers still see the exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Methods - Declaration Section

        /// <summary>
        /// Save the DepreciationMethodYears data
        /// 
        /// </summary>
        public void DepreciationMethodYears_Save(DepreciationMethodYear _depreciationMethodYears)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDepreciationMethodYears_Save", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // Each parameter is added only when its property is not null. A null
                        // property sends no argument at all, so what happens to that column
                        // depends on how prDepreciationMethodYears_Save treats a missing
                        // parameter.
                        if (_depreciationMethodYears.strCode != null)
                        {
                            cmd.Parameters.AddWithValue("strCode", _depreciationMethodYears.strCode);
                        }

                        if (_depreciationMethodYears.intYearNumber != null)
                        {
                            cmd.Parameters.AddWithValue("intYearNumber", _depreciationMethodYears.intYearNumber);
                        }

                        if (_depreciationMethodYears.decPercentage != null)
                        {
                            cmd.Parameters.AddWithValue("decPercentage", _depreciationMethodYears.decPercentage);
                        }
                        // ExecuteScalar runs the procedure and its return value is discarded, so
                        // the only sign of success is that no exception is thrown.
                        cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                // By the time this runs, the using blocks have already disposed cmd and cn;
                // General.CloseConnection is then called and the caught exception is thrown on to
                // the caller.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Search the DepreciationMethodYears data
        /// 
        /// </summary>
        public List<DepreciationMethodYear> DepreciationMethodYears_Search(DepreciationMethodYear _depreciationMethodYears)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDepreciationMethodYears_Search", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        if (_depreciationMethodYears.strCode !=null)
                        {
                            cmd.Parameters.AddWithValue("strCode", _depreciationMethodYears.strCode);
                        }
                        if (_depreciationMethodYears.intYearNumber !=null)
                        {
                            cmd.Parameters.AddWithValue("intYearNumber", _depreciationMethodYears.intYearNumber);
                        }
                        if (_depreciationMethodYears.decPercentage !=null)
                        {
                            cmd.Parameters.AddWithValue("decPercentage", _depreciationMethodYears.decPercentage);
                        }
                        SqlDataReader dr = cmd.ExecuteReader();
                        List<DepreciationMethodYear> depreciationMethodYearsList = new List<DepreciationMethodYear>();
                        while (dr.Read())
                        {
                            DepreciationMethodYear _dr = new DepreciationMethodYear();
                            _dr.strCode = General.SafeGetString(dr, dr.GetOrdinal("strCode"));
                            // SafeGetInt32 is called once for the null test and again for the
                            // value. When it yields null the field gets 0, so a row with a NULL
                            // intYearNumber reads as 0 and a row holding 3 reads as 3.
                            _dr.intYearNumber = General.SafeGetInt32(dr, dr.GetOrdinal("intYearNumber")) == null ? 0 :General.SafeGetInt32(dr, dr.GetOrdinal("intYearNumber"));
                            // GetDecimal has no null guard, so a NULL decPercentage throws and
                            // leaves through the catch below instead of being stored.
                            _dr.decPercentage =  dr.GetDecimal(dr.GetOrdinal("decPercentage"));
                            depreciationMethodYearsList.Add(_dr);
                        }
                        dr.Close();
                        dr = null;
                        return depreciationMethodYearsList;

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
