/*
 * Gives point-of-sale drawer-drop screens one entry point for reading drawers, tender types and
 * cash totals, and for recording a drop, whichever backend is reachable. Every method checks
 * SharedConstants.IsApiAvail at call time. When it is true, the method builds a relative
 * "POSDrawerDrop/..." route and awaits a ServiceManager helper; otherwise it calls the matching
 * method on the POSDrawerDropService held in the field. Both branches return the same type, so
 * callers cannot tell which path ran, and any exception from either is caught and thrown again to
 * the caller.
 */
using Palladium.BusinessService.PointOfSale;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.PointOfSale
{
    public class POSDrawerDropDB
    {
        /// <summary>
        /// Created once per instance in the constructor and read only in the else branches, so it
        /// is built even when every call goes through the API.
        /// </summary>
        private readonly POSDrawerDropService _pOSDrawerDropService = null;

        #region Constructor
        public POSDrawerDropDB()
        {
            _pOSDrawerDropService = new POSDrawerDropService();
        }
        #endregion Constructor

        public async Task<IEnumerable<POSDrawersEntity>> GetPOSDrawers()
        {
            try
            {
                IEnumerable<POSDrawersEntity> posDrawersEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // The flag is read on every call, not cached, so changing it between calls
                    // changes which backend the next call uses; the local service call has no
                    // await and runs synchronously before the task completes.
                    posDrawersEntity = await ServiceManager<POSDrawersEntity>.GetResponseAsync("POSDrawerDrop/GetPOSDrawers");
                }
                else
                {
                    posDrawersEntity = _pOSDrawerDropService.GetPOSDrawers();
                }
                return posDrawersEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TenderTypesEntity>> GetTenderTypesBySeesionID(string sessionID)
        {
            try
            {
                IEnumerable<TenderTypesEntity> tenderTypesEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // sessionID is appended as the last path segment, so an empty value yields a
                    // route ending in "/".
                    tenderTypesEntity = await ServiceManager<TenderTypesEntity>.GetResponseAsync("POSDrawerDrop/GetTenderTypesBySeesionID/" + sessionID);
                }
                else
                {
                    tenderTypesEntity = _pOSDrawerDropService.GetTenderTypesBySeesionID(sessionID);
                }
                return tenderTypesEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<Decimal> GetCashSaleVal(string sessionID, string paymentTypeName)
        {
            try
            {
                Decimal totalPOSDrsCash;
                if (SharedConstants.IsApiAvail)
                {
                    // Two path segments follow in fixed order, session then payment type name; the
                    // API reply is read as a decimal by GetResponseResultDecimalAsync, while the
                    // local service returns the decimal directly.
                    totalPOSDrsCash = await ServiceManager<string>.GetResponseResultDecimalAsync("POSDrawerDrop/GetCashSaleVal/" + sessionID + "/" + paymentTypeName);
                }
                else
                {
                    totalPOSDrsCash = _pOSDrawerDropService.GetCashSaleVal(sessionID, paymentTypeName);
                }
                return totalPOSDrsCash;
            }
            catch (Exception ex)
            {
                throw (ex);
            }
        }
        public async Task<Decimal> GetTotalPOSDrsCash(string sessionID, string paymentTypeName)
        {
            try
            {
                Decimal totalPOSDrsCash;
                if (SharedConstants.IsApiAvail)
                {
                    // Same route shape and decimal reading as GetCashSaleVal, differing only in
                    // the action segment and the service method it falls back to.
                    totalPOSDrsCash = await ServiceManager<string>.GetResponseResultDecimalAsync("POSDrawerDrop/GetTotalPOSDrsCash/" + sessionID + "/" + paymentTypeName);
                }
                else
                {
                    totalPOSDrsCash = _pOSDrawerDropService.GetTotalPOSDrsCash(sessionID, paymentTypeName);
                }
                return totalPOSDrsCash;
            }
            catch (Exception ex)
            {
                throw (ex);
            }
        }
        public async Task<string> UpdateDrawerTables(decimal dropCash, Guid sessionID, string tenderType,string comment)
        {
            try
            {
                // The API branch posts these four values by position, so the order dropCash,
                // sessionID, tenderType, comment is the contract with the receiving endpoint; the
                // list is built before the branch and goes unused when the local service is
                // called.
                ArrayList arrayList = new ArrayList { dropCash, sessionID, tenderType, comment };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Uses PostResponseAsyncSingle rather than the PostResponseAsync used by the
                    // drawer-group writes; the string it returns is passed back unchanged, as is
                    // the local service's result.
                    result = await ServiceManager<string>.PostResponseAsyncSingle("POSDrawerDrop/UpdateDrawerTables", arrayList);
                }
                else
                {
                    result = _pOSDrawerDropService.UpdateDrawerTables( dropCash, sessionID, tenderType, comment);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
