using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// The order form screen's reads: the customers with their price list's finish date, their
    /// department as division and their item set (their own items in tblInvCustomer, "-1" for none),
    /// the stock items, the trade-discount matrices and the value-based pricing lines.
    /// </summary>
    public partial class CustomerOrderFormSendService
    {
        /// <summary>001's customer list (frmCustomerOrderFormSend): one row per dated version of the customer's price list.</summary>
        public IEnumerable<CustomerEntity> GetCustomerInfo(bool isCheckedInActive, string searchText, string strPricelist)
        {
            return Query<CustomerEntity>("SELECT tblCust.strCustName AS CustomerNo, tblCust.strCustDesc AS CustomerName, tblCust.strCustDesc AS CustomerDesc, tblCust.strEmailStat AS Email, tblCust.strCustCategory AS Category, " +
                "tblCust.strPricelist AS Pricelist, prList.dteFinishDate AS ExcelPricelistEndDate, RIGHT('0' + CAST(tblCust.intDept AS nvarchar(10)), 2) AS ARDivNo, tblCust.strStreet1 AS Address1, tblCust.strStreet2 AS Address2, " +
                "tblCust.strCity AS City, tblCust.strProvince AS StateOrProvince, tblCust.strPostal AS ZipCode, tblCust.strCountry AS Country, tblCust.strPhone AS PhoneNum, tblCust.strFax AS FaxNumber, " +
                "CASE WHEN EXISTS (SELECT 1 FROM tblInvCustomer WHERE tblInvCustomer.strCustName = tblCust.strCustName) THEN tblCust.strCustName ELSE '-1' END AS FormsSetsID " +
                "FROM dbo.tblCustomers AS tblCust INNER JOIN dbo.tblPriceListsByDate AS prList ON tblCust.strPricelist = prList.strPricelist " +
                "WHERE (@SQInactive = 1 OR tblCust.bitInactive = 0) AND (tblCust.strCustName LIKE @SQSearchBy OR tblCust.strCustDesc LIKE @SQSearchBy) " +
                "AND (tblCust.strPricelist LIKE @xyz) ORDER BY tblCust.strCustName",
                new { SQInactive = isCheckedInActive, SQSearchBy = "%" + searchText + "%", xyz = "%" + strPricelist + "%" });
        }

        /// <summary>The active stock items (001's intType 1), their unit of measure as vial size.</summary>
        public IEnumerable<InvEntity> GetInventoryInfo()
        {
            return Query<InvEntity>("SELECT strPartNumber AS ItemNumber, strDesc AS ItemDescription, strCategory AS Category, strUnitOfMeasure AS VialSize FROM tblInv WHERE intType = 1 AND ISNULL(bitInactive, 0) = 0 ORDER BY strCategory, strPartNumber");
        }

        public IEnumerable<TradeDiscountMatrixEntity> GetTradeDiscountMatrixInfo() => new TradeDiscountMatrixService().GetAllTradeDiscMatrix();

        /// <summary>The lines of the value-based pricing periods in force (001's VB pricing read without its customer).</summary>
        public IEnumerable<ValueBasedPricingDTEntity> GetValueBasedPricingInfo()
        {
            return Query<ValueBasedPricingDTEntity>("SELECT DT.intType AS Type FROM tblValueBasedPricingDT DT INNER JOIN tblValueBasedPricing P ON P.uidValueBasedID = DT.uidValueBasedID WHERE ISNULL(P.bitInactive, 0) <> 1");
        }

        /// <summary>The items of an order form's item set: the customer's own items with its own description where it has one.</summary>
        public IEnumerable<InvEntity> GetFormsSetsItems(string formsSetsID)
        {
            return Query<InvEntity>("SELECT I.strPartNumber AS ItemNumber, ISNULL(NULLIF(C.strItemDesc, ''), I.strDesc) AS ItemDescription, I.strCategory AS Category FROM tblInvCustomer C INNER JOIN tblInv I ON I.strPartNumber = C.strPartNumber " +
                "WHERE C.strCustName = @SQSet AND I.intType = 1 AND ISNULL(I.bitInactive, 0) = 0 ORDER BY I.strCategory, I.strPartNumber", new { SQSet = formsSetsID });
        }
    }
}
