using Palladium.BusinessService.Warehouse;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Services;

namespace Palladium.DataAccess.Repository.Warehouse
{
    /// <summary>
    /// Same API-or-local pattern, using PickTicketsService for issuing pick tickets.
    /// </summary>
    public class PickTicketsDB 
    {
        readonly PickTicketsService _pickTicketsService;
        public PickTicketsDB()
        {
            _pickTicketsService = new PickTicketsService();
        }
 
        /// <summary>
        /// Method to get pick tickets docs data based user selection data like documentType,deliveryMethod,locationAndWorkCenter and salesOrderDepartment
        /// </summary>
        /// <param name="documentType">Pass docType from radiogroup</param>
        /// <param name="deliveryMethod">Pass deliveryMethod from combobox</param>
        /// <param name="location">Pass locationAndWorkCenter from combobox</param>
        /// <param name="department">Pass salesOrderDepartment from combobox</param>
        /// <returns>Returns Pick tickets List</returns>
        public async Task<IEnumerable<PickTicketsPartialEntity>> GetPickTicketData(int documentType, string deliveryMethod, string location, int department)
        {
            try
            {
                // Payload order is document type, delivery method, location, department. Both ints
                // are sent as numbers.
                ArrayList arrayList = new System.Collections.ArrayList();
                arrayList.Add(documentType);
                arrayList.Add(deliveryMethod);
                arrayList.Add(location);
                arrayList.Add(department);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<PickTicketsPartialEntity>.PostResponseAsyncEntity<ArrayList>("PickTickets/GetPickTicketData", arrayList);
                }
                else
                {
                    return _pickTicketsService.GetPickTicketData(documentType,deliveryMethod,location,department);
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
                    // Same route as PrintPickTicketsDB.GetAPToMDaP, so both classes read the same
                    // setting.
                    return await ServiceManager<CoOptEntity>.GetResponseResultBoolAsync("PickTickets/GetAPToMDaP");
                }
                else
                {
                    return _pickTicketsService.GetAPToMDaP();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get pick ticket number 
        /// </summary>
        /// <returns>Return value of paramValue of UserTKNumber in ParameterCode or 1 if record doesn't exist</returns>
        public async Task<long> GetLastTKNumber()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The result is read as a long. The documented fallback of 1 when no record
                    // exists comes from the server or service side.
                    return await ServiceManager<ShipmentPickEntity>.GetResponseResultLongAsync("PickTickets/GetLastTKNumber");
                }
                else
                {
                    return _pickTicketsService.GetLastTKNumber();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get issue tickets document id data
        /// </summary>
        /// <param name="documentIds">parameter DM_PK_RECID rowidlist of shipment or pickticket record</param>
        /// <param name="location">parameter Location name</param>
        /// <returns>Returns Issue tickets document id</returns>
        public async Task<IEnumerable<PickTicketsPartialEntity>> GetIssuedTickets(string documentIds, string location)
        {
            try
            {
                // Payload order is the id list string, then the location name.
                ArrayList arrayList = new System.Collections.ArrayList();
                arrayList.Add(documentIds);
                arrayList.Add(location);

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<PickTicketsPartialEntity>.PostResponseAsyncEntity<ArrayList>("PickTickets/GetIssuedTickets", arrayList);
                }
                else
                {
                    return _pickTicketsService.GetIssuedTickets(documentIds,location);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to issue ticket selected pick ticketslist on basis of isAPToMDap & isRemainingToBePicked
        /// </summary>
        /// <param name="pickTicetsList">Pass PickTicket data list</param>
        /// <param name="isAPToMDap">Pass isAPToMDap</param>
        /// <param name="userTKNumber">Pass userTKNumber</param>
        /// <param name="isRemainingToBePicked">Pass isRemainingToBePicked</param>
        /// <returns>Returns result of issuing the selected pick tickets</returns>
        public async Task<string> IssueSelected(List<PickTicketsPartialEntity> pickTicetsList, bool isAPToMDap, string userTKNumber, bool isRemainingToBePicked)
        {
            try
            {
                // Payload order is the ticket list, APToMDap flag, ticket number, then the
                // remaining-to-be-picked flag.
                ArrayList arrayList = new System.Collections.ArrayList();
                arrayList.Add(pickTicetsList);
                arrayList.Add(isAPToMDap);
                // userTKNumber is sent as a string here, although GetLastTKNumber returns a long.
                arrayList.Add(userTKNumber);
                arrayList.Add(isRemainingToBePicked);

                if (SharedConstants.IsApiAvail)
                {
                    // The result string is returned unchanged.
                    return await ServiceManager<PickTicketsPartialEntity>.PostResponseAsync<ArrayList>("PickTickets/IssueSelected", arrayList);
                }
                else
                {
                    return _pickTicketsService.IssueSelected(pickTicetsList, isAPToMDap, userTKNumber, isRemainingToBePicked);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
