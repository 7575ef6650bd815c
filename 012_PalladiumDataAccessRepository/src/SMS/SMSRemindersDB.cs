/*
 * Lists, adds, edits and deletes SMS reminders. Each call checks SharedConstants.IsApiAvail and
 * goes either to the API under SMSReminders/ via ServiceManager or to the SMSRemindersService
 * created in the constructor. Both paths return either a list of reminders or a status string.
 */
using System;
using System.Threading.Tasks;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using Palladium.BusinessService.SMS;
using Palladium.Common.Services;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.SMS
{
    public class SMSRemindersDB
    {
        #region Declaration

        /// <summary>
        /// Local service, used only when the API flag is off.
        /// </summary>
        private readonly SMSRemindersService _smsReminderService;

        #endregion

        #region Constructor

        public SMSRemindersDB()
        {
            _smsReminderService = new SMSRemindersService();
        }
        #endregion
        #region Public Method

        /// <summary>
        /// Returns every reminder; on the local path the result is materialized with ToList before
        /// it is returned.
        /// </summary>
        public async Task<IEnumerable<SMSRemindersEntity>> GetAllReminders()
        {
            try
            {
                IEnumerable<SMSRemindersEntity> lstReminders;
                // The flag is read on every call rather than cached in the instance.
                if (SharedConstants.IsApiAvail)
                {
                    lstReminders = await ServiceManager<SMSRemindersEntity>.GetResponseAsync("SMSReminders/GetAllReminders");
                }
                else
                {
                    lstReminders = _smsReminderService.GetAllReminders().ToList();
                }
                return lstReminders;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        /// <summary>
        /// Posts the new reminder entity and returns the status text from whichever path ran.
        /// </summary>
        public async Task<string> AddReminders(SMSRemindersEntity smsRemindersEntity)
        {
            try
            {
                string strAddReminders;
                if (SharedConstants.IsApiAvail)
                {
                    strAddReminders = await ServiceManager<SMSRemindersEntity>.PostResponseAsync("SMSReminders/AddReminders", smsRemindersEntity);
                }
                else
                {
                    strAddReminders = _smsReminderService.AddReminders(smsRemindersEntity);
                }
                return strAddReminders;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        /// <summary>
        /// Posts the whole edited reminder to SMSReminders/EditReminders, and the local path passes
        /// the same entity to EditReminders.
        /// </summary>
        public async Task<string> EditReminders(SMSRemindersEntity smsRemindersEntity)
        {
            try
            {
                string strEditReminders;
                if (SharedConstants.IsApiAvail)
                {
                    strEditReminders = await ServiceManager<StatusTypesEntity>.PostResponseAsync("SMSReminders/EditReminders",smsRemindersEntity);
                }
                else
                {
                    strEditReminders = _smsReminderService.EditReminders(smsRemindersEntity);
                }
                return strEditReminders;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        /// <summary>
        /// Deletes by id. The API receives the id as the last route segment of a delete request, so
        /// id 7 gives SMSReminders/DeleteReminders/7.
        /// </summary>
        public async Task<string> DeleteReminders(long id)
        {
            try
            {
                string strDeleteReminder;
                if (SharedConstants.IsApiAvail)
                {
                    strDeleteReminder = await ServiceManager<SMSRemindersEntity>.DeleteResponseAsync("SMSReminders/DeleteReminders/" + id);
                }
                else
                {
                    // ToString turns the service's return value into text so that both branches
                    // yield a string.
                    strDeleteReminder = _smsReminderService.DeleteReminders(id).ToString();
                }
                return strDeleteReminder;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
        #endregion
    }
}
