/*
 * Gives the depreciation-method screens one async entry point for listing, saving and deleting
 * methods. Each call goes either to the web API through ServiceManager or straight to a local
 * DepreciationMethodService, depending on SharedConstants.IsApiAvail at the moment the call runs.
 * Year rows for a method are read through GetDepreciationMethodYears, which is synchronous and
 * calls the local service directly, with no API branch.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using Palladium.BusinessService.FixedAssets;
using Palladium.Common;
using Palladium.Entities;
using Palladium.Common.Services;
using Palladium.Entities.CommonEntity;

namespace Palladium.DataAccess.Repository.FixedAssets
{
   public class DepreciationMethodDB
    {
        /// <summary>
        /// Not declared readonly, but within the shown code it is assigned only in the constructor.
        /// </summary>
        private DepreciationMethodService _depreciationMethodService;
        public DepreciationMethodDB()
        {
            _depreciationMethodService = new DepreciationMethodService();
        }

        public async Task<IEnumerable<DepreciationMethodEntity>> GetDepreciationMethod()
        {
            try
            {
                IEnumerable<DepreciationMethodEntity> data;
                if (SharedConstants.IsApiAvail)
                {
                    data = await ServiceManager<DepreciationMethodEntity>.GetResponseAsync(@"DepreciationMethod/GetDepreciationMethod");
                }
                else
                {
                    // Returned as the service gives it, with no ToList, so any deferred query runs
                    // when the caller enumerates the result.
                    data = _depreciationMethodService.GetDepreciationMethod();
                }
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> SaveDepreciationMethod(DepreciationMethodEntity depreciationMethodEntity, ObservableCollection<DepreciationMethodYearEntity> yearData)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    status = await ServiceManager<string>.PostResponseAsync<DepreciationMethodEntity>(@"DepreciationMethod/SaveDepreciationMethod", depreciationMethodEntity);
                }
                else
                {
                    // The local service receives the year rows alongside the method record.
                    status = _depreciationMethodService.SaveDepreciationMethod( depreciationMethodEntity,  yearData);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteDepreciationMethod(string code)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // The code string becomes the last route segment; for example, code ABC gives
                    // DepreciationMethod/DeleteDepreciationMethod/ABC.
                    status = await ServiceManager<string>.DeleteResponseAsync(@"DepreciationMethod/DeleteDepreciationMethod/" + code);
                }
                else
                {
                    status = _depreciationMethodService.DeleteDepreciationMethod(code);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Synchronous, unlike the other members, so callers do not await it; any exception from
        /// the service is caught and rethrown to the caller.
        /// </summary>
        public IEnumerable<DepreciationMethodYearEntity> GetDepreciationMethodYears(string code)
        {
            try
            {
                return _depreciationMethodService.GetDepreciationMethodYears( code);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
