/*
 * Loads, lists, saves and removes job templates, and looks up inventory details by part number.
 * Each call chooses between "JobTemplate/" routes through ServiceManager and an in-process
 * JobTemplateService, according to SharedConstants.IsApiAvail. Templates are addressed in two
 * ways. GetJobTemplateIdFromCode and RemoveJobTemplate take a string code. GetJobTemplateFromID,
 * GetJobTemplateDTFromID and CheckJobTemplateExists take a long ID. Exceptions are rethrown to the
 * caller.
 */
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
    public class JobTemplateDB
    {
        /// <summary>
        /// Built once in the constructor and used only while IsApiAvail is false.
        /// </summary>
        private readonly JobTemplateService _jobTemplateService;

        public JobTemplateDB()
        {
            _jobTemplateService = new JobTemplateService();
        }

        public async Task<string> GetLastJobTemplateID()
        {
            try
            {
                // The last ID comes back as a string on both paths, not as the long that the
                // ID-based lookups below take.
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
                // The long ID is concatenated in decimal; for example, 42 gives
                // "JobTemplate/GetJobTemplateFromID/42".
                return SharedConstants.IsApiAvail ? await ServiceManager<JobTemplateEntity>.GetSingleResponseAsync("JobTemplate/GetJobTemplateFromID/" + jobTemplateID) : _jobTemplateService.GetJobTemplateFromID(jobTemplateID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Both branches receive jobTemplateDTEntity. The API post sends the header entity
        /// followed by the detail lines.
        /// </summary>
        public async Task<string> SaveJobTemplate(JobTemplateEntity selectedJobTemplateEntity, ObservableCollection<JobTemplateDTEntity> jobTemplateDTEntity)
        {
            try
            {
                var model = new ArrayList();
                model.Add(selectedJobTemplateEntity);
                model.Add(jobTemplateDTEntity);
                // The local service takes the two arguments separately, and the returned string
                // comes from whichever path ran.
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
                // The code is the only element of the ArrayList body, while the local service is
                // given the plain string.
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
                // Both branches request the inventory details for the part number.
                return SharedConstants.IsApiAvail ? await ServiceManager<InvEntity>.GetSingleResponseAsync("JobTemplate/GetInventoryDetails/" + partNumber) : _jobTemplateService.GetInventoryDetails(partNumber);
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
                // Takes the same numeric ID as GetJobTemplateFromID but uses its own route, so
                // loading a template and its detail lines takes two calls.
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
                // Every template ID comes back as a string in one list.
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
                // jobTemplateCode is appended unencoded, so a code containing '/' would form extra
                // path segments; the result is a long, the same type the ID-based lookups take.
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
                // Both branches check whether the template ID exists and return the result as a bool.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultBoolAsync("JobTemplate/CheckJobTemplateExists/" + jobTemplateID) : _jobTemplateService.CheckJobTemplateExists(jobTemplateID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
