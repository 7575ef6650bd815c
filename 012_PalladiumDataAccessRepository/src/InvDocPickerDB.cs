/*
 * Loads the rows for an inventory document picker from a date range and filter options. When
 * SharedConstants.IsApiAvail is set, it posts all six arguments, with dates converted to strings,
 * through ServiceManager. Otherwise it calls InvDocPickerService directly with the original
 * values. Exceptions are rethrown unchanged.
 */
using Palladium.BusinessService.Inventory;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
	public class InvDocPickerDB
	{
        private readonly InvDocPickerService _invDocPickerService;

        public InvDocPickerDB()
        {
            _invDocPickerService = new InvDocPickerService();
        }

        public async Task<IEnumerable<InvDocPickerEntity>> GetInvDocPickerData(DateTime startDate, DateTime endDate, int invToFind, string sortField, bool fromProductionSchedule, bool showAll)
        {
            try
            {
                // Items follow parameter order. The dates go through
                // CommonFunctions.ConvertToUniversalDateFormat so the posted payload carries them
                // as text, while the other four values are boxed as given.
                ArrayList arrayList = new ArrayList
                {
                    CommonFunctions.ConvertToUniversalDateFormat(startDate),
                    CommonFunctions.ConvertToUniversalDateFormat(endDate),
                    invToFind,
                    sortField,
                    fromProductionSchedule,
                    showAll
                };

                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvDocPickerEntity>.PostResponseAsyncEntity("InvDocPicker/GetInvDocPickerData", arrayList);
                // The local branch receives the original DateTime values, not the converted
                // strings in the list.
                return _invDocPickerService.GetInvDocPickerData(startDate, endDate, invToFind, sortField, fromProductionSchedule, showAll);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
