/*
 * Asset import and export access that either calls the API through ServiceManager or calls
 * AssetsImpExpService in process, choosing on each call by reading SharedConstants.IsApiAvail at
 * that moment. The service instance is created once in the constructor and reused for every local
 * call, and the two ImportAssets overloads post to the same route, one with a whole collection and
 * one with a single entity.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class AssetsImportExportDB
    {
        private readonly AssetsImpExpService _assetsImportExportService;
        public AssetsImportExportDB()
        {
            _assetsImportExportService = new AssetsImpExpService();
        }

        public async Task<IEnumerable<AssetsEntity>> GetAssettList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<AssetsEntity>.GetResponseAsync("AssetsImportExport/GetAssets");

                // ToList copies the local result into a list before it is returned, so the copy is
                // made here inside the try.
                return _assetsImportExportService.GetAssets().ToList();
            }
            catch (Exception ex) { throw ex; }

        }
        public async Task<string> ImportAssets(ObservableCollection<AssetsEntity> assetsEntities)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("AssetsImportExport/ImportAssets", assetsEntities);

                return _assetsImportExportService.ImportAssets(assetsEntities);
            }
            catch (Exception ex) { throw ex; }
        }
        /// <summary>
        /// Uses the same route as the collection overload but posts a single entity; despite the
        /// plural parameter name, only one asset is sent.
        /// </summary>
        public async Task<string> ImportAssets(AssetsEntity assetsEntities)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsync("AssetsImportExport/ImportAssets", assetsEntities);

                return _assetsImportExportService.ImportAssets(assetsEntities);
            }
            catch (Exception ex) { throw ex; }
        }
    }
}
