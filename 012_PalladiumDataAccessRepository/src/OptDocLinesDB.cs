/*
 * Loads the optional line fields and their value lists for a document line module, given as an
 * int. When SharedConstants.IsApiAvail is true, each method calls a GET route with the module
 * appended. Otherwise it calls the local OptDocLinesService and materializes the result with
 * ToList, so the service's sequence is fully enumerated before the method returns.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
    /// <summary>
    /// DataBaseOperations For OptDocLines
    /// </summary>
    public class OptDocLinesDB
    {
        private OptDocLinesService _optDocLinesService;

        /// <summary>
        /// Constructor For OptDocLinesDB
        /// </summary>
        public OptDocLinesDB()
        {
            _optDocLinesService = new OptDocLinesService();
        }

        public async Task<IEnumerable<OptLineFieldEntity>> GetOptionalLineFields(int documentLineModule)
        {
            try
            {
                IEnumerable<OptLineFieldEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    // The int module is written in decimal; for example, 3 gives
                    // "OptDocLines/GetOptionalLineFields/3".
                    result = await ServiceManager<OptLineFieldEntity>.GetResponseAsync("OptDocLines/GetOptionalLineFields/" + documentLineModule);
                }
                else
                {
                    result = _optDocLinesService.GetOptionalLineFields(documentLineModule).ToList();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Despite its name, this method returns optional line field lists: both branches call
        /// GetOptionalLineFieldLists.
        /// </summary>
        public async Task<IEnumerable<OptLineFieldListEntity>> GetSalesDimensionsProfilesData(int documentLineModule)
        {
            try
            {
                IEnumerable<OptLineFieldListEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<OptLineFieldListEntity>.GetResponseAsync("OptDocLines/GetOptionalLineFieldLists/" + documentLineModule);
                }
                else
                {
                    result = _optDocLinesService.GetOptionalLineFieldLists(documentLineModule).ToList();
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
