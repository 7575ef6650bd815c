/*
 * Reads and writes trade discount matrix data for accounts receivable, choosing on every call
 * between a remote HTTP API and an in-process business service. Each method checks
 * SharedConstants.IsApiAvail: when true it calls ServiceManager with a "TradeDiscountMatrix/..."
 * route, otherwise it calls the matching method on the service instance held in the field. Reads
 * return a materialized list on the local path, and writes return a string result on either path.
 * Write methods serialize the entity to JSON for the API path but pass the object itself to the
 * local service. Exceptions from either path are rethrown to the caller.
 */
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Web.Script.Serialization;
using _TradeDiscountMatrixService = Palladium.BusinessService.AccountsReceivable.TradeDiscountMatrixService;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class TradeDiscountMatrixDB
    {
        /// <summary>
        /// Created once per repository instance in the constructor and used only when the API flag
        /// is false.
        /// </summary>
        private readonly _TradeDiscountMatrixService _tradeDiscountMatrixService;

        public TradeDiscountMatrixDB()
        {
            _tradeDiscountMatrixService = new _TradeDiscountMatrixService();
        }

        public async Task<IEnumerable<TradeDiscountMatrixEntity>> GetAllTradeDiscMatrix()
        {
            try
            {
                // The flag is read on each call, so a change to it takes effect at the next call.
                // ToList enumerates the local result inside the try, so errors from the query
                // surface here rather than later when the caller enumerates.
                return SharedConstants.IsApiAvail ? (await ServiceManager<TradeDiscountMatrixEntity>.GetResponseAsync("TradeDiscountMatrix/GetAllTradeDiscMatrix")) : (_tradeDiscountMatrixService.GetAllTradeDiscMatrix().ToList());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Returns the same entity type as GetAllTradeDiscMatrix but through a different route and
        /// service method.
        /// </summary>
        public async Task<IEnumerable<TradeDiscountMatrixEntity>> GetTradeDiscMatrixList()
        {
            try
            {
                return SharedConstants.IsApiAvail ? (await ServiceManager<TradeDiscountMatrixEntity>.GetResponseAsync("TradeDiscountMatrix/GetTradeDiscountMatrixes")) : (_tradeDiscountMatrixService.GetTradeDiscountMatrixes().ToList());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<TradeDiscountMatrixTypesEntity>> GetTradeDiscMatrixTypes()
        {
            try
            {
                return SharedConstants.IsApiAvail ? (await ServiceManager<TradeDiscountMatrixTypesEntity>.GetResponseAsync("TradeDiscountMatrix/GetTradeDiscountMatrixTypes")) : (_tradeDiscountMatrixService.GetTradeDiscountMatrixTypes().ToList());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<TradeDiscountMatrixTypeDTEntity>> GetTradeDiscMatrixTypeDT()
        {
            try
            {
                return SharedConstants.IsApiAvail ? (await ServiceManager<TradeDiscountMatrixTypeDTEntity>.GetResponseAsync("TradeDiscountMatrix/GetTradeDiscountMatrixTypeDT")) : (_tradeDiscountMatrixService.GetTradeDiscountMatrixTypeDT().ToList());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// This method and GetTradeDiscountInventroy both yield TradeDiscountInv items, each from
        /// its own route and service method.
        /// </summary>
        public async Task<IEnumerable<TradeDiscountInv>> GetTradeDiscMatrixTypeInv()
        {
            try
            {
                return SharedConstants.IsApiAvail ? (await ServiceManager<TradeDiscountInv>.GetResponseAsync("TradeDiscountMatrix/GetTradeDiscountInv")) : (_tradeDiscountMatrixService.GetTradeDiscountInv().ToList());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TradeDiscountInv>> GetTradeDiscountInventroy()
        {
            try
            {
                return SharedConstants.IsApiAvail ? (await ServiceManager<TradeDiscountInv>.GetResponseAsync("TradeDiscountMatrix/GetTradeDiscountInventroy")) : (_tradeDiscountMatrixService.GetTradeDiscountInventroy().ToList());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> AddTradeDiscountMatrix(TradeDiscountMatrixEntity tradeDiscountMatrixEntity, bool IsFromCopy)
        {
            try
            {
                // The JSON is built before the flag is checked, so it is produced even when the
                // local path is taken.
                var JSstringified = new JavaScriptSerializer().Serialize(tradeDiscountMatrixEntity);
                // The posted list carries the JSON text first and the IsFromCopy flag second, and
                // that order is what the API call receives. The local path skips the list and
                // takes both arguments directly.
                var argsEntities = new ArrayList { JSstringified, IsFromCopy };
                return SharedConstants.IsApiAvail ? (await ServiceManager<string>.PostResponseAsync("TradeDiscountMatrix/AddTradeDiscountMatrix", argsEntities)) : (_tradeDiscountMatrixService.AddTradeDiscountMatrix(tradeDiscountMatrixEntity, IsFromCopy));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> EditTradeDiscountMatrix(TradeDiscountMatrixEntity tradeDiscountMatrixEntity)
        {
            try
            {
                var JSstringified = new JavaScriptSerializer().Serialize(tradeDiscountMatrixEntity);
                // Unlike the add call, the posted list holds only the serialized entity.
                var argsEntities = new ArrayList();
                argsEntities.Add(JSstringified);
                return SharedConstants.IsApiAvail ? (await ServiceManager<string>.PostResponseAsync("TradeDiscountMatrix/EditTradeDiscountMatrix", argsEntities)) : (_tradeDiscountMatrixService.EditTradeDiscountMatrix(tradeDiscountMatrixEntity));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> DeleteTradeDiscountMatrix(string MatrixType)
        {
            try
            {
                // The matrix type string is posted as the single element of the list.
                var argsEntities = new ArrayList { MatrixType };
                return SharedConstants.IsApiAvail ? (await ServiceManager<string>.PostResponseAsync("TradeDiscountMatrix/DeleteTradeDiscountMatrix", argsEntities)) : (_tradeDiscountMatrixService.DeleteTradeDiscountMatrix(MatrixType));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> DeleteTradeDiscountMatrixType(Guid uidMatrixID)
        {
            try
            {
                // Unlike the other deletes, this one uses a GET with the ID in the route path.
                // Concatenation uses the Guid's default hyphenated form, for example
                // 00000000-0000-0000-0000-000000000000, and the call reads back a result string.
                return SharedConstants.IsApiAvail ? (await ServiceManager<string>.GetResponseResultStringAsync("TradeDiscountMatrix/DeleteTradeDiscountMatrixType/" + uidMatrixID)) : (_tradeDiscountMatrixService.DeleteTradeDiscountMatrixType(uidMatrixID));
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<TradeDiscountMatrixEntity> CopyTradeDiscountMatrix(string matrixType)
        {
            try
            {
                // matrixType is appended to the route path as given. GetSingleResponseAsync yields
                // one entity rather than a list.
                return SharedConstants.IsApiAvail ? (await ServiceManager<TradeDiscountMatrixEntity>.GetSingleResponseAsync("TradeDiscountMatrix/CopyTradeDiscountMatrix/" + matrixType)) : (_tradeDiscountMatrixService.CopyTradeDiscountMatrix(matrixType));
            }
            catch (Exception)
            {
                // A bare throw rethrows the caught exception as it stands.
                throw;
            }
        }
    }
}
