/*
 * Backs inventory-location maintenance: listing locations, reading the allowed and no-access user
 * lists for a location, saving a location, building a message from a no-access list, deleting a
 * location and marking one as the default. Each method checks SharedConstants.IsApiAvail when it
 * runs. It then calls either the web API through ServiceManager or the local InvLocationsService.
 * Delete and default-change return an int from both paths, while save and message calls return
 * strings. Location names are passed as the last segment of the API routes.
 */
using Palladium.BusinessService.Inventory;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Entities.CommonEntity;
using System.Collections.Generic;
using System.Collections;

namespace Palladium.DataAccess.Repository.Inventory
{
    public class InvLocationsDB
    {
        /// <summary>
        /// Created once in the constructor and used only when the API flag is off.
        /// </summary>
        private readonly InvLocationsService _invLocationsService;

        public InvLocationsDB() //Constructor
        {
            _invLocationsService = new InvLocationsService();
        }

        //Display Inventory Locations
        public async Task<IEnumerable<InventoryLocationEntity>> GetInvLocations()
        {
            try
            {
                IEnumerable<InventoryLocationEntity> invLocationEntity;
                if (SharedConstants.IsApiAvail)
                {
                    invLocationEntity = await ServiceManager<InventoryLocationEntity>.GetResponseAsync(@"InvLocations/GetInvLocations");
                }
                else
                {
                    invLocationEntity = _invLocationsService.GetInvLocations().ToList();
                }
                return invLocationEntity;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Display Allowed users
        public async Task<IEnumerable<string>> GetAllowedUsers(string _textInvLocationName)
        {
            try
            {
                  IEnumerable<string> data;
                  if (SharedConstants.IsApiAvail)
                  {
                      // The location name is appended directly as the last route segment; the
                      // no-access query below builds its route the same way.
                      data = await ServiceManager<string>.GetResponseAsync(@"InvLocations/GetAllowedUsers/" + _textInvLocationName);
                  }
                  else
                  {
                      // ToList copies the service result, so the caller gets a list on either
                      // path.
                      data = _invLocationsService.GetAllowedUsers(_textInvLocationName).ToList();
                  }
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Display NoAccess users
        public async Task<IEnumerable<string>> GetNoAccessUsers(string _textInvLocationName)
        {
            try
            {
                IEnumerable<string> data;
                if (SharedConstants.IsApiAvail)
                {
                    data = await ServiceManager<string>.GetResponseAsync(@"InvLocations/GetNoAccessUsers/" + _textInvLocationName);
                }
                else
                {
                    data = _invLocationsService.GetNoAccessUsers(_textInvLocationName).ToList();
                }
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Add or update Inventory Location
        public async Task<string> AddUpdateInvLocation(InvLocationHelper invLocationHelperData)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the whole helper object; the local path hands the same object to the
                    // service, so both paths see identical input.
                    status = await ServiceManager<InvLocationHelper>.PostResponseAsync<InvLocationHelper>(@"InvLocations/AddUpdateInvLocation", invLocationHelperData);
                }
                else
                {
                    status = _invLocationsService.AddUpdateInvLocation(invLocationHelperData);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sends the no-access user list and the location name, and returns the message text that
        /// the chosen path builds from them.
        /// </summary>
        public async Task<string> GetStrMsg(IEnumerable<string> NoAccessUserList, string textInvLocationName)
        {
            try
            {
                // Element 0 is the user list and element 1 the location name, matching the
                // argument order of the local call.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(NoAccessUserList);
                arrayList.Add(textInvLocationName);
                string msgGetter;
                if (SharedConstants.IsApiAvail)
                {
                    msgGetter = await ServiceManager<ArrayList>.PostResponseAsync<ArrayList>(@"InvLocations/GetStrMsg", arrayList);
                }
                else
                {
                    msgGetter = _invLocationsService.GetStrMsg(NoAccessUserList, textInvLocationName);
                }
                return msgGetter;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Delete location
        public async Task<int> DeleteLocation(string invLocationName)
        {
            try
            {
                int status;
                if (SharedConstants.IsApiAvail)
                {
                    // Deletion on the API path uses GetResponseResultIntAsync rather than
                    // DeleteResponseAsync, so the result comes back as an int.
                    status = await ServiceManager<InventoryLocationEntity>.GetResponseResultIntAsync(@"InvLocations/DeleteLocation/" + invLocationName);
                 
                }
                else
                {
                    // The local service also returns an int, so callers read one status type
                    // whichever path ran.
                    status = _invLocationsService.DeleteLocation(invLocationName);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Use this location as default
        public async Task<int> DefaultLocationChange(string invLocationName)
        {
            try
            {
                int status;
                if (SharedConstants.IsApiAvail)
                {
                    // Uses the same int-returning call as DeleteLocation, with the location name
                    // as the last route segment.
                    status = await ServiceManager<InventoryLocationEntity>.GetResponseResultIntAsync(@"InvLocations/DefaultLocationChange/" + invLocationName);
                }
                else
                {
                    status = _invLocationsService.DefaultLocationChange(invLocationName);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
