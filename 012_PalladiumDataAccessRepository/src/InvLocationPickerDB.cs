/*
 * Fetches inventory location choices and related company inventory for a part, through either the
 * remote API or a local InvLocationPickerService, depending on SharedConstants.IsApiAvail when
 * each call runs. Both methods pack their arguments into an ArrayList that only the API path
 * posts, while the local path takes the typed arguments directly.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
    public class InvLocationPickerDB
    {
        InvLocationPickerService  _invLocationPickerService;

        public InvLocationPickerDB()
        {
            _invLocationPickerService = new InvLocationPickerService();
        }

        public async Task<IEnumerable<InvLocationPickerEntity>> GetInvLocationData(bool isServiceExpense, string partNumber, bool isWarehousesOnly, string userName)
        {
            // Positional POST body in the order isServiceExpense, partNumber, isWarehousesOnly,
            // userName; the local call below does not use this list.
            ArrayList _values = new ArrayList();
            _values.Add(isServiceExpense);
            _values.Add(partNumber);
            _values.Add(isWarehousesOnly);
            _values.Add(userName);

            try
            {
                IEnumerable<InvLocationPickerEntity> _venLoc;
                if (SharedConstants.IsApiAvail)
                {
                    _venLoc = await ServiceManager<InvLocationPickerEntity>.PostResponseAsyncEntity("InvLocationPicker/GetInvLocationData", _values);
                }
                else
                {
                    _venLoc = _invLocationPickerService.GetInvLocationData(isServiceExpense, partNumber, isWarehousesOnly, userName);
                }
                return _venLoc;
            }
            catch (Exception ex)
            {
                // Exceptions from either path reach the caller; nothing here replaces them with a
                // default.
                throw ex;
            }

        }

        public async Task<IEnumerable<InvVendorEntity>> GetRelatedCompanyInv(string partNumber)
        {
            ArrayList _values = new ArrayList() { partNumber};
            try
            {
                IEnumerable<InvVendorEntity> _relatedInv;
                if (SharedConstants.IsApiAvail)
                {
                    // This call posts to a PriceCheck route, not an InvLocationPicker one, with a
                    // one-item list holding partNumber.
                    _relatedInv = await ServiceManager<InvVendorEntity>.PostResponseAsyncEntity("PriceCheck/GetRelatedCompanyInv", _values);
                }
                else
                {
                    _relatedInv = _invLocationPickerService.GetRelatedCompanyInv(partNumber);
                }
                return _relatedInv;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
