/*
 * Repack reasons are listed, added, edited and deleted through either an API route or a local
 * RepackReasonService, chosen per call by SharedConstants.IsApiAvail. The service instance is
 * built once in the constructor. None of these methods has a try/catch, so exceptions reach the
 * caller directly. Every route here starts with the prefix "RepackRason", spelled as written.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class RepackReasonDB
    {
        #region Private Variable
        private readonly RepackReasonService _repackReasonService;
        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        public RepackReasonDB()
        {
            _repackReasonService = new RepackReasonService();
        }

        /// <summary>
        /// Get the Repack Reason List
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<RepackReasonEntity>> GetRepackReasonList()
        {

            // The list comes from the API route or, locally, from GetAllRepackReasonReasons turned
            // into a list.
            IEnumerable<RepackReasonEntity> taskResult;
            if (SharedConstants.IsApiAvail)
            {
                var route = $"RepackRason/GetAllRepackReasons";
                taskResult = await ServiceManager<RepackReasonEntity>.GetResponseAsync(route);
            }
            else
            {
                taskResult = _repackReasonService.GetAllRepackReasonReasons().ToList();
            }
            return taskResult;
        }


        /// <summary>
        /// The API route is AddRepackReason, but the local call is AddRepackagingReason; both
        /// receive the same entity.
        /// </summary>
        public async Task<string> AddRepackReason(RepackReasonEntity repackReasonEntity)
        {
            string taskResult;
            if (SharedConstants.IsApiAvail)
            {
                var route = $"RepackRason/AddRepackReason";
                taskResult = await ServiceManager<RepackReasonEntity>.PostResponseAsync(route, repackReasonEntity);
            }
            else
            {
                taskResult = _repackReasonService.AddRepackagingReason(repackReasonEntity);
            }
            return taskResult;
        }

        /// <summary>
        /// Posts the edited entity to the API or passes it to the local EditRepackagingReason, and
        /// returns the string result.
        /// </summary>
        public async Task<string> EditRepackReason(RepackReasonEntity repackReasonEntity)
        {
            string taskResult;
            if (SharedConstants.IsApiAvail)
            {
                var route = $"RepackRason/EditRepackReason";
                taskResult = await ServiceManager<RepackReasonEntity>.PostResponseAsync(route, repackReasonEntity);
            }
            else
            {
                taskResult = _repackReasonService.EditRepackagingReason(repackReasonEntity);
            }
            return taskResult;
        }

        /// <summary>
        /// The reason code becomes the last route segment; for example "DMG" gives
        /// "RepackRason/DeleteRepackReason/DMG".
        /// </summary>
        public async Task<string> DeleteRepackReason(string repackReasonCode)
        {
            string taskResult;
            if (SharedConstants.IsApiAvail)
            {
                var route = $"RepackRason/DeleteRepackReason/{repackReasonCode}";
                taskResult = await ServiceManager<RepackReasonEntity>.DeleteResponseAsync(route);
            }
            else
            {
                // ToString turns the local delete result into the string the API branch returns.
                taskResult = _repackReasonService.DeleteRepackReason(repackReasonCode).ToString();
            }
            return taskResult;
        }
    }
}
