/*
 * Fetches the invoice documents for sales reserve use. They come from
 * SalesReserveUse/GetSalesReserveUseInvoiceData through ServiceManager when
 * SharedConstants.IsApiAvail is true, and otherwise from the SalesReserveUseService made in the
 * constructor.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class SalesReserveUseDB
    {
        private SalesReserveUseService _SalesReserveUseService;
        public SalesReserveUseDB()
        {
            _SalesReserveUseService = new SalesReserveUseService();
        }

        #region -------------- Core Methods ----------------
        public async Task<IEnumerable<InvoiceDocEntity>> GetSalesReserveUseInvoiceData()
        {
            try
            {
                IEnumerable<InvoiceDocEntity> getinvoiceDocEntityList;
                if (SharedConstants.IsApiAvail)
                    getinvoiceDocEntityList = await ServiceManager<InvoiceDocEntity>.GetResponseAsync("SalesReserveUse/GetSalesReserveUseInvoiceData");
                else
                    getinvoiceDocEntityList = _SalesReserveUseService.GetSalesReserveUseInvoiceData().ToList();

                return getinvoiceDocEntityList;
            }
            catch (Exception) { throw; }
        }
        #endregion
    }
}
