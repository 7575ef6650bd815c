/*
 * Retrieves the price entries for one part number. It posts the number to
 * SalesPricePicker/GetSalesPriceData through ServiceManager when SharedConstants.IsApiAvail is
 * true, or asks the SalesPricePickerService created with the instance otherwise.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class SalesPricePickerDB
    {
        private readonly SalesPricePickerService _salesPricePickerService;

        public SalesPricePickerDB()
        {
            _salesPricePickerService = new SalesPricePickerService();
        }

        #region -------------- Core Methods ----------------
        public async Task<IEnumerable<InvPriceEntity>> GetSalesPriceData(string partNumber)
        {
            try
            {
                // The part number is sent inside a one-element ArrayList for the remote call but
                // passed as a plain string to the local service.
                var StringEntity = new ArrayList();

                StringEntity.Add(partNumber);
                IEnumerable<InvPriceEntity> getinvPriceEntityList;
                if (SharedConstants.IsApiAvail)
                    getinvPriceEntityList = await ServiceManager<InvPriceEntity>.PostResponseAsyncEntity("SalesPricePicker/GetSalesPriceData", StringEntity);
                else
                    getinvPriceEntityList = _salesPricePickerService.GetSalesPriceData(partNumber);

                return getinvPriceEntityList;
            }
            catch (Exception) { throw; }
        }
        #endregion


    }
}
