/*
 * Reads contract bill types and contract bill invoices from SQL Server through stored procedures
 * and turns the result rows into ContractBillType and ContractBillInvoice objects, or hands back a
 * raw DataSet or scalar. Every method follows the same path: open a connection with
 * General.OpenConnection, build a stored-procedure command, fill a DataTable through a
 * SqlDataAdapter, then copy each DataRow column into a new object by converting the column's
 * string form back to its typed value. The search methods send a parameter only for each criterion
 * the caller has set on the object it passes in. On any exception each method calls
 * General.CloseConnection and throws the exception again.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    public partial class DAL
    {
        #region Methods



        #region ContractTypes
   
        /// <summary>
        /// Searches contract bill types, using the non-null fields of _contractBillTypes as
        /// filters, and returns one ContractBillType per row that prContractTypes_Search returns.
        /// The row-to-object mapping is the same one used by ContractBillType_Select and
        /// ContractBillType_SelectAll, so a column added or renamed in the procedure's result must
        /// be changed in all three places.
        /// </summary>
        public List<ContractBillType> ContractTypes_Search(ContractBillType _contractBillTypes)
        {
            try
            {
               
                // The using blocks dispose the command and the connection when the method returns
                // or throws, so the connection opened here never outlives this call.
                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prContractTypes_Search", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // Each filter is added only when its field is non-null, so a criterion the
                        // caller leaves unset is not sent to the procedure at all. Passing an
                        // object with every field null calls the procedure with no parameters.
                        if (_contractBillTypes.lngID != null)
                        {
                            // AddWithValue infers the SQL type from the runtime value, so the
                            // lngID value type sets the parameter type that is sent.
                            cmd.Parameters.AddWithValue("lngID", _contractBillTypes.lngID);
                        }
                        if (_contractBillTypes.strContBillType != null)
                        {
                            cmd.Parameters.AddWithValue("strContBillType", _contractBillTypes.strContBillType);
                        }
                        if (_contractBillTypes.strContBillTypeDesc != null)
                        {
                            cmd.Parameters.AddWithValue("strContBillTypeDesc", _contractBillTypes.strContBillTypeDesc);
                        }
                        // bitInactive is only checked against null, so both true and false are
                        // sent as filters; only an unset value leaves it out.
                        if (_contractBillTypes.bitInactive != null)
                        {
                            cmd.Parameters.AddWithValue("bitInactive", _contractBillTypes.bitInactive);
                        }
                        // Fill runs the procedure and loads its first result set into dt; when the
                        // procedure returns no rows dt is empty and the loop below does nothing.
                        SqlDataAdapter adpt = new SqlDataAdapter(cmd);
                        DataTable dt = new DataTable();
                        adpt.Fill(dt);
               
                        List<ContractBillType> list = new List<ContractBillType>();
                        // Each DataRow becomes a fresh ContractBillType, so rows never share an
                        // object.
                        foreach (DataRow item in dt.Rows)
                        {
                            ContractBillType data = new ContractBillType();
                            // The column is turned into a string and parsed back as Int16. For
                            // example a stored 7 becomes "7" and then 7; a value above 32767
                            // throws OverflowException, and a DBNull becomes "" and throws
                            // FormatException.
                            data.lngID = item["lngID"].ToString() != null ? 
                        Convert.ToInt16(item["lngID"].ToString()) : 0;
                            data.strContBillType = item["strContBillType"].ToString();
                            data.strContBillTypeDesc = item["strContBillTypeDesc"].ToString();
                            // A bit column's ToString gives "True" or "False", which
                            // Convert.ToBoolean reads back. A DBNull here gives "" and throws
                            // FormatException, so this column must always hold a value.
                            data.bitInactive = Convert.ToBoolean(item["bitInactive"].ToString());
                            // The three charge-on columns are required integers read the same way
                            // as lngID: each must fit in Int16 and must not be DBNull.
                            data.intChargeonFreq = Convert.ToInt16(item["intChargeonFreq"].ToString());
                            data.intChargeonFreqType = Convert.ToInt16(item["intChargeonFreqType"].ToString());
                            data.intChargeonDay = Convert.ToInt16(item["intChargeonDay"].ToString());
                            // dteSystemDate is required. The value is formatted and parsed again
                            // with the current culture, so the round trip depends on both steps
                            // using the same culture settings.
                            data.dteSystemDate = Convert.ToDateTime(item["dteSystemDate"].ToString());
                            // DBNull.ToString() returns "", so an empty string marks a missing
                            // date and maps to a null DateTime?; any other text is parsed as a
                            // date. For example a NULL activation date leaves dteActivateFrom null
                            // rather than DateTime.MinValue.
                            data.dteActivateFrom = item["dteActivateFrom"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dteActivateFrom"].ToString());

                            // dteTerminateOn uses the same empty-string-to-null rule, so a
                            // contract type with no end date keeps a null value.
                            data.dteTerminateOn = item["dteTerminateOn"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dteTerminateOn"].ToString());

                            data.bitChargeImmediate = Convert.ToBoolean(item["bitChargeImmediate"].ToString());
                            // bitLimitOccourance and intLimitOccouranceTimes are both required,
                            // read with the same Boolean and Int16 conversions as the columns
                            // above.
                            data.bitLimitOccourance = Convert.ToBoolean(item["bitLimitOccourance"].ToString()); ;
                            data.intLimitOccouranceTimes = Convert.ToInt16(item["intLimitOccouranceTimes"].ToString());
                      
                            list.Add(
                                data
                                 );
                        }
                        // The list is empty, never null, when no row matched.
                        return list;
                    }
                }
            }

            catch (Exception ex)
            {
                // General.CloseConnection is called before the exception goes back to the caller;
                // the connection from the using block has already been disposed by the time this
                // runs.
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion

        #region ContractBillInvoice

        /// <summary>
        /// Returns the single integer that prContractBillInvoice_GetTotalProcessCount produces for
        /// the contract document strContDocID.
        /// </summary>
        public int ContractBillInvoice_GetTotalProcessCount(string strContDocID)
        {
            try
            {

                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prContractBillInvoice_GetTotalProcessCount", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("strContDocID", strContDocID);

                        // ExecuteScalar returns the first column of the first row as object, and
                        // the cast unboxes it. The value must be a SQL int: a bigint or decimal
                        // result throws InvalidCastException, and when the procedure returns no
                        // rows ExecuteScalar gives null and the unboxing throws
                        // NullReferenceException.
                        return (int)cmd.ExecuteScalar();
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
        /// Loads the contract bill type whose code is strCode through prContractBillTypes_Select
        /// and maps it with the same column conversions as ContractTypes_Search.
        /// </summary>
        public ContractBillType ContractBillType_Select(string strCode)
        {
            try
            {

                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prContractBillTypes_Select", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The code is always sent, even when strCode is null.
                        cmd.Parameters.AddWithValue("strContBillType", strCode);
                        SqlDataAdapter adpt = new SqlDataAdapter(cmd);
                        DataTable dt = new DataTable();
                        adpt.Fill(dt);

                        SqlDataReader dr = cmd.ExecuteReader();

                        // The object is created before the loop, so when no row comes back the
                        // method returns a ContractBillType with default field values instead of
                        // null; callers cannot tell "not found" from the result being null.
                        ContractBillType data = new ContractBillType();
                        // Every row writes into the same object, so if the procedure returns more
                        // than one row the fields of the last row are the ones kept.
                        foreach (DataRow item in dt.Rows)
                        {
                            data.lngID = item["lngID"].ToString() != null ?
                        Convert.ToInt16(item["lngID"].ToString()) : 0;
                            data.strContBillType = item["strContBillType"].ToString();
                            data.strContBillTypeDesc = item["strContBillTypeDesc"].ToString();
                            data.bitInactive = Convert.ToBoolean(item["bitInactive"].ToString());
                            data.intChargeonFreq = Convert.ToInt16(item["intChargeonFreq"].ToString());
                            data.intChargeonFreqType = Convert.ToInt16(item["intChargeonFreqType"].ToString());
                            data.intChargeonDay = Convert.ToInt16(item["intChargeonDay"].ToString());
                            data.dteSystemDate = Convert.ToDateTime(item["dteSystemDate"].ToString());
                            data.dteActivateFrom = item["dteActivateFrom"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dteActivateFrom"].ToString());

                            data.dteTerminateOn = item["dteTerminateOn"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dteTerminateOn"].ToString());

                            data.bitChargeImmediate = Convert.ToBoolean(item["bitChargeImmediate"].ToString());
                            data.bitLimitOccourance = Convert.ToBoolean(item["bitLimitOccourance"].ToString()); ;
                            data.intLimitOccouranceTimes = Convert.ToInt16(item["intLimitOccouranceTimes"].ToString());
                        }
                        // The returned object holds either the last row's values or, when no row
                        // was returned, only its defaults.
                        return data;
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
        /// Returns every row of prContractBillType_SelectAll as a ContractBillType, one new object
        /// per row, and no parameters are sent.
        /// </summary>
        public List<ContractBillType> ContractBillType_SelectAll()
        {
            try
            {

                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prContractBillType_SelectAll", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        SqlDataAdapter adpt = new SqlDataAdapter(cmd);
                        DataTable dt = new DataTable();
                        adpt.Fill(dt);

                        List<ContractBillType> list = new List<ContractBillType>();
                        foreach (DataRow item in dt.Rows)
                        {
                            ContractBillType data = new ContractBillType();
                            // Same Int16 conversion as in ContractTypes_Search: a DBNull id throws
                            // FormatException and an id above 32767 throws OverflowException.
                            data.lngID = item["lngID"].ToString() != null ?
                        Convert.ToInt16(item["lngID"].ToString()) : 0;
                            data.strContBillType = item["strContBillType"].ToString();
                            data.strContBillTypeDesc = item["strContBillTypeDesc"].ToString();
                            data.bitInactive = Convert.ToBoolean(item["bitInactive"].ToString());
                            data.intChargeonFreq = Convert.ToInt16(item["intChargeonFreq"].ToString());
                            data.intChargeonFreqType = Convert.ToInt16(item["intChargeonFreqType"].ToString());
                            data.intChargeonDay = Convert.ToInt16(item["intChargeonDay"].ToString());
                            data.dteSystemDate = Convert.ToDateTime(item["dteSystemDate"].ToString());
                            // Activation and termination dates follow the empty-string-to-null
                            // rule, so NULL dates stay null in the list.
                            data.dteActivateFrom = item["dteActivateFrom"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dteActivateFrom"].ToString());

                            data.dteTerminateOn = item["dteTerminateOn"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dteTerminateOn"].ToString());

                            data.bitChargeImmediate = Convert.ToBoolean(item["bitChargeImmediate"].ToString());
                            data.bitLimitOccourance = Convert.ToBoolean(item["bitLimitOccourance"].ToString()); ;
                            data.intLimitOccouranceTimes = Convert.ToInt16(item["intLimitOccouranceTimes"].ToString());
                            list.Add(data);
                        }
                        // The list is empty when the table has no rows.
                        return list;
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
        /// Runs prContractBillTypes_Delete for the given bill type code; nothing is returned and
        /// nothing is checked after the call.
        /// </summary>
        public void ContractBillTypes_Delete(string strContBillType)
        {
            try
            {

                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prContractBillTypes_Delete", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue("strContBillType", strContBillType);
                        // ExecuteScalar is used only to run the procedure; its returned
                        // first-column value, or null, is discarded.
                        cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        #endregion


        #region ContractBilling

        /// <summary>
        /// Returns the whole DataSet from prContractBillEnquiries_Select for a customer name, or
        /// null when its first table has no rows, so callers must check for null before reading the
        /// tables.
        /// </summary>
        public DataSet ContractBilling_SelectCustomer(string strCustName)
        {
            try
            {

                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prContractBillEnquiries_Select", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // SqlClient accepts parameter names with or without the @ prefix, so this
                        // name and the unprefixed names used elsewhere bind the same way.
                        cmd.Parameters.AddWithValue("@strCustName", strCustName);
                        SqlDataAdapter adpt = new SqlDataAdapter(cmd);
                        DataSet ds = new DataSet();
                        // Filling a DataSet rather than a DataTable keeps every result set the
                        // procedure returns, one DataTable each, in order.
                        adpt.Fill(ds);

                        // Only the first table decides the result: if it is empty the method
                        // returns null even when later tables contain rows.
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            return ds;
                        }
                        else
                        {
                            return null;
                        }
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
        /// Returns every contract bill invoice from prContractBillInvoice_SelectAll, each row
        /// mapped into a new ContractBillInvoice with string, decimal, Boolean, integer and
        /// nullable date conversions.
        /// </summary>
        public List<ContractBillInvoice> ContractBillInvoice_SelectAll()
        {
            try
            {

                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prContractBillInvoice_SelectAll", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        SqlDataAdapter adpt = new SqlDataAdapter(cmd);
                        DataTable dt = new DataTable();
                        adpt.Fill(dt);

                        List<ContractBillInvoice> list = new List<ContractBillInvoice>();
                        foreach (DataRow item in dt.Rows)
                        {
                            ContractBillInvoice data = new ContractBillInvoice();
                            data.strContDocID = item["strContDocID"].ToString();
                            // dteSystemDate is required; a DBNull gives "" and Convert.ToDateTime
                            // throws FormatException.
                            data.dteSystemDate = Convert.ToDateTime(item["dteSystemDate"].ToString());

                            data.dteJournalDate = item["dteJournalDate"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dteJournalDate"].ToString());
                            data.strUserName = item["strUserName"].ToString();
                            // strCustNumber is filled from the CustomerName column, while
                            // strCustName comes from strCustName.
                            data.strCustNumber = item["CustomerName"].ToString();
                            data.strCustName = item["strCustName"].ToString();
                            data.strContractTo = item["strContractTo"].ToString();
                            data.strReference = item["strReference"].ToString();
                            // Decimals are formatted and parsed again with the current culture, so
                            // a stored 1234.50 comes back as 1234.50 when both steps use the same
                            // decimal separator; a DBNull gives "" and throws FormatException.
                            data.decSubTotal = Convert.ToDecimal(item["decSubTotal"].ToString());
                            data.decTotal = Convert.ToDecimal(item["decTotal"].ToString());
                            data.strNotes = item["strNotes"].ToString();
                            data.strOrdDocID = item["strOrdDocID"].ToString();
                            data.bitPrinted = Convert.ToBoolean(item["bitPrinted"].ToString());
                            data.bitEmailed = Convert.ToBoolean(item["bitEmailed"].ToString()); 
                            data.strSalesName = item["strSalesName"].ToString();
                            data.strAddInfo = item["strAddInfo"].ToString();
                            data.strCurrency = item["strCurrency"].ToString(); 
                            data.strTerm = item["strTerm"].ToString();

                            // The twelve strField columns are copied as text; a DBNull in any of
                            // them becomes an empty string, not null.
                            data.strField1 = item["strField1"].ToString();
                            data.strField2 = item["strField2"].ToString();
                            data.strField3 = item["strField3"].ToString();
                            data.strField4 = item["strField4"].ToString();
                            data.strField5 = item["strField5"].ToString(); 
                            data.strField6 = item["strField6"].ToString(); 
                            data.strField7 = item["strField7"].ToString(); 
                            data.strField8 = item["strField8"].ToString(); 
                            data.strField9 = item["strField9"].ToString(); 
                            data.strField10 = item["strField10"].ToString(); 
                            data.strField11 = item["strField11"].ToString(); 
                            data.strField12 = item["strField12"].ToString(); 
                            // strSalesName, strAddInfo, strCurrency and strTerm are assigned again
                            // from the same columns, so they end with the same values they already
                            // had.
                            data.strSalesName = item["strSalesName"].ToString();
                            data.strAddInfo = item["strAddInfo"].ToString();
                            data.strCurrency = item["strCurrency"].ToString();
                            data.strTerm = item["strTerm"].ToString();

                            // dtpField13 and dtpField14 follow the empty-string-to-null rule, so
                            // an unset date field stays null.
                            data.dtpField13 = item["dtpField13"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dtpField13"].ToString());
                            data.dtpField14 = item["dtpField14"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dtpField14"].ToString());
                            data.strSubFormated = item["strSubFormated"].ToString(); 
                            data.strTotFormatted = item["strTotFormatted"].ToString(); 
                            // The discount columns are required decimals; a DBNull in any of them
                            // throws FormatException here.
                            data.decDiscPerc = Convert.ToDecimal(item["decDiscPerc"].ToString());
                            data.decDiscAmt = Convert.ToDecimal(item["decDiscAmt"].ToString());
                            data.decDiscAmtF = Convert.ToDecimal(item["decDiscAmtF"].ToString());
                            data.strDiscFormatted = item["strDiscFormatted"].ToString(); 
                            data.strPaidBy = item["strPaidBy"].ToString(); 
                            data.strDelMethodCode = item["strDelMethodCode"].ToString();
                            data.strContBillType = item["strContBillType"].ToString(); 
                            data.blnAllowAnnualIncrease = Convert.ToBoolean(item["blnAllowAnnualIncrease"].ToString()); 
                            // intContractPriceIncrease is parsed as Int32, so it takes the full
                            // 32-bit range, unlike the Int16 columns of ContractBillType.
                            data.intContractPriceIncrease = Convert.ToInt32(item["intContractPriceIncrease"].ToString()); 
                            // A missing increase start date becomes null, so an invoice with no
                            // price increase set keeps no date.
                            data.dtpIncreaseStartDate = item["dtpIncreaseStartDate"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dtpIncreaseStartDate"].ToString());

                            data.bitInactive = Convert.ToBoolean(item["bitInactive"].ToString());;
                            data.strShipTo = item["strShipTo"].ToString(); 
                            data.decVAT = Convert.ToDecimal(item["decVAT"].ToString());
                            data.bitIsForeign = Convert.ToBoolean(item["bitIsForeign"].ToString()); 

                             // dtpLastProcessDate is null when the invoice has never been
                             // processed, following the same empty-string-to-null rule.
                             data.dtpLastProcessDate = item["dtpLastProcessDate"].ToString()==""?
                            default(DateTime?) : Convert.ToDateTime(item["dtpLastProcessDate"].ToString());
                            // In this method intTotalProcessCount must not be DBNull: "" throws
                            // FormatException. ContractBillInvoice_Search maps a DBNull here to 0
                            // instead.
                            data.intTotalProcessCount = Convert.ToInt32(item["intTotalProcessCount"].ToString());
                            // The F-suffixed amounts and decExchange are required decimals
                            // converted the same way as decSubTotal.
                            data.decSubTotalF = Convert.ToDecimal(item["decSubTotalF"].ToString()); ;
                            data.decVATF = Convert.ToDecimal(item["decVATF"].ToString());
                            data.decTotalF = Convert.ToDecimal(item["decTotalF"].ToString());
                            data.decExchange = Convert.ToDecimal(item["decExchange"].ToString());




                            list.Add(data);
                        }
                        // The list is empty, not null, when there are no invoices.
                        return list;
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
        /// Loads one contract bill invoice by document id through prContractBillInvoice_Select,
        /// using the same column mapping as ContractBillInvoice_SelectAll except for strCustNumber,
        /// which is not set here.
        /// </summary>
        public ContractBillInvoice ContractBillInvoice_Select(string strDocCode)
        {
            try
            {

                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prContractBillInvoice_Select", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The id is sent under the procedure's parameter name strContDocID,
                        // whatever the local argument is called.
                        cmd.Parameters.AddWithValue("strContDocID", strDocCode);
                        SqlDataAdapter adpt = new SqlDataAdapter(cmd);
                        DataTable dt = new DataTable();
                        adpt.Fill(dt);

                        SqlDataReader dr = cmd.ExecuteReader();

                        // Created before the loop, so a document id that matches nothing returns
                        // an invoice with default values rather than null.
                        ContractBillInvoice data = new ContractBillInvoice();
                        // All rows write into one object; with several matching rows the last
                        // row's values win.
                        foreach (DataRow item in dt.Rows)
                        {
                            data.strContDocID = item["strContDocID"].ToString();

                            // dteSystemDate is required here as well; a DBNull throws
                            // FormatException.
                            data.dteSystemDate = Convert.ToDateTime(item["dteSystemDate"].ToString());
                            data.dteJournalDate = item["dteJournalDate"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dteJournalDate"].ToString());
                            data.strUserName = item["strUserName"].ToString();
                            data.strCustName = item["strCustName"].ToString();
                            data.strContractTo = item["strContractTo"].ToString(); ;
                            data.strReference = item["strReference"].ToString(); ;
                            data.decSubTotal = Convert.ToDecimal(item["decSubTotal"].ToString());
                            data.decTotal = Convert.ToDecimal(item["decTotal"].ToString());
                            data.strNotes = item["strNotes"].ToString();
                            data.strOrdDocID = item["strOrdDocID"].ToString(); ;
                            data.bitPrinted = Convert.ToBoolean(item["bitPrinted"].ToString());
                            data.bitEmailed = Convert.ToBoolean(item["bitEmailed"].ToString()); 
                            data.strSalesName = item["strSalesName"].ToString();
                            data.strAddInfo = item["strAddInfo"].ToString(); 
                            data.strCurrency = item["strCurrency"].ToString(); 
                            data.strTerm = item["strTerm"].ToString();

                            data.strField1 = item["strField1"].ToString(); ;
                            data.strField2 = item["strField2"].ToString(); ;
                            data.strField3 = item["strField3"].ToString(); ;
                            data.strField4 = item["strField4"].ToString(); ;
                            data.strField5 = item["strField5"].ToString(); 
                            data.strField6 = item["strField6"].ToString(); ;
                            data.strField7 = item["strField7"].ToString(); ;
                            data.strField8 = item["strField8"].ToString(); ;
                            data.strField9 = item["strField9"].ToString(); ;
                            data.strField10 = item["strField10"].ToString(); ;
                            data.strField11 = item["strField11"].ToString(); ;
                            data.strField12 = item["strField12"].ToString();  
                           data.strSalesName = item["strSalesName"].ToString();
                            data.strAddInfo = item["strAddInfo"].ToString();
                            data.strCurrency = item["strCurrency"].ToString();
                            data.strTerm = item["strTerm"].ToString();

                            // The two dtp date fields become null when their columns are NULL.
                            data.dtpField13 = item["dtpField13"].ToString()==""?
                            default(DateTime?) : Convert.ToDateTime(item["dtpField13"].ToString());
                            data.dtpField14 = item["dtpField14"].ToString()== ""?
                            default(DateTime?) : Convert.ToDateTime(item["dtpField14"].ToString());
                            data.strSubFormated = item["strSubFormated"].ToString(); ;
                            data.strTotFormatted = item["strTotFormatted"].ToString(); ;
                            data.decDiscPerc = Convert.ToDecimal(item["decDiscPerc"].ToString());
                            data.decDiscAmt = Convert.ToDecimal(item["decDiscAmt"].ToString());
                            data.decDiscAmtF = Convert.ToDecimal(item["decDiscAmtF"].ToString());
                            data.strDiscFormatted = item["strDiscFormatted"].ToString(); ;
                            data.strPaidBy = item["strPaidBy"].ToString(); ;
                            data.strDelMethodCode = item["strDelMethodCode"].ToString();
                            data.strContBillType = item["strContBillType"].ToString(); ;
                            data.blnAllowAnnualIncrease = Convert.ToBoolean(item["blnAllowAnnualIncrease"].ToString()); ;
                            data.intContractPriceIncrease = Convert.ToInt32(item["intContractPriceIncrease"].ToString()); ;
                            data.dtpIncreaseStartDate = item["dtpIncreaseStartDate"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dtpIncreaseStartDate"].ToString());

                            data.bitInactive = Convert.ToBoolean(item["bitInactive"].ToString());
                            data.strShipTo = item["strShipTo"].ToString(); ;
                            data.decVAT = Convert.ToDecimal(item["decVAT"].ToString());
                            data.bitIsForeign = Convert.ToBoolean(item["bitIsForeign"].ToString()); ;

                            // A NULL last-process date maps to null; intTotalProcessCount on the
                            // next line is still required and throws on DBNull.
                            data.dtpLastProcessDate =  item["dtpLastProcessDate"].ToString()==""?
                            default(DateTime?) :  Convert.ToDateTime(item["dtpLastProcessDate"].ToString());
                                data.intTotalProcessCount = Convert.ToInt32(item["intTotalProcessCount"].ToString());
                            data.decSubTotalF = Convert.ToDecimal(item["decSubTotalF"].ToString());
                            data.decVATF = Convert.ToDecimal(item["decVATF"].ToString());
                            data.decTotalF = Convert.ToDecimal(item["decTotalF"].ToString());
                            data.decExchange = Convert.ToDecimal(item["decExchange"].ToString());

                        }
                        // Either the last matching row or a default-valued invoice is returned.
                        return data;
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
        /// Searches contract bill invoices by document id, order document id and bill type, sending
        /// each filter only when the matching field on _contractBillInvoice is non-null, and
        /// returns one ContractBillInvoice per row.
        /// </summary>
        public List<ContractBillInvoice> ContractBillInvoice_Search(ContractBillInvoice _contractBillInvoice)
        {
            try
            {

                using (SqlConnection connection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand cmd = new SqlCommand("prContractBillInvoice_Search", connection))
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // Only these three fields act as filters; any other field set on the
                        // search object is ignored.
                        if (_contractBillInvoice.strContDocID != null)
                        {
                            cmd.Parameters.AddWithValue("strContDocID", _contractBillInvoice.strContDocID);
                        }
                        if (_contractBillInvoice.strOrdDocID != null)
                        {
                            cmd.Parameters.AddWithValue("strOrdDocID", _contractBillInvoice.strOrdDocID);
                        }

                        // With all three filters null the procedure is called with no parameters.
                        if (_contractBillInvoice.strContBillType != null)
                        {
                            cmd.Parameters.AddWithValue("strContBillType", _contractBillInvoice.strContBillType);
                        }
                        SqlDataAdapter adpt = new SqlDataAdapter(cmd);
                        DataTable dt = new DataTable();
                        adpt.Fill(dt);

                        List<ContractBillInvoice> list = new List<ContractBillInvoice>();
                        foreach (DataRow item in dt.Rows)
                        {
                            ContractBillInvoice data = new ContractBillInvoice();
                            // Mapping matches ContractBillInvoice_SelectAll, except that
                            // strCustNumber is not set and intTotalProcessCount tolerates NULL.
                            data.strContDocID = item["strContDocID"].ToString();

                            data.dteSystemDate = Convert.ToDateTime(item["dteSystemDate"].ToString());

                            data.dteJournalDate = item["dteJournalDate"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dteJournalDate"].ToString());
                            data.strUserName = item["strUserName"].ToString();
                            data.strCustName = item["strCustName"].ToString();
                            data.strContractTo = item["strContractTo"].ToString();
                            data.strReference = item["strReference"].ToString();
                            data.decSubTotal = Convert.ToDecimal(item["decSubTotal"].ToString());
                            data.decTotal = Convert.ToDecimal(item["decTotal"].ToString());
                            // decVAT is read here alongside the other totals and is required; a
                            // DBNull throws FormatException.
                            data.decVAT = Convert.ToDecimal(item["decVAT"].ToString());
                            data.strNotes = item["strNotes"].ToString();
                            data.strOrdDocID = item["strOrdDocID"].ToString();
                            data.bitPrinted = Convert.ToBoolean(item["bitPrinted"].ToString());
                            data.bitEmailed = Convert.ToBoolean(item["bitEmailed"].ToString()); 
                            data.strSalesName = item["strSalesName"].ToString();
                            data.strAddInfo = item["strAddInfo"].ToString();
                            data.strCurrency = item["strCurrency"].ToString();
                            data.strTerm = item["strTerm"].ToString();

                            // The strField columns become empty strings when NULL.
                            data.strField1 = item["strField1"].ToString(); ;
                            data.strField2 = item["strField2"].ToString(); ;
                            data.strField3 = item["strField3"].ToString(); ;
                            data.strField4 = item["strField4"].ToString(); ;
                            data.strField5 = item["strField5"].ToString(); ;
                            data.strField6 = item["strField6"].ToString(); ;
                            data.strField7 = item["strField7"].ToString(); ;
                            data.strField8 = item["strField8"].ToString(); ;
                            data.strField9 = item["strField9"].ToString(); ;
                            data.strField10 = item["strField10"].ToString(); ;
                            data.strField11 = item["strField11"].ToString(); ;
                            data.strField12 = item["strField12"].ToString(); ;

                           
                            // NULL custom dates stay null through the empty-string check.
                            data.dtpField13 = item["dtpField13"].ToString()==""?
                            default(DateTime?) :Convert.ToDateTime(item["dtpField13"].ToString());
                            data.dtpField14 = item["dtpField14"].ToString()==""?
                            default(DateTime?) :Convert.ToDateTime(item["dtpField14"].ToString());
                           
                            data.strSubFormated = item["strSubFormated"].ToString();
                            data.strTotFormatted = item["strTotFormatted"].ToString();
                            data.decDiscPerc = Convert.ToDecimal(item["decDiscPerc"].ToString());
                            data.decDiscAmt = Convert.ToDecimal(item["decDiscAmt"].ToString());
                            data.decDiscAmtF = Convert.ToDecimal(item["decDiscAmtF"].ToString());
                            data.strDiscFormatted = item["strDiscFormatted"].ToString(); ;
                            data.strPaidBy = item["strPaidBy"].ToString();
                            data.strDelMethodCode = item["strDelMethodCode"].ToString();
                            data.strContBillType = item["strContBillType"].ToString();
                            // The annual-increase flag is a required bit column read back from
                            // "True" or "False".
                            data.blnAllowAnnualIncrease = Convert.ToBoolean(item["blnAllowAnnualIncrease"].ToString());
                            data.intContractPriceIncrease = Convert.ToInt32(item["intContractPriceIncrease"].ToString());
                            data.dtpIncreaseStartDate = item["dtpIncreaseStartDate"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dtpIncreaseStartDate"].ToString());

                            data.bitInactive = Convert.ToBoolean(item["bitInactive"].ToString());
                            data.strShipTo = item["strShipTo"].ToString();
                            data.bitIsForeign = Convert.ToBoolean(item["bitIsForeign"].ToString());

                             // A NULL last-process date maps to null, the same as in the other
                             // invoice readers.
                             data.dtpLastProcessDate = item["dtpLastProcessDate"].ToString() == "" ?
                        default(DateTime?) : Convert.ToDateTime(item["dtpLastProcessDate"].ToString());
                            // IsNull checks for DBNull directly, so an invoice with no process
                            // count gets 0 instead of the FormatException the other invoice
                            // readers would throw. For example a NULL count gives 0 and a stored 3
                            // gives 3.
                            if (!item.IsNull("intTotalProcessCount")) { data.intTotalProcessCount = Convert.ToInt32(item["intTotalProcessCount"].ToString()); }
                            else { data.intTotalProcessCount = 0; }
                            // The F-suffixed totals and decExchange remain required decimals.
                            data.decSubTotalF = Convert.ToDecimal(item["decSubTotalF"].ToString()); ;
                            data.decVATF = Convert.ToDecimal(item["decVATF"].ToString());
                            data.decTotalF = Convert.ToDecimal(item["decTotalF"].ToString());
                            data.decExchange = Convert.ToDecimal(item["decExchange"].ToString());



                            list.Add(data);
                        }
                        // Returns an empty list when nothing matches.
                        return list;
                    }
                }
            }
            catch (Exception ex)
            {
                // General.CloseConnection runs before the exception is thrown again to the caller.
                General.CloseConnection();
                throw ex;
            }
        }




        #endregion


        #endregion
    }

   
}
