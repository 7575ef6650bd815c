using NorreLio.Palladium.Common.Tax;
using Palladium.Entities.PointOfSale;

namespace Palladium.BusinessService.PointOfSale
{
    /// <summary>The item a document's discount line uses: an active item booked to the linked discount account.</summary>
    public class DiscountService : ServiceBase
    {
        /// <summary>On sales the item whose revenue goes to the sales discount account, on purchases the one whose expense goes to the purchase discount account.</summary>
        public DiscountEntity GetTblAccountsByFormDiscountType(modTxFunctions.PL_TaxType pL_TaxType)
        {
            string join = pL_TaxType == modTxFunctions.PL_TaxType.AR ? "A.intGLNumber = I.intGLRevenue AND A.bitLinkSalesDisc = 1" : "A.intGLNumber = I.intExpAcct AND A.bitLinkPurDisc = 1";
            return Single<DiscountEntity>("SELECT TOP 1 I.strPartNumber, I.strDesc FROM tblInv I JOIN tblAccounts A ON " + join + " WHERE ISNULL(I.bitInactive, 0) = 0 ORDER BY I.strPartNumber");
        }
    }
}
