/*
 * Reads developer configuration entries and stored user records, and updates one user record.
 * SharedConstants.IsApiAvail, read at call time, sends each call either to a ServiceManager route
 * under "DeveloperConfiguration/" or to the DeveloperConfigurationService built in the
 * constructor. The two reads materialize local results with ToList, so both branches return a
 * list.
 */
using Palladium.BusinessService.Yodlee;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities.Yodlee;
using Palladium.Entities.YodleeEntities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Yodlee
{
    public class DeveloperConfigurationDB
    {
        private readonly DeveloperConfigurationService _developerConfigurationService;

        public DeveloperConfigurationDB()
        {
            _developerConfigurationService = new DeveloperConfigurationService();
        }

        public async Task<IEnumerable<DeveloperConfigurationEntity>> GetDeveloperConfigurationList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<DeveloperConfigurationEntity>
                    .GetResponseAsync("DeveloperConfiguration/GetDeveloperConfigurationList");
                }
                else
                {
                    return _developerConfigurationService.GetDeveloperConfigurationList().ToList();
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        /// <summary>
        /// Returns the user records themselves, not a yes or no. The route branch asks
        /// "DeveloperConfiguration/GetYodleeUser", and the caller decides from the returned list.
        /// </summary>
        public async Task<IEnumerable<YodleeUserEntity>> CheckUserExists()
        {
            try 
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<YodleeUserEntity>
                    .GetResponseAsync("DeveloperConfiguration/GetYodleeUser");
                }
                else
                {
                    return _developerConfigurationService.CheckUserExists().ToList();
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        public async Task<string> UpdateYodleeUser(YodleeUserEntity yodleeUserEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the whole entity and returns the string the post call yields; the
                    // local branch returns the service's string from UpdateYodleeUser.
                    return await ServiceManager<string>
                     .PostResponseAsync("DeveloperConfiguration/UpdateYodleeUser", yodleeUserEntity);                 
                }
                else
                {
                    return _developerConfigurationService.UpdateYodleeUser(yodleeUserEntity);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
           
        }
    }
}
