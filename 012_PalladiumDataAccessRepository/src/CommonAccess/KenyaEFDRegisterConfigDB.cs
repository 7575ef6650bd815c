/*
 * Reads and saves the Kenya EFD register settings and submits eTIMS item classification lists.
 * Each operation goes either to a web API under the POSDashboard route or to a local service
 * created once per instance. Every method checks the shared API flag at call time, awaits only on
 * the API branch, and rethrows any exception unchanged. The methods share no state besides that
 * service and the flag, so they can be called in any order.
 */
using Palladium.BusinessService;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.CommonAccess
{
    public class KenyaEFDRegisterConfigDB
    {
        private KenyaEFDRegisterConfigService _efdRegisterConfigService;

        public KenyaEFDRegisterConfigDB()
        {
            _efdRegisterConfigService = new KenyaEFDRegisterConfigService();
        }

        public async Task<EFDRegisterConfigKenyaEntity> GetEFDRegisterKenyaSettings()
        {
            try
            {
                EFDRegisterConfigKenyaEntity EFDRegisterKenyaSettings;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // The API branch yields a single settings object. The local branch calls the
                    // service synchronously, so on that path the returned task has already
                    // completed.
                    EFDRegisterKenyaSettings = await ServiceManager<EFDRegisterConfigKenyaEntity>.GetSingleResponseAsync("POSDashboard/GetEFDRegisterKenyaSettings");
                }
                else
                {
                    EFDRegisterKenyaSettings = _efdRegisterConfigService.GetEFDRegisterKenyaSettings();
                }

                return EFDRegisterKenyaSettings;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> AddUpdateEFDRegisterConfigKenya(EFDRegisterConfigKenyaEntity EFDRegisterConfigKenyaSettings)
        {
            try
            {
                string response;
                if (Common.SharedConstants.IsApiAvail)
                {
                    response = await ServiceManager<string>.PostResponseAsyncSingle("POSDashboard/AddUpdateEFDRegisterConfigKenya", EFDRegisterConfigKenyaSettings);
                }
                else
                {
                    response = _efdRegisterConfigService.AddUpdateEFDRegisterConfigKenya(EFDRegisterConfigKenyaSettings);
                }

                return response;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// The whole list goes out in one request or one service call. An empty or null list is
        /// passed through as it is, since nothing here checks it.
        /// </summary>
        public async Task<string> AddKenyaeTIMSItemCollectionDetails(List<ItemClsList> itemClsList)
        {
            try
            {
                string response;
                if (Common.SharedConstants.IsApiAvail)
                {
                    response = await ServiceManager<string>.PostResponseAsyncSingle("POSDashboard/AddKenyaeTIMSItemCollectionDetails", itemClsList);
                }
                else
                {
                    response = _efdRegisterConfigService.AddKenyaeTIMSItemCollectionDetails(itemClsList);
                }

                return response;
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
