/*
 * Manages stored SMS messages. It reads the full list, adds, edits, deletes and clears messages,
 * and searches by cell number. It also looks up numbers by user, vendor and customer flags, and
 * records sent messages and the last received id. Every method checks SharedConstants.IsApiAvail
 * on each call. It then either calls the API under SMSMessages/ through ServiceManager or calls
 * the SMSMessagesService created in the constructor. Both paths return the same shapes: lists are
 * materialized with ToList on the local path, and delete and clear results are turned into text
 * with ToString.
 */
using System;
using System.Threading.Tasks;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using Palladium.BusinessService.SMS;
using Palladium.Common.Services;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.SMS
{
    public class SMSMessagesDB
    {
        #region Declaration

        /// <summary>
        /// Local service, used only when the API flag is off.
        /// </summary>
        private readonly SMSMessagesService _smsMessagesService;

        #endregion

        #region Constructor

        public SMSMessagesDB()
        {
            _smsMessagesService = new SMSMessagesService();
            
        }

        #endregion

        #region Public Methods

        //Get All sms messages
        public async Task<IEnumerable<SMSMessagesEntity>> GetSMSMessages()
        {
            try
            {
                IEnumerable<SMSMessagesEntity> lstSMSMessages;
                if (SharedConstants.IsApiAvail)
                {
                    lstSMSMessages = await ServiceManager<SMSMessagesEntity>.GetResponseAsync("SMSMessages/GetAllSMSMessages");
                }
                else
                {
                    // ToList materializes the local result before it is returned.
                    lstSMSMessages = _smsMessagesService.GetAllSMSMessages().ToList();
                }
                return lstSMSMessages;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Add SMS Messages
        public async Task<string> AddSMSMessage(SMSMessagesEntity smsMessagesEntity)
        {
            try
            {
                string strAddSMSMessages;
                if (SharedConstants.IsApiAvail)
                {
                    // The entity is posted as the request body, and the string from the API is
                    // returned as is.
                    strAddSMSMessages = await ServiceManager<SMSMessagesEntity>.PostResponseAsync("SMSMessages/AddSMSMessages", smsMessagesEntity);
                }
                else
                {
                    // The local add returns the service's string directly.
                    strAddSMSMessages = _smsMessagesService.AddSMSMessages(smsMessagesEntity);
                }
                return strAddSMSMessages;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Edit SMS Messages
        public async Task<string> EditSMSMessage(SMSMessagesEntity smsMessagesEntity)
        {
            try
            {
                string strEditSMSMessages;
                if (SharedConstants.IsApiAvail)
                {
                    // The edit posts the whole entity to SMSMessages/EditSMSMessages, not just the
                    // changed fields.
                    strEditSMSMessages = await ServiceManager<SMSMessagesEntity>.PostResponseAsync("SMSMessages/EditSMSMessages", smsMessagesEntity);
                }
                else
                {
                    strEditSMSMessages = _smsMessagesService.EditSMSMessages(smsMessagesEntity);
                }
                return strEditSMSMessages;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Delete SMS Messages
        public async Task<string> DeleteSMSMessage(long id)
        {
            try
            {
                string strDeleteSMSMessages;
                if (SharedConstants.IsApiAvail)
                {
                    // The id is the final route segment of a delete request, so id 42 targets
                    // SMSMessages/DeleteSMSMessages/42.
                    strDeleteSMSMessages = await ServiceManager<SMSMessagesEntity>.DeleteResponseAsync("SMSMessages/DeleteSMSMessages/" + id);
                }
                else
                {
                    // ToString turns the service's return value into text so that both branches
                    // yield a string.
                    strDeleteSMSMessages = _smsMessagesService.DeleteSMSMessages(id).ToString();
                }
                return strDeleteSMSMessages;
            }
            catch(Exception exception)
            {
                throw exception;
            }
        }

        //Clear SMS Messages
        public async Task<string> ClearSMSMessages()
        {
            try
            {
                string strClearSMSMessages;
                if (SharedConstants.IsApiAvail)
                {
                    // The API call is a GET with no arguments, and its result is read as a string.
                    strClearSMSMessages = await ServiceManager<SMSMessagesEntity>.GetResponseResultStringAsync("SMSMessages/ClearSMSMessages");                    
                }
                else
                {
                    // Applies the same ToString conversion as DeleteSMSMessage to the local
                    // result.
                    strClearSMSMessages = _smsMessagesService.ClearSMSMessages().ToString();
                }
              return strClearSMSMessages;
            }
            catch (Exception exception)
            {
                throw exception;
            }

        }

        //Get the sms number details
        public async Task<IEnumerable<SMSSearchNumberEntity>> SearchSMSNumber(string CellNumber, string PLVend, string PLCust)
        {
            try
            {
                // The three search values are added in this order, cell number first, because the
                // API receives them as a positional list.
                ArrayList arSearchSMSNum = new ArrayList();
                arSearchSMSNum.Add(CellNumber);
                arSearchSMSNum.Add(PLVend);
                arSearchSMSNum.Add(PLCust);
                IEnumerable<SMSSearchNumberEntity> lstSMSSearchNumber;
                if (SharedConstants.IsApiAvail)
                {
                    lstSMSSearchNumber = await ServiceManager<SMSSearchNumberEntity>.PostResponseAsyncEntity("SMSMessages/SearchSMSNumber", arSearchSMSNum);
                }
                else
                {
                    // The local service gets the same three values as separate arguments.
                    lstSMSSearchNumber = _smsMessagesService.SearchSMSNumber(CellNumber, PLVend, PLCust).ToList();
                }

                return lstSMSSearchNumber;
            }
            catch (Exception exception)
            {
                throw exception;
            }
            
        }

        //Get the sms number Lookup details
        public async Task<IEnumerable<SMSNumberLookupEntity>> GetSMSNumberLookupData(bool isUser, bool isVendor, bool isCustomer)
        {
            try
            {
                // The flags go in user, vendor, customer order. The API receives them positionally
                // in this order, while the local call passes them as named arguments.
                ArrayList arSearchSMSNum = new ArrayList();
                arSearchSMSNum.Add(isUser);
                arSearchSMSNum.Add(isVendor);
                arSearchSMSNum.Add(isCustomer);
                IEnumerable<SMSNumberLookupEntity> lstSMSNumberLookup;
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the flag list and reads back lookup entities.
                    lstSMSNumberLookup = await ServiceManager<SMSNumberLookupEntity>.PostResponseAsyncEntity("SMSMessages/GetSMSNumberLookupData", arSearchSMSNum);
                }
                else
                {
                    lstSMSNumberLookup = _smsMessagesService.GetSMSNumberLookupData(isUser, isVendor, isCustomer).ToList();
                }

                return lstSMSNumberLookup;
            }
            catch (Exception exception)
            {
                throw exception;
            }

        }

        //Update The sent messages
        public async Task<String> UpdateSentMessages(IEnumerable<SMSMessagesEntity> smsMessages)
        {
            try
            {
                string strUpdateSentMessages ;
                if (SharedConstants.IsApiAvail)
                {
                    // The whole sequence is posted in one request, so all sent messages are
                    // updated by a single call rather than one call per message.
                    strUpdateSentMessages = await ServiceManager<SMSMessagesEntity>.PostResponseAsync("SMSMessages/UpdateSentMessages", smsMessages);
                }
                else
                {
                    // The local path hands the same sequence to the service unchanged.
                    strUpdateSentMessages = _smsMessagesService.UpdateSentMessages(smsMessages);
                }
                return strUpdateSentMessages;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Update lastReceive ID
        public async Task<String> UpdateLastReceiveId(long lastReceiveId)
        {
            try
            {
                string strUpdateSMSReceiveId;
                if (SharedConstants.IsApiAvail)
                {
                    // The id is posted as the request body rather than as a route segment, unlike
                    // in DeleteSMSMessage.
                    strUpdateSMSReceiveId = await ServiceManager<SMSMessagesEntity>.PostResponseAsync("SMSMessages/UpdateSMSReceiveId", lastReceiveId);
                }
                else
                {
                   // The local path passes the id straight to UpdateSMSReceiveId and returns its
                   // string.
                   strUpdateSMSReceiveId = _smsMessagesService.UpdateSMSReceiveId(lastReceiveId);
                }
                return strUpdateSMSReceiveId;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
        #endregion
    }
}
