/*
 * Lists, adds, edits and deletes authorization reasons. Each method chooses per call, from
 * SharedConstants.IsApiAvail, between a remote request through ServiceManager on an
 * "AuthorizationReason/..." route and a direct call on the AuthorizationReasonService made in the
 * constructor. Both branches yield the same types, an entity sequence for the list and a string
 * for each change, so callers need not know which path ran.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class AuthorizationReasonDB
    {
        /// <summary>
        /// Used only on the local path; the remote branches never touch it.
        /// </summary>
        private readonly AuthorizationReasonService _authorizationReasonService;

        public AuthorizationReasonDB()
        {
            _authorizationReasonService = new AuthorizationReasonService();
        }

        public async Task<IEnumerable<AuthorizationReasonEntity>> GetAuthorizationReasonList()
        {
            IEnumerable<AuthorizationReasonEntity> result;

            if (SharedConstants.IsApiAvail)
                result = await ServiceManager<AuthorizationReasonEntity>.GetResponseAsync("AuthorizationReason/GetAllAuthorizationReasons");
            else
                result = _authorizationReasonService.GetAllAuthorizationReasons().ToList();

            return result;
        }

        /// <summary>
        /// There is no try/catch here, so exceptions from either path propagate directly to the
        /// caller.
        /// </summary>
        public async Task<string> AddAuthorizationReason(AuthorizationReasonEntity authorizationReasonEntity)
        {
            string result;

            if (SharedConstants.IsApiAvail)
                result = await ServiceManager<AuthorizationReasonEntity>.PostResponseAsync(
                    "AuthorizationReason/AddAuthorizationReason", authorizationReasonEntity);
            else
                result = _authorizationReasonService.AddAuthorizationReason(authorizationReasonEntity);

            return result;
        }

        public async Task<string> EditAuthorizationReason(AuthorizationReasonEntity authorizationReasonEntity)
        {
            string result;

            if (SharedConstants.IsApiAvail)
                result = await ServiceManager<AuthorizationReasonEntity>.PostResponseAsync(
                    "AuthorizationReason/EditAuthorizationReason", authorizationReasonEntity);
            else
                result = _authorizationReasonService.EditAuthorizationReason(authorizationReasonEntity);

            return result;
        }

        public async Task<string> DeleteAuthorizationReason(string authorizationReasonCode)
        {
            string result;

            if (SharedConstants.IsApiAvail)
                result = await ServiceManager<AuthorizationReasonEntity>.DeleteResponseAsync(
                    "AuthorizationReason/DeleteAuthorizationReason/" + authorizationReasonCode);
            else
                result = _authorizationReasonService.DeleteAuthorizationReason(authorizationReasonCode).ToString();


            return result;
        }
    }
}
