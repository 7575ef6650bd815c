/*
 * Gives contract billing screens their contract types, contracts, billing rows, account
 * descriptions, tax code data and part containers, and sends two billing updates. Each call is
 * routed either to a remote API through ServiceManager or to a local
 * ProcessContractBillingService, and SharedConstants.IsApiAvail decides which. Every method has
 * the same shape: it declares a result, branches on that flag, returns the result, and rethrows
 * anything caught. On the API path, arguments are joined into slash-separated route segments, and
 * dates first go through CommonFunctions.ConvertToUniversalDateFormat. The one service instance is
 * shared by all methods, and no call order is required between them.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    /// <summary>
    /// Each public method is async, but the local branch runs synchronously inside it, and only the
    /// API branch awaits.
    /// </summary>
    public class ProcessContractBillingDB
    {
        /// <summary>
        /// Created once per repository instance and reused by every local-branch call; it is never
        /// replaced after construction.
        /// </summary>
        private readonly ProcessContractBillingService _processContractBillingService;

        /// <summary>
        /// Builds the local service even when the API path will be used, so it is ready if
        /// IsApiAvail reads false on a later call.
        /// </summary>
        public ProcessContractBillingDB()
        {
           this._processContractBillingService = new ProcessContractBillingService();
        }

        /// <summary>
        /// File Name   : ProcessContractBillingDB.cs
        /// Description :
        /// Gets all the Contract Types
        /// Function Name:  GetContractTypes()
        /// Input params - NA
        /// Output Params -
        /// IEnumerable<string>
        /// </summary>
        public async Task<IEnumerable<string>> GetContractTypes()
        {
            try
            {
                IEnumerable<string> returndata;
                // The flag is read on every call rather than cached, so one instance can switch
                // between the API and the local service from call to call.
                if (SharedConstants.IsApiAvail)
                {
                    // Uses the list form of GetResponseAsync, typed to string, so the API result
                    // is the same shape as the local list.
                    returndata = await ServiceManager<string>.GetResponseAsync($"ProcessContractBilling/GetContractTypes");
                }
                else
                {
                    // ToList makes the local query run here, inside the try, so the caller gets a
                    // finished list rather than a sequence evaluated later.
                    returndata = this._processContractBillingService.GetContractTypes().ToList();
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// File Name   : ProcessContractBillingDB.cs
        /// Description :
        /// Gets all the Contracts
        /// Function Name:  GetContractData(DateTime startDate, DateTime endDate, string selectedContractType, bool isLargeText, string searchText)
        /// Input params - DateTime startDate, DateTime endDate, string selectedContractType, bool isLargeText, string searchText
        /// Output Params -IEnumerable<ProcessContractBillingEntity>
        /// </summary>
        public async Task<IEnumerable<ProcessContractBillingEntity>> GetContractData(DateTime startDate, DateTime endDate, string selectedContractType, bool isLargeText,string searchText)
        {
            try
            {
                IEnumerable<ProcessContractBillingEntity> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // Route segments are in the order start, end, contract type, flag, search
                    // text; for example type "A", isLargeText false and search "x" end in
                    // ".../A/False/x", since bool.ToString gives "True" or "False".
                    returndata = await ServiceManager<ProcessContractBillingEntity>.GetResponseAsync($"ProcessContractBilling/GetContractData/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate) + "/" + selectedContractType + "/" + isLargeText.ToString() + "/" + searchText);
                }
                else
                {
                    // Here the service receives the raw DateTime values; the universal date
                    // conversion happens only on the API branch. Unlike GetContractTypes, the
                    // result is returned without ToList.
                    returndata = _processContractBillingService.GetContractData(startDate, endDate, selectedContractType,isLargeText, searchText);
                }

                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// File Name   : ProcessContractBillingDB.cs
        /// Description :
        /// Gets all the Contracts
        /// Function Name:  ContractBillingInvoiceSearch(ContractBillEntity contractBillInvoiceEntity)
        /// Input params - ContractBillEntity contractBillInvoiceEntity
        /// Output Params -IEnumerable<ContractBillEntity>
        /// </summary>
        public async Task<IEnumerable<ContractBillEntity>> ContractBillingInvoiceSearch(ContractBillEntity contractBillInvoiceEntity)
        {
            try
            {
                IEnumerable<ContractBillEntity> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // The entity is appended to the route by string concatenation, so the segment
                    // is whatever its ToString yields.
                    returndata = await ServiceManager<ContractBillEntity>.GetResponseAsync($"ProcessContractBilling/ContractBillingInvoiceSearch/" + contractBillInvoiceEntity);
                }
                else
                {
                    // ToList materialises the local search result, as in GetContractTypes.
                    returndata = _processContractBillingService.ContractBillingInvoiceSearch(contractBillInvoiceEntity).ToList();
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// File Name   : ProcessContractBillingDB.cs
        /// Description :
        /// Gets all the Contract Bill Data
        /// Function Name:  GetContractBillData(bool Iscontract)
        /// Input params - bool Iscontract
        /// Output Params -IEnumerable<ContractBillEntity>
        /// </summary>
        public async Task<IEnumerable<ContractBillEntity>> GetContractBillData(bool isContract)
        {
            try
            {
                IEnumerable<ContractBillEntity> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // The API route is named GetContractBillingData while the local call is
                    // GetContractBillData; the flag travels as "True" or "False".
                    returndata = await ServiceManager<ContractBillEntity>.GetResponseAsync($"ProcessContractBilling/GetContractBillingData/" + isContract.ToString());
                }
                else
                {
                    returndata = _processContractBillingService.GetContractBillData(isContract);
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

       /// <summary>
       /// File Name   : ProcessContractBillingDB.cs
       /// Description :
       /// Gets Account Desc
       /// Function Name:  GetAccountDesc(string accountNumber)
       /// Input params - string accountNumber
       /// Output Params - string
       /// </summary>
        public async Task<string> GetAccountDesc(string accountNumber)
        {
            try
            {
                string returndata;
                if (SharedConstants.IsApiAvail)
                    returndata = await ServiceManager<string>.GetResponseString($"ProcessContractBilling/GetDescription/" + accountNumber);
                else
                    returndata = _processContractBillingService.GetDescription(accountNumber).FirstOrDefault();
                return returndata;
                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ContractBillDTEntity>> GetContractBillDTData(string contractId, int gpCalcInvLevel, int gpCalcLPP, string defaultInvLocation)
        {
            try
            {
                IEnumerable<ContractBillDTEntity> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // The integers are joined as plain text; for example contractId "C1", levels 2
                    // and 0 and location "L" give ".../GetContractBillingDTData/C1/2/0/L".
                    returndata = await ServiceManager<ContractBillDTEntity>.GetResponseAsync($"ProcessContractBilling/GetContractBillingDTData/" + contractId + "/" + gpCalcInvLevel + "/" + gpCalcLPP + "/" + defaultInvLocation);
                }
                else
                {
                    // All four arguments pass to the service unchanged, and its result is returned
                    // without being turned into a list.
                    returndata = this._processContractBillingService.GetContractBillDTData(contractId,gpCalcInvLevel, gpCalcLPP, defaultInvLocation);
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<int> GetInvImgCount(string partNumber)
        {
            try
            {
                int returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // This is the only method that uses GetResponseResultIntAsync, which yields an
                    // int directly to match the local count.
                    returndata = await ServiceManager<string>.GetResponseResultIntAsync($"ProcessContractBilling/GetInvImagesCount");
                }
                else
                {
                    // The local service receives partNumber and returns the count itself.
                    returndata = this._processContractBillingService.GetInvImgCount(partNumber);
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<TaxCodeExtEntity>> GetTaxCodeExtData(string taxCode)
        {
            try
            {
                IEnumerable<TaxCodeExtEntity> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // The tax code is sent as the final route segment and is not encoded.
                    returndata = await ServiceManager<TaxCodeExtEntity>.GetResponseAsync($"ProcessContractBilling/GetTaxCodeExtData/" + taxCode);
                }
                else
                {
                    returndata = this._processContractBillingService.GetTaxCodeExtData(taxCode);
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the status string that either the API or the service produces; nothing here
        /// checks or interprets it.
        /// </summary>
        public async Task<string> UpdateContractBillDTData(string contDocID, DateTime nextInvoiceDate, DateTime processDate)
        {
            try
            {
                string returndata;

                if (SharedConstants.IsApiAvail)
                {
                    // Both dates are converted with ConvertToUniversalDateFormat before they enter
                    // the route, in the order next invoice date, then process date.
                    returndata = await ServiceManager<string>.GetResponseString($"ProcessContractBilling/UpdateContractBillDTData/" + contDocID + "/" + CommonFunctions.ConvertToUniversalDateFormat(nextInvoiceDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(processDate));
                }
                else
                {
                    // The local service gets the dates unconverted, as in GetContractData.
                    returndata = _processContractBillingService.UpdateContractBillDTData(contDocID, nextInvoiceDate, processDate);
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ContractBillingTypesEntity>> GetContractBillDetails(string conDocID)
        {
            try
            {
                IEnumerable<ContractBillingTypesEntity> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // The API route keeps the same name as the local method.
                    returndata = await ServiceManager<ContractBillingTypesEntity>.GetResponseAsync($"ProcessContractBilling/GetContractBillDetails/" + conDocID);
                }
                else
                {
                    // The service result is returned as given, with no ToList.
                    returndata = this._processContractBillingService.GetContractBillDetails(conDocID);
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetPartNumberContainers()
        {
            try
            {
                IEnumerable<string> returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // Like GetContractTypes, this route takes no arguments and is typed to string.
                    returndata = await ServiceManager<string>.GetResponseAsync($"ProcessContractBilling/GetPartNumberContainers");
                }
                else
                {
                    // ToList forces the local query to run before it is returned.
                    returndata = this._processContractBillingService.GetPartNumberContainers().ToList();
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<string> UpdateInvoiceDocNoPODRequired(string contDocID)
        {
            try
            {
                string returndata;
                if (SharedConstants.IsApiAvail)
                {
                    // Sends only the document id and returns the string reply; the update itself
                    // is carried out on the API side.
                    returndata = await ServiceManager<string>.GetResponseString($"ProcessContractBilling/UpdateInvoiceDocNoPODRequired/" + contDocID);
                }
                else
                {
                    // The local branch calls the service with the same id and returns its string.
                    returndata = this._processContractBillingService.UpdateInvoiceDocNoPODRequired(contDocID);
                }
                return returndata;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }


}
