using System;
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;

namespace Palladium.BusinessService.PointOfSale
{
    /// <summary>
    /// Cash drops: money taken out of a drawer session (tblPOSDrs) during the day, kept per tender
    /// type in tblPOSDrsDrop; the session's current value (decCurrentVal) goes down by the drop.
    /// </summary>
    public class POSDrawerDropService : ServiceBase
    {
        internal const string DrawerColumns = "strDrawerName AS DrawerName, intStatus AS Status, intOfflineTerminalId AS OfflineTerminalId, dteSessionDate AS SessionDate, uidSessionID AS SessionID, " +
            "ISNULL(decOpenVal, 0) AS OpenVal, strAssignedUser AS AssignedUser, strTerminal AS Terminal, CAST(ISNULL(decCurrentVal, 0) AS nvarchar(50)) AS CurrentVal, ISNULL(intProfileMenuId, 0) AS ProfileMenuId, ISNULL(intShortcutbarId, 0) AS ShortcutbarId";

        /// <summary>
        /// What a drawer session took with a tender type: the part of its POS documents paid with
        /// it (tblInvoiceDocSplitPmt) and the receipts paid by it (tblCustPay), as the main
        /// program's drawer close reads them.
        /// </summary>
        internal const string TakingsSql = "SELECT ISNULL(SUM(CASE WHEN P.lngCustPayID IS NOT NULL THEN P.decAmount ELSE S.decTotal END), 0) FROM tblPOSDrsDT D " +
            "LEFT JOIN tblInvoiceDocSplitPmt S ON S.strInvDocID = D.strInvDocID AND S.strPaymentTypeName = @SQTender " +
            "LEFT JOIN tblCustPay P ON P.strSource = D.strInvDocID AND P.strPaidBy = @SQTender AND ISNULL(P.bitReversed, 0) = 0 WHERE D.uidSessionID = @SQSession";

        /// <summary>The drawers with a session (not closed).</summary>
        public IEnumerable<POSDrawersEntity> GetPOSDrawers() => Query<POSDrawersEntity>("SELECT " + DrawerColumns + " FROM tblPOSDrs WHERE ISNULL(intStatus, 0) <> 3 ORDER BY strDrawerName");

        /// <summary>The tender types the session's drawer takes, cash tenders (a cash account) marked.</summary>
        public IEnumerable<TenderTypesEntity> GetTenderTypesBySeesionID(string sessionID)
        {
            return Query<TenderTypesEntity>("SELECT T.strName AS Name, T.strDescription AS Description, T.intGLNumber AS GLNumber, CAST(CASE WHEN A.intGroupCode = 1 THEN 1 ELSE 0 END AS bit) AS IsCash, A.strCurrency AS CurrencyCode " +
                "FROM tblPOSDrTenderTypes DT JOIN tblPOSDrs S ON S.strDrawerName = DT.strDrawerName JOIN tblTenderTypes T ON T.strName = DT.strTenderTypeName LEFT JOIN tblAccounts A ON A.intGLNumber = T.intGLNumber " +
                "WHERE S.uidSessionID = @SQSession AND ISNULL(DT.bitUsed, 0) = 1 ORDER BY T.intDisplayOrder, T.strName", new { SQSession = Session(sessionID) });
        }

        public decimal GetCashSaleVal(string sessionID, string paymentTypeName) => Scalar<decimal>(TakingsSql, new { SQSession = Session(sessionID), SQTender = paymentTypeName });

        /// <summary>What has been dropped from the session with the tender type so far.</summary>
        public decimal GetTotalPOSDrsCash(string sessionID, string paymentTypeName)
        {
            return Scalar<decimal>("SELECT ISNULL(SUM(decAmount), 0) FROM tblPOSDrsDrop WHERE uidSessionID = @SQSession AND strTenderTypeName = @SQTender", new { SQSession = Session(sessionID), SQTender = paymentTypeName });
        }

        public string UpdateDrawerTables(decimal dropCash, Guid sessionID, string tenderType, string comment)
        {
            using (var db = Open(true))
            {
                if (db.Execute("UPDATE tblPOSDrs SET decCurrentVal = ISNULL(decCurrentVal, 0) - @SQAmount WHERE uidSessionID = @SQSession", new { SQAmount = dropCash, SQSession = sessionID }) == 0)
                    throw new InvalidOperationException("The drawer session " + sessionID + " does not exist.");
                db.Execute("INSERT INTO tblPOSDrsDrop (uidSessionID, strTenderTypeName, decAmount, strComment, dteDropDate) VALUES (@SQSession, @SQTender, @SQAmount, @SQComment, GETDATE())",
                    new { SQSession = sessionID, SQTender = tenderType, SQAmount = dropCash, SQComment = comment });
                db.Commit();
            }
            return Success;
        }

        internal static Guid? Session(string sessionID) => Guid.TryParse(sessionID, out Guid id) ? id : (Guid?)null;
    }
}
