/*
 * Reads and writes sales person data for receivables. This covers lists and details, targets,
 * attached file rows, commission targets and reports, country lookups and journal trends. It also
 * saves a sales person together with its target, file and commission rows. Each method checks
 * SharedConstants.IsApiAvail on every call and routes either to a ServiceManager HTTP helper under
 * "SalesPersons/" or to the SalesPersonsService held in the single field. Simple keys such as a
 * name, a bool or a Guid are appended to the route. Inserts, updates and date-range queries post
 * an ArrayList whose element order carries the meaning. Exceptions from either path go back to the
 * caller.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Services;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class SalesPersonsDB
    {
        /// <summary>
        /// Created by the constructor and used only when SharedConstants.IsApiAvail is false.
        /// </summary>
        private readonly SalesPersonsService _salesPersonsService;

        public SalesPersonsDB()
        {
            _salesPersonsService = new SalesPersonsService();
        }

        public async Task<IEnumerable<SalesPersonEntity>> GetSalesPersonList(bool IsActive)
        {
            try
            {
                IEnumerable<SalesPersonEntity> obsCollection;
                if (SharedConstants.IsApiAvail)
                {
                    // The bool is appended as "True" or "False", so active-only requests go to
                    // "SalesPersons/GetSalesPersonList/True".
                    obsCollection = await ServiceManager<SalesPersonEntity>.GetResponseAsync("SalesPersons/GetSalesPersonList/" + IsActive);
                }
                else
                {
                    // ToList enumerates the service result before returning. With no await on this
                    // path, the task is already complete when the method returns.
                    obsCollection = _salesPersonsService.GetSalesPersonList(IsActive).ToList();
                }
                return obsCollection;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<SalesPersonEntity> GetSalesPersonDetails(string salesPersonName)
        {
            try
            {
                SalesPersonEntity obsCollection;
                if (SharedConstants.IsApiAvail)
                {
                    // Despite the variable name, this holds a single SalesPersonEntity read by
                    // GetSingleResponseAsync for the given name.
                    obsCollection = await ServiceManager<SalesPersonEntity>.GetSingleResponseAsync("SalesPersons/GetSalesPersonDetails/" + salesPersonName);
                }
                else
                {
                    obsCollection = _salesPersonsService.GetSalesPersonDetails(salesPersonName);
                }
                return obsCollection;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<SalesPersonsTEntity> GetSalesPersonTargetDetails(string salesPersonName)
        {
            try
            {
                SalesPersonsTEntity obsCollection;
                if (SharedConstants.IsApiAvail)
                {
                    // Reads the one target record for the name as a single SalesPersonsTEntity
                    // rather than a sequence.
                    obsCollection = await ServiceManager<SalesPersonsTEntity>.GetSingleResponseAsync("SalesPersons/GetSalesPersonTargetDetails/" + salesPersonName);
                }
                else
                {
                    obsCollection = _salesPersonsService.GetSalesPersonTargetDetails(salesPersonName);
                }
                return obsCollection;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<CustomSalesPersonFEntity>> GetSalesPersonFileDetails(string salesPersonName)
        {
            try
            {
                IEnumerable<CustomSalesPersonFEntity> obsCollection;
                if (SharedConstants.IsApiAvail)
                {
                    obsCollection = await ServiceManager<CustomSalesPersonFEntity>.GetResponseAsync("SalesPersons/GetSalesPersonFileDetails/" + salesPersonName);
                }
                else
                {
                    // Materialised here, like the other list reads that call ToList, so the caller
                    // gets a finished list.
                    obsCollection = _salesPersonsService.GetSalesPersonFileDetails(salesPersonName).ToList();
                }
                return obsCollection;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<string>> GetCountryList()
        {
            try
            {
                IEnumerable<string> obsColle;
                if (SharedConstants.IsApiAvail)
                {
                    // Takes no parameter; the full country list is requested from either source.
                    obsColle = await ServiceManager<string>.GetResponseAsync("SalesPersons/GetCountryList");
                }
                else
                {
                    obsColle = _salesPersonsService.GetCountryList().ToList();
                }
                return obsColle;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> GetCountryCode(string CountryDisplayName)
        {
            try
            {
                string CountryDisplayNameResult;
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseString returns the reply body as text, which becomes the method's
                    // result directly.
                    CountryDisplayNameResult = await ServiceManager<string>.GetResponseString("SalesPersons/GetCountryCode/" + CountryDisplayName);
                }
                else
                {
                    CountryDisplayNameResult = _salesPersonsService.GetCountryCode(CountryDisplayName);
                }
                return CountryDisplayNameResult;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> DeleteTarget(string salesPersonName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The delete-target and delete-file routes read their reply with
                    // GetResponseString, while DeleteSalesPerson and UpdateTableInEditMode use
                    // GetResponseResultStringAsync.
                    result = await ServiceManager<String>.GetResponseString("SalesPersons/DeleteTarget/" + salesPersonName);
                }
                else
                {
                    result = _salesPersonsService.DeleteTarget(salesPersonName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> DeleteFileFromTable(string salesPersonName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The name is appended as the final route segment; the local branch passes the
                    // same name to DeleteFileFromTable.
                    result = await ServiceManager<String>.GetResponseString("SalesPersons/DeleteFileFromTable/" + salesPersonName);
                }
                else
                {
                    result = _salesPersonsService.DeleteFileFromTable(salesPersonName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> InsertToSalesPerson(SalesPersonEntity salesPersonEntity, SalesPersonsTEntity salesPersonsTEntity, IEnumerable<CustomSalesPersonFEntity> CustomSalesPersonFEntityList, IEnumerable<SalesPersonsCommissionEntity> SalesPersonCommissionDTList)
        {
            try
            {
                // Four parts by position: sales person, target, file list, commission list. Each
                // collection stays one element, so the posted list always has exactly four items,
                // even when a list is empty.
                ArrayList objCollection = new ArrayList() { salesPersonEntity, salesPersonsTEntity, CustomSalesPersonFEntityList, SalesPersonCommissionDTList };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<String>.PostResponseAsync<ArrayList>("SalesPersons/InsertToSalesPerson", objCollection);
                }
                else
                {
                    // The local branch gets the four typed arguments instead of the ArrayList, so
                    // its order comes from the parameter list rather than from objCollection.
                    result = _salesPersonsService.InsertToSalesPerson(salesPersonEntity, salesPersonsTEntity, CustomSalesPersonFEntityList, SalesPersonCommissionDTList);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<DisplayTrendsEntity>> SelectJournalDate(string salesPersonName, DateTime startDate, DateTime endDate)
        {
            try
            {
                // Name first, then the start and end dates converted by
                // ConvertToUniversalDateFormat, matching the layout used for the customer category
                // journal query.
                ArrayList objCollection = new ArrayList() { salesPersonName, CommonFunctions.ConvertToUniversalDateFormat(startDate), CommonFunctions.ConvertToUniversalDateFormat(endDate) };
                IEnumerable<DisplayTrendsEntity> obsJournalEntries;
                if (SharedConstants.IsApiAvail)
                {
                    obsJournalEntries = await ServiceManager<DisplayTrendsEntity>.PostResponseAsyncEntity<ArrayList>("SalesPersons/SelectJournalDate", objCollection);
                }
                else
                {
                    // The local service receives the unconverted DateTime values.
                    obsJournalEntries = _salesPersonsService.SelectJournalDate(salesPersonName, startDate, endDate);
                }
                return obsJournalEntries;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> UpdateToSalesPerson(SalesPersonEntity salesPersonEntity, SalesPersonsTEntity salesPersonsTEntity, IEnumerable<CustomSalesPersonFEntity> CustomSalesPersonFEntityList, IEnumerable<SalesPersonsCommissionEntity> SalesPersonCommissionDTList)
        {
            try
            {
                // Built exactly like the insert body, with the same four positions, so a change in
                // one layout applies to the other. The type argument of PostResponseAsync is
                // inferred below.
                ArrayList objCollection = new ArrayList() { salesPersonEntity, salesPersonsTEntity, CustomSalesPersonFEntityList, SalesPersonCommissionDTList };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<String>.PostResponseAsync("SalesPersons/UpdateToSalesPerson", objCollection);
                }
                else
                {
                    result = _salesPersonsService.UpdateToSalesPerson(salesPersonEntity, salesPersonsTEntity, CustomSalesPersonFEntityList, SalesPersonCommissionDTList);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> UpdateTableInEditMode(string selectedSalesPerson, string editSalesPerson)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Both names become route segments, selected name first and edited name
                    // second; for example "SP1" and "SP2" give
                    // "SalesPersons/UpdateTableInEditMode/SP1/SP2".
                    result = await ServiceManager<String>.GetResponseResultStringAsync("SalesPersons/UpdateTableInEditMode/" + selectedSalesPerson + "/" + editSalesPerson);
                }
                else
                {
                    result = _salesPersonsService.UpdateTableInEditMode(selectedSalesPerson, editSalesPerson);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> DeleteSalesPerson(string salesPersonName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The name is the last route segment, and the string result of the endpoint is
                    // returned as is.
                    result = await ServiceManager<String>.GetResponseResultStringAsync("SalesPersons/DeleteSalesPerson/" + salesPersonName);
                }
                else
                {
                    result = _salesPersonsService.DeleteSalesPerson(salesPersonName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<InvEntity>> GetInventoryForSalesPerson()
        {
            try
            {
                IEnumerable<InvEntity> obsCollection;
                if (SharedConstants.IsApiAvail)
                {
                    obsCollection = await ServiceManager<InvEntity>.GetResponseAsync("SalesPersons/GetInventoryForSalesPerson");
                }
                else
                {
                    // Returned without ToList, so any deferred work in the service result runs
                    // when the caller enumerates it.
                    obsCollection = _salesPersonsService.GetInventoryForSalesPerson();
                }
                return obsCollection;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<CustomerEntity>> GetCustomerForSalesPerson()
        {
            try
            {
                IEnumerable<CustomerEntity> obsCollection;
                if (SharedConstants.IsApiAvail)
                {
                    obsCollection = await ServiceManager<CustomerEntity>.GetResponseAsync("SalesPersons/GetCustomerForSalesPerson");
                }
                else
                {
                    // Same pattern as the inventory read: the service result is returned without
                    // materialising it first.
                    obsCollection = _salesPersonsService.GetCustomerForSalesPerson();
                }
                return obsCollection;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<SalesPersonsCommissionEntity>> GetCommissionTargets(Guid ID)
        {
            try
            {
                IEnumerable<SalesPersonsCommissionEntity> obsCollection;
                if (SharedConstants.IsApiAvail)
                {
                    // A Guid joins the route in its default hyphenated form of 32 hex digits plus
                    // four hyphens, 36 characters in all.
                    obsCollection = await ServiceManager<SalesPersonsCommissionEntity>.GetResponseAsync("SalesPersons/GetCommissionTargets/" + ID);
                }
                else
                {
                    // ToList completes the sequence before the task finishes.
                    obsCollection = _salesPersonsService.GetCommissionTargets(ID).ToList();
                }
                return obsCollection;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<bool> GetARSalesPersonLevel()
        {
            try
            {
                bool result;
                if (SharedConstants.IsApiAvail)
                {
                    // The API reply is read as a bool, and the local branch returns the service's
                    // bool, so both paths yield the same type.
                    result = await ServiceManager<String>.GetResponseResultBoolAsync("SalesPersons/GetARSalesPersonLevel");
                }
                else
                {
                    result = _salesPersonsService.GetARSalesPersonLevel();
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<SPCommissionReport>> GetSalesPersonCommissionData(SPCommissionReport sPCommissionReport, bool isReduceRevenue)
        {
            try
            {
                IEnumerable<SPCommissionReport> obsCollection;
                if (SharedConstants.IsApiAvail)
                {
                    // Both the report object and the flag are appended to the route through string
                    // concatenation; the flag appears as "True" or "False".
                    obsCollection = await ServiceManager<SPCommissionReport>.GetResponseAsync("SalesPersons/GetSalesPersonCommissionData/" + sPCommissionReport + "/" + isReduceRevenue);
                }
                else
                {
                    // The local service receives the report object itself, not its text.
                    obsCollection = _salesPersonsService.GetSalesPersonCommissionData(sPCommissionReport, isReduceRevenue);
                }
                return obsCollection;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> SaveIncludedInvs(System.Collections.Generic.List<InvEntity> IncludedInvs)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The list is joined to the route by string concatenation, while the local
                    // branch hands the list object to the service.
                    result = await ServiceManager<string>.GetResponseString("SalesPersons/SaveIncludedInvs/" + IncludedInvs);
                }
                else
                {
                    result = _salesPersonsService.SaveIncludedInvs(IncludedInvs);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> SaveIncludedCustomers(System.Collections.Generic.List<CustomerEntity> IncludedCustomers)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Same shape as SaveIncludedInvs, but with customer entities and the
                    // SaveIncludedCustomers route and service method.
                    result = await ServiceManager<string>.GetResponseString("SalesPersons/SaveIncludedCustomers/" + IncludedCustomers);
                }
                else
                {
                    result = _salesPersonsService.SaveIncludedCustomers(IncludedCustomers);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }
    }
}
