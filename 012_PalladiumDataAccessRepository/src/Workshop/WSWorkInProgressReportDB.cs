/*
 * Supplies the workshop work-in-progress report with lists of items, technicians and jobs, and
 * then with the report rows. Every method works the same way. If SharedConstants.IsApiAvail is
 * true, it posts an ArrayList of its arguments to a WSWorkInProgressReport route and awaits the
 * typed list. Otherwise it calls the matching method on its own WSWorkInProgressReportService with
 * the same arguments. Exceptions from either path are rethrown as they are.
 */
using System.Collections;
using Palladium.BusinessService.Workshop;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Workshop
{
    /// <summary>
    /// Gives each report lookup an API branch and a local branch, and the caller gets the same
    /// result type from both.
    /// </summary>
    public class WSWorkInProgressReportDB
    {
        /// <summary>
        /// Owned by this instance and created in the constructor, so the local branch never sees a
        /// null service.
        /// </summary>
        private WSWorkInProgressReportService _WSWorkInProgressReportService;
   

        public WSWorkInProgressReportDB()
        {
            _WSWorkInProgressReportService = new WSWorkInProgressReportService();
        }


        /// <summary>
        /// LoadItems used to get the InventoryFilterReportEntity details
        /// </summary>
        /// <returns>returns list of InventoryFilterReportEntity object</returns>
        public async Task<IEnumerable<InventoryFilterReportEntity>> LoadItems(string searchText, bool isInactive, FilterItemsEnum filter, string userName)
        {
            try
            {

                // Four positions in parameter order: search text, inactive flag, the
                // FilterItemsEnum value and user name.
                ArrayList arrList = new ArrayList { searchText, isInactive, filter, userName };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InventoryFilterReportEntity>.PostResponseAsyncEntity("WSWorkInProgressReport/LoadItems", arrList);
                }
                else
                {

                   
                    return _WSWorkInProgressReportService.LoadItems(searchText, isInactive, filter, userName);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// LoadTechnicians used to get the available Technician Entity details
        /// </summary>
        /// <returns>returns list of SalesPersonEntity object</returns>
        public async Task<IEnumerable<SalesPersonEntity>> LoadTechnicians(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                // Technician results come back as SalesPersonEntity objects on both branches.
                ArrayList arrList = new ArrayList { isCheckedSearch, searchText, isInactive };


                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<SalesPersonEntity>.PostResponseAsyncEntity("WSWorkInProgressReport/LoadTechnicians", arrList);
                }
                else
                {

                    return  _WSWorkInProgressReportService.LoadTechnicians(isCheckedSearch, searchText, isInactive);
                    
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// LoadJobs used to get the available Job Entity details
        /// </summary>
        /// <returns> List of ProcessDocEntity object</returns>
        public async Task<IEnumerable<ProcessDocEntity>> LoadJobs(bool isCheckedSearch, string searchText)
        {
            try
            {
                // Unlike the other lookups, only two values are packed: search flag and search
                // text, with no inactive flag.
                ArrayList arrList = new ArrayList { isCheckedSearch,searchText};

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ProcessDocEntity>.PostResponseAsyncEntity("WSWorkInProgressReport/LoadJobs", arrList);
                }
                else
                {
                   
                    return _WSWorkInProgressReportService.LoadJobs(isCheckedSearch, searchText);
                }
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// GetWSWorkInprogressReportData used to get the WorkshopWIPReportEntity details
        /// </summary>
        /// <returns>returns list of WorkshopWIPReportEntity object</returns>
        public async Task<IEnumerable<WorkshopWIPReportEntity>> GetWSWorkInprogressReportData(string itemList, string customerOwnerList, string technicianList, string jobList, bool isSummary, DateTime startDate, DateTime finishDate, FilterItemsEnum filter, bool IsOwner)
        {
            try
            {
                // Nine positions in parameter order. The start and finish dates go in as raw
                // DateTime values, with no conversion.
                ArrayList arrList = new ArrayList
                {
                    itemList, customerOwnerList, technicianList, jobList, isSummary, startDate, finishDate, filter,IsOwner
                };

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<WorkshopWIPReportEntity>.PostResponseAsyncEntity("WSWorkInProgressReport/GetWSWorkInprogressReportData", arrList);
                }
                else
                {

                   
                    // Receives the same nine values directly, including the filter enum and the
                    // owner flag.
                    return _WSWorkInProgressReportService.GetWSWorkInprogressReportData(itemList, customerOwnerList, technicianList, jobList, isSummary, startDate, finishDate, filter, IsOwner);
                }


            }
            catch
            {
                // A bare throw keeps the original stack trace for the caller.
                throw;
            }
        }
    }
}
