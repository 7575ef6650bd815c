/*
 * Reads what a sales line needs about an inventory item: its price, availability, cost basis,
 * discount, tax names, decimals and location quantities. It also serves lookups for lots, serial
 * types, parcels and price lists, each as parameterized SQL on the company tables through the
 * inherited query helpers. The batch methods take a comma list, split it with Csv and run the
 * single-item read once per part, so a list of n parts costs at least n round trips.
 * GetInventoryData resolves the entered number to an item first and runs every follow-up query on
 * the resolved part number. The three Generate…XML methods share Fill, which hands back both a new
 * XmlDataDocument through the ref argument and its XML text.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Xml;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService
{
    /// <summary>Inventory, prices, documents and pickers.</summary>
    public partial class CommonService
    {
        /// <summary>
        /// Comma-separated column=property pairs, passed with the two reads in this file that fill
        /// InvEntity from tblInv.
        /// </summary>
        private const string InvMap = "strDesc=Desc,bitInvSerialType=IsSerialType,strInvSerialType=SerialType,decDefSaleQty=DefaultSaleQty,bitAllowPriceChg=AllowPriceChg,bitVoucherEnabled=IsVoucherEnabled,bitWebstoreItem=IsWebstoreItem,bitInclInvForecast=IsInclInvForecast";

        /// <summary>
        /// The item as a sales line takes it: its price on the price list for today (the dated list
        /// in force, else the undated one), what is available at the location, and the cost the
        /// gross profit is worked on (last purchase price when calcLPP is 1, else the average cost
        /// at the location when calcInvLevel is 1, else over the company).
        /// </summary>
        public InvEntity GetInventoryData(InventoryDataEntity invDataSheet)
        {
            // The entered text is matched against the part number and both bar codes, so a scanned
            // bar code finds the item; every later query uses item.PartNumber, not the text
            // entered.
            var item = Single<InvEntity>("SELECT * FROM tblInv WHERE strPartNumber = @SQPartNumber OR strBarCode = @SQPartNumber OR strBarCode2 = @SQPartNumber", new { SQPartNumber = invDataSheet.Part }, InvMap);
            // With no matching item nothing else is read and the caller gets null;
            // GetInventoryDataForPartNumber relies on this to drop unknown parts.
            if (item == null) return null;
            // The follow-up reads share this one connection, closed when the block ends.
            using (var db = Open())
            {
                // Undated prices (no tblPriceListsByDate row) always qualify; dated ones only when
                // active and today falls in their range. The ORDER BY ranks dated rows 0 and
                // undated rows 1, so TOP 1 takes a dated price in force before the undated one.
                // Example: undated 10.00 and a dated list in force at 8.50 gives 8.50; once that
                // range ends only 10.00 remains. No row at all gives 0.
                item.Selling = db.Scalar<decimal?>("SELECT TOP 1 P.decSelling FROM tblInvPrice P LEFT JOIN tblPriceListsByDate D ON D.uidPriceBasedID = P.uidPriceBasedID " +
                    "WHERE P.strPartNumber = @SQPartNumber AND P.strPricelist = @SQPriceList AND (D.uidPriceBasedID IS NULL OR (ISNULL(D.bitInactive, 0) = 0 AND GETDATE() BETWEEN D.dteStartDate AND D.dteFinishDate)) ORDER BY CASE WHEN D.uidPriceBasedID IS NULL THEN 1 ELSE 0 END",
                    new { SQPartNumber = item.PartNumber, SQPriceList = invDataSheet.PriceList }) ?? 0m;
                // An empty location sums every location: with 5 available at A and 3 at B,
                // location "" gives 8 and "A" gives 5. A null location is turned into "" first.
                item.SumAvail = db.Scalar<decimal?>("SELECT SUM(decAvail) FROM tblInvExt WHERE strPartNumber = @SQPartNumber AND (@SQLocation = '' OR strLocName = @SQLocation)",
                    new { SQPartNumber = item.PartNumber, SQLocation = invDataSheet.InvLocation ?? string.Empty }) ?? 0m;
                // Only the value 1 selects the last purchase price; any other value falls to the
                // average cost.
                if (invDataSheet.CalcLPP == 1)
                    item.GPCalc = db.Scalar<decimal?>("SELECT decLastPPUnit FROM tblInv WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = item.PartNumber }) ?? 0m;
                else
                    item.GPCalc = db.Scalar<decimal?>("SELECT CASE WHEN SUM(decOnHand) = 0 THEN 0 ELSE SUM(decValue) / SUM(decOnHand) END FROM tblInvExt WHERE strPartNumber = @SQPartNumber AND (@SQByLocation = 0 OR strLocName = @SQLocation)",
                        new { SQPartNumber = item.PartNumber, SQByLocation = invDataSheet.CalcInvLevel, SQLocation = invDataSheet.InvLocation ?? string.Empty }) ?? 0m;
            }
            // The requested location is copied back as given, null included, so the caller sees
            // which location availability and cost were worked for.
            item.Location = invDataSheet.InvLocation;
            return item;
        }

        /// <summary>GetInventoryData for each part number of the comma list.</summary>
        public IEnumerable<InvEntity> GetInventoryDataForPartNumber(InventoryDataEntity invDataSheet)
        {
            var items = new List<InvEntity>();
            // Csv trims spaces and single quotes and drops blanks, so "'A1', B2,," yields A1 and
            // B2.
            foreach (string part in Csv(invDataSheet.Part))
            {
                // Every field but Part is copied from the request, so all parts are priced on the
                // same list and location; each call opens its own connection.
                var one = GetInventoryData(new InventoryDataEntity { Part = part, PriceList = invDataSheet.PriceList, CalcInvLevel = invDataSheet.CalcInvLevel, CalcLPP = invDataSheet.CalcLPP, InvLocation = invDataSheet.InvLocation, UserName = invDataSheet.UserName, IsBPToolsMode = invDataSheet.IsBPToolsMode });
                // Unknown parts are skipped, so the result can be shorter than the list and
                // positions need not match the input; match results on PartNumber.
                if (one != null) items.Add(one);
            }
            return items;
        }

        /// <summary>As GetInventoryData, priced from the contract price list.</summary>
        public InvEntity GetInventoryDataContract(InventoryDataEntity invDataSheet) => GetInventoryData(invDataSheet);

        /// <summary>
        /// A missing item and a NULL standard cost both give 0.
        /// </summary>
        public decimal GetStandardCost(string part) => Scalar<decimal?>("SELECT decStandardCost FROM tblInv WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = part }) ?? 0m;

        public IEnumerable<InvEntity> GetStandardCostForPartNumbers(string partCSV)
        {
            // One connection serves one query per part. ToList runs the lazy SelectMany before the
            // using block disposes the connection; without it the queries would run after
            // disposal.
            using (var db = Open())
                return Csv(partCSV).SelectMany(p => db.Query<InvEntity>("SELECT strPartNumber, decStandardCost FROM tblInv WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = p })).ToList();
        }

        /// <summary>How many decimals the item's quantities take (tblInv.intDecimalQuantity, else the company's).</summary>
        public int GetDecimalQuantity(string number)
        {
            // A missing item and an item with NULL intDecimalQuantity both fall through to the
            // first company options row; with neither the answer is 0.
            return Scalar<int?>("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = number })
                ?? Scalar<int?>("SELECT TOP 1 intDecimalQuantity FROM tblCoOpts") ?? 0;
        }

        /// <summary>The customer's trade discount on the item: the item's own matrix line, else the customer's discount.</summary>
        public decimal GetDiscount(string customerName, string part)
        {
            // The matrix line counts only when the customer is flagged bitMatrixType = 1, the
            // matrix type is active, today lies in its date range and a line names this part.
            // Otherwise the customer's flat decTradeDiscPerc applies, and 0 when that is NULL or
            // the customer is unknown. Example: a matrix line of 15 wins over a flat 5; without
            // the line the answer is 5.
            return Scalar<decimal?>("SELECT TOP 1 DT.decDiscPerc FROM tblTradeDiscMatrixTypesDT DT INNER JOIN tblTradeDiscMatrixTypes T ON T.uidMatrixID = DT.uidMatrixID INNER JOIN tblCustomers C ON C.strMatrixType = T.strMatrixType " +
                "WHERE C.strCustName = @SQCustName AND C.bitMatrixType = 1 AND DT.strPartNumber = @SQPartNumber AND T.bitInactive = 0 AND GETDATE() BETWEEN T.dteStartDate AND T.dteFinishDate", new { SQCustName = customerName, SQPartNumber = part })
                ?? Scalar<decimal?>("SELECT decTradeDiscPerc FROM tblCustomers WHERE strCustName = @SQCustName", new { SQCustName = customerName }) ?? 0m;
        }

        public IEnumerable<InvEntity> GetDiscountForPartNumbers(string customerName, string partNumberCSV)
        {
            // Each part costs one or two queries through GetDiscount; the list keeps input order,
            // one entry per part, unknown parts included with their fallback discount.
            return Csv(partNumberCSV).Select(p => new InvEntity { PartNumber = p, Discount = GetDiscount(customerName, p) }).ToList();
        }

        public decimal GetAvailFromInvExt(string partNumber, string location)
        {
            // Only the exact location is read, with no all-locations case; a missing row gives 0.
            return Scalar<decimal?>("SELECT decAvail FROM tblInvExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName", new { SQPartNumber = partNumber, SQLocName = location }) ?? 0m;
        }

        /// <summary>
        /// An item can carry several tax names; all are returned.
        /// </summary>
        public IEnumerable<string> GetTaxInvName(string part) => Values<string>("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", new { SQPart = part });

        public IEnumerable<InvExEntity> GetTaxInvNameForPartNnumbers(string partNumbersCSV)
        {
            // Same shape as GetStandardCostForPartNumbers: one connection, one query per part,
            // materialized before disposal.
            using (var db = Open())
                return Csv(partNumbersCSV).SelectMany(p => db.Query<InvExEntity>("SELECT strPartNumber, strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", new { SQPart = p })).ToList();
        }

        /// <summary>How many items carry the number (as part number or bar code).</summary>
        public int GetPartItemNumber(string partNumbers)
        {
            // Rows are counted, so an item whose part number and bar code are both the text counts
            // once; more than 1 means several items carry it.
            return Scalar<int>("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = @SQPartNumber OR strBarCode = @SQPartNumber OR strBarCode2 = @SQPartNumber", new { SQPartNumber = partNumbers });
        }

        /// <summary>
        /// ISNULL turns an unset inactive flag into 0.
        /// </summary>
        public IEnumerable<ValueBasedEntity> GetValueBasedData() => Query<ValueBasedEntity>("SELECT strValueBased, ISNULL(bitInactive, 0) AS bitInactive FROM tblValueBased ORDER BY strValueBased");

        /// <summary>The item's quantities at the location.</summary>
        public InvLocationPickerEntity GetWarehouseDetails(string partNumber, string location)
        {
            // OnOrder is cast to text while the other quantities stay numeric.
            return Single<InvLocationPickerEntity>("SELECT strLocName AS Location, decAvail AS Available, decAlloc AS Alloc, decOnHand AS OnHand, CAST(decOnOrder AS nvarchar(50)) AS OnOrder FROM tblInvExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName", new { SQPartNumber = partNumber, SQLocName = location });
        }

        public IEnumerable<UserEntity> GetARUsers() => Query<UserEntity>("SELECT * FROM tblUsers WHERE blnReceivables = 1 ORDER BY strUserName");

        /// <summary>The item's flags that hide columns on a sales line (serial type, selling at zero).</summary>
        public InvEntity GetHiddenColumns(string partNumber)
        {
            // Reads only the four columns the flags need.
            return Single<InvEntity>("SELECT strPartNumber, bitInvSerialType, bitAllowPriceChg, intType FROM tblInv WHERE strPartNumber = @SQPartNumber", new { SQPartNumber = partNumber }, InvMap);
        }

        /// <summary>
        /// A count, 0 when no price list has the name, so callers can use it as an existence test.
        /// </summary>
        public int GetPriceList(string priceList) => Scalar<int>("SELECT COUNT(*) FROM tblPricelists WHERE strPricelist = @SQPriceList", new { SQPriceList = priceList });

        public string DeleteCustomerContacts(long contactId)
        {
            Execute("DELETE FROM tblCustomerContacts WHERE lngID = @lngID", new { lngID = contactId });
            return Success;
        }

        /// <summary>
        /// An empty table gives 0 rather than NULL.
        /// </summary>
        public long GetMaxCustomerTranID() => Scalar<long?>("SELECT MAX(lngCustTrID) FROM tblCustTrans") ?? 0;

        /// <summary>
        /// decNoOfParcel is mapped onto NoOfParcel; the order variant below reads the same shape
        /// from tblOrderDocParcels.
        /// </summary>
        public IEnumerable<InvoiceDocParcelsEntity> GetAllInvoiceDocParcelsID() => Query<InvoiceDocParcelsEntity>("SELECT * FROM tblInvoiceDocParcels ORDER BY strInvDocID", null, "decNoOfParcel=NoOfParcel");

        public IEnumerable<InvoiceDocParcelsEntity> GetAllOrderDocParcelsID() => Query<InvoiceDocParcelsEntity>("SELECT * FROM tblOrderDocParcels ORDER BY strOrdDocID", null, "decNoOfParcel=NoOfParcel");

        /// <summary>The price list's prices with the dates each is in force.</summary>
        public IEnumerable<PriceListByStartEndDateEntity> GetPriceListDatewise(string priceList)
        {
            // The LEFT JOIN keeps undated prices with NULL start and end; SQL Server sorts NULL
            // first in ascending order, so each part's undated price precedes its dated ones.
            return Query<PriceListByStartEndDateEntity>("SELECT P.strPartNumber, P.strPricelist, P.decSelling AS Price, D.dteStartDate AS StartDate, D.dteFinishDate AS EndDate, P.bitPromotionalPricing AS IsPromotionalPricing, P.dtePromotionalStartDate, P.dtePromotionalEndDate, P.decPromotionalPrice " +
                "FROM tblInvPrice P LEFT JOIN tblPriceListsByDate D ON D.uidPriceBasedID = P.uidPriceBasedID WHERE P.strPricelist = @SQPriceList ORDER BY P.strPartNumber, D.dteStartDate", new { SQPriceList = priceList });
        }

        /// <summary>The item's locations with the users they are secured to.</summary>
        public IEnumerable<DefaultLocationEntity> GetLocations(string item, string username)
        {
            // InvLocCount is how many users the location is secured to; strUserName is the given
            // user when among them, else "". Count 0 means open to all; a count with an empty name
            // means secured to others only. Only locations with a tblInvExt row for the item
            // appear.
            return Query<DefaultLocationEntity>("SELECT tblInvExt.strLocName, ISNULL((SELECT COUNT(strUserName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvExt.strLocName), 0) AS InvLocCount, ISNULL(tblInvLocSec.strUserName, '') AS strUserName FROM tblInvExt LEFT JOIN tblInvLocSec ON tblInvExt.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvExt.strPartNumber = @SQPartNumber ORDER BY tblInvExt.strLocName",
                new { SQUserName = username, SQPartNumber = item });
        }

        /// <summary>Contacts of customers (option 0) or vendors (otherwise).</summary>
        public IEnumerable<ContactEntity> GetContacts(int contactOption)
        {
            // 0 reads customer contacts, any other value vendor contacts; Description carries the
            // owning customer or vendor name, JobTitle the job-title code as text.
            return contactOption == 0
                ? Query<ContactEntity>("SELECT strName, CAST(intJobTitle AS nvarchar(20)) AS JobTitle, strEmail, strCustName AS Description FROM tblCustomerContacts ORDER BY strName")
                : Query<ContactEntity>("SELECT strName, CAST(intJobTitle AS nvarchar(20)) AS JobTitle, strEmail, strVendName AS Description FROM tblVendorContacts ORDER BY strName");
        }

        public CurrencyEntity GetVendorCurrency(string vendname)
        {
            // The currency row is found through tblVendors.strCurrency and mapped with
            // SplitPaymentsService.CurrencyMap.
            return Single<CurrencyEntity>("SELECT C.* FROM tblCurrency C INNER JOIN tblVendors V ON V.strCurrency = C.strCurrency WHERE V.strVendName = @SQVendName", new { SQVendName = vendname }, SplitPaymentsService.CurrencyMap);
        }

        /// <summary>The currency's latest rate (tblCurrencyExc), 0 with none.</summary>
        public decimal GetVendorCurrencyRate(string currency) => Scalar<decimal?>("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency ORDER BY dteDate DESC", new { SQCurrency = currency }) ?? 0m;

        public IEnumerable<InvSerialNumberTypeEntity> GetInvSerialNumbers(byte type)
        {
            // The byte type is widened to int for the parameter.
            return Query<InvSerialNumberTypeEntity>("SELECT * FROM tblInvSerialTypes WHERE intType = @SQType ORDER BY strInvSerialType", new { SQType = (int)type });
        }

        /// <summary>The highest lot (or serial) number recorded for the type, or for the item when one is given.</summary>
        public DataTable GetLatestNextLotNumber(string type, string partNumber = "")
        {
            // Highest is by text order, so LOT9 sorts above LOT10. A null or empty part number
            // searches every item of the serial type. The table has one column and at most one
            // row.
            return Table("SELECT TOP 1 L.strLotNumber FROM tblInvLotExt L INNER JOIN tblInv I ON I.strPartNumber = L.strPartNumber WHERE I.strInvSerialType = @SQType AND (@SQPartNumber = '' OR L.strPartNumber = @SQPartNumber) ORDER BY L.strLotNumber DESC",
                new { SQType = type, SQPartNumber = partNumber ?? string.Empty });
        }

        public IEnumerable<InvLotExtEntity> GetLotNumbers() => Query<InvLotExtEntity>("SELECT strLotNumber, decQty AS Quantity, bitExpiryDate AS IsExpiryDate, dteExpiryDate, strPartNumber FROM tblInvLotExt ORDER BY strPartNumber, strLotNumber");

        /// <summary>The inventory (one item or all) as an XML document of tblInv rows.</summary>
        public string GenerateInventoryXML(ref XmlDataDocument xmlDataDocument, string partNumber = "", string transType = "C")
        {
            // An empty or null partNumber exports every item.
            return Fill(ref xmlDataDocument, "Inventory", "SELECT * FROM tblInv WHERE (@SQPartNumber = '' OR strPartNumber = @SQPartNumber)", new { SQPartNumber = partNumber ?? string.Empty });
        }

        /// <summary>The item's open sales order lines as an XML document.</summary>
        public string GenerateOX_XML(ref XmlDataDocument xmlDataDocument, string partNumber = "", string transType = "C")
        {
            // Same filter: no part number exports every order line.
            return Fill(ref xmlDataDocument, "Orders", "SELECT * FROM tblOrderDocDT WHERE (@SQPartNumber = '' OR strPartNumber = @SQPartNumber)", new { SQPartNumber = partNumber ?? string.Empty });
        }

        /// <summary>A transfer document's lines with the bin they leave (from) or enter, as an XML document.</summary>
        public string GenerateRX_XML(ref XmlDataDocument xmlDataDocument, bool isFromLocation, string trfDocId = "", string transType = "C")
        {
            // isFromLocation picks lngFromBinId or lngToBinId into one lngBinId column, so
            // consumers read a single bin field for either side.
            return Fill(ref xmlDataDocument, "Transfers", "SELECT *, CASE WHEN @SQFrom = 1 THEN lngFromBinId ELSE lngToBinId END AS lngBinId FROM tblInvTrfDocDT WHERE (@SQDocID = '' OR strTrfDocID = @SQDocID)", new { SQFrom = isFromLocation, SQDocID = trfDocId ?? string.Empty });
        }

        /// <summary>
        /// The XML root takes the DataSet name and each row becomes an element named name + "Item",
        /// e.g. &lt;Inventory&gt;&lt;InventoryItem&gt;…&lt;/InventoryItem&gt;&lt;/Inventory&gt;.
        /// </summary>
        private string Fill(ref XmlDataDocument xmlDataDocument, string name, string sql, object parameters)
        {
            var set = new DataSet(name);
            DataTable rows = Table(sql, parameters);
            rows.TableName = name + "Item";
            set.Tables.Add(rows);
            // The caller's document is replaced, not filled, which is why it is passed by ref; the
            // returned string is the same XML.
            xmlDataDocument = new XmlDataDocument(set);
            return xmlDataDocument.OuterXml;
        }

        public int DeleteSubCategory(string category, string parentCategory)
        {
            // Only rows matching both the sub-category and its category are removed, so the same
            // sub-category name under another category stays.
            return Execute("DELETE FROM tblInvSubCat WHERE strSubCategory = @SQSubCategory AND strCategory = @SQCategory", new { SQSubCategory = category, SQCategory = parentCategory });
        }

        /// <summary>Whether the company allows negative inventory.</summary>
        public bool GetNegativeInv() => Scalar<bool>("SELECT TOP 1 ISNULL(bitNegInv, 0) FROM tblCoOpts");
    }
}
