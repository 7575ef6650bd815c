/*
 * Gives receipt-related callers one async entry point that chooses between a remote HTTP API and a
 * local ReceiptsService. All but one method read the static SharedConstants.IsApiAvail flag at
 * call time. When the flag is true, the method builds a route and calls a generic ServiceManager
 * helper; when it is false, it calls the same-named method on the single private service field.
 * Scalar keys are put into the route path by string concatenation, while entities and a few
 * scalars go as POST bodies. The class keeps no other state, so each call is routed by the flag's
 * current value, not by how the object was built.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class ReceiptsDB
    {
        /// <summary>
        /// Assigned in both constructors, so it is never null after construction; it serves the
        /// local branch of every method and is the only source for GetDecAmountValue and the first
        /// read in GetOfflineReceiptsData.
        /// </summary>
        private readonly ReceiptsService _receiptsService;

        /// <summary>
        /// Builds the local service with its parameterless constructor; the API branches never
        /// touch this instance.
        /// </summary>
        public ReceiptsDB()
        {
            _receiptsService = new ReceiptsService();
        }

        public ReceiptsDB(string connectionString)
        {
            // A null or empty string falls back to the parameterless ReceiptsService, so
            // ReceiptsDB("") behaves the same as ReceiptsDB().
            if (!string.IsNullOrEmpty(connectionString))
                _receiptsService = new ReceiptsService(connectionString);
            else
                _receiptsService = new ReceiptsService();
        }


        public async Task<CustomerEntity> GetCurrencyDataFromCustomer(string CustName)
        {
            try
            {
                // The name is appended to the route as-is, e.g. "Acme" gives
                // "Receipts/GetCurrencyDataFromCustomer/Acme", and the API reply is read as a
                // single CustomerEntity.
                return
                    SharedConstants.IsApiAvail
                        ? await ServiceManager<CustomerEntity>.GetSingleResponseAsync("Receipts/GetCurrencyDataFromCustomer/" + CustName)
                        : _receiptsService.GetCurrencyDataFromCustomer(CustName);
            }
            catch (Exception ex)
            {
                // The catch adds no handling, so any exception from either branch reaches the
                // caller.
                throw ex;
            }
        }

        public async Task<long> GetTrJNumber(long PayID)
        {
            try
            {
                // GetResponseResultLongAsync turns the API reply into a long; PayID 42 gives the
                // route "Receipts/GetTrJNumber/42".
                return
                   SharedConstants.IsApiAvail
                       ? await ServiceManager<string>.GetResponseResultLongAsync("Receipts/GetTrJNumber/" + PayID)
                       : _receiptsService.GetTrJNumber(PayID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<bool> GetFromInvPaymt(long PayID)
        {
            try
            {
                // Same route pattern as GetTrJNumber, but the reply is read as a bool.
                return
                       SharedConstants.IsApiAvail
                           ? await ServiceManager<string>.GetResponseResultBoolAsync("Receipts/GetFromInvPaymt/" + PayID)
                           : _receiptsService.GetFromInvPaymt(PayID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<decimal> GetDecAmountValue(long PayID)
        {
            try
            {
                // Ignores IsApiAvail and always reads through the local service; with no await in
                // the body, the returned task is already complete when the caller gets it.
                return _receiptsService.GetDecAmountValue(PayID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetAccountDetails()
        {
            try
            {
                // The route has no segment after the action name, so neither branch takes any
                // input and both return a sequence of strings.
                return
                   SharedConstants.IsApiAvail
                       ? await ServiceManager<string>.GetResponseAsync("Receipts/GetAccountDetails")
                       : _receiptsService.GetAccountDetails();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetTaxCodes()
        {
            try
            {
                // Parameterless lookup like GetAccountDetails, aimed at the GetTaxCodes action.
                return
               SharedConstants.IsApiAvail
                   ? await ServiceManager<string>.GetResponseAsync("Receipts/GetTaxCodes")
                   : _receiptsService.GetTaxCodes();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<CoOptEntity> GetCoOptEntity()
        {
            try
            {
                // The API reply is read as one CoOptEntity rather than a sequence.
                return
               SharedConstants.IsApiAvail
                   ? await ServiceManager<CoOptEntity>.GetSingleResponseAsync("Receipts/GetCoOptEntity")
                   : _receiptsService.GetCoOptEntity();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<long> GetRCNumber()
        {
            try
            {
                // Takes no key; the API reply is converted to a long the same way as in
                // GetTrJNumber.
                return
                       SharedConstants.IsApiAvail
                           ? await ServiceManager<string>.GetResponseResultLongAsync("Receipts/GetRCNumber")
                           : _receiptsService.GetRCNumber();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetCurrency(string GLNumber)
        {
            try
            {
                // Unlike the path-based lookups, the GL number is sent as the POST body and the
                // reply is read back as a single string.
                return
                       SharedConstants.IsApiAvail
                           ? await ServiceManager<string>.PostResponseAsyncSingle<string>("Receipts/GetCurrency", GLNumber)
                           : _receiptsService.GetCurrency(GLNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ReceiptsCustomerEntity>> GetReceiptsetails(ReceiptsDetailsEntity receiptsDetailsEntity)
        {
            try
            {
                // The whole entity is posted as the body, and the reply is read as a sequence of
                // ReceiptsCustomerEntity.
                return
                    SharedConstants.IsApiAvail
                        ? await ServiceManager<ReceiptsCustomerEntity>.PostResponseAsyncEntity<ReceiptsDetailsEntity>("Receipts/GetReceiptsetails", receiptsDetailsEntity)
                        : _receiptsService.GetReceiptsetails(receiptsDetailsEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<AccountEntity>> GetAccountListForReceiptsPicker()
        {
            try
            {
                // Parameterless GET whose reply is read as a sequence of AccountEntity.
                return
                       SharedConstants.IsApiAvail
                           ? await ServiceManager<AccountEntity>.GetResponseAsync("Receipts/GetAccountListForReceiptsPicker")
                           : _receiptsService.GetAccountListForReceiptsPicker();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ReceiptsPickerEntity>> GetOpenReceipts(ReceiptPickerCustomEntity receiptPickerCustomEntity)
        {
            try
            {
                // The local result is materialized with ToList, so any deferred query in the
                // service runs here, inside the try, and the caller gets a concrete list.
                return
                    SharedConstants.IsApiAvail
                        ? await ServiceManager<ReceiptsPickerEntity>.PostResponseAsyncEntity<ReceiptPickerCustomEntity>("Receipts/GetOpenReceipts", receiptPickerCustomEntity)
                        : _receiptsService.GetOpenReceipts(receiptPickerCustomEntity).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> ProcessReversal(ReceiptsHelper receiptsHelper)
        {
            try
            {
                // The helper object is concatenated into the route, so the path segment is
                // whatever its ToString returns; the local branch receives the object itself.
                return
                       SharedConstants.IsApiAvail
                           ? await ServiceManager<string>.GetResponseString("Receipts/ProcessReversal/" + receiptsHelper)
                           : _receiptsService.ProcessReversal(receiptsHelper);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<long> GetCustPayData(string documentNumber = "")
        {
            try
            {
              // With the default empty string, the route is "Receipts/GetCustPayData/" with
              // nothing after the slash, and the local service gets "".
              return  SharedConstants.IsApiAvail  ? await ServiceManager<string>.GetResponseResultLongAsync("Receipts/GetCustPayData/" + documentNumber)
                        : _receiptsService.GetCustPayData(documentNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<CustomerEntity> GetCustData(string custName) 
        {
            try
            {
                // Same single-segment pattern as GetCurrencyDataFromCustomer, aimed at the
                // GetCustData action.
                return
                    SharedConstants.IsApiAvail
                        ? await ServiceManager<CustomerEntity>.GetSingleResponseAsync("Receipts/GetCustData/" + custName)
                        : _receiptsService.GetCustData(custName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<CustomerPayEntity> GetCustPayDataByPayID(long PayID)
        {
            try
            {
                // The numeric id is turned into a path segment, e.g. 7 gives
                // "Receipts/GetCustPayDataByPayID/7".
                return
                    SharedConstants.IsApiAvail
                        ? await ServiceManager<CustomerPayEntity>.GetSingleResponseAsync("Receipts/GetCustPayDataByPayID/" + PayID)
                        : _receiptsService.GetCustPayDataByPayID(PayID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ReceiptsCustomerEntity>> GetCustTransData(long payID,int transType) 
        {
          
            try
            {
                // Two path segments in fixed order, id first: payID 15 and transType 2 give
                // "Receipts/GetCustTransData/15/2".
                return
                       SharedConstants.IsApiAvail
                           ? await ServiceManager<ReceiptsCustomerEntity>.GetResponseAsync("Receipts/GetCustTransData/" + payID+"/"+transType)
                           : _receiptsService.GetCustTransData(payID, transType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<bool> GetIsHPCustomer(string custName) 
        {
            try
            {
                // The customer name becomes the last path segment, and the reply is read as a
                // bool.
                return SharedConstants.IsApiAvail
                            ? await ServiceManager<string>.GetResponseResultBoolAsync("Receipts/GetIsHPCustomer/" + custName)
                            : _receiptsService.GetIsHPCustomer(custName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<TenderTypesEntity> GetGLNumber(string tendorType)
        {
            try
            {
                // The tender type becomes a path segment, and the reply is read as one
                // TenderTypesEntity.
                return
                       SharedConstants.IsApiAvail
                           ? await ServiceManager<TenderTypesEntity>.GetSingleResponseAsync("Receipts/GetGLNumber/" + tendorType)
                           : _receiptsService.GetGLNumber(tendorType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<CustomerPayEntity> GetDataForUserForm(long payId)
        {
            try
            {
                // Same id-in-path pattern as GetCustPayDataByPayID, aimed at the
                // GetDataForUserForm action.
                return
                   SharedConstants.IsApiAvail
                       ? await ServiceManager<CustomerPayEntity>.GetSingleResponseAsync("Receipts/GetDataForUserForm/" + payId)
                       : _receiptsService.GetDataForUserForm(payId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<decimal> GetRateWTTaxCode(string code)
        {
            try
            {
                // The tax code is appended to the path, and the API reply is converted to a
                // decimal.
                return SharedConstants.IsApiAvail
                        ? await ServiceManager<string>.GetResponseResultDecimalAsync("Receipts/GetRateWTTaxCode/" + code)
                        : _receiptsService.GetRateWTTaxCode(code);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetTaxCode(string custId)
        {
            try
            {
                 // Both branches yield a plain string; the API text is read with
                 // GetResponseString.
                 return
                     SharedConstants.IsApiAvail
                         ? await ServiceManager<string>.GetResponseString("Receipts/GetTaxCode/" + custId)
                         : _receiptsService.GetTaxCode(custId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> GetVatDescription(string custName)
        {
            try
            {
                // Same string lookup as GetTaxCode, keyed by customer name instead of id.
                return SharedConstants.IsApiAvail
                        ? await ServiceManager<string>.GetResponseString("Receipts/GetVatDescription/" +custName)
                        : _receiptsService.GetVatDescription(custName);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<ReceiptsHelper> ReceiptRecord(ReceiptsHelper receiptsHelper, bool isPOSSync = false)
        {
            try
            {
                // Only the helper is posted in the API branch; isPOSSync reaches the local service
                // alone.
                return
                        SharedConstants.IsApiAvail
                            ? await ServiceManager<ReceiptsHelper>.PostResponseAsyncSingle<ReceiptsHelper>("Receipts/ReceiptRecord", receiptsHelper)
                            : _receiptsService.ReceiptRecord(receiptsHelper, isPOSSync);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<ReceiptsHelper> ReceiptRecordPOS(ReceiptsHelper receiptsHelper, bool isPOSSync = false)
        {
            try
            {
                // Same shape as ReceiptRecord, but it targets the ReceiptRecordPOS action and
                // service method.
                return
                        SharedConstants.IsApiAvail
                            ? await ServiceManager<ReceiptsHelper>.PostResponseAsyncSingle<ReceiptsHelper>("Receipts/ReceiptRecordPOS", receiptsHelper)
                            : _receiptsService.ReceiptRecordPOS(receiptsHelper, isPOSSync);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetCustTransID(string custNumber, string invDocID)
        {
            try
            {
                // Two segments, customer first: "C001" and "INV9" give
                // "Receipts/GetCustTransID/C001/INV9".
                return
                       SharedConstants.IsApiAvail
                           ? await ServiceManager<string>.GetResponseString("Receipts/GetCustTransID/" + custNumber + "/" + invDocID)
                           : _receiptsService.GetCustTransID(custNumber, invDocID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CustomerTransactionDTEntity>> GetPenaltySum(string custNumber)
        {
            try
            {
                return
                    SharedConstants.IsApiAvail
                        ? await ServiceManager<CustomerTransactionDTEntity>.GetResponseAsync("Receipts/GetPenaltySum")
                        : _receiptsService.GetPenaltySum(custNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<long> GetJournalIdFromCode(long docNumber)
        {
            try
            {
                return
                      SharedConstants.IsApiAvail
                          ? await ServiceManager<string>.GetResponseResultIntAsync("Receipts/GetJournalIdFromCode/"+docNumber)
                          : _receiptsService.GetJournalIdFromCode(docNumber);
            }
            catch (Exception)
            {
                // A bare throw rethrows the caught exception with its original stack trace.
                throw;
            }
        }

        /// <summary>
        /// The route is built by string concatenation. documentDate is formatted by
        /// CommonFunctions.ConvertToUniversalDateFormat, and the bool becomes "True" or "False".
        /// </summary>
        public async Task<IEnumerable<ReceiptsCustomerEntity>> GetReceiptsData(string custName, DateTime documentDate, string DocumentSearch,bool isAllowReceiptOnSalesOrder)
        {
            try
            {
                // E.g. custName "Acme", DocumentSearch "RC1" and a true flag give
                // "Receipts/GetReceiptsData/Acme/{formatted date}/RC1/True"; the local branch gets
                // the DateTime itself, unformatted.
                return
                      SharedConstants.IsApiAvail
                          ? await ServiceManager<ReceiptsCustomerEntity>.GetResponseAsync("Receipts/GetReceiptsData/" + custName + "/"+ CommonFunctions.ConvertToUniversalDateFormat(documentDate) + "/"+ DocumentSearch+"/"+ isAllowReceiptOnSalesOrder.ToString())
                          : _receiptsService.GetReceiptsData(custName,documentDate,DocumentSearch, isAllowReceiptOnSalesOrder);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SaveOfflineReceiptsData(string receiptsDetailEntity, int receiptActionType)
        {
            try
            {
                // The ArrayList carries the string first and the int second as one POST body; the
                // local branch takes the two values as separate arguments.
                var offlineReceiptsParameterArr = new ArrayList() { receiptsDetailEntity, receiptActionType };
                // Posts under the Customer route prefix rather than Receipts.
                return
                        SharedConstants.IsApiAvail
                            ? await ServiceManager<string>.PostResponseAsync<ArrayList>("Customer/SaveOfflineReceiptsData", offlineReceiptsParameterArr)
                            : _receiptsService.SaveOfflineReceiptsData(receiptsDetailEntity, receiptActionType);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public IEnumerable<OfflineReceiptsDTEntity> GetOfflineReceiptsData()
        {
            try
            {
                // The local read runs before the flag is checked, so it happens in both modes;
                // when IsApiAvail is true, its result is discarded and the POSDashboard API reply
                // is returned instead.
                var imageCollectionList = _receiptsService.GetOfflineReceiptsData();

                // Synchronous, like its signature: GetResponse is called without await.
                return SharedConstants.IsApiAvail ? ServiceManager<OfflineReceiptsDTEntity>.GetResponse("POSDashboard/GetOfflineReceiptsData") : imageCollectionList;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        
        public async Task<long> GetCustTransIDByDocNumber(string docNumber)
        {
            try
            {
                // Uses the GetCustTransID action with one segment, e.g. "D100" gives
                // "Receipts/GetCustTransID/D100", and reads the reply as a long.
                return
                        SharedConstants.IsApiAvail
                            ? await ServiceManager<string>.GetResponseResultLongAsync("Receipts/GetCustTransID/" + docNumber)
                            : _receiptsService.GetCustTransIDByDocNumber(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<long> GetCustPayIdBySourceDoc(string docNumber)
        {
            try
            {
                // The document number becomes the only path segment, and the reply is converted to
                // a long.
                return
                        SharedConstants.IsApiAvail
                            ? await ServiceManager<string>.GetResponseResultLongAsync("Receipts/GetCustPayIdBySourceDoc/" + docNumber)
                            : _receiptsService.GetCustPayIdBySourceDoc(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdateReceiptsIsPrintedFlag(long PayID)
        {
            try
            {
                // PayID is posted as the body, not placed in the route, and the reply is returned
                // as a string.
                return
                        SharedConstants.IsApiAvail
                            ? await ServiceManager<string>.PostResponseAsync<long>("Receipts/UpdateReceiptsIsPrintedFlag",PayID)
                            : _receiptsService.UpdateReceiptsIsPrintedFlag(PayID);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }
}
