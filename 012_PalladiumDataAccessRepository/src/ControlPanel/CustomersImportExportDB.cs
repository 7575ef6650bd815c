/*
 * Handles customer import and customer account maintenance. Reading and importing customers goes
 * either to the API through ServiceManager or to CustomersImportExportService, depending on
 * SharedConstants.IsApiAvail. The account helpers for default AR and deposit accounts, flag
 * updates and checks, due balances, journal dates and balancing journal entries always call the
 * local service. The imports pack the customer data and home currency into a positional ArrayList
 * for the API route.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.BusinessService.ControlPanel;
using Palladium.Entities;
using System.Threading.Tasks;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class CustomersImportExportDB
    {
        private readonly CustomersImportExportService _customersImportExportService;
        public CustomersImportExportDB()
        {
            _customersImportExportService = new CustomersImportExportService();
        }

        public async Task<IEnumerable<CustomerEntity>> GetCustomersData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<CustomerEntity>.GetResponseAsync("CustomersImportExport/GetCustomersData");

                return _customersImportExportService.GetCustomersData();
            }
            catch (Exception ex) { throw ex; }

        }
        public async Task<string> ImportCustomers(ObservableCollection<CustomerEntity> customersEntities, string homeCurrency)
        {
            try
            {
                // Items are the entities first, then the currency; the collection and
                // single-entity overloads post to the same route.
                var list = new System.Collections.ArrayList();
                list.Add(customersEntities);
                list.Add(homeCurrency);
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("CustomersImportExport/ImportCustomers", list);

                return _customersImportExportService.ImportCustomers(customersEntities, homeCurrency);
            }
            catch (Exception ex) { throw ex; }
        }
        public async Task<string> ImportCustomers(CustomerEntity customersEntities, string homeCurrency, int itemIndex)
        {
            try
            {
                // The payload built here holds only the entity and homeCurrency, in that order.
                var list = new System.Collections.ArrayList();
                list.Add(customersEntities);
                list.Add(homeCurrency);
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("CustomersImportExport/ImportCustomers", list);

                // itemIndex reaches only the local service; on the API path it is not part of the
                // posted list.
                return _customersImportExportService.ImportCustomers(customersEntities, homeCurrency, itemIndex);
            }
            catch (Exception ex) { throw ex; }
        }
        /// <summary>
        /// Get the default accounts to set as AR flag and Deposit flag customers
        /// </summary>
        public Tuple<string, string> GetDefaultAccountsForARDeposit()
        {
            try
            {
                // This method and all those below it call the local service directly and never
                // check SharedConstants.IsApiAvail.
                return _customersImportExportService.GetDefaultAccountsForARDeposit();
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Update the accounts and flags of the list of the customers
        /// </summary>
        public void UpdateAccountsFlags(List<CustomerEntity> customerEntities, List<CustomerEntity> updatedCustomerEntities, List<CustomerEntity> oldCustomerEntities)
        {
            try
            {
                // The arguments are the full list, then the updated list, then the old list; all
                // three are List<CustomerEntity>, so swapping them still compiles.
                _customersImportExportService.UpdateAccountsFlags(customerEntities, updatedCustomerEntities, oldCustomerEntities);
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Check if the AR and Deposit flags updated correctly
        /// </summary>
        public void CheckARDepositFlagUpdatedCorrectly(string strDefaultARAccount, string strDefaultDepositAccount)
        {
            try
            {
                _customersImportExportService.CheckARDepositFlagUpdatedCorrectly(strDefaultARAccount, strDefaultDepositAccount);
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// check Control Account setting enabled
        /// </summary>
        public bool IsAllowControlAccAR()
        {
            try
            {
                return _customersImportExportService.IsAllowControlAccAR();
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// arrayCustNames defaults to null, and that null is passed unchanged to the service.
        /// </summary>
        public List<CustomerEntity> GetCustomersWithAccountNumbers(string[] arrayCustNames = null)
        {
            try
            {
                return _customersImportExportService.GetCustomersWithAccountNumbers(arrayCustNames);
            }
            catch (Exception) { throw; }
        }

        public void SetCustomersAccountsToDefaultAccounts(List<CustomerEntity> customerEntities)
        {
            try
            {
                _customersImportExportService.SetCustomersAccountsToDefaultAccounts(customerEntities);
            }
            catch (Exception ex) { throw ex; }
        }

        public  decimal GetCustomerDueBalance(string strCustName, int intAccountType)
        {
            try
            {
                // strCustName and intAccountType are passed through unchanged; their allowed
                // values are set by the service.
                return _customersImportExportService.GetCustomerDueBalance(strCustName, intAccountType);
            }
            catch (Exception) { throw; }
        }

        public  DateTime? GetCustomerJournalDate(string strCustName, int intAccountType)
        {
            try
            {
                return _customersImportExportService.GetCustomerJournalDate(strCustName, intAccountType);
            }
            catch (Exception ex) { throw ex; }
        }
        public  void CreateJournalEntriesToBalanceAccounts(List<CustomerEntity> updatedCustomerEntities, List<CustomerEntity> oldCustomerEntities)
        {
            try
            {
                // The updated list comes before the old list here, the reverse of their positions
                // in UpdateAccountsFlags; both have the same type, so a mix-up would not be caught
                // at compile time.
                _customersImportExportService.CreateJournalEntriesToBalanceAccounts(updatedCustomerEntities, oldCustomerEntities);
            }
            catch (Exception) { throw; }
        }       
        public  void UpdateCustomersAccounts(List<CustomerEntity> customerEntities)
        {
            try
            {
                _customersImportExportService.UpdateCustomersAccounts(customerEntities);
            }
            catch (Exception ex) { throw ex; }
        }
    }
    
}
