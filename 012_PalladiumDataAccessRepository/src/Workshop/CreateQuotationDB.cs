/*
 * Gives callers one async entry point for reading and writing workshop quotation, job and invoice
 * documents, their revisions and lines, inventory, technicians and customer details. Each data
 * method makes the same choice: when SharedConstants.IsApiAvail is true it builds a route string
 * or a positional ArrayList and calls a ServiceManager helper, otherwise it calls one of the
 * business services created in the constructor. Read calls join their arguments into the route
 * with '/'. Write calls post either a JSON string of an entity or the raw values in signature
 * order. Apart from those service instances and one public flag, the class keeps no state between
 * calls.
 */
using Palladium.BusinessService;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.BusinessService.Workshop;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Web.Script.Serialization;

namespace Palladium.DataAccess.Repository.Workshop
{
    /// <summary>
    /// Holds no document data of its own: each method returns whatever the remote route or the
    /// local service gives back, and failures from either path reach the caller.
    /// </summary>
    public class CreateQuotationDB
    {
        /// <summary>
        /// Local business services, one per area. In the shown code they are used only when the API
        /// flag is off, yet every instance builds all of them.
        /// </summary>
        private readonly CreateQuotationService _createQuotationService;
        private readonly WorkshopDocPickerService _workshopDocPickerService;
        private readonly CommonService _commonService;
        private readonly CommonWorkshopService _commonWorkshopService;
        private readonly SalesService _salesService;

        /// <summary>Cleared by the job screen when an edit of the lines did not come from the quote itself.</summary>
        public bool _isCreateQuoteEvent;

        /// <summary>
        /// Creates all five services up front. A call made while the API flag is off therefore
        /// never finds a null field, whichever method it is.
        /// </summary>
        public CreateQuotationDB()
        {
            _createQuotationService = new CreateQuotationService();
            _workshopDocPickerService = new WorkshopDocPickerService();
            _commonService = new CommonService();
            _commonWorkshopService = new CommonWorkshopService();
            _salesService = new SalesService();
        }

        /// <summary>
        /// Returns the serviceable item list. The local path passes the fixed arguments false and
        /// "" to the doc-picker service, while the API route carries no arguments, so callers
        /// cannot narrow the list through this method.
        /// </summary>
        public async Task<IEnumerable<ServiceableItemsEntity>> GetServiceableItems()
        {
            try
            {
                IEnumerable<ServiceableItemsEntity> servicableitems;
                // The flag is read at every call rather than stored in this class, so the path is
                // decided per call, not per instance.
                if (SharedConstants.IsApiAvail)
                    servicableitems = await ServiceManager<ServiceableItemsEntity>.GetResponseAsync("WorkshopDocPicker/GetServiceableItems");
                else
                    servicableitems = _workshopDocPickerService.GetServiceableItems(false, "");
                return servicableitems;
            }
            catch (Exception ex)
            {
                // Nothing is logged or wrapped here; the exception from either the remote helper
                // or the local service goes on to the caller.
                throw ex;
            }
        }

        /// <summary>
        /// Looks up one customer's account by name. The name is appended to the route exactly as
        /// given, so "C100" produces Common/GetCustomerAccountInfo/C100, and the single-object
        /// helper returns one CustomerEntity.
        /// </summary>
        public async Task<CustomerEntity> GetCustomerDetails(string customerName)
        {
            try
            {
                CustomerEntity customerEntity;
                if (SharedConstants.IsApiAvail)
                    customerEntity = await ServiceManager<CustomerEntity>.GetSingleResponseAsync("Common/GetCustomerAccountInfo/" + customerName);
                else
                    customerEntity = _commonService.GetCustomerAccountInfo(customerName);
                return customerEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Both paths ask for the next serviceable item number (route
        /// CommonWorkshop/GetNextServiceableItemNumber). The value comes back wrapped in a
        /// LastIDEntity rather than as a bare number.
        /// </summary>
        public async Task<LastIDEntity> GetNextDocNumberNumber()
        {
            try
            {
                LastIDEntity docNumber;
                if (SharedConstants.IsApiAvail)
                    docNumber = await ServiceManager<LastIDEntity>.GetSingleResponseAsync("CommonWorkshop/GetNextServiceableItemNumber");
                else
                    docNumber = _commonWorkshopService.GetNextServiceableItemNumber();
                return docNumber;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns one ProcessDocEntity header for a quotation code. GetQuotationFromCodeRevNo
        /// below asks for a specific revision by adding it as a further path segment.
        /// </summary>
        public async Task<ProcessDocEntity> GetQuotationFromCode(string processDocID)
        {
            try
            {
                ProcessDocEntity docNumber;
                if (SharedConstants.IsApiAvail)
                    docNumber = await ServiceManager<ProcessDocEntity>.GetSingleResponseAsync("CreateQuotation/GetQuotationFromCode/" + processDocID);
                else
                    docNumber = _createQuotationService.GetQuotationFromCode(processDocID);
                return docNumber;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Worked route: code Q10 with revision 2 gives
        /// CreateQuotation/GetQuotationFromCodeRevNo/Q10/2. String concatenation turns the int into
        /// text.
        /// </summary>
        public async Task<ProcessDocEntity> GetQuotationFromCodeRevNo(string processDocID, int revisionNo)
        {
            try
            {
                ProcessDocEntity docNumber;
                if (SharedConstants.IsApiAvail)
                    docNumber = await ServiceManager<ProcessDocEntity>.GetSingleResponseAsync("CreateQuotation/GetQuotationFromCodeRevNo/" + processDocID + "/" + revisionNo);
                else
                    docNumber = _createQuotationService.GetQuotationFromCodeRevNo(processDocID, revisionNo);
                return docNumber;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same pattern for workshop invoice headers. The result is a ProcessDocEntity, the same
        /// type returned for quotations, so callers can handle both headers with one type.
        /// </summary>
        public async Task<ProcessDocEntity> GetWSInvoiceDataFromCode(string invoiceDocID)
        {
            try
            {
                ProcessDocEntity docNumber;
                if (SharedConstants.IsApiAvail)
                    docNumber = await ServiceManager<ProcessDocEntity>.GetSingleResponseAsync("CreateQuotation/GetWSInvoiceDataFromCode/" + invoiceDocID);
                else
                    docNumber = _createQuotationService.GetWSInvoiceDataFromCode(invoiceDocID);
                return docNumber;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Invoice header for a given revision. Document I7 with revision 3 gives
        /// CreateQuotation/GetWSInvoiceDataFromCodeRevNo/I7/3.
        /// </summary>
        public async Task<ProcessDocEntity> GetWSInvoiceDataFromCodeRevNo(string invoiceDocID, int revisionNo)
        {
            try
            {
                ProcessDocEntity docNumber;
                if (SharedConstants.IsApiAvail)
                    docNumber = await ServiceManager<ProcessDocEntity>.GetSingleResponseAsync("CreateQuotation/GetWSInvoiceDataFromCodeRevNo/" + invoiceDocID + "/" + revisionNo);
                else
                    docNumber = _createQuotationService.GetWSInvoiceDataFromCodeRevNo(invoiceDocID, revisionNo);
                return docNumber;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Passes the part-number list to the Sales area, to the route GeInvData or the sales
        /// service method of that name. The list is one path segment, exactly as the caller built
        /// it; nothing here splits or checks it.
        /// </summary>
        public async Task<IEnumerable<InvEntity>> GetInvData(string partNumberList)
        {
            try
            {
                IEnumerable<InvEntity> invDataList;
                if (SharedConstants.IsApiAvail)
                    invDataList = await ServiceManager<InvEntity>.GetResponseAsync("Sales/GeInvData/" + partNumberList);
                else
                    invDataList = _salesService.GeInvData(partNumberList);
                return invDataList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves a quotation and returns the string the route or service produces. The entity is
        /// serialized before the path is chosen, so a serialization exception is thrown even when
        /// the local path, which takes the entity as an object, would have been used.
        /// </summary>
        public async Task<string> RecordQuotation(WorkshopHelperEntity workshopHelperEntity)
        {
            try
            {
                ArrayList parameters = new ArrayList();
                JavaScriptSerializer js = new JavaScriptSerializer();
                // JavaScriptSerializer writes the entity's public properties. The resulting string
                // is the only item in the list, so the whole quotation travels in slot 0.
                string json = js.Serialize(workshopHelperEntity);
                parameters.Add(json);

                string errMsg;
                if (SharedConstants.IsApiAvail)
                    errMsg = await ServiceManager<string>.PostResponseAsync("CreateQuotation/RecordQuotation", parameters);
                else
                    errMsg = _createQuotationService.RecordQuotation(workshopHelperEntity);
                return errMsg;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns inventory entries with no argument at all. GetInventoryEntriesDataForPartNumbers
        /// below sends a CSV of part numbers instead.
        /// </summary>
        public async Task<IEnumerable<InvEntity>> GetInventoryEntriesData()
        {
            try
            {
                IEnumerable<InvEntity> invData;
                if (SharedConstants.IsApiAvail)
                    invData = await ServiceManager<InvEntity>.GetResponseAsync("CreateQuotation/GetInventoryEntriesData");
                else
                    invData = _createQuotationService.GetInventoryEntriesData();
                return invData;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The CSV becomes one route segment. For example, P1,P2 gives
        /// CreateQuotation/GetInventoryEntriesDataForPartNumbers/P1,P2.
        /// </summary>
        public async Task<IEnumerable<InvEntity>> GetInventoryEntriesDataForPartNumbers(string PartNumbersCSV)
        {
            try
            {
                IEnumerable<InvEntity> invData;
                if (SharedConstants.IsApiAvail)
                    invData = await ServiceManager<InvEntity>.GetResponseAsync("CreateQuotation/GetInventoryEntriesDataForPartNumbers/" + PartNumbersCSV);
                else
                    invData = _createQuotationService.GetInventoryEntriesDataForPartNumbers(PartNumbersCSV);
                return invData;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns revision numbers as strings for a document within a module. The module is an int
        /// joined into the route, so document D5 in module 3 gives
        /// CommonWorkshop/GetWorkshopDocRevisionNumber/D5/3.
        /// </summary>
        public async Task<IEnumerable<string>> GetWorkshopDocRevisionNumber(string documentId, int module)
        {
            try
            {
                IEnumerable<string> data;

                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetResponseAsync("CommonWorkshop/GetWorkshopDocRevisionNumber/" + documentId + "/" + module);
                else
                    data = _commonWorkshopService.GetWorkshopDocRevisionNumber(documentId, module);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Same route shape as GetWorkshopDocRevisionNumber, but the API reply is read through the
        /// int-result helper. The local service returns the int directly.
        /// </summary>
        public async Task<int> CheckRevisionNumberWorkshop(string documentId, int module)
        {
            try
            {
                int result;

                if (SharedConstants.IsApiAvail)
                    result = await ServiceManager<string>.GetResponseResultIntAsync("CommonWorkshop/CheckRevisionNumberWorkshop/" + documentId + "/" + module);
                else
                    result = _commonWorkshopService.CheckRevisionNumberWorkshop(documentId, module);

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Shares the document/module route shape with CheckRevisionNumberWorkshop, but reads the
        /// reply through the string-result helper, so the revision comes back as text.
        /// </summary>
        public async Task<string> GetRevisionNumberWorkshop(string documentId, int module)
        {
            try
            {
                string result;

                if (SharedConstants.IsApiAvail)
                    result = await ServiceManager<string>.GetResponseResultStringAsync("CommonWorkshop/GetRevisionNumberWorkshop/" + documentId + "/" + module);
                else
                    result = _commonWorkshopService.GetRevisionNumberWorkshop(documentId, module);

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts five values in a fixed order: user, reason code, customer, document, then the
        /// methodCall flag. The list carries no names, so each value is identified only by its
        /// slot. This order matches the local call's argument order.
        /// </summary>
        public async Task<string> RemoveQuotationDocument(string userName, string soReasonCode, string customerNumber, string docNumber, bool methodCall)
        {
            try
            {
                ArrayList parameters = new ArrayList();
                parameters.Add(userName);
                parameters.Add(soReasonCode);
                parameters.Add(customerNumber);
                parameters.Add(docNumber);
                // The bool is boxed into the list as a bool, not converted to text as it would be
                // in a route segment.
                parameters.Add(methodCall);

                string result;
                if (SharedConstants.IsApiAvail)
                    result = await ServiceManager<string>.PostResponseAsync("CreateQuotation/RemoveQuotationDocument", parameters);
                else
                    result = _createQuotationService.RemoveQuotationDocument(userName, soReasonCode, customerNumber, docNumber, methodCall);

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns the lines of a document. On the API path it posts to the Sales area route
        /// GetOrderDocumentDT rather than a CreateQuotation route, with the five arguments in
        /// signature order. There is no try block, so exceptions propagate unchanged, with the same
        /// visible effect as the rethrowing methods.
        /// </summary>
        public async Task<IEnumerable<ProcessDocDTEntity>> GetProcessDocDTData(string docNumber, int gpCalcInvLevel, int gpCalcLPP, bool isPJBToIJB, string defaultInvLocation)
        {
            ArrayList obj = new ArrayList();
            obj.Add(docNumber);
            obj.Add(gpCalcInvLevel);
            obj.Add(gpCalcLPP);
            obj.Add(isPJBToIJB);
            obj.Add(defaultInvLocation);

            IEnumerable<ProcessDocDTEntity> result;
            if (SharedConstants.IsApiAvail)
                result = await ServiceManager<ProcessDocDTEntity>.PostResponseAsyncEntity("Sales/GetOrderDocumentDT", obj);
            else
                result = _createQuotationService.GetProcessDocDTData(docNumber, gpCalcInvLevel, gpCalcLPP, isPJBToIJB, defaultInvLocation);

            return result;
        }

        /// <summary>
        /// Revision counterpart of GetProcessDocDTData. RevisonNo sits in slot 1, between docNumber
        /// and the two GP settings, and isPJBToIJB goes last. This method takes no default
        /// location.
        /// </summary>
        public async Task<IEnumerable<ProcessDocDTEntity>> GetProcessDocREVDTData(string docNumber, int RevisonNo, int gpCalcInvLevel, int gpCalcLPP, bool isPJBToIJB)
        {
            ArrayList obj = new ArrayList();
            obj.Add(docNumber);
            obj.Add(RevisonNo);
            obj.Add(gpCalcInvLevel);
            obj.Add(gpCalcLPP);
            obj.Add(isPJBToIJB);

            IEnumerable<ProcessDocDTEntity> result;
            if (SharedConstants.IsApiAvail)
                result = await ServiceManager<ProcessDocDTEntity>.PostResponseAsyncEntity("Sales/GetProcessDocREVDTData", obj);
            else
                result = _createQuotationService.GetProcessDocREVDTData(docNumber, RevisonNo, gpCalcInvLevel, gpCalcLPP, isPJBToIJB);

            return result;
        }
        /// <summary>
        /// Reads invoice lines with a GET rather than a post, so the two GP settings travel as path
        /// segments. Document I7 with settings 1 and 0 gives
        /// CreateQuotation/GetWSInvoiceDocDTDataFromCode/I7/1/0.
        /// </summary>
        public async Task<IEnumerable<InvoiceDocDTEntity>> GetWSInvoiceDocDTDataFromCode(string docNumber, int gpCalcInvLevel, int gpCalcLPP)
        {
            IEnumerable<InvoiceDocDTEntity> data;

            if (SharedConstants.IsApiAvail)
                data = await ServiceManager<InvoiceDocDTEntity>.GetResponseAsync("CreateQuotation/GetWSInvoiceDocDTDataFromCode/" + docNumber + "/" + gpCalcInvLevel + "/" + gpCalcLPP);
            else
                data = _createQuotationService.GetWSInvoiceDocDTDataFromCode(docNumber, gpCalcInvLevel, gpCalcLPP);
            return data;
        }
        /// <summary>
        /// Adds revisionNo as the second segment, ahead of the two GP settings. The segment order
        /// follows the signature: document, revision, gpCalcInvLevel, gpCalcLPP.
        /// </summary>
        public async Task<IEnumerable<InvoiceDocDTEntity>> GetWSInvoiceDocDTDataFromCodeRevNo(string docNumber, int revisionNo, int gpCalcInvLevel, int gpCalcLPP)
        {
            IEnumerable<InvoiceDocDTEntity> data;

            if (SharedConstants.IsApiAvail)
                data = await ServiceManager<InvoiceDocDTEntity>.GetResponseAsync("CreateQuotation/GetWSInvoiceDocDTDataFromCodeRevNo/" + docNumber + "/" + revisionNo + "/" + gpCalcInvLevel + "/" + gpCalcLPP);
            else
                data = _createQuotationService.GetWSInvoiceDocDTDataFromCodeRevNo(docNumber, revisionNo, gpCalcInvLevel, gpCalcLPP);
            return data;
        }
        /// <summary>
        /// Returns ProcessDocDTEntity rows for one document number, from the route or service
        /// method named GetQtyForInvoiceData.
        /// </summary>
        public async Task<IEnumerable<ProcessDocDTEntity>> GetQtyForInvoiceData(string docNumber)
        {
            IEnumerable<ProcessDocDTEntity> data;
            if (SharedConstants.IsApiAvail)
                data = await ServiceManager<ProcessDocDTEntity>.GetResponseAsync("CreateQuotation/GetQtyForInvoiceData/" + docNumber);
            else
                data = _createQuotationService.GetQtyForInvoiceData(docNumber);
            return data;
        }

        /// <summary>
        /// Counts revision rows for a document, with the revision optional. A null int?
        /// concatenates as an empty string, so Q1 with no revision gives
        /// CreateQuotation/GetCountProcessDocREV/Q1/ with a trailing slash. The local service
        /// receives the null itself.
        /// </summary>
        public async Task<int> GetCountProcessDocREV(string docNumber, int? revisionNumber = null)
        {
            try
            {
                int data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetResponseResultIntAsync("CreateQuotation/GetCountProcessDocREV/" + docNumber + "/" + revisionNumber);
                else
                    data = _createQuotationService.GetCountProcessDocREV(docNumber, revisionNumber);
                return data;
            }
            catch (Exception)
            {
                // The bare throw rethrows the caught exception unchanged.
                throw;
            }
        }
        /// <summary>
        /// Posts the document number and the transaction type as a two-item list, in that order,
        /// and returns the string produced by the route or service.
        /// </summary>
        public async Task<string> InsertToProceeDocREVAndProcessDocREVDT(string docNumber, int transactionType)
        {
            try
            {
                ArrayList parameters = new ArrayList()
                {
                    docNumber,
                    transactionType
                };

                string data;

                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.PostResponseAsync("CreateQuotation/InsertToProceeDocREVAndProcessDocREVDT", parameters);
                else
                    data = _createQuotationService.InsertToProceeDocREVAndProcessDocREVDT(docNumber, transactionType);
                return data;
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Looks up the bin id string for one part at one location. Both values are posted in the
        /// list rather than placed in the route, and the answer is a single string.
        /// </summary>
        public async Task<string> GetBinIdStringForPartNumber(string partNumber, string location)
        {
            try
            {
                ArrayList parameters = new ArrayList()
                {
                    partNumber,
                    location
                };

                string result;

                if (SharedConstants.IsApiAvail)
                    result = await ServiceManager<string>.PostResponseAsync("CreateQuotation/GetBinIdStringForPartNumber", parameters);
                else
                    result = _createQuotationService.GetBinIdStringForPartNumber(partNumber, location);

                return result;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns technician entries as plain strings from the CommonWorkshop area; no input is
        /// needed.
        /// </summary>
        public async Task<IEnumerable<string>> GetTechnicians()
        {
            try
            {
                IEnumerable<string> TechnicianList;
                if (SharedConstants.IsApiAvail)
                    TechnicianList = await ServiceManager<string>.GetResponseAsync("CommonWorkshop/GetTechnicians");
                else
                    TechnicianList = _commonWorkshopService.GetTechnicians();
                return TechnicianList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Records an invoice. Unlike RecordQuotation, it gets back a whole WorkshopHelperEntity
        /// through the single-object post helper instead of a message string. isLineSalesPerson is
        /// false unless the caller supplies it, and it goes to the local RecordInvoice call.
        /// </summary>
        public async Task<WorkshopHelperEntity> RecordInvoice(WorkshopHelperEntity workshopHelperEntity, bool isLineSalesPerson = false)
        {
            try
            {
                ArrayList parameters = new ArrayList();
                JavaScriptSerializer js = new JavaScriptSerializer();
                // As in RecordQuotation, serialization runs before the flag is checked, so the
                // JSON step happens on both paths.
                string json = js.Serialize(workshopHelperEntity);
                parameters.Add(json);

                WorkshopHelperEntity errMsg;
                if (SharedConstants.IsApiAvail)
                    errMsg = await ServiceManager<WorkshopHelperEntity>.PostResponseAsyncSingle("CreateQuotation/RecordInvoice", parameters);
                else
                    errMsg = _createQuotationService.RecordInvoice(workshopHelperEntity, isLineSalesPerson);
                return errMsg;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Adds EFD invoice details. On the API path the entity travels as one JSON string, through
        /// the single-object post helper, to the AddEFDInvoiceDetails route. The returned string
        /// comes back to the caller.
        /// </summary>
        public async Task<string> InsertEFDInvoiceDetails(EFDInvoiceEntity eFDInvoiceEntity, string processDocID)
        {
            try
            {
                ArrayList parameters = new ArrayList();
                JavaScriptSerializer js = new JavaScriptSerializer();
                string json = js.Serialize(eFDInvoiceEntity);
                parameters.Add(json);

                string errMsg;
                if (SharedConstants.IsApiAvail)
                    errMsg = await ServiceManager<string>.PostResponseAsyncSingle("CreateQuotation/AddEFDInvoiceDetails", parameters);
                else
                    errMsg = _createQuotationService.AddEFDInvoiceDetails(eFDInvoiceEntity, processDocID);
                return errMsg;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Counts EFD invoice documents for a document number. The API route is named
        /// GetEFDInvoiceDocumentCountWS, and its reply is read through the int-result helper.
        /// </summary>
        public async Task<int> GetEFDInvoiceDocumentCount(string docNumber)
        {
            try
            {
                int data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetResponseResultIntAsync("CreateQuotation/GetEFDInvoiceDocumentCountWS/" + docNumber);
                else
                    data = _createQuotationService.GetEFDInvoiceDocumentCount(docNumber);
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns component rows for a document in the WorkshopWIPCompDTEntity shape. There is no
        /// try block, so failures pass straight through.
        /// </summary>
        public async Task<IEnumerable<WorkshopWIPCompDTEntity>> GetProcessDocDTDataFromInvReq(string docNumber)
        {
            IEnumerable<WorkshopWIPCompDTEntity> data;

            if (SharedConstants.IsApiAvail)
                data = await ServiceManager<WorkshopWIPCompDTEntity>.GetResponseAsync("CreateQuotation/GetProcessDocDTDataFromInvReq/" + docNumber);
            else
                data = _createQuotationService.GetProcessDocDTDataFromInvReq(docNumber);
            return data;
        }

        /// <summary>
        /// Concatenating the enum writes its member name, not its number, so the route carries the
        /// transaction type's name followed by the document number.
        /// </summary>
        public async Task<ProcessDocEntity> GetWSUserData(WSTransactionType transactionType, string docNumber)
        {
            try
            {
                ProcessDocEntity processDocEntity;
                if (SharedConstants.IsApiAvail)
                    processDocEntity = await ServiceManager<ProcessDocEntity>.GetSingleResponseAsync("CreateQuotation/GetWSUserData/" + transactionType + "/" + docNumber);
                else
                    processDocEntity = _createQuotationService.GetWSUserData(transactionType, docNumber);
                return processDocEntity;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the journal id in an Int64. The API path reads it with the int-result helper,
        /// the same helper the count methods use.
        /// </summary>
        public async Task<Int64> GetJournalIdFromCode(string docNumber)
        {
            try
            {
                Int64 journalId;
                if (SharedConstants.IsApiAvail)
                    journalId = await ServiceManager<string>.GetResponseResultIntAsync("CreateQuotation/GetJournalIdFromCode/" + docNumber);
                else
                    journalId = _createQuotationService.GetJournalIdFromCode(docNumber);
                return journalId;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Answers yes or no for a serviceable item, through the bool-result helper or the
        /// service's GetOpenJobs.
        /// </summary>
        public async Task<bool> GetOpenJobs(string serviceableItem)
        {
            try
            {
                bool data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetResponseResultBoolAsync("CreateQuotation/GetOpenJobs/" + serviceableItem);
                else
                    data = _createQuotationService.GetOpenJobs(serviceableItem);
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Also answers yes or no for a serviceable item, here from GetQuotationFromServicableItem.
        /// The spelling Servicable is used in both the route and the service call.
        /// </summary>
        public async Task<bool> GetQuotationFromServicableItem(string serviceableItem)
        {
            try
            {
                bool data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetResponseResultBoolAsync("CreateQuotation/GetQuotationFromServicableItem/" + serviceableItem);
                else
                    data = _createQuotationService.GetQuotationFromServicableItem(serviceableItem);
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Puts the entity object itself in the list instead of a JSON string as RecordQuotation
        /// does, so any conversion for sending happens inside ServiceManager. The outcome comes
        /// back as a bool from the bool post helper.
        /// </summary>
        public async Task<bool> UpdateProcessDocData(Entities.ProcessDocEntity processDocData)
        {
            try
            {
                ArrayList parameters = new ArrayList()
                {
                   processDocData
                };

                bool data;

                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.PostResponseAsyncBool("CreateQuotation/UpdateProcessDocData", parameters);
                else
                    data = _createQuotationService.UpdateProcessDocData(processDocData);
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Fetches serial rows for one line of a document. The document number and the line number
        /// are posted in that order.
        /// </summary>
        public async Task<IEnumerable<OrderDocDTSerialEntity>> GetWSWIPCompSerialDataForLoadDocConversion(string documentNumber, int docLineNumber)
        {
            try
            {

                ArrayList parameters = new ArrayList();
                parameters.Add(documentNumber);
                parameters.Add(Convert.ToInt32(docLineNumber));

                IEnumerable<OrderDocDTSerialEntity> serialData;
                if (SharedConstants.IsApiAvail)
                    serialData = await ServiceManager<OrderDocDTSerialEntity>.PostResponseAsyncEntity("CreateQuotation/GetWSWIPCompSerialDataForLoadDocConversion", parameters);
                else
                    serialData = _createQuotationService.GetWSWIPCompSerialDataForLoadDocConversion(documentNumber, docLineNumber);


                return serialData;
            }
            catch (Exception)
            {
                throw;
            }

        }
        /// <summary>
        /// Returns InvDocDTBinEntity rows for a job number through a GET route, with the number as
        /// the only path segment.
        /// </summary>
        public async Task<IEnumerable<InvDocDTBinEntity>> GetInventoryRequisionList(string processJobNumber)
        {
            try
            {
                IEnumerable<InvDocDTBinEntity> serialData;

                if (SharedConstants.IsApiAvail)
                    serialData = await ServiceManager<InvDocDTBinEntity>.GetResponseAsync("CreateQuotation/GetInventoryRequisionList/" + processJobNumber);
                else
                    serialData = _createQuotationService.GetInventoryRequisionList(processJobNumber);


                return serialData;
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Returns a single WSInvoiceDocEntity for a document number. There is no try block, so
        /// errors reach the caller directly.
        /// </summary>
        public async Task<WSInvoiceDocEntity> GetCustomerOwnerInfo(string docNumber)
        {
            WSInvoiceDocEntity data;

            if (SharedConstants.IsApiAvail)
                data = await ServiceManager<WSInvoiceDocEntity>.GetSingleResponseAsync("CreateQuotation/GetCustomerOwnerInfo/" + docNumber);
            else
                data = _createQuotationService.GetCustomerOwnerInfo(docNumber);
            return data;
        }

        /// <summary>
        /// Posts only the document number, as a one-item list, and returns the string from
        /// ProcessJobUpdate.
        /// </summary>
        public async Task<string> ProcessJobUpdate(string docNumber)
        {
            try
            {
                ArrayList parameters = new ArrayList()
                {
                    docNumber
                };

                string data;

                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.PostResponseAsync("CreateQuotation/ProcessJobUpdate", parameters);
                else
                    data = _createQuotationService.ProcessJobUpdate(docNumber);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Posts six values in signature order: document, modules, tool-mode flag, user, order
        /// flag, quote flag. Here modules is a string, unlike the int module used by the
        /// revision-number methods.
        /// </summary>
        public async Task<IEnumerable<ProcessDocREVEntity>> GetRevisionData(string docNumber, string modules, bool isBPToolMode, string userName, bool isOrder, bool isQuote)
        {
            try
            {
                ArrayList parameters = new ArrayList()
                {
                    docNumber,
                    modules,
                    isBPToolMode,
                    userName,
                    isOrder,
                    isQuote
                };

                IEnumerable<ProcessDocREVEntity> data;

                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<ProcessDocREVEntity>.PostResponseAsyncEntity("CreateQuotation/GetRevisionData", parameters);
                else
                    data = _createQuotationService.GetRevisionData(docNumber, modules, isBPToolMode, userName, isOrder, isQuote);
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Line-level companion to GetRevisionData. subType replaces the tool mode and user, and
        /// the posted order is docNumber, modules, subType, isOrder, isQuote.
        /// </summary>
        public async Task<IEnumerable<ProcessDocDTEntity>> GetRevisionDTData(string docNumber, string modules, string subType, bool isOrder, bool isQuote)
        {
            try
            {
                ArrayList parameters = new ArrayList()
                {
                    docNumber,
                    modules,
                    subType,
                    isOrder,
                    isQuote
                };

                IEnumerable<ProcessDocDTEntity> data;

                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<ProcessDocDTEntity>.PostResponseAsyncEntity("CreateQuotation/GetRevisionDTData", parameters);
                else
                    data = _createQuotationService.GetRevisionDTData(docNumber, modules, subType, isOrder, isQuote);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns the job templates for one serviceable item code, with the code as the only path
        /// segment.
        /// </summary>
        public async Task<IEnumerable<JobTemplateEntity>> GetJobTemplatesFromServiceableItem(string serviceableItemCode)
        {
            try
            {
                IEnumerable<JobTemplateEntity> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<JobTemplateEntity>.GetResponseAsync("CreateQuotation/GetJobTemplatesFromServiceableItem/" + serviceableItemCode);
                else
                    data = _createQuotationService.GetJobTemplatesFromServiceableItem(serviceableItemCode);
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Hands docNumber straight to the post helper without an ArrayList. This is the only post
        /// in this class that does not wrap its values in one.
        /// </summary>
        public async Task<string> UpdateProcessQuoteEmail(string docNumber)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                    result = await ServiceManager<string>.PostResponseAsync("CreateQuotation/UpdateProcessQuoteEmail", docNumber);
                else
                    result = _createQuotationService.UpdateProcessQuoteEmail(docNumber);
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns a single WorkshopWIPCompDTEntity for a document rather than a list, via the
        /// single-object GET helper.
        /// </summary>
        public async Task<WorkshopWIPCompDTEntity> CheckIssuedQtyStatusForProcessJob(string docNumber)
        {
            try
            {
                WorkshopWIPCompDTEntity data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<WorkshopWIPCompDTEntity>.GetSingleResponseAsync("CreateQuotation/CheckIssuedQtyStatusForProcessJob/" + docNumber);
                else
                    data = _createQuotationService.CheckIssuedQtyStatusForProcessJob(docNumber);
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Takes no input and returns the delivery method entries as strings.
        /// </summary>
        public async Task<IEnumerable<string>> GetCustomerDeliveryMethodsWorkshop()
        {
            try
            {
                IEnumerable<string> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetResponseAsync("CreateQuotation/GetCustomerDeliveryMethodsWorkshop");
                else
                    data = _createQuotationService.GetCustomerDeliveryMethodsWorkshop();
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delivery cost lines come back as OrderDocDTEntity rows. The transaction type is written
        /// into the route by name, before the document number.
        /// </summary>
        public async Task<IEnumerable<OrderDocDTEntity>> FetchDeliveryCosts(WSTransactionType transactionType, string docNumber)
        {
            try
            {
                IEnumerable<OrderDocDTEntity> deliveryCostsList;
                if (SharedConstants.IsApiAvail)
                    deliveryCostsList = await ServiceManager<OrderDocDTEntity>.GetResponseAsync("CreateQuotation/FetchDeliveryCosts/" + transactionType + "/" + docNumber);
                else
                    deliveryCostsList = _createQuotationService.FetchDeliveryCosts(transactionType, docNumber);
                return deliveryCostsList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Route segments follow this order: transaction type name, reference number, customer
        /// name. The result is a list of strings.
        /// </summary>
        public async Task<IEnumerable<string>> GetDocumentsUsingReferenceForWS(WSTransactionType transactionType, string referenceNumber, string customerName)
        {
            try
            {
                IEnumerable<string> referenceDocuments;
                if (SharedConstants.IsApiAvail)
                    referenceDocuments = await ServiceManager<string>.GetResponseAsync("CreateQuotation/GetDocumentsUsingReferenceForWS/" + transactionType + "/" + referenceNumber + "/" + customerName);
                else
                    referenceDocuments = _createQuotationService.GetDocumentsUsingReferenceForWS(transactionType, referenceNumber, customerName);
                return referenceDocuments;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns one SOConvert object for an existing PJB number, from a single-object GET or the
        /// local service.
        /// </summary>
        public async Task<SOConvert> GetPJBConvertObject(string existingPJBNumber)
        {
            try
            {
                SOConvert soConvert;
                if (SharedConstants.IsApiAvail)
                    soConvert = await ServiceManager<SOConvert>.GetSingleResponseAsync("CreateQuotation/GetPJBConvertObject/" + existingPJBNumber);
                else
                    soConvert = _createQuotationService.GetPJBConvertObject(existingPJBNumber);

                return soConvert;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Maps an invoice document number to a quotation document number. On the API path the
        /// reply is read as one string through the single-object GET helper.
        /// </summary>
        public async Task<string> GetQuotationDocNumberFromInvoiceJob(string InvoiceDocNumber)
        {
            try
            {
                string quotationDocNumber;
                if (SharedConstants.IsApiAvail)
                    quotationDocNumber = await ServiceManager<string>.GetSingleResponseAsync("CreateQuotation/GetQuotationDocNumberFromInvoiceJob/" + InvoiceDocNumber);
                else
                    quotationDocNumber = _createQuotationService.GetQuotationDocNumberFromInvoiceJob(InvoiceDocNumber); ;
                return quotationDocNumber;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
