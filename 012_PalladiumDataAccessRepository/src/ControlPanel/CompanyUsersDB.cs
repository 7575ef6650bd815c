/*
 * Lists company users and manages database sessions, routing each call either to a remote
 * CompanyUser endpoint or to a local CompanyUserService, depending on SharedConstants.IsApiAvail
 * at the moment of the call. GetDatabaseName is the one method that uses the local service
 * whatever the flag says.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class CompanyUsersDB
    {
        /// <summary>
        /// Built without arguments, unlike the connection-based service in the clear-data
        /// repository.
        /// </summary>
        private readonly CompanyUserService _companyUserService;

        public CompanyUsersDB()
        {
            _companyUserService = new CompanyUserService();
        }

        public async Task<IEnumerable<CompanyUserEntity>> GetUsersList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CompanyUserEntity>.GetResponseAsync("CompanyUser/GetAllCompanyUsers");
                }
                else
                {
                    // ToList forces the full enumeration inside the try, so errors surface here
                    // rather than at the caller.
                    return _companyUserService.GetAllCompanyUsers().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<string> GetDatabaseName()
        {
            try
            {
                // No API branch exists here, so the name comes from the local service even when
                // the remote route is active. The call runs synchronously and the returned task is
                // already complete.
                return _companyUserService.GetDatabaseName();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> KillProcess(string spid)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The process id goes in unchanged as a URL path segment of a GET request.
                    return await ServiceManager<CompanyUserEntity>.GetResponseResultStringAsync("CompanyUser/KillProcess/" + spid);
                }
                else
                {
                    return _companyUserService.KillProcess(spid);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> KillAllSleepingProcess(string DatabaseName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The database name is concatenated into the path the same way as the process
                    // id above.
                    return await ServiceManager<CompanyUserEntity>.GetResponseResultStringAsync("CompanyUser/KillAllSleepingProcess/"+ DatabaseName);
                }
                else
                {
                    return _companyUserService.KillAllSleepingProcess(DatabaseName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<string> DeleteUserSession(Guid sessionId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The session Guid is sent as the POST body rather than in the URL.
                    return await ServiceManager<String>.PostResponseAsync<Guid>("CompanyUser/DeleteUserSession", sessionId);
                }
                else
                {
                    return _companyUserService.DeleteUserSession(sessionId);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
