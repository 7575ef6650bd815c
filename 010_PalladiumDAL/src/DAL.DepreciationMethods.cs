/*
 * Wraps the stored procedures for the depreciation method table, plus one that deletes a single
 * year row of a method. Each call opens its own connection through General.OpenConnection with
 * _connectionString, builds a stored-procedure command, then either runs it or reads the result
 * rows into DepreciationMethod objects. Writes and the template search send only the properties
 * that are set. On reading, NULL integer columns are turned into 0 through SafeGetInt32, while
 * decimal and boolean columns are read directly and so must not be NULL. On any exception each
 * method calls General.CloseConnection and rethrows, so callers only ever see a result or an
 * exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace Palladium.DAL
{
    public partial class DAL
    {
                        #region DepMethods Table

        /// <summary>
        /// Deletes a depreciation method by code. Any year rows under the same code are removed
        /// separately, through DepreciationMethodYears_Delete.
        /// </summary>
        public void DepreciationMethods_Delete(string strCode)
        {
            try
            {
                // The nested using blocks dispose the command and the connection on both success
                // and failure, so a connection is held only for the length of one call.
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                  
                    using (SqlCommand command = new SqlCommand("prDepreciationMethods_Delete", connection))
                    {

                        #region command stuff

                        command.CommandType = CommandType.StoredProcedure;

                        // strCode is added even when it is null, and it is not converted to
                        // DBNull.Value.
                        command.Parameters.AddWithValue("strCode", strCode);

                        #endregion

                        // ExecuteScalar only runs the procedure; the first value of any result set
                        // is discarded. A code that matches nothing therefore completes without an
                        // error here.
                        command.ExecuteScalar();

                    }

                }
            }
            catch (Exception ex)
            {
                // This closes the connection held by the General helper, not the local one, which
                // the using block has already disposed by the time the catch runs.
                General.CloseConnection();
                // throw ex rethrows the same exception object, but its stack trace now starts at
                // this line.
                throw ex;
            }

        }
        /// <summary>
        /// Only non-null properties become parameters, so unset fields fall back to the procedure's
        /// defaults.
        /// </summary>
        public void DepreciationMethods_Save(DepreciationMethod _depreciationMethods)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                  
                    using (SqlCommand command = new SqlCommand("prDepreciationMethods_Save", connection))
                    {

                        #region command stuff

                        command.CommandType = CommandType.StoredProcedure;
                        // Nothing here requires strCode to be set; a method with a null code
                        // reaches the procedure without a strCode parameter at all.
                        if (_depreciationMethods.strCode != null)
                        {
                            command.Parameters.AddWithValue("strCode", _depreciationMethods.strCode);
                        }
                        if (_depreciationMethods.strDescription != null)
                        {
                            command.Parameters.AddWithValue("strDescription", _depreciationMethods.strDescription);
                        }
                        if (_depreciationMethods.intCalculationMethod != null)
                        {
                            command.Parameters.AddWithValue("intCalculationMethod", _depreciationMethods.intCalculationMethod);
                        }
                        
                        if (_depreciationMethods.decPercentage != null)
                        {
                            command.Parameters.AddWithValue("decPercentage", _depreciationMethods.decPercentage);
                        }

                        // Each optional field is checked on its own, so a partly filled object
                        // sends only the fields it has; for example, setting only strCode and
                        // bitInactive sends two parameters.
                        if (_depreciationMethods.intYears != null)
                        {
                            command.Parameters.AddWithValue("intYears", _depreciationMethods.intYears);
                        }
               
                        if (_depreciationMethods.decIniPercentage != null)
                        {
                            command.Parameters.AddWithValue("decIniPercentage", _depreciationMethods.decIniPercentage);
                        }
               
                        // An unset bitInactive is left out rather than sent as false, so the
                        // procedure's own default decides the inactive flag.
                        if (_depreciationMethods.bitInactive != null)
                        {
                            command.Parameters.AddWithValue("bitInactive", _depreciationMethods.bitInactive);
                        }

                        #endregion
                        
                        // The procedure's return value is thrown away, so a caller gets no key or
                        // row count back from a save.
                        command.ExecuteScalar();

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
        /// Template search: each non-null property of the argument narrows the result.
        /// </summary>
        public List<DepreciationMethod> DepreciationMethods_Search(DepreciationMethod _depreciationMethods)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prDepreciationMethods_Search", connection))
                    {

                        #region command stuff

                        command.CommandType = CommandType.StoredProcedure;

                        // Parameter names must match the procedure's parameter names exactly, and
                        // AddWithValue infers each SQL type from the runtime value passed.
                        if (_depreciationMethods.strCode != null)
                        {
                            command.Parameters.AddWithValue("strCode", _depreciationMethods.strCode);
                        }

                        if (_depreciationMethods.strDescription != null)
                        {
                            command.Parameters.AddWithValue("strDescription", _depreciationMethods.strDescription);
                        }

                        if (_depreciationMethods.intCalculationMethod != null)
                        {
                            command.Parameters.AddWithValue("intCalculationMethod", _depreciationMethods.intCalculationMethod);
                        }

                        if (_depreciationMethods.decPercentage != null)
                        {
                            command.Parameters.AddWithValue("decPercentage", _depreciationMethods.decPercentage);
                        }

                        if (_depreciationMethods.intYears != null)
                        {
                            command.Parameters.AddWithValue("intYears", _depreciationMethods.intYears);
                        }

                        if (_depreciationMethods.decIniPercentage != null)
                        {
                            command.Parameters.AddWithValue("decIniPercentage", _depreciationMethods.decIniPercentage);
                        }

                        if (_depreciationMethods.bitInactive != null)
                        {
                            command.Parameters.AddWithValue("bitInactive", _depreciationMethods.bitInactive);
                        }

                       
                        // The reader uses default behaviour, so the connection stays busy with
                        // this reader until it is closed below.
                        SqlDataReader sqlReader1 = command.ExecuteReader();
                        
                        List<DepreciationMethod> returnList = new List<DepreciationMethod>();
                        
                        while (sqlReader1.Read())
                        {

                            DepreciationMethod trans = new DepreciationMethod();

                            // Columns are looked up by name on every row. GetOrdinal throws
                            // IndexOutOfRangeException if the procedure stops returning a column
                            // with that name.
                            trans.strCode = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strCode"));
                            trans.strDescription = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strDescription"));
                            // SafeGetInt32 is called twice, once for the null test and once for
                            // the value. A NULL calculation method becomes 0, while a stored 3
                            // stays 3, so 0 cannot be told apart from a missing value.
                            trans.intCalculationMethod = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intCalculationMethod")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intCalculationMethod")));
                            // GetDecimal throws on a NULL column, so decPercentage, intYears and
                            // decIniPercentage must all be non-NULL in every returned row.
                            trans.decPercentage = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decPercentage"));
                            // intYears is read here with GetDecimal, while Select and SelectAll
                            // read it with SafeGetInt32. The two reads can behave differently
                            // depending on the column's SQL type.
                            trans.intYears = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("intYears"));
                            trans.decIniPercentage = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decIniPercentage"));
                            // GetBoolean also throws on NULL, so any row with a NULL bitInactive
                            // stops the whole search with an exception.
                            trans.bitInactive = sqlReader1.GetBoolean(sqlReader1.GetOrdinal("bitInactive"));

                            returnList.Add(trans);
                        }

                        // The reader is closed before returning. When no row matches, the list
                        // comes back empty rather than null.
                        sqlReader1.Close();
                        sqlReader1 = null;

                        return returnList;
                        #endregion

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
        /// When no row matches, an empty DepreciationMethod is returned instead of null. Callers
        /// must check strCode to tell whether the code was found.
        /// </summary>
        public DepreciationMethod DepreciationMethods_Select(string strCode)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prDepreciationMethods_Select", connection))
                    {

                        #region command stuff

                        command.CommandType = CommandType.StoredProcedure;

                        // Unlike Save, the code is always sent here, even when it is null.
                        command.Parameters.AddWithValue("strCode", strCode);


                        // This reader is never closed explicitly and is left to the connection's
                        // disposal.
                        SqlDataReader sqlReader1 = command.ExecuteReader();

                        DepreciationMethod trans = new DepreciationMethod();

                        // Only the first row is read; any further rows the procedure returns for
                        // this code are ignored.
                        if (sqlReader1.Read())
                        {
                            trans.strCode = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strCode"));
                            trans.strDescription = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strDescription"));
                            trans.intCalculationMethod = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intCalculationMethod")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intCalculationMethod")));
                            trans.decPercentage = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decPercentage"));
                            // intYears is read with SafeGetInt32 and a 0 fallback here, so a NULL
                            // year count comes back as 0.
                            trans.intYears = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intYears")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intYears")));
                            trans.decIniPercentage = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decIniPercentage"));
                            // The decimal and boolean reads throw on NULL exactly as in the
                            // search, so a NULL percentage or flag on the matched row turns a hit
                            // into an exception.
                            trans.bitInactive = sqlReader1.GetBoolean(sqlReader1.GetOrdinal("bitInactive"));

                        }
                        // When Read finds no row, trans still holds the defaults of a new
                        // DepreciationMethod.
                        return trans;
                        #endregion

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
        /// Returns every row the procedure yields, in the order it yields them. No parameters are
        /// sent, and each row is mapped the same way as in Select.
        /// </summary>
        public List<DepreciationMethod> DepreciationMethods_SelectAll()
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prDepreciationMethods_SelectAll", connection))
                    {

                        #region command stuff

                        command.CommandType = CommandType.StoredProcedure;

                        // The reader is walked to the end before being closed, so the whole result
                        // is loaded into memory.
                        SqlDataReader sqlReader1 = command.ExecuteReader();

                        List<DepreciationMethod> returnList = new List<DepreciationMethod>();

                        while (sqlReader1.Read())
                        {

                            DepreciationMethod trans = new DepreciationMethod();

                            trans.strCode = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strCode"));
                            trans.strDescription = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strDescription"));
                            trans.intCalculationMethod = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intCalculationMethod")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intCalculationMethod")));
                            trans.decPercentage = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decPercentage"));
                            // As in Select, a NULL year count becomes 0, which matches a stored 0.
                            trans.intYears = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intYears")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intYears")));
                            trans.decIniPercentage = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decIniPercentage"));
                            trans.bitInactive = sqlReader1.GetBoolean(sqlReader1.GetOrdinal("bitInactive"));

                            returnList.Add(trans);
                        }

                        // An empty table gives an empty list, not null.
                        sqlReader1.Close();
                        sqlReader1 = null;

                        return returnList;
                        #endregion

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
        /// Free-text search over code or description. Inactive methods are returned only when
        /// _blnIncludeInactive is true, and that filtering is done in the procedure.
        /// </summary>
        public List<DepreciationMethod> DepreciationMethods_Search(string _strCodeOrDesc, bool _blnIncludeInactive)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand command = new SqlCommand("prDepreciationMethods_SearchParamWise", connection))
                    {

                        #region command stuff

                        command.CommandType = CommandType.StoredProcedure;

                        // Parameter names carry an "@" here but not elsewhere; SqlClient accepts
                        // both forms.
                        command.Parameters.AddWithValue("@bitIncludeInactive", _blnIncludeInactive);
                                               
                        // Both parameters are always sent. A false include-inactive flag is sent
                        // as an explicit value, and a null search text is added as-is, the same
                        // way as in Delete.
                        command.Parameters.AddWithValue("@strSearch", _strCodeOrDesc);

                       
                        SqlDataReader sqlReader1 = command.ExecuteReader();
                        
                        List<DepreciationMethod> returnList = new List<DepreciationMethod>();
                        
                        while (sqlReader1.Read())
                        {
                            DepreciationMethod trans = new DepreciationMethod();

                            trans.strCode = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strCode"));
                            trans.strDescription = General.SafeGetString(sqlReader1, sqlReader1.GetOrdinal("strDescription"));
                            trans.intCalculationMethod = (General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intCalculationMethod")) == null ? 0 : General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intCalculationMethod")));
                            trans.decPercentage = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decPercentage"));
                            // Unlike Select and SelectAll, intYears is taken straight from
                            // SafeGetInt32 with no 0 fallback. A NULL year count therefore keeps
                            // whatever SafeGetInt32 returns for NULL instead of becoming 0.
                            trans.intYears = General.SafeGetInt32(sqlReader1, sqlReader1.GetOrdinal("intYears"));
                            trans.decIniPercentage = sqlReader1.GetDecimal(sqlReader1.GetOrdinal("decIniPercentage"));
                            // The NULL rules for the decimal and boolean columns are the same as
                            // in the other reads: a NULL in any of them throws and ends the
                            // search.
                            trans.bitInactive = sqlReader1.GetBoolean(sqlReader1.GetOrdinal("bitInactive"));

                            returnList.Add(trans);
                        }

                        // The reader is closed only on the success path. If a row read throws, the
                        // catch below runs and the using blocks release the reader's connection.
                        sqlReader1.Close();
                        sqlReader1 = null;

                        return returnList;
                        #endregion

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

                        #region DepMethodYears Table

        /// <summary>
        /// A year row is identified by the pair of method code and year number, and both are
        /// required.
        /// </summary>
        public void DepreciationMethodYears_Delete(string strCode, int intYearNumber)
        {
            try
            {
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                  
                    using (SqlCommand command = new SqlCommand("prDepreciationMethodYears_Delete", connection))
                    {

                        #region command stuff

                        command.CommandType = CommandType.StoredProcedure;

                        // strCode is added even when null, while intYearNumber is a plain int and
                        // always carries a value. Passing ("A", 0) sends year number 0 rather than
                        // leaving it out.
                        command.Parameters.AddWithValue("strCode", strCode);
                        command.Parameters.AddWithValue("intYearNumber", intYearNumber);
                        
                        #endregion

                        // As with the method delete, nothing is reported back. A code and year
                        // pair that matches no row completes without an error.
                        command.ExecuteScalar();

                    }

                }
            }
            catch (Exception ex)
            {
                // Failure handling here is the same as in every other method in the class: the
                // General connection is closed and the exception is rethrown.
                General.CloseConnection();
                throw ex;
            }

        }
        #endregion
    }
}
