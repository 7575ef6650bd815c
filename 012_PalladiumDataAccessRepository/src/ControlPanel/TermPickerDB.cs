/*
 * Returns the full list of terms, from the API when SharedConstants.IsApiAvail is set and
 * otherwise from a TermPickerService created with the repository.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class TermPickerDB
    {
        /// <summary>
        /// Unlike the service fields in the other repositories, this one is not readonly, so it can
        /// be reassigned after construction.
        /// </summary>
        private TermPickerService _termPickerService;
        public TermPickerDB()
        {
            _termPickerService = new TermPickerService();
        }
        public async Task<IEnumerable<TermPickerEntity>> GetAllTerms()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<TermPickerEntity>.GetResponseAsync("AccountPicker/GetAllAccountsCY");
                else
                    return _termPickerService.GetAllTerms().ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
