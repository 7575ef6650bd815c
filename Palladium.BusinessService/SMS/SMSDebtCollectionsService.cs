using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.SMS
{
    /// <summary>Debt collection by SMS: what each customer owes by age, and queueing the messages (tblSMSMessages).</summary>
    public class SMSDebtCollectionsService : ServiceBase
    {
        /// <summary>
        /// Active customers owing money, with their cell phone and what they owe by days past
        /// due (the company's receivable periods): not yet due, up to period 1, up to period 2,
        /// up to period 3, and beyond.
        /// </summary>
        public IEnumerable<SMSDebtCollectionDisplayEntity> GetAllDebtCollections()
        {
            const string owing = "(SELECT SUM(D.decAmount) FROM tblCustTransDT D WHERE D.lngCustTrID = T.lngCustTrID AND ISNULL(D.bitReversed, 0) = 0)";
            const string days = "DATEDIFF(day, ISNULL(T.dteDueDate, T.dteJournalDate), GETDATE())";
            return Query<SMSDebtCollectionDisplayEntity>("SELECT C.strCustName AS CustomerName, C.strCustDesc AS CustomerDesc, ISNULL(C.strCellPhone, '') AS CellPhone, " +
                "SUM(CASE WHEN A.Days <= 0 THEN A.Owing ELSE 0 END) AS [Current], SUM(CASE WHEN A.Days > 0 AND A.Days <= P.P1 THEN A.Owing ELSE 0 END) AS Period2, " +
                "SUM(CASE WHEN A.Days > P.P1 AND A.Days <= P.P2 THEN A.Owing ELSE 0 END) AS Period3, SUM(CASE WHEN A.Days > P.P2 AND A.Days <= P.P3 THEN A.Owing ELSE 0 END) AS Period4, SUM(CASE WHEN A.Days > P.P3 THEN A.Owing ELSE 0 END) AS Period5 " +
                "FROM (SELECT T.strCustName, " + owing + " AS Owing, " + days + " AS Days FROM tblCustTrans T) A INNER JOIN tblCustomers C ON C.strCustName = A.strCustName " +
                "CROSS JOIN (SELECT TOP 1 ISNULL(intRecPeriod1, 30) AS P1, ISNULL(intRecPeriod2, 60) AS P2, ISNULL(intRecPeriod3, 90) AS P3 FROM tblCoOpts) P " +
                "WHERE ISNULL(C.bitInactive, 0) = 0 AND ISNULL(A.Owing, 0) <> 0 GROUP BY C.strCustName, C.strCustDesc, C.strCellPhone HAVING SUM(A.Owing) > 0 ORDER BY C.strCustName");
        }

        public IEnumerable<CoOptEntity> GetDebtCollectionPeriods() => Query<CoOptEntity>("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3 FROM tblCoOpts");

        /// <summary>Queues the messages to be sent.</summary>
        public string AddDebtMessages(List<SMSMessagesEntity> smsMessagesEntity)
        {
            using (var db = Open(true))
            {
                foreach (var message in smsMessagesEntity ?? new List<SMSMessagesEntity>())
                    db.Execute("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,strServerID,bitProcessed,bitReply) VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@strServerID,0,0)",
                        new { strCellNumber = message.CellNumber, strMessage = message.Message, strSentBy = message.SentBy, strServerID = message.ServerID });
                db.Commit();
            }
            return Success;
        }
    }
}
