/*
 * Serves authorization lookups from either a remote API or the local business service, with the
 * same results to callers. Each method reads SharedConstants.IsApiAvail on every call. When it is
 * true, the request goes through ServiceManager to a relative route. Otherwise it goes to the
 * AuthorizationService built in the constructor. Exceptions from either path are caught and thrown
 * again.
 */
using System;
using System.Collections.Generic;
using Palladium.BusinessService;
using Palladium.Common.Services;
using System.Threading.Tasks;
using Palladium.Common;

namespace Palladium.DataAccess.Repository
{
    public class AuthorizationDB
    {
        /// <summary>
        /// Created once per instance and used only when the API flag is false.
        /// </summary>
        private readonly AuthorizationService _authorizationService;

        public AuthorizationDB()
        {
            _authorizationService = new AuthorizationService();
        }
        public async Task<IEnumerable<string>> GetAuthorizationReason()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<IEnumerable<string>>.GetSingleResponseAsync("Authorization/GetAuthorizationReason");
                }
                else
                {
                    return _authorizationService.GetAuthorizationReason();
                }


            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get authorization required
        /// </summary>
        /// <param name="authorizationType"></param>
        /// <returns></returns>
        public async Task<int> GetAuthorizationRequired(int authorizationType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The type is appended to the route as a path segment, so 3 becomes
                    // Authorization/GetAuthorizationRequired/3.
                    return await ServiceManager<IEnumerable<string>>.GetResponseResultIntAsync("Authorization/GetAuthorizationRequired/" + authorizationType);
                }
                else
                {
                    return _authorizationService.GetAuthorizationRequired(authorizationType);
                }


            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
