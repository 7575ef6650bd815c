/*
 * Relays point-of-sale terminal setup operations: terminal records, their databases, sync data,
 * sync status and document numbers. Like the profile repository, each method tests
 * SharedConstants.IsApiAvail on every call. It then either sends a request under "TerminalSetup/"
 * through ServiceManager or calls the TerminalSetupService held in a readonly field. Entities
 * usually go into a POST body wrapped in an ArrayList, while ids and names go into the route.
 * Several methods are synchronous and block the caller in API mode; all of them catch exceptions
 * and rethrow them unchanged.
 */
using Palladium.BusinessService.PointOfSale;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities.PointOfSale;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.PointOfSale
{
    /// <summary>
    /// Retrieve terminal setups from database from TerminalSetupService.
    /// </summary>
    public class TerminalSetupDB
    {
        /// <summary>
        /// Set once by whichever constructor runs, and used only on the local path.
        /// </summary>
        readonly TerminalSetupService _terminalSetupService;

        /// <summary>
        /// Initial.
        /// </summary>
        public TerminalSetupDB()
        {
            _terminalSetupService = new TerminalSetupService();
        }

        /// <summary>
        /// A null or empty connection string falls back to the parameterless service, so new
        /// TerminalSetupDB("") behaves like new TerminalSetupDB(); any other value is handed to the
        /// service's own constructor.
        /// </summary>
        public TerminalSetupDB(string connectionString)
        {
            if (!String.IsNullOrEmpty(connectionString))
            {
                _terminalSetupService = new TerminalSetupService(connectionString);
            }
            else
            {
                _terminalSetupService = new TerminalSetupService();
            }
        }
        /// <summary>
        /// Get all TerminalSetup
        /// </summary>
        /// <returns>Returns all TerminalSetup.</returns>
        public async Task<IEnumerable<TerminalSetupEntity>> GetTerminalSetup()
        {
            try
            {
                // ToList reads the local result at once, so errors while reading surface inside
                // this try block.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TerminalSetupEntity>.GetResponseAsync("TerminalSetup/GetTerminalSetup")
                    : _terminalSetupService.GetTerminalSetups().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Add TerminalSetup.
        /// </summary>
        /// <returns>Returns Insert result.</returns>
        public async Task<int> AddTerminalSetup(TerminalSetupEntity terminalSetupEntity)
        {
            try
            {
                // Both paths yield an int. In API mode PostResponseAsyncInt posts the entity
                // itself as the body, rather than wrapping it in an ArrayList as the later POST
                // calls do.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TerminalSetupEntity>.PostResponseAsyncInt<TerminalSetupEntity>("TerminalSetup/AddTerminalSetup", terminalSetupEntity)
                    : _terminalSetupService.AddTerminalSetup(terminalSetupEntity);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get TerminalServerConfiguration.
        /// </summary>
        /// <returns>Retrns TerminalServerConfiguration Entity</returns>
        public async Task<TerminalServerConfiguration> GetTerminalServerConfiguration()
        {
            try
            {
                // The local configuration is read only when the API is not available.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TerminalServerConfiguration>.GetSingleResponseAsync("TerminalSetup/GetTerminalServerConfiguration")
                    : _terminalSetupService.GetTerminalServerConfiguration();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// In API mode the connection string becomes one route segment, escaped so that characters
        /// such as '\' or '/' in it stay within that segment.
        /// </summary>
        public async Task<string> DeleteTerminalSetup(int TerminalId, string connectionString)
        {
            try
            {
                // Example: TerminalId 4 and connection string "a/b" give
                // "TerminalSetup/DeleteTerminalSetup/4/a%2Fb", while the local path receives the
                // raw string. In API mode a null connection string makes Uri.EscapeDataString
                // throw ArgumentNullException, which the catch rethrows.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.DeleteResponseAsync("TerminalSetup/DeleteTerminalSetup/" + TerminalId + "/" + Uri.EscapeDataString(connectionString))
                    : _terminalSetupService.DeleteTerminalSetups(TerminalId,connectionString);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the bool from either path; no pending state is kept in this class.
        /// </summary>
        public async Task<bool> IsSyncInvoicePending()
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.GetResponseResultBoolAsync("TerminalSetup/IsSyncInvoicePending")
                    : _terminalSetupService.IsSyncInvoicePending();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<bool> CheckDatabaseExists(TerminalSetupEntity terminalSetupEntity)
        {
            try
            {
                // The entity is wrapped in a one-element ArrayList for the POST body, while the
                // local path takes the entity directly.
                var para = new ArrayList { terminalSetupEntity };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsyncBool<ArrayList>("TerminalSetup/CheckDatabaseExists", para)
                    : _terminalSetupService.CheckDatabaseExists(terminalSetupEntity);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Unlike the id-based DeleteTerminalSetup overloads, which go through DeleteResponseAsync,
        /// this method posts the whole entity in an ArrayList.
        /// </summary>
        public async Task<string> DeleteTerminalSetupDb(TerminalSetupEntity terminalSetupEntity)
        {
            try
            {
                var para = new ArrayList { terminalSetupEntity };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("TerminalSetup/DeleteTerminalSetupDb", para)
                    : _terminalSetupService.DeleteTerminalSetupDb(terminalSetupEntity);


            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// In API mode the number arrives through GetResponseResultIntAsync and is returned as is;
        /// nothing is incremented or reserved here.
        /// </summary>
        public async Task<int> GetNextTerminalId()
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.GetResponseResultIntAsync("TerminalSetup/GetNextTerminalId")
                    : _terminalSetupService.GetNextTerminalId();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// As with the other single-entity POST calls, the entity goes in a one-element ArrayList
        /// and the returned string is passed back unchanged.
        /// </summary>
        public async Task<string> CreateOfflinePOSDb(TerminalSetupEntity terminalSetupEntity)
        {
            try
            {
                var para = new ArrayList { terminalSetupEntity };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("TerminalSetup/CreateOfflinePOSDb", para)
                    : _terminalSetupService.CreateOfflinePOSDb(terminalSetupEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns a DataTable from either source; the local path runs synchronously inside the
        /// async method.
        /// </summary>
        public async Task<DataTable> SQLServerList()
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<DataTable>.GetSingleResponseAsync("TerminalSetup/SQLServerList")
                    : _terminalSetupService.SQLServerList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
       
        /// <summary>
        /// Synchronous in both modes; in API mode the caller waits on GetResponse.
        /// </summary>
        public IEnumerable<SyncDefaultDataTable> GetSyncDefaultDataTableNames()
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? ServiceManager<SyncDefaultDataTable>.GetResponse("TerminalSetup/GetSyncDefaultDataTableNames")
                    : _terminalSetupService.GetSyncDefaultDataTableNames();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
       
        /// <summary>
        /// syncDate defaults to null. The local call receives it together with tableType and the
        /// row range fromRow to toRow. In API mode tableName "Items" gives the route
        /// "TerminalSetup/GetSyncDefaultDataByTableName/Items".
        /// </summary>
        public DataTable GetSyncDefaultDataByTableName(string tableName, string tableType, int fromRow, int toRow, DateTime? syncDate=null)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? ServiceManager<DataTable>.GetSingleResponse("TerminalSetup/GetSyncDefaultDataByTableName/" + tableName)
                    : _terminalSetupService.GetSyncDefaultDataByTableName(tableName, tableType, fromRow, toRow,syncDate);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Overload that also takes the terminal entity; the single-argument synchronous overload
        /// below posts the DataTable itself as the body.
        /// </summary>
        public async Task<string> SyncDefaultDataMainServerToLocalServer(TerminalSetupEntity terminalSetupEntity, DataTable dataTable)
        {
            try
            {
                var para = new ArrayList { terminalSetupEntity };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("TerminalSetup/SyncDefaultDataMainServerToLocalServer", para)
                    : _terminalSetupService.SyncDefaultDataMainServerToLocalServer(terminalSetupEntity, dataTable);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Blocks the caller in API mode while PostResponse sends the DataTable directly, without
        /// wrapping it in an ArrayList.
        /// </summary>
        public string SyncDefaultDataMainServerToLocalServer(DataTable dataTable)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? ServiceManager<string>.PostResponse("TerminalSetup/SyncDefaultDataMainServerToLocalServer", dataTable)
                    : _terminalSetupService.SyncDefaultDataMainServerToLocalServer( dataTable);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
      
        /// <summary>
        /// Overload that takes a terminal entity; its ArrayList holds the entity, status, error
        /// message and sync time, in that order.
        /// </summary>
        public async Task<string> UpdatePOSSyncStatus(TerminalSetupEntity terminalSetupEntity, string status, string errorMessage, DateTime synDateTime, string tableName)
        {
            try
            {
                var para = new ArrayList { terminalSetupEntity, status, errorMessage, synDateTime };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("TerminalSetup/UpdatePOSSyncStatus", para)
                    : _terminalSetupService.UpdatePOSSyncStatus(terminalSetupEntity, status, errorMessage, synDateTime, tableName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Overload without an entity; its body holds status, errorMessage, synDateTime and
        /// tableName, in that order.
        /// </summary>
        public async Task<string> UpdatePOSSyncStatus(string status, string errorMessage, DateTime synDateTime, string tableName)
        {
            try
            {
                var para = new ArrayList { status, errorMessage, synDateTime, tableName };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("TerminalSetup/UpdatePOSSyncStatus", para)
                    : _terminalSetupService.UpdatePOSSyncStatus(status, errorMessage, synDateTime, tableName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the entity in a one-element ArrayList; the returned string is passed back without
        /// being interpreted.
        /// </summary>
        public async Task<string> AddServerConnectionString(TerminalSetupEntity terminalSetupEntity)
        {
            try
            {
                var para = new ArrayList { terminalSetupEntity };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("TerminalSetup/AddServerConnectionString", para)
                    : _terminalSetupService.AddServerConnectionString(terminalSetupEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Synchronous; returns one NextDocNumbersPosSalesEntity, either from GetSingleResponse or
        /// from the local service.
        /// </summary>
        public NextDocNumbersPosSalesEntity GetNextDocNumbersPosSales()
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? ServiceManager<NextDocNumbersPosSalesEntity>.GetSingleResponse("TerminalSetup/GetNextDocNumbersPosSales")
                    : _terminalSetupService.GetNextDocNumbersPosSales();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdateLastIDs(TerminalSetupEntity terminalSetupEntity,NextDocNumbersPosSalesEntity nextDocNumbersPosSalesEntity)
        {
            try
            {
                // Built with Add calls, the body holds the terminal entity first and the
                // document-number entity second. It is sent with PostResponseAsync, the same
                // helper ProfileDB.AddProfile uses, rather than PostResponseAsyncSingle.
                var para = new ArrayList();
                para.Add(terminalSetupEntity);
                para.Add(nextDocNumbersPosSalesEntity);
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsync<ArrayList>("TerminalSetup/UpdateLastIDs",para)
                    : _terminalSetupService.UpdateLastIDs(terminalSetupEntity,nextDocNumbersPosSalesEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public DateTime GetPOSSyncDate(string tableName)
        {
            try
            {
                // The API returns the date as a string, which is awaited synchronously with
                // GetAwaiter().GetResult(), so exceptions arrive unwrapped rather than as an
                // AggregateException. Convert.ToDateTime then parses the string using the current
                // culture. A null string yields DateTime.MinValue, and an unparsable one throws
                // FormatException.
                return SharedConstants.IsApiAvail
                    ? Convert.ToDateTime(ServiceManager<string>.GetResponseResultStringAsync("TerminalSetup/GetPOSSyncDate/" + tableName).GetAwaiter().GetResult())
                    : _terminalSetupService.GetPOSSyncDate(tableName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> RestorePOSDatabase(string path, TerminalSetupEntity terminalSetupEntity)
        {
            try
            {
                // The body is a one-element ArrayList holding the path string.
                var para = new ArrayList { path };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("TerminalSetup/RestorePOSDatabase", para)
                    : _terminalSetupService.RestorePOSDatabase(path,terminalSetupEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The entity is wrapped in a one-element ArrayList, as in CheckDatabaseExists.
        /// </summary>
        public async Task<string> POSTerminalCleanUp(TerminalSetupEntity terminalSetupEntity)
        {
            try
            {
                var para = new ArrayList { terminalSetupEntity };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsyncSingle<ArrayList>("TerminalSetup/POSTerminalCleanUp", para)
                    : _terminalSetupService.POSTerminalCleanUp(terminalSetupEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Overload without a connection string; the route ends at the id, so TerminalId 4 gives
        /// "TerminalSetup/DeleteTerminalSetup/4".
        /// </summary>
        public async Task<string> DeleteTerminalSetup(int TerminalId)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.DeleteResponseAsync("TerminalSetup/DeleteTerminalSetup/" + TerminalId)
                    : _terminalSetupService.DeleteTerminalSetups(TerminalId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdatePOSDrsStatusByTerminalId(int terminalId, int status)
        {
            try
            {
                // Route example: terminalId 9 gives
                // "TerminalSetup/UpdatePOSDrsStatusByTerminalId/9".
                return SharedConstants.IsApiAvail
                   ? await ServiceManager<string>.DeleteResponseAsync("TerminalSetup/UpdatePOSDrsStatusByTerminalId/" + terminalId)
                   : _terminalSetupService.UpdatePOSDrsStatusByTerminalId(terminalId, status);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
