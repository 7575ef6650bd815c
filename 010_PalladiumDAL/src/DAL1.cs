/*
 * Reads and writes contract bill invoices, asset location buildings and customer post-dated
 * cheques, with every call going through a SQL Server stored procedure named in the method. Most
 * methods get a connection from General.OpenConnection using the shared _connectionString field
 * and cast it to SqlConnection. Nested using blocks then dispose the command and connection when
 * the method leaves, whether it returns or throws. ContractBillInvoices_Save works differently: it
 * borrows an open connection and a transaction from its caller and leaves committing and closing
 * to them. Reads map result rows into ContractBillInvoice or AssetLocationBuilding objects, while
 * saves and searches send only the members that are not null. On failure most methods call
 * General.CloseConnection and rethrow the exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;

namespace Palladium.DAL
{
    public partial class DAL
    {
        /// <summary>
        /// Loads one contract bill invoice, header and line columns together, for the given
        /// document code. It buffers the whole result set in a DataTable through a SqlDataAdapter
        /// and then copies columns into a single ContractBillInvoice. With no rows, the caller gets
        /// a freshly constructed object, not null, so a null check cannot detect a missing
        /// document.
        /// </summary>
        public ContractBillInvoice ContractBillInvoiceUpdate_Select(string strDocCode)
        {
            try
            {
                // Both using statements share one block, so the command is disposed first and then
                // the connection, on a normal return and on an exception alike.
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))

                using (SqlCommand command = new SqlCommand("prContractBillInvoiceUpdate_Select", connection))
                {
                    
                    // StoredProcedure makes the command text a procedure name, with parameters
                    // bound by name rather than by position.
                    command.CommandType = CommandType.StoredProcedure;

                    // The document code is the only parameter, and AddWithValue infers an nvarchar
                    // type from the string value.
                    command.Parameters.AddWithValue("strContDocID", strDocCode);
                    SqlDataAdapter SqlDataAdapterObj = new SqlDataAdapter(command);
                    DataTable dtObj = new DataTable();
                    // Fill runs the procedure and copies every returned row into dtObj, so the
                    // mapping below works on this in-memory table and not on a live reader.
                    SqlDataAdapterObj.Fill(dtObj);
                    command.ExecuteReader();
                    ContractBillInvoice contractBillInvoices = new ContractBillInvoice();

                    // Each pass writes into the same contractBillInvoices object, so the last
                    // row's values win. For example, with three rows returned, intLineNo and
                    // strPartNumber end up holding the third row's values.
                    foreach (System.Data.DataRow objRow in dtObj.Rows)
                    {
                        

                        contractBillInvoices.strContDocID = objRow["strContDocID"].ToString();
                        // Every column is read through its text form and converted back.
                        // Convert.ToDateTime parses with the current culture, so the conversion
                        // depends on the text matching that culture's date format.
                        contractBillInvoices.dteSystemDate = Convert.ToDateTime(objRow["dteSystemDate"].ToString());
                        // Optional dates are guarded: a database null turns into an empty string
                        // under ToString, and the member is then set to null instead of being
                        // parsed. The same pattern repeats for each optional date column below.
                        if (objRow["dteJournalDate"].ToString() != "") contractBillInvoices.dteJournalDate = Convert.ToDateTime(objRow["dteJournalDate"].ToString()); else contractBillInvoices.dteJournalDate = null;
                        contractBillInvoices.strUserName = objRow["strUserName"].ToString();
                        contractBillInvoices.strCustName = objRow["strCustName"].ToString();
                        contractBillInvoices.strContractTo = objRow["strContractTo"].ToString();
                        contractBillInvoices.strReference = objRow["strReference"].ToString();
                        // Decimal, integer and boolean columns have no such guard, so each must
                        // come back non-null. For example, a null decSubTotal becomes "" and
                        // Convert.ToDecimal throws FormatException, which ends in the catch below.
                        contractBillInvoices.decSubTotal = Convert.ToDecimal(objRow["decSubTotal"].ToString());
                        contractBillInvoices.decTotal = Convert.ToDecimal(objRow["decTotal"].ToString());
                        contractBillInvoices.strNotes = objRow["strNotes"].ToString();
                        contractBillInvoices.strOrdDocID = objRow["strOrdDocID"].ToString();
                        // A bit column's text form is "True" or "False", which Convert.ToBoolean
                        // parses back into a bool.
                        contractBillInvoices.bitPrinted = Convert.ToBoolean(objRow["bitPrinted"].ToString());
                        contractBillInvoices.bitEmailed = Convert.ToBoolean(objRow["bitEmailed"].ToString());
                        contractBillInvoices.strSalesName = objRow["strSalesName"].ToString();
                        contractBillInvoices.strAddInfo = objRow["strAddInfo"].ToString();
                        contractBillInvoices.strCurrency = objRow["strCurrency"].ToString();
                        contractBillInvoices.strTerm = objRow["strTerm"].ToString();
                        contractBillInvoices.strField1 = objRow["strField1"].ToString();
                        contractBillInvoices.strField2 = objRow["strField2"].ToString();
                        contractBillInvoices.strField3 = objRow["strField3"].ToString();
                        contractBillInvoices.strField4 = objRow["strField4"].ToString();
                        contractBillInvoices.strField5 = objRow["strField5"].ToString();
                        contractBillInvoices.strField6 = objRow["strField6"].ToString();
                        contractBillInvoices.strField7 = objRow["strField7"].ToString();
                        contractBillInvoices.strField8 = objRow["strField8"].ToString();
                        contractBillInvoices.strField9 = objRow["strField9"].ToString();
                        contractBillInvoices.strField10 = objRow["strField10"].ToString();
                        contractBillInvoices.strField11 = objRow["strField11"].ToString();
                        contractBillInvoices.strField12 = objRow["strField12"].ToString();
                        contractBillInvoices.strSalesName = objRow["strSalesName"].ToString();
                        contractBillInvoices.strAddInfo = objRow["strAddInfo"].ToString();
                        contractBillInvoices.strTerm = objRow["strTerm"].ToString();
                        if (objRow["dtpField13"].ToString() != "") contractBillInvoices.dtpField13 = Convert.ToDateTime(objRow["dtpField13"].ToString()); else contractBillInvoices.dtpField13 = null;
                        if (objRow["dtpField14"].ToString() != "") contractBillInvoices.dtpField14 = Convert.ToDateTime(objRow["dtpField14"].ToString()); else contractBillInvoices.dtpField14 = null;
                        contractBillInvoices.strSubFormated = objRow["strSubFormated"].ToString();
                        contractBillInvoices.strTotFormatted = objRow["strTotFormatted"].ToString();
                        contractBillInvoices.decDiscPerc = Convert.ToDecimal(objRow["decDiscPerc"].ToString());
                        contractBillInvoices.decDiscAmt = Convert.ToDecimal(objRow["decDiscAmt"].ToString());
                        contractBillInvoices.decDiscAmtF = Convert.ToDecimal(objRow["decDiscAmtF"].ToString());
                        contractBillInvoices.strDiscFormatted = objRow["strDiscFormatted"].ToString();
                        contractBillInvoices.strPaidBy = objRow["strPaidBy"].ToString();
                        contractBillInvoices.strDelMethodCode = objRow["strDelMethodCode"].ToString();
                        contractBillInvoices.strContBillType = objRow["strContBillType"].ToString();
                        contractBillInvoices.blnAllowAnnualIncrease = Convert.ToBoolean(objRow["blnAllowAnnualIncrease"].ToString());
                        // Convert.ToInt32 on the text form also throws OverflowException if the
                        // value falls outside the Int32 range.
                        contractBillInvoices.intContractPriceIncrease = Convert.ToInt32(objRow["intContractPriceIncrease"].ToString());
                        if (objRow["dtpIncreaseStartDate"].ToString() != "") contractBillInvoices.dtpIncreaseStartDate = Convert.ToDateTime(objRow["dtpIncreaseStartDate"].ToString()); else contractBillInvoices.dtpIncreaseStartDate = null;
                        contractBillInvoices.bitInactive = Convert.ToBoolean(objRow["bitInactive"].ToString());
                        contractBillInvoices.strShipTo = objRow["strShipTo"].ToString();
                        contractBillInvoices.decVAT = Convert.ToDecimal(objRow["decVAT"].ToString());
                        contractBillInvoices.bitIsForeign = Convert.ToBoolean(objRow["bitIsForeign"].ToString());
                        if (objRow["dtpLastProcessDate"].ToString() != "") contractBillInvoices.dtpLastProcessDate = Convert.ToDateTime(objRow["dtpLastProcessDate"].ToString()); else contractBillInvoices.dtpLastProcessDate = null;
                        contractBillInvoices.intTotalProcessCount = Convert.ToInt32(objRow["intTotalProcessCount"].ToString());
                        contractBillInvoices.decSubTotalF = Convert.ToDecimal(objRow["decSubTotalF"].ToString());
                        contractBillInvoices.decVATF = Convert.ToDecimal(objRow["decVATF"].ToString());
                        contractBillInvoices.decTotalF = Convert.ToDecimal(objRow["decTotalF"].ToString());
                        contractBillInvoices.decExchange = Convert.ToDecimal(objRow["decExchange"].ToString());

                        // From here the columns describe an invoice line (part, location,
                        // quantity, price, tax) rather than the header. Because of the shared
                        // object, only one line's values survive on the result.
                        contractBillInvoices.intLineNo = Convert.ToInt32(objRow["intLineNo"].ToString());
                        contractBillInvoices.strPartNumber = objRow["strPartNumber"].ToString();
                        contractBillInvoices.strLocation = objRow["strLocation"].ToString();
                        contractBillInvoices.strPartDesc = objRow["strPartDesc"].ToString();
                        contractBillInvoices.decQty = Convert.ToDecimal(objRow["decQty"].ToString());
                        contractBillInvoices.strUnit = objRow["strUnit"].ToString();
                        contractBillInvoices.decPrice = Convert.ToDecimal(objRow["decPrice"].ToString());
                        contractBillInvoices.decLineTot = Convert.ToDecimal(objRow["decLineTot"].ToString());
                        contractBillInvoices.decLineTaxAmt = Convert.ToDecimal(objRow["decLineTaxAmt"].ToString());
                        contractBillInvoices.decQty = Convert.ToDecimal(objRow["decQty"].ToString());
                        contractBillInvoices.strTaxCode = objRow["strTaxCode"].ToString();
                        contractBillInvoices.bitIsForeign = Convert.ToBoolean(objRow["bitIsForeign"].ToString());
                        // The contract lifecycle dates follow the same null-to-null rule as the
                        // header dates above.
                        if (objRow["dtpSetUpDate"].ToString() != "") contractBillInvoices.dtpSetUpDate = Convert.ToDateTime(objRow["dtpSetUpDate"].ToString()); else contractBillInvoices.dtpSetUpDate = null;
                        if (objRow["dtpActivationDate"].ToString() != "") contractBillInvoices.dtpActivationDate = Convert.ToDateTime(objRow["dtpActivationDate"].ToString()); else contractBillInvoices.dtpActivationDate = null;
                        if (objRow["dtpTerminationDate"].ToString() != "") contractBillInvoices.dtpTerminationDate = Convert.ToDateTime(objRow["dtpTerminationDate"].ToString()); else contractBillInvoices.dtpTerminationDate = null;
                        if (objRow["dtpExpirationDate"].ToString() != "") contractBillInvoices.dtpExpirationDate = Convert.ToDateTime(objRow["dtpExpirationDate"].ToString()); else contractBillInvoices.dtpExpirationDate = null;
                        if (objRow["dtpBillingSchduleStart"].ToString() != "") contractBillInvoices.dtpBillingSchduleStart = Convert.ToDateTime(objRow["dtpBillingSchduleStart"].ToString()); else contractBillInvoices.dtpBillingSchduleStart = null;
                        if (objRow["dtpLastBillDate"].ToString() != "") contractBillInvoices.dtpLastBillDate = Convert.ToDateTime(objRow["dtpLastBillDate"].ToString()); else contractBillInvoices.dtpLastBillDate = null;
                        if (objRow["dtpNextBillDate"].ToString() != "") contractBillInvoices.dtpNextBillDate = Convert.ToDateTime(objRow["dtpNextBillDate"].ToString()); else contractBillInvoices.dtpNextBillDate = null;
                        contractBillInvoices.strBillingFrequncy = objRow["strBillingFrequncy"].ToString();

                    }
                    // This return sits inside the using blocks, so the command and connection are
                    // disposed on the way out.
                    return contractBillInvoices;
                }
            }
            catch (Exception ex)
            {
                // The using blocks sit inside the try, so by the time control reaches here the
                // command and connection have already been disposed. General.CloseConnection is
                // then called, and the same exception object is rethrown to the caller.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Deletes a contract bill invoice by its document ID through prContractBillInvoice_Delete,
        /// using its own connection and no transaction.
        /// </summary>
        public void ContractBillInvoice_Delete(string strContDocID)
        {
            try
            {
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))
                using (SqlCommand command = new SqlCommand("prContractBillInvoice_Delete", connection))
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("strContDocID", strContDocID);
                    // The value ExecuteScalar returns is discarded and no row count is checked
                    // here, so only the procedure's own effect on the database matters.
                    command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                // Disposal has already happened when this handler runs; CloseConnection is called
                // before the exception goes back to the caller.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Writes one contract bill invoice through prContractBillInvoice_Save on the caller's
        /// connection and inside the caller's transaction. This lets the write commit or roll back
        /// together with the caller's other writes. The caller must pass an open connection with a
        /// transaction on it; this method never opens, commits or closes anything.
        /// </summary>
        public void ContractBillInvoices_Save(ContractBillInvoice _contractBillInvoices, SqlConnection connection, SqlTransaction transaction)
        {
            try
            {
                // Only the command is in a using block; the connection and transaction stay with
                // the caller and remain usable after this returns or throws.
                using (SqlCommand cmd = new SqlCommand("prContractBillInvoice_Save", connection, transaction))
                {
                    cmd.CommandType = CommandType.StoredProcedure;

                    // Each member is added only when it is not null, so a null member leaves its
                    // parameter out entirely. SQL Server then uses the procedure's declared
                    // default for that parameter, or raises an error if it has none.
                    if (_contractBillInvoices.strContDocID != null) cmd.Parameters.AddWithValue("@strContDocID", _contractBillInvoices.strContDocID);
                    // Four dates are handled differently: dteSystemDate, dteJournalDate,
                    // dtpIncreaseStartDate and dtpLastProcessDate. When null, each is sent
                    // explicitly as SqlDateTime.Null, so the procedure receives a database null
                    // rather than its default.
                    if (_contractBillInvoices.dteSystemDate != null) cmd.Parameters.AddWithValue("@dteSystemDate", _contractBillInvoices.dteSystemDate); else cmd.Parameters.AddWithValue("@dteSystemDate", System.Data.SqlTypes.SqlDateTime.Null);
                    if (_contractBillInvoices.dteJournalDate != null) cmd.Parameters.AddWithValue("@dteJournalDate", _contractBillInvoices.dteJournalDate); else cmd.Parameters.AddWithValue("@dteJournalDate", System.Data.SqlTypes.SqlDateTime.Null);
                    if (_contractBillInvoices.strUserName != null) cmd.Parameters.AddWithValue("@strUserName", _contractBillInvoices.strUserName);
                    if (_contractBillInvoices.strCustName != null) cmd.Parameters.AddWithValue("@strCustName", _contractBillInvoices.strCustName);
                    if (_contractBillInvoices.strContractTo != null) cmd.Parameters.AddWithValue("@strContractTo", _contractBillInvoices.strContractTo);
                    if (_contractBillInvoices.strReference != null) cmd.Parameters.AddWithValue("@strReference", _contractBillInvoices.strReference);
                    if (_contractBillInvoices.decSubTotal != null) cmd.Parameters.AddWithValue("@decSubTotal", _contractBillInvoices.decSubTotal);
                    if (_contractBillInvoices.decTotal != null) cmd.Parameters.AddWithValue("@decTotal", _contractBillInvoices.decTotal);
                    if (_contractBillInvoices.decVAT != null) cmd.Parameters.AddWithValue("@decVAT", _contractBillInvoices.decVAT);
                    if (_contractBillInvoices.strNotes != null) cmd.Parameters.AddWithValue("@strNotes", _contractBillInvoices.strNotes);
                    if (_contractBillInvoices.strOrdDocID != null) cmd.Parameters.AddWithValue("@strOrdDocID", _contractBillInvoices.strOrdDocID);
                    if (_contractBillInvoices.bitPrinted != null) cmd.Parameters.AddWithValue("@bitPrinted", _contractBillInvoices.bitPrinted);
                    if (_contractBillInvoices.bitEmailed != null) cmd.Parameters.AddWithValue("@bitEmailed", _contractBillInvoices.bitEmailed);
                    if (_contractBillInvoices.strSalesName != null) cmd.Parameters.AddWithValue("@strSalesName", _contractBillInvoices.strSalesName);
                    if (_contractBillInvoices.strAddInfo != null) cmd.Parameters.AddWithValue("@strAddInfo", _contractBillInvoices.strAddInfo);
                    if (_contractBillInvoices.strCurrency != null) cmd.Parameters.AddWithValue("@strCurrency", _contractBillInvoices.strCurrency);
                    if (_contractBillInvoices.strTerm != null) cmd.Parameters.AddWithValue("@strTerm", _contractBillInvoices.strTerm);
                    if (_contractBillInvoices.strField1 != null) cmd.Parameters.AddWithValue("@strField1 ", _contractBillInvoices.strField1);
                    if (_contractBillInvoices.strField2 != null) cmd.Parameters.AddWithValue("@strField2", _contractBillInvoices.strField2);
                    if (_contractBillInvoices.strField3 != null) cmd.Parameters.AddWithValue("@strField3", _contractBillInvoices.strField3);
                    if (_contractBillInvoices.strField4 != null) cmd.Parameters.AddWithValue("@strField4 ", _contractBillInvoices.strField4);
                    if (_contractBillInvoices.strField5 != null) cmd.Parameters.AddWithValue("@strField5", _contractBillInvoices.strField5);
                    if (_contractBillInvoices.strField6 != null) cmd.Parameters.AddWithValue("@strField6", _contractBillInvoices.strField6);
                    if (_contractBillInvoices.strField7 != null) cmd.Parameters.AddWithValue("@strField7 ", _contractBillInvoices.strField7);
                    if (_contractBillInvoices.strField8 != null) cmd.Parameters.AddWithValue("@strField8", _contractBillInvoices.strField8);
                    if (_contractBillInvoices.strField9 != null) cmd.Parameters.AddWithValue("@strField9", _contractBillInvoices.strField9);
                    if (_contractBillInvoices.strField10 != null) cmd.Parameters.AddWithValue("@strField10 ", _contractBillInvoices.strField10);
                    if (_contractBillInvoices.strField11 != null) cmd.Parameters.AddWithValue("@strField11", _contractBillInvoices.strField11);
                    if (_contractBillInvoices.strField12 != null) cmd.Parameters.AddWithValue("@strField12", _contractBillInvoices.strField12);
                    // By contrast, dtpField13 and dtpField14 are left out when null, so they fall
                    // back on the procedure's defaults.
                    if (_contractBillInvoices.dtpField13 != null) cmd.Parameters.AddWithValue("@dtpField13 ", _contractBillInvoices.dtpField13);
                    if (_contractBillInvoices.dtpField14 != null) cmd.Parameters.AddWithValue("@dtpField14", _contractBillInvoices.dtpField14);
                    if (_contractBillInvoices.strSubFormated != null) cmd.Parameters.AddWithValue("@strSubFormated", _contractBillInvoices.strSubFormated);
                    if (_contractBillInvoices.strTotFormatted != null) cmd.Parameters.AddWithValue("@strTotFormatted ", _contractBillInvoices.strTotFormatted);
                    if (_contractBillInvoices.strVATFormatted != null) cmd.Parameters.AddWithValue("@strVATFormatted ", _contractBillInvoices.strVATFormatted);
                    if (_contractBillInvoices.decDiscPerc != null) cmd.Parameters.AddWithValue("@decDiscPerc", _contractBillInvoices.decDiscPerc);
                    if (_contractBillInvoices.decDiscAmt != null) cmd.Parameters.AddWithValue("@decDiscAmt", _contractBillInvoices.decDiscAmt);
                    if (_contractBillInvoices.decDiscAmtF != null) cmd.Parameters.AddWithValue("@decDiscAmtF ", _contractBillInvoices.decDiscAmtF);
                    if (_contractBillInvoices.strDiscFormatted != null) cmd.Parameters.AddWithValue("@strDiscFormatted", _contractBillInvoices.strDiscFormatted);
                    if (_contractBillInvoices.strPaidBy != null) cmd.Parameters.AddWithValue("@strPaidBy ", _contractBillInvoices.strPaidBy);
                    if (_contractBillInvoices.strDelMethodCode != null) cmd.Parameters.AddWithValue("@strDelMethodCode ", _contractBillInvoices.strDelMethodCode);
                    if (_contractBillInvoices.strContBillType != null) cmd.Parameters.AddWithValue("@strContBillType", _contractBillInvoices.strContBillType);
                    if (_contractBillInvoices.blnAllowAnnualIncrease != null) cmd.Parameters.AddWithValue("@blnAllowAnnualIncrease", _contractBillInvoices.blnAllowAnnualIncrease);
                    if (_contractBillInvoices.intContractPriceIncrease != null) cmd.Parameters.AddWithValue("@intContractPriceIncrease", _contractBillInvoices.intContractPriceIncrease);
                    if (_contractBillInvoices.dtpIncreaseStartDate != null) cmd.Parameters.AddWithValue("@dtpIncreaseStartDate", _contractBillInvoices.dtpIncreaseStartDate); else cmd.Parameters.AddWithValue("@dtpIncreaseStartDate", System.Data.SqlTypes.SqlDateTime.Null);
                    if (_contractBillInvoices.bitInactive != null) cmd.Parameters.AddWithValue("@bitInactive ", _contractBillInvoices.bitInactive);
                    if (_contractBillInvoices.strShipTo != null) cmd.Parameters.AddWithValue("@strShipTo", _contractBillInvoices.strShipTo);
                    if (_contractBillInvoices.intRevisionNumber != null) cmd.Parameters.AddWithValue("@intRevisionNumber", _contractBillInvoices.intRevisionNumber);
                    if (_contractBillInvoices.bitIsForeign != null) cmd.Parameters.AddWithValue("@bitIsForeign", _contractBillInvoices.bitIsForeign);
                    if (_contractBillInvoices.dtpLastProcessDate != null) cmd.Parameters.AddWithValue("@dtpLastProcessDate", _contractBillInvoices.dtpLastProcessDate); else cmd.Parameters.AddWithValue("@dtpLastProcessDate", System.Data.SqlTypes.SqlDateTime.Null);
                    if (_contractBillInvoices.intTotalProcessCount != null) cmd.Parameters.AddWithValue("@intTotalProcessCount", _contractBillInvoices.intTotalProcessCount);
                    if (_contractBillInvoices.decSubTotalF != null) cmd.Parameters.AddWithValue("@decSubTotalF", _contractBillInvoices.decSubTotalF);
                    if (_contractBillInvoices.decVATF != null) cmd.Parameters.AddWithValue("@decVATF", _contractBillInvoices.decVATF);
                    if (_contractBillInvoices.decTotalF != null) cmd.Parameters.AddWithValue("@decTotalF", _contractBillInvoices.decTotalF);
                    if (_contractBillInvoices.decExchange != null) cmd.Parameters.AddWithValue("@decExchange", _contractBillInvoices.decExchange);
					// These four members are written here but are not among the columns
					// ContractBillInvoiceUpdate_Select copies back. A round trip through that
					// select therefore does not restore them.
					if (_contractBillInvoices.strDepartment != null) cmd.Parameters.AddWithValue("@strDepartment", _contractBillInvoices.strDepartment);
					if (_contractBillInvoices.decTotalWeight != null) cmd.Parameters.AddWithValue("@decTotalWeight", _contractBillInvoices.decTotalWeight);
					if (_contractBillInvoices.decTotalVolWeight != null) cmd.Parameters.AddWithValue("@decTotalVolWeight", _contractBillInvoices.decTotalVolWeight);
					if (_contractBillInvoices.decDeliveryCost != null) cmd.Parameters.AddWithValue("@decDeliveryCost", _contractBillInvoices.decDeliveryCost);
                    // The procedure runs inside the caller's transaction, and the affected-row
                    // count is not used.
                    cmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                // Unlike the methods that open their own connection, this handler does not call
                // CloseConnection: the connection belongs to the caller, who decides whether to
                // roll back and when to close it.
                throw ex;
            }
        }

        /// <summary>
        /// Records a revision for a document through prContractBillInvoiceDocREV_Save on its own
        /// connection, outside any transaction. It passes the document number, revision ID and
        /// module number under the procedure's SQ-prefixed parameter names.
        /// </summary>
        public void ContractBillInvoicesRevision_Save(string DocNumber, int lngRevID, int intModule)
        {
            try
            {
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))

                using (SqlCommand cmd = new SqlCommand("prContractBillInvoiceDocREV_Save", connection))
                {
                    cmd.CommandType = CommandType.StoredProcedure;

                    cmd.Parameters.AddWithValue("@SQDocNumber", DocNumber);
                    cmd.Parameters.AddWithValue("@SQlngRevID", lngRevID);
                    cmd.Parameters.AddWithValue("@SQintModule", intModule);
                    // ExecuteNonQuery's row count is not used, so the caller learns nothing about
                    // how many rows the procedure touched.
                    cmd.ExecuteNonQuery();
                }
            }
            catch (SqlException ex)
            {
                ex.Errors.ToString();
            }
            catch (Exception ex)
            {
                // Exceptions other than SqlException reach this handler, which calls
                // General.CloseConnection and rethrows.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Deletes one asset location building row by its numeric ID through
        /// prAssetLocationBuilding_Delete. The scalar result is ignored.
        /// </summary>
        public void AssetLocationBuilding_Delete(long lngID)
        {
            try
            {
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))

                using (SqlCommand command = new SqlCommand("prAssetLocationBuilding_Delete", connection))
                {

                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("lngID", lngID);
                    command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Saves an asset location building through prAssetLocationBuilding_Save on its own
        /// connection. The ID, building name, floor and room are each sent only when not null, and
        /// any member left out takes the procedure's default for that parameter.
        /// </summary>
        public void AssetLocationBuildings_Save(AssetLocationBuilding assetLocationBuilding)
        {
            try
            {
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))

                using (SqlCommand command = new SqlCommand("prAssetLocationBuilding_Save", connection))
                {

                    command.CommandType = CommandType.StoredProcedure;

                    if (assetLocationBuilding.lngID != null)
                        command.Parameters.AddWithValue("lngID", assetLocationBuilding.lngID);

                    if (assetLocationBuilding.strBuildingName != null)
                        command.Parameters.AddWithValue("strBuildingName", assetLocationBuilding.strBuildingName);

                    if (assetLocationBuilding.strFloor != null)
                        command.Parameters.AddWithValue("strFloor", assetLocationBuilding.strFloor);

                    if (assetLocationBuilding.strRoom != null)
                        command.Parameters.AddWithValue("strRoom", assetLocationBuilding.strRoom);

                    // Any value the procedure selects back is dropped by this call. For example,
                    // an ID it produces for a new row is not returned to the caller, and the
                    // passed object is not updated.
                    command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Searches buildings using the passed object as a filter: each non-null member becomes a
        /// parameter, and every returned row becomes a new AssetLocationBuilding in the list. An
        /// object with all members null sends no parameters, leaving the procedure to apply its
        /// defaults. When nothing matches, the list is empty rather than null.
        /// </summary>
        public List<AssetLocationBuilding> AssetLocationBuildings_Search(AssetLocationBuilding assetLocationBuilding)
        {
            try
            {
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))

                using (SqlCommand command = new SqlCommand("prAssetLocationBuilding_Search", connection))
                {

                    command.CommandType = CommandType.StoredProcedure;

                    if (assetLocationBuilding.lngID != null)
                        command.Parameters.AddWithValue("lngID", assetLocationBuilding.lngID);

                    if (assetLocationBuilding.strBuildingName != null)
                        command.Parameters.AddWithValue("strBuildingName", assetLocationBuilding.strBuildingName);

                    if (assetLocationBuilding.strFloor != null)
                        command.Parameters.AddWithValue("strFloor", assetLocationBuilding.strFloor);

                    if (assetLocationBuilding.strRoom != null)
                        command.Parameters.AddWithValue("strRoom", assetLocationBuilding.strRoom);

                    // The reader needs the connection opened above, so all mapping and the Close
                    // call have to happen inside these using blocks.
                    SqlDataReader dr = command.ExecuteReader();

                    List<AssetLocationBuilding> assetLocationBuildings = new List<AssetLocationBuilding>();

                    while (dr.Read())
                    {
                        AssetLocationBuilding assetLocationBuildingObj = new AssetLocationBuilding();

                        // General.SafeGetInt64 is called twice for the same ordinal: when it
                        // yields null the ID is set to 0, otherwise to the value it returned.
                        // GetOrdinal finds the column by name and throws IndexOutOfRangeException
                        // if the procedure returns no column with that name.
                        assetLocationBuildingObj.lngID = General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
                        // The three strings are taken as General.SafeGetString returns them, with
                        // no substitution.
                        assetLocationBuildingObj.strBuildingName = General.SafeGetString(dr, dr.GetOrdinal("strBuildingName"));
                        assetLocationBuildingObj.strFloor = General.SafeGetString(dr, dr.GetOrdinal("strFloor"));
                        assetLocationBuildingObj.strRoom = General.SafeGetString(dr, dr.GetOrdinal("strRoom"));

						assetLocationBuildings.Add(assetLocationBuildingObj);
                    }

					// The reader is closed before the list is returned, ahead of the using blocks
					// disposing the command and connection.
					dr.Close();
					dr = null;

                    return assetLocationBuildings;
                }
            }
            catch (Exception ex)
            {
                // Reached for failures in opening, executing or mapping. The command and
                // connection are already disposed, CloseConnection is called, and the exception is
                // rethrown.
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Fetches one building by ID and reads only the first row. If the procedure returns no
        /// row, the method still returns a new, unfilled AssetLocationBuilding, so callers must
        /// inspect its members instead of testing for null.
        /// </summary>
        public AssetLocationBuilding AssetLocationBuildings_Select(long lngID)
        {
            try
            {
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))

                using (SqlCommand command = new SqlCommand("prAssetLocationBuilding_Select", connection))
                {

                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("lngID", lngID);

                    SqlDataReader dr = command.ExecuteReader();
                    AssetLocationBuilding assetLocationBuildingObj = new AssetLocationBuilding();

                    if (dr.Read())
                    {
                        // The same ID rule as in the search applies: a null from SafeGetInt64
                        // becomes 0.
                        assetLocationBuildingObj.lngID = General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
                        assetLocationBuildingObj.strBuildingName = General.SafeGetString(dr, dr.GetOrdinal("strBuildingName"));
                        assetLocationBuildingObj.strFloor = General.SafeGetString(dr, dr.GetOrdinal("strFloor"));
                        assetLocationBuildingObj.strRoom = General.SafeGetString(dr, dr.GetOrdinal("strRoom"));
                    }
                    return assetLocationBuildingObj;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }


        /// <summary>
        /// Returns every building from prAssetLocationBuilding_SelectAll, mapped column for column
        /// as in the search. No parameters are sent, and an empty table yields an empty list.
        /// </summary>
        public List<AssetLocationBuilding> AssetLocationBuildings_SelectAll()
        {
            try
            {
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))

                using (SqlCommand command = new SqlCommand("prAssetLocationBuilding_SelectAll", connection))
                {

                    command.CommandType = CommandType.StoredProcedure;

                    SqlDataReader dr = command.ExecuteReader();

                    List<AssetLocationBuilding> assetLocationBuildings = new List<AssetLocationBuilding>();

                    while (dr.Read())
                    {
                        AssetLocationBuilding assetLocationBuildingObj = new AssetLocationBuilding();

                        // This is the same double call to SafeGetInt64 with a fallback of 0; the
                        // string columns are copied as returned.
                        assetLocationBuildingObj.lngID = General.SafeGetInt64(dr, dr.GetOrdinal("lngID")) == null ? 0 : General.SafeGetInt64(dr, dr.GetOrdinal("lngID"));
                        assetLocationBuildingObj.strBuildingName = General.SafeGetString(dr, dr.GetOrdinal("strBuildingName"));
                        assetLocationBuildingObj.strFloor = General.SafeGetString(dr, dr.GetOrdinal("strFloor"));
                        assetLocationBuildingObj.strRoom = General.SafeGetString(dr, dr.GetOrdinal("strRoom"));

                        assetLocationBuildings.Add(assetLocationBuildingObj);
                    }

					// The reader is closed explicitly before the command and connection are
					// disposed.
					dr.Close();
					dr = null;

                    return assetLocationBuildings;
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Deletes one customer post-dated cheque by its ID through prCustPostDatedCheque_Delete.
        /// Whatever ExecuteScalar returns is ignored.
        /// </summary>
        public void CustPostDatedCheques_Delete(long lngID)
        {
            try
            {
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))

                using (SqlCommand command = new SqlCommand("prCustPostDatedCheque_Delete", connection))
                {

                    command.CommandType = CommandType.StoredProcedure;
                    command.Parameters.AddWithValue("lngID", lngID);
                    command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw ex;
            }
        }

        /// <summary>
        /// Saves a customer post-dated cheque through prCustPostDatedCheque_Save on its own
        /// connection. Each member is sent only when not null. For example, a cheque not yet
        /// deposited, with dteDepositDate null, sends no deposit-date parameter, so that value
        /// comes from the procedure's default.
        /// </summary>
        public void CustPostDatedCheques_Save(CustomerPostDatedCheques customerPostDatedCheques)
        {
            try
            {
                using (SqlConnection connection = (SqlConnection)General.OpenConnection(_connectionString))

                using (SqlCommand command = new SqlCommand("prCustPostDatedCheque_Save", connection))
                {

                    command.CommandType = CommandType.StoredProcedure;

                    if (customerPostDatedCheques.lngID != null)
                        command.Parameters.AddWithValue("lngID", customerPostDatedCheques.lngID);

                    if (customerPostDatedCheques.strCustName != null)
                        command.Parameters.AddWithValue("strCustName", customerPostDatedCheques.strCustName);

                    if (customerPostDatedCheques.dteChequeDate != null)
                        command.Parameters.AddWithValue("dteChequeDate", customerPostDatedCheques.dteChequeDate);

                    if (customerPostDatedCheques.strChequeNumber != null)
                        command.Parameters.AddWithValue("strChequeNumber", customerPostDatedCheques.strChequeNumber);

                    if (customerPostDatedCheques.decAmount != null)
                        command.Parameters.AddWithValue("decAmount", customerPostDatedCheques.decAmount);

                    if (customerPostDatedCheques.dteDepositDate != null)
                        command.Parameters.AddWithValue("dteDepositDate", customerPostDatedCheques.dteDepositDate);

                    if (customerPostDatedCheques.bitIsDeposited != null)
                        command.Parameters.AddWithValue("bitIsDeposited", customerPostDatedCheques.bitIsDeposited);
                    

                    // Any value the procedure selects back is discarded, so a newly produced ID
                    // does not come back to the caller.
                    command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                // As in the other self-connecting methods, disposal has already run when this
                // handler is reached; CloseConnection is called and the exception is rethrown.
                General.CloseConnection();
                throw ex;
            }
        }

    }
}
