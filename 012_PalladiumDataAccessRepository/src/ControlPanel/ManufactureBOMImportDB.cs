/*
 * Reads and imports manufacturing bill-of-materials records. Each call goes to a ManufactureImport
 * API route through ServiceManager when SharedConstants.IsApiAvail is exactly true, and to a local
 * ManufactureBOMImportService otherwise. Both import overloads post to the same route, bundling
 * the payload and the user name into a two-item list. They differ only in whether one entity or a
 * collection sits in the first position.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class ManufactureBOMImportDB
    {
        /// <summary>
        /// One service instance per repository object, consulted only when the API flag is not
        /// true.
        /// </summary>
        private readonly ManufactureBOMImportService _manufactureBOMImportService;
        public ManufactureBOMImportDB()
        {
            _manufactureBOMImportService = new ManufactureBOMImportService();
        }

        public async Task<IEnumerable<ManufactureBOMEntity>> GetManufactureBOM()
        {
            try
            {
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<ManufactureBOMEntity>.GetResponseAsync("ManufactureImport/GetManufactureBOM") : _manufactureBOMImportService.GetManufactureBOM();

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts [collection, userName] in that order. On the local branch, the service overload
        /// that takes a collection is picked by the argument type.
        /// </summary>
        public async Task<string> ImportManufactureBOM(ObservableCollection<ManufactureBOMEntity> manufactureBOMEntities, string userName)
        {
            try
            {
                var Data = new ArrayList();
                Data.Add(manufactureBOMEntities);
                Data.Add(userName);
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("ManufactureImport/ImportManufactureBOM", Data) : _manufactureBOMImportService.ImportManufactureBOM(manufactureBOMEntities, userName);
                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Single-entity form: position zero holds one entity instead of a collection, so the same
        /// route receives a different shape there. Locally the matching single-entity service
        /// overload runs.
        /// </summary>
        public async Task<string> ImportManufactureBOM(ManufactureBOMEntity manufactureBOMEntity, string userName)
        {
            try
            {
                var Data = new ArrayList();
                Data.Add(manufactureBOMEntity);
                Data.Add(userName);
                var response = SharedConstants.IsApiAvail == true ? await ServiceManager<string>.PostResponseAsync("ManufactureImport/ImportManufactureBOM", Data) : _manufactureBOMImportService.ImportManufactureBOM(manufactureBOMEntity, userName);

                return response;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }

}
