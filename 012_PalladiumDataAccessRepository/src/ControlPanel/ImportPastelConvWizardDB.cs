/*
 * Sends each import-wizard data request either to a remote API or to an in-process
 * ImportPastelConvWizardService, and decides which one separately on every call by reading
 * SharedConstants.IsApiAvail. Every public async method has the same shape. When the flag is true,
 * it awaits a ServiceManager helper on the route "ImportPastelConvWizard/" plus the method's own
 * name. Otherwise it calls the service method of the same name synchronously. Scalar arguments for
 * the remote path travel in a positional ArrayList, and DateTime values are first run through
 * CommonFunctions.ConvertToUniversalDateFormat; most entity arguments are posted as they are. The
 * only shared state is the service instance built in the constructor, which every local-path call
 * reuses.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;
using Palladium.Common;
namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// Holds no logic beyond packing arguments and choosing the transport. A new operation
    /// therefore needs three pieces added together: a route string, the matching ServiceManager
    /// helper call, and a service method of the same name. If any of the three is missing, one of
    /// the two paths will fail while the other still works.
    /// </summary>
    public class ImportPastelConvWizardDB
    {
        /// <summary>
        /// Built once per instance and reused by every local-path call. It is constructed even when
        /// IsApiAvail is true and only the remote path is used, so its construction cost is always
        /// paid when this class is instantiated.
        /// </summary>
        private readonly ImportPastelConvWizardService _importPastelConvWizardService;

        /// <summary>
        /// Takes no dependencies and creates the service with new. A caller therefore cannot
        /// substitute another service implementation through this constructor; both transports are
        /// fixed at compile time apart from the IsApiAvail switch.
        /// </summary>
        public ImportPastelConvWizardDB()
        {
            _importPastelConvWizardService = new ImportPastelConvWizardService();
        }

        /// <summary>
        /// Sends the customer name as the only element of the POST body and returns
        /// PastelConvDataImportEntity rows. On the local path the plain string goes to the service
        /// and the result is copied into a List by ToList.
        /// </summary>
        public async Task<IEnumerable<PastelConvDataImportEntity>> GetDataTransfersData(string custName)
        {
            try
            {
                // The ArrayList carries no parameter names, so its element order is the only thing
                // linking each value to the parameter the remote side reads. Every method in this
                // class adds values in the same order as the local service call's argument list.
                ArrayList paramlist = new ArrayList();
                paramlist.Add(custName);
                // Only one branch of the conditional runs. With IsApiAvail true, the service is
                // never touched. With it false, no HTTP call is made, nothing is awaited, and the
                // async method finishes on the caller's thread and returns an already completed
                // task.
                return SharedConstants.IsApiAvail ? await ServiceManager<PastelConvDataImportEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetDataTransfersData", paramlist) : _importPastelConvWizardService.GetDataTransfersData(custName).ToList();
            }
            catch (Exception ex)
            {
                // Rethrows the same exception object it caught, so the caller gets the original
                // exception type from either the HTTP helper or the service. Nothing here logs,
                // retries or translates errors, and every other catch block in the class does the
                // same.
                throw ex;
            }
        }

        /// <summary>
        /// Takes no arguments and reads an int through GetResponseResultIntAsync on the remote
        /// path. The result therefore depends only on data already held by the server or database,
        /// not on anything the caller supplies.
        /// </summary>
        public async Task<int> GetPeriod13Count()
        {
            try
            {
                // Because nothing is awaited on the local path, an exception from the service is
                // caught, rethrown, and stored in the returned Task by the async machinery. It
                // surfaces when the caller awaits, not at the call itself.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetPeriod13Count") : _importPastelConvWizardService.GetPeriod13Count();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Parameterless read of FinancialYearCheckEntity rows. On the local path, ToList turns an
        /// empty sequence into an empty list. A null from the service would instead make ToList
        /// throw ArgumentNullException inside the try block.
        /// </summary>
        public async Task<IEnumerable<FinancialYearCheckEntity>> GetFinancialYearCheckData()
        {
            try
            {
                // ToList enumerates the service's sequence before the method returns, so any error
                // raised during enumeration is thrown here and not later in the caller's loop.
                return SharedConstants.IsApiAvail ? await ServiceManager<FinancialYearCheckEntity>.GetResponseAsync("ImportPastelConvWizard/GetFinancialYearCheckData") : _importPastelConvWizardService.GetFinancialYearCheckData().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The only method whose remote helper returns a nullable DateTime, through
        /// PostResponseAsyncDateTime with the ArrayList as the explicit type argument. The local
        /// path passes the original currentYearEnds value to the service.
        /// </summary>
        public async Task<DateTime?> GetUtilityPervMaxDDate(DateTime currentYearEnds)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                // The date is converted when the list is built, before the IsApiAvail check. So
                // the conversion runs on both paths even though only the remote request uses the
                // list.
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(currentYearEnds));
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncDateTime<ArrayList>("ImportPastelConvWizard/GetUtilityPervMaxDDate", paramlist) : _importPastelConvWizardService.GetUtilityPervMaxDDate(currentYearEnds);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns bare strings rather than entities, read with
        /// ServiceManager&lt;string&gt;.GetResponseAsync. It is one of four parameterless string
        /// lookups, each with its own route and service method.
        /// </summary>
        public async Task<IEnumerable<string>> GetMissingCustomers()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("ImportPastelConvWizard/GetMissingCustomers") : _importPastelConvWizardService.GetMissingCustomers().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same pattern as GetMissingCustomers, but on its own route and service method. The two
        /// results are separate sequences and are not merged here.
        /// </summary>
        public async Task<IEnumerable<string>> GetMissingCustomerInventory()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("ImportPastelConvWizard/GetMissingCustomerInventory") : _importPastelConvWizardService.GetMissingCustomerInventory().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless string lookup on its own route. The local path copies the service result
        /// into a List with ToList.
        /// </summary>
        public async Task<IEnumerable<string>> GetMissingVendors()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("ImportPastelConvWizard/GetMissingVendors") : _importPastelConvWizardService.GetMissingVendors().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless string lookup on its own route, matching the other three "missing" lookups
        /// in shape. An empty result is returned as an empty sequence.
        /// </summary>
        public async Task<IEnumerable<string>> GetMissingVendorInventory()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("ImportPastelConvWizard/GetMissingVendorInventory") : _importPastelConvWizardService.GetMissingVendorInventory().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns UnallocatedAccListEntity rows through a parameterless GET. The local path copies
        /// them into a List with ToList.
        /// </summary>
        public async Task<IEnumerable<UnallocatedAccListEntity>> GetUnallocatedGenLedAcc()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UnallocatedAccListEntity>.GetResponseAsync("ImportPastelConvWizard/GetUnallocatedGenLedAcc") : _importPastelConvWizardService.GetUnallocatedGenLedAcc().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Two dates go into the ArrayList in start, end order. Swapping the Add calls would swap
        /// them for the remote side only, because the local call passes them by position in its own
        /// argument list.
        /// </summary>
        public async Task<IEnumerable<string>> GetMissingOpenSalesInventory(DateTime startDate, DateTime endDate)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate));
                // Unlike most sequence methods here, the local branch returns the service's
                // IEnumerable as it is, without ToList. Any deferred enumeration therefore happens
                // in the caller, outside this try block.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncEntity("ImportPastelConvWizard/GetMissingOpenSalesInventory", paramlist) : _importPastelConvWizardService.GetMissingOpenSalesInventory(startDate, endDate);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same shape as the sales variant, with its own route and service method. Dates go in
        /// start, end order, and the local result is again returned without ToList.
        /// </summary>
        public async Task<IEnumerable<string>> GetMissingOpenPurchaseInventory(DateTime startDate, DateTime endDate)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate));
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncEntity("ImportPastelConvWizard/GetMissingOpenPurchaseInventory", paramlist) : _importPastelConvWizardService.GetMissingOpenPurchaseInventory(startDate, endDate);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Parameterless string lookup; the local path copies the service result into a List with
        /// ToList.
        /// </summary>
        public async Task<IEnumerable<string>> GetOpenGRN()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("ImportPastelConvWizard/GetOpenGRN") : _importPastelConvWizardService.GetOpenGRN().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read via GetResponseResultIntAsync on the remote path, or returned as
        /// it is by the service. The count can be compared with GetUtilityAccountsList before
        /// reading the full rows.
        /// </summary>
        public async Task<int> GetUtilityAccountsCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetUtilityAccountsCount") : _importPastelConvWizardService.GetUtilityAccountsCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityAccountEntity rows from its own route. The local path copies them into a
        /// List with ToList.
        /// </summary>
        public async Task<IEnumerable<UtilityAccountEntity>> GetUtilityAccountsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityAccountsList") : _importPastelConvWizardService.GetUtilityAccountsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Uses the same UtilityAccountEntity element type as GetUtilityAccountsList but a
        /// different route and service method, so the two can return different rows in the same
        /// shape.
        /// </summary>
        public async Task<IEnumerable<UtilityAccountEntity>> GetPastelGLAccountData()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelGLAccountData") : _importPastelConvWizardService.GetPastelGLAccountData().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read. The remote path uses GetResponseResultIntAsync, and the local
        /// path returns the service's int unchanged.
        /// </summary>
        public async Task<int> GetUtilityTaxDefCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetUtilityTaxDefCount") : _importPastelConvWizardService.GetUtilityTaxDefCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns TaxCodesEntity rows, the same type that SaveUtilityTaxCodeExt accepts.
        /// </summary>
        public async Task<IEnumerable<TaxCodesEntity>> GetUtilityTaxCodeExtList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<TaxCodesEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityTaxCodeExtList") : _importPastelConvWizardService.GetUtilityTaxCodeExtList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns MapTaxCodeEntity rows, the same type that SaveUtilityMapTaxCode accepts.
        /// </summary>
        public async Task<IEnumerable<MapTaxCodeEntity>> GetMapUtilityTaxCodeExtList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<MapTaxCodeEntity>.GetResponseAsync("ImportPastelConvWizard/GetMapUtilityTaxCodeExtList") : _importPastelConvWizardService.GetMapUtilityTaxCodeExtList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns PastelConvMapTaxCodeEntity rows, a different element type from
        /// GetMapUtilityTaxCodeExtList, on its own route.
        /// </summary>
        public async Task<IEnumerable<PastelConvMapTaxCodeEntity>> GetMapTaxCodeData()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<PastelConvMapTaxCodeEntity>.GetResponseAsync("ImportPastelConvWizard/GetMapTaxCodeData") : _importPastelConvWizardService.GetMapTaxCodeData().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless lookup returning strings rather than history-line entities. Compare
        /// GetUtilityPervHistoryLinesList, which takes a document number and type and returns
        /// UtilityPervHistoryLinesEntity rows.
        /// </summary>
        public async Task<IEnumerable<string>> GetUtilityPervHistoryLines()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("ImportPastelConvWizard/GetUtilityPervHistoryLines") : _importPastelConvWizardService.GetUtilityPervHistoryLines().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityPervTaxDescriptionEntity rows through a parameterless GET. The local path
        /// copies them into a List with ToList.
        /// </summary>
        public async Task<IEnumerable<UtilityPervTaxDescriptionEntity>> GetUtilityPervTaxDescriptionList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervTaxDescriptionEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityPervTaxDescriptionList") : _importPastelConvWizardService.GetUtilityPervTaxDescriptionList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityPervTaxParameterEntity rows through a parameterless GET. The local path
        /// copies them into a List with ToList.
        /// </summary>
        public async Task<IEnumerable<UtilityPervTaxParameterEntity>> GetUtilityPervTaxParameterList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervTaxParameterEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityPervTaxParameterList") : _importPastelConvWizardService.GetUtilityPervTaxParameterList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read for terms, paired with GetUtilityTermsList, which returns the
        /// rows themselves.
        /// </summary>
        public async Task<int> GetUtilityTermsCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetUtilityTermsCount") : _importPastelConvWizardService.GetUtilityTermsCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityTermsEntity rows from the GetUtilityTermsList route. The local path
        /// copies them into a List with ToList.
        /// </summary>
        public async Task<IEnumerable<UtilityTermsEntity>> GetUtilityTermsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityTermsEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityTermsList") : _importPastelConvWizardService.GetUtilityTermsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns the same UtilityTermsEntity type as GetUtilityTermsList but from a separate
        /// route and service method. Changing one of them does not affect the other.
        /// </summary>
        public async Task<IEnumerable<UtilityTermsEntity>> GetUtilityTerms()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityTermsEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityTerms") : _importPastelConvWizardService.GetUtilityTerms().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read for account sets. GetUtilityAccountSetsUnassignedCount below is a
        /// separate count on its own route.
        /// </summary>
        public async Task<int> GetUtilityAccountSetsCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetUtilityAccountSetsCount") : _importPastelConvWizardService.GetUtilityAccountSetsCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read, separate from GetUtilityAccountSetsCount. Adding the two
        /// together is left to the caller.
        /// </summary>
        public async Task<int> GetUtilityAccountSetsUnassignedCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetUtilityAccountSetsUnassignedCount") : _importPastelConvWizardService.GetUtilityAccountSetsUnassignedCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityAccountSetEntity rows, the type SaveUtilityAccountSet accepts. The local
        /// path copies them into a List with ToList.
        /// </summary>
        public async Task<IEnumerable<UtilityAccountSetEntity>> GetUtilityAccountSetList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountSetEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityAccountSetList") : _importPastelConvWizardService.GetUtilityAccountSetList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityAccountSetsUnassignedEntity rows, the type
        /// SaveUtilityAccountSetsUnassigned accepts.
        /// </summary>
        public async Task<IEnumerable<UtilityAccountSetsUnassignedEntity>> GetUtilityAccountSetUnassignedList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountSetsUnassignedEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityAccountSetUnassignedList") : _importPastelConvWizardService.GetUtilityAccountSetUnassignedList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetAccountSetCount route, distinct from the two utility
        /// account-set counts above.
        /// </summary>
        public async Task<int> GetAccountSetCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetAccountSetCount") : _importPastelConvWizardService.GetAccountSetCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns AccountSetsEntity rows, a different element type from the utility account-set
        /// lists above.
        /// </summary>
        public async Task<IEnumerable<AccountSetsEntity>> GetAccountSetsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<AccountSetsEntity>.GetResponseAsync("ImportPastelConvWizard/GetAccountSetsList") : _importPastelConvWizardService.GetAccountSetsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityPervInventoryGroupEntity rows through a parameterless GET.
        /// </summary>
        public async Task<IEnumerable<UtilityPervInventoryGroupEntity>> GetUtilityPervInvList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervInventoryGroupEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityPervInvList") : _importPastelConvWizardService.GetUtilityPervInvList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityPervInventoryEntity rows, an element type separate from the inventory
        /// group list above.
        /// </summary>
        public async Task<IEnumerable<UtilityPervInventoryEntity>> GetUtilityPervInventoryData()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervInventoryEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityPervInventoryData") : _importPastelConvWizardService.GetUtilityPervInventoryData().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetCurrencyCount route. GetCurrencyCountByCurrencyCode is
        /// the variant that takes a code.
        /// </summary>
        public async Task<int> GetCurrencyCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetCurrencyCount") : _importPastelConvWizardService.GetCurrencyCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityCurrencyEntity rows from the GetUtilityCurrencyList route. The local path
        /// copies them into a List with ToList.
        /// </summary>
        public async Task<IEnumerable<UtilityCurrencyEntity>> GetUtilityCurrencyList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCurrencyEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityCurrencyList") : _importPastelConvWizardService.GetUtilityCurrencyList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same UtilityCurrencyEntity element type as GetUtilityCurrencyList but a separate route
        /// and service method.
        /// </summary>
        public async Task<IEnumerable<UtilityCurrencyEntity>> GetCurrencyList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCurrencyEntity>.GetResponseAsync("ImportPastelConvWizard/GetCurrencyList") : _importPastelConvWizardService.GetCurrencyList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the utility-customer route. GetCustomerCount and
        /// GetCountUtilityCustomers are separate counts on their own routes.
        /// </summary>
        public async Task<int> GetUtilityCustomerCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetUtilityCustomerCount") : _importPastelConvWizardService.GetUtilityCustomerCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Customer data comes in three parallel families that share element types:
        /// Utility-prefixed, unprefixed and Pastel-prefixed methods each return categories,
        /// locations and customers. This is the Utility-prefixed category read.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerCatEntity>> GetUtilityCustomersCatList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerCatEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityCustomersCatList") : _importPastelConvWizardService.GetUtilityCustomersCatList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Utility-prefixed customer location read, returning UtilityCustomerLocEntity rows. The
        /// local path copies them into a List with ToList.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerLocEntity>> GetUtilityCustomerLoc()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerLocEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityCustomerLoc") : _importPastelConvWizardService.GetUtilityCustomerLoc().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Utility-prefixed customer read, returning UtilityCustomerEntity rows, the type
        /// SaveUtilityCustomers and ImportCustomers accept.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerEntity>> GetUtilityCustomersList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityCustomersList") : _importPastelConvWizardService.GetUtilityCustomersList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed customer count, read on its own route. The remote path uses
        /// GetResponseResultIntAsync.
        /// </summary>
        public async Task<int> GetCustomerCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetCustomerCount") : _importPastelConvWizardService.GetCustomerCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed category read, sharing UtilityCustomerCatEntity with the Utility and Pastel
        /// variants but using its own route.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerCatEntity>> GetCustomersCatList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerCatEntity>.GetResponseAsync("ImportPastelConvWizard/GetCustomersCatList") : _importPastelConvWizardService.GetCustomersCatList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed location read, returning UtilityCustomerLocEntity rows from the
        /// GetCustomerLoc route.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerLocEntity>> GetCustomerLoc()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerLocEntity>.GetResponseAsync("ImportPastelConvWizard/GetCustomerLoc") : _importPastelConvWizardService.GetCustomerLoc().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed customer read, returning UtilityCustomerEntity rows from the GetCustomersList
        /// route.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerEntity>> GetCustomersList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerEntity>.GetResponseAsync("ImportPastelConvWizard/GetCustomersList") : _importPastelConvWizardService.GetCustomersList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Pastel-prefixed category read, returning the shared UtilityCustomerCatEntity type from
        /// its own route.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerCatEntity>> GetPastelCustomersCatList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerCatEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelCustomersCatList") : _importPastelConvWizardService.GetPastelCustomersCatList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Pastel-prefixed location read. Note that the route and service method end in Location
        /// rather than Loc, unlike the other two variants.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerLocEntity>> GetPastelCustomerLocation()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerLocEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelCustomerLocation") : _importPastelConvWizardService.GetPastelCustomerLocation().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Pastel-prefixed customer read, returning UtilityCustomerEntity rows from the
        /// GetPastelCustomersList route.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerEntity>> GetPastelCustomersList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelCustomersList") : _importPastelConvWizardService.GetPastelCustomersList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Vendor data follows the same family scheme as customers, except that no vendor location
        /// lists are exposed. This is the Utility-prefixed vendor count.
        /// </summary>
        public async Task<int> GetUtilityVendorCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetUtilityVendorCount") : _importPastelConvWizardService.GetUtilityVendorCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Utility-prefixed vendor category read, returning UtilityVendorCatEntity rows, the type
        /// SaveUtilityVendorCat accepts.
        /// </summary>
        public async Task<IEnumerable<UtilityVendorCatEntity>> GetUtilityVendorsCatList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityVendorCatEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityVendorsCatList") : _importPastelConvWizardService.GetUtilityVendorsCatList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Utility-prefixed vendor read, returning UtilityVendorEntity rows, the type
        /// SaveUtilityVendors and ImportVendors accept.
        /// </summary>
        public async Task<IEnumerable<UtilityVendorEntity>> GetUtilityVendorsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityVendorEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityVendorsList") : _importPastelConvWizardService.GetUtilityVendorsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed vendor count on the GetVendorsCount route.
        /// </summary>
        public async Task<int> GetVendorsCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetVendorsCount") : _importPastelConvWizardService.GetVendorsCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed vendor category read on its own route, sharing UtilityVendorCatEntity with
        /// the other variants.
        /// </summary>
        public async Task<IEnumerable<UtilityVendorCatEntity>> GetVendorsCatList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityVendorCatEntity>.GetResponseAsync("ImportPastelConvWizard/GetVendorsCatList") : _importPastelConvWizardService.GetVendorsCatList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed vendor read, returning UtilityVendorEntity rows from the GetVendorsList
        /// route.
        /// </summary>
        public async Task<IEnumerable<UtilityVendorEntity>> GetVendorsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityVendorEntity>.GetResponseAsync("ImportPastelConvWizard/GetVendorsList") : _importPastelConvWizardService.GetVendorsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Pastel-prefixed vendor category read, returning UtilityVendorCatEntity rows.
        /// </summary>
        public async Task<IEnumerable<UtilityVendorCatEntity>> GetPastelVendorsCatList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityVendorCatEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelVendorsCatList") : _importPastelConvWizardService.GetPastelVendorsCatList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Pastel-prefixed vendor read. The route and service method are both spelled
        /// GetPastelVednorsList, and renaming only one of them would break the path that uses it.
        /// </summary>
        public async Task<IEnumerable<UtilityVendorEntity>> GetPastelVednorsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityVendorEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelVednorsList") : _importPastelConvWizardService.GetPastelVednorsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Inventory follows the same three-family scheme as customers. This is the
        /// Utility-prefixed inventory count.
        /// </summary>
        public async Task<int> GetUtilityInventoryCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetUtilityInventoryCount") : _importPastelConvWizardService.GetUtilityInventoryCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Utility-prefixed inventory category read, returning UtilityInvCatEntity rows, the type
        /// SaveUtilityInvCat accepts.
        /// </summary>
        public async Task<IEnumerable<UtilityInvCatEntity>> GetUtilityInvCatList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityInvCatEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityInvCatList") : _importPastelConvWizardService.GetUtilityInvCatList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Utility-prefixed inventory location read, returning UtilityInvLocEntity rows, the type
        /// SaveUtilityInvLoc accepts.
        /// </summary>
        public async Task<IEnumerable<UtilityInvLocEntity>> GetUtilityInvLocList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityInvLocEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityInvLocList") : _importPastelConvWizardService.GetUtilityInvLocList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Utility-prefixed inventory read, returning UtilityInvEntity rows, the type
        /// SaveUtilityInventories and ImportInventory accept.
        /// </summary>
        public async Task<IEnumerable<UtilityInvEntity>> GetUtilityInventoryList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityInvEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityInventoryList") : _importPastelConvWizardService.GetUtilityInventoryList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed inventory count. GetInventoryCountByType and GetInventoryCountByPartNumber
        /// are separate counts on their own routes.
        /// </summary>
        public async Task<int> GetInventoryCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetInventoryCount") : _importPastelConvWizardService.GetInventoryCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed inventory category read, sharing UtilityInvCatEntity with the other variants.
        /// </summary>
        public async Task<IEnumerable<UtilityInvCatEntity>> GetInvCatList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityInvCatEntity>.GetResponseAsync("ImportPastelConvWizard/GetInvCatList") : _importPastelConvWizardService.GetInvCatList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed inventory location read, returning UtilityInvLocEntity rows from the
        /// GetInvLocList route.
        /// </summary>
        public async Task<IEnumerable<UtilityInvLocEntity>> GetInvLocList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityInvLocEntity>.GetResponseAsync("ImportPastelConvWizard/GetInvLocList") : _importPastelConvWizardService.GetInvLocList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed inventory read, returning UtilityInvEntity rows from the GetInventoryList
        /// route.
        /// </summary>
        public async Task<IEnumerable<UtilityInvEntity>> GetInventoryList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityInvEntity>.GetResponseAsync("ImportPastelConvWizard/GetInventoryList") : _importPastelConvWizardService.GetInventoryList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Pastel-prefixed inventory category read on its own route.
        /// </summary>
        public async Task<IEnumerable<UtilityInvCatEntity>> GetPastelInvCatList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityInvCatEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelInvCatList") : _importPastelConvWizardService.GetPastelInvCatList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Pastel-prefixed inventory location read, returning UtilityInvLocEntity rows.
        /// </summary>
        public async Task<IEnumerable<UtilityInvLocEntity>> GetPastelInvLocList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityInvLocEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelInvLocList") : _importPastelConvWizardService.GetPastelInvLocList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Pastel-prefixed inventory read, returning UtilityInvEntity rows from the
        /// GetPastelInventoryList route.
        /// </summary>
        public async Task<IEnumerable<UtilityInvEntity>> GetPastelInventoryList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityInvEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelInventoryList") : _importPastelConvWizardService.GetPastelInventoryList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Utility-prefixed sales person count, read with GetResponseResultIntAsync on the remote
        /// path.
        /// </summary>
        public async Task<int> GetUtilitySalesPersonsCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetUtilitySalesPersonsCount") : _importPastelConvWizardService.GetUtilitySalesPersonsCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Utility-prefixed sales person read, returning UtilitySalesPersonEntity rows, the type
        /// SaveUtilitySalesPersons accepts.
        /// </summary>
        public async Task<IEnumerable<UtilitySalesPersonEntity>> GetUtilitySalesPersonsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilitySalesPersonEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilitySalesPersonsList") : _importPastelConvWizardService.GetUtilitySalesPersonsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed sales person count on its own route.
        /// </summary>
        public async Task<int> GetSalesPersonsCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetSalesPersonsCount") : _importPastelConvWizardService.GetSalesPersonsCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unprefixed sales person read, returning UtilitySalesPersonEntity rows from the
        /// GetSalesPersonsList route.
        /// </summary>
        public async Task<IEnumerable<UtilitySalesPersonEntity>> GetSalesPersonsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilitySalesPersonEntity>.GetResponseAsync("ImportPastelConvWizard/GetSalesPersonsList") : _importPastelConvWizardService.GetSalesPersonsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Pastel-prefixed sales person read, sharing UtilitySalesPersonEntity with the other two
        /// variants.
        /// </summary>
        public async Task<IEnumerable<UtilitySalesPersonEntity>> GetPastelSalesPersonsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilitySalesPersonEntity>.GetResponseAsync("ImportPastelConvWizard/GetPastelSalesPersonsList") : _importPastelConvWizardService.GetPastelSalesPersonsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the currency code as a one-element list and reads an int through
        /// PostResponseAsyncInt. A caller can compare this count with zero before calling
        /// ImportCurrencyCode with the same code.
        /// </summary>
        public async Task<int> GetCurrencyCountByCurrencyCode(string currency)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(currency);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetCurrencyCountByCurrencyCode", paramlist) : _importPastelConvWizardService.GetCurrencyCountByCurrencyCode(currency);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the code as a one-element ArrayList and returns the string result. On the local
        /// path it returns the service's string unchanged.
        /// </summary>
        public async Task<string> ImportCurrencyCode(string currency)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(currency);
                return SharedConstants.IsApiAvail ? await ServiceManager<ArrayList>.PostResponseAsync("ImportPastelConvWizard/ImportCurrencyCode", paramlist) : _importPastelConvWizardService.ImportCurrencyCode(currency);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the GL number as a one-element list and reads an int count. This lets a caller
        /// check whether an account already exists before calling ImportGLAccounts.
        /// </summary>
        public async Task<int> GetGLAccCountByGLNumber(string glNumber)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(glNumber);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetGLAccCountByGLNumber", paramlist) : _importPastelConvWizardService.GetGLAccCountByGLNumber(glNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the UtilityAccountEntity object itself rather than wrapping it in an ArrayList.
        /// The local path hands the same instance to the service.
        /// </summary>
        public async Task<string> ImportGLAccounts(UtilityAccountEntity accEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/ImportGLAccounts", accEntity) : _importPastelConvWizardService.ImportGLAccounts(accEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless string lookup on the GetHistoryLinesList route, separate from
        /// GetUtilityPervHistoryLines.
        /// </summary>
        public async Task<IEnumerable<string>> GetHistoryLinesList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("ImportPastelConvWizard/GetHistoryLinesList") : _importPastelConvWizardService.GetHistoryLinesList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Five values go into the list in the order partNumber, desc, type, expAcct, tradeType.
        /// The two int values are boxed as objects, so the remote side sees them as numbers, not
        /// strings, within the list.
        /// </summary>
        public async Task<string> ImportInventoryPastel(string partNumber, string desc, int type, string expAcct, int tradeType)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(partNumber);
                paramlist.Add(desc);
                paramlist.Add(type);
                paramlist.Add(expAcct);
                paramlist.Add(tradeType);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportInventoryPastel", paramlist) : _importPastelConvWizardService.ImportInventoryPastel(partNumber, desc, type, expAcct, tradeType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the name followed by the inactive flag. The bool is boxed into the ArrayList in
        /// second position.
        /// </summary>
        public async Task<string> ImportSalesPersons(string salesName, bool inactive)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(salesName);
                paramlist.Add(inactive);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportSalesPersons", paramlist) : _importPastelConvWizardService.ImportSalesPersons(salesName, inactive);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Ten positional values, added in exactly the order of the signature. Inserting or
        /// reordering an Add call would shift every later value on the remote side while leaving
        /// the local call correct.
        /// </summary>
        public async Task<string> ImportTaxCodes(string taxName, string purchase, string sales, string taxCode, string description,
                                  int allowedinjournals, int status, decimal rate, bool included, bool refundable)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(taxName);
                paramlist.Add(purchase);
                paramlist.Add(sales);
                paramlist.Add(taxCode);
                paramlist.Add(description);
                paramlist.Add(allowedinjournals);
                paramlist.Add(status);
                // The decimal rate is boxed as a decimal, not converted to a string, so its
                // precision is whatever the remote serializer gives a decimal.
                paramlist.Add(rate);
                paramlist.Add(included);
                paramlist.Add(refundable);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportTaxCodes", paramlist) : _importPastelConvWizardService.ImportTaxCodes(taxName, purchase, sales, taxCode, description,
                    allowedinjournals, status, rate, included, refundable);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the category code, then the description, as a two-element list and returns the
        /// string result.
        /// </summary>
        public async Task<string> ImportCustomersCat(string custCategory, string desc)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(custCategory);
                paramlist.Add(desc);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportCustomersCat", paramlist) : _importPastelConvWizardService.ImportCustomersCat(custCategory, desc);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the customer entity directly, with no ArrayList wrapping. On the local path the
        /// same instance goes to the service.
        /// </summary>
        public async Task<string> ImportCustomers(UtilityCustomerEntity custEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/ImportCustomers", custEntity) :
                                                    _importPastelConvWizardService.ImportCustomers(custEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The only method here that reads a bool, through PostResponseAsyncBool. The term string
        /// is the only element of the list.
        /// </summary>
        public async Task<bool> GetCODTerm(string term)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(term);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncBool("ImportPastelConvWizard/GetCODTerm", paramlist) : _importPastelConvWizardService.GetCODTerm(term);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the location entity directly and returns the string result from either path.
        /// </summary>
        public async Task<string> ImportCustomersLocation(UtilityCustomerLocEntity custLocEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerLocEntity>.PostResponseAsync("ImportPastelConvWizard/ImportCustomersLocation", custLocEntity) : _importPastelConvWizardService.ImportCustomersLocation(custLocEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends customer name, then sales person name. Both are strings, so a swap in order would
        /// go unnoticed at compile time.
        /// </summary>
        public async Task<string> ImportCustomerSales(string custName, string salesName)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(custName);
                paramlist.Add(salesName);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportCustomerSales", paramlist) : _importPastelConvWizardService.ImportCustomerSales(custName, salesName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the vendor category code, then its description, mirroring ImportCustomersCat on a
        /// vendor route.
        /// </summary>
        public async Task<string> ImportVendorsCategory(string vendCategory, string desc)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(vendCategory);
                paramlist.Add(desc);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportVendorsCategory", paramlist) : _importPastelConvWizardService.ImportVendorsCategory(vendCategory, desc);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the vendor entity directly. The local path passes the same instance to
        /// ImportVendors on the service.
        /// </summary>
        public async Task<string> ImportVendors(UtilityVendorEntity vendEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/ImportVendors", vendEntity) 
                                                  : _importPastelConvWizardService.ImportVendors(vendEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the account-set entity directly and returns the string result.
        /// </summary>
        public async Task<string> ImportAccountSets(UtilityAccountSetEntity acctSetEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/ImportAccountSets", acctSetEntity) : _importPastelConvWizardService.ImportAccountSets(acctSetEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        /// <summary>
        /// Sends the category code, then its description. It has the same two-string shape as the
        /// customer and vendor category imports.
        /// </summary>
        public async Task<string> ImportInventoryCategory(string category, string desc)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(category);
                paramlist.Add(desc);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportInventoryCategory", paramlist) : _importPastelConvWizardService.ImportInventoryCategory(category, desc);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends a location name as a one-element list and reads an int count, which a caller can
        /// check before ImportInventoryLocation.
        /// </summary>
        public async Task<int> GetInventoryLocCountByLocName(string invLoc)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(invLoc);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetInventoryLocCountByLocName", paramlist) : _importPastelConvWizardService.GetInventoryLocCountByLocName(invLoc);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the location name, then its description, as a two-element list.
        /// </summary>
        public async Task<string> ImportInventoryLocation(string invLoc, string desc)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(invLoc);
                paramlist.Add(desc);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportInventoryLocation", paramlist) : _importPastelConvWizardService.ImportInventoryLocation(invLoc, desc);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns PriceListEntity rows through a parameterless GET. Their identifiers can feed the
        /// Guid parameter of ImportInventoryPriceList.
        /// </summary>
        public async Task<IEnumerable<PriceListEntity>> GetPriceListsList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<PriceListEntity>.GetResponseAsync("ImportPastelConvWizard/GetPriceListsList") : _importPastelConvWizardService.GetPriceListsList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends a part number as a one-element list and reads an int count, which a caller can
        /// check before ImportInventory.
        /// </summary>
        public async Task<int> GetInventoryCountByPartNumber(string partNumber)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(partNumber);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetInventoryCountByPartNumber", paramlist) : _importPastelConvWizardService.GetInventoryCountByPartNumber(partNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the inventory entity directly and returns the string result.
        /// </summary>
        public async Task<string> ImportInventory(UtilityInvEntity invEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/ImportInventory", invEntity) : _importPastelConvWizardService.ImportInventory(invEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Three values in order: part number, price list name and price list Guid. The Guid is
        /// boxed into the list as a Guid value.
        /// </summary>
        public async Task<string> ImportInventoryPriceList(string partnumber, string pricelist, Guid pricelistID)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(partnumber);
                paramlist.Add(pricelist);
                paramlist.Add(pricelistID);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportInventoryPriceList", paramlist) : _importPastelConvWizardService.ImportInventoryPriceList(partnumber, pricelist, pricelistID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends part number, location name and account set in that order. All three are strings,
        /// so order is the only thing telling them apart.
        /// </summary>
        public async Task<string> ImportInventoryExt(string partnumber, string locaname, string acctSet)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(partnumber);
                paramlist.Add(locaname);
                paramlist.Add(acctSet);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportInventoryExt", paramlist) : _importPastelConvWizardService.ImportInventoryExt(partnumber, locaname, acctSet);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the part number, then the int type, as a two-element list.
        /// </summary>
        public async Task<string> ImportTradeDiscMatrix(string partnumber, int type)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(partnumber);
                paramlist.Add(type);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportTradeDiscMatrix", paramlist) : _importPastelConvWizardService.ImportTradeDiscMatrix(partnumber, type);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityPervLedgerParameterEntity rows through a parameterless GET.
        /// </summary>
        public async Task<IEnumerable<UtilityPervLedgerParameterEntity>> GetUtilityPervLedgerParameterList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervLedgerParameterEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityPervLedgerParameterList") : _importPastelConvWizardService.GetUtilityPervLedgerParameterList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Takes no arguments and reads a string through GetResponseResultStringAsync on the remote
        /// path. Whatever it changes is decided entirely on the server or service side.
        /// </summary>
        public async Task<string> SaveAccountLY()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("ImportPastelConvWizard/SaveAccountLY") : _importPastelConvWizardService.SaveAccountLY();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetLinkedAccountsCount route; GetLinkedAccountsLYCount is
        /// the separate LY variant.
        /// </summary>
        public async Task<int> GetLinkedAccountsCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetLinkedAccountsCount") : _importPastelConvWizardService.GetLinkedAccountsCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Takes no arguments and reads a string result through GetResponseResultStringAsync, like
        /// SaveAccountLY.
        /// </summary>
        public async Task<string> UpdateTenderTypesPastel()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultStringAsync("ImportPastelConvWizard/UpdateTenderTypesPastel") : _importPastelConvWizardService.UpdateTenderTypesPastel();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on its own route, separate from GetLinkedAccountsCount.
        /// </summary>
        public async Task<int> GetLinkedAccountsLYCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetLinkedAccountsLYCount") : _importPastelConvWizardService.GetLinkedAccountsLYCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetJournalsCount route.
        /// </summary>
        public async Task<int> GetJournalsCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetJournalsCount") : _importPastelConvWizardService.GetJournalsCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetJournalLYCount route, paired with GetJournalsCount.
        /// </summary>
        public async Task<int> GetJournalLYCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetJournalLYCount") : _importPastelConvWizardService.GetJournalLYCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Accepts a nullable date, but startDate.Value is read while the list is built and before
        /// the IsApiAvail check. A null therefore throws InvalidOperationException on both paths,
        /// and the service's nullable parameter never sees null.
        /// </summary>
        public async Task<string> UpdateCompanyTable(DateTime? startDate)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate.Value));
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateCompanyTable", paramlist) : _importPastelConvWizardService.UpdateCompanyTable(startDate);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Both nullable dates are unwrapped with .Value before branching, so either being null
        /// throws InvalidOperationException on both paths. The local result is returned without
        /// ToList.
        /// </summary>
        public async Task<IEnumerable<UtilityPervLedgerTransactionsEntity>> GetTransactionIDList(DateTime? startDate, DateTime? endDate)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate.Value));
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate.Value));
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervLedgerTransactionsEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetTransactionIDList", paramlist) : _importPastelConvWizardService.GetTransactionIDList(startDate, endDate);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Seven positional values: start and end dates, transaction ID, user name, document date,
        /// GL type and loop count. The three dates go through ConvertToUniversalDateFormat for the
        /// remote path only.
        /// </summary>
        public async Task<string> ImportJournalCYHist(DateTime? startDate, DateTime? endDate, int transactionID, string username, DateTime dDate, int glType,
                                                        int countForLoop)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                // As in UpdateCompanyTable, .Value on either nullable date throws
                // InvalidOperationException when it is null, before any transport is chosen.
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate.Value));
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate.Value));
                paramlist.Add(transactionID);
                paramlist.Add(username);
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(dDate));
                paramlist.Add(glType);
                paramlist.Add(countForLoop);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/ImportJournalCYHist", paramlist) : _importPastelConvWizardService.ImportJournalCYHist(startDate, endDate, transactionID, username,
                    dDate, glType, countForLoop);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityPervHistoryHeaderEntity rows from the GetUtilityPervHistoryHeaderList
        /// route.
        /// </summary>
        public async Task<IEnumerable<UtilityPervHistoryHeaderEntity>> GetUtilityPervHistoryHeaderList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervHistoryHeaderEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityPervHistoryHeaderList") : _importPastelConvWizardService.GetUtilityPervHistoryHeaderList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns the same header entity type as the method above, from a separate vendor route
        /// and service method.
        /// </summary>
        public async Task<IEnumerable<UtilityPervHistoryHeaderEntity>> GetUtilityPervHistoryHeaderListVendor()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervHistoryHeaderEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityPervHistoryHeaderListVendor") : _importPastelConvWizardService.GetUtilityPervHistoryHeaderListVendor().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the InvoiceDocEntity directly, with no ArrayList wrapping, and returns the string
        /// result.
        /// </summary>
        public async Task<string> ImportInvoiceDoc(InvoiceDocEntity invDocEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ?  await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/ImportInvoiceDoc", invDocEntity) : _importPastelConvWizardService.ImportInvoiceDoc(invDocEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the InvoiceDocPEntity directly. It parallels ImportInvoiceDoc but uses its own
        /// route and entity type.
        /// </summary>
        public async Task<string> ImportInvoiceDocP(InvoiceDocPEntity invDocPEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<InvoiceDocPEntity>.PostResponseAsync("ImportPastelConvWizard/ImportInvoiceDocP", invDocPEntity) : _importPastelConvWizardService.ImportInvoiceDocP(invDocPEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the document number as a one-element list and reads an int count, which a caller
        /// can check before ImportInvoiceDoc.
        /// </summary>
        public async Task<int> GetInvoiceDocCount(string docnumber)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(docnumber);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetInvoiceDocCount", paramlist) : _importPastelConvWizardService.GetInvoiceDocCount(docnumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same shape as GetInvoiceDocCount, but on the DocP route, giving a separate count.
        /// </summary>
        public async Task<int> GetInvoiceDocPCount(string docnumber)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(docnumber);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetInvoiceDocPCount", paramlist) : _importPastelConvWizardService.GetInvoiceDocPCount(docnumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Despite the method name, the argument is named customerid. It is sent as the only list
        /// element and returns CustomerEntity rows.
        /// </summary>
        public async Task<IEnumerable<CustomerEntity>> GetCustomersListByCustName(string customerid)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(customerid);
                return SharedConstants.IsApiAvail ? await ServiceManager<CustomerEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetCustomersListByCustName", paramlist) : _importPastelConvWizardService.GetCustomersListByCustName(customerid).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Takes a parameter named customerid even though it returns VendorEntity rows. The value
        /// is sent as the only list element under that name.
        /// </summary>
        public async Task<IEnumerable<VendorEntity>> GetVendorsListByVendName(string customerid)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(customerid);
                return SharedConstants.IsApiAvail ? await ServiceManager<VendorEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetVendorsListByVendName", paramlist) : _importPastelConvWizardService.GetVendorsListByVendName(customerid).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the document number, then the int document type, and returns
        /// UtilityPervHistoryLinesEntity rows. The local path copies them into a List with ToList.
        /// </summary>
        public async Task<IEnumerable<UtilityPervHistoryLinesEntity>> GetUtilityPervHistoryLinesList(string docnumber, int doctype)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(docnumber);
                paramlist.Add(doctype);
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervHistoryLinesEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetUtilityPervHistoryLinesList", paramlist) : _importPastelConvWizardService.GetUtilityPervHistoryLinesList(docnumber, doctype).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends document ID, line number and part description in that order. The int line number
        /// is boxed between the two strings.
        /// </summary>
        public async Task<string> UpdateInvoiceDocDT(string invDocID, int lineno, string partdescription)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(invDocID);
                paramlist.Add(lineno);
                paramlist.Add(partdescription);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateInvoiceDocDT", paramlist) : _importPastelConvWizardService.UpdateInvoiceDocDT(invDocID, lineno, partdescription);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same three-value order as UpdateInvoiceDocDT, on the DocP route.
        /// </summary>
        public async Task<string> UpdateInvoiceDocPDT(string invDocID, int lineno, string partdescription)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(invDocID);
                paramlist.Add(lineno);
                paramlist.Add(partdescription);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateInvoiceDocPDT", paramlist) : _importPastelConvWizardService.UpdateInvoiceDocPDT(invDocID, lineno, partdescription);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Unlike the other entity imports, this one places the entity inside the ArrayList as its
        /// first element, followed by the cost code and the module number. The remote body is
        /// therefore a three-element list, not a bare entity.
        /// </summary>
        public async Task<string> ImportInvoiceDocDT(InvoiceDocDTEntity invDocDTEntity, string costCode, int module)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(invDocDTEntity);
                paramlist.Add(costCode);
                paramlist.Add(module);
                return SharedConstants.IsApiAvail ? await ServiceManager<InvoiceDocDTEntity>.PostResponseAsync("ImportPastelConvWizard/ImportInvoiceDocDT", paramlist) : _importPastelConvWizardService.ImportInvoiceDocDT(
                    invDocDTEntity, costCode, module);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the document number as a one-element list and returns the string result.
        /// </summary>
        public async Task<string> InsertInvoiceREVAndREVDTForOpenItems(string docNumber)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(docNumber);
                return SharedConstants.IsApiAvail ? await ServiceManager<InvoiceDocDTEntity>.PostResponseAsync("ImportPastelConvWizard/InsertInvoiceREVAndREVDTForOpenItems", paramlist) : _importPastelConvWizardService.InsertInvoiceREVAndREVDTForOpenItems(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Mirrors ImportInvoiceDocDT: the InvoiceDocPDTEntity is the first list element, followed
        /// by the cost code and the module number.
        /// </summary>
        public async Task<string> ImportInvoiceDocPDT(InvoiceDocPDTEntity invDocDTEntity, string costCode, int module)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(invDocDTEntity);
                paramlist.Add(costCode);
                paramlist.Add(module);
                return SharedConstants.IsApiAvail ? await ServiceManager<InvoiceDocDTEntity>.PostResponseAsync("ImportPastelConvWizard/ImportInvoiceDocPDT", paramlist) : _importPastelConvWizardService.ImportInvoiceDocPDT(
                    invDocDTEntity, costCode, module);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends vendor name, then vendor invoice number, and reads an int count. Both are strings,
        /// so swapping the Add calls would not be caught by the compiler.
        /// </summary>
        public async Task<int> GetInvoiceDocPCountByVend(string vendName, string vendInvNo)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(vendName);
                paramlist.Add(vendInvNo);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetInvoiceDocPCountByVend", paramlist) : _importPastelConvWizardService.GetInvoiceDocPCountByVend(vendName, vendInvNo);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns OpenItemEntity rows through a parameterless GET; GetOpenItemsVendors is the
        /// separate vendor read.
        /// </summary>
        public async Task<IEnumerable<OpenItemEntity>> GetOpenItems()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<OpenItemEntity>.GetResponseAsync("ImportPastelConvWizard/GetOpenItems") : _importPastelConvWizardService.GetOpenItems().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends customer name, then document number, and reads an int count.
        /// </summary>
        public async Task<int> GetInvoiceDocOICount(string custname, string docnumber)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(custname);
                paramlist.Add(docnumber);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetInvoiceDocOICount", paramlist) : _importPastelConvWizardService.GetInvoiceDocOICount(custname, docnumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends vendor name, then document number, and reads an int count. It mirrors
        /// GetInvoiceDocOICount.
        /// </summary>
        public async Task<int> GetInvoiceDocPOICount(string vendname, string docnumber)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(vendname);
                paramlist.Add(docnumber);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetInvoiceDocPOICount", paramlist) : _importPastelConvWizardService.GetInvoiceDocPOICount(vendname, docnumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the customer name as a one-element list and returns CustomerOIEntity rows, copied
        /// into a List with ToList on the local path.
        /// </summary>
        public async Task<IEnumerable<CustomerOIEntity>> GetCustomersDataOI(string custname)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(custname);
                return SharedConstants.IsApiAvail ? await ServiceManager<CustomerOIEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetCustomersDataOI", paramlist) : _importPastelConvWizardService.GetCustomersDataOI(custname).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns the same CustomerOIEntity element type as the customer variant, keyed by a
        /// vendor name sent as the only list element.
        /// </summary>
        public async Task<IEnumerable<CustomerOIEntity>> GetVendorsDataOI(string vendname)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(vendname);
                return SharedConstants.IsApiAvail ? await ServiceManager<CustomerOIEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetVendorsDataOI", paramlist) : _importPastelConvWizardService.GetVendorsDataOI(vendname).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetCustTrans route.
        /// </summary>
        public async Task<int> GetCustTrans()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetCustTrans") : _importPastelConvWizardService.GetCustTrans();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetVendTrans route, paired with GetCustTrans.
        /// </summary>
        public async Task<int> GetVendTrans()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetVendTrans") : _importPastelConvWizardService.GetVendTrans();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the CustTransEntity directly and returns the string result.
        /// </summary>
        public async Task<string> ImportCustTransaction(CustTransEntity custEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<CustTransEntity>.PostResponseAsync("ImportPastelConvWizard/ImportCustTransaction", custEntity) : _importPastelConvWizardService.ImportCustTransaction(custEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the VendTransEntity directly and returns the string result.
        /// </summary>
        public async Task<string> ImportVendTransaction(VendTransEntity vendEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<VendTransEntity>.PostResponseAsync("ImportPastelConvWizard/ImportVendTransaction", vendEntity) : _importPastelConvWizardService.ImportVendTransaction(vendEntity); ;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the CustTransDTEntity directly and returns the string result.
        /// </summary>
        public async Task<string> ImportCustTransactionDT(CustTransDTEntity custEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<CustTransDTEntity>.PostResponseAsync("ImportPastelConvWizard/ImportCustTransactionDT", custEntity) : _importPastelConvWizardService.ImportCustTransactionDT(custEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the VendTransDTEntity directly and returns the string result.
        /// </summary>
        public async Task<string> ImportVendTransactionDT(VendTransDTEntity vendEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<VendTransDTEntity>.PostResponseAsync("ImportPastelConvWizard/ImportVendTransactionDT", vendEntity) : _importPastelConvWizardService.ImportVendTransactionDT(vendEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns CustomerMasterEntity rows through a parameterless GET.
        /// </summary>
        public async Task<IEnumerable<CustomerMasterEntity>> GetUtilityCustomerMasterList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<CustomerMasterEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityCustomerMasterList") : _importPastelConvWizardService.GetUtilityCustomerMasterList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns VendorMasterEntity rows through a parameterless GET, paired with the customer
        /// master read.
        /// </summary>
        public async Task<IEnumerable<VendorMasterEntity>> GetUtilityVendorMasterList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<VendorMasterEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityVendorMasterList") : _importPastelConvWizardService.GetUtilityVendorMasterList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends balance, current balance and customer name in that order. Both decimals are boxed
        /// as decimals.
        /// </summary>
        public async Task<string> UpdateCustomerBalance(decimal balance, decimal currBal, string customer)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(balance);
                paramlist.Add(currBal);
                paramlist.Add(customer);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateCustomerBalance", paramlist) : _importPastelConvWizardService.UpdateCustomerBalance(balance, currBal, customer);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same three-value order as UpdateCustomerBalance, with a vendor name in last position.
        /// </summary>
        public async Task<string> UpdateVendorBalance(decimal balance, decimal currBal, string vendor)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(balance);
                paramlist.Add(currBal);
                paramlist.Add(vendor);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateVendorBalance", paramlist) : _importPastelConvWizardService.UpdateVendorBalance(balance, currBal, vendor);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns OpenItemEntity rows on the vendor route, the same element type as GetOpenItems.
        /// </summary>
        public async Task<IEnumerable<OpenItemEntity>> GetOpenItemsVendors()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<OpenItemEntity>.GetResponseAsync("ImportPastelConvWizard/GetOpenItemsVendors") : _importPastelConvWizardService.GetOpenItemsVendors().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns OpenItemInvEntity rows through a parameterless GET. Their fields can feed
        /// UpdateInvOpenItem.
        /// </summary>
        public async Task<IEnumerable<OpenItemInvEntity>> GetOpenItemInvList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<OpenItemInvEntity>.GetResponseAsync("ImportPastelConvWizard/GetOpenItemInvList") : _importPastelConvWizardService.GetOpenItemInvList().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Four values in order: last unit price, last purchase date, last sale date and part
        /// number. Only the two dates are converted for the remote path; the decimal is boxed as it
        /// is.
        /// </summary>
        public async Task<string> UpdateInvOpenItem(decimal lastPPUnit, DateTime lastPurchase, DateTime lastSale, string partNumber)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(lastPPUnit);
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(lastPurchase));
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(lastSale));
                paramlist.Add(partNumber);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateInvOpenItem", paramlist) : _importPastelConvWizardService.UpdateInvOpenItem(lastPPUnit, lastPurchase, lastSale, partNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sends the start and end dates converted for the remote path and returns
        /// UtilityPervHistoryHeaderEntity rows, copied into a List with ToList on the local path.
        /// </summary>
        public async Task<IEnumerable<UtilityPervHistoryHeaderEntity>> GetOpenSOHeaderList(DateTime startDate, DateTime endDate)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate));
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervHistoryHeaderEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetOpenSOHeaderList", paramlist) : _importPastelConvWizardService.GetOpenSOHeaderList(startDate, endDate).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same date handling and return type as GetOpenSOHeaderList, on the GetOpenPOHeaderList
        /// route.
        /// </summary>
        public async Task<IEnumerable<UtilityPervHistoryHeaderEntity>> GetOpenPOHeaderList(DateTime startDate, DateTime endDate)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
                paramlist.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate));
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervHistoryHeaderEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetOpenPOHeaderList", paramlist) : _importPastelConvWizardService.GetOpenPOHeaderList(startDate, endDate).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the document number as a one-element list and reads an int count, which a caller
        /// can check before ImportOrderDoc.
        /// </summary>
        public async Task<int> GetOrderDocCount(string docnumber)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(docnumber);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsyncInt("ImportPastelConvWizard/GetOrderDocCount", paramlist) : _importPastelConvWizardService.GetOrderDocCount(docnumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the OrderDocEntity directly and returns the string result.
        /// </summary>
        public async Task<string> ImportOrderDoc(OrderDocEntity orderDocEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<OrderDocEntity>.PostResponseAsync("ImportPastelConvWizard/ImportOrderDoc", orderDocEntity) : _importPastelConvWizardService.ImportOrderDoc(orderDocEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the OrderDocPEntity directly on its own route and returns the string result.
        /// </summary>
        public async Task<string> ImportOrderDocP(OrderDocPEntity orderDocPEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<OrderDocEntity>.PostResponseAsync("ImportPastelConvWizard/ImportOrderDocP", orderDocPEntity) : _importPastelConvWizardService.ImportOrderDocP(orderDocPEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends the document number, then the int type, and returns UtilityPervHistoryLinesEntity
        /// rows from the SO route.
        /// </summary>
        public async Task<IEnumerable<UtilityPervHistoryLinesEntity>> GetUtilityPervHistoryLinesSOList(string docnumber, int doctype)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(docnumber);
                paramlist.Add(doctype);
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervHistoryLinesEntity>.PostResponseAsyncEntity("ImportPastelConvWizard/GetUtilityPervHistoryLinesSOList", paramlist) : _importPastelConvWizardService.GetUtilityPervHistoryLinesSOList(docnumber, doctype).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends document ID, line number and part description in that order. It has the same shape
        /// as UpdateInvoiceDocDT, on the order route.
        /// </summary>
        public async Task<string> UpdateOrderDocDT(string invDocID, int lineno, string partdescription)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(invDocID);
                paramlist.Add(lineno);
                paramlist.Add(partdescription);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateOrderDocDT", paramlist) : _importPastelConvWizardService.UpdateOrderDocDT(invDocID, lineno, partdescription);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same three-value order as UpdateOrderDocDT, on the OrderDocPDT route.
        /// </summary>
        public async Task<string> UpdateOrderDocPDT(string invDocID, int lineno, string partdescription)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(invDocID);
                paramlist.Add(lineno);
                paramlist.Add(partdescription);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateOrderDocPDT", paramlist) : _importPastelConvWizardService.UpdateOrderDocPDT(invDocID, lineno, partdescription);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the OrderDocDTEntity directly, unlike ImportInvoiceDocDT, which wraps its entity
        /// with extra values.
        /// </summary>
        public async Task<string> ImportOrderDocDT(OrderDocDTEntity invDocDTEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<OrderDocDTEntity>.PostResponseAsync("ImportPastelConvWizard/ImportOrderDocDT", invDocDTEntity) : _importPastelConvWizardService.ImportOrderDocDT(invDocDTEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the OrderDocPDTEntity directly and returns the string result.
        /// </summary>
        public async Task<string> ImportOrderDocPDT(OrderDocPDTEntity invDocDTEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<OrderDocPDTEntity>.PostResponseAsync("ImportPastelConvWizard/ImportOrderDocPDT", invDocDTEntity) : _importPastelConvWizardService.ImportOrderDocPDT(invDocDTEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends Cust1, then Cust2. Both are strings, so their meaning on the remote side rests
        /// entirely on this Add order.
        /// </summary>
        public async Task<string> UpdateCustomersOnOpenSO(string Cust1, string Cust2)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(Cust1);
                paramlist.Add(Cust2);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateCustomersOnOpenSO", paramlist) : _importPastelConvWizardService.UpdateCustomersOnOpenSO(Cust1, Cust2);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same two-string order as UpdateCustomersOnOpenSO, on the vendor route. The parameters
        /// keep the names Cust1 and Cust2.
        /// </summary>
        public async Task<string> UpdateVendorsOnOpenPO(string Cust1, string Cust2)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(Cust1);
                paramlist.Add(Cust2);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/UpdateVendorsOnOpenPO", paramlist) : _importPastelConvWizardService.UpdateVendorsOnOpenPO(Cust1, Cust2);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetAccountsCount route.
        /// </summary>
        public async Task<int> GetAccountsCount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetAccountsCount") : _importPastelConvWizardService.GetAccountsCount();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read. Despite the name, it takes no type argument; any filtering
        /// happens on the other side.
        /// </summary>
        public async Task<int> GetInventoryCountByType()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetInventoryCountByType") : _importPastelConvWizardService.GetInventoryCountByType();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The remote path uses DeleteResponseAsync. The local path calls ToString on whatever the
        /// service returns, so that both branches yield a string.
        /// </summary>
        public async Task<string> DeleteUtilityAccountSets()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityAccountSets") : _importPastelConvWizardService.DeleteUtilityAccountSets().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same delete pattern as DeleteUtilityAccountSets: DeleteResponseAsync remotely, and
        /// ToString on the local service result.
        /// </summary>
        public async Task<string> DeleteUtilityAccountSetsUnassigned()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityAccountSetsUnassigned") : _importPastelConvWizardService.DeleteUtilityAccountSetsUnassigned().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless delete. The local result is turned into a string with ToString, so a
        /// numeric or bool result arrives as its text form.
        /// </summary>
        public async Task<string> DeleteUtilityAccount()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityAccount") : _importPastelConvWizardService.DeleteUtilityAccount().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the UtilityAccountEntity directly, as ImportGLAccounts does, but on the
        /// SaveGLAccounts route.
        /// </summary>
        public async Task<string> SaveGLAccounts(UtilityAccountEntity accEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveGLAccounts", accEntity) : _importPastelConvWizardService.SaveGLAccounts(accEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Parameterless delete; the local service result goes through ToString.
        /// </summary>
        public async Task<string> DeleteUtilityTaxDef()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityTaxDef") : _importPastelConvWizardService.DeleteUtilityTaxDef().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Sends tax name, purchase account and sales account in that order. All three are strings,
        /// so order alone tells them apart remotely.
        /// </summary>
        public async Task<string> SaveUtilityTaxDef(string taxName, string purchAcct, string salesAcct)
        {
            try
            {
                ArrayList paramlist = new ArrayList();
                paramlist.Add(taxName);
                paramlist.Add(purchAcct);
                paramlist.Add(salesAcct);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityTaxDef", paramlist) : _importPastelConvWizardService.SaveUtilityTaxDef(taxName, purchAcct, salesAcct);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the TaxCodesEntity directly and returns the string result.
        /// </summary>
        public async Task<string> SaveUtilityTaxCodeExt(TaxCodesEntity taxCodeEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityTaxCodeExt", taxCodeEntity) : _importPastelConvWizardService.SaveUtilityTaxCodeExt(taxCodeEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the MapTaxCodeEntity directly and returns the string result.
        /// </summary>
        public async Task<string> SaveUtilityMapTaxCode(MapTaxCodeEntity mapTaxCodeEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityMapTaxCode", mapTaxCodeEntity) : _importPastelConvWizardService.SaveUtilityMapTaxCode(mapTaxCodeEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless delete; the local service result goes through ToString.
        /// </summary>
        public async Task<string> DeleteUtilityTerms()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityTerms") : _importPastelConvWizardService.DeleteUtilityTerms().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityTermsEntity directly and returns the string result.
        /// </summary>
        public async Task<string> SaveUtilityTerms(UtilityTermsEntity termsEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityTerms", termsEntity) : _importPastelConvWizardService.SaveUtilityTerms(termsEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityAccountSetEntity directly, on a separate route from ImportAccountSets.
        /// </summary>
        public async Task<string> SaveUtilityAccountSet(UtilityAccountSetEntity acctSetEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityAccountSet", acctSetEntity) : _importPastelConvWizardService.SaveUtilityAccountSet(acctSetEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityAccountSetsUnassignedEntity directly and returns the string result.
        /// </summary>
        public async Task<string> SaveUtilityAccountSetsUnassigned(UtilityAccountSetsUnassignedEntity acctSetEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityAccountSetsUnassigned", acctSetEntity) : _importPastelConvWizardService.SaveUtilityAccountSetsUnassigned(acctSetEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless delete on the currency route; the local service result goes through
        /// ToString.
        /// </summary>
        public async Task<string> DeleteUtilityCurrencyCodes()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityCurrencyCodes") : _importPastelConvWizardService.DeleteUtilityCurrencyCodes().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityCurrencyEntity directly, although the parameter is named acctSetEntity.
        /// </summary>
        public async Task<string> SaveUtilityCurrencyCodes(UtilityCurrencyEntity acctSetEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityCurrencyCodes", acctSetEntity) : _importPastelConvWizardService.SaveUtilityCurrencyCodes(acctSetEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless delete on the customer route; the local service result goes through
        /// ToString.
        /// </summary>
        public async Task<string> DeleteUtilityCustomersRecord()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityCustomersRecord") : _importPastelConvWizardService.DeleteUtilityCustomersRecord().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityCustomerCatEntity directly and returns the string result.
        /// </summary>
        public async Task<string> SaveUtilityCustomerCategories(UtilityCustomerCatEntity custCatEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityCustomerCategories", custCatEntity) : _importPastelConvWizardService.SaveUtilityCustomerCategories(custCatEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityCustomerLocEntity directly, on a separate route from
        /// ImportCustomersLocation.
        /// </summary>
        public async Task<string> SaveUtilityCustomerLocations(UtilityCustomerLocEntity custLocEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityCustomerLocations", custLocEntity) : _importPastelConvWizardService.SaveUtilityCustomerLocations(custLocEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityCustomerEntity directly, on a separate route from ImportCustomers.
        /// </summary>
        public async Task<string> SaveUtilityCustomers(UtilityCustomerEntity customerEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityCustomers", customerEntity) : _importPastelConvWizardService.SaveUtilityCustomers(customerEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless delete on the vendor route; the local service result goes through
        /// ToString.
        /// </summary>
        public async Task<string> DeleteUtilityVendorsRecord()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityVendorsRecord") : _importPastelConvWizardService.DeleteUtilityVendorsRecord().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityVendorCatEntity directly and returns the string result.
        /// </summary>
        public async Task<string> SaveUtilityVendorCat(UtilityVendorCatEntity vendCatEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityVendorCat", vendCatEntity) : _importPastelConvWizardService.SaveUtilityVendorCat(vendCatEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityVendorEntity directly, on a separate route from ImportVendors.
        /// </summary>
        public async Task<string> SaveUtilityVendors(UtilityVendorEntity vendorsEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityVendors", vendorsEntity) : _importPastelConvWizardService.SaveUtilityVendors(vendorsEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless delete on the inventory route; the local service result goes through
        /// ToString.
        /// </summary>
        public async Task<string> DeleteUtilityInventoryRecords()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityInventoryRecords") : _importPastelConvWizardService.DeleteUtilityInventoryRecords().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityInvCatEntity directly and returns the string result.
        /// </summary>
        public async Task<string> SaveUtilityInvCat(UtilityInvCatEntity invCatEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityInvCat", invCatEntity) : _importPastelConvWizardService.SaveUtilityInvCat(invCatEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityInvLocEntity directly and returns the string result.
        /// </summary>
        public async Task<string> SaveUtilityInvLoc(UtilityInvLocEntity invLocEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityInvLoc", invLocEntity) : _importPastelConvWizardService.SaveUtilityInvLoc(invLocEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityInvEntity directly, on a separate route from ImportInventory.
        /// </summary>
        public async Task<string> SaveUtilityInventories(UtilityInvEntity inventoryEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityInventories", inventoryEntity) : _importPastelConvWizardService.SaveUtilityInventories(inventoryEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless delete on the sales person route; the local service result goes through
        /// ToString.
        /// </summary>
        public async Task<string> DeleteUtilitySalesPersons()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilitySalesPersons") : _importPastelConvWizardService.DeleteUtilitySalesPersons().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless delete on the projects route, paired with SaveUtilityProjects and
        /// GetDataFromUtilitiesProject.
        /// </summary>
        public async Task<string> DeleteUtilityProjects()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/DeleteUtilityProjects") : _importPastelConvWizardService.DeleteUtilityProjects().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilitySalesPersonEntity directly and returns the string result.
        /// </summary>
        public async Task<string> SaveUtilitySalesPersons(UtilitySalesPersonEntity salesPersonsEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityAccountEntity>.PostResponseAsync("ImportPastelConvWizard/SaveUtilitySalesPersons", salesPersonsEntity) : _importPastelConvWizardService.SaveUtilitySalesPersons(salesPersonsEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless call through DeleteResponseAsync, like the other Delete methods; the local
        /// result goes through ToString.
        /// </summary>
        public async Task<string> ClearUtilityTables()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.DeleteResponseAsync("ImportPastelConvWizard/ClearUtilityTables") : _importPastelConvWizardService.ClearUtilityTables().ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetCountUtilitiesProject route.
        /// </summary>
        public async Task<int> GetCountUtilitiesProject()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetCountUtilitiesProject") : _importPastelConvWizardService.GetCountUtilitiesProject();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Parameterless int read on the GetCountUtilityCustomers route, separate from
        /// GetUtilityCustomerCount.
        /// </summary>
        public async Task<int> GetCountUtilityCustomers()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultIntAsync("ImportPastelConvWizard/GetCountUtilityCustomers") : _importPastelConvWizardService.GetCountUtilityCustomers();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityProjectsEntity rows, the type SaveUtilityProjects accepts.
        /// </summary>
        public async Task<IEnumerable<UtilityProjectsEntity>> GetDataFromUtilitiesProject()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityProjectsEntity>.GetResponseAsync("ImportPastelConvWizard/GetDataFromUtilitiesProject") : _importPastelConvWizardService.GetDataFromUtilitiesProject().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityPervCostCodesEntity rows through a parameterless GET.
        /// </summary>
        public async Task<IEnumerable<UtilityPervCostCodesEntity>> GetDataFromUtilityPervCostCodes()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervCostCodesEntity>.GetResponseAsync("ImportPastelConvWizard/GetDataFromUtilityPervCostCodes") : _importPastelConvWizardService.GetDataFromUtilityPervCostCodes().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityCustomerEntity rows on the GetUtilityCustomerData route, separate from
        /// GetUtilityCustomersList.
        /// </summary>
        public async Task<IEnumerable<UtilityCustomerEntity>> GetUtilityCustomerData()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityCustomerEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityCustomerData") : _importPastelConvWizardService.GetUtilityCustomerData().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns UtilityPervCustomerMasterEntity rows through a parameterless GET.
        /// </summary>
        public async Task<IEnumerable<UtilityPervCustomerMasterEntity>> GetUtilityPervCustomerMasterData()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<UtilityPervCustomerMasterEntity>.GetResponseAsync("ImportPastelConvWizard/GetUtilityPervCustomerMasterData") : _importPastelConvWizardService.GetUtilityPervCustomerMasterData().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts the UtilityProjectsEntity directly. The remote helper is typed
        /// ServiceManager&lt;string&gt; here.
        /// </summary>
        public async Task<string> SaveUtilityProjects(UtilityProjectsEntity utilityProjectsEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync("ImportPastelConvWizard/SaveUtilityProjects", utilityProjectsEntity) : _importPastelConvWizardService.SaveUtilityProjects(utilityProjectsEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The remote branch posts the entity object itself, not the ArrayList built just above it,
        /// and the local branch passes the same instance to the service.
        /// </summary>
        public async Task<string> ImportGLTransHistory(ImportGLTransHistoryEntity importGLTransHistory)
        {
            try
            {
                var paramlist = new ArrayList();
                paramlist.Add(importGLTransHistory);
                return SharedConstants.IsApiAvail ? await ServiceManager<ImportGLTransHistoryEntity>.PostResponseAsync("ImportPastelConvWizard/ImportGLTransHistory", importGLTransHistory)
                    : _importPastelConvWizardService.ImportGLTransHistory(importGLTransHistory);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The only method that reads one object rather than a sequence or scalar, through
        /// GetSingleResponseAsync. The local path returns the service's GLSegmentEntity as it is.
        /// </summary>
        public async Task<GLSegmentEntity> GetGLAccountSegment()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<GLSegmentEntity>.GetSingleResponseAsync("ImportPastelConvWizard/GetGLAccountSegment")
                    : _importPastelConvWizardService.GetGLAccountSegment();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
