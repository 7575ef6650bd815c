/*
 * Gives the bulletin screens one entry point for company bulletins, their notifications and the
 * users they reach. Each public method reads SharedConstants.IsApiAvail when it is called. When
 * the flag is true, the method builds a CompanyBulletins route, adds any id or name as path
 * segments, and awaits a ServiceManager helper. When it is false, the method calls the matching
 * operation on the CompanyBulletinsService created in the constructor. Exceptions from either path
 * are rethrown to the caller.
 */
using Palladium.BusinessService.Home;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;



namespace Palladium.DataAccess.Repository.Home
{
    public class CompanyBulletinsDB
    {
        #region DECLARATION
        /// <summary>
        /// Apart from this service reference the class keeps no state, and each new instance builds
        /// its own CompanyBulletinsService.
        /// </summary>
        private CompanyBulletinsService companyBulletinsService;
        #endregion

        #region CONSTRUCTOR
        public CompanyBulletinsDB()
        {
            companyBulletinsService = new CompanyBulletinsService();
        }
        #endregion

        #region Public Methods
        /// <summary>
        /// Deletes by id: on the API path the id is appended to the route, so 42 becomes
        /// CompanyBulletins/DeleteBulletin/42, and the string reply comes back unchanged.
        /// </summary>
        public async Task<string> DeleteBulletin(long bulletinID)
        {
            try
            {
                // The flag is read on each call rather than stored here, so flipping it between
                // calls moves later calls to the other source. The offline call is synchronous, so
                // on that path the returned task is already complete.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseString("CompanyBulletins/DeleteBulletin/" + bulletinID);
                else
                    return companyBulletinsService.DeleteBulletin(bulletinID);

            }
            catch (Exception ex)
            {
                // Rethrows whatever either branch raised, so callers see the original exception
                // type. Nothing is logged or translated here.
                throw ex;
            }
        }

        /// <summary>
        /// Posts the entity as the request body to SaveBulletin. Offline, the same object goes to
        /// the service, and the string result from either path is passed back as is.
        /// </summary>
        public async Task<string> SaveBulletin(CompanyBulletinsEntity bullatinRtf)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("CompanyBulletins/SaveBulletin", bullatinRtf);
                else
                    return companyBulletinsService.SaveBulletin(bullatinRtf);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same shape as SaveBulletin, differing only in the UpdateBulletin route and service
        /// method.
        /// </summary>
        public async Task<string> UpdateBulletin(CompanyBulletinsEntity bullatinRtf)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("CompanyBulletins/UpdateBulletin", bullatinRtf);
                else
                    return companyBulletinsService.UpdateBulletin(bullatinRtf);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Takes no key, since the route has nothing after GetBulletin, so which bulletin text
        /// comes back is decided by the API or the service.
        /// </summary>
        public async Task<string> GetBulletin()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.GetResponseString("CompanyBulletins/GetBulletin");
                else
                    return companyBulletinsService.GetBulletin();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Both flags become path segments through bool.ToString, and the owner name is appended
        /// unchanged. For example, isInactive true, isAdmin false and owner1 give
        /// CompanyBulletins/GetBulletinList/True/False/owner1.
        /// </summary>
        public async Task<IEnumerable<CompanyBulletinsEntity>> GetBulletinList(bool isInactive, bool isAdmin, string ownerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CompanyBulletinsEntity>.GetResponseAsync("CompanyBulletins/GetBulletinList/" + isInactive.ToString() + "/" + isAdmin.ToString() + "/" + ownerName);
                else
                    return companyBulletinsService.GetBulletinList(isInactive, isAdmin, ownerName);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CompanyBulletinsEntity>> GetNotificationListByUser(string ownerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CompanyBulletinsEntity>.GetResponseAsync("CompanyBulletins/GetNotificationListByUser/" + ownerName);
                else
                    return companyBulletinsService.GetNotificationListByUser(ownerName);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The API route is GetCompanyBulletinUserList, not GetUserList, so renaming either side
        /// needs the other kept in step.
        /// </summary>
        public async Task<IEnumerable<UserEntity>> GetUserList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<UserEntity>.GetResponseAsync("CompanyBulletins/GetCompanyBulletinUserList");
                else
                    return companyBulletinsService.GetUserList();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns the users linked to one bulletin, with the long id appended in decimal form.
        /// </summary>
        public async Task<IEnumerable<UserEntity>> GetBulletinUserByID(long bulletinId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<UserEntity>.GetResponseAsync("CompanyBulletins/GetBulletinUserByID/" + bulletinId);
                else
                    return companyBulletinsService.GetBulletinUserByID(bulletinId);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Offline, this calls GetNotificationByUserADO rather than a method named after the route,
        /// so the two branches reach differently named operations.
        /// </summary>
        public async Task<IEnumerable<CompanyBulletinsEntity>> GetNotificationByUser(string userName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CompanyBulletinsEntity>.GetResponseAsync("CompanyBulletins/GetNotificationByUser/" + userName);
                else
                    return companyBulletinsService.GetNotificationByUserADO(userName);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns per-user notification entries for one bulletin, typed as
        /// CompanyBulletinsNotificationsEntity rather than UserEntity.
        /// </summary>
        public async Task<IEnumerable<CompanyBulletinsNotificationsEntity>> GetBulletinReadUnreadUserList(long bulletinId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CompanyBulletinsNotificationsEntity>.GetResponseAsync("CompanyBulletins/GetBulletinReadUnreadUserList/" + bulletinId);
                else
                    return companyBulletinsService.GetBulletinReadUnreadUserList(bulletinId);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdateNotificationDetails(CompanyBulletinsNotificationsEntity companyBulletinsNotificationsEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("CompanyBulletins/UpdateNotificationDetails", companyBulletinsNotificationsEntity);
                else
                    return companyBulletinsService.UpdateNotificationDetails(companyBulletinsNotificationsEntity);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Takes a CRMActivityEntity rather than a bulletin entity, yet still goes through the
        /// CompanyBulletins route and service.
        /// </summary>
        public async Task<string> UpdateActivityNotificationDetails(CRMActivityEntity cRMActivityNotificationEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<string>.PostResponseAsync("CompanyBulletins/UpdateActivityNotificationDetails", cRMActivityNotificationEntity);
                else
                    return companyBulletinsService.UpdateActivityNotificationDetails(cRMActivityNotificationEntity);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The activity group name is the last route segment. An empty or null name leaves the
        /// route ending in a slash.
        /// </summary>
        public async Task<IEnumerable<UserEntity>> GetCRMGroupUserList(string activityGroupName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<UserEntity>.GetResponseAsync("CompanyBulletins/GetCRMGroupUserList/" + activityGroupName);
                else
                    return companyBulletinsService.GetCRMGroupUserList(activityGroupName);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
