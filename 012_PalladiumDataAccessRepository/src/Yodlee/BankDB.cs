/*
 * Saves a list of bank records by calling BankService directly on every call, with no IsApiAvail
 * routing, and wraps the synchronous string result in a completed task.
 */
using Palladium.BusinessService.Business.BankManager;
using Palladium.Entities.Yodlee;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Yodlee
{
    public class BankDB
    {
        private readonly BankService _bankService;

        public BankDB()
        {
            _bankService = new BankService();
        }

        public async Task<string> SaveBankDetails(List<BankEntity> bankEntity)
        {
            return await Task.FromResult<string>(_bankService.SaveBankDetails(bankEntity));
        }
    }
}
