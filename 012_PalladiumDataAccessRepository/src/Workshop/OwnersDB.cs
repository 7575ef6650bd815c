/*
 * Wraps the owner maintenance calls and the country lookups used alongside them. The owner methods
 * (full list, paged list, count, delete, add or update) are synchronous and always call the
 * OwnersService made in the constructor, with no API branch. The two country methods are async and
 * switch on Common.SharedConstants.IsApiAvail, choosing between a ServiceManager GET and the same
 * service.
 */
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Workshop
{
    public class OwnersDB
    {
        /// <summary>
        /// This field is shared by every method in the class; it is assigned once in the
        /// constructor and never replaced.
        /// </summary>
        private BusinessService.Workshop.OwnersService _ownersService;

        /// <summary>
        /// Initializing service while calling the class object
        /// </summary>
        public OwnersDB()
        {
            _ownersService = new BusinessService.Workshop.OwnersService();
        }
        /// <summary>
        /// Get all owners
        /// </summary>   
        public IEnumerable<OwnerEntity> GetAllOwners()
        {
            try
            {
                return _ownersService.GetAllOwners();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Owners List
        /// </summary>   
        public IEnumerable<OwnerEntity> GetOwnersList(int PageSize, int PageIndex, string SearchText)
        {
            try
            {
                // PageSize, PageIndex and SearchText are handed over unchanged; no range check is
                // made here.
                return _ownersService.GetOwnersList(PageSize, PageIndex, SearchText);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Owners list count
        /// </summary>   
        public int GetOwnersListCount(string SearchText)
        {
            try
            {
                // This takes only the search text, so a caller must pass the same text given to
                // GetOwnersList for the count to match that list.
                return _ownersService.GetOwnersListCount(SearchText);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delete Owner Account Info
        /// </summary>   
        public void DeleteOwner(string ownername)
        {
            try
            {
                // The owner is identified by name alone; no entity or id is passed.
                _ownersService.DeleteOwner(ownername);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get country list
        /// </summary>   
        public async Task<IEnumerable<CountryEntity>> GetCountryList()
        {
            try
            {
                IEnumerable<CountryEntity> countryEntities;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // A plain GET with no arguments; the whole country list comes back as one
                    // sequence.
                    countryEntities = await ServiceManager<CountryEntity>.GetResponseAsync("SalesPersons/GetCountryList");
                }
                else
                {
                    // ToList enumerates the service result at once. Any deferred query therefore
                    // runs inside this try block instead of later at the caller.
                    countryEntities = _ownersService.GetCountryList().ToList();
                }
                return countryEntities;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get country code
        /// </summary>   
        public async Task<string> GetCountryCode(string CountryDisplayName)
        {
            try
            {
                string code;
                if (Common.SharedConstants.IsApiAvail)
                {
                    // CountryDisplayName is joined directly as the last path segment of the route,
                    // and the response body is read as a single string.
                    code = await ServiceManager<string>.GetResponseString("SalesPersons/GetCountryCode/" + CountryDisplayName);
                }
                else
                {
                    code = _ownersService.GetCountryCode(CountryDisplayName);
                }
                return code;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Add or Update Owner
        /// </summary>   
        public void AddUpdateOwners(OwnerEntity owner, bool isEdit,string oldOwnername)
        {
            try
            {
                // The service receives the entity, the edit flag and the previous owner name
                // together. When a name changes, the old and new names both reach it in one call.
                _ownersService.AddUpdateOwners(owner, isEdit, oldOwnername);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
