/*
 * Serves user administration data to the rest of the program: user records, departments, sales
 * persons, GL segments and account security, BI tree access, login history and statistics, plus
 * saving, editing and deleting users. Every method follows one pattern: it reads
 * SharedConstants.IsApiAvail, then either calls a ServiceManager endpoint under the User or Common
 * route or calls the matching method on the UserService in _userService. Reads return entity
 * collections or single values, and writes return a string from whichever path ran. The class
 * keeps no state beyond that service instance.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Common;
using Palladium.Common.Helpers;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class UserDB
    {
        /// <summary>
        /// Created in the constructor for every instance, even when all calls go to the API; only
        /// the local branches touch it.
        /// </summary>
        private readonly UserService _userService;

        public UserDB()
        {
            _userService = new UserService();
        }
        public async Task<IEnumerable<UserEntity>> GetAllUsersList()
        {
            try
            {
                IEnumerable<UserEntity> data;
                // ToList forces the local query to run now, so the list handed back is complete
                // and enumeration errors are raised within this try.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<UserEntity>.GetResponseAsync("User/GetAllUsersList");

                else
                    data = _userService.GetAllUsersList().ToList();

                return data;
            }
            catch (Exception ex)
            {
                // Rethrows to the caller; a failed API call is not retried against the local
                // service, and the flag is not changed.
                throw ex;
            }
        }

        public async Task<UserEntity> GetUserDataByUserName(string userName)
        {
            try
            {
                UserEntity data;
                // The user name is appended to the route as a path segment, so "admin" gives
                // "User/GetUserDataByUserName/admin". The local path uses the ADO variant of the
                // lookup instead.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<UserEntity>.GetSingleResponseAsync("User/GetUserDataByUserName/" + userName);

                else
                    data = _userService.GetUserDataByUserNameADO(userName);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<IEnumerable<string>> GetSalesPersonsList()
        {
            try
            {
                IEnumerable<string> data;
                // Sales persons come back as plain strings on both paths, so the API reply is
                // typed as string rather than an entity.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetResponseAsync("User/GetSalesPersonsList");

                else
                    data = _userService.GetSalesPersonsList().ToList();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }



        public async Task<IEnumerable<DepartmentsEntity>> GetDepartmentList()
        {
            try
            {
                IEnumerable<DepartmentsEntity> data;
                // The remote route and the local method both fetch only active departments,
                // although the method name does not say so.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<DepartmentsEntity>.GetResponseAsync("User/GetAllActiveDepartments");

                else
                    data = _userService.GetAllActiveDepartments().ToList();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<SegmentAccountEntity>> GetGLSecurityAccountsList()
        {
            try
            {
                IEnumerable<SegmentAccountEntity> data;
                // GL security accounts are listed without any user filter here; the secured GL
                // numbers for one user come from GetSecuredAccountsGLNumber.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<SegmentAccountEntity>.GetResponseAsync("User/GetGLSecurityAccountsList");

                else
                    data = _userService.GetGLSecurityAccountsList().ToList();

                return data;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<IEnumerable<DefaultLocationEntity>> GetDefaultLocationList(string username)
        {
            try
            {
                // For username-based reads, the name is posted inside a one-element list and the
                // reply is read as a collection through PostResponseAsyncEntity, rather than being
                // placed in the URL.
                ArrayList parameters = new ArrayList { username };
                IEnumerable<DefaultLocationEntity> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<DefaultLocationEntity>.PostResponseAsyncEntity("User/GetDefaultLocationList", parameters);
                else
                    data = _userService.GetDefaultLocationList(username).ToList();

                return data;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetSecuredAccountsGLNumber(string username)
        {
            try
            {
                // Only the GL numbers, as strings, are returned for the given user; the name
                // travels the same way as in GetDefaultLocationList.
                ArrayList parameters = new ArrayList { username };
                IEnumerable<string> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.PostResponseAsyncEntity("User/GetSecuredAccountsGLNumber", parameters);
                else
                    data = _userService.GetSecuredAccountsGLNumber(username).ToList();

                return data;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<IEnumerable<DBHistEntity>> GetUserLoginHistory(string username)
        {
            try
            {
                // The username is the only filter sent on either path; no date range is part of
                // this call.
                ArrayList parameters = new ArrayList { username };
                IEnumerable<DBHistEntity> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<DBHistEntity>.PostResponseAsyncEntity("User/GetUserLoginHistory", parameters);
                else
                    data = _userService.GetUserLoginHistory(username).ToList();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }




        public async Task<IEnumerable<GLSegmentSetupEntity>> GetSegmentCodes(int segmentID)
        {

            try
            {
                // The numeric segment id is posted as the list's only element, while the local
                // call takes the int directly.
                ArrayList parameters = new ArrayList { segmentID };
                IEnumerable<GLSegmentSetupEntity> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<GLSegmentSetupEntity>.PostResponseAsyncEntity("User/GetSegmentCodes", parameters);
                else
                    data = _userService.GetSegmentCodes(segmentID).ToList();

                return data;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<IEnumerable<UserStatasticsEntity>> GetUserStatastics(DateTime start, DateTime end, string username)
        {
            try
            {
                // Order matters here: start, end, then username, matching the argument order of
                // the local call.
                ArrayList parameters = new ArrayList();
                // Only the API path gets dates converted by ConvertToUniversalDateFormat; the
                // local service receives the original DateTime values for start and end.
                parameters.Add(CommonFunctions.ConvertToUniversalDateFormat(start));
                parameters.Add(CommonFunctions.ConvertToUniversalDateFormat(end));
                parameters.Add(username);
                IEnumerable<UserStatasticsEntity> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<UserStatasticsEntity>.PostResponseAsyncEntity("User/GetUserStatastics", parameters);
                else
                    data = _userService.GetUserStatastics(start, end, username).ToList();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<GLSegmentFormatSetupEntity>> GetSegmentsList()
        {
            try
            {
                IEnumerable<GLSegmentFormatSetupEntity> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<GLSegmentFormatSetupEntity>.GetResponseAsync("User/GetSegmentsList");

                else
                    data = _userService.GetSegmentsList().ToList();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TreeViewEntity>> GetBITreeView(string username)
        {
            try
            {
                // The BI tree is read for one user, posted like the other username-based reads;
                // SaveBIAccessRights writes a collection of the same TreeViewEntity type back.
                ArrayList parameters = new ArrayList { username };
                IEnumerable<TreeViewEntity> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<TreeViewEntity>.PostResponseAsyncEntity("User/GetBITreeView", parameters);
                else
                    data = _userService.GetBITreeView(username).ToList();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<TreeViewEntity>> GetTreeViewDisplayData()
        {
            try
            {
                // The local result is returned without ToList, so whatever enumerable the service
                // produces reaches the caller as it is, and it may still be evaluated lazily.
                IEnumerable<TreeViewEntity> data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<TreeViewEntity>.GetResponseAsync("User/GetTreeViewDisplayData");

                else
                    data = _userService.GetTreeViewDisplayData();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SaveUserDetails(UserEntity userEntity)
        {
            try
            {
                string data;
                // The entity itself is the posted object, not wrapped in an ArrayList as it is for
                // the collection-based saves below.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<UserEntity>.PostResponseAsync("User/SaveUserDetails", userEntity);

                else
                    data = _userService.SaveUserDetails(userEntity);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> EditUserDetails(UserEntity userEntity)
        {
            try
            {
                string data;
                // Edit has the same shape as save: the full entity is posted to its own route, or
                // passed straight to the service.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<UserEntity>.PostResponseAsync("User/EditUserDetails", userEntity);

                else
                    data = _userService.EditUserDetails(userEntity);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SaveBIAccessRights(ObservableCollection<TreeViewEntity> biAccessRights, string username)
        {

            try
            {
                // The collection comes first, then the username; the local call receives the same
                // two values as separate arguments.
                ArrayList parameters = new ArrayList { biAccessRights, username};
                string data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<ArrayList>.PostResponseAsync("User/SaveBIAccessRights", parameters);

                else
                    data = _userService.SaveBIAccessRights(biAccessRights, username);

                return data;
            }
            catch (Exception ex)
            {

                throw ex;
            }


        }

        public async Task<string> SaveAccountsSec(ObservableCollection<SegmentAccountEntity> segmentAccountSec, string username)
        {

            try
            {
                // Uses the same two-element layout as SaveBIAccessRights: the account collection,
                // then the username.
                ArrayList parameters = new ArrayList { segmentAccountSec, username };
                string data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<ArrayList>.PostResponseAsync("User/SaveAccountsSec", parameters);

                else
                    data = _userService.SaveAccountsSec(segmentAccountSec, username);

                return data;
            }
            catch (Exception ex)
            {

                throw ex;
            }


        }

        public async Task<string> DeleteAccountsSec(string username)
        {

            try
            {
                // Deleting account security needs only the username, which travels as the list's
                // single element.
                ArrayList parameters = new ArrayList { username };
                string data;
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<ArrayList>.PostResponseAsync("User/DeleteAccountsSec", parameters);

                else
                    data = _userService.DeleteAccountsSec(username);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteUser(string username)
        {
            try
            {
                string data;
                // The remote delete puts the username in the route, as in "User/DeleteUser/admin".
                // The local branch turns the service's return value into text with ToString, so
                // both paths yield a string.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<UserEntity>.DeleteResponseAsync("User/DeleteUser/" + username);
                else
                    data = _userService.DeleteUser(username).ToString();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SaveUsersDoc(UserEntity userEntity)
        {
            try
            {
                string data;
                // The whole UserEntity is posted, as in SaveUserDetails.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<UserEntity>.PostResponseAsync("User/SaveUsersDoc", userEntity);

                else
                    data = _userService.SaveUsersDoc(userEntity);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetLocationName()
        {
            try
            {
                string data;
                // GetSingleResponseAsync reads one value rather than a collection. The local path
                // uses the ADO lookup, and neither side takes any argument.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetSingleResponseAsync("User/GetLocationName");

                else
                    data = _userService.GetLocationNameADO();

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> UpdateUserEditData(UserEntity userEntity)
        {
            try
            {
                string data;
                // A third write that posts the whole entity, on its own route; the returned string
                // comes from whichever path ran.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<UserEntity>.PostResponseAsync("User/UpdateUserEditData", userEntity);

                else
                    data = _userService.UpdateUserEditData(userEntity);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetVendorDescription(string VendorName)
        {
            try
            {
                string data;
                // Goes to the Common route rather than User, with the vendor name appended as a
                // path segment, the same way user names are in GetUserDataByUserName.
                if (SharedConstants.IsApiAvail)
                    data = await ServiceManager<string>.GetSingleResponseAsync("Common/GetVendorDescription/" +VendorName);

                else
                    data = _userService.GetVendorDescription(VendorName);

                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
