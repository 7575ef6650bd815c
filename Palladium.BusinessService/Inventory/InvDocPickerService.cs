using System;
using System.Collections.Generic;
using Palladium.Common.Enums;
using Palladium.Entities;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>
    /// The inventory document picker: issues (tblInvIssReqDoc), job costing jobs (tblManJob),
    /// repackings (tblInvRepackDoc) and transfer orders (tblInvTrfDoc) journal dated in a range.
    /// </summary>
    public class InvDocPickerService : ServiceBase
    {
        /// <summary>
        /// The documents of the kind (DocTypeToFind) in the date range, sorted by the field named
        /// (Document, Date, Journal or Amount); open issues and transfer orders only unless all are
        /// asked for.
        /// </summary>
        public IEnumerable<InvDocPickerEntity> GetInvDocPickerData(DateTime startDate, DateTime endDate, int invToFind, string sortField, bool fromProductionSchedule, bool showAll)
        {
            string sql;
            switch ((DocTypeToFind)invToFind)
            {
                case DocTypeToFind.Issue:
                    sql = "SELECT strInvIssReqDocID AS DocumentNumber, dteJournalDate AS InvDate, ISNULL(lngJourID, 0) AS JournalID, ISNULL(decTotal, 0) AS Total FROM tblInvIssReqDoc WHERE dteJournalDate BETWEEN @SQStart AND @SQEnd" + (showAll ? "" : " AND ISNULL(bitCleared, 0) = 0");
                    break;
                case DocTypeToFind.JobCosting:
                    sql = "SELECT strJBDocID AS DocumentNumber, dteJournalDate AS InvDate, 0 AS JournalID, 0 AS Total FROM tblManJob WHERE dteJournalDate BETWEEN @SQStart AND @SQEnd";
                    break;
                case DocTypeToFind.InvRepackingDoc:
                    sql = "SELECT strRepackDocID AS DocumentNumber, dteJournalDate AS InvDate, ISNULL(lngJourID, 0) AS JournalID, ISNULL(decTotalCostRepackaged, 0) AS Total FROM tblInvRepackDoc WHERE dteJournalDate BETWEEN @SQStart AND @SQEnd";
                    break;
                default:
                    sql = "SELECT strTrfDocID AS DocumentNumber, dteJournalDate AS InvDate, 0 AS JournalID, ISNULL(decTotal, 0) AS Total FROM tblInvTrfDoc WHERE dteJournalDate BETWEEN @SQStart AND @SQEnd" + (showAll ? "" : " AND ISNULL(bitCleared, 0) = 0");
                    break;
            }
            sql += sortField == "Date" ? " ORDER BY InvDate DESC" : sortField == "Journal" ? " ORDER BY JournalID DESC" : sortField == "Amount" ? " ORDER BY Total DESC" : " ORDER BY DocumentNumber DESC";
            return Query<InvDocPickerEntity>(sql, new { SQStart = startDate.Date, SQEnd = endDate.Date.AddDays(1).AddSeconds(-1) });
        }
    }
}
