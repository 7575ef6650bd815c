/*
 * Pairs a change-notifying version of the dimension-profile record with the same stored-procedure
 * calls as the plain record class. Each property setter stores its value in a private field and
 * then raises PropertyChanged with the property's name, so subscribers learn which property was
 * assigned. The data methods open their own connection from staticSettings.CnnString per call.
 * They take and return the plain tblDimensionProfiles type and never read or set this instance's
 * properties. Values fetched from the database therefore reach subscribers only if the caller
 * copies them into these properties.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Text;
namespace RennoLia
{
    /// <summary>
    /// Implements INotifyPropertyChanged so that any subscriber is told after each property
    /// assignment.
    /// </summary>
    public class tblDimensionProfilesN : INotifyPropertyChanged
    {

        private string _strDimProCode;
        public string strDimProCode
        {
            get { return _strDimProCode; }
            set
            { 
                // The field is written before the event fires, so a handler that reads
                // strDimProCode already sees the new value.
                _strDimProCode = value;
                // The name is a literal string and must match the property's name exactly; after a
                // rename, a subscriber matching on the name would no longer react. The event is
                // raised on every set, even when the value is unchanged.
                OnPropertyChanged("strDimProCode") ;
            }
        }

        private string _strDescription;
        public string strDescription
        {
            get { return _strDescription; }
            set
            { 
                _strDescription = value;
                OnPropertyChanged("strDescription") ;
            }
        }

        private bool _bitAutoInvoke;
        public bool bitAutoInvoke
        {
            get { return _bitAutoInvoke; }
            set
            { 
                _bitAutoInvoke = value;
                OnPropertyChanged("bitAutoInvoke") ;
            }
        }

        private int _intRoundingDecimals;
        public int intRoundingDecimals
        {
            get { return _intRoundingDecimals; }
            set
            { 
                _intRoundingDecimals = value;
                OnPropertyChanged("intRoundingDecimals") ;
            }
        }

        private bool _bitInactive;
        public bool bitInactive
        {
            get { return _bitInactive; }
            set
            { 
                _bitInactive = value;
                OnPropertyChanged("bitInactive") ;
            }
        }


        public tblDimensionProfilesN() 	// constructor
        {
            // == Class Constructor
        }

        /// <summary>
        /// Stays null until a handler subscribes; OnPropertyChanged checks for that before raising.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;
        protected void OnPropertyChanged(string name)
        {
            // Copying the delegate to a local first means an unsubscribe on another thread,
            // between the check and the call, cannot leave a null to invoke.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new PropertyChangedEventArgs(name));
            }
        }


/// <summary>
/// Same all-rows read as in the plain class. The result holds tblDimensionProfiles objects, not
/// tblDimensionProfilesN, and is empty rather than null when the procedure returns no rows.
/// </summary>
public List<tblDimensionProfiles> GettblDimensionProfiles() 
{ 
   List<tblDimensionProfiles> listobj = new List<tblDimensionProfiles>() ; 
   using (SqlConnection objCnn = new SqlConnection(RennoLia.staticSettings.CnnString))
   {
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
               // Each column is looked up by name for every row. NULL becomes "", false or 0, so a
               // missing description and an empty one read back alike.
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
/// Runs GettblDimensionProfilesByCriteria with all five values of objRecord. objRecord is the plain
/// record type, so an instance of this class cannot be passed directly.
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
          // Values go out as given; a null string is not converted to DBNull.Value here.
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
/// Inserts via AddtblDimensionProfiles and returns the first cell of the first result row as an
/// integer.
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
          // When the procedure returns no row, ExecuteScalar gives null and the method returns 0.
          if ( o != null ) rVal = Convert.ToInt32(o);

       }
   }
   return rVal;
}

/// <summary>
/// Writes all five values through UpdatetblDimensionProfiles. The affected-row count is discarded,
/// so a caller cannot tell an update that matched no row from one that changed a row.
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
          // Only the code is sent; the other four properties of objRecord play no part in the
          // delete.
          objCmd.Parameters.Add(new SqlParameter("@strDimProCode", objRecord.strDimProCode));
          objCmd.ExecuteNonQuery();
       }
   }
   return;
}

/// <summary>
/// Sends the full record to AddUpdatetblDimensionProfiles. The return follows the insert method:
/// the first cell as an integer, or 0 when no row comes back.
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
