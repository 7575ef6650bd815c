/*
 * Supplies the lookups and customer list for SMS marketing: price lists, optional record fields,
 * the data values of a chosen field, and the customers that match a set of filter flags. Each
 * method uses the remote API under SMSMarketing/ when SharedConstants.IsApiAvail is set. Otherwise
 * it uses an SMSMarketingService created in the constructor.
 */
using System;
using System.Threading.Tasks;
using System.Collections;
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.BusinessService.SMS;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Common.Helpers;

namespace Palladium.DataAccess.Repository.SMS
{
    public class SMSMarketingDB
    {
        #region Declaration

        /// <summary>
        /// Local service, used only when the API flag is off.
        /// </summary>
        private readonly SMSMarketingService _smsMarketingService;

        #endregion

        #region Constructor

        public SMSMarketingDB()
        {
            _smsMarketingService = new SMSMarketingService();
        }

        #endregion

        #region Public Methods

        //Get Price lists
        public async Task<IEnumerable<string>> GetPriceLists()
        {
            try
            {
                IEnumerable<string> lststrPriceLists;
                if (SharedConstants.IsApiAvail)
                {
                    // Price list names are read as plain strings, and an empty result is passed
                    // back unchanged.
                    lststrPriceLists = await ServiceManager<string>.GetResponseAsync("SMSMarketing/GetPriceLists");
                }
                else
                {
                    // There is no ToList here; the service's sequence is returned as given.
                    lststrPriceLists = _smsMarketingService.GetPriceLists();
                }
                return lststrPriceLists;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }


        //Get Filter Marketing OptFld
        public async Task<IEnumerable<string>> GetRecOptionFields()
        {
            try
            {
                IEnumerable<string> lststrPriceLists;
                if (SharedConstants.IsApiAvail)
                {
                    lststrPriceLists = await ServiceManager<string>.GetResponseAsync("SMSMarketing/GetRecOptionFields");
                }
                else
                {
                    // Option field names come back as plain strings from both paths.
                    lststrPriceLists =  _smsMarketingService.GetRecOptionFields();

                }
                return lststrPriceLists;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Get Field Data values for the selected field
        public async Task<IEnumerable<string>> GetFieldData(int selectedField)
        {
            try
            {
                IEnumerable<string> lststrFieldData;
                if (SharedConstants.IsApiAvail)
                {
                    // The selected field number is appended as a route segment, so field 3
                    // requests SMSMarketing/GetFieldData/3.
                    lststrFieldData = await ServiceManager<string>.GetResponseAsync("SMSMarketing/GetFieldData/" + selectedField);
                }
                else
                {
                    lststrFieldData = _smsMarketingService.GetFieldData(selectedField);
                }
                return lststrFieldData;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Get Marketing Customers
        public async Task<IEnumerable<CustomerMarketingEntity>> GetCustomers(bool isAll, bool isPriceList, bool isBetween, bool isBetweenWithout, bool isOptionalField, string homeCurrency, string pricelist, DateTime startDate, DateTime endDate, int selectedField, string selectdFieldData)
        {
            try
            {
                // The eleven arguments are posted positionally, so this order must match what the
                // API reads. Dates are converted with ConvertToUniversalDateFormat for the API,
                // while the local service receives the DateTime values directly.
                var lstParameter = new ArrayList { isAll, isPriceList, isBetween, isBetweenWithout, isOptionalField, homeCurrency, pricelist, CommonFunctions.ConvertToUniversalDateFormat(startDate), CommonFunctions.ConvertToUniversalDateFormat(endDate), selectedField, selectdFieldData };
                IEnumerable<CustomerMarketingEntity> lststrMarketingCustomers;
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the parameter list and reads back customer entities from the
                    // GetMarketingCustomers route.
                    lststrMarketingCustomers = await ServiceManager<CustomerMarketingEntity>.PostResponseAsyncEntity("SMSMarketing/GetMarketingCustomers", lstParameter);
                }
                else
                {
                   // The local call builds no list and passes the eleven arguments straight
                   // through.
                   lststrMarketingCustomers =  _smsMarketingService.GetMarketingCustomers(isAll, isPriceList, isBetween, isBetweenWithout, isOptionalField, homeCurrency, pricelist, startDate, endDate, selectedField, selectdFieldData);
                }
                return lststrMarketingCustomers;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
        #endregion
    }
}
