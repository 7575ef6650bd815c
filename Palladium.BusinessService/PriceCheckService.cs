using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>The price check: an item's prices, stock and pictures, within the user's category and location security.</summary>
    public class PriceCheckService : ServiceBase
    {
        /// <summary>
        /// How many items of the number the user may see: those whose category is secured to
        /// nobody, or to the user (0: the user may not look at it).
        /// </summary>
        public int GetInvCatSecCount(string partNumber, string userName)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = @SQPartNumber AND (NOT EXISTS (SELECT 1 FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInv.strCategory) OR EXISTS (SELECT 1 FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInv.strCategory AND tblInvCatSec.strUserName = @SQUserName))",
                new { SQPartNumber = partNumber, SQUserName = userName });
        }

        public CustomerEntity GetCustomerData(string customerName) => new CommonService().GetCustomerSettings(customerName);

        public string GetCustomerPricelist(string customerName) => Scalar<string>("SELECT strPricelist FROM tblCustomers WHERE strCustName = @SQCustName", new { SQCustName = customerName }) ?? string.Empty;

        /// <summary>The item's prices in force on the session date: on the customer's price list only, or on every list.</summary>
        public IEnumerable<InvPriceEntity> GetInventoryPriceData(string partNumber, string priceList, bool isCustomerPricelist, DateTime sessionDate)
        {
            return Query<InvPriceEntity>("SELECT P.strPartNumber, P.strPricelist, P.uidPriceBasedID AS PriceBasedID, P.decSelling, D.dteStartDate AS StartDate, D.dteFinishDate AS EndDate, CASE WHEN D.uidPriceBasedID IS NULL THEN 0 ELSE 1 END AS PriceListType " +
                "FROM tblInvPrice P LEFT JOIN tblPriceListsByDate D ON D.uidPriceBasedID = P.uidPriceBasedID WHERE P.strPartNumber = @SQPartNumber AND (@SQCustomerList = 0 OR P.strPricelist = @SQPriceList) " +
                "AND (D.uidPriceBasedID IS NULL OR (ISNULL(D.bitInactive, 0) = 0 AND @SQSessionDate BETWEEN D.dteStartDate AND D.dteFinishDate)) ORDER BY P.strPricelist",
                new { SQPartNumber = partNumber, SQCustomerList = isCustomerPricelist, SQPriceList = priceList ?? string.Empty, SQSessionDate = sessionDate });
        }

        /// <summary>The item's stock at the locations the user may see.</summary>
        public IEnumerable<InvExtEntity> GetInventoryStockData(string partNumber, string userName)
        {
            return Query<InvExtEntity>("SELECT strPartNumber, strLocName, decOnHand, decAlloc, decAvail, CAST(decOnOrder AS nvarchar(50)) AS OnOrder, CAST(decValue AS nvarchar(50)) AS Value, decOpenQty, decOpenValue FROM tblInvExt WHERE strPartNumber = @SQPartNumber " +
                "AND (NOT EXISTS (SELECT 1 FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvExt.strLocName) OR EXISTS (SELECT 1 FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvExt.strLocName AND tblInvLocSec.strUserName = @SQUserName)) ORDER BY strLocName",
                new { SQPartNumber = partNumber, SQUserName = userName });
        }

        public string GetInventoryDescription(string partNumber) => Scalar<string>("SELECT strDesc FROM tblInv WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = partNumber }) ?? string.Empty;

        public InvEntity GetInventoryFromBarcode(string barcode)
        {
            return Single<InvEntity>("SELECT * FROM tblInv WHERE strBarCode = @SQBarCode OR strBarCode2 = @SQBarCode", new { SQBarCode = barcode }, "strDesc=Desc");
        }

        /// <summary>The item's lines from the related companies (other-company vendor lines).</summary>
        public IEnumerable<InvVendorEntity> GetRelatedCompanyInv(string partNumber)
        {
            return Query<InvVendorEntity>("SELECT * FROM tblInvVend WHERE strPartNumber = @SQPartNumber AND bitOtherCmp = 1 ORDER BY strVendName", new { SQPartNumber = partNumber },
                "strVendName=VendorName,strItemDesc=ItemDescription,decDiscPerc=DiscountPercentage");
        }

        public int GetImageCount(string part) => Scalar<int>("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", new { SQPart = part });
    }
}
