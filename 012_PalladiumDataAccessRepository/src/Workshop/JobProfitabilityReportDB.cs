/*
 * Supplies the job profitability screens with their picker lists (serviceable items, customers,
 * owners) and with two report data sets. Each public method reads
 * Common.SharedConstants.IsApiAvail on every call. When it is true, the method packs its arguments
 * into a positional ArrayList and posts it through ServiceManager. Otherwise it passes the same
 * arguments straight to the one JobProfitabilityReportService made in the constructor. That
 * service reference is the only state, so the methods can be called in any order.
 */
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Workshop
{
    /// <summary>
    /// Instances differ only in their own service object, so several copies of this repository
    /// behave the same way.
    /// </summary>
    public class JobProfitabilityReportDB
    {
        //local variable
        private BusinessService.Workshop.JobProfitabilityReportService _jobProfitabilityReportService;


        /// <summary>
        /// Initializing DbService
        /// </summary>
        public JobProfitabilityReportDB()
        {
            // Created once for each repository object. Every local-branch call below goes through
            // this instance, and the API branch never uses it.
            _jobProfitabilityReportService = new BusinessService.Workshop.JobProfitabilityReportService();
        }

        /// <summary>
        /// Load Service Item List Based On Condition
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<ServiceableItemsEntity>> LoadServiceableItems(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                // An ArrayList carries no names, so the receiving side can only tell the values
                // apart by position: index 0 is the search flag, 1 is the search text and 2 is the
                // inactive flag. Inserting or reordering entries changes what each index means.
                ArrayList arrayList = new ArrayList() 
                {
                    isCheckedSearch,
                    searchText,
                    isInactive
                };
                IEnumerable<ServiceableItemsEntity> serviceableItemList;
                // Read on each call. When true, the request goes through ServiceManager and the
                // local service is skipped entirely.
                if (Common.SharedConstants.IsApiAvail)
                {
                    serviceableItemList = await ServiceManager<ServiceableItemsEntity>.PostResponseAsyncEntity<ArrayList>("JobTemplateListReport/LoadJobTempleteList", arrayList);
                }
                else
                {
                    // Nothing is awaited on this path, so the returned task is already complete
                    // when the method hands it back. The work runs synchronously on the caller's
                    // thread.
                    serviceableItemList = _jobProfitabilityReportService.LoadServiceableItems(isCheckedSearch, searchText, isInactive);
                }
                return serviceableItemList;
            }
            catch (Exception ex)
            {
                // The caught exception is thrown again, so a failure from either branch reaches
                // the caller through the returned task.
                throw ex;
            }
        }

        /// <summary>
        /// Load Customer List.
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<CustomerEntity>> LoadCustomers(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                // This list uses the same three-slot layout as the serviceable item search, so the
                // same positional rules apply.
                ArrayList arrayList = new ArrayList() 
                {
                    isCheckedSearch,
                    searchText,
                    isInactive
                };
                IEnumerable<CustomerEntity> customerList;
                if (Common.SharedConstants.IsApiAvail)
                {
                    customerList = await ServiceManager<CustomerEntity>.PostResponseAsyncEntity<ArrayList>("JobProfitabilityReport/LoadCustomers", arrayList);
                }
                else
                {
                    // Without the API, the three values go to the service as separate typed
                    // arguments rather than as a list.
                    customerList = _jobProfitabilityReportService.LoadCustomers(isCheckedSearch, searchText, isInactive);
                }
                return customerList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Load Owner List.
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<OwnerEntity>> LoadOwners(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                ArrayList arrayList = new ArrayList() 
                {
                    isCheckedSearch,
                    searchText,
                    isInactive
                };
                IEnumerable<OwnerEntity> ownerList;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // This uses the LoadOwners route, matching the local branch's LoadOwners call.
                    ownerList = await ServiceManager<OwnerEntity>.PostResponseAsyncEntity<ArrayList>("JobProfitabilityReport/LoadOwners", arrayList);
                }
                else
                {
                    // The local branch takes the same three arguments in the same order as the
                    // posted list.
                    ownerList = _jobProfitabilityReportService.LoadOwners(isCheckedSearch, searchText, isInactive);
                }
                return ownerList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Call for Getting Report Data.
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<WSJobProfitabilityReportEntity>> GetJobProfitabilityReportData(string customerOwnerList, string serviceableItemList, DateTime startDate, DateTime finishDate, bool isCheckedSummary, bool IsOwner = false)
        {
            try
            {
                // The payload has six positional slots. Both dates go through
                // CommonFunctions.ConvertToUniversalDateFormat only for this payload. IsOwner
                // defaults to false, so callers that omit it send false in slot 5.
                ArrayList arrayList = new ArrayList() 
                {
                    customerOwnerList,
                    serviceableItemList,
                    CommonFunctions.ConvertToUniversalDateFormat(startDate),
                    CommonFunctions.ConvertToUniversalDateFormat(finishDate),
                    isCheckedSummary,
                    IsOwner
                };
                IEnumerable<WSJobProfitabilityReportEntity> reportDatas;
                if (Common.SharedConstants.IsApiAvail)
                {
                    reportDatas = await ServiceManager<WSJobProfitabilityReportEntity>.PostResponseAsyncEntity<ArrayList>("JobProfitabilityReport/GetProcessDocReportData", arrayList);
                }
                else
                {
                    // The local service gets the original DateTime values, not the converted forms
                    // placed in the API payload above.
                    reportDatas = _jobProfitabilityReportService.GetJobProfitabilityReportData(customerOwnerList, serviceableItemList, startDate, finishDate, isCheckedSummary, IsOwner);
                }
                return reportDatas;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Call for Getting Report Data.
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<WSJobCostVarianceReportEntity>> GetJobCostVarianceReportData(string customerOwnerList, string serviceableItemList, DateTime startDate, DateTime finishDate, bool isCheckedSummary, bool IsOwner = false)
        {
            try
            {
                // Unlike the profitability payload, startDate and finishDate go into the list as
                // raw DateTime values, without ConvertToUniversalDateFormat. The remaining slots
                // keep the same order.
                ArrayList arrayList = new ArrayList() 
                {
                    customerOwnerList,
                    serviceableItemList,
                    startDate,
                    finishDate,
                    isCheckedSummary,
                    IsOwner
                };
                IEnumerable<WSJobCostVarianceReportEntity> reportDatas;
                if (Common.SharedConstants.IsApiAvail)
                {
                    reportDatas = await ServiceManager<WSJobCostVarianceReportEntity>.PostResponseAsyncEntity<ArrayList>("JobProfitabilityReport/GetJobCostVarianceReportData", arrayList);
                }
                else
                {
                    // The arguments, and their order, are identical to those of the profitability
                    // call; only the service method and the result type differ.
                    reportDatas = _jobProfitabilityReportService.GetJobCostVarianceReportData(customerOwnerList, serviceableItemList, startDate, finishDate, isCheckedSummary, IsOwner);
                }
                return reportDatas;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
