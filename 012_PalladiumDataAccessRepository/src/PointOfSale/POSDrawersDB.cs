/*
 * Gives point-of-sale drawer screens one entry point for drawer, tender, terminal, deposit and
 * offline-sync data, and for drawer actions such as save, assign, unassign, cash out and close.
 * Every call reads SharedConstants.IsApiAvail at the moment it runs. When it is true the request
 * goes through ServiceManager to a web route; otherwise it goes to the POSDrawersService held in
 * the single readonly field. Because the flag is read per call, one instance can switch between
 * the remote and local paths during its life. Arguments are joined into routes as they are, with
 * no encoding, so a value containing '/' becomes extra route segments.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.PointOfSale;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;

namespace Palladium.DataAccess.Repository.PointOfSale
{
    public class POSDrawersDB
    {
        /// <summary>
        /// This is the local data path, set once by a constructor. It is used whenever a call takes
        /// the local branch, and GetOfflineDrawersData also uses it on every call.
        /// </summary>
        private readonly POSDrawersService _pOSDrawersService;
        public POSDrawersDB()
        {
            _pOSDrawersService = new POSDrawersService();
        }

        /// <summary>
        /// A null or empty connection string builds the service the same way as the parameterless
        /// constructor, so callers can pass an unset setting without checking it first.
        /// </summary>
        public POSDrawersDB(string connectionString)
        {
            if (!string.IsNullOrEmpty(connectionString))
            {
                _pOSDrawersService = new POSDrawersService(connectionString);
            }
            else
            {
                _pOSDrawersService = new POSDrawersService();
            }
        }

        /// <summary>
        /// Both branches return the full drawer list. The catch rethrows the caught exception, so
        /// an HTTP or database failure reaches the caller with its original type.
        /// </summary>
        public async Task<IEnumerable<POSDrawersEntity>> GetPOSDrawers()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<POSDrawersEntity>.GetResponseAsync("POSDrawers/GetPOSDrawers") : _pOSDrawersService.GetPOSDrawers();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This differs from GetPOSDrawers by element type: it returns POSDrawerEntity records from
        /// the GetAllPOSDrawerData route rather than POSDrawersEntity.
        /// </summary>
        public async Task<IEnumerable<POSDrawerEntity>> GetAllPOSDrawerData()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<POSDrawerEntity>.GetResponseAsync("POSDrawers/GetAllPOSDrawerData") : _pOSDrawersService.GetAllPOSDrawerData();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetAllTenderTypesName()
        {
            try
            {
                // This route uses the POSDrawer prefix, not POSDrawers. Routes in this class mix
                // the two, so copy the prefix exactly when adding or changing a call.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("POSDrawer/GetAllTenderTypesName") : _pOSDrawersService.GetAllTenderTypesName();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetAllDepartments()
        {
            try
            {
                // Departments come from a Common route on the API path, but the local path still
                // goes through the drawer service.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("Common/GetAllDepartments") : _pOSDrawersService.GetAllDepartments();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<POSDrawerGroupEntity>> GetAllDrawerGroups(string userName)
        {
            try
            {
                // The local result is turned into a list inside the try. If the service returns a
                // lazy sequence, its query runs here, and any error surfaces from this method
                // rather than later when the caller enumerates.
                return SharedConstants.IsApiAvail ? await ServiceManager<POSDrawerGroupEntity>.GetResponseAsync("POSDrawerGroups/GetAllDrawerGroups/" + userName) : _pOSDrawersService.GetAllDrawerGroups(userName).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<CoOptEntity> GetSalesPersonDepartment()
        {
            try
            {
                // Takes no argument on either path and returns one entity through the
                // single-response call on a FreehandQuotes route.
                return SharedConstants.IsApiAvail ? await ServiceManager<CoOptEntity>.GetSingleResponseAsync("FreehandQuotes/GetSalesPersonDepartment") : _pOSDrawersService.GetSalesPersonDepartment();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<GetPOSDrsLocationsEntity>> GetPOSDrsLocations(string userName)
        {
            try
            {
                // Both branches use userName. The API route carries the user as its last segment.
                return SharedConstants.IsApiAvail ? await ServiceManager<GetPOSDrsLocationsEntity>.GetResponseAsync("POSDrawer/GetPOSDrsLocations/" + userName) : _pOSDrawersService.GetPOSDrsLocations(userName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SavePOSDrawerData(POSDrawerEntity pOSDrEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("POSDrawer/SavePOSDrawerData/" + pOSDrEntity) : _pOSDrawersService.SavePOSDrawerData(pOSDrEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdatePOSDrawerData(POSDrawerEntity pOSDrEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("POSDrawer/UpdatePOSDrawerData/" + pOSDrEntity) : _pOSDrawersService.UpdatePOSDrawerData(pOSDrEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<POSDrTenderTypesEntity>> GetPOSDrTenderTypesByDrawerName(string drawerName)
        {
            try
            {
                // The drawer name goes to the local service and into the API route, so both
                // branches filter by drawer.
                return SharedConstants.IsApiAvail ? await ServiceManager<POSDrTenderTypesEntity>.GetResponseAsync("POSDrawer/GetPOSDrTenderTypesByDrawerName/" + drawerName) : _pOSDrawersService.GetPOSDrTenderTypesByDrawerName(drawerName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<POSDrawerEntity> GetPOSDrByDrName(string drawerName)
        {
            try
            {
                // For example, drawerName D1 requests POSDrawer/GetPOSDrByDrName/D1 and expects
                // one POSDrawerEntity back rather than a list.
                return SharedConstants.IsApiAvail ? await ServiceManager<POSDrawerEntity>.GetSingleResponseAsync("POSDrawer/GetPOSDrByDrName/" + drawerName) : _pOSDrawersService.GetPOSDrByDrName(drawerName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeletePOSDrawer(string drawerName)
        {
            try
            {
                // The API branch posts drawerName as the body instead of putting it in the route.
                // It calls PostResponse without awaiting, so on that path the method finishes
                // synchronously and returns an already completed task.
                return SharedConstants.IsApiAvail ? ServiceManager<string>.PostResponse("POSDrawers/DeletePOSDrawer", drawerName) : _pOSDrawersService.DeletePOSDrawer(drawerName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<CustomerCenterEntity> GetProfitCentersByCenterId(Guid centerID)
        {
            try
            {
                // The Guid goes into the route in its default hyphenated form of 32 hex digits in
                // five groups, which the route must accept as written.
                return SharedConstants.IsApiAvail ? await ServiceManager<CustomerCenterEntity>.GetSingleResponseAsync("POSDrawer/GetProfitCentersByCenterId/" + centerID) : _pOSDrawersService.GetProfitCentersByCenterId(centerID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UnassignDrawer(string drawerName, string userName)
        {
            try
            {
                // The segment order is drawer, then user. For example, drawer D1 and user clerk1
                // give POSDrawers/UnassignDrawer/D1/clerk1. Swapping the arguments would send each
                // value into the other's slot.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("POSDrawers/UnassignDrawer/" + drawerName + "/" + userName) : _pOSDrawersService.UnassignDrawer(drawerName, userName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> CashOutDrawer(string drawerName)
        {
            try
            {
                // As in DeletePOSDrawer, the drawer name is posted as the body through the
                // non-awaited PostResponse, and only the local path receives it as a method
                // argument.
                return SharedConstants.IsApiAvail ? ServiceManager<string>.PostResponse("POSDrawers/CashOutDrawer", drawerName) : _pOSDrawersService.CashOutDrawer(drawerName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetPEDIdByTenderType(string tenderType)
        {
            try
            {
                // Looks up by tender type name and returns the identifier as a string on both
                // paths, so any numeric handling is left to the caller.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("POSDrawer/GetPEDIdByTenderType/" + tenderType) : _pOSDrawersService.GetPEDIdByTenderType(tenderType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetPOSAssignUsers(string drawerName)
        {
            try
            {
                // The local list is materialized here, as in GetAllDrawerGroups, so service errors
                // surface inside this try.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("POSDrawers/GetPOSAssignUsers/" + drawerName) : _pOSDrawersService.GetPOSAssignUsers(drawerName).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TerminalSetupEntity>> GetTerminalIds()
        {
            try
            {
                // GetTerminalIds and GetPOSDrsTerminalIds hit different routes and service methods
                // but return the same TerminalSetupEntity type, so callers can't tell the two
                // sources apart by type.
                return SharedConstants.IsApiAvail ? await ServiceManager<TerminalSetupEntity>.GetResponseAsync("POSDrawers/GetTerminalIds") : _pOSDrawersService.GetTerminalIds().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TerminalSetupEntity>> GetPOSDrsTerminalIds()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<TerminalSetupEntity>.GetResponseAsync("POSDrawers/GetPOSDrsTerminalIds") : _pOSDrawersService.GetPOSDrsTerminalIds().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ProfileEntity>> GetProfileItems()
        {
            try
            {
                // The API route is named GetProfileItems, but the local call is
                // GetPOSDrsProfileItems. Keep both in step when changing either.
                return SharedConstants.IsApiAvail ? await ServiceManager<ProfileEntity>.GetResponseAsync("POSDrawers/GetProfileItems") : _pOSDrawersService.GetPOSDrsProfileItems().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TenderTypesEntity>> GetPOSDrsAssignAllocation(string drawerName)
        {
            try
            {
                // Both branches return tender types filtered by drawerName.
                return SharedConstants.IsApiAvail ? await ServiceManager<TenderTypesEntity>.GetResponseAsync("POSDrawers/GetPOSDrsAssignAllocation/" + drawerName) : _pOSDrawersService.GetPOSDrsAssignAllocation(drawerName).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SavePOSDrawerAssign(POSDrawerAssignHelper pOSDrawerAssignHelper)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("POSDrawer/SavePOSDrawerAssign/" + pOSDrawerAssignHelper) : _pOSDrawersService.SavePOSDrawerAssign(pOSDrawerAssignHelper);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetAccountDesc(string accountNumber)
        {
            // Unlike most methods here this has no try/catch, so a failure from either path
            // propagates directly. The API path reads a plain string from a Sales route.
            return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseString("Sales/GetAccountDesc/" + accountNumber) : _pOSDrawersService.GetAccountDesc(accountNumber);
        }

        public async Task<POSDrawersEntity> GetPOSDrawersForStats(string drawerName)
        {
            try
            {
                // Returns one POSDrawersEntity for the named drawer, unlike GetPOSDrawers, which
                // returns every drawer.
                return SharedConstants.IsApiAvail ? await ServiceManager<POSDrawersEntity>.GetSingleResponseAsync("POSDrawers/GetPOSDrawersForStats/" + drawerName) : _pOSDrawersService.GetPOSDrawersForStats(drawerName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<POSDrsSplitPmtEntity>> GetPOSDrsSplitPmtData(string drawerName)
        {
            try
            {
                // Split payment rows are filtered by drawer name on both paths; the name is the
                // last route segment.
                return SharedConstants.IsApiAvail ? await ServiceManager<POSDrsSplitPmtEntity>.GetResponseAsync("POSDrawers/GetPOSDrsSplitPmtData/" + drawerName) : _pOSDrawersService.GetPOSDrsSplitPmtData(drawerName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<DepositSlipsDEntity>> GetAllDepositSlipsD()
        {
            try
            {
                // Takes no filter on either path, so every deposit slip detail row is returned and
                // the local result is materialized inside the try.
                return SharedConstants.IsApiAvail ? await ServiceManager<DepositSlipsDEntity>.GetResponseAsync("POSDrawers/GetAllDepositSlipsD") : _pOSDrawersService.GetAllDepositSlipsD().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> CloseDrawer(POSCloseDrawerHelperEntity pOSCloseDrawerHelperEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("POSDrawers/CloseDrawer/" + pOSCloseDrawerHelperEntity) : _pOSDrawersService.CloseDrawer(pOSCloseDrawerHelperEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SaveOfflineDrawerData(string drawerHelper, int drawerActionType)
        {
            try
            {
                // drawerActionType is written into the route as its decimal text. For example,
                // helper H and type 2 give POSDrawer/SaveOfflineDrawerData/H/2. The helper string
                // goes into the path as it is.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("POSDrawer/SaveOfflineDrawerData/" + drawerHelper + "/" + drawerActionType) : _pOSDrawersService.SaveOfflineDrawerData(drawerHelper, drawerActionType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Synchronous, unlike the surrounding methods, and the API route sits under POSDashboard
        /// rather than a drawer prefix.
        /// </summary>
        public IEnumerable<OfflineDrawersDTEntity> GetOfflineDrawersData()
        {
            try
            {
                // This local query runs before the flag is checked, so it executes on both paths.
                // Its result is returned only when IsApiAvail is false; when the flag is true, the
                // API result is returned in its place.
                var offlineDrawersDtData = _pOSDrawersService.GetOfflineDrawersData();
                // The API branch calls the GetOfflineDrawersData route and maps the result to
                // OfflineDrawersDTEntity.
                return !SharedConstants.IsApiAvail ? offlineDrawersDtData : ServiceManager<OfflineDrawersDTEntity>.GetResponse("POSDashboard/GetOfflineDrawersData");
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TenderTypesEntity>> GetTenderTypes()
        {
            // Declared async with no await, so both branches run synchronously and the result is
            // wrapped in a completed task. An exception from either branch is stored in the
            // returned task instead of being thrown at the call.
            return SharedConstants.IsApiAvail ? ServiceManager<TenderTypesEntity>.GetResponse("Common/GetTenderTypes") : _pOSDrawersService.GetTenderTypes();
        }

        public async Task<string> UpdateOfflineDrawersDTSyncStatus(int status, int id, string errorMessage)
        {
            // The API list carries status first, then id. errorMessage is passed only to the local
            // service.
            var offlineReceiptDtParams = new ArrayList { status, id };
            return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncSingle("POSDashboard/UpdateOfflineDrawersDTSyncStatus", offlineReceiptDtParams) : _pOSDrawersService.UpdateOfflineDrawersDTSyncStatus(status, id, errorMessage);
        }

        public async Task<string> UpdateOfflineDrawersDTSyncError(int id, string syncError, int syncErrorCode, string syncDrawerName, int syncErrorType, bool requiredAdminAction, string displayErrorMessage)
        {
            // The API receives all error details, and it goes to the
            // UpdateOfflineDrawersDTSyncError route, the same as the local path.
            var offlineReceiptDtParams = new ArrayList { id, syncError, syncErrorCode, syncDrawerName, syncErrorType, requiredAdminAction, displayErrorMessage };
            // The list order is id, syncError, syncErrorCode, syncDrawerName, syncErrorType,
            // requiredAdminAction, displayErrorMessage, the same order as the local call's
            // arguments. Reordering one side alone would mismatch the fields.
            return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncSingle("POSDashboard/UpdateOfflineDrawersDTSyncError", offlineReceiptDtParams) : _pOSDrawersService.UpdateOfflineDrawersDTSyncError(id, syncError, syncErrorCode, syncDrawerName, syncErrorType, requiredAdminAction, displayErrorMessage);
        }

        public async Task<string> UpdatePOSDrsStatusAndTerminal(POSDrsStatusHelperEnity pOSDrsStatusHelperEnity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/UpdatePOSDrsStatusAndTerminal") : _pOSDrawersService.UpdatePOSDrsStatusAndTerminal(pOSDrsStatusHelperEnity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Convert.ToDecimal with InvariantCulture reads '.' as the decimal point whatever the
        /// machine locale, and a null string becomes 0. A comma counts as a group separator, so
        /// 1,250.00 becomes 1250. Text that is not a number raises FormatException, which the catch
        /// rethrows.
        /// </summary>
        public async Task<decimal> GetCashDropForTenderType(string cashTenderName, string drawerName)
        {
            try
            {
                // The API value is read as a string and then converted to decimal, so any fraction
                // is kept on that path. For example, a cash drop of 12.50 comes back as 12.50.
                // The local path returns a full decimal.
                return SharedConstants.IsApiAvail ? Convert.ToDecimal(await ServiceManager<string>.GetResponseResultStringAsync("POSDashboard/GetCashDropForTenderType/" + cashTenderName + "/" + drawerName), CultureInfo.InvariantCulture) : _pOSDrawersService.GetCashDropForTenderType(cashTenderName, drawerName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
