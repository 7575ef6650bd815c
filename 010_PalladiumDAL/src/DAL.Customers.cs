/*
 * Reads customer records through two stored procedures. Customer_Select returns the first row
 * matching a name. Customer_Search returns all rows matching a filter built from the set fields of
 * an example Customer, plus a user name and a tool-mode flag sent on every call. Each method opens
 * its own connection from the shared _connectionString through General.OpenConnection and copies
 * each result column by name into a new Customer. Both mappers treat NULLs the same way, so a
 * column change in either procedure needs matching edits in both. Neither method depends on the
 * other, and on any exception each calls General.CloseConnection and rethrows.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Customers

        /// <summary>Select row from Customer Table</summary>
        /// <param name="strCustName">Where condition for Customer Name</param>
        /// <return>Customer</return>
        public Customer Customer_Select(string strCustName)
        {
            // The catch below calls General.CloseConnection and then rethrows, so callers always
            // see the exception. They never get a partly filled Customer.
            try
            {
                // The using blocks dispose the command and connection on every exit path,
                // including the early return from inside the reader block.
                using (SqlConnection Conn = General.OpenConnection(this._connectionString))
                {
                    // The command sits in its own using block inside the connection's block, so it
                    // is disposed first. Both are disposed before the catch below can run.
                    using (SqlCommand com = new SqlCommand("prCustomers_Select", Conn))
                    {
                        // With CommandType.StoredProcedure, the command text is treated as the
                        // procedure name. The parameters below bind by name, so their order does
                        // not matter.
                        com.CommandType = CommandType.StoredProcedure;

                        // The name is passed as given, with no trimming or case change. Any
                        // matching rule belongs to prCustomers_Select.
                        com.Parameters.AddWithValue("strCustName", strCustName);

                        // The procedure actually runs at ExecuteReader, so a database error
                        // surfaces here as a SqlException and goes to the catch. The default
                        // CommandBehavior is used, so the reader does not own Conn. The reader is
                        // not used after the return, and disposing Conn closes the connection it
                        // reads from.
                        SqlDataReader rdr = com.ExecuteReader();
                        // The Customer is created before the read. If no row matches, this method
                        // returns an empty Customer rather than null, so callers must check a
                        // field such as strCustName to tell "not found" apart.
                        Customer _Cust = new Customer();

                        // Only the first row is read. If the procedure returns several rows for
                        // one name, the rest are ignored.
                        if (rdr.Read())
                        {
                            // GetOrdinal throws IndexOutOfRangeException when a column is missing.
                            // Every column named in this block must therefore be present in the
                            // procedure's result set, even ones a caller never uses.
                            _Cust.strCustName = General.SafeGetString(rdr, rdr.GetOrdinal("strCustName"));
                            // Every string column goes through General.SafeGetString, so that
                            // helper, not this method, decides how a NULL text column appears on
                            // the Customer.
                            _Cust.strStreet1 = General.SafeGetString(rdr, rdr.GetOrdinal("strStreet1"));
                            // Each column is found by name through GetOrdinal. The order of these
                            // assignments therefore need not match the column order of the result
                            // set, and reordering columns in the procedure does not break the
                            // mapping.
                            _Cust.strStreet2 = General.SafeGetString(rdr, rdr.GetOrdinal("strStreet2"));
                            _Cust.strCity = General.SafeGetString(rdr, rdr.GetOrdinal("strCity"));
                            _Cust.strProvince = General.SafeGetString(rdr, rdr.GetOrdinal("strProvince"));
                            _Cust.strPostal = General.SafeGetString(rdr, rdr.GetOrdinal("strPostal"));
                            _Cust.strPhone = General.SafeGetString(rdr, rdr.GetOrdinal("strPhone"));
                            _Cust.strCellPhone = General.SafeGetString(rdr, rdr.GetOrdinal("strCellPhone"));
                            _Cust.strFax = General.SafeGetString(rdr, rdr.GetOrdinal("strFax"));
                            _Cust.strEmail = General.SafeGetString(rdr, rdr.GetOrdinal("strEmail"));
                            _Cust.strVAT = General.SafeGetString(rdr, rdr.GetOrdinal("strVAT"));
                            _Cust.strCK = General.SafeGetString(rdr, rdr.GetOrdinal("strCK"));
                            // GetDecimal throws on DBNull. The decimal columns read this way must
                            // never be NULL in the result set, or the whole load fails and the
                            // exception is rethrown.
                            _Cust.decBalDue = rdr.GetDecimal(rdr.GetOrdinal("decBalDue"));
                            // GetDecimal does no type conversion. The column must come back as a
                            // SQL decimal, numeric or money type, and a float or int column makes
                            // it throw InvalidCastException.
                            _Cust.decYTDPurch = rdr.GetDecimal(rdr.GetOrdinal("decYTDPurch"));
                            _Cust.decOpenOrders = rdr.GetDecimal(rdr.GetOrdinal("decOpenOrders"));
                            // SafeGetInt32 is compared to null, so a NULL column comes back as
                            // null here and is stored as 0. For example, a NULL intDelMethod gives
                            // 0 and a stored 3 gives 3. The helper is called twice for each such
                            // column.
                            _Cust.intDelMethod = General.SafeGetInt32(rdr, rdr.GetOrdinal("intDelMethod")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intDelMethod"));
                            // GetBoolean throws on DBNull, so the bit columns read directly must
                            // be non-NULL in the result set.
                            _Cust.bitCreditCtrl = rdr.GetBoolean(rdr.GetOrdinal("bitCreditCtrl"));
                            // Unlike intDelMethod just above, decCreditLimit has no NULL-to-zero
                            // mapping. A NULL limit ends the load with an exception instead of
                            // reading as 0.
                            _Cust.decCreditLimit = rdr.GetDecimal(rdr.GetOrdinal("decCreditLimit"));
                            // GetBoolean also does no conversion, so these flags must be SQL bit
                            // columns. An int column holding 0 or 1 throws InvalidCastException.
                            _Cust.bitCreditHold = rdr.GetBoolean(rdr.GetOrdinal("bitCreditHold"));
                            // After this read, bitInactive always holds true or false and never
                            // null, because GetBoolean either returns a bool or throws. The same
                            // holds for every flag read this way.
                            _Cust.bitInactive = rdr.GetBoolean(rdr.GetOrdinal("bitInactive"));

                            // Dates are read only when the column is not DBNull. Otherwise
                            // dteUpdated keeps whatever value a new Customer starts with.
                            if (rdr.GetValue(rdr.GetOrdinal("dteUpdated")) != DBNull.Value)
                            {
                                // GetDateTime needs a SQL date or datetime type. A date kept in a
                                // text column passes the DBNull test above and then throws
                                // InvalidCastException here.
                                _Cust.dteUpdated = rdr.GetDateTime(rdr.GetOrdinal("dteUpdated"));
                            }

                            _Cust.strContact = General.SafeGetString(rdr, rdr.GetOrdinal("strContact"));
                            // strField1 to strField6 here, and strField7 to strField12 further
                            // down, are separate named columns read without a loop. A new numbered
                            // field needs its own line in this mapper, in the Customer_Search
                            // mapper and in the search filters.
                            _Cust.strField1 = General.SafeGetString(rdr, rdr.GetOrdinal("strField1"));
                            _Cust.strField2 = General.SafeGetString(rdr, rdr.GetOrdinal("strField2"));
                            _Cust.strField3 = General.SafeGetString(rdr, rdr.GetOrdinal("strField3"));
                            _Cust.strField4 = General.SafeGetString(rdr, rdr.GetOrdinal("strField4"));
                            _Cust.strField5 = General.SafeGetString(rdr, rdr.GetOrdinal("strField5"));
                            _Cust.strField6 = General.SafeGetString(rdr, rdr.GetOrdinal("strField6"));
                            _Cust.strTaxCode = General.SafeGetString(rdr, rdr.GetOrdinal("strTaxCode"));

                            // This follows the same rule as dteUpdated. A NULL dteSince leaves the
                            // property untouched.
                            if (rdr.GetValue(rdr.GetOrdinal("dteSince")) != DBNull.Value)
                            {
                                _Cust.dteSince = rdr.GetDateTime(rdr.GetOrdinal("dteSince"));
                            }

                            _Cust.strNotes = General.SafeGetString(rdr, rdr.GetOrdinal("strNotes"));
                            _Cust.strPricelist = General.SafeGetString(rdr, rdr.GetOrdinal("strPricelist"));

                            // GetGuid would throw on DBNull, so a NULL uID leaves the property at
                            // its initial value.
                            if (rdr.GetValue(rdr.GetOrdinal("uID")) != DBNull.Value)
                            {
                                // GetGuid needs a uniqueidentifier column. A guid stored as text
                                // passes the DBNull test and then fails here with
                                // InvalidCastException.
                                _Cust.uID = rdr.GetGuid(rdr.GetOrdinal("uID"));
                            }

                            // decIntRate is copied exactly as the database returns it, with no
                            // scaling or rounding, so a stored 5.5 arrives as 5.5m.
                            _Cust.decIntRate = rdr.GetDecimal(rdr.GetOrdinal("decIntRate"));
                            _Cust.strCustDesc = General.SafeGetString(rdr, rdr.GetOrdinal("strCustDesc"));
                            _Cust.strCountry = General.SafeGetString(rdr, rdr.GetOrdinal("strCountry"));
                            _Cust.strTerm = General.SafeGetString(rdr, rdr.GetOrdinal("strTerm"));
                            // A NULL intDept becomes 0, so callers cannot tell a NULL department
                            // from a stored 0.
                            _Cust.intDept = General.SafeGetInt32(rdr, rdr.GetOrdinal("intDept")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intDept"));
                            _Cust.strCurrency = General.SafeGetString(rdr, rdr.GetOrdinal("strCurrency"));
                            // The F-suffixed amounts are read from their own columns, separate
                            // from decBalDue, decYTDPurch and decOpenOrders above. Nothing here
                            // derives one set from the other.
                            _Cust.decBalDueF = rdr.GetDecimal(rdr.GetOrdinal("decBalDueF"));
                            _Cust.decYTDPurchF = rdr.GetDecimal(rdr.GetOrdinal("decYTDPurchF"));
                            _Cust.decOpenOrdersF = rdr.GetDecimal(rdr.GetOrdinal("decOpenOrdersF"));
                            _Cust.strField7 = General.SafeGetString(rdr, rdr.GetOrdinal("strField7"));
                            _Cust.strField8 = General.SafeGetString(rdr, rdr.GetOrdinal("strField8"));
                            _Cust.strField9 = General.SafeGetString(rdr, rdr.GetOrdinal("strField9"));
                            _Cust.strField10 = General.SafeGetString(rdr, rdr.GetOrdinal("strField10"));
                            _Cust.strField11 = General.SafeGetString(rdr, rdr.GetOrdinal("strField11"));
                            _Cust.strField12 = General.SafeGetString(rdr, rdr.GetOrdinal("strField12"));
                            _Cust.strEmailInv = General.SafeGetString(rdr, rdr.GetOrdinal("strEmailInv"));
                            _Cust.strEmailStat = General.SafeGetString(rdr, rdr.GetOrdinal("strEmailStat"));
                            _Cust.strCustCategory = General.SafeGetString(rdr, rdr.GetOrdinal("strCustCategory"));
                            // strCountry and strCountryCode come from separate columns and are not
                            // checked against each other here.
                            _Cust.strCountryCode = General.SafeGetString(rdr, rdr.GetOrdinal("strCountryCode"));
                            _Cust.strTenderType = General.SafeGetString(rdr, rdr.GetOrdinal("strTenderType"));
                            // decTradeDiscPerc is taken as stored. Nothing here divides it by 100
                            // or rounds it, so a stored 12.5 arrives as 12.5m.
                            _Cust.decTradeDiscPerc = rdr.GetDecimal(rdr.GetOrdinal("decTradeDiscPerc"));
                            // decCreditLimitOverride is read with GetDecimal, so the column must
                            // be non-NULL in every returned row.
                            _Cust.decCreditLimitOverride = rdr.GetDecimal(rdr.GetOrdinal("decCreditLimitOverride"));

                            // A NULL expiry date leaves the property unset instead of writing a
                            // placeholder date.
                            if (rdr.GetValue(rdr.GetOrdinal("dteCreditLimitExpiryDate")) != DBNull.Value)
                            {
                                _Cust.dteCreditLimitExpiryDate = rdr.GetDateTime(rdr.GetOrdinal("dteCreditLimitExpiryDate"));
                            }

                            // A NULL intPartialBackorders becomes 0, using the same mapping as
                            // intDelMethod and intDept.
                            _Cust.intPartialBackorders = General.SafeGetInt32(rdr, rdr.GetOrdinal("intPartialBackorders")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intPartialBackorders"));
                            // bitWithholdTax and strWithholdTaxCode are read independently.
                            // Nothing here requires a code when the flag is true or clears the
                            // code when it is false.
                            _Cust.bitWithholdTax = rdr.GetBoolean(rdr.GetOrdinal("bitWithholdTax"));
                            _Cust.strWithholdTaxCode = General.SafeGetString(rdr, rdr.GetOrdinal("strWithholdTaxCode"));
                            _Cust.strINVFormDocName = General.SafeGetString(rdr, rdr.GetOrdinal("strINVFormDocName"));
                            _Cust.strORDFormDocName = General.SafeGetString(rdr, rdr.GetOrdinal("strORDFormDocName"));
                            // bitMatrixType and strMatrixType are likewise separate columns,
                            // copied without any check that one agrees with the other.
                            _Cust.bitMatrixType = rdr.GetBoolean(rdr.GetOrdinal("bitMatrixType"));
                            _Cust.strMatrixType = General.SafeGetString(rdr, rdr.GetOrdinal("strMatrixType"));
                            // strParentCust is copied only as the stored string. No second query
                            // loads that parent, so callers get the text and nothing more.
                            _Cust.strParentCust = General.SafeGetString(rdr, rdr.GetOrdinal("strParentCust"));
                            _Cust.strValueBased = General.SafeGetString(rdr, rdr.GetOrdinal("strValueBased"));
                            // The three bitInvWorkflow flags are separate columns. Any
                            // combination, including all true or all false, is copied as stored.
                            _Cust.bitInvWorkflowNew = rdr.GetBoolean(rdr.GetOrdinal("bitInvWorkflowNew"));
                            _Cust.bitInvWorkflowDA = rdr.GetBoolean(rdr.GetOrdinal("bitInvWorkflowDA"));
                            _Cust.bitInvWorkflowSO = rdr.GetBoolean(rdr.GetOrdinal("bitInvWorkflowSO"));
                            _Cust.strWebsite = General.SafeGetString(rdr, rdr.GetOrdinal("strWebsite"));
                            _Cust.strRSTTerminalSync = General.SafeGetString(rdr, rdr.GetOrdinal("strRSTTerminalSync"));
                            _Cust.strContact2 = General.SafeGetString(rdr, rdr.GetOrdinal("strContact2"));
                            _Cust.strSuburb = General.SafeGetString(rdr, rdr.GetOrdinal("strSuburb"));
                            _Cust.strEmailOso = General.SafeGetString(rdr, rdr.GetOrdinal("strEmailOso"));
                            // A NULL intNAPrintMethod becomes 0.
                            _Cust.intNAPrintMethod = General.SafeGetInt32(rdr, rdr.GetOrdinal("intNAPrintMethod")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intNAPrintMethod"));
                            // strDelMethodCode comes from its own column, separate from
                            // intDelMethod above, and the two are not reconciled here.
                            _Cust.strDelMethodCode = General.SafeGetString(rdr, rdr.GetOrdinal("strDelMethodCode"));
                        }

                        // Returning from inside the using blocks still disposes the command and
                        // connection before control leaves the method.
                        return _Cust;
                    }
                }
            }
            catch (Exception ex)
            {
                // The helper is called without this instance's connection string, and the
                // exception is then rethrown unchanged in type.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>Search row from Customer Table</summary>
        /// <param name="blnBPToolsMode">True if from BP Tools, else False</param>
        /// <param name="strUserName">Where condition for Username</param>
        /// <param name="_customer">Customer Class</param>
        /// <return>List<Customer></return>
        public List<Customer> Customer_Search(Customer _customer, string strUserName, bool blnBPToolsMode)
        {
            // Any failure while building the parameters, executing the procedure or mapping a row
            // is rethrown after General.CloseConnection. In that case no partial list is returned.
            try
            {
                // One connection serves the whole search. It is disposed when the using block
                // ends, including after the return.
                using (SqlConnection Conn = General.OpenConnection(this._connectionString))
                {
                    // The search uses prCustomers_Search, whose result set must carry the same
                    // column names as prCustomers_Select, because the mapper below reads the same
                    // set of columns.
                    using (SqlCommand com = new SqlCommand("prCustomers_Search", Conn))
                    {
                        com.CommandType = CommandType.StoredProcedure;
                        // The user name and tool mode are always sent, even when null or false.
                        // Every other filter below is optional.
                        com.Parameters.AddWithValue("@strUserName", strUserName);
                        com.Parameters.AddWithValue("@blnBPToolsMode", blnBPToolsMode);
                        // A filter is added only when its field is set. String fields are skipped
                        // when null, and nullable fields are skipped when they have no value. An
                        // omitted parameter falls back to the procedure's own default. An empty
                        // string is not null, so "" is sent as a real filter value.
                        if (_customer.strCustName != null)
                        {
                            // For example, an example Customer with only strCustName set yields a
                            // command with exactly three parameters: @strUserName, @blnBPToolsMode
                            // and strCustName.
                            com.Parameters.AddWithValue("strCustName", _customer.strCustName);
                        }
                        // The address filters are independent. Setting strCity and strPostal sends
                        // both parameters, and the procedure decides how several filters combine.
                        if (_customer.strStreet1 != null)
                        {
                            com.Parameters.AddWithValue("strStreet1", _customer.strStreet1);
                        }
                        if (_customer.strStreet2 != null)
                        {
                            com.Parameters.AddWithValue("strStreet2", _customer.strStreet2);
                        }
                        if (_customer.strCity != null)
                        {
                            com.Parameters.AddWithValue("strCity", _customer.strCity);
                        }
                        if (_customer.strProvince != null)
                        {
                            com.Parameters.AddWithValue("strProvince", _customer.strProvince);
                        }
                        if (_customer.strPostal != null)
                        {
                            com.Parameters.AddWithValue("strPostal", _customer.strPostal);
                        }
                        if (_customer.strPhone != null)
                        {
                            com.Parameters.AddWithValue("strPhone", _customer.strPhone);
                        }
                        if (_customer.strCellPhone != null)
                        {
                            com.Parameters.AddWithValue("strCellPhone", _customer.strCellPhone);
                        }
                        if (_customer.strFax != null)
                        {
                            com.Parameters.AddWithValue("strFax", _customer.strFax);
                        }
                        // strEmail is a separate filter from strEmailInv, strEmailStat and
                        // strEmailOso further down. Setting one sends only that one.
                        if (_customer.strEmail != null)
                        {
                            com.Parameters.AddWithValue("strEmail", _customer.strEmail);
                        }
                        if (_customer.strVAT != null)
                        {
                            com.Parameters.AddWithValue("strVAT", _customer.strVAT);
                        }
                        if (_customer.strCK != null)
                        {
                            com.Parameters.AddWithValue("strCK", _customer.strCK);
                        }
                        // Numeric and bit filters use HasValue. A value of 0 or false is therefore
                        // a real filter, not "any".
                        if (_customer.decBalDue.HasValue)
                        {
                            // AddWithValue infers the SQL type from the boxed value, so a decimal
                            // becomes a decimal parameter sized to that value.
                            com.Parameters.AddWithValue("decBalDue", _customer.decBalDue);
                        }
                        // Only the value is sent for each amount, so the procedure decides whether
                        // it is matched exactly or used as a bound.
                        if (_customer.decYTDPurch.HasValue)
                        {
                            com.Parameters.AddWithValue("decYTDPurch", _customer.decYTDPurch);
                        }
                        if (_customer.decOpenOrders.HasValue)
                        {
                            com.Parameters.AddWithValue("decOpenOrders", _customer.decOpenOrders);
                        }
                        // A Customer returned by either mapper always has intDelMethod set,
                        // because a NULL column is stored as 0. Reusing such an object as the
                        // example therefore sends intDelMethod = 0 instead of leaving the filter
                        // open. The same holds for intDept, intPartialBackorders and
                        // intNAPrintMethod.
                        if (_customer.intDelMethod.HasValue)
                        {
                            com.Parameters.AddWithValue("intDelMethod", _customer.intDelMethod);
                        }
                        // The mappers also read every decimal and bit column with GetDecimal or
                        // GetBoolean, so a loaded Customer has all of those fields set. Passing it
                        // back here sends every one of them as a filter, so fields meant to stay
                        // open must first be set to null.
                        if (_customer.bitCreditCtrl.HasValue)
                        {
                            com.Parameters.AddWithValue("bitCreditCtrl", _customer.bitCreditCtrl);
                        }
                        if (_customer.decCreditLimit.HasValue)
                        {
                            com.Parameters.AddWithValue("decCreditLimit", _customer.decCreditLimit);
                        }
                        if (_customer.bitCreditHold.HasValue)
                        {
                            com.Parameters.AddWithValue("bitCreditHold", _customer.bitCreditHold);
                        }
                        // To ask for active customers only, set bitInactive to false. Leaving it
                        // null sends no bitInactive parameter at all.
                        if (_customer.bitInactive.HasValue)
                        {
                            com.Parameters.AddWithValue("bitInactive", _customer.bitInactive);
                        }
                        if (_customer.strContact != null)
                        {
                            com.Parameters.AddWithValue("strContact", _customer.strContact);
                        }
                        if (_customer.strField1 != null)
                        {
                            com.Parameters.AddWithValue("strField1", _customer.strField1);
                        }
                        if (_customer.strField2 != null)
                        {
                            com.Parameters.AddWithValue("strField2", _customer.strField2);
                        }
                        if (_customer.strField3 != null)
                        {
                            com.Parameters.AddWithValue("strField3", _customer.strField3);
                        }
                        if (_customer.strField4 != null)
                        {
                            com.Parameters.AddWithValue("strField4", _customer.strField4);
                        }
                        if (_customer.strField5 != null)
                        {
                            com.Parameters.AddWithValue("strField5", _customer.strField5);
                        }
                        if (_customer.strField6 != null)
                        {
                            com.Parameters.AddWithValue("strField6", _customer.strField6);
                        }
                        if (_customer.strTaxCode != null)
                        {
                            com.Parameters.AddWithValue("strTaxCode", _customer.strTaxCode);
                        }
                        if (_customer.strNotes != null)
                        {
                            com.Parameters.AddWithValue("strNotes", _customer.strNotes);
                        }
                        if (_customer.strPricelist != null)
                        {
                            com.Parameters.AddWithValue("strPricelist", _customer.strPricelist);
                        }
                        if (_customer.decIntRate.HasValue)
                        {
                            com.Parameters.AddWithValue("decIntRate", _customer.decIntRate);
                        }
                        if (_customer.strCustDesc != null)
                        {
                            com.Parameters.AddWithValue("strCustDesc", _customer.strCustDesc);
                        }
                        if (_customer.strCountry != null)
                        {
                            com.Parameters.AddWithValue("strCountry", _customer.strCountry);
                        }
                        if (_customer.strTerm != null)
                        {
                            com.Parameters.AddWithValue("strTerm", _customer.strTerm);
                        }
                        if (_customer.intDept.HasValue)
                        {
                            com.Parameters.AddWithValue("intDept", _customer.intDept);
                        }
                        if (_customer.strCurrency != null)
                        {
                            com.Parameters.AddWithValue("strCurrency", _customer.strCurrency);
                        }
                        if (_customer.decBalDueF.HasValue)
                        {
                            com.Parameters.AddWithValue("decBalDueF", _customer.decBalDueF);
                        }
                        if (_customer.decYTDPurchF.HasValue)
                        {
                            com.Parameters.AddWithValue("decYTDPurchF", _customer.decYTDPurchF);
                        }
                        if (_customer.decOpenOrdersF.HasValue)
                        {
                            com.Parameters.AddWithValue("decOpenOrdersF", _customer.decOpenOrdersF);
                        }
                        if (_customer.strField7 != null)
                        {
                            com.Parameters.AddWithValue("strField7", _customer.strField7);
                        }
                        if (_customer.strField8 != null)
                        {
                            com.Parameters.AddWithValue("strField8", _customer.strField8);
                        }
                        if (_customer.strField9 != null)
                        {
                            com.Parameters.AddWithValue("strField9", _customer.strField9);
                        }
                        if (_customer.strField10 != null)
                        {
                            com.Parameters.AddWithValue("strField10", _customer.strField10);
                        }
                        if (_customer.strField11 != null)
                        {
                            com.Parameters.AddWithValue("strField11", _customer.strField11);
                        }
                        if (_customer.strField12 != null)
                        {
                            com.Parameters.AddWithValue("strField12", _customer.strField12);
                        }
                        if (_customer.strEmailInv != null)
                        {
                            com.Parameters.AddWithValue("strEmailInv", _customer.strEmailInv);
                        }
                        if (_customer.strEmailStat != null)
                        {
                            com.Parameters.AddWithValue("strEmailStat", _customer.strEmailStat);
                        }
                        if (_customer.strCustCategory != null)
                        {
                            com.Parameters.AddWithValue("strCustCategory", _customer.strCustCategory);
                        }
                        if (_customer.strCountryCode != null)
                        {
                            com.Parameters.AddWithValue("strCountryCode", _customer.strCountryCode);
                        }
                        if (_customer.strTenderType != null)
                        {
                            com.Parameters.AddWithValue("strTenderType", _customer.strTenderType);
                        }
                        // No conversion happens in either direction. The value sent is the same
                        // decimal the mappers read back, so 12.5 read from a row is sent as 12.5.
                        if (_customer.decTradeDiscPerc.HasValue)
                        {
                            com.Parameters.AddWithValue("decTradeDiscPerc", _customer.decTradeDiscPerc);
                        }
                        if (_customer.decCreditLimitOverride.HasValue)
                        {
                            com.Parameters.AddWithValue("decCreditLimitOverride", _customer.decCreditLimitOverride);
                        }
                        if (_customer.intPartialBackorders.HasValue)
                        {
                            com.Parameters.AddWithValue("intPartialBackorders", _customer.intPartialBackorders);
                        }
                        if (_customer.bitWithholdTax.HasValue)
                        {
                            com.Parameters.AddWithValue("bitWithholdTax", _customer.bitWithholdTax);
                        }
                        if (_customer.strWithholdTaxCode != null)
                        {
                            com.Parameters.AddWithValue("strWithholdTaxCode", _customer.strWithholdTaxCode);
                        }
                        if (_customer.strINVFormDocName != null)
                        {
                            com.Parameters.AddWithValue("strINVFormDocName", _customer.strINVFormDocName);
                        }
                        if (_customer.strORDFormDocName != null)
                        {
                            com.Parameters.AddWithValue("strORDFormDocName", _customer.strORDFormDocName);
                        }
                        if (_customer.bitMatrixType.HasValue)
                        {
                            com.Parameters.AddWithValue("bitMatrixType", _customer.bitMatrixType);
                        }
                        if (_customer.strMatrixType != null)
                        {
                            com.Parameters.AddWithValue("strMatrixType", _customer.strMatrixType);
                        }
                        if (_customer.strParentCust != null)
                        {
                            com.Parameters.AddWithValue("strParentCust", _customer.strParentCust);
                        }
                        if (_customer.strValueBased != null)
                        {
                            com.Parameters.AddWithValue("strValueBased", _customer.strValueBased);
                        }
                        // Each workflow flag is its own filter. Setting bitInvWorkflowNew to true
                        // leaves bitInvWorkflowDA and bitInvWorkflowSO unfiltered unless they are
                        // set as well.
                        if (_customer.bitInvWorkflowNew.HasValue)
                        {
                            com.Parameters.AddWithValue("bitInvWorkflowNew", _customer.bitInvWorkflowNew);
                        }
                        if (_customer.bitInvWorkflowDA.HasValue)
                        {
                            com.Parameters.AddWithValue("bitInvWorkflowDA", _customer.bitInvWorkflowDA);
                        }
                        if (_customer.bitInvWorkflowSO.HasValue)
                        {
                            com.Parameters.AddWithValue("bitInvWorkflowSO", _customer.bitInvWorkflowSO);
                        }
                        if (_customer.strWebsite != null)
                        {
                            com.Parameters.AddWithValue("strWebsite", _customer.strWebsite);
                        }
                        if (_customer.strRSTTerminalSync != null)
                        {
                            com.Parameters.AddWithValue("strRSTTerminalSync", _customer.strRSTTerminalSync);
                        }
                        if (_customer.strContact2 != null)
                        {
                            com.Parameters.AddWithValue("strContact2", _customer.strContact2);
                        }
                        if (_customer.strSuburb != null)
                        {
                            com.Parameters.AddWithValue("strSuburb", _customer.strSuburb);
                        }
                        if (_customer.strEmailOso != null)
                        {
                            com.Parameters.AddWithValue("strEmailOso", _customer.strEmailOso);
                        }
                        if (_customer.intNAPrintMethod.HasValue)
                        {
                            com.Parameters.AddWithValue("intNAPrintMethod", _customer.intNAPrintMethod);
                        }
                        if (_customer.strDelMethodCode != null)
                        {
                            com.Parameters.AddWithValue("strDelMethodCode", _customer.strDelMethodCode);
                        }
                        // Dates, the guid and the credit limit expiry are added last. Their
                        // position has no effect, because parameters bind by name.
                        if (_customer.dteUpdated.HasValue)
                        {
                            // AddWithValue maps a DateTime to SqlDbType.DateTime, whose range is
                            // narrower than the .NET DateTime range. A filter value such as
                            // DateTime.MinValue therefore fails with an overflow when the command
                            // runs.
                            com.Parameters.AddWithValue("dteUpdated", _customer.dteUpdated);
                        }
                        if (_customer.dteSince.HasValue)
                        {
                            // The same DateTime range limit applies to dteSince and to
                            // dteCreditLimitExpiryDate below.
                            com.Parameters.AddWithValue("dteSince", _customer.dteSince);
                        }
                        if (_customer.uID.HasValue)
                        {
                            // A Guid value makes AddWithValue infer a uniqueidentifier parameter,
                            // so the procedure receives the guid itself rather than its text form.
                            com.Parameters.AddWithValue("uID", _customer.uID);
                        }
                        if (_customer.dteCreditLimitExpiryDate.HasValue)
                        {
                            com.Parameters.AddWithValue("dteCreditLimitExpiryDate", _customer.dteCreditLimitExpiryDate);
                        }

                        // The procedure must return every column mapped below, using the same
                        // names. A missing column makes GetOrdinal throw for the first row.
                        SqlDataReader rdr = com.ExecuteReader();

                        // When no row matches, the result is an empty list, never null.
                        List<Customer> lstCust = new List<Customer>();

                        // One new Customer is built for each row. Rows are kept in the order the
                        // procedure returns them, and duplicate rows are not removed.
                        while (rdr.Read())
                        {
                            // A fresh Customer for each row keeps the rows independent. NULL dates
                            // and a NULL uID are skipped rather than assigned, so reusing one
                            // object would let those fields carry over from the previous row.
                            Customer _Cust = new Customer();
                            // From here the mapping follows Customer_Select field for field, with
                            // the same NULL rules. A column added to one mapper and not the other
                            // makes the two methods return differently filled objects.
                            _Cust.strCustName = General.SafeGetString(rdr, rdr.GetOrdinal("strCustName"));
                            _Cust.strStreet1 = General.SafeGetString(rdr, rdr.GetOrdinal("strStreet1"));
                            _Cust.strStreet2 = General.SafeGetString(rdr, rdr.GetOrdinal("strStreet2"));
                            _Cust.strCity = General.SafeGetString(rdr, rdr.GetOrdinal("strCity"));
                            _Cust.strProvince = General.SafeGetString(rdr, rdr.GetOrdinal("strProvince"));
                            _Cust.strPostal = General.SafeGetString(rdr, rdr.GetOrdinal("strPostal"));
                            _Cust.strPhone = General.SafeGetString(rdr, rdr.GetOrdinal("strPhone"));
                            _Cust.strCellPhone = General.SafeGetString(rdr, rdr.GetOrdinal("strCellPhone"));
                            _Cust.strFax = General.SafeGetString(rdr, rdr.GetOrdinal("strFax"));
                            _Cust.strEmail = General.SafeGetString(rdr, rdr.GetOrdinal("strEmail"));
                            _Cust.strVAT = General.SafeGetString(rdr, rdr.GetOrdinal("strVAT"));
                            _Cust.strCK = General.SafeGetString(rdr, rdr.GetOrdinal("strCK"));
                            // GetDecimal and GetBoolean throw on DBNull. As with Customer_Select,
                            // these columns must be non-NULL in every row.
                            _Cust.decBalDue = rdr.GetDecimal(rdr.GetOrdinal("decBalDue"));
                            _Cust.decYTDPurch = rdr.GetDecimal(rdr.GetOrdinal("decYTDPurch"));
                            _Cust.decOpenOrders = rdr.GetDecimal(rdr.GetOrdinal("decOpenOrders"));
                            // A NULL intDelMethod is stored as 0, using the same mapping as
                            // Customer_Select.
                            _Cust.intDelMethod = General.SafeGetInt32(rdr, rdr.GetOrdinal("intDelMethod")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intDelMethod"));
                            _Cust.bitCreditCtrl = rdr.GetBoolean(rdr.GetOrdinal("bitCreditCtrl"));
                            _Cust.decCreditLimit = rdr.GetDecimal(rdr.GetOrdinal("decCreditLimit"));
                            _Cust.bitCreditHold = rdr.GetBoolean(rdr.GetOrdinal("bitCreditHold"));
                            _Cust.bitInactive = rdr.GetBoolean(rdr.GetOrdinal("bitInactive"));

                            // Nullable dates and the guid are set only when the column holds a
                            // value. Otherwise they keep their initial value on the new Customer.
                            if (rdr.GetValue(rdr.GetOrdinal("dteUpdated")) != DBNull.Value)
                            {
                                _Cust.dteUpdated = rdr.GetDateTime(rdr.GetOrdinal("dteUpdated"));
                            }

                            _Cust.strContact = General.SafeGetString(rdr, rdr.GetOrdinal("strContact"));
                            _Cust.strField1 = General.SafeGetString(rdr, rdr.GetOrdinal("strField1"));
                            _Cust.strField2 = General.SafeGetString(rdr, rdr.GetOrdinal("strField2"));
                            _Cust.strField3 = General.SafeGetString(rdr, rdr.GetOrdinal("strField3"));
                            _Cust.strField4 = General.SafeGetString(rdr, rdr.GetOrdinal("strField4"));
                            _Cust.strField5 = General.SafeGetString(rdr, rdr.GetOrdinal("strField5"));
                            _Cust.strField6 = General.SafeGetString(rdr, rdr.GetOrdinal("strField6"));
                            _Cust.strTaxCode = General.SafeGetString(rdr, rdr.GetOrdinal("strTaxCode"));

                            if (rdr.GetValue(rdr.GetOrdinal("dteSince")) != DBNull.Value)
                            {
                                _Cust.dteSince = rdr.GetDateTime(rdr.GetOrdinal("dteSince"));
                            }

                            _Cust.strNotes = General.SafeGetString(rdr, rdr.GetOrdinal("strNotes"));
                            _Cust.strPricelist = General.SafeGetString(rdr, rdr.GetOrdinal("strPricelist"));

                            if (rdr.GetValue(rdr.GetOrdinal("uID")) != DBNull.Value)
                            {
                                _Cust.uID = rdr.GetGuid(rdr.GetOrdinal("uID"));
                            }

                            _Cust.decIntRate = rdr.GetDecimal(rdr.GetOrdinal("decIntRate"));
                            _Cust.strCustDesc = General.SafeGetString(rdr, rdr.GetOrdinal("strCustDesc"));
                            _Cust.strCountry = General.SafeGetString(rdr, rdr.GetOrdinal("strCountry"));
                            _Cust.strTerm = General.SafeGetString(rdr, rdr.GetOrdinal("strTerm"));
                            // A NULL intDept becomes 0.
                            _Cust.intDept = General.SafeGetInt32(rdr, rdr.GetOrdinal("intDept")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intDept"));
                            _Cust.strCurrency = General.SafeGetString(rdr, rdr.GetOrdinal("strCurrency"));
                            _Cust.decBalDueF = rdr.GetDecimal(rdr.GetOrdinal("decBalDueF"));
                            _Cust.decYTDPurchF = rdr.GetDecimal(rdr.GetOrdinal("decYTDPurchF"));
                            _Cust.decOpenOrdersF = rdr.GetDecimal(rdr.GetOrdinal("decOpenOrdersF"));
                            _Cust.strField7 = General.SafeGetString(rdr, rdr.GetOrdinal("strField7"));
                            _Cust.strField8 = General.SafeGetString(rdr, rdr.GetOrdinal("strField8"));
                            _Cust.strField9 = General.SafeGetString(rdr, rdr.GetOrdinal("strField9"));
                            _Cust.strField10 = General.SafeGetString(rdr, rdr.GetOrdinal("strField10"));
                            _Cust.strField11 = General.SafeGetString(rdr, rdr.GetOrdinal("strField11"));
                            _Cust.strField12 = General.SafeGetString(rdr, rdr.GetOrdinal("strField12"));
                            _Cust.strEmailInv = General.SafeGetString(rdr, rdr.GetOrdinal("strEmailInv"));
                            _Cust.strEmailStat = General.SafeGetString(rdr, rdr.GetOrdinal("strEmailStat"));
                            _Cust.strCustCategory = General.SafeGetString(rdr, rdr.GetOrdinal("strCustCategory"));
                            _Cust.strCountryCode = General.SafeGetString(rdr, rdr.GetOrdinal("strCountryCode"));
                            _Cust.strTenderType = General.SafeGetString(rdr, rdr.GetOrdinal("strTenderType"));
                            _Cust.decTradeDiscPerc = rdr.GetDecimal(rdr.GetOrdinal("decTradeDiscPerc"));
                            _Cust.decCreditLimitOverride = rdr.GetDecimal(rdr.GetOrdinal("decCreditLimitOverride"));

                            if (rdr.GetValue(rdr.GetOrdinal("dteCreditLimitExpiryDate")) != DBNull.Value)
                            {
                                _Cust.dteCreditLimitExpiryDate = rdr.GetDateTime(rdr.GetOrdinal("dteCreditLimitExpiryDate"));
                            }

                            // A NULL intPartialBackorders becomes 0.
                            _Cust.intPartialBackorders = General.SafeGetInt32(rdr, rdr.GetOrdinal("intPartialBackorders")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intPartialBackorders"));
                            _Cust.bitWithholdTax = rdr.GetBoolean(rdr.GetOrdinal("bitWithholdTax"));
                            _Cust.strWithholdTaxCode = General.SafeGetString(rdr, rdr.GetOrdinal("strWithholdTaxCode"));
                            _Cust.strINVFormDocName = General.SafeGetString(rdr, rdr.GetOrdinal("strINVFormDocName"));
                            _Cust.strORDFormDocName = General.SafeGetString(rdr, rdr.GetOrdinal("strORDFormDocName"));
                            _Cust.bitMatrixType = rdr.GetBoolean(rdr.GetOrdinal("bitMatrixType"));
                            _Cust.strMatrixType = General.SafeGetString(rdr, rdr.GetOrdinal("strMatrixType"));
                            _Cust.strParentCust = General.SafeGetString(rdr, rdr.GetOrdinal("strParentCust"));
                            _Cust.strValueBased = General.SafeGetString(rdr, rdr.GetOrdinal("strValueBased"));
                            _Cust.bitInvWorkflowNew = rdr.GetBoolean(rdr.GetOrdinal("bitInvWorkflowNew"));
                            _Cust.bitInvWorkflowDA = rdr.GetBoolean(rdr.GetOrdinal("bitInvWorkflowDA"));
                            _Cust.bitInvWorkflowSO = rdr.GetBoolean(rdr.GetOrdinal("bitInvWorkflowSO"));
                            _Cust.strWebsite = General.SafeGetString(rdr, rdr.GetOrdinal("strWebsite"));
                            _Cust.strRSTTerminalSync = General.SafeGetString(rdr, rdr.GetOrdinal("strRSTTerminalSync"));
                            _Cust.strContact2 = General.SafeGetString(rdr, rdr.GetOrdinal("strContact2"));
                            _Cust.strSuburb = General.SafeGetString(rdr, rdr.GetOrdinal("strSuburb"));
                            _Cust.strEmailOso = General.SafeGetString(rdr, rdr.GetOrdinal("strEmailOso"));
                            // A NULL intNAPrintMethod becomes 0.
                            _Cust.intNAPrintMethod = General.SafeGetInt32(rdr, rdr.GetOrdinal("intNAPrintMethod")) == null ? 0 : General.SafeGetInt32(rdr, rdr.GetOrdinal("intNAPrintMethod"));
                            _Cust.strDelMethodCode = General.SafeGetString(rdr, rdr.GetOrdinal("strDelMethodCode"));

                            // The object is added only after every column has mapped. A failure
                            // part way through a row skips the add, and the exception leaves the
                            // method.
                            lstCust.Add(_Cust);
                        }

                        // The reader is closed before the connection is disposed.
                        rdr.Close();

                        // After Close the reader is not touched again, and clearing the local only
                        // drops the reference before the return.
                        rdr = null;

                        // The caller owns the returned list, and each Customer in it was created
                        // by this call.
                        return lstCust;
                    }
                }
            }
            catch (Exception ex)
            {
                // By the time this catch runs, the using blocks have already disposed the command
                // and Conn. This static call takes no arguments and does not act on Conn.
                General.CloseConnection();
                // Callers therefore see SqlException for database errors. They see
                // IndexOutOfRangeException or InvalidCastException when a column is missing or has
                // an unexpected type.
                throw ex;
            }
        }
        #endregion
    }
}
