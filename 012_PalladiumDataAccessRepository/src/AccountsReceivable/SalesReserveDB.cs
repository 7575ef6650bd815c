/*
 * Supports sales reserve entry: it fetches the next sales document numbers, the term and the
 * tender types, and saves a reserve invoice. Every method checks SharedConstants.IsApiAvail on
 * each call. It then either goes to the remote API through ServiceManager or calls the
 * SalesReserveService created in the constructor. The reads use GET routes that each return one
 * value, while the save posts its three arguments as a positional ArrayList.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class SalesReserveDB
    {
        private SalesReserveService _salesReserveService;
        public SalesReserveDB()
        {
            _salesReserveService = new SalesReserveService();
        }

        #region -------------- Core Methods ----------------
        public async Task<LastIDEntity> GetNextDocNumbersSales()
        {
            try
            {
                LastIDEntity getNextDocNumbersSales;
                if (SharedConstants.IsApiAvail)
                    getNextDocNumbersSales = await ServiceManager<LastIDEntity>.GetSingleResponseAsync("Sales/GetNextDocNumbersSales");
                else
                    getNextDocNumbersSales = _salesReserveService.GetNextDocNumbersSales();

                return getNextDocNumbersSales;
            }
            catch (Exception) { throw; }
        }

        public async Task<string> GetTerm()
        {
            try
            {
                string getterm;
                // GetSingleResponseAsync is used with string as its type, so the term arrives as
                // one value rather than a list.
                if (SharedConstants.IsApiAvail)
                    getterm = await ServiceManager<string>.GetSingleResponseAsync("SalesReserve/GetTerm");
                else
                    getterm = _salesReserveService.GetTerm();

                return getterm;
            }
            catch (Exception) { throw; }
        }
        public async Task<string> GetTenderTypes()
        {
            try
            {
                string getTederTypes;
                if (SharedConstants.IsApiAvail)
                    getTederTypes = await ServiceManager<string>.GetSingleResponseAsync("SalesReserve/GetTenderTypesForSalesReserve");
                else
                    getTederTypes = _salesReserveService.GetTenderTypes();

                return getTederTypes;
            }
            catch (Exception) { throw; }
        }

        public async Task<string> SaveSalesReserve(InvoiceDocEntity invoiceDocObject, bool isCheckedInvoice, long nextId)
        {
            // The order is invoiceDocObject, isCheckedInvoice, nextId, the same as in the local
            // call; the ArrayList is built before the try, outside the rethrowing catch.
            var entityList = new ArrayList
            {
                invoiceDocObject,
                isCheckedInvoice,
                nextId
            };
            try
            {
                string saveSalesReserveStatus;
                if (SharedConstants.IsApiAvail)
                    saveSalesReserveStatus = await ServiceManager<ArrayList>.PostResponseAsync("SalesReserve/SaveSalesReserve", entityList);
                else
                    saveSalesReserveStatus = _salesReserveService.SaveSalesReserve(invoiceDocObject, isCheckedInvoice, nextId);

                return saveSalesReserveStatus;
            }
            catch (Exception) { throw; }
        }
        #endregion
    }
}
