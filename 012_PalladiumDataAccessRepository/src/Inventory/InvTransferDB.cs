/*
 * Feeds the inventory transfer screen with new transfer ids and document numbers, source
 * locations, serial and lot details, saved transfer headers with their lines and serial rows, part
 * stock for a from/to location pair, and warehouse import rows. Every method tests
 * SharedConstants.IsApiAvail and calls either an InvTransfer route through ServiceManager or the
 * InvTransferService created in the constructor. Scalars come back through typed helpers such as
 * GetResponseResultLongAsync, single records through GetSingleResponseAsync or
 * PostResponseAsyncSingle, and lists through GetResponseAsync. Exceptions from either source are
 * rethrown.
 */
using Palladium.BusinessService.Inventory;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.Inventory;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;


namespace Palladium.DataAccess.Repository.Inventory
{
    public class InvTransferDB
    {
        #region DECLARATION  
        /// <summary>
        /// Readonly and set once in the constructor, and every offline branch goes through it.
        /// </summary>
        private readonly InvTransferService _invTransferService;
        #endregion

        #region CONSTRUCTOR  
        public InvTransferDB()
        {
            this._invTransferService = new InvTransferService();
        }
        #endregion

        #region PUBLIC METHODS  
        /// <summary>
        /// Returns a long converted by GetResponseResultLongAsync from the API reply, or the
        /// service's value offline.
        /// </summary>
        public async Task<long> GetTransferID()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseResultLongAsync("InvTransfer/GetTransferID");
                else
                    return _invTransferService.GetTransferID();
                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Locations are requested per user name, which is passed as the final route segment.
        /// </summary>
        public async Task<IEnumerable<InvLocEntity>> GetInvLocations(string userName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvLocEntity>.GetResponseAsync("InvTransfer/GetInvLocations/" + userName);
                else
                    return _invTransferService.GetInvLocations(userName);
                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns a count as an int, with the API text converted by GetResponseResultIntAsync.
        /// </summary>
        public async Task<int> GetSerialLotTypesCount()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseResultIntAsync("InvTransfer/GetSerialLotTypesCount");
                else
                    return _invTransferService.GetSerialLotTypesCount();
                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// addIncrement defaults to 0 and is sent on the API path either way. So
        /// GetNextDocNumber(1000) builds InvTransfer/GetNextDocNumber/1000/0 and
        /// GetNextDocNumber(1000, 5) builds InvTransfer/GetNextDocNumber/1000/5.
        /// </summary>
        public async Task<string> GetNextDocNumber(long nextDocNumber, long addIncrement = 0)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseString("InvTransfer/GetNextDocNumber/" + nextDocNumber + "/" + addIncrement);
                else
                    return _invTransferService.GetNextDocNumber(nextDocNumber, addIncrement);
                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Calls the route and service method named GetInventoryTransferDocByDocNumber, not this
        /// method's own name.
        /// </summary>
        public async Task<InvTransferDocEntity> GetInvTransferDocument(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvTransferDocEntity>.GetSingleResponseAsync("InvTransfer/GetInventoryTransferDocByDocNumber/" + docNumber);
                else
                    return _invTransferService.GetInventoryTransferDocByDocNumber(docNumber);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the detail lines for the same document number whose header
        /// GetInvTransferDocument loads.
        /// </summary>
        public async Task<IEnumerable<InvTransferDocDTEntity>> GetInvTransferDTDocument(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvTransferDocDTEntity>.GetResponseAsync("InvTransfer/GetInventoryTransferDocDTByDocNumber/" + docNumber);
                else
                    return _invTransferService.GetInventoryTransferDocDTByDocNumber(docNumber);
                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<SerialNumberEntity>> GetInvTransferDocSerialDataByDocNumber(string docNumber, int lineno)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<SerialNumberEntity>.GetResponseAsync("InvTransfer/GetInvTransferDocSerialDataByDocNumber/" + docNumber + "/" + lineno);
                else
                    return _invTransferService.GetInvTransferDocSerialDataByDocNumber(docNumber, lineno);
                
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> NavigateDocumentByNumberInvTransfer(string documentId, bool isPrevious)
        {
            try
            {
                // The id is posted as a one-element ArrayList, while the local service takes
                // documentId and isPrevious as separate arguments.
                ArrayList arr = new ArrayList() { documentId };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("InvTransfer/NavigateDocumentByNumberInvTransfer", arr);
                else
                    return _invTransferService.NavigateDocumentByNumberInvTransfer(documentId, isPrevious);


            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<InvEntity> GetInventoryDataInvTransfer(string part, string fromLocation, string toLocation)
        {
            try
            {
                // The part and both location names are packed into one InventoryDataEntity, so a
                // single object serves both branches.
                InventoryDataEntity param = new InventoryDataEntity();
                param.Part = part;
                param.LocNameFrom = fromLocation;
                param.LocNameTo = toLocation;

                // Wrapped in an ArrayList for the post, while the offline call receives the bare
                // entity.
                ArrayList arr = new ArrayList();
                arr.Add(param);

                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvEntity>.PostResponseAsyncSingle("InvTransfer/GetInventoryDataInvTransfer", arr);
                else
                    return _invTransferService.GetInventoryDataInvTransfer(param);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The part number and then the from-location form the route, and a single InvExtEntity is
        /// returned.
        /// </summary>
        public async Task<InvExtEntity> GetInventoryExtData(string partNumber, string fromLocation)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvExtEntity>.GetSingleResponseAsync("InvTransfer/GetInventoryExtData/" + partNumber + "/" + fromLocation);
                else
                    return _invTransferService.GetInventoryExtData(partNumber, fromLocation);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Looks up the serial type for one part through GetSingleResponseAsync or the service.
        /// </summary>
        public async Task<InvSerialTypeEntity> GetInvTransferSerialType(string partNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvSerialTypeEntity>.GetSingleResponseAsync("InvTransfer/GetInvTransferSerialType/" + partNumber);
                else
                    return _invTransferService.GetInvTransferSerialType(partNumber);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// ToList forces the local sequence to be read inside the try, so an error raised while
        /// enumerating is rethrown here rather than later in the caller.
        /// </summary>
        public async Task<IEnumerable<WmsImportEntity>> GetWmsImportData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<WmsImportEntity>.GetResponseAsync("InvTransfer/GetWmsImportData");
                else
                    return _invTransferService.GetWmsImportData().ToList();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
