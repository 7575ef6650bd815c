/*
 * Deletes, saves and searches asset usage records through three stored procedures. Each call opens
 * its own connection and disposes it when the call ends. Save and search build their parameter
 * lists the same way: a field of the passed AssetUsage is sent only when it holds a value, so a
 * null field is left out of the call entirely. The search then maps each returned row into a new
 * AssetUsage, turning a NULL identity, year or month into 0 while requiring the three decimal
 * columns to be present. Any exception triggers General.CloseConnection before it is rethrown.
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

       public void AssetUsage_Delete(Int64 lngID)
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prAssetUsage_Delete", _conn))
                   {
                       _cmd.CommandType = CommandType.StoredProcedure;
                       // Only the ID is sent, and the procedure picks the record to remove from
                       // it.
                       _cmd.Parameters.AddWithValue("lngID", lngID);

                       // ExecuteScalar's return value is discarded, so the caller gets nothing
                       // back from the delete.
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

       public void AssetUsage_Save(AssetUsage _assetUsage)
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prAssetUsage_Save", _conn))
                   {
                       _cmd.CommandType = CommandType.StoredProcedure;
                       // Each parameter is added only when its field has a value. An omitted
                       // parameter takes the default declared in the procedure, and SQL Server
                       // rejects the call if the procedure declares none. So a null lngID sends no
                       // ID parameter at all, rather than a NULL ID.
                       if (_assetUsage.lngID.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("lngID", _assetUsage.lngID);
                       }
                       // Reference fields are tested against null instead of HasValue. An empty
                       // string still counts as a value and is sent.
                       if (_assetUsage.strAssetCode != null)
                       {
                           _cmd.Parameters.AddWithValue("strAssetCode", _assetUsage.strAssetCode);
                       }
                       if (_assetUsage.intYear.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("intYear", _assetUsage.intYear);
                       }
                       if (_assetUsage.intMonth.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("intMonth", _assetUsage.intMonth);
                       }
                       if (_assetUsage.strUnit != null)
                       {
                           _cmd.Parameters.AddWithValue("strUnit", _assetUsage.strUnit);
                       }
                       // The three decimal readings are passed exactly as set. This method does
                       // not derive decTotal from decFrom and decTo.
                       if (_assetUsage.decFrom.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("decFrom", _assetUsage.decFrom);
                       }
                       if (_assetUsage.decTo.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("decTo", _assetUsage.decTo);
                       }
                       if (_assetUsage.decTotal.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("decTotal", _assetUsage.decTotal);
                       }

                       // The scalar result is discarded, so _assetUsage is not updated from
                       // anything the procedure returns.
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

       public List<AssetUsage> AssetUsage_Search(AssetUsage _assetUsage)
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prAssetUsage_Search", _conn))
                   {
                       _cmd.CommandType = CommandType.StoredProcedure;
                       // The filter is built with the same rule as AssetUsage_Save. A search
                       // object with every field null sends no parameters and leaves the filtering
                       // to the procedure's defaults.
                       if (_assetUsage.lngID.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("lngID", _assetUsage.lngID);
                       }
                       if (_assetUsage.strAssetCode != null)
                       {
                           _cmd.Parameters.AddWithValue("strAssetCode", _assetUsage.strAssetCode);
                       }
                       if (_assetUsage.intYear.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("intYear", _assetUsage.intYear);
                       }
                       if (_assetUsage.intMonth.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("intMonth", _assetUsage.intMonth);
                       }
                       if (_assetUsage.strUnit != null)
                       {
                           _cmd.Parameters.AddWithValue("strUnit", _assetUsage.strUnit);
                       }
                       if (_assetUsage.decFrom.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("decFrom", _assetUsage.decFrom);
                       }
                       if (_assetUsage.decTo.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("decTo", _assetUsage.decTo);
                       }
                       if (_assetUsage.decTotal.HasValue == true)
                       {
                           _cmd.Parameters.AddWithValue("decTotal", _assetUsage.decTotal);
                       }

                       SqlDataReader _reader = _cmd.ExecuteReader();
                       List<AssetUsage> _assetUsages = new List<AssetUsage>();
                       while (_reader.Read())
                       {
                           // Each row gets a new object, which leaves the search argument
                           // _assetUsage unchanged.
                           AssetUsage _assetUsageRow = new AssetUsage();

                           // SafeGetInt64 runs twice for this column: once to test for null and
                           // once to take the value. A null result gives 0, so a row with lngID 57
                           // yields 57 and one with a NULL lngID yields 0.
                           _assetUsageRow.lngID = General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(_reader, _reader.GetOrdinal("lngID"));
                           _assetUsageRow.strAssetCode = General.SafeGetString(_reader, _reader.GetOrdinal("strAssetCode"));
                           // Year and month use the same null-to-0 rule. For example, a row with
                           // intYear NULL and intMonth 3 yields 0 and 3.
                           _assetUsageRow.intYear = General.SafeGetInt32(_reader, _reader.GetOrdinal("intYear")) == null ? 0 : General.SafeGetInt32(_reader, _reader.GetOrdinal("intYear"));
                           _assetUsageRow.intMonth = General.SafeGetInt32(_reader, _reader.GetOrdinal("intMonth")) == null ? 0 : General.SafeGetInt32(_reader, _reader.GetOrdinal("intMonth"));
                           _assetUsageRow.strUnit = General.SafeGetString(_reader, _reader.GetOrdinal("strUnit"));
                           // The decimal columns have no null check. GetDecimal throws
                           // SqlNullValueException on NULL, so every returned row must carry all
                           // three values.
                           _assetUsageRow.decFrom = _reader.GetDecimal(_reader.GetOrdinal("decFrom"));
                           _assetUsageRow.decTo = _reader.GetDecimal(_reader.GetOrdinal("decTo"));
                           _assetUsageRow.decTotal = _reader.GetDecimal(_reader.GetOrdinal("decTotal"));

                           _assetUsages.Add(_assetUsageRow);
                       }
                       // The reader is closed after the last row and before the connection is
                       // disposed.
                       _reader.Close();
                       _reader = null;
                       return _assetUsages;
                   }

               }

           }
           catch (Exception ex)
           {
               // General.CloseConnection runs before the rethrow, so the caller sees the failure
               // instead of a partial list.
               General.CloseConnection();
               throw ex;
           }
       }
       #endregion
   }
}
