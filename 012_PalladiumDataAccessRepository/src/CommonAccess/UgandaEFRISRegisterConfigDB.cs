/*
 * Reads and saves the Uganda EFRIS register settings through one helper entity type, which serves
 * as both the result of the read and the payload of the save. Each call chooses between the
 * POSDashboard API route and a local service, based on the shared API flag as it stands at that
 * moment.
 */
using Palladium.BusinessService;
using Palladium.Common.Services;
using Palladium.Entities.CommonEntity;
using System;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.CommonAccess
{
    public class UgandaEFRISRegisterConfigDB
    {
        private UgandaEFRISRegisterConfigService _ugandaEFRISRegisterConfigService;

        public UgandaEFRISRegisterConfigDB()
        {
            _ugandaEFRISRegisterConfigService = new UgandaEFRISRegisterConfigService();
        }

        public async Task<UgandaEFRISTransactionHelperEntity> GetEFRISRegisterUgandaSettings()
        {
            try
            {
                UgandaEFRISTransactionHelperEntity EFRISRegisterUgandaSettings;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // A single settings object comes back from either branch. Nothing here checks
                    // for null, so an empty result reaches the caller exactly as returned.
                    EFRISRegisterUgandaSettings = await ServiceManager<UgandaEFRISTransactionHelperEntity>.GetSingleResponseAsync("POSDashboard/GetEFRISRegisterUgandaSettings");
                }
                else
                {
                    EFRISRegisterUgandaSettings = _ugandaEFRISRegisterConfigService.GetEFRISRegisterUgandaSettings();
                }

                return EFRISRegisterUgandaSettings;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> AddUpdateEFRISRegisterConfigUganda(UgandaEFRISTransactionHelperEntity EFRISRegisterConfigUgandaSettings)
        {
            try
            {
                string response;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // The same entity is posted for both add and update, and the string response
                    // from the API or the service is returned untouched.
                    response = await ServiceManager<string>.PostResponseAsyncSingle("POSDashboard/AddUpdateEFRISRegisterConfigUganda", EFRISRegisterConfigUgandaSettings);
                }
                else
                {
                    response = _ugandaEFRISRegisterConfigService.AddUpdateEFRISRegisterConfigUganda(EFRISRegisterConfigUgandaSettings);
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
