using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.CRM
{
    /// <summary>
    /// The CRM calendar: the actions booked on it (tblCRMActivityActions with IsCalendar), one
    /// resource per user (numbered in name order), and the user's reminders.
    /// </summary>
    public class CRMCalendarService : ServiceBase
    {
        /// <summary>The booked actions; an administrator's shows everyone's, a user's those given to the user.</summary>
        public IEnumerable<CRMCalendarEntity> GetCRMCalendarDetailsADO(string userName, bool isAdmin)
        {
            var resources = GetUserListCalendarADO().ToDictionary(u => u.UserName, u => (int)u.ID, StringComparer.OrdinalIgnoreCase);
            var items = Query<CRMCalendarEntity>("SELECT X.ActivityActionID, X.AssignTo, A.ActivityName + ' - ' + ISNULL(X.ActionType, '') AS Subject, X.ActionDescription AS Description, ISNULL(X.StartTime, X.DueDate) AS StartTime, ISNULL(X.EndTime, ISNULL(X.StartTime, X.DueDate)) AS EndTime " +
                "FROM tblCRMActivityActions X INNER JOIN tblCRMActivity A ON A.ActivityID = X.ActivityID WHERE X.IsCalendar = 1 AND ISNULL(X.IsInactive, 0) = 0 AND (@SQAdmin = 1 OR X.AssignTo = @SQUser) ORDER BY StartTime",
                new { SQAdmin = isAdmin, SQUser = userName });
            foreach (var item in items)
                item.ResourceId = item.AssignTo != null && resources.TryGetValue(item.AssignTo, out int id) ? id : 0;
            return items;
        }

        /// <summary>Last year's start when the company has a last year on file, else this year's.</summary>
        public DateTime GetFirstYearDate(DateTime currentYearDate, DateTime lYdate) => GetLastYearCount() > 0 ? lYdate : currentYearDate;

        /// <summary>How many journals last year holds.</summary>
        public int GetLastYearCount() => Scalar<int>("SELECT COUNT(*) FROM tblJournalLY");

        /// <summary>The users as calendar resources, numbered from 1 in name order.</summary>
        public IEnumerable<CRMUserEntity> GetUserListCalendarADO()
        {
            return Values<string>("SELECT strUserName FROM tblUsers ORDER BY strUserName").Select((name, i) => new CRMUserEntity { ID = i + 1, UserName = name }).ToList();
        }

        public CRMActivityActionEntity GetActivityActionsByID(long id)
        {
            return Single<CRMActivityActionEntity>("SELECT X.*, A.ActivityName, A.ActivityGroupName FROM tblCRMActivityActions X INNER JOIN tblCRMActivity A ON A.ActivityID = X.ActivityID WHERE X.ActivityActionID = @SQId", new { SQId = id });
        }

        /// <summary>The user's open actions due by today.</summary>
        public IEnumerable<CRMActivityActionEntity> LoadCRMNotifitcationDetails(string userName)
        {
            return Query<CRMActivityActionEntity>("SELECT X.*, A.ActivityName, A.ActivityGroupName FROM tblCRMActivityActions X INNER JOIN tblCRMActivity A ON A.ActivityID = X.ActivityID WHERE X.AssignTo = @SQUser AND ISNULL(X.IsInactive, 0) = 0 AND X.DueDate < @SQTomorrow ORDER BY X.DueDate",
                new { SQUser = userName, SQTomorrow = DateTime.Today.AddDays(1) });
        }
    }
}
