/*
 * Runs SQL Server stored procedures and turns their results into DataTables or lists of model
 * objects for sales order conversion, collection letters, account lookups and inventory location
 * bins. Most methods open their own connection through General.OpenConnection with
 * _connectionString and let using blocks release it. SaveInvBinLocation and BinExt_SearchTransAll
 * instead run on a connection and transaction passed in by the caller, so their work commits or
 * rolls back with the caller's other statements. Every catch block calls General.CloseConnection
 * before rethrowing. The bin searches add a filter parameter only when its value is set, so the
 * procedure's defaults apply to any filter left out.
 */
using Palladium.DAL.Models.Tables;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Runs SPGetSalesOrderConvertDetails for one document number and maps each row of the
        /// first result table into a ConvertSalesOrderDTDetails. Field&lt;T&gt; with a non-nullable
        /// type throws on a database null, so the date, decimal, bool and int columns must always
        /// hold values.
        /// </summary>
        public List<ConvertSalesOrderDTDetails> ucGetSalesOrderConvertDetails(string docNumber)
        {
            try
            {
                var data = new List<ConvertSalesOrderDTDetails>();

                // Declared outside the inner try so that the finally block and the mapping below
                // can reach them after the query has run.
                SqlConnection conn = null;
                SqlCommand cmd = new SqlCommand();
                DataSet ds = null;
                try
                {
                    conn = General.OpenConnection(_connectionString);
                    cmd.CommandText = "dbo.[SPGetSalesOrderConvertDetails]";
                    cmd.CommandType = CommandType.StoredProcedure;
                    // Size -1 sends the value as varchar(max). Precision, scale, source column and
                    // row version matter only to adapter updates, so here only the name, type,
                    // direction and value have any effect.
                    cmd.Parameters.Add(new SqlParameter("@SQdocNumber", SqlDbType.VarChar, -1, ParameterDirection.Input, false, 10, 0, "", DataRowVersion.Proposed, docNumber));
                    cmd.Connection = conn;
                    SqlDataAdapter da = new SqlDataAdapter(cmd);
                    ds = new DataSet();
                    da.Fill(ds);
                }
                catch (Exception x)
                {
                    // The catch block runs before the finally block, so a failed query calls
                    // CloseConnection here, again in finally, and a third time in the outer catch.
                    General.CloseConnection();
                    throw x;
                }
                finally
                {
                    General.CloseConnection();
                    // The command is not in a using block, so it is disposed here on both the
                    // success path and the failure path.
                    cmd.Dispose();
                }

                // ds cannot be null at this point because any failure in Fill has already
                // rethrown. Tables[0] still requires the procedure to return at least one result
                // set, or the indexer throws.
                if (ds.Tables[0].Rows.Count > 0)
                {
                    data = ds.Tables[0].AsEnumerable().Select
                    (
                        s => new ConvertSalesOrderDTDetails
                        {
                            strOrdDocID = s.Field<string>("strOrdDocID"),
                            dteJournalDate = s.Field<DateTime>("dteJournalDate"),
                            strPartNumber = s.Field<string>("strPartNumber"),
                            strPartDesc = s.Field<string>("strPartDesc"),
                            strLocation = s.Field<string>("strLocation"),
                            strUnit = s.Field<string>("strUnit"),
                            decQty = s.Field<decimal>("decQty"),
                            decQtyRemaining = s.Field<decimal>("decQtyRemaining"),
                            decInvoiceQty = s.Field<decimal>("decInvoiceQty"),
                            blnSelected = s.Field<bool>("blnSelected"),
                            intLineNo = s.Field<int>("intLineNo")
                        }).ToList<ConvertSalesOrderDTDetails>();
                }

                // When no rows come back this is the empty list created at the start, never null.
                return data;
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// This function fetches the Collection Letter list.
        /// </summary>
        /// <param name="dtpAsAt"></param>
        /// <returns></returns>
        public DataTable CollectionLettersList(DateTime dtpAsAt)
        {
            // Sends the as-at date with AddWithValue, which infers the SQL type from the DateTime
            // value.
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPCollectionLetters", conn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("@SQAsAt", dtpAsAt);
                        DataSet ds = new DataSet();
                        DataTable dt = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter() { SelectCommand = cmd };

                        da.Fill(ds);
                        // The DataTable is an in-memory copy filled by the adapter, so it stays
                        // usable after the using blocks dispose the command and the connection.
                        return ds.Tables[0];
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
        /// This function loads the list data.
        /// </summary>
        /// <returns></returns>
        public DataTable LoadListData()
        {
            // Takes no parameters. It returns the first result table of SPLoadListData,
            // disconnected from the database.
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SPLoadListData", conn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        DataSet ds = new DataSet();
                        DataTable dt = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter() { SelectCommand = cmd };

                        da.Fill(ds);
                        return ds.Tables[0];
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
        /// This function get legend for accounts.
        /// </summary>
        /// <returns></returns>
        public DataTable GetAccountLegend()
        {
            // Returns the first result table of SQLoadAccountLegend. It follows the same fill
            // pattern as CollectionLettersList, without parameters.
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SQLoadAccountLegend", conn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        DataSet ds = new DataSet();
                        DataTable dt = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter() { SelectCommand = cmd };

                        da.Fill(ds);
                        return ds.Tables[0];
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
        /// This function fetches the linked accounts.
        /// </summary>
        public DataTable FetchLinkedAccounts()
        {
            // Returns the first result table of SQFetchLinkedAccounts. A procedure that returns no
            // result set makes Tables[0] throw.
            try
            {
                using (SqlConnection conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("SQFetchLinkedAccounts", conn))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        DataSet ds = new DataSet();
                        DataTable dt = new DataTable();
                        SqlDataAdapter da = new SqlDataAdapter() { SelectCommand = cmd };

                        da.Fill(ds);
                        return ds.Tables[0];
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

		#region "INVLOCATIONBIN"

		/// <summary>
		/// Saves a bin inside the caller's transaction. It neither opens nor disposes the
		/// connection, so committing and closing stay with the caller.
		/// </summary>
		public long SaveInvBinLocation(InvLocationBin invLocationBin, SqlConnection connection,
			SqlTransaction transaction)
		{
			// This value stays 0 only if an exception escapes, and then the method throws instead
			// of returning it.
			long lngId = 0;

			try
			{
				// The transaction must belong to the connection passed in, or SqlCommand rejects
				// it when the command executes.
				using (SqlCommand cmd = new SqlCommand("prInvLocationBin_Save", connection, transaction))
				{
					cmd.CommandType = CommandType.StoredProcedure;
					cmd.Parameters.AddWithValue("@SQlngId", invLocationBin.lngId);
					// The bin's current id goes in and the procedure's value comes back through
					// this same parameter. The direction must be set before execution, or Value
					// would still hold the input afterwards.
					cmd.Parameters["@SQlngId"].Direction = ParameterDirection.InputOutput;
					cmd.Parameters.AddWithValue("@SQstrLocationName", invLocationBin.strLocName);
					cmd.Parameters.AddWithValue("@SQstrBinCode", invLocationBin.strBinCode);
					cmd.Parameters.AddWithValue("@SQstrDescription", invLocationBin.strDescription);

					cmd.Parameters.AddWithValue("@SQdecCapacity", invLocationBin.decCapacity);
					cmd.Parameters.AddWithValue("@SQstrCapacityUnit", invLocationBin.strCapacityUnit);
					cmd.Parameters.AddWithValue("@SQbitPickingBin", invLocationBin.bitPickingBin);
					cmd.Parameters.AddWithValue("@SQbitReceivingBin", invLocationBin.bitReceivingBin);
					cmd.Parameters.AddWithValue("@SQbitProductionBin", invLocationBin.bitProductionBin);
					cmd.Parameters.AddWithValue("@SQbitStockingBin", invLocationBin.bitStockingBin);
					cmd.Parameters.AddWithValue("@SQbitInactive", invLocationBin.bitInactive);

					cmd.ExecuteNonQuery();
					// Reads back the id the procedure wrote. A database null here makes
					// Convert.ToInt64 throw InvalidCastException.
					lngId = Convert.ToInt64(cmd.Parameters["@SQlngId"].Value);
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return lngId;
		}

		/// <summary>
		/// Filters by location, bin code and free text. Each filter is sent only when it is
		/// non-blank, so the procedure needs defaults for any filter left out. invLocationBin must
		/// not be null.
		/// </summary>
		public List<InvLocationBin> BinLocation_Search(InvLocationBin invLocationBin, string strSearchText = "")
		{
			var data = new List<InvLocationBin>();
			try
			{
				using (SqlConnection conn = General.OpenConnection(_connectionString))
				{
					using (SqlCommand cmd = new SqlCommand("prInvLocationBin_Search", conn))
					{
						cmd.CommandType = CommandType.StoredProcedure;

						if (!string.IsNullOrWhiteSpace(invLocationBin.strLocName))
							cmd.Parameters.AddWithValue("@SQstrLocationName", invLocationBin.strLocName);

						// This uses the parameter name @SQBinCode, not the @SQstrBinCode used by
						// the save procedure.
						if (!string.IsNullOrWhiteSpace(invLocationBin.strBinCode))
							cmd.Parameters.AddWithValue("@SQBinCode", invLocationBin.strBinCode);

						if (!string.IsNullOrWhiteSpace(strSearchText))
							cmd.Parameters.AddWithValue("@SQSearchText", strSearchText);

						using (SqlDataReader dr = cmd.ExecuteReader())
						{
							// With no rows the loop never runs and the empty list is returned.
							if (dr.HasRows)
							{
								while (dr.Read())
								{
									InvLocationBin loc = new InvLocationBin();
									// Columns are looked up by name, so their order in the result
									// set does not matter, but each named column must exist.
									loc.lngId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngId")));
									// Convert.ToString turns a database null into an empty string,
									// so the string fields are never null.
									loc.strLocName = Convert.ToString(dr.GetValue(dr.GetOrdinal("strLocName")));
									loc.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
									loc.strDescription = Convert.ToString(dr.GetValue(dr.GetOrdinal("strDescription")).ToString());
									// The value goes through a string before conversion. A null
									// capacity becomes "" and makes Convert.ToDecimal throw
									// FormatException, so capacity must be non-null.
									loc.decCapacity = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decCapacity")).ToString());
									loc.strCapacityUnit = Convert.ToString(dr.GetValue(dr.GetOrdinal("strCapacityUnit")));
									// Unlike the next three flags, picking and inactive have no
									// null check, so a null in either column makes
									// Convert.ToBoolean throw.
									loc.bitPickingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitPickingBin")));

									// A null receiving flag becomes false. For example, a row with
									// a null receiving flag and a stocking flag of 1 gives false
									// and true.
									if (dr.GetValue(dr.GetOrdinal("bitReceivingBin")) != DBNull.Value)
									{
										loc.bitReceivingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitReceivingBin")));
									}
									else
										loc.bitReceivingBin = false;

									if (dr.GetValue(dr.GetOrdinal("bitProductionBin")) != DBNull.Value)
									{
										loc.bitProductionBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitProductionBin")));
									}
									else
										loc.bitProductionBin = false;

									if (dr.GetValue(dr.GetOrdinal("bitStockingBin")) != DBNull.Value)
									{
										loc.bitStockingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitStockingBin")));
									}
									else
										loc.bitStockingBin = false;

									loc.bitInactive = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitInactive")));
									data.Add(loc);
								}
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return data;
		}

		/// <summary>
		/// Returns the available, allocated and on-hand totals for one location, or null when the
		/// procedure returns no rows.
		/// </summary>
		public InvBinExt GetTotalBinQtyByLocation(string strLocName)
		{
			InvBinExt data = null;
			try
			{
				using (SqlConnection conn = General.OpenConnection(_connectionString))
				{
					using (SqlCommand cmd = new SqlCommand("prGetTotalBinQtyByLocation", conn))
					{
						cmd.CommandType = CommandType.StoredProcedure;
						cmd.Parameters.AddWithValue("@SQstrLocName", strLocName);

						using (SqlDataReader dr = cmd.ExecuteReader())
						{
							if (dr.HasRows)
							{
								while (dr.Read())
								{
									// Each row replaces the previous object, so if two rows come
									// back, only the second row's totals are returned.
									data = new InvBinExt();
									// A null in any of these columns becomes "" and makes
									// Convert.ToDecimal throw FormatException.
									data.decAvail = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAvail")).ToString());
									data.decAlloc = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAlloc")).ToString());
									data.decOnHand = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decOnHand")).ToString());
								}
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return data;
		}

		/// <summary>
		/// Asks prCheckBinForDelete for a count of what still uses the bin. It returns true only
		/// when that count is zero or less.
		/// </summary>
		public bool CanDeleteInvBinLocation(long lngBinId)
		{
			bool rowsAffected;
			try
			{
				using (SqlConnection conn = General.OpenConnection(_connectionString))
				{
					using (SqlCommand cmd = new SqlCommand("prCheckBinForDelete", conn))
					{
						cmd.CommandType = CommandType.StoredProcedure;
						cmd.Parameters.AddWithValue("@SQlngBinId", lngBinId);

						// ExecuteScalar reads the first column of the first row. With no rows it
						// returns null, Convert.ToInt32 turns that into 0, and the bin counts as
						// deletable. A database null makes the conversion throw instead.
						var result = Convert.ToInt32(cmd.ExecuteScalar());

						// For example, a scalar of 3 gives false (blocked), while 0 gives true.
						if (result > 0)
						{
							rowsAffected = false;
						}
						else
						{
							rowsAffected = true;
						}
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return rowsAffected;
		}

		/// <summary>
		/// Deletes every bin of one location and returns the count ExecuteNonQuery reports. That
		/// count is -1 if the procedure turns row counting off.
		/// </summary>
		public int DeleteInvBinLocation(string strLocName)
		{
			int rowsAffected;
			try
			{
				using (SqlConnection conn = General.OpenConnection(_connectionString))
				{
					using (SqlCommand cmd = new SqlCommand("prInvLocationBin_DeleteByLocation", conn))
					{
						cmd.CommandType = CommandType.StoredProcedure;
						cmd.Parameters.AddWithValue("@SQstrLocName", strLocName);

						rowsAffected = cmd.ExecuteNonQuery();
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return rowsAffected;
		}

		/// <summary>
		/// Deletes a single bin, identified by its bin code together with its location name, and
		/// returns the affected row count.
		/// </summary>
		public int DeleteInvBinLocation(string strBinCode, string strLocationName)
		{
			int rowsAffected = 0;
			try
			{
				using (SqlConnection conn = General.OpenConnection(_connectionString))
				{
					using (SqlCommand cmd = new SqlCommand("prInvLocationBin_Delete", conn))
					{
						cmd.CommandType = CommandType.StoredProcedure;
						cmd.Parameters.AddWithValue("@SQstrBinCode", strBinCode);
						cmd.Parameters.AddWithValue("@SQstrLocationName", strLocationName);

						rowsAffected = cmd.ExecuteNonQuery();
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return rowsAffected;
		}

		/// <summary>
		/// Searches bin stock through prInvAllBin_Search with up to seven optional filters. The
		/// string filters are skipped when blank, and the two flags are skipped when null.
		/// </summary>
		public List<InvBinExt> BinExt_SearchAll(InvBinExt invBinExt, string strSearchText = "")
		{
			var data = new List<InvBinExt>();
			try
			{
				using (SqlConnection conn = General.OpenConnection(_connectionString))
				{
					using (SqlCommand cmd = new SqlCommand("prInvAllBin_Search", conn))
					{
						cmd.CommandType = CommandType.StoredProcedure;

						if (!string.IsNullOrWhiteSpace(invBinExt.strLocName))
							cmd.Parameters.AddWithValue("@SQstrLocationName", invBinExt.strLocName);

						if (!string.IsNullOrWhiteSpace(invBinExt.strBinCode))
							cmd.Parameters.AddWithValue("@SQBinCode", invBinExt.strBinCode);

						if (!string.IsNullOrWhiteSpace(invBinExt.strPartNumber))
							cmd.Parameters.AddWithValue("@SQstrPartNumber", invBinExt.strPartNumber);

						if (!string.IsNullOrWhiteSpace(invBinExt.strUserName))
							cmd.Parameters.AddWithValue("@SQUserName", invBinExt.strUserName);

						if (!string.IsNullOrWhiteSpace(strSearchText))
							cmd.Parameters.AddWithValue("@SQSearchText", strSearchText);

						// bitDefault is compared with null, so it is nullable here. Leaving it
						// null lets the search ignore the default flag, while true or false is
						// sent as that value.
						if (invBinExt.bitDefault != null)
						{
							cmd.Parameters.AddWithValue("@SQbitDefault",
								invBinExt.bitDefault);
						}

						if (invBinExt.bitAllowed != null)
						{
							cmd.Parameters.AddWithValue("@SQbitAllowed",
								invBinExt.bitAllowed);
						}
						
						//Add for Performance
						cmd.CommandTimeout = 900;

						using (SqlDataReader dr = cmd.ExecuteReader())
						{
							if (dr.HasRows)
							{
								while (dr.Read())
								{
									InvBinExt binExt = new InvBinExt();
									binExt.strPartNumber = Convert.ToString(dr.GetValue(dr.GetOrdinal("strPartNumber")));
									binExt.strLocName = Convert.ToString(dr.GetValue(dr.GetOrdinal("strLocName")));
									binExt.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")));
									binExt.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
									binExt.strDescription = Convert.ToString(dr.GetValue(dr.GetOrdinal("strDescription")));

									// Decimals and flags go through ToString before conversion.
									// Flags must come back as bit values, whose strings are "True"
									// or "False"; an integer 1 would give "1" and throw
									// FormatException, as would a null.
									binExt.decAvail = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAvail")).ToString());
									binExt.decAlloc = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAlloc")).ToString());
									binExt.decOnHand = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decOnHand")).ToString());
									binExt.decMaximumQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decMaximumQty")).ToString());
									binExt.bitAllowed = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitAllowed")).ToString());
									binExt.bitDefault = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitDefault")).ToString());
									binExt.IsAllowEditing = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("IsAllowEditing")).ToString());
									// intItemType converts directly, so a null there throws
									// InvalidCastException.
									binExt.intItemType = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intItemType")));
									binExt.bitStockingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitStockingBin")).ToString());

									data.Add(binExt);
								}
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return data;
		}
		
		/// <summary>
		/// Runs the same procedure as BinExt_SearchAll, but on the caller's connection and
		/// transaction, so it sees rows that transaction has changed but not yet committed.
		/// </summary>
		public List<InvBinExt> BinExt_SearchTransAll(InvBinExt invBinExt, SqlTransaction Trans, SqlConnection cn, string strSearchText = "")
        {
			var data = new List<InvBinExt>();
			try
			{
				using (SqlCommand cmd = new SqlCommand("prInvAllBin_Search", cn))
				{
					cmd.CommandType = CommandType.StoredProcedure;
					// The command must take the transaction the connection is currently in, or
					// SqlCommand refuses to execute.
					cmd.Transaction = Trans;

					if (!string.IsNullOrWhiteSpace(invBinExt.strLocName))
						cmd.Parameters.AddWithValue("@SQstrLocationName", invBinExt.strLocName);

					if (!string.IsNullOrWhiteSpace(invBinExt.strBinCode))
						cmd.Parameters.AddWithValue("@SQBinCode", invBinExt.strBinCode);

					if (!string.IsNullOrWhiteSpace(invBinExt.strPartNumber))
						cmd.Parameters.AddWithValue("@SQstrPartNumber", invBinExt.strPartNumber);

					if (!string.IsNullOrWhiteSpace(invBinExt.strUserName))
						cmd.Parameters.AddWithValue("@SQUserName", invBinExt.strUserName);

					if (!string.IsNullOrWhiteSpace(strSearchText))
						cmd.Parameters.AddWithValue("@SQSearchText", strSearchText);

					if (invBinExt.bitDefault != null)
					{
						cmd.Parameters.AddWithValue("@SQbitDefault",
							invBinExt.bitDefault);
					}

					if (invBinExt.bitAllowed != null)
					{
						cmd.Parameters.AddWithValue("@SQbitAllowed",
							invBinExt.bitAllowed);
					}

					// The reader is disposed before the method returns, which frees the shared
					// connection for the caller's next command.
					using (SqlDataReader dr = cmd.ExecuteReader())
					{
						if (dr.HasRows)
						{
							while (dr.Read())
							{
								// This copy maps neither IsAllowEditing nor intItemType, and sets
								// no CommandTimeout, so those fields keep their defaults and the
								// default timeout applies.
								InvBinExt binExt = new InvBinExt();
								binExt.strPartNumber = Convert.ToString(dr.GetValue(dr.GetOrdinal("strPartNumber")));
								binExt.strLocName = Convert.ToString(dr.GetValue(dr.GetOrdinal("strLocName")));
								binExt.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")));
								binExt.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
								binExt.strDescription = Convert.ToString(dr.GetValue(dr.GetOrdinal("strDescription")));

								binExt.decAvail = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAvail")).ToString());
								binExt.decAlloc = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAlloc")).ToString());
								binExt.decOnHand = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decOnHand")).ToString());
								binExt.decMaximumQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decMaximumQty")).ToString());
								binExt.bitAllowed = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitAllowed")).ToString());
								binExt.bitDefault = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitDefault")).ToString());
								binExt.bitStockingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitStockingBin")).ToString());

								data.Add(binExt);
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return data;
		}

		/// <summary>
		/// Uses prInvBin_Search with the same filters and mapping as BinExt_SearchAll, plus a
		/// picking flag.
		/// </summary>
		public List<InvBinExt> BinExt_Search(InvBinExt invBinExt, string strSearchText = "")
		{
			var data = new List<InvBinExt>();
			try
			{
				using (SqlConnection conn = General.OpenConnection(_connectionString))
				{
					using (SqlCommand cmd = new SqlCommand("prInvBin_Search", conn))
					{
						cmd.CommandType = CommandType.StoredProcedure;

						if (!string.IsNullOrWhiteSpace(invBinExt.strLocName))
							cmd.Parameters.AddWithValue("@SQstrLocationName", invBinExt.strLocName);

						if (!string.IsNullOrWhiteSpace(invBinExt.strBinCode))
							cmd.Parameters.AddWithValue("@SQBinCode", invBinExt.strBinCode);

						if (!string.IsNullOrWhiteSpace(invBinExt.strPartNumber))
							cmd.Parameters.AddWithValue("@SQstrPartNumber", invBinExt.strPartNumber);

						if (!string.IsNullOrWhiteSpace(invBinExt.strUserName))
							cmd.Parameters.AddWithValue("@SQUserName", invBinExt.strUserName);

						if (!string.IsNullOrWhiteSpace(strSearchText))
							cmd.Parameters.AddWithValue("@SQSearchText", strSearchText);

						if (invBinExt.bitDefault != null)
						{
							cmd.Parameters.AddWithValue("@SQbitDefault",
								invBinExt.bitDefault);
						}

						if (invBinExt.bitAllowed != null)
						{
							cmd.Parameters.AddWithValue("@SQbitAllowed",
								invBinExt.bitAllowed);
						}

						//Add for Performance
						cmd.CommandTimeout = 900;

						using (SqlDataReader dr = cmd.ExecuteReader())
						{
							if (dr.HasRows)
							{
								while (dr.Read())
								{
									InvBinExt binExt = new InvBinExt();
									binExt.strPartNumber = Convert.ToString(dr.GetValue(dr.GetOrdinal("strPartNumber")));
									binExt.strLocName = Convert.ToString(dr.GetValue(dr.GetOrdinal("strLocName")));
									binExt.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")));
									binExt.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
									binExt.strDescription = Convert.ToString(dr.GetValue(dr.GetOrdinal("strDescription")));

									binExt.decAvail = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAvail")).ToString());
									binExt.decAlloc = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAlloc")).ToString());
									binExt.decOnHand = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decOnHand")).ToString());
									binExt.decMaximumQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decMaximumQty")).ToString());
									binExt.bitAllowed = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitAllowed")).ToString());
									binExt.bitDefault = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitDefault")).ToString());
									binExt.IsAllowEditing = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("IsAllowEditing")).ToString());
									binExt.intItemType = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intItemType")));
									// The picking flag is read from a column named IsPickingBin
									// and stored in bitPickingBin.
									binExt.bitPickingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("IsPickingBin")).ToString());
									binExt.bitStockingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitStockingBin")).ToString());

									data.Add(binExt);
								}
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return data;
		}

		/// <summary>
		/// Uses prInvBinReceiving_Search with the same filters as the other bin searches. It maps
		/// the receiving flag in place of the picking flag.
		/// </summary>
		public List<InvBinExt> BinExtReceiving_Search(InvBinExt invBinExt, string strSearchText = "")
		{
			var data = new List<InvBinExt>();
			try
			{
				using (SqlConnection conn = General.OpenConnection(_connectionString))
				{
					using (SqlCommand cmd = new SqlCommand("prInvBinReceiving_Search", conn))
					{
						cmd.CommandType = CommandType.StoredProcedure;

						if (!string.IsNullOrWhiteSpace(invBinExt.strLocName))
							cmd.Parameters.AddWithValue("@SQstrLocationName", invBinExt.strLocName);

						if (!string.IsNullOrWhiteSpace(invBinExt.strBinCode))
							cmd.Parameters.AddWithValue("@SQBinCode", invBinExt.strBinCode);

						if (!string.IsNullOrWhiteSpace(invBinExt.strPartNumber))
							cmd.Parameters.AddWithValue("@SQstrPartNumber", invBinExt.strPartNumber);

						if (!string.IsNullOrWhiteSpace(invBinExt.strUserName))
							cmd.Parameters.AddWithValue("@SQUserName", invBinExt.strUserName);

						if (!string.IsNullOrWhiteSpace(strSearchText))
							cmd.Parameters.AddWithValue("@SQSearchText", strSearchText);

						if (invBinExt.bitDefault != null)
						{
							cmd.Parameters.AddWithValue("@SQbitDefault",
								invBinExt.bitDefault);
						}

						if (invBinExt.bitAllowed != null)
						{
							cmd.Parameters.AddWithValue("@SQbitAllowed",
								invBinExt.bitAllowed);
						}

						//Add for Performance
						cmd.CommandTimeout = 900;

						using (SqlDataReader dr = cmd.ExecuteReader())
						{
							if (dr.HasRows)
							{
								while (dr.Read())
								{
									InvBinExt binExt = new InvBinExt();
									binExt.strPartNumber = Convert.ToString(dr.GetValue(dr.GetOrdinal("strPartNumber")));
									binExt.strLocName = Convert.ToString(dr.GetValue(dr.GetOrdinal("strLocName")));
									binExt.lngBinId = Convert.ToInt64(dr.GetValue(dr.GetOrdinal("lngBinId")));
									binExt.strBinCode = Convert.ToString(dr.GetValue(dr.GetOrdinal("strBinCode")));
									binExt.strDescription = Convert.ToString(dr.GetValue(dr.GetOrdinal("strDescription")));

									binExt.decAvail = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAvail")).ToString());
									binExt.decAlloc = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decAlloc")).ToString());
									binExt.decOnHand = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decOnHand")).ToString());
									binExt.decMaximumQty = Convert.ToDecimal(dr.GetValue(dr.GetOrdinal("decMaximumQty")).ToString());
									binExt.bitAllowed = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitAllowed")).ToString());
									binExt.bitDefault = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitDefault")).ToString());
									binExt.IsAllowEditing = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("IsAllowEditing")).ToString());
									binExt.intItemType = Convert.ToInt32(dr.GetValue(dr.GetOrdinal("intItemType")));
									// bitReceivingBin must be a non-null bit, since null or
									// numeric text makes Convert.ToBoolean throw FormatException.
									binExt.bitReceivingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitReceivingBin")).ToString());
									binExt.bitStockingBin = Convert.ToBoolean(dr.GetValue(dr.GetOrdinal("bitStockingBin")).ToString());

									data.Add(binExt);
								}
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				General.CloseConnection();
				throw ex;
			}

			return data;
		}

		#endregion
	}
}
