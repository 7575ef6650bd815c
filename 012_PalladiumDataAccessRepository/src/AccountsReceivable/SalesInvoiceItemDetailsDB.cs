/*
 * Reads parcel data for sales invoices: the parcels on a document, the active parcel types, the
 * details of one parcel type and a customer description. On each call, every method chooses
 * between two sources. When SharedConstants.IsApiAvail is true, it uses a SalesInvoiceItemDetails
 * route through ServiceManager; otherwise it uses the SalesInvoiceItemDetailsService built in the
 * constructor. Lookups by a single key put that key straight into the route path, while the
 * document lookup posts its two keys in an ArrayList.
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
    public class SalesInvoiceItemDetailsDB : BaseEntity
    {
        private readonly SalesInvoiceItemDetailsService _SalesInvoiceItemDetailsService;

        public SalesInvoiceItemDetailsDB()
        {
            _SalesInvoiceItemDetailsService = new SalesInvoiceItemDetailsService();
        }

        /// <summary>
        /// Returns a sequence of lists rather than a flat list, so ServiceManager is called with
        /// List&lt;InvoiceDocParcelsEntity&gt; as its element type to match what the local service
        /// returns.
        /// </summary>
        public async Task<IEnumerable<List<InvoiceDocParcelsEntity>>> GetDocParcelData(int transactionType, string documentId)
        {
            try
            {
                // The keys are positional: transactionType first, then documentId, the same order
                // as in the local call.
                var entity= new ArrayList { transactionType,documentId };
                IEnumerable<List<InvoiceDocParcelsEntity>> getDocParcelDataList;
                if (SharedConstants.IsApiAvail)
                    getDocParcelDataList = await ServiceManager<List<InvoiceDocParcelsEntity>>.PostResponseAsyncEntity("SalesInvoiceItemDetails/GetDocParcelData", entity);
                else
                    getDocParcelDataList = _SalesInvoiceItemDetailsService.GetDocParcelData(transactionType, documentId);

                return getDocParcelDataList;
            }
            catch (Exception) { throw; }
        }
        public async Task<IEnumerable<string>> GetActiveParcelTypes()
        {
            try
            {
                IEnumerable<string> getActiveParcelTypeslist;
                if (SharedConstants.IsApiAvail)
                    getActiveParcelTypeslist = await ServiceManager<string>.GetResponseAsync("SalesInvoiceItemDetails/GetActiveParcelTypes");
                else
                    getActiveParcelTypeslist = _SalesInvoiceItemDetailsService.GetActiveParcelTypes();

                return getActiveParcelTypeslist;
            }
            catch (Exception) { throw; }
        }
        public async Task<InvoiceDocParcelsEntity> GetParcelTypeData(string parcelType)
        {
            try
            {
                InvoiceDocParcelsEntity getParcelTypeDataList;
                if (SharedConstants.IsApiAvail)
                    getParcelTypeDataList = await ServiceManager<InvoiceDocParcelsEntity>.GetSingleResponseAsync("SalesInvoiceItemDetails/GetParcelTypeData/" + parcelType);
                else
                    getParcelTypeDataList = _SalesInvoiceItemDetailsService.GetParcelTypeData(parcelType);

                return getParcelTypeDataList;
            }
            catch (Exception) { throw; }
        }
        public async Task<string> GetCustomerDesc(string custName)
        {
            try
            {
                string getCustomerDescList;
                if (SharedConstants.IsApiAvail)
                    getCustomerDescList = await ServiceManager<string>.GetResponseString("SalesInvoiceItemDetails/GetCustomerDesc/"+ custName);
                else
                    getCustomerDescList = _SalesInvoiceItemDetailsService.GetCustomerDesc(custName);

                return getCustomerDescList;
            }
            catch (Exception) { throw; }
        }

    }
}
