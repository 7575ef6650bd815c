/*
 * Two services over the SMS tables. One keeps customer reminders with their frequency and next
 * send. The other queues messages, marks them sent with the gateway's id, clears processed ones,
 * finds who owns a number and stores the last received id. A message's sent state exists only as
 * dteSent being set.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.SMS
{
    /// <summary>Reminders texted to customers at their frequency (tblReminders).</summary>
    public class SMSRemindersService : ServiceBase
    {
        public IEnumerable<SMSRemindersEntity> GetAllReminders()
        {
            // The inner join drops reminders whose customer is not in tblCustomers. Rows sort by
            // customer, then next send.
            return Query<SMSRemindersEntity>("SELECT tblReminders.strCustName, tblCustomers.strCustDesc, tblReminders.intFreq, tblReminders.dteNextSend, tblReminders.strMessage, tblReminders.lngID AS ID FROM tblReminders INNER JOIN tblCustomers ON tblReminders.strCustName = tblCustomers.strCustName ORDER BY tblReminders.strCustName, tblReminders.dteNextSend");
        }

        public string AddReminders(SMSRemindersEntity smsRemindersEntity)
        {
            // No lngID is written. EditReminders and DeleteReminders find the row by the ID read
            // back through GetAllReminders.
            Execute("INSERT INTO tblReminders (strCustName,intFreq,dteNextSend,strMessage) VALUES (@SQstrCustName,@SQintFreq,@SQdteNextSend,@SQstrMessage)",
                new { SQstrCustName = smsRemindersEntity.CustName, SQintFreq = smsRemindersEntity.Freq, SQdteNextSend = smsRemindersEntity.NextSend, SQstrMessage = smsRemindersEntity.Message });
            return Success;
        }

        public string EditReminders(SMSRemindersEntity smsRemindersEntity)
        {
            // All four fields are overwritten. An ID matching no row changes nothing and still
            // returns Success.
            Execute("UPDATE tblReminders SET strCustName = @SQstrCustName,intFreq = @SQintFreq,dteNextSend = @SQdteNextSend,strMessage = @SQstrMessage WHERE lngID = @SQReminderID",
                new { SQstrCustName = smsRemindersEntity.CustName, SQintFreq = smsRemindersEntity.Freq, SQdteNextSend = smsRemindersEntity.NextSend, SQstrMessage = smsRemindersEntity.Message, SQReminderID = smsRemindersEntity.ID });
            return Success;
        }

        /// <summary>
        /// True only when at least one row was deleted.
        /// </summary>
        public bool DeleteReminders(long id) => Execute("DELETE FROM tblReminders WHERE lngID = @SQReminderID", new { SQReminderID = id }) > 0;
    }

    /// <summary>Text messages in and out (tblSMSMessages) and the last message id the gateway delivered (tblSMSControl).</summary>
    public class SMSMessagesService : ServiceBase
    {
        /// <summary>
        /// IsSent is worked out from dteSent being non-null, not read from a stored flag.
        /// </summary>
        private const string Select = "SELECT lngID AS Id, strCellNumber, strMessage, strSentBy, dteEntered AS EnteredDate, dteSent AS SentDate, CAST(CASE WHEN dteSent IS NULL THEN 0 ELSE 1 END AS bit) AS IsSent, strServerID, bitProcessed, bitReply FROM tblSMSMessages";

        public IEnumerable<SMSMessagesEntity> GetAllSMSMessages() => Query<SMSMessagesEntity>(Select + " ORDER BY dteEntered DESC");

        public string AddSMSMessages(SMSMessagesEntity smsMessagesEntity)
        {
            // dteSent is written only when IsSent is true, otherwise NULL, so the message reads
            // back unsent. dteEntered comes from the server clock, not the entity.
            Execute("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)",
                new { strCellNumber = smsMessagesEntity.CellNumber, strMessage = smsMessagesEntity.Message, strSentBy = smsMessagesEntity.SentBy, dteSent = smsMessagesEntity.IsSent ? (DateTime?)smsMessagesEntity.SentDate : null, strServerID = smsMessagesEntity.ServerID, bitProcessed = smsMessagesEntity.IsProcessed, bitReply = smsMessagesEntity.IsReply });
            return Success;
        }

        public string EditSMSMessages(SMSMessagesEntity smsMessagesEntity)
        {
            // Only the number and text change. The sent, server id, processed and reply values
            // stay as they were.
            Execute("UPDATE tblSMSMessages SET strCellNumber = @strCellNumber, strMessage = @strMessage WHERE lngID = @lngID", new { strCellNumber = smsMessagesEntity.CellNumber, strMessage = smsMessagesEntity.Message, lngID = smsMessagesEntity.Id });
            return Success;
        }

        public bool DeleteSMSMessages(long id) => Execute("DELETE FROM tblSMSMessages WHERE lngID = @lngID", new { lngID = id }) > 0;

        /// <summary>Removes the messages already processed; how many went.</summary>
        public int ClearSMSMessages() => Execute("DELETE FROM tblSMSMessages WHERE bitProcessed = 1");

        /// <summary>Who has the cell number: a user, a vendor or a customer.</summary>
        public IEnumerable<SMSSearchNumberEntity> SearchSMSNumber(string CellNumber, string PLVend, string PLCust)
        {
            // UNION ALL keeps one row per match, so a number shared by a user and a customer gives
            // two rows. User rows are labelled 'User', and vendor and customer rows take the
            // labels passed in.
            return Query<SMSSearchNumberEntity>("SELECT strUserName AS Name, 'User' AS Type FROM tblUsers WHERE strCellNumber = @SQCell UNION ALL SELECT strVendName, @SQVend FROM tblVendors WHERE strCellPhone = @SQCell UNION ALL SELECT strCustName, @SQCust FROM tblCustomers WHERE strCellPhone = @SQCell",
                new { SQCell = CellNumber, SQVend = PLVend, SQCust = PLCust });
        }

        /// <summary>The cell numbers of users, vendors and/or customers.</summary>
        public IEnumerable<SMSNumberLookupEntity> GetSMSNumberLookupData(bool isUser, bool isVendor, bool isCustomer)
        {
            // Each flag switches its branch on through @SQ…=1, so all false returns nothing. UNION
            // drops duplicate numbers across the three sources, and blank or NULL numbers are
            // skipped.
            return Query<SMSNumberLookupEntity>("SELECT strCellNumber FROM tblUsers WHERE @SQUser = 1 AND ISNULL(strCellNumber, '') <> '' UNION SELECT strCellPhone FROM tblVendors WHERE @SQVendor = 1 AND ISNULL(strCellPhone, '') <> '' UNION SELECT strCellPhone FROM tblCustomers WHERE @SQCustomer = 1 AND ISNULL(strCellPhone, '') <> ''",
                new { SQUser = isUser, SQVendor = isVendor, SQCustomer = isCustomer });
        }

        /// <summary>Marks the messages the gateway took as sent now, with its id for each.</summary>
        public string UpdateSentMessages(IEnumerable<SMSMessagesEntity> smsMessages)
        {
            // All updates run on one connection and are committed after the loop.
            using (var db = Open(true))
            {
                // Each message is found by Id. dteSent takes the server time and bitProcessed
                // takes the entity's IsProcessed.
                foreach (var message in smsMessages)
                    db.Execute("UPDATE tblSMSMessages SET dteSent = GetDate(), strServerID = @SQstrServerID, bitProcessed = @SQbitProcessed WHERE lngId = @SQRecordID", new { SQstrServerID = message.ServerID, SQbitProcessed = message.IsProcessed, SQRecordID = message.Id });
                db.Commit();
            }
            return Success;
        }

        public string UpdateSMSReceiveId(long lastReceiveId)
        {
            // With no WHERE, every row of tblSMSControl gets the id.
            Execute("UPDATE tblSMSControl SET lngReceiveID = @SQlngReceiveID", new { SQlngReceiveID = lastReceiveId });
            return Success;
        }
    }
}
