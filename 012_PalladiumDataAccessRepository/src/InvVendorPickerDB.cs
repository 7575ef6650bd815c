/*
 * Reads, deletes and saves the vendor rows attached to an inventory part. It delegates to the API
 * when SharedConstants.IsApiAvail is true and to a local InvVendorPickerService otherwise. The
 * read POSTs the part number as the body, delete puts the numeric id in the route, and save POSTs
 * the part number together with the whole vendor collection. Local delete and save results go
 * through ToString, so both paths return text.
 */
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService;
using System.Collections.ObjectModel;
using Palladium.Common;
using Palladium.Common.Services;
using System.Collections;

namespace Palladium.DataAccess.Repository
{
    /// <summary>
    /// DataBaseOperations For InvVendorPicker
    /// </summary>
    public class InvVendorPickerDB
    {
        private readonly InvVendorPickerService _invVendorPickerService;

        /// <summary>
        /// Constructor For InvVendorPickerDB
        /// </summary>
        public InvVendorPickerDB()
        {
            // Created per instance and not used while the API flag is true.
            _invVendorPickerService = new InvVendorPickerService();
        }

        /// <summary>
        /// Method to get data for inventory vendors
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<InvVendorPickerEntity>> GetInvVendorData(string PartNumber)
        {
            try
            {
                IEnumerable<InvVendorPickerEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    // The part number is sent as the body directly rather than inside a list.
                    result = await ServiceManager<InvVendorPickerEntity>.PostResponseAsyncEntity<string>("InvVendorPicker/GetInvVendorData", PartNumber);
                }
                else
                {
                    result = _invVendorPickerService.GetInvVendorData(PartNumber);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to delete the vendor
        /// </summary>
        /// <returns></returns>
        public async Task<string> DeleteInvVendorItem(long id)
        {
            try
            {
                string result;

                if (SharedConstants.IsApiAvail)
                {
                    // The long id is written in decimal into the path; for example, 42 gives
                    // "InvVendorPicker/DeleteInvVendorItem/42".
                    result = await ServiceManager<InvVendorPickerEntity>.DeleteResponseAsync("InvVendorPicker/DeleteInvVendorItem/" + id);
                }
                else
                {
                    result = _invVendorPickerService.DeleteInvVendorItem(id).ToString();
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to save inventory vendor item
        /// </summary>
        /// <returns></returns>
        public async Task<string> SaveInvVendorItem(string partNumber, ObservableCollection<InvVendorPickerEntity> vendorEntities)
        {
            try
            {
                // The collection is added as a single element, so the body is a two-item list: the
                // part number, then the ObservableCollection of vendor entities.
                ArrayList array = new ArrayList { partNumber, vendorEntities };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<InvVendorPickerEntity>.PostResponseAsync<ArrayList>("InvVendorPicker/SaveInvVendorItem", array);
                }
                else
                {
                    // ToString makes the local result a string to match the API branch; if the
                    // service returns a value type, this is that value's default text form.
                    result = _invVendorPickerService.SaveInvVendorItem(partNumber, vendorEntities).ToString();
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
