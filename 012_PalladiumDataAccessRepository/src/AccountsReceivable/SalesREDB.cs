/*
 * Lists recurring sales entries and deletes one by name. On each call, every method chooses
 * between a SalesRE route reached through ServiceManager, used when SharedConstants.IsApiAvail is
 * true, and the SalesREPickerService held in _salesREService.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class SalesREDB
    {
        private readonly SalesREPickerService _salesREService;

        public SalesREDB()
        {
            _salesREService = new SalesREPickerService();
        }

        #region -------------- Core Methods ----------------

        public async Task<IEnumerable<SalesREEntity>> GetSalesRecurringData()
        {
            try
            {
                IEnumerable<SalesREEntity> getSalesREEntityList;
                if (SharedConstants.IsApiAvail)
                    getSalesREEntityList = await ServiceManager<SalesREEntity>.GetResponseAsync("SalesRE/GetSalesRecurringData");
                else
                    getSalesREEntityList = _salesREService.GetSalesRecurringData().ToList();

                return getSalesREEntityList;
            }
            catch (Exception) { throw; }
        }

        public async Task<string> DeleteREEntry(string recurringName)
        {
            try
            {
                string getDeleteResult;
                if (SharedConstants.IsApiAvail)
                    getDeleteResult = await ServiceManager<InvoiceDocParcelsEntity>.DeleteResponseAsync("SalesRE/DeleteREEntry/" + recurringName);
                else
                    getDeleteResult = _salesREService.DeleteREEntry(recurringName).ToString();

                return getDeleteResult;
            }
            catch (Exception) { throw; }
        }

        #endregion
    }
}
