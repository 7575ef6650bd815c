/*
 * Reads and imports inventory container records for the control panel. On each call it chooses, by
 * SharedConstants.IsApiAvail, between a ServiceManager route and the
 * InvContainerItemsImportService made in the constructor. The two ImportInvContainers overloads
 * post a whole collection or a single entity to the same route, so callers can import in bulk or
 * one item at a time.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class InvContainerItemsImportDB
    {
        private readonly InvContainerItemsImportService _invContainerItemsImportService;
        public InvContainerItemsImportDB()
        {
            _invContainerItemsImportService = new InvContainerItemsImportService();
        }

        /// <summary>
        /// Get Inv.Container Data
        /// </summary> 
        /// <returns>Inv.Container Data</returns>
        public async Task<IEnumerable<InvContainerEntity>> GetInvContainerData()
        {
            try
            {
                IEnumerable<InvContainerEntity> invContainerEntities;
                // There is no ToList here, so the local branch returns the service's sequence as
                // it is. If that sequence is lazy, it is enumerated by the caller, outside this
                // try.
                if (SharedConstants.IsApiAvail)
                    invContainerEntities = await ServiceManager<InvContainerEntity>.GetResponseAsync("InvContainerItemsImport/GetInvContainerData");
                else
                    invContainerEntities = _invContainerItemsImportService.GetInvContainerData();
                return invContainerEntities;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Import Inv.Container 
        /// </summary>
        /// <param name="invContainerItems"></param>
        /// <returns>Message</returns>
        public async Task<string> ImportInvContainers(ObservableCollection<InvContainerEntity> invContainerItems)
        {
            try
            {
                string status;
                // The collection itself is posted as the body, with no ArrayList wrapper.
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("InvContainerItemsImport/ImportInvContainers", invContainerItems);
                else
                    status = _invContainerItemsImportService.ImportInvContainers(invContainerItems);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<string> ImportInvContainers(InvContainerEntity invContainerItem)
        {
            try
            {
                string status;
                // Posts one entity to the same route that the collection overload uses, so that
                // route gets either shape. Locally, the single-item service overload runs.
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("InvContainerItemsImport/ImportInvContainers", invContainerItem);
                else
                    status = _invContainerItemsImportService.ImportInvContainers(invContainerItem);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
