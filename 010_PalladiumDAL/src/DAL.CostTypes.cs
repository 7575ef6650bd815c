/*
 * Deletes, saves, searches and fetches single cost types through stored procedures, and each call
 * opens and disposes its own connection. Save and search share one parameter rule: a field of the
 * passed CostType is sent only when it holds a value. Search and single select map rows the same
 * way, turning a NULL lngID into 0 and keeping a NULL inactive flag as null. Their results can
 * therefore differ from CostTypes_SelectAll, which requires the flag to be present. Errors call
 * General.CloseConnection and are rethrown.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;

namespace Palladium.DAL
{
public  partial class DAL
   {
       #region Public Functions

       public void CostTypes_Delete(string strCode)
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prCostTypes_Delete", _conn))
                   {
                       _cmd.CommandType = CommandType.StoredProcedure;
                       // The code alone selects the row to delete; lngID is not passed.
                       _cmd.Parameters.AddWithValue("strCode", strCode);

                       // The scalar result is discarded, so the caller gets no confirmation back.
                       _cmd.ExecuteScalar();
                   }

               }

           }
           catch (Exception ex)
           {
               General.CloseConnection();
               throw ex;
           }
       }

       public void CostTypes_Save(CostType _costTypes)
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prCostTypes_Save", _conn))
                   {
                       _cmd.CommandType = CommandType.StoredProcedure;
                       // lngID is sent only when set, so a CostType with a null ID passes no lngID
                       // parameter. An omitted parameter takes the procedure's declared default.
                       if (_costTypes.lngID.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("lngID", _costTypes.lngID);
                       }
                       // Text fields are sent when not null, even if they are empty strings.
                       if (_costTypes.strCode != null)
                       {
                           _cmd.Parameters.AddWithValue("strCode", _costTypes.strCode);
                       }
                       if (_costTypes.strDescription != null)
                       {
                           _cmd.Parameters.AddWithValue("strDescription", _costTypes.strDescription);
                       }
                       if (_costTypes.strUOM != null)
                       {
                           _cmd.Parameters.AddWithValue("strUOM", _costTypes.strUOM);
                       }
                       // HasValue keeps a null flag out of the call, while false is a value and is
                       // sent.
                       if (_costTypes.bitInactive.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("bitInactive", _costTypes.bitInactive);
                       }

                       // The scalar result is discarded, and nothing is copied back onto
                       // _costTypes.
                       _cmd.ExecuteScalar();
                   }

               }

           }
           catch (Exception ex)
           {
               General.CloseConnection();
               throw ex;
           }
       }

       public List<CostType> CostTypes_Search(CostType _costTypes)
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prCostTypes_Search", _conn))
                   {
                       _cmd.CommandType = CommandType.StoredProcedure;
                       // Filter parameters follow the same rule as CostTypes_Save, so a CostType
                       // with every field null sends none.
                       if (_costTypes.lngID.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("lngID", _costTypes.lngID);
                       }
                       if (_costTypes.strCode != null)
                       {
                           _cmd.Parameters.AddWithValue("strCode", _costTypes.strCode);
                       }
                       if (_costTypes.strDescription != null)
                       {
                           _cmd.Parameters.AddWithValue("strDescription", _costTypes.strDescription);
                       }
                       if (_costTypes.strUOM != null)
                       {
                           _cmd.Parameters.AddWithValue("strUOM", _costTypes.strUOM);
                       }
                       if (_costTypes.bitInactive.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("bitInactive", _costTypes.bitInactive);
                       }

                       SqlDataReader _reader = _cmd.ExecuteReader();
                       List<CostType> _costTypess = new List<CostType>();
                       while (_reader.Read())
                       {
                           // Rows go into new objects, leaving the filter _costTypes unchanged.
                           CostType _costTypesRow = new CostType();

                           // The null-to-0 rule calls SafeGetInt64 twice. A NULL lngID becomes 0,
                           // and 8 stays 8.
                           _costTypesRow.lngID = General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID"));
                           _costTypesRow.strCode = General.SafeGetString(_reader, _reader.GetOrdinal("strCode"));
                           _costTypesRow.strDescription = General.SafeGetString(_reader, _reader.GetOrdinal("strDescription"));
                           _costTypesRow.strUOM = General.SafeGetString(_reader, _reader.GetOrdinal("strUOM"));
                           // A NULL inactive flag is left unset (null).
                           _costTypesRow.bitInactive = _reader.IsDBNull(_reader.GetOrdinal("bitInactive")) ? (bool?)null : _reader.GetBoolean(_reader.GetOrdinal("bitInactive"));

                           _costTypess.Add(_costTypesRow);
                       }
                       // The reader is closed after the last row, before the connection is
                       // disposed.
                       _reader.Close();
                       _reader = null;
                       return _costTypess;
                   }

               }

           }
           catch (Exception ex)
           {
               // General.CloseConnection runs before the rethrow, so callers never see a partial
               // list.
               General.CloseConnection();
               throw ex;
           }
       }
       public CostType CostTypes_Select(string strCode)
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prCostTypes_Select", _conn))
                   {
                       _cmd.CommandType = CommandType.StoredProcedure;
                       // Only the code is sent to the procedure.
                       _cmd.Parameters.AddWithValue("strCode", strCode);

                       SqlDataReader _reader = _cmd.ExecuteReader();
                       // The CostType is created before the read, so a code with no row returns an
                       // empty CostType, never null. Only the first row is mapped.
                       CostType _costTypes = new CostType();
                       if (_reader.Read())
                       {

                           _costTypes.lngID = General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID"));
                           _costTypes.strCode = General.SafeGetString(_reader, _reader.GetOrdinal("strCode"));
                           _costTypes.strDescription = General.SafeGetString(_reader, _reader.GetOrdinal("strDescription"));
                           _costTypes.strUOM = General.SafeGetString(_reader, _reader.GetOrdinal("strUOM"));
                           // A NULL flag becomes null, the same rule as in CostTypes_Search.
                           _costTypes.bitInactive = _reader.IsDBNull(_reader.GetOrdinal("bitInactive")) ? (bool?)null : _reader.GetBoolean(_reader.GetOrdinal("bitInactive"));
                       }

                       // The return happens inside the using blocks, so the connection is disposed
                       // after the mapping.
                       return _costTypes;
                   }

               }

           }
           catch (Exception ex)
           {
               // General.CloseConnection runs and the exception is rethrown without returning a
               // CostType.
               General.CloseConnection();
               throw ex;
           }
       }
       #endregion
   }
}
