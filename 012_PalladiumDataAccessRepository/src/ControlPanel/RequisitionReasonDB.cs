/*
 * Lists, adds, edits and deletes requisition reasons, through the RequisitionRason API routes when
 * SharedConstants.IsApiAvail is set and through a local RequisitionReasonService otherwise. Unlike
 * the other repositories, these methods have no try block, so exceptions propagate directly from
 * whichever branch ran.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class RequisitionReasonDB
    {
        private readonly RequisitionReasonService _requisitionReasonService;
        public RequisitionReasonDB()
        {
            _requisitionReasonService = new RequisitionReasonService();
        }

        public async Task<IEnumerable<RequisitionReasonEntity>> GetRequisitionReasonList()
        {
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<RequisitionReasonEntity>.GetResponseAsync("RequisitionRason/GetAllRequisitionReasons");
            else
                return _requisitionReasonService.GetAllRequisitionReasonReasons().ToList();
        }

        public async Task<string> AddRequisitionReason(RequisitionReasonEntity requisitionReasonEntity)
        {
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<RequisitionReasonEntity>.PostResponseAsync("RequisitionRason/AddRequisitionReason", requisitionReasonEntity);
            else
                return _requisitionReasonService.AddRequisitionReason(requisitionReasonEntity);
        }

        public async Task<string> EditRequisitionReason(RequisitionReasonEntity requisitionReasonEntity)
        {
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<RequisitionReasonEntity>.PostResponseAsync("RequisitionRason/EditRequisitionReason", requisitionReasonEntity);
            else
                return _requisitionReasonService.EditRequisitionReason(requisitionReasonEntity);
        }

        public async Task<string> DeleteRequisitionReason(string requisitionReasonCode)
        {
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<RequisitionReasonEntity>.DeleteResponseAsync("RequisitionRason/DeleteRequisitionReason/" + requisitionReasonCode);
            else
                return _requisitionReasonService.DeleteRequisitionReason(requisitionReasonCode).ToString();
        }
    }
}
