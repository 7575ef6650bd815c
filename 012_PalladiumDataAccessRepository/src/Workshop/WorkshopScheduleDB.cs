using Palladium.BusinessService.Workshop;
using Palladium.Entities;
using System.Threading.Tasks;
using Palladium.Common.Services;
using System.Collections.Generic;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.Workshop
{
    /// <summary>
    /// DB Class
    /// </summary>
    public class WorkshopScheduleDB
    {
        readonly WorkshopScheduleService _workshopScheduleService;

        /// <summary>
        /// Constructor
        /// </summary>
        public WorkshopScheduleDB()
        {
            _workshopScheduleService = new WorkshopScheduleService();
        }

        /// <summary>
        /// GetSelectedTechnicianData DB logic
        /// </summary>
        /// <param name="selectedTechnician">selectedTechnician</param>
        /// <param name="jobStatus">jobStatus</param>
        /// <returns>technician data</returns>
        public async Task<IEnumerable<ProcessDocEntity>> GetSelectedTechnicianData(string selectedTechnician, int jobStatus)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The technician and job status are separate route segments, so technician
                    // "T1" with status 3 gives "GetSelectedTechnicianData/T1/3".
                    return await ServiceManager<ProcessDocEntity>.GetResponseAsync("WorkshopSchedule/GetSelectedTechnicianData/" + selectedTechnician + "/" + jobStatus);
                }
                else
                {
                    return _workshopScheduleService.GetSelectedTechnicianData(selectedTechnician, jobStatus);
                }
            }
            catch
            {
                throw;
            }
        }
    }

}
