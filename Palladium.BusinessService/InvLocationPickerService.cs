using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>
    /// The locations an item can be picked from, within the user's location security, with their
    /// stock, open transfer orders and goods in transit (the figures frmInvTransfer shows).
    /// </summary>
    public class InvLocationPickerService : ServiceBase
    {
        /// <summary>
        /// The item's active locations (warehouses only when asked); a buy or time expense entry
        /// books a service item that keeps no stock, so it may go to any location.
        /// </summary>
        public IEnumerable<InvLocationPickerEntity> GetInvLocationData(bool isServiceExpense, string partNumber, bool isWarehousesOnly, string userName)
        {
            return Query<InvLocationPickerEntity>("SELECT tblInvLoc.strLocName AS Location, ISNULL(tblInvExt.decAvail, 0) AS Available, ISNULL(tblInvExt.decAlloc, 0) AS Alloc, ISNULL(tblInvExt.decOnHand, 0) AS OnHand, CAST(ISNULL(tblInvExt.decOnOrder, 0) AS nvarchar(50)) AS OnOrder " +
                ",( SELECT SUM(QTY) FROM ( SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strLocName = tblInvLoc.strLocName AND DT.strPartNumber = @SQPartNumber " +
                "UNION ALL SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strToLocName = tblInvLoc.strLocName AND DT.strPartNumber = @SQPartNumber ) AS Result1 ) AS TransferOrder " +
                ",CAST(( SELECT SUM(QTY) FROM ( SELECT (ISNULL(SUM(DT.decQty), 0) * -1) AS QTY FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE DOC.bitWarehouseTrf = 1 AND DOC.bitCleared = 0 AND DOC.strFromLoc = tblInvLoc.strLocName AND DT.strPartNumber = @SQPartNumber " +
                "UNION ALL SELECT ISNULL(SUM(DT.decQty), 0) AS QTY FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE DOC.bitWarehouseTrf = 1 AND DOC.bitCleared = 0 AND DOC.strToLoc = tblInvLoc.strLocName AND DT.strPartNumber = @SQPartNumber ) AS Result2 ) AS nvarchar(50)) AS GoodsInTransit " +
                "FROM tblInvLoc LEFT JOIN tblInvExt ON tblInvExt.strLocName = tblInvLoc.strLocName AND tblInvExt.strPartNumber = @SQPartNumber " +
                "WHERE (@SQServiceExpense = 1 OR (tblInvExt.strPartNumber IS NOT NULL AND ISNULL(tblInvExt.bitInactive, 0) = 0)) AND (@SQWarehousesOnly = 0 OR tblInvLoc.intType = 0) " +
                "AND (NOT EXISTS (SELECT 1 FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName) OR EXISTS (SELECT 1 FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName AND tblInvLocSec.strUserName = @SQUserName)) " +
                "ORDER BY tblInvLoc.strLocName",
                new { SQPartNumber = partNumber, SQServiceExpense = isServiceExpense, SQWarehousesOnly = isWarehousesOnly, SQUserName = userName });
        }

        public IEnumerable<InvVendorEntity> GetRelatedCompanyInv(string partNumber) => new PriceCheckService().GetRelatedCompanyInv(partNumber);
    }
}
