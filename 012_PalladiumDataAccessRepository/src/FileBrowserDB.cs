/*
 * Routes document lookups, vendor and customer email lookups, and document saves either to a
 * remote API or to an in-process FileBrowserService. Every method reads SharedConstants.IsApiAvail
 * when it is called. When the flag is true, it packs its arguments into an ArrayList and awaits a
 * ServiceManager POST to a "FileBrowser/..." route. Otherwise it calls the same-named method on
 * the service created in the constructor. The flag is not cached, so two calls on one instance can
 * take different paths.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Collections.ObjectModel;
using Palladium.Common.Services;
using System.Collections;

namespace Palladium.DataAccess.Repository
{
    public class FileBrowserDB
    {
        /// <summary>
        /// Created once per instance and used only when IsApiAvail is false; the API branch never
        /// touches it.
        /// </summary>
        private readonly FileBrowserService _fileBrowserService;

        public FileBrowserDB()
        {
            _fileBrowserService = new FileBrowserService();
        }

        /// <summary>
        /// Method To Get Documents
        /// </summary>
        /// <param name="documentNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<DocumentsEntity>> GetDocuments(string documentNumber, string type = "")
        {
            try
            {
                // The ArrayList becomes the API request body. Its order (number, then type)
                // matches the argument order of the local call, so add any new parameter at the
                // same position in both.
                ArrayList parameters = new ArrayList
                                       {
                                           documentNumber,
                                           type
                                       };
                IEnumerable<DocumentsEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncEntity is the variant that yields a sequence of
                    // DocumentsEntity; the other methods here use PostResponseAsync, which yields
                    // a string.
                    result = await ServiceManager<DocumentsEntity>.PostResponseAsyncEntity<ArrayList>("FileBrowser/GetDocuments", parameters);
                }
                else
                {
                    // There is no await on this branch, so the method finishes synchronously on
                    // the caller's thread and hands back a task that is already complete.
                    result = _fileBrowserService.GetDocuments(documentNumber, type);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method To Get Vendor Email
        /// </summary>
        /// <returns></returns>
        public async Task<string> GetVendorEmail(string vendorName)
        {
            try
            {
                // Even a single argument is wrapped in an ArrayList, so this body has the same
                // list shape as the other POST calls in this class.
                ArrayList array = new ArrayList { vendorName };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<VendorEntity>.PostResponseAsync<ArrayList>("FileBrowser/GetVendorEmail", array);
                }
                else
                {
                    result = _fileBrowserService.GetVendorEmail(vendorName);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method To Get Customer Email
        /// </summary>
        /// <returns></returns>
        public async Task<string> GetCustomerEmail(string customerName)
        {
            try
            {
                ArrayList array = new ArrayList { customerName };
                string result;

                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<CustomerEntity>.PostResponseAsync<ArrayList>("FileBrowser/GetCustomerEmail", array);
                }
                else
                {
                    result = _fileBrowserService.GetCustomerEmail(customerName);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method To Save Documents
        /// </summary>
        /// <returns></returns>
        public async Task<string> SaveDocuments(string documentNumber, ObservableCollection<string> filePathList, bool isItemLine, int LineNo, bool posted, string type = "")
        {
            try
            {
                // Six positional items in the order of the local call. filePathList is added as
                // one element (the collection object itself), not expanded into its paths.
                ArrayList array = new ArrayList { documentNumber, filePathList, isItemLine, LineNo, posted, type };
                string result;

                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<DocumentsEntity>.PostResponseAsync<ArrayList>("FileBrowser/SaveDocuments", array);
                }
                else
                {
                    result = _fileBrowserService.SaveDocuments(documentNumber, filePathList, isItemLine, LineNo, posted, type);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
