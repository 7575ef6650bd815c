/*
 * Archives data before a cut-off date for customers, vendors and inventory as selected by three
 * flags. The work goes either to a remote DataArchive endpoint or to a local DataArchiveService,
 * and either way the result comes back as an integer.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class DataArchiveDB
    {
        private readonly DataArchiveService _dataArchiveService;

        public DataArchiveDB()
        {
            _dataArchiveService = new DataArchiveService();
        }

        public async Task<int> ArchiveData(DateTime archiveDate, bool isCustomer, bool isVendors, bool isInv)
        {
            try
            {
                // The endpoint gets the values by position only: index 0 is the converted date,
                // then the customer, vendor and inventory flags. Reordering these Add calls
                // changes what each position carries.
                var oValues = new ArrayList();
                oValues.Add(CommonFunctions.ConvertToUniversalDateFormat(archiveDate));
                oValues.Add(isCustomer);
                oValues.Add(isVendors);
                oValues.Add(isInv);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CustomerEntity>.PostResponseAsyncInt<ArrayList>("DataArchive/ArchiveData", oValues);
                }
                else
                {
                    // The local call takes the raw DateTime and flags directly; the list above
                    // goes unused on this branch.
                    return _dataArchiveService.ArchiveData(archiveDate, isCustomer, isVendors, isInv);
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
    }
}
