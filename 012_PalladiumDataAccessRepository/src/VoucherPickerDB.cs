/*
 * Returns the full voucher list, from the API route "VoucherPicker/GetAllVouchers" when
 * SharedConstants.IsApiAvail is true at call time, and otherwise from a VoucherPickerService
 * created with the instance.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Services;

namespace Palladium.DataAccess.Repository
{
    public class VoucherPickerDB
    {
        VoucherPickerService _voucherPickerService;

        public VoucherPickerDB()
        {
            _voucherPickerService = new VoucherPickerService();
        }

        public async Task<IEnumerable<VoucherPickerEntity>> GetAllVouchers()
        {
            try
            {
                IEnumerable<VoucherPickerEntity> _vouchers;
                if (SharedConstants.IsApiAvail)
                {
                    _vouchers = await ServiceManager<VoucherPickerEntity>.GetResponseAsync("VoucherPicker/GetAllVouchers");
                }
                else
                {
                    // ToList runs the local query now, inside the try, so the caller gets a
                    // finished list.
                    _vouchers = _voucherPickerService.GetAllVouchers().ToList();
                }
                return _vouchers;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
