/*
 * Maps dimension-profile rows between SQL Server stored procedures and a plain five-property
 * record. Each data method opens its own connection from staticSettings.CnnString and runs one
 * named procedure with CommandType.StoredProcedure. The using blocks close the reader, command and
 * connection even when a call throws. The two read methods turn each row into a new record and
 * collect the records in a list. Insert and upsert return an integer taken from the first cell of
 * the result; update and delete return nothing. No state is kept between calls, so the methods can
 * be called in any order on any instance.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Runtime.CompilerServices;
using System.Text;
namespace RennoLia
{
    /// <summary>
    /// The record also serves as the data-access object. The methods use none of the instance's own
    /// properties, so any instance, even a blank one, can call them with another record as the
    /// argument.
    /// </summary>
    public class tblDimensionProfiles
    {

/// <summary>
/// The delete method sends only this value, so it is the one field that picks out a row there.
/// </summary>
public string strDimProCode { get; set; }

public string strDescription { get; set; }

public bool bitAutoInvoke { get; set; }

public int intRoundingDecimals { get; set; }

public bool bitInactive { get; set; }


public tblDimensionProfiles() 	// constructor
{
 // == Class Constructor
}
/// <summary>
/// Returns every row the GetAlltblDimensionProfiles procedure yields, in the order it yields them.
/// An empty result gives an empty list, not null.
/// </summary>
public List<tblDimensionProfiles> GettblDimensionProfiles() 
{ 
   List<tblDimensionProfiles> listobj = new List<tblDimensionProfiles>() ; 
   using (SqlConnection objCnn = new SqlConnection(RennoLia.staticSettings.CnnString))
   {
      // The connection has to be open before the command runs; ExecuteReader on a closed
      // connection throws.
      objCnn.Open();
      using (SqlCommand objCmd = objCnn.CreateCommand())
      {
          objCmd.CommandType = System.Data.CommandType.StoredProcedure;
          objCmd.CommandText = "[GetAlltblDimensionProfiles]";
          using(SqlDataReader sqlReader = objCmd.ExecuteReader())   
          {
             while (sqlReader.Read())     
             {
               tblDimensionProfiles obj= new tblDimensionProfiles(); 
               // Columns are found by name on every row, so the procedure's result must carry all
               // five names or GetOrdinal throws. A NULL becomes "", false or 0, so a stored NULL
               // and a stored empty value look the same afterwards. For example, a row with
               // intRoundingDecimals NULL comes back as 0.
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("strDimProCode"))) {                 obj.strDimProCode = "";} else {obj.strDimProCode = sqlReader.GetString(sqlReader.GetOrdinal("strDimProCode"));} 
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("strDescription"))) {                 obj.strDescription = "";} else {obj.strDescription = sqlReader.GetString(sqlReader.GetOrdinal("strDescription"));} 
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("bitAutoInvoke"))) {                 obj.bitAutoInvoke = false;} else {obj.bitAutoInvoke = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitAutoInvoke"));} 
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("intRoundingDecimals"))) {                 obj.intRoundingDecimals = 0;} else {obj.intRoundingDecimals = sqlReader.GetInt32(sqlReader.GetOrdinal("intRoundingDecimals"));} 
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("bitInactive"))) {                 obj.bitInactive = false;} else {obj.bitInactive = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitInactive"));} 

               listobj.Add(obj);
             }
          }
       }
   }
   return listobj;
}

/// <summary>
/// Sends all five properties of objRecord as parameters and reads the rows back the same way as the
/// full read. Unset fields still go out with their defaults, such as false and 0 from a freshly
/// built record; how the procedure treats them is decided inside it.
/// </summary>
public List<tblDimensionProfiles> GettblDimensionProfilesByCriteria(tblDimensionProfiles objRecord) 
{ 
   List<tblDimensionProfiles> listobj = new List<tblDimensionProfiles>() ; 
   using (SqlConnection objCnn = new SqlConnection(RennoLia.staticSettings.CnnString))
   {
      objCnn.Open();
      using (SqlCommand objCmd = objCnn.CreateCommand())
      {
          objCmd.CommandType = System.Data.CommandType.StoredProcedure;
          objCmd.CommandText = "[GettblDimensionProfilesByCriteria]";
          // Values are passed as they stand; nothing here maps a null string to DBNull.Value.
          objCmd.Parameters.Add(new SqlParameter("@strDimProCode", objRecord.strDimProCode));
          objCmd.Parameters.Add(new SqlParameter("@strDescription", objRecord.strDescription));
          objCmd.Parameters.Add(new SqlParameter("@bitAutoInvoke", objRecord.bitAutoInvoke));
          objCmd.Parameters.Add(new SqlParameter("@intRoundingDecimals", objRecord.intRoundingDecimals));
          objCmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
          using(SqlDataReader sqlReader = objCmd.ExecuteReader())   
          {
             while (sqlReader.Read())     
             {
               tblDimensionProfiles obj= new tblDimensionProfiles(); 
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("strDimProCode"))) {                 obj.strDimProCode = "";} else {obj.strDimProCode = sqlReader.GetString(sqlReader.GetOrdinal("strDimProCode"));} 
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("strDescription"))) {                 obj.strDescription = "";} else {obj.strDescription = sqlReader.GetString(sqlReader.GetOrdinal("strDescription"));} 
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("bitAutoInvoke"))) {                 obj.bitAutoInvoke = false;} else {obj.bitAutoInvoke = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitAutoInvoke"));} 
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("intRoundingDecimals"))) {                 obj.intRoundingDecimals = 0;} else {obj.intRoundingDecimals = sqlReader.GetInt32(sqlReader.GetOrdinal("intRoundingDecimals"));} 
               if (sqlReader.IsDBNull(sqlReader.GetOrdinal("bitInactive"))) {                 obj.bitInactive = false;} else {obj.bitInactive = sqlReader.GetBoolean(sqlReader.GetOrdinal("bitInactive"));} 

               listobj.Add(obj);
             }
          }
       }
   }
   return listobj;
}

/// <summary>
/// Adds a record through AddtblDimensionProfiles and returns the integer in the first column of the
/// first row the procedure returns.
/// </summary>
public int InserttblDimensionProfiles(tblDimensionProfiles objRecord) 
{ 
   int rVal = 0;
   using (SqlConnection objCnn = new SqlConnection(RennoLia.staticSettings.CnnString))
   {
      objCnn.Open();
      using (SqlCommand objCmd = objCnn.CreateCommand())
      {
          objCmd.CommandType = System.Data.CommandType.StoredProcedure;
          objCmd.CommandText = "[AddtblDimensionProfiles]";
          objCmd.Parameters.Add(new SqlParameter("@strDimProCode", objRecord.strDimProCode));
          objCmd.Parameters.Add(new SqlParameter("@strDescription", objRecord.strDescription));
          objCmd.Parameters.Add(new SqlParameter("@bitAutoInvoke", objRecord.bitAutoInvoke));
          objCmd.Parameters.Add(new SqlParameter("@intRoundingDecimals", objRecord.intRoundingDecimals));
          objCmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
          object o=objCmd.ExecuteScalar();
          // ExecuteScalar yields null when no row comes back, and rVal then stays 0. So 0 covers
          // both a returned zero and no result at all.
          if ( o != null ) rVal = Convert.ToInt32(o);

       }
   }
   return rVal;
}

/// <summary>
/// Writes all five properties through UpdatetblDimensionProfiles. The row count from
/// ExecuteNonQuery is dropped, so a caller cannot tell whether any row matched.
/// </summary>
public void UpdatetblDimensionProfiles(tblDimensionProfiles objRecord) 
{ 
   using (SqlConnection objCnn = new SqlConnection(RennoLia.staticSettings.CnnString))
   {
      objCnn.Open();
      using (SqlCommand objCmd = objCnn.CreateCommand())
      {
          objCmd.CommandType = System.Data.CommandType.StoredProcedure;
          objCmd.CommandText = "[UpdatetblDimensionProfiles]";
          objCmd.Parameters.Add(new SqlParameter("@strDimProCode", objRecord.strDimProCode));
          objCmd.Parameters.Add(new SqlParameter("@strDescription", objRecord.strDescription));
          objCmd.Parameters.Add(new SqlParameter("@bitAutoInvoke", objRecord.bitAutoInvoke));
          objCmd.Parameters.Add(new SqlParameter("@intRoundingDecimals", objRecord.intRoundingDecimals));
          objCmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
          objCmd.ExecuteNonQuery();
       }
   }
   return;
}

/// <summary>
/// Runs DeletetblDimensionProfiles for the record's profile code.
/// </summary>
public void DeletetblDimensionProfiles(tblDimensionProfiles objRecord) 
{ 
   using (SqlConnection objCnn = new SqlConnection(RennoLia.staticSettings.CnnString))
   {
      objCnn.Open();
      using (SqlCommand objCmd = objCnn.CreateCommand())
      {
          objCmd.CommandType = System.Data.CommandType.StoredProcedure;
          objCmd.CommandText = "[DeletetblDimensionProfiles]";
          objCmd.Parameters.Add(new SqlParameter("@strDimProCode", objRecord.strDimProCode));
          objCmd.ExecuteNonQuery();
       }
   }
   return;
}

/// <summary>
/// Sends the full record to AddUpdatetblDimensionProfiles and, like the insert, returns the first
/// cell as an integer, or 0 when there is none.
/// </summary>
public int UpserttblDimensionProfiles(tblDimensionProfiles objRecord) 
{ 
   int rVal = 0;
   using (SqlConnection objCnn = new SqlConnection(RennoLia.staticSettings.CnnString))
   {
      objCnn.Open();
      using (SqlCommand objCmd = objCnn.CreateCommand())
      {
          objCmd.CommandType = System.Data.CommandType.StoredProcedure;
          objCmd.CommandText = "[AddUpdatetblDimensionProfiles]";
          objCmd.Parameters.Add(new SqlParameter("@strDimProCode", objRecord.strDimProCode));
          objCmd.Parameters.Add(new SqlParameter("@strDescription", objRecord.strDescription));
          objCmd.Parameters.Add(new SqlParameter("@bitAutoInvoke", objRecord.bitAutoInvoke));
          objCmd.Parameters.Add(new SqlParameter("@intRoundingDecimals", objRecord.intRoundingDecimals));
          objCmd.Parameters.Add(new SqlParameter("@bitInactive", objRecord.bitInactive));
          object o=objCmd.ExecuteScalar();
          if ( o != null ) rVal = Convert.ToInt32(o);

       }
   }
   return rVal;
}


 } // end of class
} // end of namespace
