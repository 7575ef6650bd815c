/*
 * Maps rows between SQL Server stored procedures and the cheque, contact and GL segment objects
 * for one part of the partial DAL class. Each method opens its own connection from
 * _connectionString through General.OpenConnection, except the two that take a caller's connection
 * and transaction. Each builds a stored-procedure command and either runs it for its side effect
 * or reads its result set into new objects. Search and save methods send only the non-null fields
 * of the object they are given. On any exception the connection-owning methods call
 * General.CloseConnection and rethrow.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.OleDb;
using System.ComponentModel;
using System.Collections.Generic;
using Palladium;

namespace Palladium.DAL
{
    public partial class DAL
    {
		/// <summary>
		/// Searches customer post-dated cheques by example: the fields set on the given object
		/// become the search parameters, and every returned row becomes a new
		/// CustomerPostDatedCheques in the list. The argument itself must not be null, because its
		/// fields are read before anything is sent.
		/// </summary>
		public List<CustomerPostDatedCheques> CustPostDatedCheques_Search(CustomerPostDatedCheques customerPostDatedCheques)
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prCustPostDatedCheque_Search", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						// Each field is sent only when non-null, so a cleared field is omitted
						// rather than passed as NULL. For example, if only strCustName is set and
						// every other field is null, the command carries just the strCustName
						// parameter, and the stored procedure handles the absent ones itself.
						if (customerPostDatedCheques.lngID != null)
						{
							objCommand.Parameters.AddWithValue("lngID", customerPostDatedCheques.lngID);
						}

						if (customerPostDatedCheques.strCustName != null)
						{
							objCommand.Parameters.AddWithValue("strCustName", customerPostDatedCheques.strCustName);
						}

						if (customerPostDatedCheques.dteChequeDate != null)
						{
							objCommand.Parameters.AddWithValue("dteChequeDate", customerPostDatedCheques.dteChequeDate);
						}

						if (customerPostDatedCheques.strChequeNumber != null)
						{
							objCommand.Parameters.AddWithValue("strChequeNumber", customerPostDatedCheques.strChequeNumber);
						}

						if (customerPostDatedCheques.decAmount != null)
						{
							objCommand.Parameters.AddWithValue("decAmount", customerPostDatedCheques.decAmount);
						}

						if (customerPostDatedCheques.dteDepositDate != null)
						{
							objCommand.Parameters.AddWithValue("dteDepositDate", customerPostDatedCheques.dteDepositDate);
						}

						if (customerPostDatedCheques.bitIsDeposited != null)
						{
							objCommand.Parameters.AddWithValue("bitIsDeposited", customerPostDatedCheques.bitIsDeposited);
						}
						// Columns are looked up by name through GetOrdinal below, so their order
						// in the result set does not matter, but a column missing from the result
						// makes GetOrdinal throw.
						SqlDataReader dr = objCommand.ExecuteReader();
						
						List<CustomerPostDatedCheques> customerPostDatedChequesList = new List<CustomerPostDatedCheques>();
			
						while (dr.Read())
						{
							// A separate variable is used here because the parameter name
							// customerPostDatedCheques is already taken by the search criteria.
							CustomerPostDatedCheques customerPostDatedCheques2 = new CustomerPostDatedCheques();
							// SafeGetInt64 is called once to test for null and again to fetch the
							// value. A null result stores 0, and any other value is copied as is,
							// so an id of 42 stays 42.
							customerPostDatedCheques2.lngID = (General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null) ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
							customerPostDatedCheques2.strCustName = General.SafeGetString(dr, dr.GetOrdinal("strCustName"));
							// The cheque date is assigned only when the column is not DBNull;
							// otherwise the new object keeps whatever value it starts with.
							if (dr.GetValue(dr.GetOrdinal("dteChequeDate")) != System.DBNull.Value)
							{
								customerPostDatedCheques2.dteChequeDate = dr.GetDateTime(dr.GetOrdinal("dteChequeDate"));
							}
							customerPostDatedCheques2.strChequeNumber = General.SafeGetString(dr, dr.GetOrdinal("strChequeNumber"));
							// decAmount and bitIsDeposited are read directly with no DBNull check,
							// so a NULL in either column makes the reader throw and the whole
							// search fails through the catch block.
							customerPostDatedCheques2.decAmount = dr.GetDecimal(dr.GetOrdinal("decAmount"));
							if (dr.GetValue(dr.GetOrdinal("dteDepositDate")) != System.DBNull.Value)
							{
								customerPostDatedCheques2.dteDepositDate = dr.GetDateTime(dr.GetOrdinal("dteDepositDate"));
							}
							customerPostDatedCheques2.bitIsDeposited = dr.GetBoolean(dr.GetOrdinal("bitIsDeposited"));
				
							customerPostDatedChequesList.Add(customerPostDatedCheques2);
						}
			
						// The reader is closed before returning so the connection is free when the
						// using blocks dispose it.
						dr.Close();
						dr = null;

						// When no rows match, the list is returned empty, never null.
						return customerPostDatedChequesList;
					}
				}
			}
			catch (Exception ex)
			{
				// General.CloseConnection is called before the exception is rethrown to the
				// caller; nothing is logged or swallowed here.
				General.CloseConnection();
				throw ex;
			}
		}

		/// <summary>
		/// Loads the single customer post-dated cheque with the given id through
		/// prCustPostDatedCheque_Select, using the same column mapping as the search.
		/// </summary>
		public CustomerPostDatedCheques CustPostDatedCheques_Select(Int64 lngID)
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prCustPostDatedCheque_Select", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						objCommand.Parameters.AddWithValue("lngID", lngID);
						SqlDataReader dr = objCommand.ExecuteReader();

						CustomerPostDatedCheques customerPostDatedCheques = new CustomerPostDatedCheques();

						// Only the first row is read; any further rows returned by the procedure
						// are ignored.
						if (dr.Read())
						{
							customerPostDatedCheques.lngID = (General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null) ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
							customerPostDatedCheques.strCustName = General.SafeGetString(dr, dr.GetOrdinal("strCustName"));
							if (dr.GetValue(dr.GetOrdinal("dteChequeDate")) != System.DBNull.Value)
							{
								customerPostDatedCheques.dteChequeDate = dr.GetDateTime(dr.GetOrdinal("dteChequeDate"));
							}
							customerPostDatedCheques.strChequeNumber = General.SafeGetString(dr, dr.GetOrdinal("strChequeNumber"));
							customerPostDatedCheques.decAmount = dr.GetDecimal(dr.GetOrdinal("decAmount"));
							if (dr.GetValue(dr.GetOrdinal("dteDepositDate")) != System.DBNull.Value)
							{
								customerPostDatedCheques.dteDepositDate = dr.GetDateTime(dr.GetOrdinal("dteDepositDate"));
							}
							customerPostDatedCheques.bitIsDeposited = dr.GetBoolean(dr.GetOrdinal("bitIsDeposited"));
		
						}

						// If no row was found, a freshly constructed object with no fields loaded
						// is returned instead of null, so callers must check its fields to detect
						// a miss.
						return customerPostDatedCheques;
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
		/// Returns every customer post-dated cheque from prCustPostDatedCheque_SelectAll, mapped
		/// exactly as in CustPostDatedCheques_Search but with no filter parameters.
		/// </summary>
		public List<CustomerPostDatedCheques> CustPostDatedCheques_SelectAll()
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prCustPostDatedCheque_SelectAll", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						SqlDataReader dr = objCommand.ExecuteReader();
						
						List<CustomerPostDatedCheques> customerPostDatedChequesList = new List<CustomerPostDatedCheques>();
			
						while (dr.Read())
						{
							CustomerPostDatedCheques customerPostDatedCheques = new CustomerPostDatedCheques();
							customerPostDatedCheques.lngID = (General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null) ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
							customerPostDatedCheques.strCustName = General.SafeGetString(dr, dr.GetOrdinal("strCustName"));
							if (dr.GetValue(dr.GetOrdinal("dteChequeDate")) != System.DBNull.Value)
							{
								customerPostDatedCheques.dteChequeDate = dr.GetDateTime(dr.GetOrdinal("dteChequeDate"));
							}
							customerPostDatedCheques.strChequeNumber = General.SafeGetString(dr, dr.GetOrdinal("strChequeNumber"));
							customerPostDatedCheques.decAmount = dr.GetDecimal(dr.GetOrdinal("decAmount"));
							if (dr.GetValue(dr.GetOrdinal("dteDepositDate")) != System.DBNull.Value)
							{
								customerPostDatedCheques.dteDepositDate = dr.GetDateTime(dr.GetOrdinal("dteDepositDate"));
							}
							customerPostDatedCheques.bitIsDeposited = dr.GetBoolean(dr.GetOrdinal("bitIsDeposited"));
				
							customerPostDatedChequesList.Add(customerPostDatedCheques);
						}
			
						dr.Close();
						dr = null;

						return customerPostDatedChequesList;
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
		/// Deletes one vendor post-dated cheque by id through prVendPostDatedCheque_Delete.
		/// </summary>
		public void VendPostDatedCheques_Delete(Int64 lngID)
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prVendPostDatedCheque_Delete", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						objCommand.Parameters.AddWithValue("lngID", lngID);
						// ExecuteScalar is used only to run the procedure; its return value is
						// discarded, so the caller gets no indication of whether a row was
						// actually deleted.
						objCommand.ExecuteScalar();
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
		/// Sends a vendor post-dated cheque to prVendPostDatedCheque_Save. Whether that inserts or
		/// updates is decided by the stored procedure, presumably from whether lngID is supplied.
		/// </summary>
		public void VendPostDatedCheques_Save(VendorPostDatedCheques vendorPostDatedCheques)
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prVendPostDatedCheque_Save", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						// As in the search methods, only non-null fields become parameters, so a
						// save with a null lngID sends no id at all.
						if (vendorPostDatedCheques.lngID != null)
						{
							objCommand.Parameters.AddWithValue("lngID", vendorPostDatedCheques.lngID);
						}

						if (vendorPostDatedCheques.strVendName != null)
						{
							objCommand.Parameters.AddWithValue("strVendName", vendorPostDatedCheques.strVendName);
						}

						if (vendorPostDatedCheques.dteChequeDate != null)
						{
							objCommand.Parameters.AddWithValue("dteChequeDate", vendorPostDatedCheques.dteChequeDate);
						}

						if (vendorPostDatedCheques.strChequeNumber != null)
						{
							objCommand.Parameters.AddWithValue("strChequeNumber", vendorPostDatedCheques.strChequeNumber);
						}

						if (vendorPostDatedCheques.decAmount != null)
						{
							objCommand.Parameters.AddWithValue("decAmount", vendorPostDatedCheques.decAmount);
						}

						if (vendorPostDatedCheques.dteDepositDate != null)
						{
							objCommand.Parameters.AddWithValue("dteDepositDate", vendorPostDatedCheques.dteDepositDate);
						}

						if (vendorPostDatedCheques.bitIsDeposited != null)
						{
							objCommand.Parameters.AddWithValue("bitIsDeposited", vendorPostDatedCheques.bitIsDeposited);
						}
						// The result of the save procedure, such as a generated id, is discarded;
						// the passed object is not updated.
						objCommand.ExecuteScalar();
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
		/// Vendor counterpart of CustPostDatedCheques_Search. It filters by the non-null fields of
		/// the given object and maps strVendName where the customer version maps strCustName.
		/// </summary>
		public List<VendorPostDatedCheques> VendPostDatedCheques_Search(VendorPostDatedCheques vendorPostDatedCheques)
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prVendPostDatedCheque_Search", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						if (vendorPostDatedCheques.lngID != null)
						{
							objCommand.Parameters.AddWithValue("lngID", vendorPostDatedCheques.lngID);
						}

						if (vendorPostDatedCheques.strVendName != null)
						{
							objCommand.Parameters.AddWithValue("strVendName", vendorPostDatedCheques.strVendName);
						}

						if (vendorPostDatedCheques.dteChequeDate != null)
						{
							objCommand.Parameters.AddWithValue("dteChequeDate", vendorPostDatedCheques.dteChequeDate);
						}

						if (vendorPostDatedCheques.strChequeNumber != null)
						{
							objCommand.Parameters.AddWithValue("strChequeNumber", vendorPostDatedCheques.strChequeNumber);
						}

						if (vendorPostDatedCheques.decAmount != null)
						{
							objCommand.Parameters.AddWithValue("decAmount", vendorPostDatedCheques.decAmount);
						}

						if (vendorPostDatedCheques.dteDepositDate != null)
						{
							objCommand.Parameters.AddWithValue("dteDepositDate", vendorPostDatedCheques.dteDepositDate);
						}

						if (vendorPostDatedCheques.bitIsDeposited != null)
						{
							objCommand.Parameters.AddWithValue("bitIsDeposited", vendorPostDatedCheques.bitIsDeposited);
						}
						SqlDataReader dr = objCommand.ExecuteReader();
						
						List<VendorPostDatedCheques> vendorPostDatedChequesList = new List<VendorPostDatedCheques>();
			
						while (dr.Read())
						{
							// The suffix 2 keeps the row object distinct from the
							// vendorPostDatedCheques parameter that holds the search criteria.
							VendorPostDatedCheques vendorPostDatedCheques2 = new VendorPostDatedCheques();
							vendorPostDatedCheques2.lngID = (General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null) ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
							vendorPostDatedCheques2.strVendName = General.SafeGetString(dr, dr.GetOrdinal("strVendName"));
							if (dr.GetValue(dr.GetOrdinal("dteChequeDate")) != System.DBNull.Value)
							{
								vendorPostDatedCheques2.dteChequeDate = dr.GetDateTime(dr.GetOrdinal("dteChequeDate"));
							}
							vendorPostDatedCheques2.strChequeNumber = General.SafeGetString(dr, dr.GetOrdinal("strChequeNumber"));
							// Like the customer version, decAmount and bitIsDeposited have no
							// DBNull guard, so a NULL in either column raises an exception from
							// the reader.
							vendorPostDatedCheques2.decAmount = dr.GetDecimal(dr.GetOrdinal("decAmount"));
							if (dr.GetValue(dr.GetOrdinal("dteDepositDate")) != System.DBNull.Value)
							{
								vendorPostDatedCheques2.dteDepositDate = dr.GetDateTime(dr.GetOrdinal("dteDepositDate"));
							}
							vendorPostDatedCheques2.bitIsDeposited = dr.GetBoolean(dr.GetOrdinal("bitIsDeposited"));
				
							vendorPostDatedChequesList.Add(vendorPostDatedCheques2);
						}
			
						dr.Close();
						dr = null;

						return vendorPostDatedChequesList;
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
		/// Loads the vendor post-dated cheque with the given id. Only the first row is mapped, and
		/// an empty object is returned when none is found.
		/// </summary>
		public VendorPostDatedCheques VendPostDatedCheques_Select(Int64 lngID)
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prVendPostDatedCheque_Select", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						objCommand.Parameters.AddWithValue("lngID", lngID);
						SqlDataReader dr = objCommand.ExecuteReader();

						VendorPostDatedCheques vendorPostDatedCheques = new VendorPostDatedCheques();

						if (dr.Read())
						{
							vendorPostDatedCheques.lngID = (General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null) ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
							vendorPostDatedCheques.strVendName = General.SafeGetString(dr, dr.GetOrdinal("strVendName"));
							if (dr.GetValue(dr.GetOrdinal("dteChequeDate")) != System.DBNull.Value)
							{
								vendorPostDatedCheques.dteChequeDate = dr.GetDateTime(dr.GetOrdinal("dteChequeDate"));
							}
							vendorPostDatedCheques.strChequeNumber = General.SafeGetString(dr, dr.GetOrdinal("strChequeNumber"));
							vendorPostDatedCheques.decAmount = dr.GetDecimal(dr.GetOrdinal("decAmount"));
							if (dr.GetValue(dr.GetOrdinal("dteDepositDate")) != System.DBNull.Value)
							{
								vendorPostDatedCheques.dteDepositDate = dr.GetDateTime(dr.GetOrdinal("dteDepositDate"));
							}
							vendorPostDatedCheques.bitIsDeposited = dr.GetBoolean(dr.GetOrdinal("bitIsDeposited"));
		
						}

						// The result is never null; a lookup for an id that does not exist returns
						// a default-constructed VendorPostDatedCheques.
						return vendorPostDatedCheques;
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
		/// Returns all vendor post-dated cheques from prVendPostDatedCheque_SelectAll with the same
		/// per-row mapping as VendPostDatedCheques_Search.
		/// </summary>
		public List<VendorPostDatedCheques> VendPostDatedCheques_SelectAll()
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prVendPostDatedCheque_SelectAll", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						SqlDataReader dr = objCommand.ExecuteReader();
						
						List<VendorPostDatedCheques> vendorPostDatedChequesList = new List<VendorPostDatedCheques>();
			
						while (dr.Read())
						{
							VendorPostDatedCheques vendorPostDatedCheques = new VendorPostDatedCheques();
							vendorPostDatedCheques.lngID = (General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null) ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
							vendorPostDatedCheques.strVendName = General.SafeGetString(dr, dr.GetOrdinal("strVendName"));
							if (dr.GetValue(dr.GetOrdinal("dteChequeDate")) != System.DBNull.Value)
							{
								vendorPostDatedCheques.dteChequeDate = dr.GetDateTime(dr.GetOrdinal("dteChequeDate"));
							}
							vendorPostDatedCheques.strChequeNumber = General.SafeGetString(dr, dr.GetOrdinal("strChequeNumber"));
							vendorPostDatedCheques.decAmount = dr.GetDecimal(dr.GetOrdinal("decAmount"));
							if (dr.GetValue(dr.GetOrdinal("dteDepositDate")) != System.DBNull.Value)
							{
								vendorPostDatedCheques.dteDepositDate = dr.GetDateTime(dr.GetOrdinal("dteDepositDate"));
							}
							vendorPostDatedCheques.bitIsDeposited = dr.GetBoolean(dr.GetOrdinal("bitIsDeposited"));
				
							vendorPostDatedChequesList.Add(vendorPostDatedCheques);
						}
			
						dr.Close();
						dr = null;

						return vendorPostDatedChequesList;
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
		/// Searches customer contacts by example: every non-null text and id field of the given
		/// object becomes a parameter of prCustomerContacts_Search, and each returned row becomes a
		/// CustomerContact.
		/// </summary>
		public List<CustomerContact> CustomerContacts_Search(CustomerContact _customerContacts)
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prCustomerContacts_Search", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						if (_customerContacts.lngID != null)
						{
							objCommand.Parameters.AddWithValue("lngID", _customerContacts.lngID);
						}

						if (_customerContacts.strName != null)
						{
							objCommand.Parameters.AddWithValue("strName", _customerContacts.strName);
						}

						if (_customerContacts.strCustName != null)
						{
							objCommand.Parameters.AddWithValue("strCustName", _customerContacts.strCustName);
						}

						// intJobTitle is sent as a filter under the same non-null rule as the text
						// fields.
						if (_customerContacts.intJobTitle != null)
						{
							objCommand.Parameters.AddWithValue("intJobTitle", _customerContacts.intJobTitle);
						}

						if (_customerContacts.strEmail != null)
						{
							objCommand.Parameters.AddWithValue("strEmail", _customerContacts.strEmail);
						}

						if (_customerContacts.strTel != null)
						{
							objCommand.Parameters.AddWithValue("strTel", _customerContacts.strTel);
						}

						if (_customerContacts.strFax != null)
						{
							objCommand.Parameters.AddWithValue("strFax", _customerContacts.strFax);
						}

						if (_customerContacts.strCell != null)
						{
							objCommand.Parameters.AddWithValue("strCell", _customerContacts.strCell);
						}

						if (_customerContacts.strStreet1 != null)
						{
							objCommand.Parameters.AddWithValue("strStreet1", _customerContacts.strStreet1);
						}

						if (_customerContacts.strStreet2 != null)
						{
							objCommand.Parameters.AddWithValue("strStreet2", _customerContacts.strStreet2);
						}

						if (_customerContacts.strCity != null)
						{
							objCommand.Parameters.AddWithValue("strCity", _customerContacts.strCity);
						}

						if (_customerContacts.strProvince != null)
						{
							objCommand.Parameters.AddWithValue("strProvince", _customerContacts.strProvince);
						}

						if (_customerContacts.strPostal != null)
						{
							objCommand.Parameters.AddWithValue("strPostal", _customerContacts.strPostal);
						}

						if (_customerContacts.strNotes != null)
						{
							objCommand.Parameters.AddWithValue("strNotes", _customerContacts.strNotes);
						}

						if (_customerContacts.strFacebook != null)
						{
							objCommand.Parameters.AddWithValue("strFacebook", _customerContacts.strFacebook);
						}

						if (_customerContacts.strLinkedIn != null)
						{
							objCommand.Parameters.AddWithValue("strLinkedIn", _customerContacts.strLinkedIn);
						}

						if (_customerContacts.strSkype != null)
						{
							// imgPicture is never sent as a search parameter, although it is read
							// back for each result row.
							objCommand.Parameters.AddWithValue("strSkype", _customerContacts.strSkype);
						}
						SqlDataReader dr = objCommand.ExecuteReader();
						
						List<CustomerContact> _customerContactsList = new List<CustomerContact>();
			
						while (dr.Read())
						{
							CustomerContact _customerContacts2 = new CustomerContact();
							_customerContacts2.lngID = (General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null) ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
							_customerContacts2.strName = General.SafeGetString(dr, dr.GetOrdinal("strName"));
							_customerContacts2.strCustName = General.SafeGetString(dr, dr.GetOrdinal("strCustName"));
							// intJobTitle is read with the 64-bit helper. A null result becomes 0
							// rather than staying null, so an unset job title and a stored 0 look
							// the same to callers.
							_customerContacts2.intJobTitle = (General.SafeGetInt64(dr, dr.GetOrdinal("intJobTitle")) == null) ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("intJobTitle"));
							_customerContacts2.strEmail = General.SafeGetString(dr, dr.GetOrdinal("strEmail"));
							_customerContacts2.strTel = General.SafeGetString(dr, dr.GetOrdinal("strTel"));
							_customerContacts2.strFax = General.SafeGetString(dr, dr.GetOrdinal("strFax"));
							_customerContacts2.strCell = General.SafeGetString(dr, dr.GetOrdinal("strCell"));
							_customerContacts2.strStreet1 = General.SafeGetString(dr, dr.GetOrdinal("strStreet1"));
							_customerContacts2.strStreet2 = General.SafeGetString(dr, dr.GetOrdinal("strStreet2"));
							_customerContacts2.strCity = General.SafeGetString(dr, dr.GetOrdinal("strCity"));
							_customerContacts2.strProvince = General.SafeGetString(dr, dr.GetOrdinal("strProvince"));
							_customerContacts2.strPostal = General.SafeGetString(dr, dr.GetOrdinal("strPostal"));
							_customerContacts2.strNotes = General.SafeGetString(dr, dr.GetOrdinal("strNotes"));
							_customerContacts2.strFacebook = General.SafeGetString(dr, dr.GetOrdinal("strFacebook"));
							_customerContacts2.strLinkedIn = General.SafeGetString(dr, dr.GetOrdinal("strLinkedIn"));
							_customerContacts2.strSkype = General.SafeGetString(dr, dr.GetOrdinal("strSkype"));
							// The picture column is copied as a byte array when present and set to
							// null when the column is DBNull, so callers must check for null
							// before using the image.
							_customerContacts2.imgPicture = (dr.GetValue(dr.GetOrdinal("imgPicture")) == System.DBNull.Value) ? (System.Byte[])null : (System.Byte[])dr.GetValue(dr.GetOrdinal("imgPicture"));
				
							_customerContactsList.Add(_customerContacts2);
						}
			
						dr.Close();
						dr = null;

						return _customerContactsList;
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
		/// Deletes one GL segment setup row by its setup id, using a connection the method opens
		/// and disposes itself.
		/// </summary>
		public void GLSegmentSetup_Delete(int intSegmentSetupId)
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prGLSegmentSetup_Delete", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						objCommand.Parameters.AddWithValue("intSegmentSetupId", intSegmentSetupId);
						objCommand.ExecuteScalar();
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
 		/// Runs DeletetblGLSegmentSetup keyed by segment id, not setup id, on the caller's
 		/// connection and transaction. Nothing is committed here; the caller owns the transaction
 		/// and decides when to commit or roll back.
 		/// </summary>
 		public void GLSegmentID_Delete(int intSegmentId, SqlConnection connection, SqlTransaction transaction)
		{
			try
			{
				 using (SqlCommand objCommand = new SqlCommand("DeletetblGLSegmentSetup", connection, transaction))
				{
					objCommand.CommandType = CommandType.StoredProcedure;
					objCommand.Parameters.AddWithValue("intSegmentId", intSegmentId);
					// As with the other deletes, the scalar result is ignored.
					objCommand.ExecuteScalar();
				}
			}
			catch (Exception ex)
			{
				// CloseConnection is not called here because the connection belongs to the caller;
				// the exception is rethrown so the caller can roll back its transaction.
				throw ex;
			}
		}

		/// <summary>
		/// Saves one GL segment setup on its own connection. Only non-null fields are sent to
		/// prGLSegmentSetup_Save.
		/// </summary>
		public void GLSegmentSetup_Save(GLSegmentSetup glSegmentSetup)
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prGLSegmentSetup_Save", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						if (glSegmentSetup.intSegmentSetupId != null)
						{
							objCommand.Parameters.AddWithValue("intSegmentSetupId", glSegmentSetup.intSegmentSetupId);
						}

						if (glSegmentSetup.intSegmentId != null)
						{
							objCommand.Parameters.AddWithValue("intSegmentId", glSegmentSetup.intSegmentId);
						}

						if (glSegmentSetup.strCode != null)
						{
							objCommand.Parameters.AddWithValue("strCode", glSegmentSetup.strCode);
						}

						if (glSegmentSetup.strDescription != null)
						{
							objCommand.Parameters.AddWithValue("strDescription", glSegmentSetup.strDescription);
						}

						// bitIsPrimary follows the same rule as the other fields: a null value is
						// omitted rather than sent as false.
						if (glSegmentSetup.bitIsPrimary != null)
						{
							objCommand.Parameters.AddWithValue("bitIsPrimary", glSegmentSetup.bitIsPrimary);
						}

						if (glSegmentSetup.intAccType != null)
						{
							objCommand.Parameters.AddWithValue("intAccType", glSegmentSetup.intAccType);
						}

						if (glSegmentSetup.intAccClass != null)
						{
							objCommand.Parameters.AddWithValue("intAccClass", glSegmentSetup.intAccClass);
						}

						if (glSegmentSetup.intGroupCode != null)
						{
							objCommand.Parameters.AddWithValue("intGroupCode", glSegmentSetup.intGroupCode);
						}
						// The procedure's scalar result is discarded, so a new setup id is not
						// written back to glSegmentSetup.
						objCommand.ExecuteScalar();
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
		/// Transactional overload of GLSegmentSetup_Save with the same parameters. It lets a caller
		/// group saves with GLSegmentID_Delete under one transaction so the whole set commits or
		/// rolls back together.
		/// </summary>
		public void GLSegmentSetup_Save(GLSegmentSetup glSegmentSetup, SqlConnection connection, SqlTransaction transaction)
		{
			try
			{
				 // The command is tied to both the connection and the transaction. A SqlCommand on
				 // a connection with a pending local transaction must carry that transaction or
				 // execution fails.
				 using (SqlCommand objCommand = new SqlCommand("prGLSegmentSetup_Save", connection, transaction))
				{
					objCommand.CommandType = CommandType.StoredProcedure;
					if (glSegmentSetup.intSegmentSetupId != null)
					{
						objCommand.Parameters.AddWithValue("intSegmentSetupId", glSegmentSetup.intSegmentSetupId);
					}

					if (glSegmentSetup.intSegmentId != null)
					{
						objCommand.Parameters.AddWithValue("intSegmentId", glSegmentSetup.intSegmentId);
					}

					if (glSegmentSetup.strCode != null)
					{
						objCommand.Parameters.AddWithValue("strCode", glSegmentSetup.strCode);
					}

					if (glSegmentSetup.strDescription != null)
					{
						objCommand.Parameters.AddWithValue("strDescription", glSegmentSetup.strDescription);
					}

					if (glSegmentSetup.bitIsPrimary != null)
					{
						objCommand.Parameters.AddWithValue("bitIsPrimary", glSegmentSetup.bitIsPrimary);
					}

					if (glSegmentSetup.intAccType != null)
					{
						objCommand.Parameters.AddWithValue("intAccType", glSegmentSetup.intAccType);
					}

					if (glSegmentSetup.intAccClass != null)
					{
						objCommand.Parameters.AddWithValue("intAccClass", glSegmentSetup.intAccClass);
					}

					if (glSegmentSetup.intGroupCode != null)
					{
						objCommand.Parameters.AddWithValue("intGroupCode", glSegmentSetup.intGroupCode);
					}
					objCommand.ExecuteScalar();
				}
			}
			catch (Exception ex)
			{
				// The exception is rethrown without touching the connection, leaving cleanup and
				// rollback to the caller.
				throw ex;
			}
		}


 		/// <summary>
 		/// Reads every GL segment setup row into a BindingList, which raises change notifications
 		/// when items are added or removed, so the result can be bound directly to a list-aware UI
 		/// control.
 		/// </summary>
 		public BindingList<GLSegmentSetup> GLSegmentSetup_All()
		{
			try
			{
				 using (SqlConnection objConnection = General.OpenConnection(_connectionString))
				{
					using (SqlCommand objCommand = new SqlCommand("prGLSegmentSetup_All", objConnection))
					{
						objCommand.CommandType = CommandType.StoredProcedure;
						BindingList<GLSegmentSetup> glSegmentSetups = new BindingList<GLSegmentSetup>();
						SqlDataReader dr = objCommand.ExecuteReader();
						while (dr.Read())
						{
							GLSegmentSetup glSegmentSetup = new GLSegmentSetup();
							// The two id columns default to 0 when SafeGetInt32 returns null, so a
							// row with a null segment id appears with intSegmentId 0.
							glSegmentSetup.intSegmentSetupId = (General.SafeGetInt32(dr, dr.GetOrdinal("intSegmentSetupId")) == null) ? 0 : General.SafeGetInt32(dr, dr.GetOrdinal("intSegmentSetupId"));
							glSegmentSetup.intSegmentId = (General.SafeGetInt32(dr, dr.GetOrdinal("intSegmentId")) == null) ? 0 : General.SafeGetInt32(dr, dr.GetOrdinal("intSegmentId"));
							glSegmentSetup.strCode = General.SafeGetString(dr, dr.GetOrdinal("strCode"));
							glSegmentSetup.strDescription = General.SafeGetString(dr, dr.GetOrdinal("strDescription"));
							// bitIsPrimary is read with GetBoolean and no DBNull check, so a NULL
							// in that column makes the reader throw and the whole load fails.
							glSegmentSetup.bitIsPrimary = dr.GetBoolean(dr.GetOrdinal("bitIsPrimary"));
							// Unlike the ids, intAccType, intAccClass and intGroupCode keep null
							// when the helper returns null. A missing account type therefore stays
							// distinguishable from a stored 0, and a later save omits those
							// parameters.
							glSegmentSetup.intAccType = (General.SafeGetInt32(dr, dr.GetOrdinal("intAccType")) == null) ? (int?)null : General.SafeGetInt32(dr, dr.GetOrdinal("intAccType"));
							glSegmentSetup.intAccClass = (General.SafeGetInt32(dr, dr.GetOrdinal("intAccClass")) == null) ? (int?)null : General.SafeGetInt32(dr, dr.GetOrdinal("intAccClass"));
							glSegmentSetup.intGroupCode = (General.SafeGetInt32(dr, dr.GetOrdinal("intGroupCode")) == null) ? (int?)null : General.SafeGetInt32(dr, dr.GetOrdinal("intGroupCode"));
							glSegmentSetups.Add(glSegmentSetup);
						}
						dr.Close();
						dr = null;
						// An empty BindingList is returned when the procedure yields no rows.
						return glSegmentSetups;
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}
		}
	}
}
