/*
 * Supplies the job template listing report with two picker lists (job templates and serviceable
 * item types) and with its report rows. Each method posts a positional ArrayList of its arguments
 * through ServiceManager when Common.SharedConstants.IsApiAvail is true. Otherwise it calls the
 * matching method, with the same arguments, on the JobTemplateListReportService instance made in
 * the constructor. Both list loaders take the same search flag, search text and inactive flag. The
 * report method takes the selections as strings plus a summary flag.
 */
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Workshop
{
    public class JobTemplateListReportDB
    {
        //local variable
        private BusinessService.Workshop.JobTemplateListReportService _jobTemplateListReportService;


        /// <summary>
        /// Initializing DbService
        /// </summary>
        public JobTemplateListReportDB()
        {
            // Each repository object owns its own service instance, and only the non-API branches
            // use it.
            _jobTemplateListReportService = new BusinessService.Workshop.JobTemplateListReportService();
        }

        /// <summary>
        /// Load Job Template List based on the search condition
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<JobTemplateEntity>> LoadJobTempleteList(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                // The order is positional and must stay search flag, text, inactive flag, because
                // an ArrayList carries no names.
                ArrayList arrayList = new ArrayList() 
                {
                    isCheckedSearch,
                    searchText,
                    isInactive
                };
                IEnumerable<JobTemplateEntity> jobTemplatesList;
                if (Common.SharedConstants.IsApiAvail)
                {
                    jobTemplatesList = await ServiceManager<JobTemplateEntity>.PostResponseAsyncEntity<ArrayList>("JobTemplateListReport/LoadJobTempleteList", arrayList);
                }
                else
                {
                    // The flag is read per call. When false, the data comes from the in-process
                    // service and the returned task completes synchronously.
                    jobTemplatesList = _jobTemplateListReportService.LoadJobTempleteList(isCheckedSearch, searchText, isInactive);
                }
                return jobTemplatesList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Load Serviceable Item Type List based on the search condition
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<ServiceableItemTypesEntity>> LoadServiceableItemTypeList(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                // The same three-slot search layout is used as for job templates, so callers can
                // reuse one set of search inputs for both pickers.
                ArrayList arrayList = new ArrayList() 
                {
                    isCheckedSearch,
                    searchText,
                    isInactive
                };
                IEnumerable<ServiceableItemTypesEntity> jobTemplatesList;
                if (Common.SharedConstants.IsApiAvail)
                {
                    jobTemplatesList = await ServiceManager<ServiceableItemTypesEntity>.PostResponseAsyncEntity<ArrayList>("JobTemplateListReport/LoadServiceableItemTypeList", arrayList);
                }
                else
                {
                    jobTemplatesList = _jobTemplateListReportService.LoadServiceableItemTypeList(isCheckedSearch, searchText, isInactive);
                }
                return jobTemplatesList;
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
        public async Task<IEnumerable<WSJobTemplateListingReportEntity>> GetJobTemplateListReportData(string jobTemplateList, string serviceableItemTypeList, bool isSummary)
        {
            try
            {
                // The two selections travel as single strings rather than collections. isSummary
                // sits in slot 2 and is passed unchanged to either branch.
                ArrayList arrayList = new ArrayList() 
                {
                    jobTemplateList,
                    serviceableItemTypeList,
                    isSummary
                };
                IEnumerable<WSJobTemplateListingReportEntity> reportDatas;
                if (Common.SharedConstants.IsApiAvail)
                {
                    reportDatas = await ServiceManager<WSJobTemplateListingReportEntity>.PostResponseAsyncEntity<ArrayList>("JobTemplateListReport/GetJobTemplateListReportData", arrayList);
                }
                else
                {
                    // The local branch receives the same three values as separate arguments, in
                    // the same order as the posted list.
                    reportDatas = _jobTemplateListReportService.GetJobTemplateListReportData(jobTemplateList, serviceableItemTypeList, isSummary);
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
