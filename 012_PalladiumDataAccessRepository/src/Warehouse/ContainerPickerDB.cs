/*
 * Reads containers for picking and marks picked containers as shipped. Each call goes either to a
 * ContainerPicker/ route through ServiceManager or to a ContainerPickerService instance, depending
 * on SharedConstants.IsApiAvail. API calls pack their arguments into an untyped ArrayList that is
 * read by position, while the local path passes the same values as typed parameters.
 */
using Palladium.BusinessService.Warehouse;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.Warehouse
{
    public class ContainerPickerDB
    {
        #region Private Variables
        private readonly ContainerPickerService _containerPickerService;
        #endregion

        #region Constructor its very important to initialise all dependent services through constructor
        public ContainerPickerDB()
        {
            _containerPickerService = new ContainerPickerService();
        }

        #endregion

        #region Get Container Picker Data
        public async Task<IEnumerable<ContainerEntity>> GetContainerPickerData(string id, bool isCustomer, bool isAdjusting = false, string adjustingDocnumber = "",
            string userName = "", bool isBPToolsMode = false)
        {
            try
            {
                // All six values go in the order of the parameter list, defaults included; the
                // list has no names, so reordering items changes what the endpoint receives.
                ArrayList objects = new ArrayList() { id, isCustomer, isAdjusting, adjustingDocnumber, userName, isBPToolsMode};

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ContainerEntity>.PostResponseAsyncEntity("ContainerPicker/GetContainerPickerData", objects);
                }
                else
                {
                    return _containerPickerService.GetContainerPickerData(id, isCustomer, isAdjusting, adjustingDocnumber,
                        userName, isBPToolsMode).ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region Mark As Shipped Container
        /// <summary>
        /// Returns the string produced by whichever path ran; the container list goes into the
        /// payload as a single item rather than one item per container.
        /// </summary>
        public async Task<string> MarkAsShippedContainer(List<ContainerEntity> containerList, string userMSNumber, string userName, string customerName, DateTime sessionDate)
        {
            try
            {
                // Only the API payload gets sessionDate passed through
                // ConvertToUniversalDateFormat; the local service below receives the original
                // DateTime.
                ArrayList objects = new ArrayList() { containerList, userMSNumber, userName, customerName, sessionDate.ConvertToUniversalDateFormat()};

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("ContainerPicker/MarkAsShippedContainer", objects);
                }
                else
                {
                    return _containerPickerService.MarkAsShippedContainer(containerList, userMSNumber, userName, customerName, sessionDate);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
