/*
 * Maps rows of an inventory-category table to tblInvCat objects and back, with each method opening
 * its own connection from staticSettings.CnnString and disposing it through using blocks. The
 * reading methods run a stored procedure and build a new object for each row, turning NULL columns
 * into an empty string, false or 0. The writing methods pass the properties of their objRecord
 * argument as named parameters to add, update, add-or-update and delete procedures; delete passes
 * only strCategory. The instance these methods are called on supplies no data. The static
 * IsCatForUSer instead runs inline SQL that checks whether a part belongs to a category the given
 * user may use, and a category with no security rows counts as open to every user.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.Data;
using System.Data.SqlClient;
using System.Configuration;
namespace RennoLia
{
    #region tblInvCat Class

    public class tblInvCat
    {
        #region Properties

        public string strCategory
        { get; set; }
        public string strDesc
        { get; set; }
        public bool bitInactive
        { get; set; }
        /// <summary>
        /// Read with GetDecimal and sent as a decimal parameter.
        /// </summary>
        public decimal decMinMarginPerc
        { get; set; }
        public bool bitUseMinMarginPerc
        { get; set; }
        /// <summary>
        /// Read with GetInt32, which does no conversion, so the column has to be a SQL int; a
        /// smallint or bit column would throw InvalidCastException.
        /// </summary>
        public int intAlertOnMinMarginPerc
        { get; set; }
        #endregion

        #region Constructor

        /// <summary>
        /// The readers call this parameterless constructor for each row and then set all six
        /// properties one by one.
        /// </summary>
        public tblInvCat()
        {
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Returns one object per row from GetAlltblInvCat, in the order the procedure returns
        /// them, or an empty list, never null, when there are no rows. The result set must contain
        /// all six column names, because GetOrdinal throws IndexOutOfRangeException for a missing
        /// one.
        /// </summary>
        public List<tblInvCat> GettblInvCat()
        {
            List<tblInvCat> lstRecords = new List<tblInvCat>();

            ConnectionStringSettings ConnString = ConfigurationManager.ConnectionStrings["ProvString"];

            using (SqlConnection cnTemp = new SqlConnection(staticSettings.CnnString))
            {
                cnTemp.Open();

                using (SqlCommand cmdTemp = cnTemp.CreateCommand())
                {
                    cmdTemp.CommandType = CommandType.StoredProcedure;
                    cmdTemp.CommandText = "[GetAlltblInvCat]";

                    using (SqlDataReader dr = cmdTemp.ExecuteReader())
                    {
                        // Each pass builds a new object, so no two list entries share state.
                        while (dr.Read())
                        {
                            tblInvCat objtblInvCat = new tblInvCat();

                            // NULL becomes a default value, so callers cannot tell a stored NULL
                            // from a stored empty string, false or 0. The typed getters do no
                            // conversion: each column must be a string type for GetString, bit for
                            // GetBoolean, decimal or numeric for GetDecimal and int for GetInt32,
                            // or InvalidCastException is thrown.
                            if (dr.IsDBNull(dr.GetOrdinal("strCategory")))
                                objtblInvCat.strCategory = "";
                            else
                                objtblInvCat.strCategory = dr.GetString(dr.GetOrdinal("strCategory"));

                            if (dr.IsDBNull(dr.GetOrdinal("strDesc")))
                                objtblInvCat.strDesc = "";
                            else
                                objtblInvCat.strDesc = dr.GetString(dr.GetOrdinal("strDesc"));

                            if (dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                                objtblInvCat.bitInactive = false;
                            else
                                objtblInvCat.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));

                            if (dr.IsDBNull(dr.GetOrdinal("decMinMarginPerc")))
                                objtblInvCat.decMinMarginPerc = 0;
                            else
                                objtblInvCat.decMinMarginPerc = dr.GetDecimal(dr.GetOrdinal("decMinMarginPerc"));

                            if (dr.IsDBNull(dr.GetOrdinal("bitUseMinMarginPerc")))
                                objtblInvCat.bitUseMinMarginPerc = false;
                            else
                                objtblInvCat.bitUseMinMarginPerc = dr.GetBoolean(dr.GetOrdinal("bitUseMinMarginPerc"));

                            if (dr.IsDBNull(dr.GetOrdinal("intAlertOnMinMarginPerc")))
                                objtblInvCat.intAlertOnMinMarginPerc = 0;
                            else
                                objtblInvCat.intAlertOnMinMarginPerc = dr.GetInt32(dr.GetOrdinal("intAlertOnMinMarginPerc"));
                            lstRecords.Add(objtblInvCat);
                        }
                    }
                }
            }

            return lstRecords;
        }
        /// <summary>
        /// Returns true when at least one tblInv row has this part number and its category is
        /// allowed for UserName; duplicate part numbers still give true. Null arguments become
        /// empty strings, so both parameters are always sent, and an empty part number matches only
        /// a part stored with an empty number.
        /// </summary>
        public static bool IsCatForUSer(string partNumber, string UserName)
        {
            List<tblInvCat> lstRecords = new List<tblInvCat>();

            ConnectionStringSettings ConnString = ConfigurationManager.ConnectionStrings["ProvString"];
            string queryString = "";

            // The IN list holds each category that either has no tblInvCatSec rows at all, or has
            // some and one of them names @UserName. The LEFT JOIN keeps a category with no
            // security rows as a single row with NULL security columns, and the first branch
            // admits it. For example, if category A has no security rows and category B has rows
            // for u1 and u2, user u1 may use both, but u3 may use only A, so a part in B gives
            // false for u3. A part whose strCategory is NULL never matches IN.
            queryString = "SELECT COUNT(strPartNumber) " +
                            " FROM tblInv " +
                            " WHERE strPartNumber  = @partNumber AND strCategory IN (SELECT tblInvCat.strCategory " +
                            " FROM tblInvCat LEFT JOIN tblInvCatSec ON " +
                            " tblInvCat.strCategory = tblInvCatSec.strCategory " +
                            " WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) " +
                            " FROM   tblInvCatSec " +
                            " WHERE  tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " +
                            " OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) " +
                            " FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @UserName))";
            
            

            using (SqlConnection cnTemp = new SqlConnection(staticSettings.CnnString))
            {
                cnTemp.Open();

                using (SqlCommand cmdTemp = cnTemp.CreateCommand())
                {
                    // Both values travel as parameters and are never joined into the SQL text.
                    cmdTemp.CommandType = CommandType.Text;
                    cmdTemp.CommandText = queryString;
                    cmdTemp.Parameters.Add(new SqlParameter("@partNumber", (object)partNumber ?? ""));
                    cmdTemp.Parameters.Add(new SqlParameter("@UserName", (object)UserName ?? ""));

                    // COUNT without GROUP BY always returns exactly one row, so ExecuteScalar
                    // yields a number here and never null.
                    int count = Convert.ToInt32(cmdTemp.ExecuteScalar());

                    if (count == 0)
                        return false;
                    else
                        return true;
                }
            }

        }

        /// <summary>
        /// Sends all six properties of objRecord to GettblInvCatByCriteria and maps the returned
        /// rows the same way GettblInvCat does. How each parameter filters, including what an empty
        /// string, false or 0 means, is decided by the procedure.
        /// </summary>
        public List<tblInvCat> GettblInvCatByCriteria(tblInvCat objRecord)
        {
            List<tblInvCat> lstRecords = new List<tblInvCat>();

            ConnectionStringSettings ConnString = ConfigurationManager.ConnectionStrings["ProvString"];

            using (SqlConnection cnTemp = new SqlConnection(staticSettings.CnnString))
            {
                cnTemp.Open();

                using (SqlCommand cmdTemp = cnTemp.CreateCommand())
                {
                    cmdTemp.CommandType = CommandType.StoredProcedure;
                    cmdTemp.CommandText = "[GettblInvCatByCriteria]";

                    SqlParameter parametrCategory = new SqlParameter("@strCategory", objRecord.strCategory);
                    cmdTemp.Parameters.Add(parametrCategory);

                    SqlParameter parametrDesc = new SqlParameter("@strDesc", objRecord.strDesc);
                    cmdTemp.Parameters.Add(parametrDesc);

                    SqlParameter parametrInactive = new SqlParameter("@bitInactive", objRecord.bitInactive);
                    cmdTemp.Parameters.Add(parametrInactive);

                    SqlParameter parametrMinMarginPerc = new SqlParameter("@decMinMarginPerc", objRecord.decMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrMinMarginPerc);

                    SqlParameter parametrUseMinMarginPerc = new SqlParameter("@bitUseMinMarginPerc", objRecord.bitUseMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrUseMinMarginPerc);

                    SqlParameter parametrAlertOnMinMarginPerc = new SqlParameter("@intAlertOnMinMarginPerc", objRecord.intAlertOnMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrAlertOnMinMarginPerc);

                    // This loop repeats GettblInvCat's mapping field by field, so any change to
                    // columns or NULL defaults has to be made in both loops.
                    using (SqlDataReader dr = cmdTemp.ExecuteReader())
                    {
                        while (dr.Read())
                        {
                            tblInvCat objtblInvCat = new tblInvCat();

                            if (dr.IsDBNull(dr.GetOrdinal("strCategory")))
                                objtblInvCat.strCategory = "";
                            else
                                objtblInvCat.strCategory = dr.GetString(dr.GetOrdinal("strCategory"));

                            if (dr.IsDBNull(dr.GetOrdinal("strDesc")))
                                objtblInvCat.strDesc = "";
                            else
                                objtblInvCat.strDesc = dr.GetString(dr.GetOrdinal("strDesc"));

                            if (dr.IsDBNull(dr.GetOrdinal("bitInactive")))
                                objtblInvCat.bitInactive = false;
                            else
                                objtblInvCat.bitInactive = dr.GetBoolean(dr.GetOrdinal("bitInactive"));

                            if (dr.IsDBNull(dr.GetOrdinal("decMinMarginPerc")))
                                objtblInvCat.decMinMarginPerc = 0;
                            else
                                objtblInvCat.decMinMarginPerc = dr.GetDecimal(dr.GetOrdinal("decMinMarginPerc"));

                            if (dr.IsDBNull(dr.GetOrdinal("bitUseMinMarginPerc")))
                                objtblInvCat.bitUseMinMarginPerc = false;
                            else
                                objtblInvCat.bitUseMinMarginPerc = dr.GetBoolean(dr.GetOrdinal("bitUseMinMarginPerc"));

                            if (dr.IsDBNull(dr.GetOrdinal("intAlertOnMinMarginPerc")))
                                objtblInvCat.intAlertOnMinMarginPerc = 0;
                            else
                                objtblInvCat.intAlertOnMinMarginPerc = dr.GetInt32(dr.GetOrdinal("intAlertOnMinMarginPerc"));
                            lstRecords.Add(objtblInvCat);
                        }
                    }
                }
            }

            return lstRecords;
        }
        /// <summary>
        /// Calls AddtblInvCat and returns the first column of its first row as an int, or 0 when it
        /// selects no rows. A non-null result that cannot convert to int makes Convert.ToInt32
        /// throw.
        /// </summary>
        public int InserttblInvCat(tblInvCat objRecord)
        {
            int returnResult = 0;

            ConnectionStringSettings ConnString = ConfigurationManager.ConnectionStrings["ProvString"];

            using (SqlConnection cnTemp = new SqlConnection(staticSettings.CnnString))
            {
                cnTemp.Open();

                using (SqlCommand cmdTemp = cnTemp.CreateCommand())
                {
                    cmdTemp.CommandType = CommandType.StoredProcedure;
                    cmdTemp.CommandText = "[AddtblInvCat]";

                    SqlParameter parametrCategory = new SqlParameter("@strCategory", objRecord.strCategory);
                    cmdTemp.Parameters.Add(parametrCategory);

                    SqlParameter parametrDesc = new SqlParameter("@strDesc", objRecord.strDesc);
                    cmdTemp.Parameters.Add(parametrDesc);

                    SqlParameter parametrInactive = new SqlParameter("@bitInactive", objRecord.bitInactive);
                    cmdTemp.Parameters.Add(parametrInactive);

                    SqlParameter parametrMinMarginPerc = new SqlParameter("@decMinMarginPerc", objRecord.decMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrMinMarginPerc);

                    SqlParameter parametrUseMinMarginPerc = new SqlParameter("@bitUseMinMarginPerc", objRecord.bitUseMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrUseMinMarginPerc);

                    SqlParameter parametrAlertOnMinMarginPerc = new SqlParameter("@intAlertOnMinMarginPerc", objRecord.intAlertOnMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrAlertOnMinMarginPerc);


                    object scalarValue = cmdTemp.ExecuteScalar();

                    if (scalarValue != null)
                    {
                        returnResult = Convert.ToInt32(scalarValue);
                    }
                }
            }

            return returnResult;
        }

        /// <summary>
        /// Runs UpdatetblInvCat with all six properties and returns nothing. The affected-row count
        /// from ExecuteNonQuery is not read, so updating a category that does not exist returns
        /// normally.
        /// </summary>
        public void UpdatetblInvCat(tblInvCat objRecord)
        {
            ConnectionStringSettings ConnString = ConfigurationManager.ConnectionStrings["ProvString"];

            using (SqlConnection cnTemp = new SqlConnection(staticSettings.CnnString))
            {
                cnTemp.Open();

                using (SqlCommand cmdTemp = cnTemp.CreateCommand())
                {
                    cmdTemp.CommandType = CommandType.StoredProcedure;
                    cmdTemp.CommandText = "[UpdatetblInvCat]";

                    SqlParameter parametrCategory = new SqlParameter("@strCategory", objRecord.strCategory);
                    cmdTemp.Parameters.Add(parametrCategory);

                    SqlParameter parametrDesc = new SqlParameter("@strDesc", objRecord.strDesc);
                    cmdTemp.Parameters.Add(parametrDesc);

                    SqlParameter parametrInactive = new SqlParameter("@bitInactive", objRecord.bitInactive);
                    cmdTemp.Parameters.Add(parametrInactive);

                    SqlParameter parametrMinMarginPerc = new SqlParameter("@decMinMarginPerc", objRecord.decMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrMinMarginPerc);

                    SqlParameter parametrUseMinMarginPerc = new SqlParameter("@bitUseMinMarginPerc", objRecord.bitUseMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrUseMinMarginPerc);

                    SqlParameter parametrAlertOnMinMarginPerc = new SqlParameter("@intAlertOnMinMarginPerc", objRecord.intAlertOnMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrAlertOnMinMarginPerc);


                    cmdTemp.ExecuteNonQuery();
                }
            }
        }
        #endregion
        #region Public Methods

        /// <summary>
        /// Calls DeletetblInvCat for the record's category.
        /// </summary>
        public void DeletetblInvCat(tblInvCat objRecord)
        {
            ConnectionStringSettings ConnString = ConfigurationManager.ConnectionStrings["ProvString"];

            using (SqlConnection cnTemp = new SqlConnection(staticSettings.CnnString))
            {
                cnTemp.Open();

                using (SqlCommand cmdTemp = cnTemp.CreateCommand())
                {
                    cmdTemp.CommandType = CommandType.StoredProcedure;
                    cmdTemp.CommandText = "[DeletetblInvCat]";
                    // The other five properties of objRecord are not sent. A null strCategory
                    // reaches SqlClient as a parameter not supplied.
                    cmdTemp.Parameters.Add(new SqlParameter("@strCategory", objRecord.strCategory));


                    // The affected-row count is not read, so deleting a category that is not there
                    // still returns normally.
                    cmdTemp.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Sends the same six parameters as InserttblInvCat and UpdatetblInvCat, but to
        /// AddUpdatetblInvCat; the procedure decides whether to insert or update.
        /// </summary>
        public int UpserttblInvCat(tblInvCat objRecord)
        {
            int returnResult = 0;

            ConnectionStringSettings ConnString = ConfigurationManager.ConnectionStrings["ProvString"];

            using (SqlConnection cnTemp = new SqlConnection(staticSettings.CnnString))
            {
                cnTemp.Open();

                using (SqlCommand cmdTemp = cnTemp.CreateCommand())
                {
                    cmdTemp.CommandType = CommandType.StoredProcedure;
                    cmdTemp.CommandText = "[AddUpdatetblInvCat]";

                    SqlParameter parametrCategory = new SqlParameter("@strCategory", objRecord.strCategory);
                    cmdTemp.Parameters.Add(parametrCategory);

                    SqlParameter parametrDesc = new SqlParameter("@strDesc", objRecord.strDesc);
                    cmdTemp.Parameters.Add(parametrDesc);

                    SqlParameter parametrInactive = new SqlParameter("@bitInactive", objRecord.bitInactive);
                    cmdTemp.Parameters.Add(parametrInactive);

                    SqlParameter parametrMinMarginPerc = new SqlParameter("@decMinMarginPerc", objRecord.decMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrMinMarginPerc);

                    SqlParameter parametrUseMinMarginPerc = new SqlParameter("@bitUseMinMarginPerc", objRecord.bitUseMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrUseMinMarginPerc);

                    SqlParameter parametrAlertOnMinMarginPerc = new SqlParameter("@intAlertOnMinMarginPerc", objRecord.intAlertOnMinMarginPerc);
                    cmdTemp.Parameters.Add(parametrAlertOnMinMarginPerc);

                    // Null only when the procedure selects no rows, and that case returns 0. Any
                    // other value goes through Convert.ToInt32 and must fit in an int.
                    object scalarValue = cmdTemp.ExecuteScalar();

                    if (scalarValue != null)
                    {
                        returnResult = Convert.ToInt32(scalarValue);
                    }
                }
            }

            return returnResult;
        }



        #endregion
    }


    #endregion
}
