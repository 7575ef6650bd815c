/*
 * Serves the business-intelligence tab. It lists saved views for a user, lists view names and user
 * names, stores a view cube and loads one view by name. Each method chooses, according to
 * SharedConstants.IsApiAvail at call time, between ServiceManager calls on BusinessIntelligence
 * routes and the BusinessIntelligenceService built in the constructor. Exceptions from either
 * branch are rethrown unchanged.
 */
using Palladium.BusinessService.Home;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Home.TabPages
{
    public class BusinessIntelligenceDB
    {
        #region DECLARATIONS
        /// <summary>
        /// Created once per instance and used only by the offline branches.
        /// </summary>
        private BusinessIntelligenceService _businessIntelligenceService;
        #endregion

        #region CONSTRUCTOR
        public BusinessIntelligenceDB()
        {
            _businessIntelligenceService = new BusinessIntelligenceService();
        }

        #endregion

        #region PUBLIC METHODS
        /// <summary>
        /// The user name is appended as the last route segment, and the local call receives it
        /// directly.
        /// </summary>
        public async Task<IEnumerable<BusinessIntelligenceEntity>> GetBIList(string currentUserName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<BusinessIntelligenceEntity>.GetResponseAsync("BusinessIntelligence/GetBIList/" + currentUserName);
                else
                    return _businessIntelligenceService.GetBIList(currentUserName);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns plain strings, so ServiceManager&lt;string&gt;.GetResponseAsync reads a list
        /// here, unlike the string-returning methods that use GetResponseString.
        /// </summary>
        public async Task<IEnumerable<string>> GetViewsList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseAsync("BusinessIntelligence/GetViewsList");
                else
                    return _businessIntelligenceService.GetViewsList();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Takes no filter, so which names are included is decided by the API or the service.
        /// </summary>
        public async Task<IEnumerable<string>> GetAllUsername()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseAsync("BusinessIntelligence/GetAllUsername");
                else
                    return _businessIntelligenceService.GetAllUsername();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the whole entity to InsertViewCube and hands back the string reply unchanged.
        /// </summary>
        public async Task<string> InsertViewCube(BusinessIntelligenceEntity businessIntelligenceEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("BusinessIntelligence/InsertViewCube", businessIntelligenceEntity);
                else
                    return _businessIntelligenceService.InsertViewCube(businessIntelligenceEntity);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Uses GetSingleResponseAsync because one entity, not a list, is returned for the given
        /// view name.
        /// </summary>
        public async Task<BusinessIntelligenceEntity> GetSelectedView(string viewName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<BusinessIntelligenceEntity>.GetSingleResponseAsync("BusinessIntelligence/GetSelectedView/" + viewName);
                else
                    return _businessIntelligenceService.GetSelectedView(viewName);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
