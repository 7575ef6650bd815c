/*
 * Computes the figures for the home and statistics pages and runs the company bulletin board.
 * MainHomeService totals documents by kind for one user against everyone in a date range, and
 * counts the approvals and tasks waiting on the user. It also reports closed sales documents by
 * reason with a conversion percent, and the user's share of invoiced sales.
 * MainHomeTransactionsService picks one of eight fixed queries by index, and MyStatisticsService
 * counts eight document kinds for one user or all. CompanyBulletinsService stores bulletins with
 * their users and read marks and renders the active ones as one RTF text. Date ranges cover the
 * whole end day by comparing with the start of the next day.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Home
{
    /// <summary>The home page's document figures for a user and period (home currency totals).</summary>
    public class MainHomeService : ServiceBase
    {
        // One row per document kind: the user's count and amount, and everyone's.
        private const string DocumentSums =
            "SELECT @SQKind AS Kind, SUM(CASE WHEN strUserName = @SQUser THEN 1 ELSE 0 END) AS UserCount, ISNULL(SUM(CASE WHEN strUserName = @SQUser THEN decTotal ELSE 0 END), 0) AS UserAmount, COUNT(*) AS TotalCount, ISNULL(SUM(decTotal), 0) AS TotalAmount FROM {0} WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd{1}";

        /// <summary>
        /// Counts and home-currency totals of sales and purchase invoices, orders and quotes in the
        /// period (end date included), the user's own and the company's, the approvals that wait on
        /// the user and the user's tasks.
        /// </summary>
        public DisplaySalesPurchaseDocCount GetSalesPurchaseDocumentsCountADO(string currentUserName, DateTime startDate, DateTime endDate)
        {
            var result = new DisplaySalesPurchaseDocCount();
            // Time parts are dropped and the end bound is exclusive, set to the day after endDate.
            // A document stamped late on the end day still counts; one stamped at midnight the
            // next day does not.
            var period = new { SQUser = currentUserName, SQStart = startDate.Date, SQEnd = endDate.Date.AddDays(1) };
            using (var db = Open())
            {
                (int userCount, decimal userAmount, int totalCount, decimal totalAmount) Sums(string table, string filter)
                {
                    // The table and filter are spliced into the SQL text, not bound as parameters.
                    // They must come only from the fixed literals passed below.
                    var row = db.Table(string.Format(DocumentSums, table, filter), new { SQKind = table, period.SQUser, period.SQStart, period.SQEnd }).Rows[0];
                    // Only UserCount can be NULL: a SUM over no rows is NULL, while the amounts
                    // are wrapped in ISNULL and COUNT(*) gives 0. With no documents in the period,
                    // all four values come back as 0.
                    return (Convert.ToInt32(row["UserCount"] is DBNull ? 0 : row["UserCount"]), Convert.ToDecimal(row["UserAmount"]), Convert.ToInt32(row["TotalCount"]), Convert.ToDecimal(row["TotalAmount"]));
                }

                // Orders and quotes share a table: intDocType 1 selects orders and 2 quotes, in
                // tblOrderDoc for sales and in tblOrderDocP for purchases.
                var si = Sums("tblInvoiceDoc", "");
                var so = Sums("tblOrderDoc", " AND intDocType = 1");
                var sq = Sums("tblOrderDoc", " AND intDocType = 2");
                var pi = Sums("tblInvoiceDocP", "");
                var po = Sums("tblOrderDocP", " AND intDocType = 1");
                var pq = Sums("tblOrderDocP", " AND intDocType = 2");
                // Counts are handed on as strings and amounts as decimals. The same pattern
                // repeats for each of the six document kinds.
                result.SalesInvoiceCount = si.userCount.ToString(); result.SalesInvoiceAmount = si.userAmount; result.SalesInvoiceTotalCount = si.totalCount.ToString(); result.SalesInvoiceTotalAmount = si.totalAmount;
                result.SalesOrderCount = so.userCount.ToString(); result.SalesOrderAmount = so.userAmount; result.SalesOrderTotalCount = so.totalCount.ToString(); result.SalesOrderTotalAmount = so.totalAmount;
                result.SalesQuoteCount = sq.userCount.ToString(); result.SalesQuoteAmount = sq.userAmount; result.SalesQuoteTotalCount = sq.totalCount.ToString(); result.SalesQuoteTotalAmount = sq.totalAmount;
                result.PurchaseInvoiceCount = pi.userCount.ToString(); result.PurchaseInvoiceAmount = pi.userAmount; result.PurchaseInvoiceTotalCount = pi.totalCount.ToString(); result.PurchaseInvoiceTotalAmount = pi.totalAmount;
                result.PurchaseOrderCount = po.userCount.ToString(); result.PurchaseOrderAmount = po.userAmount; result.PurchaseOrderTotalCount = po.totalCount.ToString(); result.PurchaseOrderTotalAmount = po.totalAmount;
                result.PurchaseQuoteCount = pq.userCount.ToString(); result.PurchaseQuoteAmount = pq.userAmount; result.PurchaseQuoteTotalCount = pq.totalCount.ToString(); result.PurchaseQuoteTotalAmount = pq.totalAmount;

                // This count ignores the period. Every requisition not yet cleared whose selected
                // approver is the user counts once per approval row.
                result.RequisitionApproveCount = db.Scalar<int>("SELECT COUNT(*) FROM tblInvIntReqDoc_IRApprovals A INNER JOIN tblInvIntReqDoc R ON R.strInvIntReqDocID = A.strInvIntReqDocID WHERE A.strSelectedApproverUserName = @SQUser AND ISNULL(R.bitCleared, 0) = 0", period);
                // Credit requests waiting on the user are those with no approval date yet, counted
                // over all time.
                result.CreditRequestApproveCount = db.Scalar<int>("SELECT COUNT(*) FROM tblCNApprovalTracking WHERE strApproverUsername = @SQUser AND dteDateofApproval IS NULL", period);
                // Credit notes are the sales invoices whose number starts with CN, counted in the
                // period for every user, not only this one.
                result.CreditNoteCount = db.Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID LIKE 'CN%' AND dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd", period);

                // The user's tasks (tblToDo, given to or entered by the user; status 0 open, 1 assigned, 2 in progress).
                var tasks = new { period.SQUser, SQToday = DateTime.Today, SQTomorrow = DateTime.Today.AddDays(1) };
                // This shared FROM/WHERE makes a task the user's when it is assigned to them or
                // entered by them. Today and tomorrow come from the application server's clock,
                // not from the requested period.
                const string mine = "FROM tblToDo WHERE (strAssUser = @SQUser OR strEntUser = @SQUser)";
                result.OpenTask = db.Scalar<int>("SELECT COUNT(*) " + mine + " AND intStatus = 0", tasks);
                // Assigned tasks (status 1) have no count of their own. They appear only in the
                // two overdue counts below.
                result.InProgressTask = db.Scalar<int>("SELECT COUNT(*) " + mine + " AND intStatus = 2", tasks);
                // Overdue means not completed (status 3 is excluded) and due before today. A task
                // due at 09:00 today and checked at 17:00 counts in OverdueToday, not here.
                result.OverdueTask = db.Scalar<int>("SELECT COUNT(*) " + mine + " AND intStatus IN (0, 1, 2) AND dteDateDue < @SQToday", tasks);
                result.OverdueToday = db.Scalar<int>("SELECT COUNT(*) " + mine + " AND intStatus IN (0, 1, 2) AND dteDateDue >= @SQToday AND dteDateDue < @SQTomorrow", tasks);
            }
            return result;
        }

        /// <summary>
        /// Sales quotes and orders closed without a sale in the period, one row per reason code they
        /// were closed with, then "Efficiency %": the share of the closed quotes that became sales.
        /// "&lt;&lt;ALL&gt;&gt;" as the user counts every user's documents.
        /// </summary>
        public IEnumerable<DisplayLostSalesDataEntity> GetLostSalesDataADO(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            // Closed documents are filtered by dteSystemDate, not by the journal date the other
            // figures on this page use.
            var values = new { SQUser = currentUserName, SQStart = startDate.Date, SQEnd = finishDate.Date.AddDays(1) };
            // bitCleared = 1 takes quotes and orders alike, since there is no intDocType filter.
            // The user name '<<ALL>>' turns the user filter off.
            const string closed = "FROM tblOrderDoc WHERE bitCleared = 1 AND dteSystemDate >= @SQStart AND dteSystemDate < @SQEnd AND (@SQUser = '<<ALL>>' OR strUserName = @SQUser)";
            using (var db = Open())
            {
                // There is one row per non-empty reason code, with quotes and orders counted
                // together. Documents closed without a reason code do not appear in these rows.
                var rows = db.Query<DisplayLostSalesDataEntity>("SELECT strSOReasonCode AS SalesDoc, COUNT(*) AS SalesDocCount " + closed + " AND ISNULL(strSOReasonCode, '') <> '' GROUP BY strSOReasonCode ORDER BY strSOReasonCode", values);
                // Among closed quotes, one without a reason code is counted as having become a
                // sale, and one with a code as lost.
                int quotes = db.Scalar<int>("SELECT COUNT(*) " + closed + " AND intDocType = 2", values);
                int lost = db.Scalar<int>("SELECT COUNT(*) " + closed + " AND intDocType = 2 AND ISNULL(strSOReasonCode, '') <> ''", values);
                // The percent is integer division, truncated. With 7 closed quotes of which 2
                // carry a reason, (7 - 2) * 100 / 7 = 500 / 7 = 71. No closed quotes gives 0
                // instead of dividing by zero.
                rows.Add(new DisplayLostSalesDataEntity { SalesDoc = "Efficiency %", SalesDocCount = quotes == 0 ? 0 : (quotes - lost) * 100 / quotes });
                return rows;
            }
        }

        /// <summary>The user's share (percent) of the company's sales invoice total in the period.</summary>
        public decimal GetPerformanceIndicatorData(DateTime startDate, DateTime finishDate, string currentUserName)
        {
            var values = new { SQUser = currentUserName, SQStart = startDate.Date, SQEnd = finishDate.Date.AddDays(1) };
            using (var db = Open())
            {
                // Both totals take every invoice row in the period by journal date, CN-numbered
                // rows included with their stored totals.
                decimal all = db.Scalar<decimal>("SELECT ISNULL(SUM(decTotal), 0) FROM tblInvoiceDoc WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd", values);
                decimal mine = db.Scalar<decimal>("SELECT ISNULL(SUM(decTotal), 0) FROM tblInvoiceDoc WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd AND strUserName = @SQUser", values);
                // A company total of zero gives 0. Otherwise the share is rounded to two places;
                // 2,500 of 10,000 gives 25.00.
                return all == 0 ? 0 : Math.Round(mine * 100 / all, 2);
            }
        }
    }
}

namespace Palladium.BusinessService
{
    /// <summary>The home page's transaction tabs: documents of one kind from a date on, newest first.</summary>
    public class MainHomeTransactionsService : ServiceBase
    {
        // In the order of Palladium.Common.Enums.DocumentTransaction.
        private static readonly string[] Sources =
        {
            "SELECT strInvPDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblInvoiceDocP WHERE dteJournalDate >= @SQStart",
            "SELECT strOrdPDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblOrderDocP WHERE intDocType = 1 AND dteJournalDate >= @SQStart",
            "SELECT strInvIntReqDocID AS DocumentNumber, 0 AS Total, 0 AS TotalF, NULL AS Currency, CAST(0 AS bit) AS IsForeign, dteJournalDate FROM tblInvIntReqDoc WHERE dteJournalDate >= @SQStart",
            "SELECT strInvDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblInvoiceDoc WHERE dteJournalDate >= @SQStart",
            "SELECT strOrdDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblOrderDoc WHERE intDocType = 1 AND dteJournalDate >= @SQStart",
            "SELECT strOrdDocID AS DocumentNumber, decTotal AS Total, decTotalF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblOrderDoc WHERE intDocType = 2 AND dteJournalDate >= @SQStart",
            "SELECT CAST(lngVendPayID AS nvarchar(50)) AS DocumentNumber, lngVendPayID AS VendCustPayID, decAmount AS Total, decAmount AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblVendPay WHERE dteJournalDate >= @SQStart",
            "SELECT CAST(lngCustPayID AS nvarchar(50)) AS DocumentNumber, lngCustPayID AS VendCustPayID, decAmount AS Total, decAmountF AS TotalF, strCurrency AS Currency, bitIsForeign AS IsForeign, dteJournalDate FROM tblCustPay WHERE dteJournalDate >= @SQStart",
        };

        /// <summary>
        /// transactionType indexes Sources, so the array order must stay in step with the enum.
        /// Every query returns the same columns, with fillers (zero totals, NULL currency) where a
        /// source has none, as for requisitions.
        /// </summary>
        public IEnumerable<DisplayDocsTransEntity> GetMainHomeTransactionData(int transactionType, DateTime startDate)
        {
            // An index outside 0 to 7 throws instead of reading past the array.
            if (transactionType < 0 || transactionType >= Sources.Length)
                throw new ArgumentOutOfRangeException(nameof(transactionType));
            // Only a start date bounds the list. Everything from that day on comes back, newest
            // journal date first.
            return Query<DisplayDocsTransEntity>(Sources[transactionType] + " ORDER BY dteJournalDate DESC", new { SQStart = startDate.Date });
        }
    }

    /// <summary>
    /// Document counts for the statistics page, eight rows in a fixed order: journal entries,
    /// sales quotes, sales orders, sales invoices, receipts, purchase orders, purchase invoices,
    /// payments.
    /// </summary>
    public class MyStatisticsService : ServiceBase
    {
        /// <summary>
        /// Each row holds a label, a table and an extra filter; the table and filter are spliced
        /// into the SQL. Row order here is the order of the output.
        /// </summary>
        private static readonly string[,] Documents =
        {
            { "Journal Entries", "tblJournalEntryDoc", "" },
            { "Sales Quotes", "tblOrderDoc", " AND intDocType = 2" },
            { "Sales Orders", "tblOrderDoc", " AND intDocType = 1" },
            { "Sales Invoices", "tblInvoiceDoc", "" },
            { "Receipts", "tblCustPay", "" },
            { "Purchase Orders", "tblOrderDocP", " AND intDocType = 1" },
            { "Purchase Invoices", "tblInvoiceDocP", "" },
            { "Payments", "tblVendPay", "" },
        };

        public IEnumerable<DisplayLostSalesDataEntity> GetMyStatisticsDataForCurrentUser(DateTime startDate, DateTime endDate, string userName) => Counts(startDate, endDate, userName);

        public IEnumerable<DisplayLostSalesDataEntity> GetMyStatisticsDataForAllUser(DateTime startDate, DateTime endDate) => Counts(startDate, endDate, null);

        private List<DisplayLostSalesDataEntity> Counts(DateTime startDate, DateTime endDate, string userName)
        {
            var values = new { SQStart = startDate.Date, SQEnd = endDate.Date.AddDays(1), SQUser = userName };
            var rows = new List<DisplayLostSalesDataEntity>();
            using (var db = Open())
            {
                // One COUNT runs per row, eight queries on one connection. An empty period gives
                // zeros, so all eight rows are always returned.
                for (int i = 0; i < Documents.GetLength(0); i++)
                    rows.Add(new DisplayLostSalesDataEntity
                    {
                        SalesDoc = Documents[i, 0],
                        SalesDocCount = db.Scalar<int>("SELECT COUNT(*) FROM " + Documents[i, 1] + " WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd AND (@SQUser IS NULL OR strUserName = @SQUser)" + Documents[i, 2], values)
                    });
            }
            return rows;
        }
    }
}

namespace Palladium.BusinessService.Home
{
    /// <summary>
    /// Company bulletins (tblCompanyBulletins) and the users each is addressed to, with whether
    /// they have read it (tblCompanyBulletinUsers); also who has read the CRM activity
    /// notifications (tblCRMActivityNotifications).
    /// </summary>
    public class CompanyBulletinsService : ServiceBase
    {
        /// <summary>
        /// BulletinId, CompanyBulletinUser and IsRead are paired with no column. The insert of a
        /// new bulletin row is given this map.
        /// </summary>
        private const string NewBulletin = "BulletinId=,CompanyBulletinUser=,IsRead=";

        public string DeleteBulletin(long bulletinID)
        {
            using (var db = Open(true))
            {
                // Addressed users are removed before the bulletin, in the same transaction, so no
                // user row is left pointing at a deleted bulletin.
                db.Execute("DELETE FROM tblCompanyBulletinUsers WHERE BulletinId = @SQId", new { SQId = bulletinID });
                db.Execute("DELETE FROM tblCompanyBulletins WHERE BulletinId = @SQId", new { SQId = bulletinID });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Adds the bulletin, addressed to its users.</summary>
        public string SaveBulletin(CompanyBulletinsEntity bullatinRtf)
        {
            using (var db = Open(true))
            {
                db.Insert("tblCompanyBulletins", bullatinRtf, NewBulletin);
                // The new bulletin's id is read back as the highest BulletinId inside the same
                // transaction, then used for its user rows.
                long id = db.Scalar<long>("SELECT MAX(BulletinId) FROM tblCompanyBulletins");
                AddUsers(db, id, bullatinRtf);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Writes the bulletin over its row; users kept on it keep their read mark, new ones have it unread.</summary>
        public string UpdateBulletin(CompanyBulletinsEntity bullatinRtf)
        {
            using (var db = Open(true))
            {
                // Every listed column is written, so a value left null on the entity becomes null
                // in the row. Columns not listed keep their stored values.
                db.Execute("UPDATE tblCompanyBulletins SET BulletinDate = @BulletinDate, BulletinNote = @BulletinNote, OwnerName = @OwnerName, CRMGroup = @CRMGroup, IsInactive = @IsInactive, UpdatedUser = @UpdatedUser, UpdatedDate = @UpdatedDate WHERE BulletinId = @BulletinId",
                    Fields(bullatinRtf, "BulletinId,BulletinDate,BulletinNote,OwnerName,CRMGroup,IsInactive,UpdatedUser,UpdatedDate"));
                // A null user list counts as empty, so an update that sends no users removes every
                // addressed user.
                var users = (bullatinRtf.CompanyBulletinUser ?? new System.Collections.ObjectModel.ObservableCollection<CompanyBulletinsUserEntity>()).Select(u => u.UserName).ToList();
                // Only users dropped from the list are deleted. Users who stay keep their IsRead
                // and ReadDate as stored.
                foreach (string user in db.Values<string>("SELECT UserName FROM tblCompanyBulletinUsers WHERE BulletinId = @SQId", new { SQId = bullatinRtf.BulletinId }).Where(u => !users.Contains(u)))
                    db.Execute("DELETE FROM tblCompanyBulletinUsers WHERE BulletinId = @SQId AND UserName = @SQUser", new { SQId = bullatinRtf.BulletinId, SQUser = user });
                // AddUsers inserts only the users not yet on the bulletin, and they start unread.
                AddUsers(db, bullatinRtf.BulletinId, bullatinRtf);
                db.Commit();
            }
            return Success;
        }

        private static void AddUsers(Db db, long id, CompanyBulletinsEntity bulletin)
        {
            // NOT EXISTS means a user listed twice, or already on the bulletin, ends up with a
            // single row.
            foreach (var user in bulletin.CompanyBulletinUser ?? new System.Collections.ObjectModel.ObservableCollection<CompanyBulletinsUserEntity>())
                db.Execute("INSERT INTO tblCompanyBulletinUsers (BulletinId, UserName, IsRead) SELECT @SQId, @SQUser, 0 WHERE NOT EXISTS (SELECT 1 FROM tblCompanyBulletinUsers WHERE BulletinId = @SQId AND UserName = @SQUser)", new { SQId = id, SQUser = user.UserName });
        }

        /// <summary>The active bulletins up to today as one RTF text, a line each (date, from, and the bulletin's first line).</summary>
        public string GetBulletin()
        {
            // Inactive bulletins and those dated after today are left out, and undated ones are
            // kept. Newest come first, with ties broken by the higher id.
            var lines = Table("SELECT BulletinDate, OwnerName, BulletinNote FROM tblCompanyBulletins WHERE ISNULL(IsInactive, 0) = 0 AND (BulletinDate IS NULL OR BulletinDate < @SQTomorrow) ORDER BY BulletinDate DESC, BulletinId DESC", new { SQTomorrow = DateTime.Today.AddDays(1) })
                .Rows.Cast<System.Data.DataRow>().Select(r => Rtf((r["BulletinDate"] is DateTime date ? date.ToShortDateString() + " " : "") + r["OwnerName"] + ": " + PlainFirstLine(r["BulletinNote"] as string))).ToList();
            // No bulletins gives an empty string rather than an empty RTF document. Each bulletin
            // is one line, joined with paragraph breaks.
            return lines.Count == 0 ? string.Empty : @"{\rtf1\ansi " + string.Join(@"\par ", lines) + "}";
        }

        // The first line of a note's text, its RTF control words left out.
        private static string PlainFirstLine(string note)
        {
            // A null or empty note gives empty text.
            if (string.IsNullOrEmpty(note)) return string.Empty;
            string text = note;
            // Only notes that start as an RTF document are stripped; plain text is used as it is.
            if (note.StartsWith(@"{\rtf"))
            {
                // First the header groups are removed with their contents: font and colour tables,
                // stylesheet, info and starred destinations. The pattern allows one level of
                // nested braces inside them.
                text = System.Text.RegularExpressions.Regex.Replace(note, @"\{\\(?:fonttbl|colortbl|stylesheet|info|\*)(?:[^{}]|\{[^{}]*\})*\}", "");
                // Paragraph marks become line breaks so the first line can be split off below.
                text = System.Text.RegularExpressions.Regex.Replace(text, @"\\par[d]?", "\n");
                // Then every remaining control word is removed, with its optional numeric argument
                // and one trailing space, and so is every brace. A bold group holding Stock count
                // leaves just Stock count.
                text = System.Text.RegularExpressions.Regex.Replace(text, @"\\[a-z]+-?\d* ?|[{}]", "");
            }
            // Lines are trimmed, and the first non-blank one is returned, or empty text when all
            // are blank.
            return text.Split('\n').Select(l => l.Trim()).FirstOrDefault(l => l.Length > 0) ?? string.Empty;
        }

        /// <summary>
        /// This escapes the three characters RTF treats as syntax. Backslashes go first so the
        /// escapes added for braces are not doubled.
        /// </summary>
        private static string Rtf(string text) => text.Replace(@"\", @"\\").Replace("{", @"\{").Replace("}", @"\}");

        /// <summary>The bulletins the user sees (an administrator all of them), the inactive ones too when asked.</summary>
        public IEnumerable<CompanyBulletinsEntity> GetBulletinList(bool isInactive, bool isAdmin, string ownerName)
        {
            // @SQInactive = 1 adds inactive bulletins to the list. A non-administrator sees
            // bulletins they own or are addressed to.
            return Query<CompanyBulletinsEntity>("SELECT B.* FROM tblCompanyBulletins B WHERE (@SQInactive = 1 OR ISNULL(B.IsInactive, 0) = 0) AND (@SQAdmin = 1 OR B.OwnerName = @SQUser OR EXISTS (SELECT 1 FROM tblCompanyBulletinUsers U WHERE U.BulletinId = B.BulletinId AND U.UserName = @SQUser)) ORDER BY B.BulletinDate DESC, B.BulletinId DESC",
                new { SQInactive = isInactive, SQAdmin = isAdmin, SQUser = ownerName });
        }

        /// <summary>The active bulletins addressed to the user, with whether the user has read each.</summary>
        public IEnumerable<CompanyBulletinsEntity> GetNotificationListByUser(string ownerName)
        {
            // The INNER JOIN keeps only bulletins addressed to the user. Unlike GetBulletin,
            // bulletins dated in the future are included.
            return Query<CompanyBulletinsEntity>("SELECT B.*, U.IsRead FROM tblCompanyBulletins B INNER JOIN tblCompanyBulletinUsers U ON U.BulletinId = B.BulletinId WHERE U.UserName = @SQUser AND ISNULL(B.IsInactive, 0) = 0 ORDER BY B.BulletinDate DESC, B.BulletinId DESC", new { SQUser = ownerName });
        }

        /// <summary>The active bulletins addressed to the user that the user has not read.</summary>
        public IEnumerable<CompanyBulletinsEntity> GetNotificationByUserADO(string userName) => GetNotificationListByUser(userName).Where(b => !b.IsRead).ToList();

        public IEnumerable<UserEntity> GetUserList() => Query<UserEntity>("SELECT strUserName FROM tblUsers ORDER BY strUserName");

        public IEnumerable<UserEntity> GetBulletinUserByID(long bulletinId) => Query<UserEntity>("SELECT UserName FROM tblCompanyBulletinUsers WHERE BulletinId = @SQId ORDER BY UserName", new { SQId = bulletinId });

        public IEnumerable<CompanyBulletinsNotificationsEntity> GetBulletinReadUnreadUserList(long bulletinId)
        {
            return Query<CompanyBulletinsNotificationsEntity>("SELECT BulletinId, UserName, IsRead, ReadDate FROM tblCompanyBulletinUsers WHERE BulletinId = @SQId ORDER BY UserName", new { SQId = bulletinId });
        }

        /// <summary>Marks the bulletin read (or unread) for the user.</summary>
        public string UpdateNotificationDetails(CompanyBulletinsNotificationsEntity companyBulletinsNotificationsEntity)
        {
            // This changes only the row for that bulletin and user. If the user is not on the
            // bulletin, no row changes and the call still returns Success.
            Execute("UPDATE tblCompanyBulletinUsers SET IsRead = @IsRead, ReadDate = @ReadDate WHERE BulletinId = @BulletinId AND UserName = @UserName",
                Fields(companyBulletinsNotificationsEntity, "IsRead,ReadDate,BulletinId,UserName"));
            return Success;
        }

        /// <summary>Records whether the user (UpdatedUser) has read the notification of the CRM activity.</summary>
        public string UpdateActivityNotificationDetails(CRMActivityEntity cRMActivityNotificationEntity)
        {
            // The row is keyed on ActivityID and UserName, giving one read record per user per
            // activity that is written over when it already exists.
            using (var db = Open())
                db.Upsert("tblCRMActivityNotifications", "ActivityID,UserName", new { ActivityID = cRMActivityNotificationEntity.ActivityID, UserName = cRMActivityNotificationEntity.UpdatedUser, NotificationsType = cRMActivityNotificationEntity.NotificationsType, IsRead = cRMActivityNotificationEntity.IsNotificationRead, ReadDate = cRMActivityNotificationEntity.NotificationReadDate });
            return Success;
        }

        /// <summary>The users of the CRM group.</summary>
        public IEnumerable<UserEntity> GetCRMGroupUserList(string activityGroupName) => Query<UserEntity>("SELECT strUserName FROM tblCRMActivityGroupUsers WHERE strActivityGroupName = @SQGroup ORDER BY strUserName", new { SQGroup = activityGroupName });
    }
}
