/*
 * Looks up sales document details for a customer: its description, overdue invoices, open orders
 * and quotes, plus the form location used for emailing a sales document. Every method reads
 * SharedConstants.IsApiAvail on each call. When it is true, the method posts to a SalesDocInfo
 * route through ServiceManager; otherwise it calls the SalesDocInfoService held by this instance.
 * On the remote path the arguments are packed into a positional ArrayList or sent bare. On the
 * local path they are passed as typed parameters, so a change to one path's arguments needs the
 * matching change on the other.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class SalesDocInfoDB : BaseEntity
    {
        private readonly SalesDocInfoService _salesDocInfoService;
        public SalesDocInfoDB()
        {
            _salesDocInfoService = new SalesDocInfoService();
        }

        #region -------------- Core Methods ----------------

        public async Task<CustomerEntity> GetCustomerDescription(string customerNumber)
        {
            // The customer number is wrapped in a one-element ArrayList so the post body is a
            // list, unlike GetOpenOrders and GetQuotes, which post the bare string.
            var customerEntity = new ArrayList { customerNumber };

            CustomerEntity getcustomerEntity;
            if (SharedConstants.IsApiAvail)
                getcustomerEntity = await ServiceManager<CustomerEntity>.PostResponseAsyncSingle("SalesDocInfo/GetCustomerDescription", customerEntity);
            else
                getcustomerEntity = _salesDocInfoService.GetCustomerDescription(customerNumber);
            return getcustomerEntity;
        }

        /// <summary>
        /// IsFromWorkshop reaches only the local service; the remote request carries just the
        /// customer number and the converted date.
        /// </summary>
        public async Task<IEnumerable<SalesDocInfoEntity>> GetOverdueInvoices(string customerNumber, DateTime sessionDate, bool IsFromWorkshop)
        {
            // The date goes through CommonFunctions.ConvertToUniversalDateFormat only for the
            // remote request; the local call gets the DateTime as it is.
            var entityList = new ArrayList { customerNumber, CommonFunctions.ConvertToUniversalDateFormat(sessionDate) };

            IEnumerable<SalesDocInfoEntity> getsalesDocInfoEntitiesByCustom;
            if (SharedConstants.IsApiAvail)
                getsalesDocInfoEntitiesByCustom = await ServiceManager<SalesDocInfoEntity>.PostResponseAsyncEntity("SalesDocInfo/GetOverdueInvoices", entityList);
            else
                getsalesDocInfoEntitiesByCustom = _salesDocInfoService.GetOverdueInvoices(customerNumber, sessionDate, IsFromWorkshop).ToList();
            return getsalesDocInfoEntitiesByCustom;
        }

        public async Task<IEnumerable<OrderDocDTEntity>> GetOpenOrders(string customerNumber)
        {
            IEnumerable<OrderDocDTEntity> getsalesDocInfoEntitiesByCustom;
            if (SharedConstants.IsApiAvail)
                getsalesDocInfoEntitiesByCustom = await ServiceManager<OrderDocDTEntity>.PostResponseAsyncEntity("SalesDocInfo/GetOpenOrders", customerNumber);
            else
                getsalesDocInfoEntitiesByCustom = _salesDocInfoService.GetOpenOrders(customerNumber).ToList();
            return getsalesDocInfoEntitiesByCustom;
        }

        public async Task<IEnumerable<OrderDocDTEntity>> GetQuotes(string customerNumber)
        {
            IEnumerable<OrderDocDTEntity> getsalesDocInfoEntitiesByCustom;
            if (SharedConstants.IsApiAvail)
                getsalesDocInfoEntitiesByCustom = await ServiceManager<OrderDocDTEntity>.PostResponseAsyncEntity("SalesDocInfo/GetQuotes", customerNumber);
            else
                getsalesDocInfoEntitiesByCustom = _salesDocInfoService.GetQuotes(customerNumber).ToList();
            return getsalesDocInfoEntitiesByCustom;
        }

        public async Task<string> GetFormLocationForEmailSalesDocInfo(string formDocName, string machineName)
        {
            try
            {
                var entityList = new ArrayList { formDocName, machineName };

                string output;
                if (SharedConstants.IsApiAvail)
                    output = await ServiceManager<string>.PostResponseAsync("SalesDocInfo/GetFormLocationForEmailSalesDocInfo", entityList);
                else
                    output = _salesDocInfoService.GetFormLocationForEmailSalesDocInfo(formDocName, machineName);

                return output;
            }
            catch (Exception) { throw; }
        }
        #endregion
    }
}
