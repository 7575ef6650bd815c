/*
 * Lists, adds, edits and deletes provinces. Each call goes to a Province API route when
 * SharedConstants.IsApiAvail is true and to the local ProvinceService otherwise. Add and edit post
 * the whole ProvinceEntity and return the reply string. Delete puts the province name in the route
 * path. Every method catches and rethrows any exception from the branch that ran.
 */
using System;
using System.Collections.Generic;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System.Threading.Tasks;


namespace Palladium.DataAccess.Repository
{
    public class ProvinceDB
    {
        readonly ProvinceService _provinceService;
        public ProvinceDB()
        {
            _provinceService = new ProvinceService();
        }

        /// <summary>
        /// To fetch the All Provinces
        /// </summary>
        /// <returns>list of ProvinceEntity</returns>
        public async Task<IEnumerable<ProvinceEntity>> GetAllProvinces()
        {
            try
            {
                IEnumerable<ProvinceEntity> provinceLisData;
                if (SharedConstants.IsApiAvail)
                {
                    // The whole list is read as one IEnumerable<ProvinceEntity> through
                    // GetSingleResponseAsync, rather than through a list-reading call.
                    provinceLisData = await ServiceManager<IEnumerable<ProvinceEntity>>.GetSingleResponseAsync("Province/GetAllProvinces");

                }
                else
                {
                    // The local list is returned without ToList, as the service produced it.
                    provinceLisData = _provinceService.GetAllProvinces();
                }
                return provinceLisData;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// To Add the Provinces
        /// </summary>
        /// <param name="provinceEntity"></param>
        /// <returns>response of api</returns>
        public async Task<string> AddProvince(ProvinceEntity provinceEntity)
        {
            try
            {
                string addresult;
                if (SharedConstants.IsApiAvail)
                {
                    // ServiceManager is typed on ProvinceEntity, but the string returned by
                    // PostResponseAsync is what this method returns.
                    addresult = await ServiceManager<ProvinceEntity>.PostResponseAsync("Province/AddProvince", provinceEntity);
                }
                else
                {
                    addresult = _provinceService.AddProvince(provinceEntity);
                }
                return addresult;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// To Edit the Provinces
        /// </summary>
        /// <param name="provinceEntity"></param>
        /// <returns>response of api</returns>
        public async Task<string> EditProvince(ProvinceEntity provinceEntity)
        {
            try
            {
                string editresult;
                if (SharedConstants.IsApiAvail)
                {

                    // Same call shape as AddProvince; only the route and the service method
                    // differ.
                    editresult = await ServiceManager<ProvinceEntity>.PostResponseAsync("Province/EditProvince", provinceEntity);

                }
                else
                {
                    editresult = _provinceService.EditProvince(provinceEntity);
                }
                return editresult;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// To Delete the Provinces
        /// </summary>
        /// <param name="provinceName"></param>
        /// <returns>response of api</returns>
        public async Task<string> DeleteProvince(string provinceName)
        {
            try
            {
                string deleteresult;
                if (SharedConstants.IsApiAvail)
                {

                    // The name is the last path segment; for example, "Ontario" gives
                    // Province/DeleteProvince/Ontario.
                    deleteresult = await ServiceManager<ProvinceEntity>.DeleteResponseAsync("Province/DeleteProvince/" + provinceName);

                }
                else
                {
                    // ToString turns the local result into a string to match the API branch's
                    // return type.
                    deleteresult = _provinceService.DeleteProvince(provinceName).ToString();
                }
                return deleteresult;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

    }
}
