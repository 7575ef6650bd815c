/*
 * Reads vendor contacts and vendor master records through SQL Server stored procedures, with each
 * call opening its own connection from the instance connection string. Contact search works by
 * example: each non-null property of the VendorContact passed in becomes a procedure parameter,
 * and every returned row is mapped to a new VendorContact. The vendor lookup fetches one vendor by
 * name and copies its columns into a Vendor object, leaving the date and GUID fields at their
 * defaults when the database holds NULL. Failures call General.CloseConnection and are rethrown.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;


namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Vendor Contacts
        /// <summary>
        /// Searches contacts using _vendorContacts as a filter template: only properties that are
        /// not null are sent. For example, a VendorContact with only strCity set sends a single
        /// strCity parameter, and how rows are matched is left to the procedure. The argument
        /// itself must not be null, because its properties are read directly.
        /// </summary>
        public List<VendorContact> VendorContacts_Search(VendorContact _vendorContacts)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendorContacts_Search", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        // An empty string is not null and is still sent as a parameter; only a
                        // null property leaves that filter out.
                        if (_vendorContacts.lngID != null)
                        {
                            cmd.Parameters.AddWithValue("lngID", _vendorContacts.lngID);
                        }
                        if (_vendorContacts.strName != null)
                        {
                            cmd.Parameters.AddWithValue("strName", _vendorContacts.strName);
                        }
                        if (_vendorContacts.strVendName != null)
                        {
                            cmd.Parameters.AddWithValue("strVendName", _vendorContacts.strVendName);
                        }
                        if (_vendorContacts.intJobTitle != null)
                        {
                            cmd.Parameters.AddWithValue("intJobTitle", _vendorContacts.intJobTitle);
                        }
                        if (_vendorContacts.strEmail != null)
                        {
                            cmd.Parameters.AddWithValue("strEmail", _vendorContacts.strEmail);
                        }
                        if (_vendorContacts.strTel != null)
                        {
                            cmd.Parameters.AddWithValue("strTel", _vendorContacts.strTel);
                        }
                        if (_vendorContacts.strFax != null)
                        {
                            cmd.Parameters.AddWithValue("strFax", _vendorContacts.strFax);
                        }
                        if (_vendorContacts.strCell != null)
                        {
                            cmd.Parameters.AddWithValue("strCell", _vendorContacts.strCell);
                        }
                        if (_vendorContacts.strStreet1 != null)
                        {
                            cmd.Parameters.AddWithValue("strStreet1", _vendorContacts.strStreet1);
                        }
                        if (_vendorContacts.strStreet2 != null)
                        {
                            cmd.Parameters.AddWithValue("strStreet2", _vendorContacts.strStreet2);
                        }
                        if (_vendorContacts.strCity != null)
                        {
                            cmd.Parameters.AddWithValue("strCity", _vendorContacts.strCity);
                        }
                        if (_vendorContacts.strProvince != null)
                        {
                            cmd.Parameters.AddWithValue("strProvince", _vendorContacts.strProvince);
                        }
                        if (_vendorContacts.strPostal != null)
                        {
                            cmd.Parameters.AddWithValue("strPostal", _vendorContacts.strPostal);
                        }
                        if (_vendorContacts.strNotes != null)
                        {
                            cmd.Parameters.AddWithValue("strNotes", _vendorContacts.strNotes);
                        }
                        if (_vendorContacts.strFacebook != null)
                        {
                            cmd.Parameters.AddWithValue("strFacebook", _vendorContacts.strFacebook);
                        }
                        if (_vendorContacts.strLinkedIn != null)
                        {
                            cmd.Parameters.AddWithValue("strLinkedIn", _vendorContacts.strLinkedIn);
                        }
                        if (_vendorContacts.strSkype != null)
                        {
                            cmd.Parameters.AddWithValue("strSkype", _vendorContacts.strSkype);
                        }
                        // Every column mapped below is looked up by name on each row, so a column
                        // missing from the result set makes GetOrdinal throw, and the exception is
                        // rethrown.
                        SqlDataReader objSDR = cmd.ExecuteReader();
                        List<VendorContact> vendorContactsList = new List<VendorContact>();

                        while (objSDR.Read())
                        {
                            VendorContact vendorContacts = new VendorContact();

                            // A null SafeGetInt64 result for lngID is stored as 0. intJobTitle is
                            // read the same way, as a 64-bit value.
                            vendorContacts.lngID = General.SafeGetInt64(objSDR, objSDR.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(objSDR, objSDR.GetOrdinal("lngID"));
                            vendorContacts.strName = General.SafeGetString(objSDR, objSDR.GetOrdinal("strName"));
                            vendorContacts.strVendName = General.SafeGetString(objSDR, objSDR.GetOrdinal("strVendName"));
                            vendorContacts.intJobTitle = General.SafeGetInt64(objSDR, objSDR.GetOrdinal("intJobTitle")) == null ? 0 : General.SafeGetInt64(objSDR, objSDR.GetOrdinal("intJobTitle"));
                            vendorContacts.strEmail = General.SafeGetString(objSDR, objSDR.GetOrdinal("strEmail"));
                            vendorContacts.strTel = General.SafeGetString(objSDR, objSDR.GetOrdinal("strTel"));
                            vendorContacts.strFax = General.SafeGetString(objSDR, objSDR.GetOrdinal("strFax"));
                            vendorContacts.strCell = General.SafeGetString(objSDR, objSDR.GetOrdinal("strCell"));
                            vendorContacts.strStreet1 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strStreet1"));
                            vendorContacts.strStreet2 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strStreet2"));
                            vendorContacts.strCity = General.SafeGetString(objSDR, objSDR.GetOrdinal("strCity"));
                            vendorContacts.strProvince = General.SafeGetString(objSDR, objSDR.GetOrdinal("strProvince"));
                            vendorContacts.strPostal = General.SafeGetString(objSDR, objSDR.GetOrdinal("strPostal"));
                            vendorContacts.strNotes = General.SafeGetString(objSDR, objSDR.GetOrdinal("strNotes"));
                            vendorContacts.strFacebook = General.SafeGetString(objSDR, objSDR.GetOrdinal("strFacebook"));
                            vendorContacts.strLinkedIn = General.SafeGetString(objSDR, objSDR.GetOrdinal("strLinkedIn"));
                            vendorContacts.strSkype = General.SafeGetString(objSDR, objSDR.GetOrdinal("strSkype"));
                            // The picture column is copied as raw bytes when present; a database
                            // NULL leaves imgPicture null rather than an empty array.
                            vendorContacts.imgPicture = objSDR.GetValue(objSDR.GetOrdinal("imgPicture")) == DBNull.Value ? null : (byte[])objSDR.GetValue(objSDR.GetOrdinal("imgPicture"));
                            vendorContactsList.Add(vendorContacts);
                        }
                        objSDR.Close();
                        objSDR = null;
                        return vendorContactsList;
                    }
                }
            }
            catch (Exception e)
            {
                // Runs before the rethrow for any failure in opening the connection, executing the
                // search or mapping a row.
                General.CloseConnection();
                throw e;
            }
        }
        #endregion
        #region Vendors
        /// <summary>
        /// Fetches one vendor by strVendName and maps its row into a Vendor. If the procedure
        /// returns no row, the new Vendor is returned with every field at its default rather than
        /// null; if it returns several rows, only the first is read.
        /// </summary>
        public Vendor Vendors_Select(string strVendName)
        {
            try
            {
                using (SqlConnection cn = General.OpenConnection(this._connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prVendors_Select", cn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("strVendName", strVendName);
                        
                        SqlDataReader objSDR = cmd.ExecuteReader();
                        Vendor vendor = new Vendor() ;
                        // Using if rather than while means at most one row is read.
                        if (objSDR.Read())
                        {
                            vendor.strVendName = General.SafeGetString(objSDR, objSDR.GetOrdinal("strVendName"));
                            vendor.strStreet1 =General.SafeGetString(objSDR, objSDR.GetOrdinal("strStreet1"));
                            vendor.strStreet2 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strStreet2"));
                            vendor.strCity = General.SafeGetString(objSDR, objSDR.GetOrdinal("strCity"));
                            vendor.strProvince = General.SafeGetString(objSDR, objSDR.GetOrdinal("strProvince"));
                            vendor.strPostal = General.SafeGetString(objSDR, objSDR.GetOrdinal("strPostal"));
                            vendor.strPhone = General.SafeGetString(objSDR, objSDR.GetOrdinal("strPhone"));
                            vendor.strCellPhone = General.SafeGetString(objSDR, objSDR.GetOrdinal("strCellPhone"));
                            vendor.strFax = General.SafeGetString(objSDR, objSDR.GetOrdinal("strFax"));
                            vendor.strEmail = General.SafeGetString(objSDR, objSDR.GetOrdinal("strEmail"));
                            vendor.strVAT = General.SafeGetString(objSDR, objSDR.GetOrdinal("strVAT"));
                            vendor.strCK = General.SafeGetString(objSDR, objSDR.GetOrdinal("strCK"));
                            // Decimal and boolean columns such as decBalDue and bitInactive are
                            // read with typed getters and no null check, so each must be non-NULL
                            // in the result, or the read throws and the exception is rethrown.
                            vendor.decBalDue = objSDR.GetDecimal(objSDR.GetOrdinal("decBalDue"));
                            vendor.decYTDPurch = objSDR.GetDecimal(objSDR.GetOrdinal("decYTDPurch"));
                            vendor.decOpenOrders = objSDR.GetDecimal(objSDR.GetOrdinal("decOpenOrders"));
                            // A null intDelMethod from SafeGetInt32 is stored as 0; intDept below
                            // follows the same rule.
                            vendor.intDelMethod = General.SafeGetInt32(objSDR, objSDR.GetOrdinal("intDelMethod")) == null ? 0 : General.SafeGetInt32(objSDR, objSDR.GetOrdinal("intDelMethod"));
                            vendor.bitInventoryVendor = objSDR.GetBoolean(objSDR.GetOrdinal("bitInventoryVendor"));
                            vendor.bitExpenseVendor = objSDR.GetBoolean(objSDR.GetOrdinal("bitExpenseVendor"));
                            // intExpAcct is read through SafeGetString, not through an integer
                            // getter.
                            vendor.intExpAcct = General.SafeGetString (objSDR, objSDR.GetOrdinal("intExpAcct"));
                            vendor.bitInactive = objSDR.GetBoolean(objSDR.GetOrdinal("bitInactive"));
                            // Optional columns are checked against DBNull before reading. When the
                            // value is NULL, dteLastUpdated, like dteSince and uID below, keeps
                            // the value the new Vendor started with.
                            if (objSDR.GetValue(objSDR.GetOrdinal("dteLastUpdated")) != DBNull.Value)
                            {
                                vendor.dteLastUpdated = objSDR.GetDateTime(objSDR.GetOrdinal("dteLastUpdated"));
                            }
                            vendor.strContact = General.SafeGetString(objSDR, objSDR.GetOrdinal("strContact"));
                            vendor.strField1 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField1"));
                            vendor.strField2 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField2"));
                            vendor.strField3 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField3"));
                            vendor.strField4 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField4"));
                            vendor.strField5 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField5"));
                            vendor.strField6 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField6"));
                            vendor.strTaxCode = General.SafeGetString(objSDR, objSDR.GetOrdinal("strTaxCode"));
                            if (objSDR.GetValue(objSDR.GetOrdinal("dteSince")) != DBNull.Value)
                            {
                                vendor.dteSince = objSDR.GetDateTime(objSDR.GetOrdinal("dteSince"));
                            }
                            vendor.strNotes = General.SafeGetString(objSDR, objSDR.GetOrdinal("strNotes"));
                            if (objSDR.GetValue(objSDR.GetOrdinal("uID")) != DBNull.Value)
                            {
                                vendor.uID = objSDR.GetGuid(objSDR.GetOrdinal("uID"));
                            }
                            vendor.strVendDesc = General.SafeGetString(objSDR, objSDR.GetOrdinal("strVendDesc"));
                            vendor.strCountry = General.SafeGetString(objSDR, objSDR.GetOrdinal("strCountry"));
                            vendor.strTerm = General.SafeGetString(objSDR, objSDR.GetOrdinal("strTerm"));
                            vendor.intDept = General.SafeGetInt32(objSDR, objSDR.GetOrdinal("intDept")) == null ? 0 : General.SafeGetInt32(objSDR, objSDR.GetOrdinal("intDept"));
                            vendor.strCurrency = General.SafeGetString(objSDR, objSDR.GetOrdinal("strCurrency"));
                            // The F-suffixed balances are read like decBalDue, decYTDPurch and
                            // decOpenOrders above, with no null check.
                            vendor.decBalDueF = objSDR.GetDecimal(objSDR.GetOrdinal("decBalDueF"));
                            vendor.decYTDPurchF = objSDR.GetDecimal(objSDR.GetOrdinal("decYTDPurchF"));
                            vendor.decOpenOrdersF = objSDR.GetDecimal(objSDR.GetOrdinal("decOpenOrdersF"));
                            vendor.strField7 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField7"));
                            vendor.strField8 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField8"));
                            vendor.strField9 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField9"));
                            vendor.strField10 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField10"));
                            vendor.strField11 = General.SafeGetString(objSDR, objSDR.GetOrdinal("strField11"));
                            vendor.strField12= General.SafeGetString(objSDR, objSDR.GetOrdinal("strField12"));
                            vendor.strVendCategory= General.SafeGetString(objSDR, objSDR.GetOrdinal("strVendCategory"));
                            vendor.strCountryCode = General.SafeGetString(objSDR, objSDR.GetOrdinal("strCountryCode"));
                            vendor.strTenderType = General.SafeGetString(objSDR, objSDR.GetOrdinal("strTenderType"));
                            // decTradeDiscPerc and bitWithholdTax also require non-NULL values;
                            // the withholding tax code is read through SafeGetString like the
                            // other text columns.
                            vendor.decTradeDiscPerc = objSDR.GetDecimal(objSDR.GetOrdinal("decTradeDiscPerc"));
                            vendor.bitWithholdTax = objSDR.GetBoolean(objSDR.GetOrdinal("bitWithholdTax"));
                            vendor.strWithholdTaxCode = General.SafeGetString(objSDR, objSDR.GetOrdinal("strWithholdTaxCode"));

                        }
                        // Returned whether or not a row was found, so callers can tell an unknown
                        // name from a real record only by inspecting fields such as strVendName.
                        return vendor;
                    }
                }
            }
            catch (Exception e)
            {
                // Runs before the rethrow for any failure in opening the connection, executing the
                // procedure or reading a column.
                General.CloseConnection();
                throw e;
            }
        }
        #endregion
    }
}
