/*
 * Wraps SQL Server stored procedures for customer sales, customer data, post dated cheques, POD
 * and invoice listings, invoice import saving and inventory aging as methods of the partial DAL
 * class. Each method opens its own connection from _connectionString through
 * General.OpenConnection and builds a command for one procedure. It then either fills a DataSet
 * and returns its first table, reads rows one by one into a list of Customer or InvoiceDoc
 * objects, or runs a save that returns nothing. The only state the methods share is the connection
 * string. On any exception each method calls General.CloseConnection and rethrows to its caller.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Palladium.DAL
{
    /// -----------------------------------------------------------------------------
    /// <summary>
    /// DAL component for the data access layer of the application.
    /// </summary>
    /// -----------------------------------------------------------------------------
    public partial class DAL
    {
        /// <summary>
        /// Sends the customer and category filters and two separate date windows, StartDate to
        /// EndDate and SinceStartDate to SinceEndDate, to prGetSalesComparisonData and returns its
        /// first result set. The method does not check that each start comes before its end; all
        /// values go through unchanged.
        /// </summary>
        public DataTable GetSalesComparisonData( bool blnIsAllCustomerCategory , bool blnIsAllCustomer , string strCustName , string strCustCategory , DateTime dtpStartDate , DateTime dtpEndDate , DateTime dtpSinceStartDate , DateTime dtpSinceEndDate )
        {
            // The using blocks sit inside this try, so the connection, command and adapter are
            // already disposed by the time the catch runs.
            try
            {
                // Disposing the connection at the end of this block also covers the early return
                // from inside the adapter block.
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "prGetSalesComparisonData" , sqlConnection1 ) )
                    {
                        // StoredProcedure makes SqlClient call the procedure by name and bind the
                        // parameters below by name, rather than running the name as SQL text.
                        cmd.CommandType = CommandType.StoredProcedure;
                        // AddWithValue infers the SQL type from the CLR value, so each bool is
                        // sent as a bit: true becomes 1 and false becomes 0.
                        cmd.Parameters.AddWithValue( "@IsAllCustomerCategory" , blnIsAllCustomerCategory );
                        cmd.Parameters.AddWithValue( "@IsAllCustomer" , blnIsAllCustomer );
                        // A null string here leaves the parameter with no value, which SQL Server
                        // treats as not supplied, so the procedure's default applies or the call
                        // fails.
                        cmd.Parameters.AddWithValue( "@CustName" , strCustName );
                        cmd.Parameters.AddWithValue( "@CustCategory" , strCustCategory );
                        // A DateTime is inferred as SQL datetime, so DateTime.MinValue and other
                        // values below that type's lower bound fail with an overflow before the
                        // procedure runs.
                        cmd.Parameters.AddWithValue( "@StartDate" , dtpStartDate );
                        cmd.Parameters.AddWithValue( "@EndDate" , dtpEndDate );
                        // The second window is sent alongside the first. Any comparison between
                        // the two windows is done by the procedure, not here.
                        cmd.Parameters.AddWithValue( "@SinceStartDate" , dtpSinceStartDate );
                        cmd.Parameters.AddWithValue( "@SinceEndDate" , dtpSinceEndDate );
                        // A DataSet is filled so that Fill can create one table per result set;
                        // only the first of them reaches the caller.
                        DataSet dataSet = new DataSet();
                        System.Data.DataTable rsTable = new DataTable();
                        // The adapter runs cmd as its select command. Because the result is copied
                        // into a disconnected table, the table stays usable after the connection
                        // is disposed.
                        using ( System.Data.SqlClient.SqlDataAdapter adapter = new System.Data.SqlClient.SqlDataAdapter { SelectCommand = cmd } )
                        {
                            // If the procedure returns no result set, Fill creates no tables and
                            // the Tables[0] lookup on the next line throws.
                            adapter.Fill( dataSet );
                            // Any second or later result set produced by the procedure is dropped
                            // here.
                            return dataSet.Tables[0];
                        }
                    }
                }
            }
            catch ( Exception exp )
            {
                // Runs after the inner using blocks have disposed the connection and command; the
                // exception then propagates, so the caller never receives a partial table.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Same fill-and-return-first-table pattern as GetSalesComparisonData, but it sends the
        /// BPToolsMode flag and the user name instead of dates, so the result depends on the
        /// caller's user name as well as the filters.
        /// </summary>
        public DataTable GetCustomerData( bool blnIsAllCustomerCategory , bool blnIsAllCustomer , bool blnBPToolsMode , string strCustName , string strCustCategory , string strUserName)
        {
            try
            {
                // Each call gets a fresh connection, so two calls to this method share nothing but
                // _connectionString.
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "prGetCustomerData" , sqlConnection1 ) )
                    {
                        // Without StoredProcedure the named parameters below would not be bound as
                        // procedure arguments.
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue( "@IsAllCustomerCategory" , blnIsAllCustomerCategory );
                        cmd.Parameters.AddWithValue( "@IsAllCustomer" , blnIsAllCustomer );
                        cmd.Parameters.AddWithValue( "@CustName" , strCustName );
                        cmd.Parameters.AddWithValue( "@CustCategory" , strCustCategory );
                        // @BPToolsMode is added after the customer filters; with named binding the
                        // order in which parameters are added does not matter.
                        cmd.Parameters.AddWithValue( "@BPToolsMode" , blnBPToolsMode );
                        // strUserName goes to a parameter named @SQUserName, so that name must
                        // match the procedure's declaration exactly.
                        cmd.Parameters.AddWithValue( "@SQUserName" , strUserName );
                        DataSet dataSet = new DataSet();
                        System.Data.DataTable rsTable = new DataTable();
                        using ( System.Data.SqlClient.SqlDataAdapter adapter = new System.Data.SqlClient.SqlDataAdapter { SelectCommand = cmd } )
                        {
                            // Fill runs prGetCustomerData once; zero matching rows still give a
                            // table with columns and no rows, as long as the procedure returns a
                            // result set.
                            adapter.Fill( dataSet );
                            return dataSet.Tables[0];
                        }
                    }
                }
            }
            catch ( Exception exp )
            {
                // The exception is rethrown after CloseConnection, so a failed lookup reaches the
                // caller as an exception, never as an empty table.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Runs prGetCustomerSales for a single customer value and returns the first result set.
        /// </summary>
        public System.Data.DataTable GetCustomerSales( string strCustomer )
        {
            try
            {
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "prGetCustomerSales" , sqlConnection1 ) )
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The customer value is the only argument; an empty string is still sent
                        // as a value, while null is treated as not supplied.
                        cmd.Parameters.AddWithValue( "@SQstrCustomer" , strCustomer );
                        DataSet dataSet = new DataSet();
                        System.Data.DataTable rsTable = new DataTable();
                        using ( System.Data.SqlClient.SqlDataAdapter adapter = new System.Data.SqlClient.SqlDataAdapter { SelectCommand = cmd } )
                        {
                            // Fill fills the local DataSet before the first table is taken out of
                            // it.
                            adapter.Fill( dataSet );
                            // The table reference is taken before the local DataSet variable is
                            // cleared. The table stays attached to that DataSet, and clearing the
                            // variable does not detach it.
                            System.Data.DataTable reportData = dataSet.Tables[0];
                            dataSet = null;
                            return reportData;
                        }
                    }
                }
            }
            catch ( Exception exp )
            {
                // Same close-and-rethrow handling as the other methods, so callers must handle
                // database errors themselves.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Pulls the post dated cheques for the given filter criteria.
        /// </summary>
        /// <returns> The DataResult.</returns>
        public System.Data.DataTable RptCustPostDatedCheques( bool optDeposited_IsChecked , bool optUnDeposited_IsChecked , bool optBoth_IsChecked , bool chkAllDateRange_IsChecked , DateTime dtpStart , DateTime dtpEnd , string strCustName )
        {
            // Both option flags and the date range are sent as given; the method does not require
            // exactly one of the three option flags to be true.
            try
            {
                // Opens a connection of its own for the single report query.
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "SPRptCustPostDatedCheques" , sqlConnection1 ) )
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The three option flags and the all-dates flag map one to one onto bit
                        // parameters whose names match the C# argument names.
                        cmd.Parameters.AddWithValue( "@optDeposited_IsChecked" , optDeposited_IsChecked );
                        cmd.Parameters.AddWithValue( "@optUnDeposited_IsChecked" , optUnDeposited_IsChecked );
                        cmd.Parameters.AddWithValue( "@optBoth_IsChecked" , optBoth_IsChecked );
                        // Even when the all-dates flag is true, the two dates on the next lines
                        // are still sent, so they must still be valid SQL datetime values.
                        cmd.Parameters.AddWithValue( "@chkAllDateRange_IsChecked" , chkAllDateRange_IsChecked );
                        // dtpStart and dtpEnd are sent under the names @SQStart and @SQEnd.
                        cmd.Parameters.AddWithValue( "@SQStart" , dtpStart );
                        cmd.Parameters.AddWithValue( "@SQEnd" , dtpEnd );
                        // The customer name is the last filter, added under @SQCustName.
                        cmd.Parameters.AddWithValue( "@SQCustName" , strCustName );
                        DataSet dataSet = new DataSet();
                        System.Data.DataTable rsTable = new DataTable();

                        // The adapter fills the DataSet from SPRptCustPostDatedCheques.
                        using ( System.Data.SqlClient.SqlDataAdapter adapter = new System.Data.SqlClient.SqlDataAdapter { SelectCommand = cmd } )
                        {
                            adapter.Fill( dataSet );
                            // Returns only the first result set; if the procedure produces none,
                            // this lookup throws and the catch rethrows.
                            return dataSet.Tables[0];
                        }
                    }
                }
            }
            catch ( Exception exp )
            {
                // Rethrows after the using blocks have already released the connection.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Maps every row that prCustomerFromDocumentNo_Search returns for one document number into
        /// a Customer, returning a list instead of a DataTable.
        /// </summary>
        public List<Customer> CustomerFromDocumentNo_Search( string docNumber )
        {
            try
            {
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "prCustomerFromDocumentNo_Search" , sqlConnection1 ) )
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The document number is the only parameter, added under the name
                        // strDocNumber.
                        cmd.Parameters.AddWithValue( "strDocNumber" , docNumber );

                        // ExecuteReader requires an open connection, so this call relies on
                        // General.OpenConnection returning the connection already open.
                        SqlDataReader myDataReader = cmd.ExecuteReader();
                        // The list is created before reading, so a document number with no
                        // matching rows returns an empty list, not null.
                        List<Customer> results = new List<Customer>();

                        // Each Read moves forward one row; each row becomes exactly one Customer,
                        // in the order the procedure returns them.
                        while ( myDataReader.Read() )
                        {
                            Customer resultItem = new Customer();

                            // GetOrdinal looks the column up by name on every row and throws if
                            // the result set has no such column, so the procedure must return
                            // every name read below.
                            resultItem.strCustName = General.SafeGetString( myDataReader , myDataReader.GetOrdinal("strCustName") );
                            resultItem.strDocumentNo = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strDocumentNo" ) );
                            resultItem.strCustDesc = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strCustDesc" ) );
                            resultItem.strCity = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strCity" ) );
                            resultItem.strPhone = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strPhone" ) );
                            // The six generic field columns are copied one to one into strField1
                            // to strField6.
                            resultItem.strField1 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField1" ) );
                            resultItem.strField2 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField2" ) );
                            resultItem.strField3 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField3" ) );
                            resultItem.strField4 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField4" ) );
                            resultItem.strField5 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField5" ) );
                            resultItem.strField6 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField6" ) );
                            // Rows are added in order, so duplicate rows from the procedure become
                            // duplicate Customer entries.
                            results.Add( resultItem );
                        }

                        // The reader is closed before returning so that it no longer holds the
                        // connection when the using blocks dispose it.
                        myDataReader.Close();
                        myDataReader = null;

                        // The list is built entirely in memory while the connection is still open.
                        return results;
                    }
                }
            }
            catch ( Exception exp )
            {
                // An exception during reading propagates, and any Customer objects built so far
                // are discarded.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Runs prInvoiceDoc_SelectAll with no parameters and maps each row into an InvoiceDoc,
        /// column by column, by name.
        /// </summary>
        public List<InvoiceDoc> InvoiceDoc_SelectAll()
        {
            try
            {
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "prInvoiceDoc_SelectAll" , sqlConnection1 ) )
                    {
                        cmd.CommandType = CommandType.StoredProcedure;

                        // The reader streams rows, so the connection stays open until the loop
                        // below finishes.
                        SqlDataReader myDataReader = cmd.ExecuteReader();
                        List<InvoiceDoc> results = new List<InvoiceDoc>();

                        while ( myDataReader.Read() )
                        {
                            InvoiceDoc resultItem = new InvoiceDoc();

                            resultItem.strInvDocID = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strInvDocID" ) );
                            // A null from SafeGetInt64 becomes 0; otherwise the column is read a
                            // second time and that value is stored. For example, 42 gives 42 and a
                            // database null gives 0.
                            resultItem.lngInvTrackID = ( General.SafeGetInt64( myDataReader , myDataReader.GetOrdinal( "lngInvTrackID" ) ) == null ) ? 0 : General.SafeGetInt64( myDataReader , myDataReader.GetOrdinal( "lngInvTrackID" ) );
                            resultItem.lngJourID = ( General.SafeGetInt64( myDataReader , myDataReader.GetOrdinal( "lngJourID" ) ) == null ) ? 0 : General.SafeGetInt64( myDataReader , myDataReader.GetOrdinal( "lngJourID" ) );
                            // Optional dates are checked against DBNull first because GetDateTime
                            // throws on a null. A null leaves dteSystemDate at whatever value a
                            // new InvoiceDoc holds.
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteSystemDate" ) ) != DBNull.Value )
                            {
                                resultItem.dteSystemDate = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteSystemDate" ) );
                            }
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteJournalDate" ) ) != DBNull.Value )
                            {
                                resultItem.dteJournalDate = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteJournalDate" ) );
                            }
                            // dteRequired has no DBNull check, so the procedure must return a
                            // non-null date in this column on every row.
                            resultItem.dteRequired = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteRequired" ) );
                            resultItem.strUserName = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strUserName" ) );
                            resultItem.strCustName = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strCustName" ) );
                            resultItem.strSoldTo = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strSoldTo" ) );
                            resultItem.strShipTo = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strShipTo" ) );
                            resultItem.strReference = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strReference" ) );
                            // GetDecimal needs a non-null value of a decimal-compatible SQL type;
                            // a null in any decimal column read this way fails the whole call.
                            resultItem.decSubTotal = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decSubTotal" ) );
                            resultItem.decVAT = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decVAT" ) );
                            resultItem.decTotal = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decTotal" ) );
                            // GetBoolean does no conversion, so this column must be a non-null
                            // bit. InvoicePODs reads the same flags through Convert.ToBoolean
                            // instead.
                            resultItem.bitFromSO = myDataReader.GetBoolean( myDataReader.GetOrdinal( "bitFromSO" ) );
                            resultItem.strOrdDocID = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strOrdDocID" ) );
                            resultItem.bitHistoryTrans = myDataReader.GetBoolean( myDataReader.GetOrdinal( "bitHistoryTrans" ) );
                            resultItem.strNotes = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strNotes" ) );
                            resultItem.bitPrinted = myDataReader.GetBoolean( myDataReader.GetOrdinal( "bitPrinted" ) );
                            resultItem.bitEmailed = myDataReader.GetBoolean( myDataReader.GetOrdinal( "bitEmailed" ) );
                            // The as int? cast turns DBNull into null. A value boxed as any type
                            // other than int, such as a smallint or bigint column, also becomes
                            // null.
                            resultItem.intPaidBy = myDataReader.GetValue( myDataReader.GetOrdinal( "intPaidBy" ) ) as int?;
                            // intAccount is read with SafeGetString and stored as a string,
                            // despite its prefix.
                            resultItem.intAccount = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "intAccount" ) );
                            resultItem.strSalesName = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strSalesName" ) );
                            resultItem.strAddInfo = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strAddInfo" ) );
                            resultItem.bitReserved = myDataReader.GetBoolean( myDataReader.GetOrdinal( "bitReserved" ) );
                            resultItem.strCurrency = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strCurrency" ) );
                            resultItem.bitIsForeign = myDataReader.GetBoolean( myDataReader.GetOrdinal( "bitIsForeign" ) );
                            resultItem.decSubTotalF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decSubTotalF" ) );
                            resultItem.decVATF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decVATF" ) );
                            resultItem.decTotalF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decTotalF" ) );
                            resultItem.decExchange = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decExchange" ) );
                            resultItem.strTerm = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strTerm" ) );
                            // intDept uses the same as int? read as intPaidBy, so a null
                            // department stays null rather than 0.
                            resultItem.intDept = myDataReader.GetValue( myDataReader.GetOrdinal( "intDept" ) ) as int?;
                            resultItem.strField1 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField1" ) );
                            resultItem.strField2 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField2" ) );
                            resultItem.strField3 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField3" ) );
                            resultItem.strField4 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField4" ) );
                            resultItem.strField5 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField5" ) );
                            resultItem.strField6 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField6" ) );
                            resultItem.strField7 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField7" ) );
                            resultItem.strField8 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField8" ) );
                            resultItem.strField9 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField9" ) );
                            resultItem.strField10 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField10" ) );
                            resultItem.strField11 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField11" ) );
                            resultItem.strField12 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField12" ) );
                            // The column and property name strSubFormated is used as spelled; the
                            // lookup must match the procedure's column name.
                            resultItem.strSubFormated = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strSubFormated" ) );
                            resultItem.strVATFormatted = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strVATFormatted" ) );
                            resultItem.strTotFormatted = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strTotFormatted" ) );
                            // dteField13 and dteField14 are optional and guarded like the system
                            // date; a null leaves the property unset.
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteField13" ) ) != DBNull.Value )
                            {
                                resultItem.dteField13 = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteField13" ) );
                            }
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteField14" ) ) != DBNull.Value )
                            {
                                resultItem.dteField14 = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteField14" ) );
                            }
                            // The three discount values are read with GetDecimal and must be
                            // non-null.
                            resultItem.decDiscPerc = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDiscPerc" ) );
                            resultItem.decDiscAmt = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDiscAmt" ) );
                            resultItem.decDiscAmtF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDiscAmtF" ) );
                            resultItem.strDiscFormatted = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strDiscFormatted" ) );
                            resultItem.strOrdFQDocID = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strOrdFQDocID" ) );
                            resultItem.strStatusTypeCode = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strStatusTypeCode" ) );
                            resultItem.strCNReasonCode = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strCNReasonCode" ) );
                            resultItem.bitBookmark = myDataReader.GetBoolean( myDataReader.GetOrdinal( "bitBookmark" ) );
                            // dteSystemDateTime is a third DBNull-guarded date, separate from
                            // dteSystemDate.
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteSystemDateTime" ) ) != DBNull.Value )
                            {
                                resultItem.dteSystemDateTime = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteSystemDateTime" ) );
                            }
                            resultItem.strPaidBy = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strPaidBy" ) );
                            // intSentDoc and intRevisionNumber below use the same nullable int
                            // read.
                            resultItem.intSentDoc = myDataReader.GetValue( myDataReader.GetOrdinal( "intSentDoc" ) ) as int?;
                            resultItem.strVAT = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strVAT" ) );
                            resultItem.strDelMethodCode = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strDelMethodCode" ) );
                            // Weight and delivery cost columns must be non-null decimals, like the
                            // totals above.
                            resultItem.decTotalWeight = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decTotalWeight" ) );
                            resultItem.decTotalVolWeight = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decTotalVolWeight" ) );
                            resultItem.decDeliveryCost = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDeliveryCost" ) );
                            resultItem.decDeliveryCostF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDeliveryCostF" ) );
                            resultItem.strDeliveryCostFormatted = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strDeliveryCostFormatted" ) );
                            resultItem.bitShipmentsAuditTrail = myDataReader.GetBoolean( myDataReader.GetOrdinal( "bitShipmentsAuditTrail" ) );
                            // intRevisionNumber is null when the column is DBNull or not boxed as
                            // an int.
                            resultItem.intRevisionNumber = myDataReader.GetValue( myDataReader.GetOrdinal( "intRevisionNumber" ) ) as int?;
                            resultItem.strStoreNumber = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strStoreNumber" ) );
                            resultItem.strEDI = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strEDI" ) );
                            // bitNoPODRequired is the last column mapped here; InvoicePODs maps
                            // one more, strDeliveryAdvice.
                            resultItem.bitNoPODRequired = myDataReader.GetBoolean( myDataReader.GetOrdinal( "bitNoPODRequired" ) );
                            results.Add( resultItem );
                        }

                        // The reader is closed once the result set is exhausted, before the list
                        // is returned.
                        myDataReader.Close();
                        myDataReader = null;

                        // Returns every invoice row the procedure produced, in reader order.
                        return results;
                    }
                }
            }
            catch ( Exception exp )
            {
                // A cast failure on any row, for example a null in a GetDecimal column, ends up
                // here and is rethrown, so no list is returned.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Runs prPODs_SelectAll for a date range, user name and BPToolsMode flag and maps rows
        /// into InvoiceDoc like InvoiceDoc_SelectAll. It also reads strCustDesc and
        /// strDeliveryAdvice, and converts the flag and account columns instead of reading them by
        /// exact type.
        /// </summary>
        public List<InvoiceDoc> InvoicePODs( DateTime startDate , DateTime endDate , string UserName , bool BPToolsMode )
        {
            try
            {
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "prPODs_SelectAll" , sqlConnection1 ) )
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // This Add overload takes a name and an object value and infers the SQL
                        // type like AddWithValue, so the dates go in as datetime and the flag as a
                        // bit.
                        cmd.Parameters.Add( "@StartDate" , startDate );
                        cmd.Parameters.Add( "@EndDate" , endDate );
                        cmd.Parameters.Add( "@UserName" , UserName );
                        cmd.Parameters.Add( "@BPToolsMode" , BPToolsMode );

                        // The connection must already be open for ExecuteReader, as in the other
                        // reader-based methods.
                        SqlDataReader myDataReader = cmd.ExecuteReader();
                        List<InvoiceDoc> results = new List<InvoiceDoc>();

                        // An empty date range or no matching PODs gives an empty list, never null.
                        while ( myDataReader.Read() )
                        {
                            InvoiceDoc resultItem = new InvoiceDoc();

                            resultItem.strInvDocID = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strInvDocID" ) );
                            // The same null-to-zero rule applies here: SafeGetInt64 is called once
                            // to test for null and again to take the value.
                            resultItem.lngInvTrackID = ( General.SafeGetInt64( myDataReader , myDataReader.GetOrdinal( "lngInvTrackID" ) ) == null ) ? 0 : General.SafeGetInt64( myDataReader , myDataReader.GetOrdinal( "lngInvTrackID" ) );
                            resultItem.lngJourID = ( General.SafeGetInt64( myDataReader , myDataReader.GetOrdinal( "lngJourID" ) ) == null ) ? 0 : General.SafeGetInt64( myDataReader , myDataReader.GetOrdinal( "lngJourID" ) );
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteSystemDate" ) ) != DBNull.Value )
                            {
                                resultItem.dteSystemDate = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteSystemDate" ) );
                            }
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteJournalDate" ) ) != DBNull.Value )
                            {
                                resultItem.dteJournalDate = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteJournalDate" ) );
                            }
                            resultItem.dteRequired = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteRequired" ) );
                            resultItem.strUserName = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strUserName" ) );
                            resultItem.strCustName = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strCustName" ) );
                            // strCustDesc is read here but not in InvoiceDoc_SelectAll, so
                            // prPODs_SelectAll must return this column.
                            resultItem.strCustDesc = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strCustDesc" ) );
                            resultItem.strSoldTo = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strSoldTo" ) );
                            resultItem.strShipTo = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strShipTo" ) );
                            resultItem.strReference = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strReference" ) );
                            resultItem.decSubTotal = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decSubTotal" ) );
                            resultItem.decVAT = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decVAT" ) );
                            resultItem.decTotal = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decTotal" ) );
                            // Convert.ToBoolean accepts a bit or an integer column, so 1 gives
                            // true and 0 gives false, unlike the strict GetBoolean in
                            // InvoiceDoc_SelectAll.
                            resultItem.bitFromSO = Convert.ToBoolean( myDataReader[myDataReader.GetOrdinal( "bitFromSO" )] );
                            resultItem.strOrdDocID = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strOrdDocID" ) );
                            resultItem.bitHistoryTrans = Convert.ToBoolean( myDataReader[myDataReader.GetOrdinal( "bitHistoryTrans" )] );
                            resultItem.strNotes = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strNotes" ) );
                            resultItem.bitPrinted = Convert.ToBoolean( myDataReader[myDataReader.GetOrdinal( "bitPrinted" )] );
                            resultItem.bitEmailed = Convert.ToBoolean( myDataReader[myDataReader.GetOrdinal( "bitEmailed" )] );
                            resultItem.intPaidBy = myDataReader.GetValue( myDataReader.GetOrdinal( "intPaidBy" ) ) as int?;
                            // Convert.ToString turns whatever type the column holds into text, so
                            // an integer account 1042 becomes "1042".
                            resultItem.intAccount = Convert.ToString( myDataReader[myDataReader.GetOrdinal( "intAccount" )] );
                            resultItem.strSalesName = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strSalesName" ) );
                            resultItem.strAddInfo = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strAddInfo" ) );
                            // bitReserved, bitIsForeign, bitBookmark and the other flags below
                            // follow the same Convert.ToBoolean rule.
                            resultItem.bitReserved = Convert.ToBoolean( myDataReader[myDataReader.GetOrdinal( "bitReserved" )] );
                            resultItem.strCurrency = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strCurrency" ) );
                            resultItem.bitIsForeign = Convert.ToBoolean( myDataReader[myDataReader.GetOrdinal( "bitIsForeign" )] );
                            resultItem.decSubTotalF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decSubTotalF" ) );
                            resultItem.decVATF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decVATF" ) );
                            resultItem.decTotalF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decTotalF" ) );
                            resultItem.decExchange = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decExchange" ) );
                            resultItem.strTerm = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strTerm" ) );
                            resultItem.intDept = myDataReader.GetValue( myDataReader.GetOrdinal( "intDept" ) ) as int?;
                            resultItem.strField1 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField1" ) );
                            resultItem.strField2 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField2" ) );
                            resultItem.strField3 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField3" ) );
                            resultItem.strField4 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField4" ) );
                            resultItem.strField5 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField5" ) );
                            resultItem.strField6 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField6" ) );
                            resultItem.strField7 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField7" ) );
                            resultItem.strField8 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField8" ) );
                            resultItem.strField9 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField9" ) );
                            resultItem.strField10 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField10" ) );
                            resultItem.strField11 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField11" ) );
                            resultItem.strField12 = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strField12" ) );
                            resultItem.strSubFormated = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strSubFormated" ) );
                            resultItem.strVATFormatted = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strVATFormatted" ) );
                            resultItem.strTotFormatted = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strTotFormatted" ) );
                            // Optional dates keep the same DBNull guard here as in
                            // InvoiceDoc_SelectAll.
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteField13" ) ) != DBNull.Value )
                            {
                                resultItem.dteField13 = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteField13" ) );
                            }
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteField14" ) ) != DBNull.Value )
                            {
                                resultItem.dteField14 = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteField14" ) );
                            }
                            resultItem.decDiscPerc = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDiscPerc" ) );
                            resultItem.decDiscAmt = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDiscAmt" ) );
                            resultItem.decDiscAmtF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDiscAmtF" ) );
                            resultItem.strDiscFormatted = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strDiscFormatted" ) );
                            resultItem.strOrdFQDocID = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strOrdFQDocID" ) );
                            resultItem.strStatusTypeCode = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strStatusTypeCode" ) );
                            resultItem.strCNReasonCode = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strCNReasonCode" ) );
                            resultItem.bitBookmark = Convert.ToBoolean( myDataReader[myDataReader.GetOrdinal( "bitBookmark" )] );
                            if ( myDataReader.GetValue( myDataReader.GetOrdinal( "dteSystemDateTime" ) ) != DBNull.Value )
                            {
                                resultItem.dteSystemDateTime = myDataReader.GetDateTime( myDataReader.GetOrdinal( "dteSystemDateTime" ) );
                            }
                            resultItem.strPaidBy = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strPaidBy" ) );
                            // intSentDoc becomes null for DBNull or any value not boxed as an int.
                            resultItem.intSentDoc = myDataReader.GetValue( myDataReader.GetOrdinal( "intSentDoc" ) ) as int?;
                            resultItem.strVAT = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strVAT" ) );
                            resultItem.strDelMethodCode = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strDelMethodCode" ) );
                            resultItem.decTotalWeight = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decTotalWeight" ) );
                            resultItem.decTotalVolWeight = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decTotalVolWeight" ) );
                            resultItem.decDeliveryCost = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDeliveryCost" ) );
                            resultItem.decDeliveryCostF = myDataReader.GetDecimal( myDataReader.GetOrdinal( "decDeliveryCostF" ) );
                            resultItem.strDeliveryCostFormatted = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strDeliveryCostFormatted" ) );
                            // bitShipmentsAuditTrail is converted rather than read as a strict
                            // bit.
                            resultItem.bitShipmentsAuditTrail = Convert.ToBoolean( myDataReader[myDataReader.GetOrdinal( "bitShipmentsAuditTrail" )] );
                            resultItem.intRevisionNumber = myDataReader.GetValue( myDataReader.GetOrdinal( "intRevisionNumber" ) ) as int?;
                            resultItem.strStoreNumber = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strStoreNumber" ) );
                            resultItem.strEDI = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strEDI" ) );
                            resultItem.bitNoPODRequired = Convert.ToBoolean( myDataReader[myDataReader.GetOrdinal( "bitNoPODRequired" )] );
                            // strDeliveryAdvice is the one column that InvoiceDoc_SelectAll does
                            // not map.
                            resultItem.strDeliveryAdvice = General.SafeGetString( myDataReader , myDataReader.GetOrdinal( "strDeliveryAdvice" ) );
                            results.Add( resultItem );
                        }

                        // The reader is closed before the using blocks dispose the command and
                        // connection.
                        myDataReader.Close();
                        myDataReader = null;

                        return results;
                    }
                }
            }
            catch ( Exception exp )
            {
                // Any failure while mapping a row, such as a missing column name, is rethrown
                // after CloseConnection.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Sends a whole DataTable of documents and a start and finish date to prInvImportDoc_Save
        /// in a single call and returns nothing.
        /// </summary>
        public void InvoiceDoc_Save( DataTable tblDocument , DateTime startDate , DateTime finishDate )
        {
            try
            {
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "prInvImportDoc_Save" , sqlConnection1 ) )
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // Structured sends the DataTable as a table-valued parameter. Its columns
                        // are matched to the SQL table type by position, so their order and types
                        // must follow that type.
                        cmd.Parameters.AddWithValue( "@tblDocuments" , tblDocument ).SqlDbType = SqlDbType.Structured;
                        cmd.Parameters.AddWithValue( "@startDate" , startDate );
                        // finishDate is sent under the name @endDate, not @finishDate.
                        cmd.Parameters.AddWithValue( "@endDate" , finishDate );
                        // ExecuteNonQuery runs the save; the affected-row count it returns is
                        // discarded, so the caller learns of failure only through an exception.
                        cmd.ExecuteNonQuery();
                    }
                }
            }
            catch ( Exception exp )
            {
                // A failed save is rethrown after CloseConnection.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Retrieves the POD Information based on the filter criteria passed.
        /// </summary>
        /// <returns> The DataResult.</returns>
        public System.Data.DataTable RptPODManagement( string strCustName , int optionIndex , DateTime startDate , DateTime finishDate )
        {
            // Sends the customer name, an option index and a date range to SPRptPODManagement and
            // returns the first result set. optionIndex is passed as an int without range
            // checking.
            try
            {
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "SPRptPODManagement" , sqlConnection1 ) )
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddWithValue( "@SQCustName" , strCustName );
                        cmd.Parameters.AddWithValue( "@SQOptionIndex" , optionIndex );
                        cmd.Parameters.AddWithValue( "@SQStartDate" , startDate );
                        cmd.Parameters.AddWithValue( "@SQFinishDate" , finishDate );
                        // 900 seconds allows this report up to 15 minutes, against the SqlCommand
                        // default of 30 seconds.
                        cmd.CommandTimeout = 900;
                        DataSet dataSet = new DataSet();
                        System.Data.DataTable rsTable = new DataTable();

                        // The adapter fills a disconnected DataSet, so the report table survives
                        // the connection's disposal.
                        using ( System.Data.SqlClient.SqlDataAdapter adapter = new System.Data.SqlClient.SqlDataAdapter { SelectCommand = cmd } )
                        {
                            adapter.Fill( dataSet );
                            // As in the other report methods, a procedure that returns no result
                            // set makes this lookup throw.
                            return dataSet.Tables[0];
                        }
                    }
                }
            }
            catch ( Exception exp )
            {
                // The timeout error from a report that runs longer than 900 seconds would also
                // arrive here and be rethrown.
                General.CloseConnection();
                throw exp;
            }
        }

        /// <summary>
        /// Gets the output from a given stored procedure and returns it as a DataTable.
        /// </summary>
        /// <param name="strStoredProcedureName">The name of the stored procedure</param>
        /// <param name="arParameters">An array of SqlDbParameters</param>
        public System.Data.DataTable GetDataTableFromStoredProcedure( string strStoredProcedureName , SqlParameter[] arParameters )
        {
            // Generic runner: calls any named stored procedure with caller-built parameters and
            // returns its first result set, letting callers reach procedures that have no
            // dedicated method.
            try
            {
                using ( System.Data.SqlClient.SqlConnection sqlStockConnection = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( strStoredProcedureName , sqlStockConnection ) )
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // 9000 seconds allows up to 150 minutes, ten times the POD report's limit.
                        cmd.CommandTimeout = 9000;
                        // The array must not be null; pass an empty array for a procedure without
                        // parameters. An SqlParameter can belong to only one parameter collection,
                        // so each call needs parameter objects that have not been added to a
                        // command before.
                        foreach ( SqlParameter dbParam in arParameters )
                        {
                            // Parameters are added as given, so the caller sets the names, types,
                            // directions and values.
                            cmd.Parameters.Add( dbParam );
                        }
                        DataSet dSet = new DataSet();
                        System.Data.DataTable rsTable = new DataTable();

                        using ( System.Data.SqlClient.SqlDataAdapter adapter = new System.Data.SqlClient.SqlDataAdapter { SelectCommand = cmd } )
                        {
                            adapter.Fill( dSet );
                            // Values of output parameters are not read here; only the first table
                            // is returned.
                            return dSet.Tables[0];
                        }
                    }
                }
            }
            catch ( Exception exp )
            {
                // Errors from an unknown procedure name or a bad parameter are rethrown to the
                // caller after CloseConnection.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Runs SPRptListDeptOnLoadedBusinessLogic_1 with no parameters and returns its first
        /// result set.
        /// </summary>
        public DataTable ucRptListDeptOnLoadedBusinessLogic_1()
        {
            try
            {
                using ( System.Data.SqlClient.SqlConnection sqlStockConnection = General.OpenConnection( _connectionString ) )
                {
                    // No command type is set, so it stays at the default Text and the procedure
                    // name is sent as the batch text, with the default 30-second timeout.
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "SPRptListDeptOnLoadedBusinessLogic_1" , sqlStockConnection ) )
                    {
                        DataSet dSet = new DataSet();
                        System.Data.DataTable rsTable = new DataTable();
                        using ( System.Data.SqlClient.SqlDataAdapter adapter = new System.Data.SqlClient.SqlDataAdapter { SelectCommand = cmd } )
                        {
                            // Fill runs that batch and stores whatever result sets it produces.
                            adapter.Fill( dSet );
                            return dSet.Tables[0];
                        }
                    }
                }
            }
            catch ( Exception exp )
            {
                // Failures are rethrown like in the other methods.
                General.CloseConnection();
                throw exp;
            }
        }
        /// <summary>
        /// Retrieves the inventory aging report data.
        /// </summary>
        /// <returns> The DataResult.</returns>
        public System.Data.DataTable RptInventoryAged( string SQUserName , string SQstrLocNameList , bool bitOptInactive , DateTime SQAsAt , bool bitblnBPToolsMode , bool bitAll , bool bitChkUseCalAge , bool bitOptCurrent , Int32 intPeriod1 , Int32 intPeriod2 , Int32 intPeriod3 , Int32 intPeriod4 )
        {
            // Sends twelve filter values to prGetRptInvAged and returns the first result set of
            // the aging report.
            try
            {
                using ( System.Data.SqlClient.SqlConnection sqlConnection1 = General.OpenConnection( _connectionString ) )
                {
                    using ( System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand( "prGetRptInvAged" , sqlConnection1 ) )
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        // The user name goes to @SQUserName, as in GetCustomerData.
                        cmd.Parameters.AddWithValue( "@SQUserName" , SQUserName );
                        // SQstrLocNameList is passed as a single string; any splitting into
                        // locations is left to the procedure.
                        cmd.Parameters.AddWithValue( "@SQstrLocNameList" , SQstrLocNameList );
                        cmd.Parameters.AddWithValue( "@bitOptInactive" , bitOptInactive );
                        // SQAsAt is sent as a SQL datetime, so it must be within that type's
                        // range.
                        cmd.Parameters.AddWithValue( "@SQAsAt" , SQAsAt );
                        cmd.Parameters.AddWithValue( "@bitblnBPToolsMode" , bitblnBPToolsMode );
                        cmd.Parameters.AddWithValue( "@bitAll" , bitAll );
                        cmd.Parameters.AddWithValue( "@bitChkUseCalAge" , bitChkUseCalAge );
                        cmd.Parameters.AddWithValue( "@bitOptCurrent" , bitOptCurrent );
                        // The four period values are sent as ints without checks on order or sign.
                        cmd.Parameters.AddWithValue( "@intPeriod1" , intPeriod1 );
                        cmd.Parameters.AddWithValue( "@intPeriod2" , intPeriod2 );
                        cmd.Parameters.AddWithValue( "@intPeriod3" , intPeriod3 );
                        cmd.Parameters.AddWithValue( "@intPeriod4" , intPeriod4 );
                        DataSet dataSet = new DataSet();
                        System.Data.DataTable rsTable = new DataTable();

                        using ( System.Data.SqlClient.SqlDataAdapter adapter = new System.Data.SqlClient.SqlDataAdapter { SelectCommand = cmd } )
                        {
                            // Fill runs the aging procedure with the default command timeout,
                            // since none is set on this command.
                            adapter.Fill( dataSet );
                            // Only the first result set is returned to the caller.
                            return dataSet.Tables[0];
                        }
                    }
                }
            }
            catch ( Exception exp )
            {
                // The exception propagates after CloseConnection, so callers never receive a
                // partial aging table.
                General.CloseConnection();
                throw exp;
            }
        }
    }
}
