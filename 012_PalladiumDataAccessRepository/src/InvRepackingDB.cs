/*
 * Fetches and saves inventory repacking documents. Every call goes either to a route under
 * "InvRepacking/" through ServiceManager or to an in-process InvRepackingService, depending on
 * SharedConstants.IsApiAvail at the moment of the call. Because the flag is read on each call, one
 * instance can use both paths during its lifetime. Reads build their route by appending document
 * numbers, part numbers, locations or barcodes as path segments. The two writes send an ArrayList
 * body instead. Exceptions from either path are caught and thrown again to the caller, never
 * swallowed.
 */
using System;
using System.Collections;
using System.Threading.Tasks;
using System.Collections.Generic;
using System.Linq;
using Palladium.BusinessService.Inventory;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.Inventory;

namespace Palladium.DataAccess.Repository
{
    public class InvRepackingDB
    {
        /// <summary>
        /// Created in the constructor whether or not the API is available, and used only on calls
        /// made while IsApiAvail is false.
        /// </summary>
        private readonly InvRepackingService _invRepackingService;

        public InvRepackingDB()
        {
            _invRepackingService = new InvRepackingService();
        }

        public async Task<long> GetNextDocNumber()
        {
            try
            {
                // When IsApiAvail is false this path has no await, so the task completes
                // synchronously on the caller's thread with the local service's number.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultLongAsync("InvRepacking/GetNextDocNumber") : _invRepackingService.GetNextDocNumber();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<bool> GetIsAutoProjects()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseResultBoolAsync("InvRepacking/GetIsAutoProjects") : _invRepackingService.GetIsAutoProjects();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetReasons()
        {
            try
            {
                // On the local path, ToList enumerates the service result once here, so the caller
                // receives a filled list.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseAsync("InvRepacking/GetReasons") : _invRepackingService.GetReasons().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> NavigateDocumentRepacking(string docNumber, bool isPrevious)
        {
            try
            {
                // The body is positional, with docNumber first and isPrevious second, and this
                // order is what the route receives.
                ArrayList model = new ArrayList() { docNumber, isPrevious };
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync<ArrayList>("InvRepacking/NavigateDocumentRepacking", model) : _invRepackingService.NavigateDocumentRepacking(docNumber, isPrevious);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<InvRepackDocEntity> GetInvRepackDoc(string docNumber)
        {
            try
            {
                // docNumber is appended unencoded as a path segment, so it stays one segment only
                // while it has no '/' or other reserved URL character; for example, "R100" gives
                // "InvRepacking/GetInvRepackDoc/R100".
                return SharedConstants.IsApiAvail ? await ServiceManager<InvRepackDocEntity>.GetSingleResponseAsync("InvRepacking/GetInvRepackDoc/" + docNumber) : _invRepackingService.GetInvRepackDoc(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<RepackingItemsEntity>> GetInvRepackDocEntities(string docNumber)
        {
            try
            {
                // Takes the same document number as GetInvRepackDoc but uses its own route, so
                // loading a document's entity and its line items takes two calls.
                return SharedConstants.IsApiAvail ? await ServiceManager<RepackingItemsEntity>.GetResponseAsync("InvRepacking/GetInvRepackDocEntities/" + docNumber) : _invRepackingService.GetInvRepackDocEntities(docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<SerialNumberEntity>> GetInvRepackDocDTSerial(string docNumber, int lineNo, bool isOriginalItem)
        {
            try
            {
                // The three values become path segments in this order, and C# writes a bool as
                // "True" or "False"; for example, docNumber "R100", lineNo 2 and isOriginalItem
                // true give "InvRepacking/GetInvRepackDocDTSerial/R100/2/True".
                return SharedConstants.IsApiAvail ? await ServiceManager<SerialNumberEntity>.GetResponseAsync("InvRepacking/GetInvRepackDocDTSerial/" + docNumber + "/" + lineNo + "/" + isOriginalItem) : _invRepackingService.GetInvRepackDocDTSerial(docNumber,lineNo,isOriginalItem);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> FetchInvLocation(string partNumber, string location)
        {
            try
            {
                // The API route is named FetchInvLocationInventoryRepack rather than
                // FetchInvLocation, and its reply is read as a plain string through
                // GetResponseString.
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.GetResponseString("InvRepacking/FetchInvLocationInventoryRepack/" + partNumber + "/" + location) : _invRepackingService.FetchInvLocation(partNumber, location);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<InventoryEntity> GetInvDetails(string partNumber, string barCode)
        {
            try
            {
                // partNumber and barCode fill two consecutive path segments in that order; the
                // single InventoryEntity returned is whatever the chosen path produces.
                return SharedConstants.IsApiAvail ? await ServiceManager<InventoryEntity>.GetSingleResponseAsync("InvRepacking/GetInvDetails/" + partNumber + "/" + barCode) : _invRepackingService.GetInvDetails(partNumber, barCode);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<InvExtEntity> GetInvExtDetails(string partNumber, string location)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<InvExtEntity>.GetSingleResponseAsync("InvRepacking/GetInvExtDetails/" + partNumber + "/" + location) : _invRepackingService.GetInvExtDetails(partNumber, location);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<InvSerialTypeEntity> GetInvRepackSerialTypeData(string partNumber)
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<InvSerialTypeEntity>.GetSingleResponseAsync("InvRepacking/GetInvRepackSerialTypeData/" + partNumber) : _invRepackingService.GetInvRepackSerialTypeData(partNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<OrderDocEntity> GetUserDataInvRepack(string docNumber)
        {
            try
            {
                // The bare throw passes the caught exception on with its original stack trace.
                return SharedConstants.IsApiAvail ? await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("InvRepacking/GetUserDataInvRepack/" + docNumber) : _invRepackingService.GetUserDataInvRepack(docNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<InvRepackingHelperEntity> FileRecordInvRepacking(InvRepackingHelperEntity invRepackingHelperEntity)
        {
            try
            {
                // The entity is wrapped as the only element of an ArrayList for the post, while
                // the local service receives it directly; both paths return an
                // InvRepackingHelperEntity.
                ArrayList model = new ArrayList() { invRepackingHelperEntity };
                return SharedConstants.IsApiAvail ? await ServiceManager<InvRepackingHelperEntity>.PostResponseAsyncSingle<ArrayList>("InvRepacking/FileRecordInvRepacking", model) : _invRepackingService.FileRecordInvRepacking(invRepackingHelperEntity);;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
