/*
 * Supplies the print-pick-tickets screen with settings, ticket lists and a mark-as-printed update.
 * A call goes to a remote endpoint through ServiceManager when SharedConstants.IsApiAvail is true,
 * and to a PrintPickTicketsService created in the constructor otherwise. Filter arguments for POST
 * calls travel as an ArrayList in parameter order, while methods without arguments use GET.
 * Results pass back unchanged and exceptions are rethrown.
 */
using Palladium.BusinessService.Warehouse;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Services;

namespace Palladium.DataAccess.Repository.Warehouse
{
    public class PrintPickTicketsDB 
    {
        /// <summary>
        /// Constructed once per repository instance; only the local branch of each method touches
        /// it.
        /// </summary>
        readonly PrintPickTicketsService _printPickTicketsService;
        public PrintPickTicketsDB()
        {
            _printPickTicketsService = new PrintPickTicketsService();
        }
             
        /// <summary>
        /// Method to get serial lot number setting for warehouse receiving
        /// </summary>
        /// <returns>Return serial lot setting as true or false</returns>
        public async Task<bool> GetWHRecSerialLotNum()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Unlike GetAPToMDaP, the result is a plain bool, so callers have no null case
                    // to handle.
                    return await ServiceManager<CoOptEntity>.GetResponseResultBoolAsync("PrintPickTickets/GetWHRecSerialLotNum");
                }
                else
                {
                    return _printPickTicketsService.GetWHRecSerialLotNum();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get print pick ticket data
        /// </summary>
        /// <returns>Returns printPickTickets List</returns>
        public async Task<IEnumerable<PickTicketsPartialEntity>> GetPrintPickTicketData(string deliveryMethod, string location, int department)
        {
            try
            {
                // The three filters go in the order delivery method, location, department; the
                // list has no keys, so the receiving side has only position to match them.
                ArrayList arrayList = new System.Collections.ArrayList();
                arrayList.Add(deliveryMethod);
                arrayList.Add(location);
                arrayList.Add(department);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<PickTicketsPartialEntity>.PostResponseAsyncEntity<ArrayList>("PrintPickTickets/GetPrintPickTicketData", arrayList);
                }
                else
                {
                    return _printPickTicketsService.GetPrintPickTicketData(deliveryMethod, location, department);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get PickTicket Order Data
        /// </summary>
        /// <returns>Returns printPickOrderData List</returns>
        public async Task<IEnumerable<PickTicketsPartialEntity>> GetPickTicketOrderData()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<PickTicketsPartialEntity>.GetResponseAsync("PrintPickTickets/GetPickTicketOrderData");
                }
                else
                {
                    // The local result is returned as the service gives it, without the ToList
                    // copy some other repositories make.
                    return _printPickTicketsService.GetPickTicketOrderData();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method to check picking order by allocation priority
        /// </summary>
        /// <returns>Return picking order by allocation priority is true or false</returns>
        public async Task<bool?> GetAPToMDaP()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The remote path calls the PickTickets route, not a PrintPickTickets one, so
                    // it reaches the same endpoint as PickTicketsDB.GetAPToMDaP; the local path
                    // uses this class's own service.
                    return await ServiceManager<CoOptEntity>.GetResponseResultBoolAsync("PickTickets/GetAPToMDaP");
                }
                else
                {
                    return _printPickTicketsService.GetAPToMDaP();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to set pick tickets as printed
        /// </summary>
        /// <param name="documentIds">parameter DM_PK_RECID rowidlist of shipment or pickticket record</param>
        /// <returns>Returns 1 after successfully pickTickets updation</returns>
        public async Task<string> SetPickTicketAsPrinted(string documentIds)
        {
            try
            {
                ArrayList arrayList = new System.Collections.ArrayList();
                // documentIds is one string holding the whole id list; it is wrapped whole in a
                // one-item ArrayList, not split.
                arrayList.Add(documentIds);

                if (SharedConstants.IsApiAvail)
                {
                    // The type argument PickTicketsPartialEntity differs from the string result;
                    // the returned string is passed straight back to the caller.
                    return await ServiceManager<PickTicketsPartialEntity>.PostResponseAsync<System.Collections.ArrayList>("PrintPickTickets/SetPickTicketAsPrinted", arrayList);
                }
                else
                {
                    return _printPickTicketsService.SetPickTicketAsPrinted(documentIds);
                }
            }
            catch (Exception ex)
            {
                // Rethrows whatever either path raised; callers must handle failures themselves.
                throw ex;
            }
        }
    }
}
