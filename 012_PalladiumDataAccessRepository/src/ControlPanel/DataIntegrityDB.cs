/*
 * Gives the control panel's data integrity checks one asynchronous entry point per query, and each
 * one picks, at call time, between a remote API and the in-process DataIntegrityService. Every
 * method reads SharedConstants.IsApiAvail. When it is true the request goes through ServiceManager
 * to a route under DataIntegrity/, and otherwise the matching method on the service in
 * _dataIntegrityService runs directly. Results are entity lists, single decimals, ints, a bool or
 * a string, and FixInventory is the one call that sends data instead of reading it. The methods
 * share only that service instance and the global flag, so they can be called in any order.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.BusinessService.ControlPanel;
using System.Collections;
using Palladium.Common;
using System.Threading.Tasks;
using Palladium.Common.Services;
using Palladium.Common.Helpers;

#endregion

namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// Holds no cached results, so every call queries either the API or the local service afresh.
    /// </summary>
    public class DataIntegrityDB
    {
        #region Fields

        /// <summary>
        /// Created once per DataIntegrityDB instance and used only on the local branch; while the
        /// API flag is set it is constructed but never called.
        /// </summary>
        readonly DataIntegrityService _dataIntegrityService;

        #endregion
        #region Constructors
        public DataIntegrityDB()
        {
            // Built eagerly, so constructing this repository always constructs a
            // DataIntegrityService, even if every later call goes to the API.
            this._dataIntegrityService = new DataIntegrityService();
        }
        #endregion

        #region Method

        #region Public Methods
        /// <summary>
        /// Returns all accounts; the API route is DataIntegrity/GetAllAccounts, whose name differs
        /// from this method's, which matters when tracing a call to its endpoint.
        /// </summary>
        public async Task<IEnumerable<Entities.AccountEntity>> GetAccountList()
        {
            try
            {
                IEnumerable<Entities.AccountEntity> acctEntity;
                // The flag is read on every call rather than once in the constructor, so changing
                // SharedConstants.IsApiAvail at run time redirects the next call of any method
                // here.
                if (SharedConstants.IsApiAvail)
                {
                    acctEntity = await
                        ServiceManager<Entities.AccountEntity>.GetResponseAsync("DataIntegrity/GetAllAccounts");
                }
                else
                {
                    // ToList enumerates the service's result now, inside the try block, so a
                    // failure while reading surfaces from this method rather than later when the
                    // caller enumerates. No await is reached on this branch, so the async method
                    // completes synchronously on the caller's thread.
                    acctEntity = _dataIntegrityService.GetAllAccounts().ToList();
                }

                return acctEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Fetches inventory summary rows, either from the HTTP response or as a list built locally
        /// from the service.
        /// </summary>
        public async Task<IEnumerable<Entities.InvSummaryEntity>> GetAccountSummary()
        {
            try
            {
                IEnumerable<Entities.InvSummaryEntity> enties;
                if (SharedConstants.IsApiAvail)
                {
                    enties = await ServiceManager<Entities.InvSummaryEntity>.GetResponseAsync("DataIntegrity/GetAccountSummary");
                }
                else
                {
                    enties = _dataIntegrityService.GetAccountSummary().ToList();
                }

                return enties;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }


        /// <summary>
        /// Returns one decimal from DataIntegrity/GetOpenRecInv; the API branch reads a single
        /// value through ServiceManager's decimal helper, not a collection.
        /// </summary>
        public async Task<decimal> GetOpenRecInv()
        {
            try
            {

                decimal decimalEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // ServiceManager<InvSummaryEntity> is used for all the decimal, int and bool
                    // calls in this class; which result type is read depends on the
                    // GetResponseResult...Async helper called.
                    decimalEntity = await
                        ServiceManager<Entities.InvSummaryEntity>.GetResponseResultDecimalAsync("DataIntegrity/GetOpenRecInv");
                }
                else
                {
                    decimalEntity = _dataIntegrityService.GetOpenRecInv();
                }


                return decimalEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Companion to GetOpenRecInv with its own route and service method; the two decimals are
        /// returned separately and nothing here combines or compares them.
        /// </summary>
        public async Task<decimal> GetOpenRecInvSeparate()
        {
            try
            {
                decimal decimalEntity;
                if (SharedConstants.IsApiAvail)
                {
                    decimalEntity = await
                       ServiceManager<Entities.InvSummaryEntity>.GetResponseResultDecimalAsync("DataIntegrity/GetOpenRecInvSeparate");
                }
                else
                {
                    decimalEntity = _dataIntegrityService.GetOpenRecInvSeparate();
                }


                return decimalEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Decimal from DataIntegrity/GetSalesDeposite; the route string keeps this spelling and
        /// has to match the endpoint name exactly.
        /// </summary>
        public async Task<decimal> GetSalesDeposite()
        {
            try
            {
                decimal decimalEntity;
                if (SharedConstants.IsApiAvail)
                {
                    decimalEntity = await
                        ServiceManager<Entities.InvSummaryEntity>.GetResponseResultDecimalAsync("DataIntegrity/GetSalesDeposite");
                }
                else
                {
                    decimalEntity = _dataIntegrityService.GetSalesDeposite();
                }


                return decimalEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Decimal from DataIntegrity/GetOpenPayInv, with the same structure as the receivable
        /// totals above.
        /// </summary>
        public async Task<decimal> GetOpenPayInv()
        {
            try
            {
                decimal decimalEntity;
                if (SharedConstants.IsApiAvail)
                {
                    decimalEntity = await
                        ServiceManager<Entities.InvSummaryEntity>.GetResponseResultDecimalAsync("DataIntegrity/GetOpenPayInv");
                }
                else
                {
                    decimalEntity = _dataIntegrityService.GetOpenPayInv();
                }


                return decimalEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Separate counterpart of GetOpenPayInv, reached through its own route and service method.
        /// </summary>
        public async Task<decimal> GetOpenPayInvSeparate()
        {
            try
            {
                decimal decimalEntity;
                if (SharedConstants.IsApiAvail)
                {
                    decimalEntity = await
                        ServiceManager<Entities.InvSummaryEntity>.GetResponseResultDecimalAsync("DataIntegrity/GetOpenPayInvSeparate");
                }
                else
                {
                    decimalEntity = _dataIntegrityService.GetOpenPayInvSeparate();
                }


                return decimalEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Decimal from DataIntegrity/GetPurchasePrepayments or from the service method of the same
        /// name.
        /// </summary>
        public async Task<decimal> GetPurchasePrepayments()
        {
            try
            {
                decimal decimalEntity;
                if (SharedConstants.IsApiAvail)
                {
                    decimalEntity = await
                        ServiceManager<Entities.InvSummaryEntity>.GetResponseResultDecimalAsync("DataIntegrity/GetPurchasePrepayments");
                }
                else
                {
                    decimalEntity = _dataIntegrityService.GetPurchasePrepayments();
                }


                return decimalEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Returns AccountWithLY rows; this method and GetAccountWithJournalVariance share the
        /// entity type but use different routes and service methods.
        /// </summary>
        public async Task<IEnumerable<Entities.AccountWithLY>> GetAccountWithLYBal()
        {
            try
            {
                IEnumerable<Entities.AccountWithLY> acctEntity;
                if (SharedConstants.IsApiAvail)
                {
                    acctEntity = await
                        ServiceManager<Entities.AccountWithLY>.GetResponseAsync("DataIntegrity/GetAccountWithLYBal");
                }
                else
                {
                    acctEntity = _dataIntegrityService.GetAccountWithLYBal().ToList();
                }

                return acctEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Same shape as GetAccountWithLYBal, so a caller can handle both results alike even though
        /// the rows come from a different query.
        /// </summary>
        public async Task<IEnumerable<Entities.AccountWithLY>> GetAccountWithJournalVariance()
        {
            try
            {
                IEnumerable<Entities.AccountWithLY> acctEntity;
                if (SharedConstants.IsApiAvail)
                {
                    acctEntity = await
                        ServiceManager<Entities.AccountWithLY>.GetResponseAsync("DataIntegrity/GetAccountWithJournalVariance");
                }
                else
                {
                    acctEntity = _dataIntegrityService.GetAccountWithJournalVariance().ToList();
                }

                return acctEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }


        /// <summary>
        /// Returns SerialTrackingEntity rows; the list from either branch may be empty, and nothing
        /// here treats that case specially.
        /// </summary>
        public async Task<IEnumerable<Entities.SerialTrackingEntity>> GetDuplicateStatusMove()
        {
            try
            {
                IEnumerable<Entities.SerialTrackingEntity> acctEntity;
                if (SharedConstants.IsApiAvail)
                {
                    acctEntity = await
                        ServiceManager<Entities.SerialTrackingEntity>.GetResponseAsync("DataIntegrity/GetDuplicateStatusMove");
                }
                else
                {
                    acctEntity = _dataIntegrityService.GetDuplicateStatusMove().ToList();
                }

                return acctEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// One of three SerialTrackingEntity queries, with GetDuplicateStatusMove and
        /// GetQuantityVariance, that differ only in route and service method.
        /// </summary>
        public async Task<IEnumerable<Entities.SerialTrackingEntity>> GetLocationVariance()
        {
            try
            {
                IEnumerable<Entities.SerialTrackingEntity> acctEntity;
                if (SharedConstants.IsApiAvail)
                {
                    acctEntity = await
                        ServiceManager<Entities.SerialTrackingEntity>.GetResponseAsync("DataIntegrity/GetLocationVariance");
                }
                else
                {
                    acctEntity = _dataIntegrityService.GetLocationVariance().ToList();
                }

                return acctEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Third SerialTrackingEntity query, routed to DataIntegrity/GetQuantityVariance or the
        /// service's method of that name.
        /// </summary>
        public async Task<IEnumerable<Entities.SerialTrackingEntity>> GetQuantityVariance()
        {
            try
            {
                IEnumerable<Entities.SerialTrackingEntity> acctEntity;
                if (SharedConstants.IsApiAvail)
                {
                    acctEntity = await
                        ServiceManager<Entities.SerialTrackingEntity>.GetResponseAsync("DataIntegrity/GetQuantityVariance");
                }
                else
                {
                    acctEntity = _dataIntegrityService.GetQuantityVariance().ToList();
                }

                return acctEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Yields a single bool through ServiceManager's bool helper or from the service directly,
        /// and passes it on without interpreting it.
        /// </summary>
        public async Task<bool> GetNegInvMovingAvg()
        {
            try
            {
                bool val;
                if (SharedConstants.IsApiAvail)
                {
                    val = await ServiceManager<Entities.InvSummaryEntity>.GetResponseResultBoolAsync("DataIntegrity/GetNegInvMovingAvg");
                }
                else
                {
                    val = _dataIntegrityService.GetNegInvMovingAvg();
                }

                return val;

            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Returns an int count, read with the int helper on the API branch or taken from the
        /// service's count locally.
        /// </summary>
        public async Task<int> GetUnbalancedInvCount()
        {
            try
            {
                int val;
                if (SharedConstants.IsApiAvail)
                {
                    val = await ServiceManager<Entities.InvSummaryEntity>.GetResponseResultIntAsync("DataIntegrity/GetUnbalancedInvCount");
                }
                else
                {
                    val = _dataIntegrityService.GetUnbalancedInvCount();
                }

                return val;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Returns InvEntity rows; the local branch materialises them with ToList, like most
        /// collection methods here.
        /// </summary>
        public async Task<IEnumerable<Entities.InvEntity>> GetInvEntity()
        {
            try
            {
                IEnumerable<Entities.InvEntity> invEntity;
                if (SharedConstants.IsApiAvail)
                {
                    invEntity = await
                        ServiceManager<Entities.InvEntity>.GetResponseAsync("DataIntegrity/GetInvEntity");
                }
                else
                {
                    invEntity = _dataIntegrityService.GetInvEntity().ToList();
                }

                return invEntity;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Int count from DataIntegrity/GetOrphanedValuesCount, following the same pattern as
        /// GetUnbalancedInvCount.
        /// </summary>
        public async Task<int> GetOrphanedValuesCount()
        {
            try
            {
                int val;
                if (SharedConstants.IsApiAvail)
                {
                    val = await ServiceManager<Entities.InvSummaryEntity>.GetResponseResultIntAsync("DataIntegrity/GetOrphanedValuesCount");
                }
                else
                {
                    val = _dataIntegrityService.GetOrphanedValuesCount();
                }

                return val;

            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Int count from DataIntegrity/GetInvTrackingDataCount or from the service.
        /// </summary>
        public async Task<int> GetInvTrackingDataCount()
        {
            try
            {
                int val;
                if (SharedConstants.IsApiAvail)
                {
                    val = await ServiceManager<Entities.InvSummaryEntity>.GetResponseResultIntAsync("DataIntegrity/GetInvTrackingDataCount");
                }
                else
                {
                    val = _dataIntegrityService.GetInvTrackingDataCount();
                }

                return val;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Returns a string from the string helper or from the service, passed to the caller
        /// unchanged.
        /// </summary>
        public async Task<string> GetConnection()
        {

            try
            {
                string val;
                if (SharedConstants.IsApiAvail)
                {
                    val = await ServiceManager<Entities.InvSummaryEntity>.GetResponseResultStringAsync("DataIntegrity/GetConnection");

                }
                else
                {
                    val = _dataIntegrityService.GetConnection();
                }

                return val;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }
        /// <summary>
        /// The only method in this class that sends data: it hands an inventory summary list and a
        /// GL entry helper to the fix operation and returns the resulting string.
        /// </summary>
        public async Task<string> FixInventory(List<Entities.InvSummaryEntity> inventorySummaryEntities, Entities.GLEntryHelperEntity glHelper)
        {
            try
            {
                // Built before the flag is checked, so it exists on both branches but is used only
                // as the POST body. Being untyped, the body tells the two arguments apart only by
                // position: the list at index 0 and glHelper at index 1.
                var objs = new ArrayList { inventorySummaryEntities, glHelper };

                string val;
                if (SharedConstants.IsApiAvail)
                {
                    val = await
                        ServiceManager<Entities.InvSummaryEntity>.PostResponseAsync("DataIntegrity/FixInventory",objs);
                }
                else
                {
                    // Locally the arguments go straight to the service as separate parameters, and
                    // the ArrayList is not used.
                    val = _dataIntegrityService.FixInventory(inventorySummaryEntities, glHelper);
                }

                return val;
            }
            catch (Exception exe)
            {

                throw exe;
            }

        }
        /// <summary>
        /// Lists the locations used by the integrity check.
        /// </summary>
        public async Task<IEnumerable<Entities.InvExtBinEntity>> GetCheckIntegrityLocations()
        {
            try
            {
                IEnumerable<Entities.InvExtBinEntity> val;
                if (SharedConstants.IsApiAvail)
                {
                    val = await
                        ServiceManager<Entities.InvExtBinEntity>.GetResponseAsync("DataIntegrity/GetCheckIntegrityLocations");
                }
                else
                {
                    // Unlike most collection methods here, this local branch does not call ToList,
                    // so the caller gets whatever enumerable the service returns, and any deferred
                    // work in it runs when the caller enumerates.
                    val = _dataIntegrityService.GetCheckIntegrityLocations();
                }
              
                return val;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Returns bin entries for one location, taken from the route or from the service with that
        /// location.
        /// </summary>
        public async Task<IEnumerable<Entities.InvExtBinEntity>> GetCheckIntegrityBinLocations(string location)
        {
            try
            {
                IEnumerable<Entities.InvExtBinEntity> val;
                if (SharedConstants.IsApiAvail)
                {
                    // location becomes the last route segment by plain concatenation, with no
                    // encoding here: "A1" yields DataIntegrity/GetCheckIntegrityBinLocations/A1,
                    // and a null location yields a route that ends in a slash.
                    val = await
                        ServiceManager<Entities.InvExtBinEntity>.GetResponseAsync("DataIntegrity/GetCheckIntegrityBinLocations/" + location);
                }
                else
                {
                    val = _dataIntegrityService.GetCheckIntegrityBinLocations(location).ToList();
                }

                return val;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// Returns the items held in one bin, identified by its numeric id.
        /// </summary>
        public async Task<IEnumerable<Entities.InvExtBinEntity>> GetCheckIntegrityBinLocationsItems(long binId)
        {
            try
            {
                IEnumerable<Entities.InvExtBinEntity> val;
                if (SharedConstants.IsApiAvail)
                {
                    // binId is appended the same way through string concatenation, so binId 42
                    // yields DataIntegrity/GetCheckIntegrityBinLocationsItems/42.
                    val = await
                        ServiceManager<Entities.InvExtBinEntity>.GetResponseAsync("DataIntegrity/GetCheckIntegrityBinLocationsItems/"+ binId);
                }
                else
                {
                    val = _dataIntegrityService.GetCheckIntegrityBinLocationsItems(binId).ToList();
                }

                return val;
            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        #endregion

        #endregion

    }

}
