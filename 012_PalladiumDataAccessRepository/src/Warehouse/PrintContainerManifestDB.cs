/*
 * Fetches and updates container-manifest data for printing. Each call goes either to a remote
 * endpoint through ServiceManager or to a PrintContainerManifestService built in the constructor,
 * chosen per call from SharedConstants.IsApiAvail. Arguments for POST endpoints are packed into an
 * untyped ArrayList in parameter order, while GET endpoints carry their argument in the route
 * path. Results are returned unchanged and exceptions are rethrown to the caller.
 */
using Palladium.BusinessService.Warehouse;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Services;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.Warehouse
{
    public class PrintContainerManifestDB
    {
        /// <summary>
        /// Only the local branches use this service, when IsApiAvail is false; it is built once per
        /// repository instance.
        /// </summary>
        readonly PrintContainerManifestService _printContainerManifestService;
        public PrintContainerManifestDB()
        {
            _printContainerManifestService = new PrintContainerManifestService();
        }

        /// <summary>
        /// Method to get print container's
        /// </summary>
        /// <param name="deliveryVehicle">pass delivery vehicle</param>
        /// <param name="deliveryDriver">Pass delivery driver</param>
        /// <returns>Returns container list</returns>
        public async Task<IEnumerable<ContainerEntity>> GetPrintContainerData(string deliveryVehicle, string deliveryDriver)
        {
            try
            {
                // The ArrayList holds no names, so vehicle and driver are told apart only by
                // position; swapping the two Add calls would swap the values sent.
                ArrayList arrayList = new System.Collections.ArrayList();
                arrayList.Add(deliveryVehicle);
                arrayList.Add(deliveryDriver);

                // The flag is read on every call rather than cached, so each request follows its
                // current value.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ContainerEntity>.PostResponseAsyncEntity<ArrayList>("PrintContainerManifest/GetPrintContainerData", arrayList);
                }
                else
                {
                    return _printContainerManifestService.GetPrintContainerData(deliveryVehicle, deliveryDriver);
                }
            }
            catch (Exception ex)
            {
                // Rethrows whatever either path raised; nothing is handled or logged here.
                throw ex;
            }
        }

        /// <summary>
        /// Method to set container as printed
        /// </summary>
        /// <param name="containersIDs">pass containersIDs</param>
        /// <returns>Returns success message or error string</returns>
        public async Task<string> SetContainerAsPrinted(string containersIDs)
        {
            try
            {
                // A single id string is still wrapped in a one-item list, the same list shape the
                // other POST calls in this file send.
                ArrayList arrayList = new System.Collections.ArrayList();
                arrayList.Add(containersIDs);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("PrintContainerManifest/SetContainerAsPrinted", arrayList);
                }
                else
                {
                    return _printContainerManifestService.SetContainerAsPrinted(containersIDs);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get container items
        /// </summary>
        /// <returns>Returns container list</returns>
        public async Task<IEnumerable<ContainerEntity>> GetContainerItem()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ContainerEntity>.GetResponseAsync("PrintContainerManifest/GetContainerItem");
                }
                else
                {
                    // ToList copies the service result into a new List before returning it.
                    return _printContainerManifestService.GetContainerItem().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to update shipment email
        /// </summary>
        /// <param name="docNumber">Pass docNumber</param>
        /// <returns>Return string for message</returns>
        public async Task<string> UpdateShipmentEmail(string docNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Unlike SetContainerAsPrinted, docNumber is posted directly rather than
                    // inside an ArrayList.
                    return await ServiceManager<string>.PostResponseAsync("PrintContainerManifest/UpdateShipmentEmail", docNumber);
                }
                else
                {
                    return _printContainerManifestService.UpdateShipmentEmail(docNumber);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get container data
        /// </summary>
        /// <param name="docNumber">pass docnumber</param>
        /// <returns>Return dataset</returns>
        public async Task<DataSet> GetContainerData(string docNumber)
        {
            try
            {
                // No IsApiAvail check or local branch here: this always goes through
                // ServiceManager, and docNumber is appended to the route as given, so "A1" gives
                // "PrintContainerManifest/GetContainerData/A1".
                return await ServiceManager<DataSet>.GetDatasetAsResponseAsync("PrintContainerManifest/GetContainerData/" + docNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
