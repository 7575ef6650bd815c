/*
 * Gives drawer-group maintenance screens one entry point to list, read, create, update and delete
 * drawer groups and their security rows, and to fetch users and assigned drawers. Each method
 * reads SharedConstants.IsApiAvail per call. When it is true, the method awaits a ServiceManager
 * helper on a "POSDrawerGroups/..." route, with the user list as the exception; when it is false,
 * it calls the same-named method on the POSDrawerGroupsService field. Reads append the drawer
 * group name or user name as a single path segment, while writes wrap their argument in a
 * one-element ArrayList and post it. Exceptions from either path are caught and thrown again to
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
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.PointOfSale
{
    public class POSDrawerGroupsDB
    {
        /// <summary>
        /// Built in the constructor for every instance and used only when the API flag is false.
        /// </summary>
        private readonly POSDrawerGroupsService _pOSDrawerGroupsService = null;

        #region Constructor
        public POSDrawerGroupsDB()
        {
            _pOSDrawerGroupsService = new POSDrawerGroupsService();
        }
        #endregion Constructor


        public async Task<IEnumerable<POSDrawerGroupEntity>> GetAllDrawerGroups(string userName)
        {
            try
            {
                IEnumerable<POSDrawerGroupEntity> posDrawerGroupEntities;
                if (SharedConstants.IsApiAvail)
                {
                    posDrawerGroupEntities = await ServiceManager<POSDrawerGroupEntity>.GetResponseAsync("POSDrawerGroups/GetAllDrawerGroups/" + userName);
                }
                else
                {
                    // The local result is copied into a List here, so the caller gets a
                    // materialized collection; GetAllDrawerGroupsSec and GetAssignedDrawerList
                    // return the service's enumerable without this copy.
                    posDrawerGroupEntities = _pOSDrawerGroupsService.GetAllDrawerGroups(userName).ToList();
                }
                return posDrawerGroupEntities;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<string>> GetUserList()
        {
            try
            {
                IEnumerable<string> list;
                if (SharedConstants.IsApiAvail)
                {
                    // This request goes to the "CustomerCategories/GetUserList" route, not a
                    // POSDrawerGroups one, while the local path asks POSDrawerGroupsService.
                    list = await ServiceManager<string>.GetResponseAsync("CustomerCategories/GetUserList");
                }
                else
                {
                    list = _pOSDrawerGroupsService.GetUserList().ToList();
                }
                return list;
            }
            catch (Exception ex)
            {
                throw (ex);
            }
        }

        public async Task<string> DeleteDrawerGroup(string drawerGroup)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The reply is read as a plain string, and the local service's string is
                    // returned the same way, so both paths give callers one status value.
                    result = await ServiceManager<string>.GetResponseResultStringAsync("POSDrawerGroups/DeleteDrawerGroup/" + drawerGroup);
                }
                else
                {
                    result = _pOSDrawerGroupsService.DeleteDrawerGroup(drawerGroup);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> DeleteDrawerGroupSec(string drawerGroup)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Removes through the ...Sec route, separate from DeleteDrawerGroup; this
                    // class never calls one delete from the other, so callers choose which to
                    // issue and in what order.
                    result = await ServiceManager<string>.GetResponseResultStringAsync("POSDrawerGroups/DeleteDrawerGroupSec/" + drawerGroup);
                }
                else
                {
                    result = _pOSDrawerGroupsService.DeleteDrawerGroupSec(drawerGroup);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> InsertDrawerGroup(POSDrawerGroupEntity pOSDrawerGroupEntity)
        {
            try
            {
                // The entity is posted as the single element of an ArrayList; UpdateDrawerGroup
                // and InsertToDrawerGroupSec build the payload the same way, while the local
                // branch receives the entity itself.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(pOSDrawerGroupEntity);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("POSDrawerGroups/InsertDrawerGroup", arrayList);
                }
                else
                {
                    result = _pOSDrawerGroupsService.InsertDrawerGroup(pOSDrawerGroupEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw (ex);
            }
        }

        public async Task<string> UpdateDrawerGroup(POSDrawerGroupEntity pOSDrawerGroupEntity)
        {
            try
            {
                ArrayList arrayList = new ArrayList();
                arrayList.Add(pOSDrawerGroupEntity);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The update posts to its own route with the same one-element payload as the
                    // insert; the API's string reply is returned unchanged.
                    result = await ServiceManager<string>.PostResponseAsync("POSDrawerGroups/UpdateDrawerGroup", arrayList);
                }
                else
                {
                    result = _pOSDrawerGroupsService.UpdateDrawerGroup(pOSDrawerGroupEntity);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> InsertToDrawerGroupSec(IEnumerable<POSDrawerGroupSecEntity> pOSDrawerGroupSecEntities)
        {
            try
            {
                ArrayList arrayList = new ArrayList();
                // The whole collection is added as one element, not spread with AddRange, so the
                // posted list has one entry holding every security row; an empty collection still
                // gives a one-element list.
                arrayList.Add(pOSDrawerGroupSecEntities);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("POSDrawerGroups/InsertToDrawerGroupSec", arrayList);
                }
                else
                {
                    result = _pOSDrawerGroupsService.InsertToDrawerGroupSec(pOSDrawerGroupSecEntities);
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<POSDrawerGroupEntity> GetDrawerGroup(string drawerGroup)
        {
            try
            {
                POSDrawerGroupEntity pOSDrawerGroupEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // GetSingleResponseAsync is used here because one entity, not a collection, is
                    // expected for the named group.
                    pOSDrawerGroupEntity = await ServiceManager<POSDrawerGroupEntity>.GetSingleResponseAsync("POSDrawerGroups/GetDrawerGroup/" + drawerGroup);
                }
                else
                {
                    pOSDrawerGroupEntity = _pOSDrawerGroupsService.GetDrawerGroup(drawerGroup);
                }
                return pOSDrawerGroupEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<POSDrawerGroupSecEntity>> GetAllDrawerGroupsSec()
        {
            try
            {
                IEnumerable<POSDrawerGroupSecEntity> pOSDrawerGroupSecEntities;
                if (SharedConstants.IsApiAvail)
                {
                    // Takes no filter, so every security row the source returns comes back in one
                    // call.
                    pOSDrawerGroupSecEntities = await ServiceManager<POSDrawerGroupSecEntity>.GetResponseAsync("POSDrawerGroups/GetAllDrawerGroupsSec");
                }
                else
                {
                    pOSDrawerGroupSecEntities = _pOSDrawerGroupsService.GetAllDrawerGroupsSec();
                }
                return pOSDrawerGroupSecEntities;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<string>> GetrDrawerGroupUserNoAccessList(string drawerGroup)
        {
            try
            {
                IEnumerable<string> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<string>.GetResponseAsync("POSDrawerGroups/GetrDrawerGroupUserNoAccessList/" + drawerGroup);
                }
                else
                {
                    // As in GetAllDrawerGroups, the local list is materialized with ToList before
                    // it is returned.
                    list = _pOSDrawerGroupsService.GetrDrawerGroupUserNoAccessList(drawerGroup).ToList();
                }
                return list;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<POSDrawerEntity>> GetAssignedDrawerList(string drawerGroup)
        {
            try
            {
                IEnumerable<POSDrawerEntity> posDrawerEntities;
                if (SharedConstants.IsApiAvail)
                {
                    // drawerGroup is appended as the last route segment; the local service's
                    // result is returned as-is, without ToList.
                    posDrawerEntities = await ServiceManager<POSDrawerEntity>.GetResponseAsync("POSDrawerGroups/GetAssignedDrawerList/" + drawerGroup);
                }
                else
                {
                    posDrawerEntities = _pOSDrawerGroupsService.GetAssignedDrawerList(drawerGroup);
                }
                return posDrawerEntities;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
