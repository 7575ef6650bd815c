/*
 * Reads asset type rows from the database into AssetType objects, either all of them or those a
 * search procedure returns. Both methods follow the same path. Each opens a connection with the
 * stored connection string, runs a stored procedure and walks the reader row by row. Every named
 * column is copied onto a fresh AssetType, and the objects are collected in a list that keeps the
 * reader's row order. The two methods differ only in the procedure they call and the two search
 * parameters, so a column added to one mapping has to be added to the other to keep their results
 * alike. On any error they call General.CloseConnection and rethrow.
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
       /// Get All asset types
       /// </summary>
       public List<AssetType> AssetTypes_SelectAll()
       {
           // The try covers the connection, the command and every column read. Any failure,
           // including a column missing from the result set, reaches the catch below.
           try
           {
               // The using disposes the connection on every exit, including the return from inside
               // it. ExecuteReader needs an open connection, so OpenConnection must hand back one
               // that is already opened.
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   using (SqlCommand _cmd = new SqlCommand("prAssetTypes_SelectAll", _conn))
                   {
                       // StoredProcedure makes the command text be taken as the name of a
                       // procedure rather than as a SQL statement.
                       _cmd.CommandType = CommandType.StoredProcedure;

                       SqlDataReader _reader = _cmd.ExecuteReader();
                       // The list starts empty, so a result set with no rows gives an empty list,
                       // never null.
                       List<AssetType> _assetTypes = new List<AssetType>();
                       while (_reader.Read())
                       {
                           AssetType _assetType = new AssetType();

                           // Columns are looked up by name through GetOrdinal, so their order in
                           // the result set does not matter. A renamed or missing column makes
                           // GetOrdinal throw IndexOutOfRangeException.
                           _assetType.strCode = General.SafeGetString(_reader, _reader.GetOrdinal("strCode"));
                           _assetType.strDescription = General.SafeGetString(_reader, _reader.GetOrdinal("strDescription"));
                           // The four account-number columns are read with SafeGetString, the same
                           // way as the text columns around them.
                           _assetType.intDepAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("intDepAccNo"));
                           _assetType.intExpAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("intExpAccNo"));
                           _assetType.intAssetAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("intAssetAccNo"));
                           _assetType.intRepairAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("intRepairAccNo"));
                           _assetType.strDepreciationCode1 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode1"));
                           // The boolean columns are read with GetBoolean and no null check. Each
                           // of them must therefore be non-NULL in every returned row, because
                           // SqlDataReader throws SqlNullValueException on a NULL.
                           _assetType.blnUpdateGLCode1 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode1"));
                           _assetType.strDepreciationCode2 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode2"));
                           _assetType.blnUpdateGLCode2 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode2"));
                           _assetType.strDepreciationCode3 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode3"));
                           _assetType.blnUpdateGLCode3 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode3"));
                           _assetType.strDepreciationCode4 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode4"));
                           _assetType.blnUpdateGLCode4 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode4"));
                           _assetType.strDepreciationCode5 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode5"));
                           _assetType.blnUpdateGLCode5 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode5"));
                           // bitInactive is read the same way, so a NULL here throws.
                           // CostTypes_Search(CostType) and CostTypes_Select map a NULL flag to
                           // null instead.
                           _assetType.bitInactive = _reader.GetBoolean(_reader.GetOrdinal("bitInactive"));
                           _assetType.blnNBVDisplay1 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay1"));
                           _assetType.blnNBVDisplay2 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay2"));
                           _assetType.blnNBVDisplay3 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay3"));
                           _assetType.blnNBVDisplay4 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay4"));
                           _assetType.blnNBVDisplay5 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay5"));
                           _assetType.strProfitLossOnSaleAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("strProfitLossOnSaleAccNo"));

                          

                           // Objects are added in reader order, so the list keeps whatever order
                           // the procedure returns.
                           _assetTypes.Add(_assetType);
                       }
                       // The reader is closed after the last row, before the using blocks dispose
                       // the command and the connection.
                       _reader.Close();
                       _reader = null;
                       return _assetTypes;
                   }

               }

           }
           catch (Exception ex)
           {
               // General.CloseConnection runs first and the exception is then rethrown. Callers
               // still see the failure and never receive a partial list.
               General.CloseConnection();
               throw ex;
           }
       }

       //AssetTypes_SearchParamWise
       public List<AssetType> AssetTypes_Search(string _strCodeOrDesc, bool _blnIncludeInactive)
       {
           try
           {
               using (SqlConnection _conn = General.OpenConnection(_connectionString))
               {
                   // Same flow as AssetTypes_SelectAll. Only the procedure name and its two
                   // parameters differ.
                   using (SqlCommand _cmd = new SqlCommand("prAssetTypes_SearchParamWise", _conn))
                   {
                       _cmd.CommandType = CommandType.StoredProcedure;

                       // The include-inactive flag and the search text are passed to the procedure
                       // as given. This method applies no filter of its own, so every row the
                       // procedure returns becomes an AssetType.
                       _cmd.Parameters.AddWithValue("@bitIncludeInactive", _blnIncludeInactive);
                       _cmd.Parameters.AddWithValue("@strSearch", _strCodeOrDesc);


                       SqlDataReader _reader = _cmd.ExecuteReader();
                       List<AssetType> _assetTypes = new List<AssetType>();
                       while (_reader.Read())
                       {
                           AssetType _assetType = new AssetType();

                           // This mapping copies, column for column, the one in
                           // AssetTypes_SelectAll, including the GetBoolean reads that require
                           // non-NULL flags.
                           _assetType.strCode = General.SafeGetString(_reader, _reader.GetOrdinal("strCode"));
                           _assetType.strDescription = General.SafeGetString(_reader, _reader.GetOrdinal("strDescription"));
                           _assetType.intDepAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("intDepAccNo"));
                           _assetType.intExpAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("intExpAccNo"));
                           _assetType.intAssetAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("intAssetAccNo"));
                           _assetType.intRepairAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("intRepairAccNo"));
                           _assetType.strDepreciationCode1 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode1"));
                           _assetType.blnUpdateGLCode1 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode1"));
                           _assetType.strDepreciationCode2 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode2"));
                           _assetType.blnUpdateGLCode2 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode2"));
                           _assetType.strDepreciationCode3 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode3"));
                           _assetType.blnUpdateGLCode3 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode3"));
                           _assetType.strDepreciationCode4 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode4"));
                           _assetType.blnUpdateGLCode4 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode4"));
                           _assetType.strDepreciationCode5 = General.SafeGetString(_reader, _reader.GetOrdinal("strDepreciationCode5"));
                           _assetType.blnUpdateGLCode5 = _reader.GetBoolean(_reader.GetOrdinal("blnUpdateGLCode5"));
                           _assetType.bitInactive = _reader.GetBoolean(_reader.GetOrdinal("bitInactive"));
                           _assetType.blnNBVDisplay1 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay1"));
                           _assetType.blnNBVDisplay2 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay2"));
                           _assetType.blnNBVDisplay3 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay3"));
                           _assetType.blnNBVDisplay4 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay4"));
                           _assetType.blnNBVDisplay5 = _reader.GetBoolean(_reader.GetOrdinal("blnNBVDisplay5"));
                           _assetType.strProfitLossOnSaleAccNo = General.SafeGetString(_reader, _reader.GetOrdinal("strProfitLossOnSaleAccNo"));

                           _assetTypes.Add(_assetType);
                       }
                       _reader.Close();
                       _reader = null;
                       return _assetTypes;
                   }

               }

           }
           catch (Exception ex)
           {
               // As in AssetTypes_SelectAll, General.CloseConnection runs before the rethrow, so
               // no partial list escapes.
               General.CloseConnection();
               throw ex;
           }
       }
        #endregion
   }
}
