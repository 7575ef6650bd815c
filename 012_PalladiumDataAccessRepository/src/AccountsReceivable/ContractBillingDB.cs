using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Web.Script.Serialization;

using Palladium.BusinessService;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    /// <summary>
    /// Contract Billing Data Access Layer
    /// </summary>
    public class ContractBillingDB
    {
        /// <summary>
        /// The service logic object
        /// </summary>
        private readonly ContractBillingService _contractBillingService;
        /// <summary>
        /// This field is assigned in the constructor, but none of the methods in this class call
        /// it.
        /// </summary>
        private readonly CommonService _commonService;

        /// <summary>
        /// Initializes a new instance of the <see cref="ContractBillingDB" /> class.
        /// </summary>
        public ContractBillingDB()
        {
            // Both services are built on every construction, even when all calls go through the
            // web API.
            _contractBillingService = new ContractBillingService();
            _commonService = new CommonService();
        }

        /// <summary>
        /// Gets the document number.
        /// </summary>
        /// <returns>Document Number</returns>
        public async Task<long> GetDocNumber()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The API response is read as a long, matching the long returned by the local
                    // service. A response that cannot be parsed as a long surfaces as an exception
                    // from the caller's await.
                    return await ServiceManager<string>.GetResponseResultLongAsync("ContractBilling/GetDocNumber");
                }
                else
                {
                    return _contractBillingService.GetDocNumber();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the contract type.
        /// </summary>
        /// <returns>collection of Contract type</returns>
        public async Task<IEnumerable<string>> GetContractType()
        {
            try
            {

                // The local path materializes with ToList so both branches return a fully
                // enumerated collection rather than a deferred query.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.GetResponseAsync("ContractBilling/GetContractType");
                }
                else
                {
                    // ToList runs the service query at once, so any data-access error is raised
                    // inside this try block and not later when the caller enumerates.
                    return _contractBillingService.GetContractType().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the sales persons.
        /// </summary>
        /// <returns>List of Sales Persons</returns>
        public async Task<IEnumerable<string>> GetSalesPersons()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The route name (GetSalesPersonList) differs from the method name and must
                    // match the API controller action exactly.
                    return await ServiceManager<string>.GetResponseAsync("ContractBilling/GetSalesPersonList");
                }
                else
                {
                    return _contractBillingService.GetSalesPersons().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The get customer delivery methods.
        /// </summary>
        /// <returns>The <c>List</c> of customer delivery methods.</returns>
        public async Task<IEnumerable<string>> GetCustomerDeliveryMethods()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The route uses the singular GetCustomerDeliveryMethod while the method name
                    // is plural, so renaming either side breaks the call.
                    return await ServiceManager<string>.GetResponseAsync("ContractBilling/GetCustomerDeliveryMethod");
                }
                else
                {
                    return _contractBillingService.GetCustomerDeliveryMethods().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the customer name.
        /// </summary>
        /// <param name="customerName">The customer name.</param>
        /// <returns> Customer number</returns>
        public async Task<int> GetCustomerName(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The customer name is appended raw as a path segment. A name containing '/',
                    // '?' or '#' changes the URL that is requested, and a null name yields an
                    // empty trailing segment. The method returns the customer number despite its
                    // name.
                    return await ServiceManager<string>.GetResponseResultIntAsync("ContractBilling/GetCustomerNumber/" + customerName);
                }
                else
                {
                    return _contractBillingService.GetCustomerNumber(customerName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>Gets the minimum journal date.</summary>
        /// <param name="customerName">Name of the customer.</param>
        /// <returns>Mininum Journal Date.</returns>
        public async Task<DateTime> GetMinimumJournalDate(string customerName)
        {
            try
            {
                // The customer name is sent in a POST body, not in the URL, so characters that
                // would break a path segment are carried intact here.
                ArrayList parameters = new ArrayList { customerName };
                if (SharedConstants.IsApiAvail)
                {
                    // The response is parsed as a DateTime, and the local path returns a DateTime
                    // directly.
                    return await ServiceManager<string>.PostResponseAsyncDateTime<ArrayList>("ContractBilling/GetMinimumJournalDate",
                            parameters);

                }
                else
                {
                    return _contractBillingService.GetMinimumJournalDate(customerName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>Gets the customer delivery location.</summary>
        /// <param name="customerName">Name of the customer.</param>
        /// <param name="locName">Name of the location.</param>
        /// <returns>Delivery location.</returns>
        public async Task<CustomerLocEntity> GetCustomerDeliveryLocation(string customerName, string locName)
        {
            try
            {
                // Both names become separate path segments, in this order. A '/' inside either
                // value would add segments and shift the meaning of the rest of the path.
                if (SharedConstants.IsApiAvail)
                    return
                        await ServiceManager<CustomerLocEntity>.GetSingleResponseAsync(
                            "ContractBilling/GetCustomerDeliveryLocation/" +
                            customerName + "/" + locName);
                else
                    return _contractBillingService.GetCustomerDeliveryLocation(customerName, locName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>The get inventory upsell list.</summary>
        /// <param name="partNumber">The part number.</param>
        /// <param name="customerName">The customer name.</param>
        /// <returns>The collection of up sell list.</returns>
        public async Task<IEnumerable<UpsellItemEntity>> GetInvUpsellList(string partNumber, string customerName)
        {
            try
            {
                // The part number comes before the customer name in the route, and the route name
                // GetInvUpsellLists is plural while the method is singular.
                if (SharedConstants.IsApiAvail)
                    return
                        await ServiceManager<UpsellItemEntity>.GetResponseAsync("ContractBilling/GetInvUpsellLists/" + partNumber + "/" + customerName);
                else
                    return _contractBillingService.GetInvUpsellList(partNumber, customerName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>Gets the tax code list.</summary>
        /// <param name="taxcode">The taxcode.</param>
        /// <returns>Tax Code List.</returns>
        public async Task<IEnumerable<TaxCodeExtEntity>> GetTaxCodeList(string taxcode)
        {
            try
            {
                // The tax code is appended raw as the last path segment, so an empty tax code
                // leaves the URL ending in a slash.
                if (SharedConstants.IsApiAvail)
                {
                    return
                        await ServiceManager<TaxCodeExtEntity>.GetResponseAsync(
                            "ContractBilling/GetTaxCodeList/" + taxcode);
                }
                else
                {
                    return _contractBillingService.GetTaxCodeList(taxcode);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the contract bill data.
        /// </summary>
        /// <param name="documentNumber">
        /// The documentNumber.
        /// </param>
        /// <param name="isContract">
        /// Is contract or not
        /// </param>
        /// <returns>
        /// Contract Entity.
        /// </returns>
        public async Task<ContractBillEntity> GetContractBillData(string documentNumber, bool isContract)
        {
            try
            {
                // The boolean is concatenated with default string conversion, so the path ends in
                // "True" or "False".
                if (SharedConstants.IsApiAvail)
                    return
                        await ServiceManager<ContractBillEntity>.GetSingleResponseAsync(
                            "ContractBilling/GetContractBillData/" + documentNumber + "/" +
                            isContract);
                else
                    return _contractBillingService.GetContractBillData(documentNumber, isContract);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the contract bill dt data.
        /// </summary>
        /// <param name="documentNumber">
        /// The document number.
        /// </param>
        /// <param name="gpCalcInvLevel">the Grouping Type.</param>
        /// <param name="gpCalcLPP">The LPP.</param>
        /// <param name="location">The location.</param>
        /// <returns>
        /// Collection of Contract Bill Entities.
        /// </returns>
        public async Task<IEnumerable<ContractBillDTEntity>> GetContractBillDTData(
            string documentNumber,
            int gpCalcInvLevel,
            int gpCalcLPP,
            string location)
        {
            try
            {
                // The segment order is document number, invoice-level flag, LPP value, location.
                // The integers become their decimal strings, for example 1 and 0 give
                // ".../1/0/location".
                if (SharedConstants.IsApiAvail)
                    return
                        await
                        ServiceManager<ContractBillDTEntity>.GetResponseAsync(
                            "ContractBilling/GetContractBillDTData/" +
                            documentNumber + "/" + gpCalcInvLevel + "/" +
                            gpCalcLPP + "/" + location);
                else
                    return _contractBillingService.GetContractBillDTData(documentNumber, gpCalcInvLevel, gpCalcLPP, location);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the previous contract.
        /// </summary>
        /// <param name="customerName">
        /// The customer Name.
        /// </param>
        /// <param name="documentId">The document id. here documentNumber</param>
        /// <param name="isPrevious">is the records to be navigated is previous or not</param>
        /// <param name="isARReturnIcon">if the click is from naviagation key or ar return page</param>
        /// <returns>
        /// Document Id
        /// </returns>
        public async Task<string> NavigateDocumentNumberByCustomer(string customerName, string documentId, bool isPrevious, bool isARReturnIcon)
        {
            try
            {
                // The order is customer name, document id, isPrevious, isARReturnIcon. The API
                // reads these by index, so it must stay in step with the named arguments passed on
                // the local path.
                ArrayList navigateParamCollection = new ArrayList();
                navigateParamCollection.Add(customerName);
                navigateParamCollection.Add(documentId);
                navigateParamCollection.Add(isPrevious);
                navigateParamCollection.Add(isARReturnIcon);

                // Navigation by customer uses a POST body so the customer name is not placed in
                // the URL, unlike navigation by number below.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>(
                            "ContractBilling/NavigateContractByCustomer",
                            navigateParamCollection);
                else
                    return _contractBillingService.NavigateDocumentNumberByCustomer(
                            customerName,
                            documentId,
                            isPrevious,
                            isARReturnIcon);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Navigate document number by number.
        /// </summary>
        /// <param name="documentId">
        /// The document id.
        /// </param>
        /// <param name="isPrevious">
        /// The is previous.
        /// </param>
        /// <returns>Document Number.</returns>
        public async Task<string> NavigateDocumentNumberByNumber(string documentId, bool isPrevious)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // isPrevious is appended as "True" or "False", for example
                    // ".../NavigateContractByNumber/1005/True".
                    return await ServiceManager<string>.GetResponseResultStringAsync("ContractBilling/NavigateContractByNumber/" + documentId + "/" + isPrevious);
                }
                else
                {
                    return _contractBillingService.NavigateDocumentNumberByNumber(documentId, isPrevious);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The get user data.
        /// </summary>
        /// <param name="docNumber">
        /// The document Number.
        /// </param>
        /// <returns>
        /// User Data.
        /// </returns>
        public async Task<ContractBillEntity> GetUserData(string docNumber)
        {
            try
            {
                // The route GetUsersData is plural while the method is GetUserData, so the two
                // names must be kept apart.
                if (SharedConstants.IsApiAvail)
                    return
                        await ServiceManager<ContractBillEntity>.GetSingleResponseAsync(
                            "ContractBilling/GetUsersData/" + docNumber);
                else
                    return _contractBillingService.GetUserData(docNumber);

            }
            catch (Exception)
            {
                // This rethrow keeps the original stack trace.
                throw;
            }
        }

        /// <summary>
        /// Get Contract invoice Details.
        /// </summary>
        /// <param name="selectedContractType">
        /// The selected Contract type.
        /// </param>
        /// <returns>
        /// Collection of Entities.
        /// </returns>
        public async Task<IEnumerable<ContractBillingTypesEntity>> GetContractInvoiceDetails(string selectedContractType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return
                        await ServiceManager<ContractBillingTypesEntity>.GetResponseAsync(
                            "ContractBilling/GetContractInvoiceDetails/" +
                            selectedContractType);
                else
                    return _contractBillingService.GetContractInvoiceDetails(selectedContractType);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the contract ID.
        /// </summary>
        /// <param name="reference">The reference.</param>
        /// <param name="customerNumber">The customer number.</param>
        /// <returns> Contract Entities.</returns>
        public async Task<IEnumerable<string>> GetContractID(string reference, string customerNumber)
        {
            try
            {

                if (SharedConstants.IsApiAvail)
                {
                    return
                        await ServiceManager<string>.GetResponseAsync("ContractBilling/GetContractID/" + reference + "/" + customerNumber);
                }
                else
                {
                    // The local result is materialized with ToList so it matches the enumerated
                    // list the API returns.
                    return _contractBillingService.GetContractID(reference, customerNumber).ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Records the data.
        /// </summary>
        /// <param name="contractHelperEntity">
        /// The contract Helper Entity.
        /// </param>
        /// <returns>
        /// Status of Record.
        /// </returns>
        public async Task<string> RecordData(ContractHelperEntity contractHelperEntity)
        {
            try
            {
                // For the API, the entity is serialized to a JSON string and sent as the only
                // element of the list, so the server receives a string to deserialize and not a
                // structured object. The local service receives the entity object itself.
                JavaScriptSerializer js = new JavaScriptSerializer();
                // JavaScriptSerializer applies its own default limits and date format, so whatever
                // deserializes this string on the server must accept that format.
                string jsonString = js.Serialize(contractHelperEntity);
                ArrayList mainEntity = new ArrayList();
                mainEntity.Add(jsonString);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>(
                            "ContractBilling/RecordData",
                            mainEntity);
                }
                else
                {
                    return _contractBillingService.RecordData(contractHelperEntity);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes the document.
        /// </summary>
        /// <param name="docNumber">The document number.</param>
        /// <returns>Delete Status.</returns>
        public async Task<string> DeleteDocument(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The document number is posted as the whole request body, not wrapped in an
                    // ArrayList like the other POST calls in this class.
                    return await ServiceManager<string>.PostResponseAsync(
                            "ContractBilling/RemoveContractDocument",
                            docNumber);
                }
                else
                {
                    return _contractBillingService.DeleteDocument(docNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get customer transaction
        /// </summary>
        /// <param name="contractDocID">
        /// The contract doc id.
        /// </param>
        /// <returns>
        /// Count of Transactions for customer.
        /// </returns>
        public async Task<int> GetCustomerTransactionCount(string contractDocID)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The result is parsed as an int count, and the route prefixes "Contract" to
                    // the method name.
                    return await ServiceManager<string>.GetResponseResultIntAsync("ContractBilling/GetContractCustomerTransactionCount/" + contractDocID);
                }
                else
                {
                    return this._contractBillingService.GetCustomerTransactionCount(contractDocID);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Fetch Inv Location
        /// </summary>
        /// <param name="partNumber">
        /// Part Number
        /// </param>
        /// <param name="location">
        /// THe Location.
        /// </param>
        /// <returns>
        /// Quantity in Hand
        /// </returns>
        public async Task<string> FetchInvLocation(string partNumber, string location)
        {
            try
            {

                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseString returns the raw response body as text, holding the
                    // quantity on hand for this part and location.
                    return await ServiceManager<string>.GetResponseString("ContractBilling/FetchInvLocation/" + partNumber + "/" + location);
                }
                else
                {
                    return this._contractBillingService.FetchInvLocation(partNumber, location);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// To Get Customer Email.
        /// </summary>
        /// <param name="customerName">
        /// The customer Name.
        /// </param>
        /// <returns>
        /// Email of Customer.
        /// </returns>
        public async Task<string> GetCustomerEmailInv(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The customer name is placed in the URL as given, so characters that are
                    // reserved in a path change the requested route.
                    return await ServiceManager<string>.GetResponseString("ContractBilling/GetCustomerEmailInv/" + customerName);
                }
                else
                {
                    return this._contractBillingService.GetCustomerEmailInv(customerName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Company Data
        /// </summary>
        /// <returns>
        /// Company Entity.
        /// </returns>
        public async Task<CompanyEntity> GetCompanyData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return
                        await
                        ServiceManager<CompanyEntity>.GetSingleResponseAsync("ContractBilling/GetCompanyData");
                else
                    return _contractBillingService.GetCompanyData();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Sets the update email flag.
        /// </summary>
        /// <param name="docNumber">
        /// The doc number.
        /// </param>
        /// <returns>
        /// To Update Email.
        /// </returns>
        public async Task<string> UpdateEmail(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The document number is posted as the body. The returned string is the update
                    // status from the server or from the local service.
                    return await ServiceManager<string>.PostResponseAsync(
                                  "ContractBilling/UpdateEmail",
                                  docNumber);
                }
                else
                {
                    return this._contractBillingService.UpdateEmail(docNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the file information.
        /// </summary>
        /// <param name="partNumber">The part number.</param>
        /// <param name="salesDocument">The sales document.</param>
        /// <param name="salesInvoice">The sales invoice.</param>
        /// <returns>File Information</returns>
        public async Task<IEnumerable<FileEntity>> GetFileInfo(string partNumber, int salesDocument, int salesInvoice)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The three values form consecutive path segments: part number, sales
                    // document, sales invoice.
                    return
                        await
                        ServiceManager<FileEntity>.GetResponseAsync(
                            "ContractBilling/GetContractInvoiceDetails/" +
                            partNumber + "/" +
                            salesDocument + "/" +
                            salesInvoice);
                }
                else
                {
                    return this._contractBillingService.GetFileInfo(partNumber, salesDocument, salesInvoice);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Gets the contract bill document transactions.
        /// </summary>
        /// <param name="docNumber">The document number.</param>
        /// <returns>doc trans details.</returns>
        public async Task<IEnumerable<ContractBillDTEntity>> GetContractBillDTDetails(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                     // The API result is already a materialized list, and the local branch calls
                     // ToList to match it.
                     return
                                     await
                                     ServiceManager<ContractBillDTEntity>.GetResponseAsync(
                                         "ContractBilling/GetContractBillDTDetails/" + docNumber);
                }
                else
                {
                    return this._contractBillingService.GetContractBillDTDetails(docNumber).ToList();
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Get Customer Data.
        /// </summary>
        /// <param name="customerName">
        /// The customer name.
        /// </param>
        /// <returns>
        /// Customer Entity.
        /// </returns>
        public async Task<CustomerEntity> GetCustomerData(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // A single entity is expected; GetSingleResponseAsync maps one object rather
                    // than a collection.
                    return
                        await
                        ServiceManager<CustomerEntity>.GetSingleResponseAsync("ContractBilling/GetCustomerData/" + customerName);
                }
                else
                {
                    return _contractBillingService.GetCustomerData(customerName);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Get Contract Invoice Split Pmt.
        /// </summary>
        /// <param name="docNumber">
        /// The document Number.
        /// </param>
        /// <returns>
        /// Invoice Doc Split Payment Entity.
        /// </returns>
        public async Task<InvoiceDocSplitPmtEntity> GetContractInvoiceSplitPmt(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // A single split payment entity is returned for the document, not a list.
                    return await
                                     ServiceManager<InvoiceDocSplitPmtEntity>.GetSingleResponseAsync(
                                         "ContractBilling/GetContractInvoiceSplitPmt/" + docNumber);
                }
                else
                {
                    return _contractBillingService.GetContractInvoiceSplitPmt(docNumber);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Gets the inventory m.
        /// </summary>
        /// <param name="docNumber">The document number.</param>
        /// <returns>
        /// Inventory BOM Entity.
        /// </returns>
        public async Task<IEnumerable<InvBOMEntity>> GetInventoryBOM(string docNumber)
        {
            try
            {

                if (SharedConstants.IsApiAvail)
                {
                    return
                        await
                        ServiceManager<InvBOMEntity>.GetResponseAsync(
                            "ContractBilling/GetInventoryBOM/" + docNumber);
                }
                else
                {
                    return this._contractBillingService.GetInventoryBOM(docNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Logo Data
        /// </summary>
        /// <param name="isDisplayLogo">
        /// The is display logo.
        /// </param>
        /// <returns>
        /// List of Company Entities.
        /// </returns>
        public async Task<IEnumerable<CompanyEntity>> GetLogoData(bool isDisplayLogo)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The boolean is appended as "True" or "False" in the path.
                    return
                        await
                        ServiceManager<CompanyEntity>.GetResponseAsync(
                            "ContractBilling/GetInventoryBOM/" + isDisplayLogo);
                }
                else
                {
                    return this._contractBillingService.GetLogoData(isDisplayLogo);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Inventory Location Details
        /// </summary>
        /// <param name="location">
        /// The location.
        /// </param>
        /// <param name="docNumber">
        /// The doc number.
        /// </param>
        /// <returns>
        /// Inventory Details.
        /// </returns>
        public async Task<IEnumerable<InvEntity>> GetInventoryLocationDetails(string location, string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Location comes before the document number in this route, which is the
                    // reverse of the argument order for FetchInvLocation's part/location pair.
                    return
                        await
                        ServiceManager<InvEntity>.GetResponseAsync(
                            "ContractBilling/GetInventoryLocationDetails/" + location + "/" + docNumber);
                }
                else
                {
                    return this._contractBillingService.GetInventoryLocationDetails(location, docNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sets the update print flag.
        /// </summary>
        /// <param name="docNumber">
        /// The doc Number.
        /// </param>
        /// <returns>
        /// Update Print Flag.
        /// </returns>
        public async Task<string> UpdatePrint(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The print flag update posts the document number as the body, the same shape
                    // as UpdateEmail.
                    return await ServiceManager<string>.PostResponseAsync(
                                  "ContractBilling/UpdatePrint",
                                  docNumber);
                }
                else
                {
                    return this._contractBillingService.UpdatePrint(docNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Delivery Method Rate Billing
        /// </summary>
        /// <param name="selectedDeliveryMethod">
        /// The selected Delivery Method.
        /// </param>
        /// <returns>
        /// Collection of Entities.
        /// </returns>
        public async Task<IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity>> GetDeliveryMethodRateBillingContract(string selectedDeliveryMethod)
        {
            try
            {
                // The selected delivery method is appended raw to the path, so spaces or reserved
                // characters in its name reach the URL unencoded.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<DisplayDeliveryMethodRateServicesAndBillingEntity>.GetResponseAsync("ContractBilling/GetDeliveryMethodRateBillingContract/" + selectedDeliveryMethod);
                else
                {
                    return _contractBillingService.GetDeliveryMethodRateBillingContract(selectedDeliveryMethod);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
