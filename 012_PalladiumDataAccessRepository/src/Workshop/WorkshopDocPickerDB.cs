/*
 * Feeds the workshop document picker with serviceable items, job templates, process documents,
 * open invoice jobs and WIP rows. Each method builds a GET route by joining its arguments as path
 * segments when SharedConstants.IsApiAvail is true. Otherwise it calls the same method on the
 * WorkshopDocPickerService created in the constructor and returns that result without copying it.
 * The methods are independent of one another and can be called in any order. Exceptions are
 * rethrown unchanged.
 */
using Palladium.BusinessService.Workshop;
using Palladium.Entities;
using System.Threading.Tasks;
using Palladium.Common.Services;
using System.Collections;
using System.Collections.Generic;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.Workshop
{
    /// <summary>
    /// DB Class
    /// </summary>
    public class WorkshopDocPickerDB
    {
        /// <summary>
        /// Readonly and set once in the constructor, and used only on the local branch.
        /// </summary>
        readonly WorkshopDocPickerService _workshopDocPickerService;
        /// <summary>
        /// Constructor
        /// </summary>
        public WorkshopDocPickerDB()
        {
            // Each picker instance builds its own service, so two instances share no state.
            _workshopDocPickerService = new WorkshopDocPickerService();
        }

        /// <summary>
        ///  GetServiceableItems DB logic
        /// </summary>
        /// <param name="isAllItems">isAllItems</param>
        /// <param name="searchText">searchText</param>
        /// <returns> serviceable item data</returns>
        public async Task<IEnumerable<ServiceableItemsEntity>> GetServiceableItems(bool isAllItems, string searchText = "")
        {

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Booleans become "True" or "False", and the search text is percent-encoded
                    // with a null replaced by "". For example, true with "a b" gives
                    // "GetServiceableItems/True/a%20b", and the default "" leaves a trailing
                    // slash.
                    return await ServiceManager<ServiceableItemsEntity>.GetResponseAsync("WorkshopDocPicker/GetServiceableItems/" + isAllItems + '/' + System.Uri.EscapeDataString(searchText ?? string.Empty));
                }
                else
                {
                    // The local service gets searchText exactly as passed, including null, while
                    // the route branch swaps null for an empty string.
                    return _workshopDocPickerService.GetServiceableItems(isAllItems, searchText);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// GetJobTemplates DB logic
        /// </summary>
        /// <param name="isAllJobs">isAllJobs</param>
        /// <returns> Job template data</returns>
        public async Task<IEnumerable<JobTemplateEntity>> GetJobTemplates(bool isAllJobs)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The bool is joined through its string form, so false gives
                    // "GetJobTemplates/False".
                    return await ServiceManager<JobTemplateEntity>.GetResponseAsync("WorkshopDocPicker/GetJobTemplates/" + isAllJobs);
                }
                else
                {
                    return _workshopDocPickerService.GetJobTemplates(isAllJobs);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// GetJobTemplatesByServiceableItemCode DB logic
        /// </summary>
        /// <param name="serviceableItemCode">serviceableItemCode</param>
        /// <returns> Job template data</returns>
        public async Task<IEnumerable<JobTemplateEntity>> GetJobTemplatesByServiceableItemCode(string serviceableItemCode)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The code is appended as given, with no escaping, and becomes the final path
                    // segment.
                    return await ServiceManager<JobTemplateEntity>.GetResponseAsync("WorkshopDocPicker/GetJobTemplatesByServiceableItemCode/" + serviceableItemCode);
                }
                else
                {
                    return _workshopDocPickerService.GetJobTemplatesByServiceableItemCode(serviceableItemCode);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// GetProcessDoc DB logic
        /// </summary>
        /// <param name="docType">docType</param>
        /// <param name="isAllJobs">isAllJobs</param>
        /// <param name="isFromOpenProcJob">isFromOpenProcJob</param>
        /// <returns>Jobs data</returns>
        public async Task<IEnumerable<ProcessDocEntity>> GetProcessDoc(int docType, bool isAllJobs, bool isFromOpenProcJob)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Three segments in fixed order. For example, docType 2, false and true give
                    // "GetProcessDoc/2/False/True".
                    return await ServiceManager<ProcessDocEntity>.GetResponseAsync("WorkshopDocPicker/GetProcessDoc/" + docType + '/' + isAllJobs + '/' + isFromOpenProcJob);
                }
                else
                {
                    return _workshopDocPickerService.GetProcessDoc(docType, isAllJobs, isFromOpenProcJob);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// GetWSOpenInvoiceJobDoc DB logic
        /// </summary>
        /// <param name="isAllJobs">isAllJobs</param>
        /// <returns>Jobs data</returns>
        public async Task<IEnumerable<ProcessDocEntity>> GetWSOpenInvoiceJobDoc(bool isAllJobs)
        {

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // One segment for the all-jobs flag, formatted like the other boolean routes.
                    return await ServiceManager<ProcessDocEntity>.GetResponseAsync("WorkshopDocPicker/GetWSOpenInvoiceJobDoc/" + isAllJobs);
                }
                else
                {
                    return _workshopDocPickerService.GetWSOpenInvoiceJobDoc(isAllJobs);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// API for getting workshop WIP Reportdata
        /// </summary>
        /// <returns>workshop WIP data</returns>
        public async Task<IEnumerable<WorkshopWIPEntity>> GetWorkshopWIPData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Takes no arguments, so the route is fixed and the same on every call.
                    return await ServiceManager<WorkshopWIPEntity>.GetResponseAsync("WorkshopDocPicker/GetWorkshopWIPData");
                }
                else
                {
                    // Returns whatever sequence the service yields, with no ToList call.
                    return _workshopDocPickerService.GetWorkshopWIPData();
                }
            }
            catch
            {
                throw;
            }
        }
    }

}
