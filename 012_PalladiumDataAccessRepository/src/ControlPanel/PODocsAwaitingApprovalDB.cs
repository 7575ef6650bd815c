/*
 * Loads purchase documents awaiting a user's approval and toggles a cleared flag on a document.
 * For the API, each method packs its arguments into an ArrayList that is posted as one body. The
 * local PODocsAwaitingApprovalService receives the same values as separate parameters instead.
 * SharedConstants.IsApiAvail, read on each call, decides which path runs.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class PODocsAwaitingApprovalDB
    {
        private readonly PODocsAwaitingApprovalService _poDocsAwaitingApprovalService;
        public PODocsAwaitingApprovalDB()
        {
            _poDocsAwaitingApprovalService = new PODocsAwaitingApprovalService();
        }
        public async Task<IEnumerable<PODocsAwaitingApprovalEntity>> GetAllDocsForApproval(string userName, bool aPPurchaseOrders, bool aPInvRequisitions)
        {
            try
            {
                // The order is userName, aPPurchaseOrders, aPInvRequisitions at indexes 0 to 2.
                // The list is built even when the local branch runs and ignores it.
                ArrayList arlst = new ArrayList() { userName, aPPurchaseOrders, aPInvRequisitions };

                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<PODocsAwaitingApprovalEntity>.PostResponseAsyncEntity("PODocsAwaitingApproval/GetAllDocsForApproval", arlst);
                else
                    return _poDocsAwaitingApprovalService.GetAllDocsForApproval(userName, aPPurchaseOrders, aPInvRequisitions);
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<IEnumerable<PODocsAwaitingApprovalEntity>> GetAllDocsForApprovalofIR(string userName)
        {
            try
            {
                // A one-element list keeps the posted body a list even when there is only a single
                // argument.
                ArrayList arlst = new ArrayList() { userName };

                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<PODocsAwaitingApprovalEntity>.PostResponseAsyncEntity("PODocsAwaitingApproval/GetAllDocsForApprovalofIR", arlst);
                else
                    return _poDocsAwaitingApprovalService.GetAllDocsForApprovalofIR(userName);
            }
            catch (Exception)
            {
                throw;
            }
        }
        public async Task<bool> TurnBitClearedONOFF(string docId, bool bitClearedValue)
        {
            try
            {
                // The order is docId then bitClearedValue. The API result is read as a bool
                // through PostResponseResultBoolAsync, matching the local method's bool return.
                ArrayList arlst = new ArrayList() { docId, bitClearedValue };

                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<PODocsAwaitingApprovalEntity>.PostResponseResultBoolAsync("PODocsAwaitingApproval/TurnBitClearedONOFF", arlst);
                else
                    return _poDocsAwaitingApprovalService.TurnBitClearedONOFF(docId, bitClearedValue);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
