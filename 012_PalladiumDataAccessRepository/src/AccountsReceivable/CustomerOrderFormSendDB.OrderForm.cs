/*
 * Reads the stock items, the trade-discount matrices, the value-based pricing lines and the items
 * of an item set for the order form. Each method calls the web API when SharedConstants.IsApiAvail
 * is set, and otherwise calls the local order-form service directly.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    /// <summary>
    /// The order form's reads: the stock items, the trade-discount matrices, the value-based
    /// pricing lines and the items of an item set.
    /// </summary>
    public partial class CustomerOrderFormSendDB
    {
        public async Task<IEnumerable<InvEntity>> GetInventoryInfo()
        {
            // The flag is read on every call, so a switch between the API and the local service
            // applies from the next read on.
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<InvEntity>.GetResponseAsync("CustomerOrderFormSend/GetInventoryInfo");
            // This path never awaits, so the task is already complete when it is returned.
            return _customerOrderFormSendService.GetInventoryInfo();
        }

        public async Task<IEnumerable<TradeDiscountMatrixEntity>> GetTradeDiscountMatrixInfo()
        {
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<TradeDiscountMatrixEntity>.GetResponseAsync("CustomerOrderFormSend/GetTradeDiscountMatrixInfo");
            return _customerOrderFormSendService.GetTradeDiscountMatrixInfo();
        }

        public async Task<IEnumerable<ValueBasedPricingDTEntity>> GetValueBasedPricingInfo()
        {
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<ValueBasedPricingDTEntity>.GetResponseAsync("CustomerOrderFormSend/GetValueBasedPricingInfo");
            return _customerOrderFormSendService.GetValueBasedPricingInfo();
        }

        /// <summary>The items of the order form item set (FormsSetsID of a customer).</summary>
        public async Task<IEnumerable<InvEntity>> GetFormsSetsItems(string formsSetsID)
        {
            // This is the only read here that goes through PostResponseAsyncEntity, which hands
            // formsSetsID to the endpoint.
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<InvEntity>.PostResponseAsyncEntity("CustomerOrderFormSend/GetFormsSetsItems", formsSetsID);
            return _customerOrderFormSendService.GetFormsSetsItems(formsSetsID);
        }
    }
}
