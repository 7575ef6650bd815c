using System.Collections.Generic;
using Palladium.Entities.Yodlee;

namespace Palladium.BusinessService.Business.BankManager
{
    /// <summary>The banks Yodlee supports (tblYodleeBanks).</summary>
    public class BankService : ServiceBase
    {
        /// <summary>Adds the banks, or brings those already kept (by Id) up to date.</summary>
        public string SaveBankDetails(List<BankEntity> bankEntity)
        {
            using (var db = Open(true))
            {
                foreach (var bank in bankEntity)
                    db.Upsert("tblYodleeBanks", "Id", bank);
                db.Commit();
            }
            return Success;
        }
    }
}
