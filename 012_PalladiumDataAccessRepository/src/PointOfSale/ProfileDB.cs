/*
 * Reads and writes point-of-sale profiles, their items and their images, choosing on each call
 * between a remote API and a local service. Each method checks SharedConstants.IsApiAvail when it
 * runs. When the flag is true it builds a route under "Profile/" and calls the matching
 * ServiceManager helper; otherwise it calls the ProfileService created in the constructor. The
 * flag is read afresh on every call, so a change to it affects the next call. Exceptions from
 * either path are caught and rethrown unchanged.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.PointOfSale;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities.PointOfSale;

namespace Palladium.DataAccess.Repository.PointOfSale
{
    /// <summary>
    /// Retrieve profiles from database from ProfileService.
    /// </summary>
    public class ProfileDB
    {
        /// <summary>
        /// Used only on the local path, although it is constructed even when the API is in use.
        /// </summary>
        readonly ProfileService _profileService;

        /// <summary>
        /// Initial.
        /// </summary>
        public ProfileDB()
        {
            _profileService = new ProfileService();
        }

        /// <summary>
        /// Get all Profile
        /// </summary>
        /// <returns>Returns all Profile.</returns>

        public async Task<IEnumerable<ProfileEntity>> GetProfile()
        {
            try
            {
                // ToList enumerates the service result immediately, so any failure while reading
                // surfaces inside this try block rather than later, when the caller iterates.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<ProfileEntity>.GetResponseAsync("Profile/GetProfiles")
                    : _profileService.GetProfiles().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }




        /// <summary>
        /// Get all ProfileItemEntity by Profile id.
        /// </summary>
        /// <param name="profileId">Profile id.</param>
        /// <returns>Return all ProfileItemEntity for the Profile category.</returns>
        public async Task<IEnumerable<ProfileItemEntity>> GetProfileItems(int profileId)
        {
            try
            {
                // The id is appended as a route segment; for profileId 12 the request path is
                // "Profile/GetProfileItems/12".
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<ProfileItemEntity>.GetResponseAsync("Profile/GetProfileItems/" + profileId)
                    : _profileService.GetProfileItems(profileId).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get all Profile Images by Profile id.
        /// </summary>
        /// <param name="profileId">Profile id.</param>
        /// <returns>Return all ProfileImgEntity for the Profile category.</returns>
        public async Task<IEnumerable<ProfileImgEntity>> GetProfileMenuImgs(int profileId)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<ProfileImgEntity>.GetResponseAsync("Profile/GetProfileMenuImgs/" + profileId)
                    : _profileService.GetProfileMenuImgs(profileId).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Exist ProfileId by InDrawer
        /// </summary>
        public async Task<bool> IsPOSProfileUseInDrawer(int profileId)
        {
            try
            {
                // Route example: profileId 3 gives "Profile/IsPOSProfileUseInDrawer/3". The local
                // path returns the service's bool synchronously inside the async method.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.GetResponseResultBoolAsync("Profile/IsPOSProfileUseInDrawer/" + profileId)
                    : _profileService.IsPOSProfileUseInDrawer(profileId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Add Profile.
        /// </summary>
        /// <param name="profileEntity">ProfileEntity.</param>
        /// <param name="profileItemEntities">List of ProfileItemEntity.</param>
        /// <returns>Returns Insert result string.</returns>
        public async Task<string> AddProfile(ProfileEntity profileEntity, List<ProfileItemEntity> profileItemEntities)
        {
            try
            {
                // The profile and its items are packed in this order into one ArrayList so that
                // both travel in a single POST body. The local path takes them as separate
                // arguments and never uses para.
                var para = new ArrayList { profileEntity, profileItemEntities };
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsync<ArrayList>("Profile/AddProfiles", para)
                    : _profileService.AddProfile(profileEntity, profileItemEntities);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get  ItemImage By PartName.
        /// </summary>
        /// <returns>Returns item image.</returns>
        public byte[] GetItemImageByPartName(string partName)
        {
            try
            {
                // Synchronous: in API mode the caller's thread waits on GetSingleResponse, so a
                // call from a UI thread blocks until the reply arrives.
                return SharedConstants.IsApiAvail
                    ? ServiceManager<byte[]>.GetSingleResponse("Profile/GetItemImageByPartName/" + partName)
                    : _profileService.GetItemImageByPartName(partName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same dispatch as GetItemImageByPartName, but keyed by profile id; the image bytes are
        /// returned as received, with no check here.
        /// </summary>
        public byte[] GetProfileImageByProfileId(int profileId)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? ServiceManager<byte[]>.GetSingleResponse("Profile/GetProfileImageByProfileId/" + profileId)
                    : _profileService.GetProfileImageByProfileId(profileId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public string GetItemDescriptionByPartName(string partName)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? ServiceManager<string>.GetSingleResponse("Profile/GetItemDescriptionByPartName/" + partName)
                    : _profileService.GetItemDescriptionByPartName(partName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delete Profile
        /// </summary>
        public async Task<string> DeleteProfile(int ProfileId)
        {
            try
            {
                // The returned string is whatever either path produced; this method does not
                // interpret it.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.DeleteResponseAsync("Profile/DeleteProfiles/" + ProfileId)
                    : _profileService.DeleteProfiles(ProfileId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #region Profile

        /// <summary>
        /// Set default Profile by Profile Id
        /// </summary>
        public async Task<string> DefaultProfileSet(int ProfileId)
        {
            try
            {
                // In API mode profile 7 gives the route "Profile/DefaultProfileEntity/7"; the
                // local path calls DefaultProfileSet with the same id.
                return SharedConstants.IsApiAvail
                   ? await ServiceManager<string>.GetResponseResultStringAsync("Profile/DefaultProfileEntity/" + ProfileId)
                   : _profileService.DefaultProfileSet(ProfileId);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
