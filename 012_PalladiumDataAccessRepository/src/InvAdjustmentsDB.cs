/*
 * Reads and files inventory adjustment documents: locations, next document numbers, document
 * details, grid lines, serial data, and the three filing operations. Each method checks
 * SharedConstants.IsApiAvail at call time. When the flag is set, it sends the request through
 * ServiceManager. Reads pass arguments as route segments under "InvAdjustments/..."; methods with
 * compound or entity input post them as an ArrayList in parameter order. When the flag is clear,
 * it calls the matching method on an InvAdjustmentsService owned by this object. Every method that
 * has a catch rethrows with a bare throw, so errors pass through unchanged from either source.
 */
using Palladium.BusinessService.Inventory;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.Inventory;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
	public class InvAdjustmentsDB
    {
        /// <summary>
        /// Constructed once per InvAdjustmentsDB and used only when the API flag is clear.
        /// </summary>
        private readonly InvAdjustmentsService _invAdjustmentsService;

        public InvAdjustmentsDB()
        {
            _invAdjustmentsService = new InvAdjustmentsService();
        }

        public async Task<IEnumerable<InvLocEntity>> GetInvAdjustmentLocations(string userName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvLocEntity>.GetResponseAsync("InvAdjustments/GetInvAdjustmentLocations/" + userName);
                return _invAdjustmentsService.GetInvAdjustmentLocations(userName);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// The API branch reads the result through GetResponseResultLongAsync, so the caller gets a
        /// long from either branch. Route example: adjustmentType 3 gives
        /// "InvAdjustments/GetNextDocNumberInvAdjustments/3".
        /// </summary>
        public async Task<long> GetNextDocNumberInvAdjustments(int adjustmentType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseResultLongAsync("InvAdjustments/GetNextDocNumberInvAdjustments/" + adjustmentType);
                return _invAdjustmentsService.GetNextDocNumberInvAdjustments(adjustmentType);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<CoOptEntity> GetDefaultInvAdjDetails()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CoOptEntity>.GetSingleResponseAsync("InvAdjustments/GetDefaultInvAdjDetails");
                return _invAdjustmentsService.GetDefaultInvAdjDetails();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// The API branch uses the bool-reading helper so both branches yield a plain bool for the
        /// document number.
        /// </summary>
        public async Task<bool> GetClearedFromInvIntReqDoc(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseResultBoolAsync("InvAdjustments/GetClearedFromInvIntReqDoc/" + docNumber);
                return _invAdjustmentsService.GetClearedFromInvIntReqDoc(docNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns a count as an int from either branch; the API branch reads it through
        /// GetResponseResultIntAsync.
        /// </summary>
        public async Task<int> GetCountInvIssReqDoc(string docNr)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseResultIntAsync("InvAdjustments/GetCountInvIssReqDoc/" + docNr);
                return _invAdjustmentsService.GetCountInvIssReqDoc(docNr);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Route example: docNumber "D100" and adjustmentType 2 give
        /// "InvAdjustments/GetUserDataInvAdjustments/D100/2". The int is formatted as decimal
        /// digits by string concatenation.
        /// </summary>
        public async Task<OrderDocEntity> GetUserDataInvAdjustments(string docNumber, int adjustmentType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<OrderDocEntity>.GetSingleResponseAsync("InvAdjustments/GetUserDataInvAdjustments/" + docNumber + "/" + adjustmentType);
                return _invAdjustmentsService.GetUserDataInvAdjustments(docNumber, adjustmentType);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> NavigateDocumentAdjustments(string docNumber, bool isPrevious, int adjustmentType)
        {
            try
            {
                // The list is built before the flag check, but only the API branch sends it; the
                // local branch passes the three arguments directly. Items follow parameter order:
                // document number, direction flag, adjustment type.
                ArrayList arrayList = new ArrayList { docNumber, isPrevious, adjustmentType };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("InvAdjustments/NavigateDocumentAdjustments", arrayList);
                return _invAdjustmentsService.NavigateDocumentAdjustments(docNumber, isPrevious, adjustmentType);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<InvAdjustmentsEntity> GetInvAdjustmentsDetails(string docNumber, int adjustmentType, bool isConversion)
        {
            try
            {
                // A bool concatenates as "True" or "False". For example, "D100", 2 and true give
                // "InvAdjustments/GetInvAdjustmentsDetails/D100/2/True".
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvAdjustmentsEntity>.GetSingleResponseAsync("InvAdjustments/GetInvAdjustmentsDetails/" + docNumber + "/" + adjustmentType + "/" + isConversion);
                return _invAdjustmentsService.GetInvAdjustmentsDetails(docNumber, adjustmentType, isConversion);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<InvAdjustmentsDocEntity>> GetInvAdjustmentsGridData(string docNumber, int adjustmentType, bool isConversion)
        {
            try
            {
                // Same route shape as the details call, but it returns a collection of grid rows
                // instead of one entity.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvAdjustmentsDocEntity>.GetResponseAsync("InvAdjustments/GetInvAdjustmentsGridData/" + docNumber + "/" + adjustmentType + "/" + isConversion);
                return _invAdjustmentsService.GetInvAdjustmentsGridData(docNumber, adjustmentType, isConversion);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<OrderDocDTSerialEntity>> GetOrderDocDTSerialDataInvAdjustments(string documentNumber, int docLineNumber, int adjustmentType)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Here the list is built inside the API branch, so the local path allocates
                    // nothing extra.
                    ArrayList arrayList = new ArrayList();
                    arrayList.Add(documentNumber);
                    // Both arguments are already int, so Convert.ToInt32 returns the same value;
                    // the list stores them boxed as objects.
                    arrayList.Add(Convert.ToInt32(docLineNumber));
                    arrayList.Add(Convert.ToInt32(adjustmentType));

                    // PostResponseAsyncEntity is the posting variant that yields a collection,
                    // matching the IEnumerable the service method returns.
                    return await ServiceManager<OrderDocDTSerialEntity>.PostResponseAsyncEntity("InvAdjustments/GetOrderDocDTSerialDataInvAdjustments", arrayList);
                }

                return _invAdjustmentsService.GetOrderDocDTSerialDataInvAdjustments(documentNumber, docLineNumber, adjustmentType);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<bool> AllowProfitCenterAllocInvAdjustments(string docNumber)
        {
            try
            {
                // Sends the document number as a route segment and reads back a bool, like
                // GetClearedFromInvIntReqDoc.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseResultBoolAsync("InvAdjustments/AllowProfitCenterAllocInvAdjustments/" + docNumber);
                return _invAdjustmentsService.AllowProfitCenterAllocInvAdjustments(docNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<GetInvInvExtDataEntity> GetInvAdjustmentsInvExtData(string partNumber, string locName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<GetInvInvExtDataEntity>.GetSingleResponseAsync("InvAdjustments/GetInvAdjustmentsInvExtData/" + partNumber + "/" + locName);
                return _invAdjustmentsService.GetInvAdjustmentsInvExtData(partNumber, locName);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<InventoryEntity> GetInvAdjDetails(string partNumber, string barCode, string location)
        {
            try
            {
                // An empty barCode or location concatenates as nothing, leaving adjacent slashes.
                // For example, "ABC", "", "MAIN" give "InvAdjustments/GetInvAdjDetails/ABC//MAIN".
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InventoryEntity>.GetSingleResponseAsync("InvAdjustments/GetInvAdjDetails/" + partNumber + "/" + barCode + "/" + location);
                return _invAdjustmentsService.GetInvAdjDetails(partNumber, barCode, location);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<InvSerialTypeEntity> GetInvAdjustmentsSerialTypeData(string partNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvSerialTypeEntity>.GetSingleResponseAsync("InvAdjustments/GetInvAdjustmentsSerialTypeData/" + partNumber);
                return _invAdjustmentsService.GetInvAdjustmentsSerialTypeData(partNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<InvAdjustmentsHelperEntity> FileRecordInvAdjIntReq(InvAdjustmentsHelperEntity invAdjustmentsHelper)
        {
            try
            {
                // The helper entity travels as the only item of the posted list.
                // PostResponseAsyncSingle then reads back one InvAdjustmentsHelperEntity, the same
                // type the local service returns.
                ArrayList arrayList = new ArrayList { invAdjustmentsHelper };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvAdjustmentsHelperEntity>.PostResponseAsyncSingle("InvAdjustments/FileRecordInvAdjIntReq", arrayList);
                return _invAdjustmentsService.FileRecordInvAdjIntReq(invAdjustmentsHelper);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<InvAdjustmentsHelperEntity> FileRecordInvAdjIssReq(InvAdjustmentsHelperEntity invAdjustmentsHelper)
        {
            // Same shape as the internal-request filing above, differing only in route and service
            // method.
            try
            {
                ArrayList arrayList = new ArrayList { invAdjustmentsHelper };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvAdjustmentsHelperEntity>.PostResponseAsyncSingle("InvAdjustments/FileRecordInvAdjIssReq", arrayList);
                return _invAdjustmentsService.FileRecordInvAdjIssReq(invAdjustmentsHelper);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<InvAdjustmentsHelperEntity> FileRecordInvAdjAdjustments(InvAdjustmentsHelperEntity invAdjustmentsHelper)
        {
            // Same single-item list and single-entity result as the other two filing methods.
            try
            {
                ArrayList arrayList = new ArrayList { invAdjustmentsHelper };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvAdjustmentsHelperEntity>.PostResponseAsyncSingle("InvAdjustments/FileRecordInvAdjAdjustments", arrayList);
                return _invAdjustmentsService.FileRecordInvAdjAdjustments(invAdjustmentsHelper);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
