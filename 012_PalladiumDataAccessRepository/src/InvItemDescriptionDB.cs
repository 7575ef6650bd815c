/*
 * Reads item description field data, with each call going either to a CompanyOptions API route
 * through ServiceManager or to the InvItemDescriptionService created with the repository. The
 * choice depends on SharedConstants.IsApiAvail at the moment of the call. Every read is a POST
 * whose body is a single string: the one argument, or an empty string when the method takes none.
 * The result of the chosen branch is returned unchanged, and failures are rethrown.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService.Inventory;


namespace Palladium.DataAccess.Repository 
{
    public class InvItemDescriptionDB
    {
        private readonly InvItemDescriptionService _invItemDescriptionService;

        /// <summary>
        /// Constructor
        /// </summary>
        public InvItemDescriptionDB()
        {
            // Each repository owns its own service instance, which is used only while the API flag
            // is off.
            _invItemDescriptionService = new InvItemDescriptionService();
        }

        /// <summary>
        /// Get Item Description Fields List For Item Description
        /// </summary>
        public async Task<IEnumerable<InvItemDescriptionEntity>> GetItemDescriptionFieldList(bool isEdit, string partnumber)
        {
            try
            {
                IEnumerable<InvItemDescriptionEntity> invItemDescriptionFieldListResult;
                if (SharedConstants.IsApiAvail)
                {
                    // Only partnumber is posted; isEdit reaches only the local service. In API
                    // mode the request therefore cannot vary with isEdit, so callers passing
                    // different isEdit values get the same request.
                    invItemDescriptionFieldListResult = await ServiceManager<InvItemDescriptionEntity>.PostResponseAsyncEntity<string>("CompanyOptions/GetItemDescriptionFieldList", partnumber);
                }
                else
                {
                    // The local branch passes both arguments, so this is the one mode in which
                    // isEdit takes effect.
                    invItemDescriptionFieldListResult = _invItemDescriptionService.GetItemDescriptionFieldList(isEdit, partnumber);
                }
                return invItemDescriptionFieldListResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
        /// <summary>
        /// Populate Item Description Fields List For Item Description
        /// </summary>
        public async Task<IEnumerable<InvItemDescriptionEntity>> GetItemDescriptionList()
        {
            try
            {
                IEnumerable<InvItemDescriptionEntity> invItemDescriptionFieldListResult;
                if (SharedConstants.IsApiAvail)
                {
                    // The endpoint is called by POST even though nothing is filtered, so an empty
                    // string fills the body.
                    invItemDescriptionFieldListResult = await ServiceManager<InvItemDescriptionEntity>.PostResponseAsyncEntity<string>("CompanyOptions/GetItemDescriptionList", "");
                }
                else
                {
                    invItemDescriptionFieldListResult = _invItemDescriptionService.GetItemDescriptionList();
                }
                return invItemDescriptionFieldListResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetItemDescriptionFieldListbyFieldName(string strDescriptionFieldName)
        {
            try
            {
                IEnumerable<string> invItemDescriptionFieldListResult;
                if (SharedConstants.IsApiAvail)
                {
                    // The field name is the posted body itself rather than part of the route, so
                    // characters such as slashes need no path handling.
                    invItemDescriptionFieldListResult = await ServiceManager<string>.PostResponseAsyncEntity<string>("CompanyOptions/GetItemDescriptionFieldListbyFieldName", strDescriptionFieldName);
                }
                else
                {
                    // Returns a sequence of plain strings, unlike the other reads here, which
                    // return description entities.
                    invItemDescriptionFieldListResult = _invItemDescriptionService.GetItemDescriptionFieldListbyFieldName(strDescriptionFieldName);
                }
                return invItemDescriptionFieldListResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<InvItemDescriptionEntity>> GetItemDescriptionAutoCompleteList()
        {
            try
            {
                IEnumerable<InvItemDescriptionEntity> invItemDescriptionFieldListResult;
                if (SharedConstants.IsApiAvail)
                {
                    // Same empty-body POST as the full description list, but aimed at the
                    // autocomplete route.
                    invItemDescriptionFieldListResult = await ServiceManager<InvItemDescriptionEntity>.PostResponseAsyncEntity<string>("CompanyOptions/GetItemDescriptionAutoCompleteList", "");
                }
                else
                {
                    invItemDescriptionFieldListResult = _invItemDescriptionService.GetItemDescriptionAutoCompleteList();
                }
                return invItemDescriptionFieldListResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
