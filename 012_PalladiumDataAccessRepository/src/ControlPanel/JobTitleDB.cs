/*
 * Job titles are listed, saved as a batch and deleted by numeric ID, each through either a
 * "JobTitle/..." API route or a local JobTitleService. SharedConstants.IsApiAvail picks the source
 * on each call. The service instance is built once in the constructor. Exceptions are caught and
 * thrown on to the caller.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class JobTitleDB
    {
        #region Private Variable
        private readonly JobTitleService _jobTitleService;
        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        public JobTitleDB()
        {
            _jobTitleService = new JobTitleService();
        }


        public async Task<IEnumerable<JobTitleEntity>> GetJobTitlesList()
        {
            try
            {
                IEnumerable<JobTitleEntity> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"JobTitle/GetAllJobTitles";
                    taskResult = await ServiceManager<JobTitleEntity>.GetResponseAsync(route);
                }
                else
                {
                    // ToList enumerates the service result here so a filled list is returned.
                    taskResult = _jobTitleService.GetAllJobTitles().ToList();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The whole ObservableCollection is sent in one call, so adds and edits are saved
        /// together. The result is a single string for the batch.
        /// </summary>
        public async Task<string> SaveJobTitles(ObservableCollection<JobTitleEntity> jobTitles)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"JobTitle/SaveJobTitles";
                    taskResult = await ServiceManager<JobTitleEntity>.PostResponseAsync(route, jobTitles);
                }
                else
                {
                    taskResult = _jobTitleService.SaveJobTitles(jobTitles);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The numeric ID becomes a route segment; for example ID 42 gives
        /// "JobTitle/DeleteJobTitle/42".
        /// </summary>
        public async Task<string> DeleteJobTitle(long ID)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"JobTitle/DeleteJobTitle/{ID}";
                    taskResult = await ServiceManager<JobTitleEntity>.DeleteResponseAsync(route);
                }
                else
                {
                    // ToString turns the local delete result into the same string type the API
                    // branch returns.
                    taskResult = _jobTitleService.DeleteJobTitle(ID).ToString();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
