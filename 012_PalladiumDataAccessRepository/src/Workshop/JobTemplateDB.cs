using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using Palladium.BusinessService.Workshop;
using Palladium.BusinessService.Workshop.Interface;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Model;

namespace Palladium.DataAccess.Repository.Workshop
{
    /// <summary>
    /// Repository for job templates. It uses the API or the local JobTemplateService, depending on
    /// SharedConstants.IsApiAvail.
    /// </summary>
    public class JobTemplateDB
    {
        private readonly JobTemplateService _jobTemplateService;

        public JobTemplateDB()
        {
            _jobTemplateService = new JobTemplateService();
        }

        public async Task<string> GetLastJobTemplateID()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("JobTemplate/GetLastJobTemplateID") : _jobTemplateService.GetLastJobTemplateID();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<JobTemplateEntity> GetJobTemplateFromID(long jobTemplateID)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<JobTemplateEntity>.GetSingleResponseAsync("JobTemplate/GetJobTemplateFromID/" + jobTemplateID) : _jobTemplateService.GetJobTemplateFromID(jobTemplateID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Only the local branch receives jobTemplateDTEntity. The API post sends only the header
        /// entity.
        /// </summary>
        public async Task<string> SaveJobTemplate(JobTemplateEntity selectedJobTemplateEntity, ObservableCollection<JobTemplateDTEntity> jobTemplateDTEntity)
        {
            try
            {
                // The API expects a list holding the template entity as its first element.
                var model = new ArrayList();
                model.Add(selectedJobTemplateEntity);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync<ArrayList>("JobTemplate/SaveJobTemplate", model) : _jobTemplateService.SaveJobTemplate(selectedJobTemplateEntity, jobTemplateDTEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> RemoveJobTemplate(string jobTemplateCode)
        {
            try
            {
                // The code goes to the API wrapped as the only element of a posted list.
                var model = new ArrayList();
                model.Add(jobTemplateCode);
                return SharedConstants.IsApiAvail ? (await ServiceManager<string>.PostResponseAsync<ArrayList>("JobTemplate/RemoveJobTemplate", model)) : _jobTemplateService.RemoveJobTemplate(jobTemplateCode);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<InvEntity> GetInventoryDetails(string partNumber)
        {
            try
            {
                // The API branch calls the GetJobTemplateFromID route with a part number, while
                // the local branch calls GetInventoryDetails.
                return SharedConstants.IsApiAvail ? await ServiceManager<InvEntity>.GetSingleResponseAsync("JobTemplate/GetJobTemplateFromID/" + partNumber) : _jobTemplateService.GetInventoryDetails(partNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<JobTemplateDTEntity>> GetJobTemplateDTFromID(long jobTemplateID)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<JobTemplateDTEntity>.GetResponseAsync("JobTemplate/GetJobTemplateDTFromID/" + jobTemplateID) : _jobTemplateService.GetJobTemplateDTFromID(jobTemplateID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetJobTemplateIDList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("JobTemplate/GetJobTemplateIDList") : _jobTemplateService.GetJobTemplateIDList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<long> GetJobTemplateIdFromCode(string jobTemplateCode)
        {
            try
            {
                // jobTemplateCode goes into the route unescaped, so reserved URL characters in it
                // change the request.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultLongAsync("JobTemplate/GetJobTemplateIdFromCode/" + jobTemplateCode) : _jobTemplateService.GetJobTemplateIdFromCode(jobTemplateCode);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<bool> CheckJobTemplateExists(long jobTemplateID)
        {
            try
            {
                // The API branch calls the GetJobTemplateIdFromCode route with a numeric ID and
                // reads the result as a bool. The local branch calls CheckJobTemplateExists.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultBoolAsync("JobTemplate/GetJobTemplateIdFromCode/" + jobTemplateID) : _jobTemplateService.CheckJobTemplateExists(jobTemplateID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
