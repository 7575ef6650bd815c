/*
 * Reads sales dimension profile data keyed by a profile code string: the profiles, their lines,
 * and the lines' default values. When SharedConstants.IsApiAvail is true, each method appends the
 * code to a "SalesDimensionsPicker/..." GET route. Otherwise it calls the local
 * SalesDimensionsService and copies the result into a list with ToList, so the local sequence is
 * fully enumerated before the method returns.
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
    /// DataBaseOperations For GetSalesDimensionsProfilesData
    /// </summary>
    public class SalesDimensionsDB
    {
        /// <summary>
        /// Created per instance and used only on the local branch.
        /// </summary>
        private readonly SalesDimensionsService _salesDimensionsDBService;

        /// <summary>
        /// Constructor For SalesDimensionsDB
        /// </summary>
        public SalesDimensionsDB()
        {
            _salesDimensionsDBService = new SalesDimensionsService();
        }


        public async Task<IEnumerable<DimensionProfilesEntity>> GetSalesDimensionsProfilesData(string dimProCode)
        {
            try
            {
                IEnumerable<DimensionProfilesEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    // The route prefix is SalesDimensionsPicker, not the class name; a code "ABC"
                    // gives "SalesDimensionsPicker/GetSalesDimensionsProfilesData/ABC".
                    result = await ServiceManager<DimensionProfilesEntity>.GetResponseAsync("SalesDimensionsPicker/GetSalesDimensionsProfilesData/" + dimProCode);
                }
                else
                {
                    result = _salesDimensionsDBService.GetSalesDimensionsProfilesData(dimProCode).ToList();
                }
                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<DimProLinesEntity>> GetDimProLinesData(string dimProCode)
        {
            try
            {
                IEnumerable<DimProLinesEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    // Uses its own route, separate from the default-values route below, though
                    // both yield DimProLinesEntity rows for the same code.
                    result = await ServiceManager<DimProLinesEntity>.GetResponseAsync("SalesDimensionsPicker/GetDimProLinesData/" + dimProCode);
                }
                else
                {
                    result = _salesDimensionsDBService.GetDimProLinesData(dimProCode).ToList();
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<DimProLinesEntity>> GetDefaultValuesDimProLines(string dimProCode)
        {
            try
            {
                IEnumerable<DimProLinesEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<DimProLinesEntity>.GetResponseAsync("SalesDimensionsPicker/GetDefaultValuesDimProLines/" + dimProCode);
                }
                else
                {
                    // ToList materializes the local sequence here, so the caller receives a list
                    // rather than a sequence still to be evaluated.
                    result = _salesDimensionsDBService.GetDefaultValuesDimProLines(dimProCode).ToList();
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
