/*
 * Lists cost types, either all of them or those a search procedure returns for a text and an
 * include-inactive flag. Both methods run a stored procedure on a fresh connection and map each
 * row into a new CostType in reader order. Any error is rethrown after General.CloseConnection.
 * This search overload takes a string and a bool. The CostTypes_Search overload in
 * DAL.CostTypes.cs takes a CostType filter instead, and the two share one partial class.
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
       /// <summary>
       /// Get All
       /// </summary>
       public List<CostType> CostTypes_SelectAll()
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prCostTypes_SelectAll", _conn))
                   {
                       // The command text is taken as a procedure name, with no parameters sent.
                       _cmd.CommandType = CommandType.StoredProcedure;
                       SqlDataReader _reader = _cmd.ExecuteReader();
                       // The list starts empty, so no rows gives an empty list, never null.
                       List<CostType> _costTypess = new List<CostType>();
                       while (_reader.Read())
                       {
                           CostType _costTypes = new CostType();

                           // SafeGetInt64 is called twice, first for the null test and then for
                           // the value. A null result stores 0, so a NULL lngID reads as 0 and 12
                           // reads as 12.
                           _costTypes.lngID = General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID"));
                           _costTypes.strCode = General.SafeGetString(_reader, _reader.GetOrdinal("strCode"));
                           _costTypes.strDescription = General.SafeGetString(_reader, _reader.GetOrdinal("strDescription"));
                           _costTypes.strUOM = General.SafeGetString(_reader, _reader.GetOrdinal("strUOM"));
                           // bitInactive is read with GetBoolean and no null check, so a NULL in
                           // this column throws. CostTypes_Search(CostType) and CostTypes_Select
                           // map NULL to null instead.
                           _costTypes.bitInactive = _reader.GetBoolean(_reader.GetOrdinal("bitInactive"));

                           _costTypess.Add(_costTypes);
                       }
                       _reader.Close();
                       _reader = null;
                       return _costTypess;
                   }

               }

           }
           catch (Exception ex)
           {
               // General.CloseConnection runs before the rethrow, so callers never get a partial
               // list.
               General.CloseConnection();
               throw ex;
           }
       }

       //CostTypes_SearchParamWise
       public List<CostType> CostTypes_Search(string _strCodeOrDesc, bool _blnIncludeInactive)
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prCostTypes_SearchParamWise", _conn))
                   {
                       _cmd.CommandType = CommandType.StoredProcedure;

                       // Both parameters are always sent, named with a leading @. This method does
                       // no filtering of its own.
                       _cmd.Parameters.AddWithValue("@bitIncludeInactive", _blnIncludeInactive);
                       _cmd.Parameters.AddWithValue("@strSearch", _strCodeOrDesc);

                       SqlDataReader _reader = _cmd.ExecuteReader();
                       List<CostType> _costTypess = new List<CostType>();
                       while (_reader.Read())
                       {
                           CostType _costTypes = new CostType();

                           // Same row mapping as CostTypes_SelectAll, including the non-nullable
                           // read of bitInactive.
                           _costTypes.lngID = General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID"));
                           _costTypes.strCode = General.SafeGetString(_reader, _reader.GetOrdinal("strCode"));
                           _costTypes.strDescription = General.SafeGetString(_reader, _reader.GetOrdinal("strDescription"));
                           _costTypes.strUOM = General.SafeGetString(_reader, _reader.GetOrdinal("strUOM"));
                           _costTypes.bitInactive = _reader.GetBoolean(_reader.GetOrdinal("bitInactive"));

                           _costTypess.Add(_costTypes);
                       }
                       _reader.Close();
                       _reader = null;
                       return _costTypess;
                   }

               }

           }
           catch (Exception ex)
           {
               // As above, General.CloseConnection runs and the exception is then rethrown.
               General.CloseConnection();
               throw ex;
           }
       }
       #endregion
   }
}
