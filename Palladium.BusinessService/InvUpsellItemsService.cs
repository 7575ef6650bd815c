/*
 * Reads one item's upsell rows through ServiceBase.Query. Each linked item is joined to tblInv for
 * its description, and the rows are sorted by linked part number.
 */
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>The items sold along with an item (tblInvUpsell), with their descriptions.</summary>
    public class InvUpsellItemsService : ServiceBase
    {
        public IEnumerable<InvUpsellItemsEntity> GetInvUpsellData(string partNumber)
        {
            // The LEFT JOIN keeps an upsell row whose linked item has no tblInv row; such a row
            // comes back with a null Description. A missing quantity or flag comes back as 0.
            return Query<InvUpsellItemsEntity>("SELECT U.strPartNumber AS PartNumber, U.strPartItemNumber AS PartItemNumber, I.strDesc AS Description, ISNULL(U.intQtyToUse, 0) AS QtyToUse, CAST(ISNULL(U.bitUseProportionateQty, 0) AS bit) AS IsUseProportionateQty " +
                "FROM tblInvUpsell U LEFT JOIN tblInv I ON I.strPartNumber = U.strPartItemNumber WHERE U.strPartNumber = @SQPart ORDER BY U.strPartItemNumber", new { SQPart = partNumber });
        }
    }
}
