/*
 * Saves one EFT transaction record, either by posting it to a web API or by handing it to a local
 * business service. The choice is made on each call from a shared flag, and the string response
 * from whichever side ran is returned unchanged.
 */
using Palladium.BusinessService;
using Palladium.Common.Services;
using Palladium.Entities.CommonEntity;
using System;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.CommonAccess
{
    public class EFTTransactionDetailsDB
    {
        private EFTTransactionDetailsService _eftTransactionDetailsService;

        public EFTTransactionDetailsDB()
        {
            _eftTransactionDetailsService = new EFTTransactionDetailsService();
        }

        public async Task<string> AddEFTTransactionDetails(EFTTransactionDetailsEntity feftTransactionDetails)
        {
            try
            {
                string response;
                // The static flag is read on every call, so changing it between calls sends the
                // next save down the other path. Only one of the two paths runs per call.
                if (Common.SharedConstants.IsApiAvail)
                {
                    response = await ServiceManager<string>.PostResponseAsyncSingle("EFTTransactions/AddEFTTransactionDetails", feftTransactionDetails);
                }
                else
                {
                    response = _eftTransactionDetailsService.AddEFTTransactionDetails(feftTransactionDetails);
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
