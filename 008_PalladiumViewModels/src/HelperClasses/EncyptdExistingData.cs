/*
 * Encrypts stored credentials and connection details in place, both in a SQL Server database and
 * in XML files, using EncryptionHelper with keys from SystemVariables. The two database passes
 * share one flow. They reset the _popiTables work list and fill it with table and column entries.
 * They make sure the tblPOPIDetails tracking table exists and has one row per table. They then
 * read each column, write back encrypted values and append the column name to that table's
 * tracking row. Each pass runs inside one TransactionScope, so a failure anywhere rolls back every
 * change of that pass, and progress events let a listener show status during the customer and
 * vendor pass.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using System;
using System.Transactions;
using System.Data;
using System.Linq;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.DataAccess.Repository;
using System.Xml;
using System.IO;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Keeps its work list in _popiTables, shared by both database passes, so one instance should
    /// not run two passes at the same time; each pass assigns a fresh list before using it.
    /// </summary>
    public class EncryptExistingData
    {
        /// <summary>
        /// Signature for the event raised once at the start of EncryptCustomerVendor, before any
        /// database work, so a listener can open its progress display.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Raised only by EncryptCustomerVendor; EncyptOldData and EncryptXmlAttribute raise no
        /// events.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpentProgressStatus;

        /// <summary>
        /// Signature for status updates; the string is the text to show, and an empty string marks
        /// the end of the pass, whether it succeeded or failed.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        /// <summary>
        /// Carries messages such as Fetching, Uploading and Updating followed by the customer or
        /// vendor display name. When a failure happens inside the transaction, it fires with an
        /// empty string from both the inner and the outer catch, so listeners can receive two empty
        /// updates in a row.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// Work list of columns to encrypt in the current pass. FillPOPITables appends to it rather
        /// than replacing it, so filling the same list twice would queue every column twice and
        /// encrypt each value twice.
        /// </summary>
        List<POPIActTable> _popiTables = new List<POPIActTable>();

        /// <summary>
        /// Encrypts the fixed column set from FillPOPITables, but only on a database where
        /// tblPOPIDetails does not exist yet; once that table is there the list stays empty and the
        /// call only makes sure the table exists. The connection string must enable
        /// MultipleActiveResultSets, because updates run on the same connection while a data reader
        /// over the source rows is still open; GetConnectionString adds that setting when it
        /// supplies the string.
        /// </summary>
        public void EncyptOldData(string sqlConnectionString)
        {
            try
            {
                // A null, empty or whitespace argument falls back to GetConnectionString, which
                // itself returns an empty string when SharedConstants.IsApiAvail is set.
                if (string.IsNullOrWhiteSpace(sqlConnectionString))
                {
                    sqlConnectionString = GetConnectionString();
                }
                // Required joins an ambient transaction or starts one, and the connection opened
                // inside enlists in it. Leaving the block without scope.Complete rolls back every
                // table creation, insert and update made below.
                using (TransactionScope scope = new TransactionScope(
                                                   TransactionScopeOption.Required,
                                                    new TransactionOptions { IsolationLevel = System.Transactions.IsolationLevel.ReadUncommitted }))
                {
                    try
                    {
                        using (SqlConnection connection = new SqlConnection(sqlConnectionString))
                        {
                            connection.Open();
                            // Reset so that entries from an earlier call on this instance are not
                            // processed again.
                            this._popiTables = new List<POPIActTable>();
                            // OBJECT_ID with type 'U' yields 1 when a user table of that name
                            // exists and 0 otherwise, which Convert.ToBoolean turns into true or
                            // false.
                            bool isPopiTableExists = Convert.ToBoolean(new SqlCommand("SELECT CASE WHEN OBJECT_ID('tblPOPIDetails', 'U') IS NOT NULL THEN 1 ELSE 0 END", connection).ExecuteScalar());
                            // The presence of the tracking table serves as the marker that this
                            // pass already ran; only a database without it gets the work list
                            // filled.
                            if (!isPopiTableExists)
                            {
                                FillPOPITables();
                            }

                            //Create Popi Table if not exists
                            new SqlCommand("If(NOT EXISTS(Select * from sys.tables where name='tblPOPIDetails')) BEGIN CREATE TABLE [dbo].[tblPOPIDetails]( [ID] [int] IDENTITY(1,1) NOT NULL, [TableName] [nvarchar](200) NOT NULL, [FieldsCSV] [nvarchar](MAX) NOT NULL, [IsEncrypted] [bit] NOT NULL Default (0), [EncryptedOn] [datetime] NULL Default (GETDATE()), [FieldsCSVCount] [Int] NOT NULL Default(0) CONSTRAINT [PK_tblPOPIDetails] PRIMARY KEY CLUSTERED ( [ID] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] END", connection).ExecuteNonQuery();
                            //Insert Table Names
                            foreach (var grp in this._popiTables.GroupBy(x => x.TableName))
                            {
                                // Seeds one tracking row per distinct table name and skips names
                                // already present, so the FieldsCSV appends below have a row to
                                // land on. For example, the fixed list yields a single row for
                                // tblCoOpts although it lists seventeen of its columns.
                                int IsTableNameExists = Convert.ToInt32(new SqlCommand(string.Format("Select Count(*) AS TotalColumn from tblPOPIDetails Where TableName = '{0}'", grp.Key), connection).ExecuteScalar());
                                if (IsTableNameExists == 0)
                                {
                                    // New rows start with an empty FieldsCSV, IsEncrypted 0 and a
                                    // null EncryptedOn; the explicit null takes the place of the
                                    // column's GETDATE default.
                                    using (SqlCommand cmd = new SqlCommand(string.Format("INSERT INTO [dbo].[tblPOPIDetails] ([TableName],[FieldsCSV],[IsEncrypted],[EncryptedOn],[FieldsCSVCount]) VALUES ('{0}','',0,null,0)", grp.Key), connection))
                                    {
                                        cmd.CommandType = CommandType.Text;
                                        cmd.ExecuteNonQuery();
                                    }
                                }
                            }
                            //Execute Fields sqlcommand
                            foreach (POPIActTable item in _popiTables)
                            {
                                // Every column uses the ownership key unless its entry sets
                                // IsCustomeKey, in which case CustomeKey is used instead. In the
                                // fixed list this applies only to the five strAir columns of
                                // tblCoOpts.
                                string encryptionKey = SystemVariables.PL_EncryptKeyOwnership;
                                if (item.IsCustomeKey)
                                {
                                    encryptionKey = item.CustomeKey;
                                }
                                string selectSQl = string.Empty;
                                // The LEN filter skips NULL and empty values. Because LEN ignores
                                // trailing spaces, it also skips values made only of spaces, so
                                // those stay unencrypted. Without a key column, the query returns
                                // an empty string literal as its second column, so the reader has
                                // the same two-column shape in both branches.
                                if (string.IsNullOrEmpty(item.PrimaryField))
                                {
                                    selectSQl = string.Format("select [{0}],'' from {1} where LEN([{0}]) > 0", item.FieldName, item.TableName);
                                }
                                else
                                {
                                    selectSQl = string.Format("select {0},{1} from {2} where LEN([{0}]) > 0", item.FieldName, item.PrimaryField, item.TableName);
                                }
                                using (SqlCommand command = new SqlCommand(selectSQl, connection))
                                {
                                    using (SqlDataReader reader = command.ExecuteReader())
                                    {
                                        while (reader.Read())
                                        {
                                            // Column 0 is the plain value; column 1 is the key
                                            // value, or the empty placeholder when no PrimaryField
                                            // is set.
                                            string oldValue = reader[0].ToString();
                                            object primaryKey = reader[1];
                                            string procedureSqlCommand = string.Empty;
                                            if (string.IsNullOrEmpty(item.PrimaryField))
                                            {
                                                using (SqlCommand updatebCommand = new SqlCommand(string.Format("SET NOCOUNT ON; UPDATE {0} SET [{1}]=@value", item.TableName, item.FieldName), connection))
                                                {
                                                    updatebCommand.CommandType = CommandType.Text;
                                                    updatebCommand.Parameters.AddWithValue("@value", EncryptionHelper.EncryptString(oldValue, encryptionKey));
                                                    updatebCommand.ExecuteNonQuery();
                                                }
                                            }
                                            else
                                            {

                                                // Each row read is updated by matching its
                                                // PrimaryField value, sent as @param, while the
                                                // encrypted text goes in as @value, so its
                                                // characters are never spliced into the SQL text.
                                                using (SqlCommand updatebCommand = new SqlCommand(string.Format("SET NOCOUNT ON; UPDATE {0} SET [{1}]=@value WHERE {2}=@param", item.TableName, item.FieldName, item.PrimaryField), connection))
                                                {
                                                    updatebCommand.CommandType = CommandType.Text;
                                                    updatebCommand.Parameters.AddWithValue("@value", EncryptionHelper.EncryptString(oldValue, encryptionKey));
                                                    updatebCommand.Parameters.AddWithValue("@param", primaryKey);
                                                    updatebCommand.ExecuteNonQuery();
                                                }
                                            }
                                        }
                                        // Ends the read for this column before its tracking row is
                                        // updated; the using block would dispose the reader in any
                                        // case.
                                        reader.Close();
                                    }
                                }
                                //Update Popi detail table
                                using (SqlCommand popiDetailsUpdate = new SqlCommand(string.Format("UPDATE {0} SET [FieldsCSV]= [FieldsCSV] +','+ '{1}', [IsEncrypted]=1 , [EncryptedOn]=GETDATE() WHERE [TableName]='{2}'", "tblPOPIDetails", item.FieldName, item.TableName), connection))
                                {
                                    // Appends a comma and the column name to the table's FieldsCSV
                                    // and marks the table encrypted with the server's current
                                    // time. Starting from the seeded empty string, processing
                                    // strSMTPUser and then strSMTPPwd leaves
                                    // ',strSMTPUser,strSMTPPwd'. This runs even when the select
                                    // found no rows, and FieldsCSVCount keeps the 0 it was seeded
                                    // with.
                                    popiDetailsUpdate.CommandType = CommandType.Text;
                                    popiDetailsUpdate.ExecuteNonQuery();
                                }
                            }
                            connection.Close();
                        }
                        // Reached only when every column succeeded; any exception skips it, and
                        // disposing the scope then rolls back the whole pass.
                        scope.Complete();
                    }
                    catch (Exception)
                    {
                        throw;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Builds the connection string for the database passes from BaseViewModelDB and adds
        /// MultipleActiveResultSets=True, so that one connection can run commands while a reader on
        /// it is open. When SharedConstants.IsApiAvail is true, it returns an empty string instead.
        /// </summary>
        public string GetConnectionString()
        {
            try
            {
                if (!SharedConstants.IsApiAvail)
                {
                    return new BaseViewModelDB().GetConnectionString() + ";MultipleActiveResultSets=True";
                }
                else
                    return "";
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Appends the fixed set of columns to encrypt: 44 entries over twelve tables. The order of
        /// entries decides the order in which names are appended to each table's FieldsCSV.
        /// </summary>
        public void FillPOPITables()
        {
            try
            {
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strEasyRosterPassword" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strEasyRosterServerName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strEasyRosterUsername" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strPalladiumFTPUserID" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strPalladiumFTPPassword" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strPalladiumFTPPath" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strPromtekFTPPassword" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strPromtekFTPPath" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strPromtekFTPUserID" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strMobisalesPassword" });
                // The strAir columns use the airtime key rather than the ownership key; it is read
                // from SystemVariables when the list is built.
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strAirURL", IsCustomeKey = true, CustomeKey = SystemVariables.PL_EncryptKeyAirtime });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strAirAccNo", IsCustomeKey = true, CustomeKey = SystemVariables.PL_EncryptKeyAirtime });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strAirUsername", IsCustomeKey = true, CustomeKey = SystemVariables.PL_EncryptKeyAirtime });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strAirPassword", IsCustomeKey = true, CustomeKey = SystemVariables.PL_EncryptKeyAirtime });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strAirKey", IsCustomeKey = true, CustomeKey = SystemVariables.PL_EncryptKeyAirtime });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strSMTPUser" });
                _popiTables.Add(new POPIActTable() { TableName = "tblCoOpts", FieldName = "strSMTPPwd" });
                // PrimaryField names the column used to match rows when the encrypted value is
                // written back, here the customer name.
                _popiTables.Add(new POPIActTable() { TableName = "tblCustomers", FieldName = "streComPassword", PrimaryField = "strCustName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblPOSOpts", FieldName = "strERPPassword" });
                _popiTables.Add(new POPIActTable() { TableName = "tblSalesOrderEDIs", FieldName = "strFTPAddress", PrimaryField = "strEDI" });
                _popiTables.Add(new POPIActTable() { TableName = "tblSalesOrderEDIs", FieldName = "strFTPUser", PrimaryField = "strEDI" });
                _popiTables.Add(new POPIActTable() { TableName = "tblSalesOrderEDIs", FieldName = "strFTPPassword", PrimaryField = "strEDI" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTerminalServerConfiguration", FieldName = "ServerName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTerminalServerConfiguration", FieldName = "UserName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTerminalServerConfiguration", FieldName = "Password" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTerminalServerConfiguration", FieldName = "Database" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTerminalSetup", FieldName = "strServerName", PrimaryField = "intTerminalId" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTerminalSetup", FieldName = "strUserName", PrimaryField = "intTerminalId" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTerminalSetup", FieldName = "strPassword", PrimaryField = "intTerminalId" });
                _popiTables.Add(new POPIActTable() { TableName = "tblVendECom", FieldName = "strURL" });
                _popiTables.Add(new POPIActTable() { TableName = "tblVendECom", FieldName = "strERPPassword" });
                _popiTables.Add(new POPIActTable() { TableName = "tblVendECom", FieldName = "strCustPassword" });
                _popiTables.Add(new POPIActTable() { TableName = "tblEFDRegisterConfig", FieldName = "strIPAddress", PrimaryField = "intId" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTenderTypes", FieldName = "strIPAddress", PrimaryField = "strName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTenderTypes", FieldName = "strMerchantId", PrimaryField = "strName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTenderTypes", FieldName = "strTradeRootServer", PrimaryField = "strName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTenderTypes", FieldName = "strMGAServerUrl", PrimaryField = "strName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTenderTypes", FieldName = "strMGAUsername", PrimaryField = "strName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTenderTypes", FieldName = "strMGAPassword", PrimaryField = "strName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTenderTypes", FieldName = "strFEFTMerchantId", PrimaryField = "strName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblTenderTypes", FieldName = "strServerUrl", PrimaryField = "strName" });
                _popiTables.Add(new POPIActTable() { TableName = "tblSMSMessages", FieldName = "strServerID", PrimaryField = "lngId" });
                _popiTables.Add(new POPIActTable() { TableName = "tblEmployees", FieldName = "strPinNo", PrimaryField = "strEmpNumber" });
                _popiTables.Add(new POPIActTable() { TableName = "tblGAAPStoreSetup", FieldName = "APIKey" });
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Replaces the inner text of every element with the given tag name by its encryption under
        /// the ownership key, then saves over the same file; attributes are not touched. A path
        /// that does not exist is silently skipped. Setting InnerText on an element with child
        /// elements replaces them with the single encrypted text. Nothing records that a file was
        /// processed, so a second call encrypts the already encrypted text again.
        /// </summary>
        public void EncryptXmlAttribute(string path, string ElementTagName)
        {
            try
            {
                if (File.Exists(path))
                {
                    XmlDocument doc = new XmlDocument();
                    doc.Load(path);
                    XmlNodeList book = doc.GetElementsByTagName(ElementTagName);
                    foreach (XmlNode item in book)
                    {
                        item.InnerText = EncryptionHelper.EncryptString(item.InnerText, SystemVariables.PL_EncryptKeyOwnership);
                    }
                    doc.Save(path);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Encrypts strDocPassword for customers and vendors through a staging table and the
        /// UpdatePOPIDetails stored procedure rather than row-by-row updates. It queues a table
        /// only when tblPOPIDetails already exists and that table's FieldsCSV does not yet mention
        /// strDocPassword, so a repeated call skips work already recorded. It always connects
        /// through GetConnectionString.
        /// </summary>
        public void EncryptCustomerVendor()
        {
            try
            {
                using (TransactionScope scope = new TransactionScope(
                                                   TransactionScopeOption.Required,
                                                    new TransactionOptions { IsolationLevel = System.Transactions.IsolationLevel.ReadUncommitted }))
                {
                    try
                    {
                        // Listeners open their progress display before the first status text
                        // arrives.
                        EvenOpentProgressStatus?.Invoke();
                        EventUpdateProgressStatus?.Invoke("Encrypting " + SystemVariables.PL_NameCustomer + " and " + SystemVariables.PL_NameVendors + " Details...");
                        using (SqlConnection connection = new SqlConnection(GetConnectionString()))
                        {
                            connection.Open();
                            this._popiTables = new List<POPIActTable>();
                            bool isPopiTableExists = Convert.ToBoolean(new SqlCommand("SELECT CASE WHEN OBJECT_ID('tblPOPIDetails', 'U') IS NOT NULL THEN 1 ELSE 0 END", connection).ExecuteScalar());
                            if (isPopiTableExists)
                            {
                                // A count of zero means strDocPassword is not yet recorded for
                                // tblCustomers, so the flag is true when the column still needs
                                // encrypting. The LIKE test matches the name anywhere inside
                                // FieldsCSV.
                                bool isCoOptsAdded = Convert.ToInt32(new SqlCommand("Select Count(*) AS TotalColumn from tblPOPIDetails Where TableName = 'tblCustomers' and FieldsCSV Like '%strDocPassword%'", connection).ExecuteScalar()) == 0;
                                if (isCoOptsAdded)
                                {
                                    _popiTables.Add(new POPIActTable() { TableName = "tblCustomers", FieldName = "strDocPassword", PrimaryField = "strCustName" });
                                }
                                // Same check for tblVendors, whose rows are matched by strVendName
                                // when written back.
                                bool isVendEComAdded = Convert.ToInt32(new SqlCommand("Select Count(*) AS TotalColumn from tblPOPIDetails Where TableName = 'tblVendors' and FieldsCSV Like '%strDocPassword%'", connection).ExecuteScalar()) == 0;
                                if (isVendEComAdded)
                                {
                                    _popiTables.Add(new POPIActTable() { TableName = "tblVendors", FieldName = "strDocPassword", PrimaryField = "strVendName" });
                                }
                            }

                            //Create Popi Table if not exists
                            new SqlCommand("If(NOT EXISTS(Select * from sys.tables where name='tblPOPIDetails')) BEGIN CREATE TABLE [dbo].[tblPOPIDetails]( [ID] [int] IDENTITY(1,1) NOT NULL, [TableName] [nvarchar](200) NOT NULL, [FieldsCSV] [nvarchar](MAX) NOT NULL, [IsEncrypted] [bit] NOT NULL Default (0), [EncryptedOn] [datetime] NULL Default (GETDATE()), [FieldsCSVCount] [Int] NOT NULL Default(0) CONSTRAINT [PK_tblPOPIDetails] PRIMARY KEY CLUSTERED ( [ID] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] END", connection).ExecuteNonQuery();
                            //Insert Table Names
                            foreach (var grp in this._popiTables.GroupBy(x => x.TableName))
                            {
                                // Seeds tracking rows for tblCustomers or tblVendors only when
                                // they are queued and have no row yet.
                                int IsTableNameExists = Convert.ToInt32(new SqlCommand(string.Format("Select Count(*) AS TotalColumn from tblPOPIDetails Where TableName = '{0}'", grp.Key), connection).ExecuteScalar());
                                if (IsTableNameExists == 0)
                                {
                                    using (SqlCommand cmd = new SqlCommand(string.Format("INSERT INTO [dbo].[tblPOPIDetails] ([TableName],[FieldsCSV],[IsEncrypted],[EncryptedOn],[FieldsCSVCount]) VALUES ('{0}','',0,null,0)", grp.Key), connection))
                                    {
                                        cmd.CommandType = CommandType.Text;
                                        cmd.ExecuteNonQuery();
                                    }
                                }
                            }
                            //Execute Fields sqlcommand
                            foreach (POPIActTable item in _popiTables)
                            {
                                // Any table other than tblCustomers is reported with the vendor
                                // display name.
                                EventUpdateProgressStatus?.Invoke("Fetching " + (item.TableName == "tblCustomers" ? SystemVariables.PL_NameCustomer : SystemVariables.PL_NameVendors) + " Details...");
                                string encryptionKey = SystemVariables.PL_EncryptKeyOwnership;
                                if (item.IsCustomeKey)
                                {
                                    encryptionKey = item.CustomeKey;
                                }
                                string selectSQl = string.Empty;
                                if (string.IsNullOrEmpty(item.PrimaryField))
                                {
                                    selectSQl = string.Format("select [{0}],'' from {1} where LEN([{0}]) > 0", item.FieldName, item.TableName);
                                }
                                else
                                {
                                    selectSQl = string.Format("select {0},{1} from {2} where LEN([{0}]) > 0", item.FieldName, item.PrimaryField, item.TableName);
                                }

                                // The whole column is loaded into memory first, which frees the
                                // connection for the truncate, bulk copy and procedure calls that
                                // follow.
                                DataTable Dt = new DataTable();
                                using (SqlCommand Cmd = new SqlCommand(selectSQl, connection))
                                {
                                    // CommandTimeout is in seconds, so this large value keeps slow
                                    // reads on big tables from hitting the default timeout.
                                    Cmd.CommandTimeout = 999999;
                                    SqlDataAdapter adapt = new SqlDataAdapter(Cmd);
                                    adapt.Fill(Dt);
                                }

                                if (Dt != null)
                                {
                                    // The encrypted text goes into an added strNewValue column, so
                                    // each row holds its key value next to its new value for the
                                    // bulk copy.
                                    Dt.Columns.Add(new DataColumn("strNewValue", typeof(string)));
                                    foreach (DataRow row in Dt.Rows)
                                    {
                                        // Column 0 is the plain strDocPassword value; the query
                                        // has already excluded values with LEN 0.
                                        string oldValue = row[0].ToString();

                                        row["strNewValue"] = EncryptionHelper.EncryptString(oldValue, encryptionKey);
                                    }
                                    if (Dt != null && Dt.Rows.Count > 0)
                                    {
                                        EventUpdateProgressStatus?.Invoke("Uploading " + (item.TableName == "tblCustomers" ? SystemVariables.PL_NameCustomer : SystemVariables.PL_NameVendors) + " Details...");
                                        // Empties the staging table before loading it, so that
                                        // only this column's rows reach the procedure; it is
                                        // emptied again afterwards. Both truncates run inside the
                                        // transaction and roll back with the pass on failure.
                                        using (SqlCommand updatebCommand = new SqlCommand("Truncate table tblUpdateBulkData", connection))
                                        {
                                            updatebCommand.CommandTimeout = 999999;
                                            updatebCommand.CommandType = CommandType.Text;
                                            updatebCommand.ExecuteNonQuery();
                                        }

                                        SqlBulkCopy sqlBulk = new SqlBulkCopy(connection);// for bulk copy
                                        // transfer our DataTable into SQL Server table
                                        // include destination table name
                                        sqlBulk.DestinationTableName = "tblUpdateBulkData";
                                        // Only two columns are copied: the key column named by
                                        // PrimaryField goes into strName and the encrypted value
                                        // into strValue. The plain value column is not mapped and
                                        // is not sent.
                                        sqlBulk.ColumnMappings.Add(new SqlBulkCopyColumnMapping(item.PrimaryField, "strName"));
                                        sqlBulk.ColumnMappings.Add(new SqlBulkCopyColumnMapping("strNewValue", "strValue"));
                                        sqlBulk.BulkCopyTimeout = 999999;
                                        // write the data to destination table in SQL Server
                                        sqlBulk.WriteToServer(Dt);

                                        EventUpdateProgressStatus?.Invoke("Updating " + (item.TableName == "tblCustomers" ? SystemVariables.PL_NameCustomer : SystemVariables.PL_NameVendors) + " Details...");
                                        // Runs after the bulk copy, so the staged key and value
                                        // pairs are present when it executes; @IsCustomer is 0 for
                                        // tblCustomers and 1 for any other table.
                                        using (SqlCommand updatebCommand = new SqlCommand("UpdatePOPIDetails", connection))
                                        {
                                            updatebCommand.CommandTimeout = 999999;
                                            updatebCommand.CommandType = CommandType.StoredProcedure;

                                            if (item.TableName == "tblCustomers")
                                            { updatebCommand.Parameters.AddWithValue("@IsCustomer", 0); }
                                            else
                                            { updatebCommand.Parameters.AddWithValue("@IsCustomer", 1); }
                                            updatebCommand.ExecuteNonQuery();
                                        }
                                        using (SqlCommand updatebCommand = new SqlCommand("Truncate table tblUpdateBulkData", connection))
                                        {
                                            updatebCommand.CommandTimeout = 999999;
                                            updatebCommand.CommandType = CommandType.Text;
                                            updatebCommand.ExecuteNonQuery();
                                        }
                                    }
                                }

                                //Update Popi detail table
                                using (SqlCommand popiDetailsUpdate = new SqlCommand(string.Format("UPDATE {0} SET [FieldsCSV]= [FieldsCSV] +','+ '{1}', [IsEncrypted]=1 , [EncryptedOn]=GETDATE() WHERE [TableName]='{2}'", "tblPOPIDetails", item.FieldName, item.TableName), connection))
                                {
                                    // Recorded even when the query found no rows, so an empty
                                    // column still counts as done and a later call will not queue
                                    // it again.
                                    popiDetailsUpdate.CommandType = CommandType.Text;
                                    popiDetailsUpdate.ExecuteNonQuery();
                                }
                            }
                            connection.Close();
                        }

                        // Commits only after both tables are finished; the empty status that
                        // follows clears the listener's display.
                        scope.Complete();
                        EventUpdateProgressStatus?.Invoke("");
                    }
                    catch (Exception)
                    {
                        // Clears the status before rethrowing; the outer catch then clears it once
                        // more.
                        EventUpdateProgressStatus?.Invoke("");
                        throw;
                    }
                }
            }
            catch (Exception)
            {
                EventUpdateProgressStatus?.Invoke("");
                throw;
            }
        }
    }

    /// <summary>
    /// Describes one column to encrypt: the table, the column, an optional key column used to match
    /// rows when writing back, and an optional replacement key.
    /// </summary>
    public class POPIActTable
    {
        public string TableName { get; set; }
        public string FieldName { get; set; }
        /// <summary>
        /// When this is null or empty, EncyptOldData reads an empty string in its place and issues
        /// its UPDATE with no WHERE clause.
        /// </summary>
        public string PrimaryField { get; set; }
        /// <summary>
        /// When true, CustomeKey replaces the ownership key for this column; otherwise CustomeKey
        /// is ignored.
        /// </summary>
        public bool IsCustomeKey { get; set; }
        public string CustomeKey { get; set; }
    }
}
