/*
 * Reads and rewrites sales cycles. Each cycle is a header row in tblCycles keyed by strCycName,
 * with its customers in tblCyclesC and its items in tblCyclesI under the same name. The reads
 * return each part on its own, sorted by name or part number. DeleteSalesCycle and SaveSalesCycle
 * change all three tables through one db from Open(true) and call Commit only after every
 * statement has run. A save replaces the cycle outright: the rows under the old name are deleted,
 * then everything is inserted again under the current name.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// Sales cycles: a named set of customers (tblCyclesC) invoiced the same items (tblCyclesI)
    /// each time the cycle runs (tblCycles).
    /// </summary>
    public class SalesCyclesService : ServiceBase
    {
        public IEnumerable<SalesCyclesEntity> GetSalesCycles() => Query<SalesCyclesEntity>("SELECT * FROM tblCycles ORDER BY strCycName");

        public IEnumerable<UserPickerSalesCyclesEntity> GetCustomersSalesCycles(string cycName)
        {
            // Every customer read back has IsActive true, since a row in tblCyclesC is all that
            // membership records.
            return Query<UserPickerSalesCyclesEntity>("SELECT strCustName, CAST(1 AS bit) AS IsActive FROM tblCyclesC WHERE strCycName = @SQCycName ORDER BY strCustName", new { SQCycName = cycName });
        }

        public IEnumerable<InventoryPickerSalesCyclesEntity> GetInventorySalesCycles(string cycName)
        {
            return Query<InventoryPickerSalesCyclesEntity>("SELECT strPartNumber AS Number, strDesc AS Description, decQty, decPrice FROM tblCyclesI WHERE strCycName = @SQCycName ORDER BY strPartNumber", new { SQCycName = cycName });
        }

        /// <summary>Removes the cycle with its customers and items; true when it existed.</summary>
        public bool DeleteSalesCycle(string CycName)
        {
            using (var db = Open(true))
            {
                // The customer and item rows are deleted before the header. The result comes from
                // the header delete alone, so a name with only customer or item rows still returns
                // false.
                db.Execute("DELETE FROM tblCyclesC WHERE strCycName = @SQCycName", new { SQCycName = CycName });
                db.Execute("DELETE FROM tblCyclesI WHERE strCycName = @SQCycName", new { SQCycName = CycName });
                int rows = db.Execute("DELETE FROM tblCycles WHERE strCycName = @SQCycName", new { SQCycName = CycName });
                db.Commit();
                return rows > 0;
            }
        }

        /// <summary>
        /// The prices come from SalesPricePickerService for the part alone; the cycle plays no part
        /// in the lookup.
        /// </summary>
        public IEnumerable<InvPriceEntity> GetPriceListSalesCycles(string partNumber) => new SalesPricePickerService().GetSalesPriceData(partNumber);

        /// <summary>Writes the cycle (renamed from the old name when edited) with its customers and items.</summary>
        public string SaveSalesCycle(string oldCycName, SalesCyclesEntity salesCyclesEntity, List<UserPickerSalesCyclesEntity> userPickerSalesCyclesEntities, List<InventoryPickerSalesCyclesEntity> inventoryPickerSalesCyclesEntities, bool isEdit)
        {
            // The rows to replace are looked up under oldCycName only when editing with a name
            // given; otherwise they are looked up under the new name, so saving a new cycle under
            // a name already in use replaces that cycle. Example: editing "A" renamed to "B"
            // deletes A's rows and inserts B's.
            string old = isEdit && !string.IsNullOrEmpty(oldCycName) ? oldCycName : salesCyclesEntity.CycName;
            using (var db = Open(true))
            {
                // The last run date is read before the header is deleted, so an edit keeps the
                // date the cycle already had. A new cycle, or a row whose date is NULL, takes the
                // entity's LastProcDate instead, and DateTime.MinValue is written as NULL.
                DateTime? lastRun = isEdit ? db.Scalar<DateTime?>("SELECT dteLastProcDate FROM tblCycles WHERE strCycName = @SQCycName", new { SQCycName = old }) : null;
                db.Execute("DELETE FROM tblCyclesC WHERE strCycName = @SQCycName", new { SQCycName = old });
                db.Execute("DELETE FROM tblCyclesI WHERE strCycName = @SQCycName", new { SQCycName = old });
                db.Execute("DELETE FROM tblCycles WHERE strCycName = @SQCycName", new { SQCycName = old });
                db.Execute("INSERT INTO tblCycles (strCycName, strReference, dteLastProcDate) VALUES (@SQstrCycName,@SQstrReference,@SQdteLastProcDate)",
                    new { SQstrCycName = salesCyclesEntity.CycName, SQstrReference = salesCyclesEntity.Reference, SQdteLastProcDate = lastRun ?? (salesCyclesEntity.LastProcDate == DateTime.MinValue ? (DateTime?)null : salesCyclesEntity.LastProcDate) });
                // Customers and items are inserted in list order under the new name, so both lists
                // must be non-null.
                foreach (var customer in userPickerSalesCyclesEntities)
                    db.Execute("INSERT INTO tblCyclesC (strCycName, strCustName) VALUES (@SQstrCycName,@SQstrCustName)", new { SQstrCycName = salesCyclesEntity.CycName, SQstrCustName = customer.CustName });
                foreach (var item in inventoryPickerSalesCyclesEntities)
                    db.Execute("INSERT INTO tblCyclesI (strCycName, strPartNumber, strDesc, decQty, decPrice) VALUES (@SQstrCycName,@SQstrPartNumber,@SQstrDesc,@SQdecQty,@SQdecPrice)",
                        new { SQstrCycName = salesCyclesEntity.CycName, SQstrPartNumber = item.Number, SQstrDesc = item.Description, SQdecQty = item.Qty, SQdecPrice = item.Price });
                db.Commit();
            }
            return Success;
        }
    }
}
