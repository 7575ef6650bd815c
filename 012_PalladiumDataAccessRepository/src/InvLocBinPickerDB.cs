/*
 * Reads the NegInvCheck setting as a bool. SharedConstants.IsApiAvail, checked on every call,
 * chooses between the API's bool-result request and a local InvLocBinPickerService created in the
 * constructor.
 */
using Palladium.Entities;
using System;
using System.Threading.Tasks;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;

namespace Palladium.DataAccess.Repository
{
    /// <summary>
    /// DataBaseOperations For InvLocBinPicker
    /// </summary>
    public class InvLocBinPickerDB
    {
        private readonly InvLocBinPickerService _invLocBinPickerService;

        /// <summary>
        /// Constructor For InvLocBinPickerDB
        /// </summary>
        public InvLocBinPickerDB()
        {
            _invLocBinPickerService = new InvLocBinPickerService();
        }

        /// <summary>
        /// Method To Get NegInvCheck
        /// </summary>
        /// <returns></returns>
        public async Task<bool> GetNegInvCheck()
        {
            try
            {
                bool result;
                if (SharedConstants.IsApiAvail)
                {
                    // The bool-result variant of ServiceManager is used here, typed with string;
                    // only its boolean outcome is kept.
                    result = await ServiceManager<string>.GetResponseResultBoolAsync("InvLocBinPicker/GetNegInvCheck");
                }
                else
                {
                    result = _invLocBinPickerService.GetNegInvCheck();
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
