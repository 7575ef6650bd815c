/*
 * Fetches customer, tax code, inventory, price list, trade discount and value-based pricing data
 * for the customer order form. Each call reads SharedConstants.IsApiAvail and chooses between the
 * remote API and the local CustomerOrderFormSendService. Methods with several inputs pack them
 * into an ArrayList that becomes the posted request body, and single-input lookups post the bare
 * string. The local service is created in the constructor and shared by every method here, and the
 * methods need no particular call order. Local results are returned as the service gives them,
 * without being copied into a list here.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities.AccountsReceivable;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Entities;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Common.Enums;
using System.Collections;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public partial class CustomerOrderFormSendDB
    {
        /// <summary>
        /// Assigned in the constructor and used only on the local path of each method in this file.
        /// </summary>
        private CustomerOrderFormSendService _customerOrderFormSendService;

        public CustomerOrderFormSendDB()
        { 
            _customerOrderFormSendService = new CustomerOrderFormSendService(); 
            
        }

        /// <summary>
        /// The three arguments are passed on unchanged; nothing in this method filters or checks
        /// them.
        /// </summary>
        public async Task<IEnumerable<CustomerEntity>> GetCustomerInfo(bool isCheckedInActive, string searchText, string strPricelist)
        {
            try
            {
                // The list is posted as it stands, so the order of the Adds is the order the
                // endpoint receives: inactive flag, search text, then price list. The list is
                // built on both paths, but only the API path sends it.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(isCheckedInActive);
                arrayList.Add(searchText);
                arrayList.Add(strPricelist);
                IEnumerable<CustomerEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncEntity is used because a collection of customers comes
                    // back; the single-record lookups below use PostResponseAsyncSingle instead.
                    customerOrderFormSend = await ServiceManager<CustomerEntity>.PostResponseAsyncEntity("CustomerOrderFormSend/GetCustomerInfo", arrayList);
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetCustomerInfo(isCheckedInActive, searchText, strPricelist);
                }
                return customerOrderFormSend;


                
            }
            catch (Exception e)
            {

                throw e;
            }

        }

        public async Task<TaxCodeExtEntity> GetCustomerTaxCode(string taxCode)
        {
            try
            {
                TaxCodeExtEntity customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // The tax code string itself is the request body, with no wrapping list, and
                    // one entity is expected back.
                    customerOrderFormSend = await ServiceManager<TaxCodeExtEntity>.PostResponseAsyncSingle("CustomerOrderFormSend/GetCustomerTaxCode", taxCode);
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetCustomerTaxCode(taxCode);
                }
                return customerOrderFormSend;
                
            }
            catch (Exception e)
            {

                throw e;
            }

        }

        public async Task<IEnumerable<InvEntity>> GetInvCustomerData(string customerName)
        {
            try
            {
                IEnumerable<InvEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // As with the tax code lookup, the customer name is posted on its own, but
                    // here a collection of inventory rows comes back.
                    customerOrderFormSend = await ServiceManager<InvEntity>.PostResponseAsyncEntity("CustomerOrderFormSend/GetInvCustomerData", customerName);
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetInvCustomerData(customerName);
                }
                return customerOrderFormSend;
                
            }
            catch (Exception e)
            {

                throw e;
            }

        }

        public async Task<PriceListsByDateEntity> GetPriceListData(string priceList)
        {
            try
            {
                PriceListsByDateEntity customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // Returns one price-list record for the given list name rather than a
                    // collection.
                    customerOrderFormSend = await ServiceManager<PriceListsByDateEntity>.PostResponseAsyncSingle("CustomerOrderFormSend/GetPriceListData", priceList);
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetPriceListData(priceList);
                }
                return customerOrderFormSend;
                
            }
            catch (Exception e)
            {

                throw e;
            }

        }

        public async Task<IEnumerable<CustomerEntity>> GetCustomers()
        {
            try
            {
                IEnumerable<CustomerEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // Takes no input, so a GET is used in place of a POST.
                    customerOrderFormSend = await ServiceManager<CustomerEntity>.GetResponseAsync("CustomerOrderFormSend/GetCustomers");
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetCustomers();
                }
                return customerOrderFormSend;

            }
            catch (Exception e)
            {

                throw e;
            }

        }

        public async Task<IEnumerable<TradeDiscountMatrixEntity>> GetTradeDiscountMatrixData(string customerName, DateTime expiryDate)
        {
            try
            {
                // Element 0 is the customer name and element 1 the expiry date. The same
                // two-element shape is used by GetMatrixData, GetCustomerOrderInvData and
                // GetCustomerTaxCodeData, which differ only in route, service method and result
                // type.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(customerName);
                arrayList.Add(expiryDate);
                IEnumerable<TradeDiscountMatrixEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    customerOrderFormSend = await ServiceManager<TradeDiscountMatrixEntity>.PostResponseAsyncEntity("CustomerOrderFormSend/GetTradeDiscountMatrixData", arrayList);
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetTradeDiscountMatrixData(customerName, expiryDate);
                }
                return customerOrderFormSend;
                
            }
            catch (Exception e)
            {

                throw e;
            }

        }

        public async Task<IEnumerable<TradeDiscountMatrixEntity>> GetMatrixData(string customerName, DateTime expiryDate)
        {
            try
            {
                ArrayList arrayList = new ArrayList();
                arrayList.Add(customerName);
                arrayList.Add(expiryDate);
                IEnumerable<TradeDiscountMatrixEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // Same inputs and result type as GetTradeDiscountMatrixData, but the rows come
                    // from a separate route and service operation.
                    customerOrderFormSend = await ServiceManager<TradeDiscountMatrixEntity>.PostResponseAsyncEntity("CustomerOrderFormSend/GetMatrixData", arrayList);
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetMatrixData(customerName, expiryDate);
                }
                return customerOrderFormSend;
                
            }
            catch (Exception e)
            {

                throw e;
            }

        }

        /// <summary>
        /// Carries the same customer name and expiry date pair as the matrix lookups, but returns
        /// inventory rows.
        /// </summary>
        public async Task<IEnumerable<InvEntity>> GetCustomerOrderInvData(string customerName, DateTime expiryDate)
        {
            try
            {
                ArrayList arrayList = new ArrayList();
                arrayList.Add(customerName);
                arrayList.Add(expiryDate);
                IEnumerable<InvEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    customerOrderFormSend = await ServiceManager<InvEntity>.PostResponseAsyncEntity("CustomerOrderFormSend/GetCustomerOrderInvData", arrayList);
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetCustomerOrderInvData(customerName, expiryDate);
                }
                return customerOrderFormSend;
            }
            catch (Exception e)
            {

                throw e;
            }

        }

        public async Task<IEnumerable<InvEntity>> GetCustomerTaxCodeData(string customerName, DateTime expiryDate)
        {
            try
            {
                ArrayList arrayList = new ArrayList();
                arrayList.Add(customerName);
                arrayList.Add(expiryDate);
                IEnumerable<InvEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // Returns InvEntity rows, the same type as GetCustomerOrderInvData, through
                    // its own route and service method.
                    customerOrderFormSend = await ServiceManager<InvEntity>.PostResponseAsyncEntity("CustomerOrderFormSend/GetCustomerTaxCodeData", arrayList);
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetCustomerTaxCodeData(customerName, expiryDate);
                }
                return customerOrderFormSend;
            }
            catch (Exception e)
            {

                throw e;
            }

        }

        public async Task<IEnumerable<ValueBasedPricingDTEntity>> GetCustomerValueBasedData(string customerName, string custContractPricingCode)
        {
            try
            {
                // Here the second element is the contract pricing code string rather than a date.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(customerName);
                arrayList.Add(custContractPricingCode);
                IEnumerable<ValueBasedPricingDTEntity> customerOrderFormSend;
                if (SharedConstants.IsApiAvail)
                {
                    // This posts to the GetCustomerValueBasedData route, the same operation the
                    // local branch calls.
                    customerOrderFormSend = await ServiceManager<ValueBasedPricingDTEntity>.PostResponseAsyncEntity("CustomerOrderFormSend/GetCustomerValueBasedData", arrayList);
                }
                else
                {
                    customerOrderFormSend = _customerOrderFormSendService.GetCustomerValueBasedData(customerName, custContractPricingCode);
                }

                return customerOrderFormSend;
                
            }
            catch (Exception e)
            {

                throw e;
            }

        }


        public async Task<IEnumerable<PriceListEntity>> GetPriceList()
        {
            try
            {
                IEnumerable<PriceListEntity> priceListEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // This route belongs to the Common controller, not CustomerOrderFormSend,
                    // while the local path still goes through the customer order form service.
                    priceListEntity = await ServiceManager<PriceListEntity>.GetResponseAsync("Common/GetPriceList");
                }
                else
                {
                    priceListEntity = _customerOrderFormSendService.GetPriceList();
                }
                return priceListEntity;

                
            }
            catch (Exception e)
            {

                throw e;
            }
        }
    }
}
