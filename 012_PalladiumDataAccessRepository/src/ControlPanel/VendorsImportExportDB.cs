using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// Vendor import and export repository. Only the get and import calls can go to the API. All
    /// the account and journal helpers below always call the local service.
    /// </summary>
    public class VendorsImportExportDB
    {
        private readonly VendorsImportExportService _vendorsImportExportService;
        public VendorsImportExportDB()
        {
            _vendorsImportExportService = new VendorsImportExportService();
        }

        /// <summary>
        /// Get Vendors Data
        /// </summary> 
        /// <returns>Vendors Data</returns>
        public async Task<IEnumerable<VendorEntity>> GetVendorsData()
        {
            try
            {
                IEnumerable<VendorEntity> vendorEntities;
                if (SharedConstants.IsApiAvail)
                    vendorEntities = await ServiceManager<VendorEntity>.GetResponseAsync("VendorsImportExport/GetVendorsData");
                else
                    vendorEntities = _vendorsImportExportService.GetVendorsData();
                return vendorEntities;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Import Vendors
        /// </summary>
        /// <param name="vendorsEntities"></param>
        /// <param name="homeCurrency"></param>
        /// <returns>Message</returns>
        public async Task<string> ImportVendors(ObservableCollection<VendorEntity> vendorsEntities, string homeCurrency)
        {
            try
            {
                // The order is the vendors first, then the home currency. The API reads them by
                // position.
                var colObj = new ArrayList();
                colObj.Add(vendorsEntities);
                colObj.Add(homeCurrency);
                string status;
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("VendorsImportExport/ImportVendors", colObj);
                else
                    status = _vendorsImportExportService.ImportVendors(vendorsEntities, homeCurrency);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// itemIndex reaches only the local service. The API body has just the entity and the
        /// currency, so the API never receives the index.
        /// </summary>
        public async Task<string> ImportVendors(VendorEntity vendorsEntities, string homeCurrency, int itemIndex)
        {
            try
            {
                var colObj = new ArrayList();
                colObj.Add(vendorsEntities);
                colObj.Add(homeCurrency);
                string status;
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("VendorsImportExport/ImportVendors", colObj);
                else
                    status = _vendorsImportExportService.ImportVendors(vendorsEntities, homeCurrency, itemIndex);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// returns the Value of Default AP and Prepay Accounts from Special Setup Form
        /// </summary>
        /// <returns></returns>
        public Tuple<string, string> GetDefaultAccountsForAPPrepay()
        {
            // This call is local only, so it reads the defaults from the local service even when
            // IsApiAvail is true.
            try
            {
                return _vendorsImportExportService.GetDefaultAccountsForAPPrepay();
             }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Set the Flag 'Control_A/C' () to the Accounts if the Account Name matches with the Vendors sheet imported
        /// </summary>
        /// <param name="vendorEntities"></param>
        /// <param name="updatedVendorEntities"></param>
        /// <param name="oldVendorEntities"></param>
        public void UpdateAccountsFlags(List<VendorEntity> vendorEntities, List<VendorEntity> updatedVendorEntities, 
            List<VendorEntity> oldVendorEntities)
        {
            try
            {
                // The three lists are passed through as they are. Which list is which is decided
                // by the parameter position, so callers must not swap them.
                _vendorsImportExportService.UpdateAccountsFlags(vendorEntities, updatedVendorEntities, oldVendorEntities);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Function made here to check whether the Values of Default AP and Prepay Accounts are Updated Correctly or Not in the DB.
        /// </summary>
        /// <param name="strDefaultAPAccount"></param>
        /// <param name="strDefaultPrepayAccount"></param>
        public void CheckAPPrepayFlagUpdatedCorrectly(string strDefaultAPAccount, string strDefaultPrepayAccount)
        {
            try
            {

                _vendorsImportExportService.CheckAPPrepayFlagUpdatedCorrectly(strDefaultAPAccount, strDefaultPrepayAccount);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Checking whether AP A/C Must be Control Account or Not in Special Account Setup
        /// </summary>
        /// <returns></returns>
        public bool IsAllowControlAccAP()
        {
            try
            {
               return _vendorsImportExportService.IsAllowControlAccAP();
             }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This prc is invoked if the control account (AP A/C) is not found & to change the ctrl account to 
        /// the default AP account
        /// </summary>
        /// <param name="vendorEntities"></param>
        public void SetVendorsAccountsToDefaultAccounts(List<VendorEntity> vendorEntities)
        {
            try
            {
                // This changes the vendor accounts locally and never goes through the API.
                _vendorsImportExportService.SetVendorsAccountsToDefaultAccounts(vendorEntities);
                 }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// To get the Vendors data with it's Account Numbers
        /// </summary>
        /// <returns></returns>
        public List<VendorEntity> GetVendorssWithAccountNumbers(string[] arrayVendNames = null)
        {
            try
            {
                // Passing null, the default, leaves the vendor filter to the service.
                return _vendorsImportExportService.GetVendorssWithAccountNumbers(arrayVendNames);
            }
            catch (Exception)
            {
                // A bare "throw" keeps the original stack trace, unlike the "throw ex" used
                // elsewhere in this class.
                throw;
            }
        }

        /// <summary>
        /// Gets the Vendor's Account Due Balance from the respective Gl Table
        /// </summary>
        /// <param name="strVendName"></param>
        /// <param name="intAccountType"></param>
        /// <returns></returns>
        public decimal GetVendorDueBalance(string strVendName, int intAccountType)
        {
            try
            {
                return _vendorsImportExportService.GetVendorDueBalance(strVendName, intAccountType);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// 11.	To get the Vendor's journal date to know the Account Balanced Date from the GL tables
        /// </summary>
        /// <param name="strVendName"></param>
        /// <param name="intAccountType"></param>
        /// <returns></returns>
        public DateTime? GetVendorJournalDate(string strVendName, int intAccountType)
        {
            try
            {
                return _vendorsImportExportService.GetVendorJournalDate(strVendName, intAccountType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 4.	To create Journal entries to balance the Old Account with Due balance
        /// 5.	To create Journal entries to balance the New Account with Due balance
        /// </summary>
        /// <param name="updatedVendorEntities"></param>
        /// <param name="oldVendorEntities"></param>
        /// <returns></returns>
        public void CreateJournalEntriesToBalanceAccounts(List<VendorEntity> updatedVendorEntities,
            List<VendorEntity> oldVendorEntities)
        {
            try
            {
                // The updated list comes first and the old list second. Journal entries are built
                // from both, so swapping them changes which account is debited.
                _vendorsImportExportService.CreateJournalEntriesToBalanceAccounts(updatedVendorEntities, oldVendorEntities);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Saving the vendors accounts in respective master tables
        /// </summary>
        /// <param name="vendorEntities"></param>
        public void UpdateVendorsAccounts(List<VendorEntity> vendorEntities)
        {
            try
            {
                _vendorsImportExportService.UpdateVendorsAccounts(vendorEntities);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
