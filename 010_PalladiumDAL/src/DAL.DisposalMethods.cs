/*
 * Maps disposal-method records to and from the database through six stored-procedure calls, each
 * opening its own connection via General.OpenConnection with _connectionString. Delete and Select
 * take only a strCode key, Save sends whichever DisposalMethod properties are non-null, and the
 * object-based Search sends the same properties as filters. A second Search overload takes a
 * free-text string and an include-inactive flag and calls a different procedure. The four reading
 * methods build DisposalMethod objects column by column with the same mapping, and every method
 * calls General.CloseConnection on failure and rethrows.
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
        /// Delete the DisposalMethods data
        /// 
        /// </summary>
        public void DisposalMethods_Delete(string strCode)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDisposalMethods_Delete", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // strCode is passed as given, with no null or empty check. ExecuteScalar's
                        // result is ignored, so the caller gets no count or value showing whether
                        // any row was removed.
                        cmd.Parameters.AddWithValue("strCode", strCode);
                        cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                // The using blocks have already disposed cmd and cn when this runs;
                // General.CloseConnection is called and the same exception is rethrown, a pattern
                // repeated by every method in this class.
                General.CloseConnection();
                throw ex;
            }
        }



        /// <summary>
        /// Save the DisposalMethods data
        /// 
        /// </summary>
        public void DisposalMethods_Save(DisposalMethod _disposalMethods)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDisposalMethods_Save", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // lngID is sent only when set, alongside strCode. This method never
                        // chooses between insert and update itself; prDisposalMethods_Save
                        // receives whatever keys are present.
                        if (_disposalMethods.lngID != null)
                        {
                            cmd.Parameters.AddWithValue("lngID", _disposalMethods.lngID);
                        }

                        if (_disposalMethods.strCode != null)
                        {
                            cmd.Parameters.AddWithValue("strCode", _disposalMethods.strCode);
                        }

                        if (_disposalMethods.strDescription != null)
                        {
                            cmd.Parameters.AddWithValue("strDescription", _disposalMethods.strDescription);
                        }

                        // When bitInactive is null the parameter is omitted rather than sent as
                        // false.
                        if (_disposalMethods.bitInactive != null)
                        {
                            cmd.Parameters.AddWithValue("bitInactive", _disposalMethods.bitInactive);
                        }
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
        /// Search the DisposalMethods data
        /// 
        /// </summary>
        public List<DisposalMethod> DisposalMethods_Search(DisposalMethod _disposalMethods)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDisposalMethods_Search", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // The argument acts as a filter, and only its non-null properties become
                        // parameters. A DisposalMethod with every property null sends no
                        // parameters at all.
                        if (_disposalMethods.lngID != null)
                        {
                            cmd.Parameters.AddWithValue("lngID", _disposalMethods.lngID);
                        }
                        if (_disposalMethods.strCode != null)
                        {
                            cmd.Parameters.AddWithValue("strCode", _disposalMethods.strCode);
                        }
                        if (_disposalMethods.strDescription != null)
                        {
                            cmd.Parameters.AddWithValue("strDescription", _disposalMethods.strDescription);
                        }
                        if (_disposalMethods.bitInactive != null)
                        {
                            cmd.Parameters.AddWithValue("bitInactive", _disposalMethods.bitInactive);
                        }
                        // The list is created before the first read, so a search matching nothing
                        // returns an empty list, not null.
                        SqlDataReader dr = cmd.ExecuteReader();
                        List<DisposalMethod> disposalMethodsList = new List<DisposalMethod>();
                        while (dr.Read())
                        {
                            DisposalMethod _dr = new DisposalMethod();
                            // SafeGetInt64 is read twice, and a null result is replaced by 0, so a
                            // row with a NULL lngID yields 0 and a row holding 42 yields 42.
                            _dr.lngID = General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null ? 0 :General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
                            _dr.strCode = General.SafeGetString(dr, dr.GetOrdinal("strCode"));
                            _dr.strDescription = General.SafeGetString(dr, dr.GetOrdinal("strDescription"));
                            // GetBoolean has no null guard, so a NULL bitInactive throws and
                            // aborts the whole search through the catch rather than skipping that
                            // row.
                            _dr.bitInactive =  dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            disposalMethodsList.Add(_dr);
                        }
                        dr.Close();
                        dr = null;
                        return disposalMethodsList;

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
        /// Select the DisposalMethods data
        /// 
        /// </summary>
        public DisposalMethod DisposalMethods_Select(string strCode)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDisposalMethods_Select", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("strCode", strCode);
                        SqlDataReader dr = cmd.ExecuteReader();
                        // The object is created before reading, so the method never returns null.
                        DisposalMethod objdisposalMethods = new DisposalMethod();
                        // Only the first row is read. When no row matches the code, the caller
                        // gets the fresh DisposalMethod with its default field values, so a miss
                        // shows up as unset fields rather than a null result.
                        if (dr.Read())
                        {
                            objdisposalMethods.lngID = General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null ? 0 :General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
                            objdisposalMethods.strCode = General.SafeGetString(dr, dr.GetOrdinal("strCode"));
                            objdisposalMethods.strDescription = General.SafeGetString(dr, dr.GetOrdinal("strDescription"));
                            objdisposalMethods.bitInactive =  dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                        }
                        return objdisposalMethods;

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
        /// SelectAll the DisposalMethods data
        /// 
        /// </summary>
        public List<DisposalMethod> DisposalMethods_SelectAll()
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prDisposalMethods_SelectAll", cn))
                    {
                        cmd.CommandType = System.Data.CommandType.StoredProcedure;
                        // No parameters are sent. Every returned row goes through the same column
                        // mapping as the search methods, and an empty result gives an empty list.
                        SqlDataReader dr = cmd.ExecuteReader();
                        List<DisposalMethod> disposalMethodsList = new List<DisposalMethod>();
                        while (dr.Read())
                        {
                            DisposalMethod objdisposalMethods = new DisposalMethod();
                            objdisposalMethods.lngID = General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null ? 0 :General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
                            objdisposalMethods.strCode = General.SafeGetString(dr, dr.GetOrdinal("strCode"));
                            objdisposalMethods.strDescription = General.SafeGetString(dr, dr.GetOrdinal("strDescription"));
                            objdisposalMethods.bitInactive =  dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            disposalMethodsList.Add(objdisposalMethods);
                        }
                        dr.Close();
                        dr = null;
                        return disposalMethodsList;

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
        /// Search the DisposalMethods data
        /// 
        /// </summary>
        public List<DisposalMethod> DisposalMethods_Search(string _strCodeOrDesc,Boolean _blnIncludeInactive)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(_connectionString))
                {
                    // This overload calls prDisposalMethods_SearchParamWise, a different procedure
                    // from the object-based Search. It adds both parameters on every call, with no
                    // null check on _strCodeOrDesc, and its names carry the @ prefix, unlike the
                    // other parameter names here.
                    using (SqlCommand cmd = new SqlCommand("prDisposalMethods_SearchParamWise", cn))
                    {

                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@bitIncludeInactive", _blnIncludeInactive);
                        cmd.Parameters.AddWithValue("@strSearch", _strCodeOrDesc);
                        SqlDataReader dr = cmd.ExecuteReader();
                        List<DisposalMethod> disposalMethodsList = new List<DisposalMethod>();
                        while (dr.Read())
                        {
                            DisposalMethod _dr = new DisposalMethod();
                            // The result mapping matches the other reading methods exactly, so a
                            // change to a column name or type has to be made in all four places.
                            _dr.lngID = General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
                            _dr.strCode = General.SafeGetString(dr, dr.GetOrdinal("strCode"));
                            _dr.strDescription = General.SafeGetString(dr, dr.GetOrdinal("strDescription"));
                            _dr.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));
                            disposalMethodsList.Add(_dr);
                        }
                        dr.Close();
                        dr = null;
                        return disposalMethodsList;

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
