/*
 * Lists GAAP stores and deletes one by id. Each call goes either to a remote endpoint through
 * ServiceManager or to an in-process GAAPIntegrationService, depending on
 * SharedConstants.IsApiAvail, which is read on every call. Both branches produce the same return
 * type, so callers cannot tell which path ran. A failure on either path is rethrown and is not
 * retried on the other.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities.CommonEntity.GAAP;

namespace Palladium.DataAccess.Repository.ControlPanel.CompanySetup
{
    public class GAAPIntegrationDB
    {
        /// <summary>
        /// Built once per instance in the constructor, even when every call goes to the API; only
        /// the local branches use it.
        /// </summary>
        private readonly GAAPIntegrationService _gaapIntegrationService;

        public GAAPIntegrationDB()
        {
            _gaapIntegrationService = new GAAPIntegrationService();
        }

        public async Task<IEnumerable<GAAPStoreEntity>> GetGAAPStores()
        {
            try
            {
                IEnumerable<GAAPStoreEntity> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<GAAPStoreEntity>.GetResponseAsync("GAAPIntegration/GetGAAPStores");
                else
                    data = _gaapIntegrationService.GetGAAPStoreList().ToList();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }       

        
        public async Task<string> DeleteGAAPStore(long storeId)
        {
            try
            {
                // The store id is sent as the single positional element of the posted list, while
                // the local call takes the long directly.
                ArrayList parameters = new ArrayList() { storeId };
                string data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.PostResponseAsync("GAAPIntegration/DeleteGAAPStore",parameters);
                else
                    data = _gaapIntegrationService.DeleteGAAPStore(storeId);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
