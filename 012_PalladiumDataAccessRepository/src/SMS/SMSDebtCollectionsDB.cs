/*
 * Reads debt-collection records and collection periods, and stores batches of debt SMS messages.
 * Each method calls the remote API under SMSDebtCollections/ when SharedConstants.IsApiAvail is
 * set. Otherwise it calls the SMSDebtCollectionsService created in the constructor.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.SMS;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.SMS
{
    public class SMSDebtCollectionsDB
    {
        #region Declaration

        /// <summary>
        /// Local service, used only when the API flag is off.
        /// </summary>
        private readonly SMSDebtCollectionsService _smsDebtCollectionsService;

        #endregion

        #region Constructor

        public SMSDebtCollectionsDB()
        {
            _smsDebtCollectionsService = new SMSDebtCollectionsService();

        }

        #endregion

        #region Public Methods

        //Get All Debt Collections
        public async Task<IEnumerable<SMSDebtCollectionDisplayEntity>> GetAllDebtCollections()
        {
            try
            {
                IEnumerable<SMSDebtCollectionDisplayEntity> lstDebtCollections;
                if (SharedConstants.IsApiAvail)
                {
                    lstDebtCollections = await ServiceManager<SMSDebtCollectionDisplayEntity>.GetResponseAsync("SMSDebtCollections/GetAllDebtCollections");
                }
                else
                {
                    // ToList materializes the service result before it is returned, so any
                    // deferred query runs inside this try block.
                    lstDebtCollections = _smsDebtCollectionsService.GetAllDebtCollections().ToList();
                }
                return lstDebtCollections;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Get Debt Collections Periods
        public async Task<IEnumerable<CoOptEntity>> GetDebtCollectionPeriods()
        {
            try
            {
                IEnumerable<CoOptEntity> lstDebtCollections;
                if (SharedConstants.IsApiAvail)
                {
                    // Periods come back as CoOptEntity items from both paths.
                    lstDebtCollections = await ServiceManager<CoOptEntity>.GetResponseAsync("SMSDebtCollections/GetDebtCollectionPeriods");
                }
                else
                {
                    lstDebtCollections = _smsDebtCollectionsService.GetDebtCollectionPeriods().ToList();
                }
                return lstDebtCollections;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        /// <summary>
        /// Stores a batch of messages built for debt collection and returns the status text from
        /// whichever path ran.
        /// </summary>
        public async Task<string> AddDebtMessages(List<SMSMessagesEntity> smsMessagesEntity)
        {
            try
            {
                string strAddSMSMessages;
                if (SharedConstants.IsApiAvail)
                {
                    // The whole message list is posted as the request body, and the returned
                    // string is passed back unchanged.
                    strAddSMSMessages = await ServiceManager<List<SMSMessagesEntity>>.PostResponseAsync("SMSDebtCollections/AddDebtMessages", smsMessagesEntity);
                }
                else
                {
                    // The local path returns the service's string result directly, matching the
                    // string returned by the API branch.
                    strAddSMSMessages = _smsDebtCollectionsService.AddDebtMessages(smsMessagesEntity);
                }
                return strAddSMSMessages;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
        #endregion
    }
}
