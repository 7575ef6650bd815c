/*
 * Supplies the workshop job history report with its filter lists (customers, serviceable items,
 * owners) and its report rows, choosing a data source on every call. Each method reads
 * SharedConstants.IsApiAvail when it runs: if true, it packs its arguments into an ArrayList and
 * posts them through ServiceManager. Otherwise it passes the same arguments to the
 * WSJobHistoryService created in the constructor. That service instance is the only state the
 * methods share, and any exception reaches the caller unchanged.
 */
using System.Collections;
using Palladium.BusinessService.Workshop;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Workshop
{
    /// <summary>
    /// Fetches Histor JOb Report data
    /// </summary>
    public class WSJobHistoryDB
    {
        /// <summary>
        /// Created once per instance and used only when the API flag is false.
        /// </summary>
        private WSJobHistoryService _wsJobHistoryService;
        /// <summary>
        /// Default Constructor
        /// </summary>
        public WSJobHistoryDB()
        {
            _wsJobHistoryService = new WSJobHistoryService();
        }

        /// <summary>
        /// LoadCustomers used to get the CustomerEntity details
        /// </summary>
        /// <returns>returns list of CustomerEntity object</returns>
        public async Task<IEnumerable<CustomerEntity>> LoadCustomers(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                // The ArrayList holds values by position only, in parameter order: search flag,
                // search text, inactive flag.
                ArrayList arrList = new ArrayList { isCheckedSearch, searchText, isInactive };

                // The flag is read on every call, so a change between calls switches the source
                // without a new instance.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CustomerEntity>.PostResponseAsyncEntity("JobProfitabilityReport/LoadCustomers", arrList);
                }
                else
                {

                    return _wsJobHistoryService.LoadCustomers(isCheckedSearch, searchText, isInactive);
                }
            }
            catch
            {
                // A bare throw rethrows with the original stack trace, so this catch adds no
                // handling of its own.
                throw;
            }
        }


        /// <summary>
        /// LoadServiceableItems used to get the ServiceableItemsEntity details
        /// </summary>
        /// <returns>returns list of ServiceableItemsEntity object</returns>
        public async Task<IEnumerable<ServiceableItemsEntity>> LoadServiceableItems(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                ArrayList arrList = new ArrayList { isCheckedSearch, searchText, isInactive };


                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ServiceableItemsEntity>.PostResponseAsyncEntity("JobTemplateListReport/LoadJobTempleteList", arrList);
                }
                else
                {
                    return _wsJobHistoryService.LoadServiceableItems(isCheckedSearch, searchText, isInactive);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// LoadOwners used to get the OwnerEntity details
        /// </summary>
        /// <returns>returns list of OwnerEntity object</returns>
        public async Task<IEnumerable<OwnerEntity>> LoadOwners(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                // Same three positions as the other lookups, so all three filter lists take the
                // same payload shape.
                ArrayList arrList = new ArrayList { isCheckedSearch, searchText, isInactive };

                if (SharedConstants.IsApiAvail)
                {
                    // Owners use the LoadOwners API route, matching the local LoadOwners call.
                    return await ServiceManager<OwnerEntity>.PostResponseAsyncEntity("JobProfitabilityReport/LoadOwners", arrList);
                }
                else
                {
                    return  _wsJobHistoryService.LoadOwners(isCheckedSearch, searchText, isInactive);
                }
               
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// GetJobHistoryReportData used to get the WSJobHistoryReportEntity details
        /// </summary>
        /// <returns>returns list of WSJobHistoryReportEntity object</returns>
        public async Task<IEnumerable<WSJobHistoryReportEntity>> GetJobHistoryReportData(string customerOwnerList, string serviceableItemList, DateTime startDate, DateTime finishDate, bool isCheckedSummary, bool IsOwner = false)
        {
            try
            {

                // Only the posted payload converts the dates with
                // CommonFunctions.ConvertToUniversalDateFormat. Its six positions are owner or
                // customer list, item list, start, finish, summary flag and owner flag.
                ArrayList arrList = new ArrayList
                {
                    customerOwnerList,serviceableItemList, CommonFunctions.ConvertToUniversalDateFormat(startDate), CommonFunctions.ConvertToUniversalDateFormat(finishDate), isCheckedSummary, IsOwner
                };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<WSJobHistoryReportEntity>.PostResponseAsyncEntity("JobProfitabilityReport/GetProcessDocReportData", arrList);
                }
                else
                {

                                              
                    // The local call gets the original DateTime values, not converted ones.
                    // IsOwner defaults to false, so callers that leave it out send false on both
                    // paths.
                    return _wsJobHistoryService.GetJobHistoryReportData(customerOwnerList, serviceableItemList, startDate, finishDate, isCheckedSummary, IsOwner);
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
