/*
 * Handles the project allocations of a document identified by a byte document type and a document
 * number. It reads, records and deletes them, and also reads the ProjAllowPostInactive setting and
 * a project's stages. SharedConstants.IsApiAvail picks the API or a local ProjectAllocationService
 * on every call. Document-level routes carry both keys as path segments in type-then-number order,
 * and the record call POSTs the list together with the same two keys. Local delete results are
 * turned into text, so both paths return strings.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
    public class ProjectAllocationDB
    {
        /// <summary>
        /// Built in the constructor and used only by the non-API branches.
        /// </summary>
        private readonly ProjectAllocationService _projectAllocationService;

        public ProjectAllocationDB()
        {
            _projectAllocationService = new ProjectAllocationService();
        }

        /// <summary>
        /// Method to GetProjAllowPostInactive
        /// </summary>
        /// <returns></returns>
        public async Task<bool> GetProjAllowPostInactive()
        {
            try
            {
                bool result;
                if (SharedConstants.IsApiAvail)
                {
                    // The bool-result call is typed with CoOptEntity; only the boolean comes back.
                    result = await ServiceManager<CoOptEntity>.GetResponseResultBoolAsync("ProjectAllocation/GetProjAllowPostInactive");
                }
                else
                {
                    result = _projectAllocationService.GetProjAllowPostInactive();
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get project allocations for all
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<ProjectAllocationEntity>> GetAllProjectAllocations(byte documentType, string documentNumber)
        {
            try
            {
                IEnumerable<ProjectAllocationEntity> projects;
                if (SharedConstants.IsApiAvail)
                {
                    // ServiceManager is typed with the whole sequence and called through
                    // GetSingleResponseAsync, so the response is read as one IEnumerable value.
                    // For example, type 2 and number "SO100" give
                    // "ProjectAllocation/GetAllProjectAllocations/2/SO100".
                    projects = await ServiceManager<IEnumerable<ProjectAllocationEntity>>.GetSingleResponseAsync($"ProjectAllocation/GetAllProjectAllocations/{documentType}/{documentNumber}");
                }
                else
                {
                    projects = _projectAllocationService.GetAllProjectAllocations(documentType, documentNumber);
                }

                return projects;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
       
        /// <summary>
        /// Method to record project allocation
        /// </summary>
        /// <returns></returns>
        public async Task<string> RecordProjectAllocation(List<ProjectAllocationEntity> projectAllocationData, byte documentType, string documentNumber)
        {
            try
            {
                // Three positional items: the allocation list, the document type and the document
                // number, in the same order as the local call.
                ArrayList array = new ArrayList { projectAllocationData, documentType, documentNumber };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<ProjectAllocationEntity>.PostResponseAsync<ArrayList>("ProjectAllocation/RecordProjectAllocation", array);
                }
                else
                {
                    // The caller's list is passed straight to the service; this method makes no
                    // copy.
                    result = _projectAllocationService.RecordProjectAllocation(projectAllocationData, documentType, documentNumber);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to delete project allocation
        /// </summary>
        /// <returns></returns>
        public async Task<string> DeleteProjectAllocation(byte documentType, string documentNumber)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Uses the same {documentType}/{documentNumber} segment order as
                    // GetAllProjectAllocations.
                    result = await ServiceManager<ProjectAllocationEntity>.DeleteResponseAsync($"ProjectAllocation/DeleteProjectAllocation/{documentType}/{documentNumber}");
                }
                else
                {
                    // ToString converts the local delete result to text to match the API branch.
                    result = _projectAllocationService.DeleteProjectAllocation(documentType, documentNumber).ToString();
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get project stage allocations for all
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<string>> GetProjectAllocationStage(string projectNumber)
        {
            try
            {
                IEnumerable<string> stage;
                if (SharedConstants.IsApiAvail)
                {
                    // Also read as one IEnumerable<string> value through GetSingleResponseAsync;
                    // the project number is appended unchanged.
                    stage = await ServiceManager<IEnumerable<string>>.GetSingleResponseAsync("ProjectAllocation/GetProjectAllocationStage/" + projectNumber);
                }
                else
                {
                    stage = _projectAllocationService.GetProjectAllocationStage(projectNumber);
                }

                return stage;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
