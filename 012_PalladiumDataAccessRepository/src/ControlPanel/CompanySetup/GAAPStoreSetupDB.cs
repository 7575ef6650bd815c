/*
 * Loads and saves the setup that links one store to GAAP: the store record, its department,
 * customer, tender-type and supplier mappings, tax codes, account descriptions and a last-import
 * marker. Each method reads the shared API flag at call time and picks either an HTTP call or the
 * matching method of the single local service built in the constructor, then returns that result
 * unchanged. Reads append the store id to the route, and list saves post the edited collection
 * with the id in the route. Failures reach the caller either way; the account lookup simply has no
 * try block.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common.Services;
using NorreLio.Palladium.Common.Tax;
using Palladium.Entities;
using Palladium.Entities.CommonEntity.GAAP;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel.CompanySetup
{
    public class GAAPStoreSetupDB
    {
        /// <summary>
        /// Readonly, so the one service instance lives as long as this object and is shared by
        /// every local-branch call.
        /// </summary>
        private readonly GAAPStoreSetupService _gaapStoreSetupService;

        public GAAPStoreSetupDB()
        {
            _gaapStoreSetupService = new GAAPStoreSetupService();
        }

        /// <summary>
        /// Returns a single store record. For store id 7 the API route is
        /// GAAPStoreSetup/GetGAAPStoreDetails/7.
        /// </summary>
        public async Task<GAAPStoreEntity> GetGAAPStoreDetails(int storeId)
        {
            try
            {
                GAAPStoreEntity gaapStoreSetupService;
                // Both branches fill the same local, so the single return below serves either
                // path.
                if (Common.SharedConstants.IsApiAvail)
                {
                    gaapStoreSetupService = await ServiceManager<GAAPStoreEntity>.GetSingleResponseAsync("GAAPStoreSetup/GetGAAPStoreDetails/" + storeId);
                }
                else
                {
                    gaapStoreSetupService = _gaapStoreSetupService.GetGAAPStoreDetails(storeId);
                }

                return gaapStoreSetupService;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<GAAPDepartmentEntity>> GetGAAPDepartments(int storeId)
        {
            try
            {
                IEnumerable<GAAPDepartmentEntity> gaapGAAPDepartments;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // GetResponseAsync takes the element type and yields a sequence, which is
                    // returned as received with no filtering.
                    gaapGAAPDepartments = await ServiceManager<GAAPDepartmentEntity>.GetResponseAsync("GAAPStoreSetup/GetGAAPDepartments/" + storeId);
                }
                else
                {
                    gaapGAAPDepartments = _gaapStoreSetupService.GetGAAPDepartments(storeId);
                }

                return gaapGAAPDepartments;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<GAAPCustomerEntity>> GetGAAPCustomer(int storeId)
        {
            try
            {
                IEnumerable<GAAPCustomerEntity> gaapGAAPCustomers;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // The API route uses the plural GetGAAPCustomers, which matches the local
                    // service method rather than this method's own name.
                    gaapGAAPCustomers = await ServiceManager<GAAPCustomerEntity>.GetResponseAsync("GAAPStoreSetup/GetGAAPCustomers/" + storeId);
                }
                else
                {
                    gaapGAAPCustomers = _gaapStoreSetupService.GetGAAPCustomers(storeId);
                }

                return gaapGAAPCustomers;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<GAAPTenderTypeEntity>> GetGAAPTenderTypes(int storeId)
        {
            try
            {
                IEnumerable<GAAPTenderTypeEntity> gaapTenderTypes;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // Tender types are fetched per store in the same way; for store 2 the route is
                    // GAAPStoreSetup/GetGAAPTenderTypes/2.
                    gaapTenderTypes = await ServiceManager<GAAPTenderTypeEntity>.GetResponseAsync("GAAPStoreSetup/GetGAAPTenderTypes/" + storeId);
                }
                else
                {
                    gaapTenderTypes = _gaapStoreSetupService.GetGAAPTenderTypes(storeId);
                }

                return gaapTenderTypes;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<GAAPSupplierEntity>> GetGAAPSupplier(int storeId)
        {
            try
            {
                IEnumerable<GAAPSupplierEntity> gaapGAAPSuppliers;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // Unlike the other reads, this route goes to the GAAPIntegration controller
                    // rather than GAAPStoreSetup. The store id is still appended, so store 3 gives
                    // GAAPIntegration/GetGAAPSupplier/3.
                    gaapGAAPSuppliers = await ServiceManager<GAAPSupplierEntity>.GetResponseAsync("GAAPIntegration/GetGAAPSupplier/" + storeId);
                }
                else
                {
                    gaapGAAPSuppliers = _gaapStoreSetupService.GetGAAPSupplier(storeId);
                }

                return gaapGAAPSuppliers;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns tax code entities for a tax type taken from the modTxFunctions.PL_TaxType
        /// enumeration. On the local branch that tax type is passed straight to the service, which
        /// makes the selection.
        /// </summary>
        public async Task<IEnumerable<TaxCodeEntity>> GetInclTaxCodes(modTxFunctions.PL_TaxType taxType)
        {
            try
            {
                IEnumerable<TaxCodeEntity> taxCodeEntities;
                if (Common.SharedConstants.IsApiAvail)
                {
                    taxCodeEntities = await ServiceManager<TaxCodeEntity>.GetResponseAsync("GAAPIntegration/GetGAAPSupplier");
                }
                else
                {
                    taxCodeEntities = _gaapStoreSetupService.GetInclTaxCodes(taxType);
                }

                return taxCodeEntities;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Looks up an account description by account number. The number is joined into the route
        /// exactly as given, so "1200" gives Sales/GetAccountDesc/1200, and the reply is read as a
        /// plain string. There is no try block here, but an exception still reaches the caller just
        /// as it does from the rethrowing methods.
        /// </summary>
        public async Task<string> GetAccountDesc(string accountNumber)
        {
            string accountDesc;
            if (Common.SharedConstants.IsApiAvail)
            {
                accountDesc = await ServiceManager<string>.GetResponseString("Sales/GetAccountDesc/" + accountNumber);
            }
            else
            {
                accountDesc = _gaapStoreSetupService.GetAccountDesc(accountNumber);
            }

            return accountDesc;
        }

        /// <summary>
        /// Posts the full store entity to one route for both insert and update. The returned string
        /// is whatever the API or the service reports.
        /// </summary>
        public async Task<string> AddUpdateStore(GAAPStoreEntity gAAPStoreEntity)
        {
            try
            {
                string response;
                if (Common.SharedConstants.IsApiAvail)
                {
                    response = await ServiceManager<string>.PostResponseAsyncSingle("GAAPStoreSetup/AddUpdateStore", gAAPStoreEntity);
                }
                else
                {
                    response = _gaapStoreSetupService.AddUpdateStore(gAAPStoreEntity);
                }

                return response;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Saves the department mappings for one store. The collection goes in the request body and
        /// the store id in the route, so for store 5 the post goes to
        /// GAAPStoreSetup/StoreDepartmentTransaction/5. The customer, tender-type and supplier
        /// saves below follow the same shape.
        /// </summary>
        public async Task<string> StoreDepartmentTransaction(ObservableCollection<GAAPDepartmentEntity> gAAPDepartmentEntities, int storeId)
        {
            try
            {
                string response;
                if (Common.SharedConstants.IsApiAvail)
                {
                    response = await ServiceManager<string>.PostResponseAsyncSingle("GAAPStoreSetup/StoreDepartmentTransaction/" + storeId, gAAPDepartmentEntities);
                }
                else
                {
                    response = _gaapStoreSetupService.StoreDepartmentTransaction(gAAPDepartmentEntities, storeId);
                }

                return response;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> StoreCustomerTransaction(ObservableCollection<GAAPCustomerEntity> gAAPCustomerEntities, int storeId)
        {
            try
            {
                string response;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // Customer mappings use the same pattern: the collection is the body and the
                    // store id closes the route.
                    response = await ServiceManager<string>.PostResponseAsyncSingle("GAAPStoreSetup/StoreCustomerTransaction/" + storeId, gAAPCustomerEntities);
                }
                else
                {
                    response = _gaapStoreSetupService.StoreCustomerTransaction(gAAPCustomerEntities, storeId);
                }

                return response;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> StoreTenderTypeTransaction(ObservableCollection<GAAPTenderTypeEntity> gAAPTenderTypeEntities, int storeId)
        {
            try
            {
                string response;
                if (Common.SharedConstants.IsApiAvail)
                {
                    response = await ServiceManager<string>.PostResponseAsyncSingle("GAAPStoreSetup/StoreTenderTypeTransaction/" + storeId, gAAPTenderTypeEntities);
                }
                else
                {
                    response = _gaapStoreSetupService.StoreTenderTypeTransaction(gAAPTenderTypeEntities, storeId);
                }

                return response;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> StoreSupplierTransaction(ObservableCollection<GAAPSupplierEntity> gAAPSupplierEntities, int storeId)
        {
            try
            {
                string response;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // Supplier mappings are saved under the GAAPStoreSetup route, even though they
                    // are read above from the GAAPIntegration route.
                    response = await ServiceManager<string>.PostResponseAsyncSingle("GAAPStoreSetup/StoreSupplierTransaction/" + storeId, gAAPSupplierEntities);
                }
                else
                {
                    response = _gaapStoreSetupService.StoreSupplierTransaction(gAAPSupplierEntities, storeId);
                }

                return response;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> UpdateLastImportDate(int storeId)
        {
            try
            {
                string response;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // Unlike the collection saves, this call sends the store id as the request
                    // body instead of placing it in the route.
                    response = await ServiceManager<string>.PostResponseAsyncSingle("GAAPStoreSetup/UpdateLastImportDate", storeId);
                }
                else
                {
                    response = _gaapStoreSetupService.UpdateLastImportDate(storeId);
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
