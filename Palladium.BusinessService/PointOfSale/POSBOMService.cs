using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.PointOfSale
{
    /// <summary>
    /// The components of an item sold with its bill of materials (tblInvBOM: quantity per unit,
    /// per location or for all locations) and the components a sales document line took
    /// (tblSalesDocBOM, kept per document, type and line).
    /// </summary>
    public class POSBOMService : ServiceBase
    {
        public POSBOMService()
        {
        }

        public POSBOMService(string connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// A document's component lines (docId given; one line's when lineNo is given), else the
        /// item's components at the location (its own list there, else the one for all locations)
        /// priced on the price list and costed as the company works gross profit.
        /// </summary>
        public IEnumerable<InvBOMEntity> GetItemBOM(DateTime docDate, string partNumber = "", string location = "", string docId = "", string docType = "", int lineNo = 0, int GPCalcLPP = 0, int GPCalcInvLevel = 0, string pricelist = "")
        {
            if (!string.IsNullOrEmpty(docId))
            {
                return Query<InvBOMEntity>("SELECT B.strDocID AS DocId, B.intMainLineNo AS MainLineNo, B.intLineNo AS [LineNo], B.strPartNumber AS PartNumber, B.strPartItemNumber AS PartItemNumber, I.strDesc AS ItemPartNumberDesc, I.strStockUnit AS UOM, " +
                    "B.strLocName AS LocName, B.decQty AS Qty, B.decUsedQty AS UsedQty, B.decSelling AS Selling, B.decAmount AS Amount, B.decGLCalc AS GLCalc, B.strBinId AS BinId, ISNULL(I.bitInvSerialType, 0) AS IsInventorySerial " +
                    "FROM tblSalesDocBOM B LEFT JOIN tblInv I ON I.strPartNumber = B.strPartItemNumber WHERE B.strDocID = @SQDoc AND (@SQType = '' OR B.strDocType = @SQType) AND (@SQLine = 0 OR B.intMainLineNo = @SQLine) ORDER BY B.intMainLineNo, B.intLineNo",
                    new { SQDoc = docId, SQType = docType ?? "", SQLine = lineNo });
            }
            var lines = Query<InvBOMEntity>("SELECT B.strPartNumber AS PartNumber, B.strPartItemNumber AS PartItemNumber, I.strDesc AS ItemPartNumberDesc, I.strStockUnit AS UOM, B.intQtyToUse AS Qty, ISNULL(I.bitInvSerialType, 0) AS IsInventorySerial, " +
                "ISNULL(P.bitAutoBuildSameLoc, 0) AS IsAutoBuildSameLoc FROM tblInvBOM B LEFT JOIN tblInv I ON I.strPartNumber = B.strPartItemNumber LEFT JOIN tblInv P ON P.strPartNumber = B.strPartNumber " +
                "WHERE B.strPartNumber = @SQPart AND ISNULL(B.strLocName, '') = (CASE WHEN EXISTS (SELECT 1 FROM tblInvBOM X WHERE X.strPartNumber = @SQPart AND X.strLocName = @SQLoc) THEN @SQLoc ELSE '' END) ORDER BY B.strPartItemNumber",
                new { SQPart = partNumber, SQLoc = location ?? "" });
            var common = new CommonService();
            int line = 0;
            foreach (var component in lines)
            {
                component.LineNo = ++line;
                component.BOMQty = (int)component.Qty;
                component.LocName = location;
                var item = common.GetInventoryData(new InventoryDataEntity { Part = component.PartItemNumber, CalcLPP = GPCalcLPP, CalcInvLevel = GPCalcInvLevel, InvLocation = location ?? "", PriceList = pricelist ?? "" });
                if (item == null) continue;
                component.Selling = item.Selling;
                component.GLCalc = item.GPCalc;
                component.Amount = component.Qty * component.Selling;
            }
            return lines;
        }

        public bool GetSerialTypeForBOM(string partNumber) => Scalar<bool>("SELECT ISNULL(bitInvSerialType, 0) FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = partNumber });

        /// <summary>The item (by number or bar code) at its own location, or null.</summary>
        public InvEntity GetInventoryDataForBOM(string partNumber)
        {
            return Single<InvEntity>("SELECT strPartNumber AS PartNumber, strDesc AS [Desc], (SELECT TOP 1 x.strLocName FROM tblInvExt x WHERE x.strPartNumber = tblInv.strPartNumber AND x.bitDefault = 1) AS Location, ISNULL(bitInvSerialType, 0) AS IsSerialType, ISNULL(strUnitOfMeasure, strStockUnit) AS UnitOfMeasure FROM tblInv " +
                "WHERE strPartNumber = @SQPart OR strBarCode = @SQPart", new { SQPart = partNumber });
        }

        /// <summary>The cost gross profit is worked on for the component (last purchase price when GPCalcLPP is 1, else the average cost at the location).</summary>
        public InvBOMEntity GetBOMGPCalc(string partNumber, string barCode, string locName, int GPCalcLPP)
        {
            var item = new CommonService().GetInventoryData(new InventoryDataEntity { Part = string.IsNullOrEmpty(partNumber) ? barCode : partNumber, CalcLPP = GPCalcLPP, CalcInvLevel = 1, InvLocation = locName ?? "", PriceList = "" });
            return item == null ? null : new InvBOMEntity { PartNumber = item.PartNumber, GLCalc = item.GPCalc };
        }

        /// <summary>Keeps the component lines of each document line given, in place of those it had.</summary>
        public bool SaveSalesBOM(List<InvBOMEntity> listBOM, string transactionType)
        {
            using (var db = Open(true))
            {
                foreach (var doc in (listBOM ?? new List<InvBOMEntity>()).GroupBy(b => new { b.DocId, b.MainLineNo }))
                {
                    db.Execute("DELETE FROM tblSalesDocBOM WHERE strDocID = @SQDoc AND strDocType = @SQType AND intMainLineNo = @SQLine", new { SQDoc = doc.Key.DocId, SQType = transactionType, SQLine = doc.Key.MainLineNo });
                    foreach (var component in doc)
                        db.Execute("INSERT INTO tblSalesDocBOM (strDocID, strDocType, intMainLineNo, intLineNo, strPartNumber, strPartItemNumber, strLocName, decQty, decUsedQty, decSelling, decAmount, decGLCalc, strBinId) " +
                            "VALUES (@SQDoc, @SQType, @SQLine, @SQItemLine, @SQPart, @SQItem, @SQLoc, @SQQty, @SQUsed, @SQSelling, @SQAmount, @SQCost, @SQBin)",
                            new { SQDoc = doc.Key.DocId, SQType = transactionType, SQLine = doc.Key.MainLineNo, SQItemLine = component.LineNo, SQPart = component.PartNumber, SQItem = component.PartItemNumber, SQLoc = component.LocName,
                                SQQty = component.Qty, SQUsed = component.UsedQty, SQSelling = component.Selling, SQAmount = component.Amount, SQCost = component.GLCalc, SQBin = component.BinId });
                }
                db.Commit();
            }
            return true;
        }

        /// <summary>Whether the item's sale shows only the sum of its components.</summary>
        public bool GetBOMIsSumComp(string partNumber) => Scalar<bool>("SELECT ISNULL(bitSumComp, 0) FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = partNumber });
    }
}
