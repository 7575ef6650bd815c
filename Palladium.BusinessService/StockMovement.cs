using System;
using System.Collections.Generic;
using System.Data;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.BusinessService
{
    /// <summary>
    /// One inventory journal, as the main program's clInvEntry: stock lines in and out of item
    /// locations, inside the caller's unit of work. Each line moves the location's on hand,
    /// available and value (tblInvExt) and the item's totals (tblInv), and puts its value on the
    /// item's asset account (account set) in the caller's journal; a line out is valued at the
    /// location's average cost and, unless the company allows negative stock (tblCoOpts.bitNegInv),
    /// may not take more than is on hand. Record writes the tracking (uCommitInvTrans) once the
    /// journal is posted.
    /// </summary>
    public sealed class StockMovement
    {
        private readonly Db _db;
        private readonly JournalPosting _journal;
        private readonly DataTable _adding = Entries(), _removing = Entries(), _addingBins = BinEntries(), _removingBins = BinEntries();
        private readonly bool _allowNegative;

        public StockMovement(Db db, JournalPosting journal)
        {
            _db = db;
            _journal = journal;
            _allowNegative = db.Scalar<bool>("SELECT bitNegInv FROM tblCoOpts");
        }

        /// <summary>Takes the quantity out of the location; returns the value taken (average cost), credited to the item's asset account.</summary>
        public decimal Remove(string partNumber, string location, decimal quantity, int lineNumber, long binId = 0, int department = 0)
        {
            Check(partNumber, location, quantity, lineNumber);
            DataRow stock = Stock(partNumber, location);
            decimal onHand = Convert.ToDecimal(stock["decOnHand"]), onHandValue = Convert.ToDecimal(stock["decValue"]);
            if (onHand - quantity < 0 && !_allowNegative)
                throw new NoNegativeInventoryException("Item Number: " + partNumber + " On Hand: " + onHand);
            decimal value = onHand <= 0 ? 0 : quantity >= onHand ? onHandValue : Math.Round(onHandValue / onHand * quantity, 2);
            Move(partNumber, location, -quantity, -value);
            _journal.Add(stock["intGLAsset"] as string, value, true, null, department);
            _removing.Rows.Add(partNumber, location, lineNumber, quantity, value, 0m, 0m, false, 0m, onHand, false, false, false, false, 0m, stock["decLastPPUnit"], false, false, lineNumber, 0m);
            if (binId != 0)
                _removingBins.Rows.Add(binId, lineNumber, quantity, onHand, false, false, partNumber, location, lineNumber);
            return value;
        }

        /// <summary>Puts the quantity into the location at the value, debited to the item's asset account.</summary>
        public void Add(string partNumber, string location, decimal quantity, decimal value, int lineNumber, long binId = 0, int department = 0)
        {
            Check(partNumber, location, quantity, lineNumber);
            if (value < 0) throw new ArgumentException("Inventory Controller can't process lines with value less than zero and qty greater than zero.");
            DataRow stock = Stock(partNumber, location);
            decimal onHand = Convert.ToDecimal(stock["decOnHand"]);
            Move(partNumber, location, quantity, value);
            _journal.Add(stock["intGLAsset"] as string, value, false, null, department);
            _adding.Rows.Add(partNumber, location, lineNumber, quantity, value, 0m, 0m, false, 0m, onHand, false, false, false, false, 0m, stock["decLastPPUnit"], false, false, lineNumber, 0m);
            if (binId != 0)
                _addingBins.Rows.Add(binId, lineNumber, quantity, onHand, false, false, partNumber, location, lineNumber);
        }

        /// <summary>The variance account of the item's account set at the location ("" when none).</summary>
        public string VarianceAccount(string partNumber, string location) => Stock(partNumber, location)["intGLVariance"] as string ?? "";

        /// <summary>Writes the tracking record of the lines for the posted journal; returns its number.</summary>
        public long Record(long journalId, DateTime journalDate, int module, string source, string comment, string user)
        {
            long trackId = _db.Scalar<long>("SELECT ISNULL(MAX(lngInvTrackID), 0) + 1 FROM tblInvTracking");
            _db.Execute("uCommitInvTrans", new
            {
                SQID = trackId, SQSysDate = DateTime.Now, SQJourDate = journalDate, SQUser = user, SQJourID = journalId, SQModule = module, SQSource = source, SQDesc = comment,
                AddingEntries = _adding, RemovingEntries = _removing, AddingBinEntries = _addingBins, RemovingBinEntries = _removingBins
            });
            return trackId;
        }

        private static void Check(string partNumber, string location, decimal quantity, int lineNumber)
        {
            if (string.IsNullOrEmpty(partNumber)) throw new ArgumentException("Inventory Controller expected Item Number which was not provided.");
            if (string.IsNullOrEmpty(location)) throw new ArgumentException("Inventory Controller expected Inventory Location which was not provided.");
            if (quantity <= 0) throw new ArgumentException("Inventory Controller can't process lines with zero quantity.");
            if (lineNumber <= 0) throw new ArgumentException("Inventory Controller can't process lines with line number less than or equal to zero.");
        }

        private DataRow Stock(string partNumber, string location)
        {
            DataTable stock = _db.Table("SELECT ISNULL(tblInvExt.decOnHand, 0) AS decOnHand, ISNULL(tblInvExt.decValue, 0) AS decValue, tblAccountSets.intGLAsset, tblAccountSets.intGLVariance, ISNULL(tblInv.decLastPPUnit, 0) AS decLastPPUnit FROM tblAccountSets INNER JOIN tblInv ON tblAccountSets.strAcctSet = tblInv.strAcctSet INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE tblInv.strPartNumber = @SQNumber AND tblInvExt.strLocName = @SQLocation",
                new { SQNumber = partNumber, SQLocation = location });
            if (stock.Rows.Count == 0) throw new InventoryNotFoundException("Part: " + partNumber);
            return stock.Rows[0];
        }

        private void Move(string partNumber, string location, decimal quantity, decimal value)
        {
            _db.Execute("UPDATE tblInvExt SET decAvail = ISNULL(decAvail, 0) + @SQOH, decOnHand = ISNULL(decOnHand, 0) + @SQOH, decValue = ISNULL(decValue, 0) + @SQVal WHERE strPartNumber = @SQPart AND strLocName = @SQLoc",
                new { SQOH = quantity, SQVal = value, SQPart = partNumber, SQLoc = location });
            _db.Execute("UPDATE tblInv SET decSumAvail = ISNULL(decSumAvail, 0) + @SQOH, decSumOnHand = ISNULL(decSumOnHand, 0) + @SQOH, decSumValue = ISNULL(decSumValue, 0) + @SQVal, dteLastUpdated = GETDATE() WHERE strPartNumber = @SQPart",
                new { SQOH = quantity, SQVal = value, SQPart = partNumber });
        }

        /// <summary>The columns of tvpInvEntries, in its order.</summary>
        private static DataTable Entries()
        {
            var table = new DataTable();
            table.Columns.Add("PartNumber", typeof(string));
            table.Columns.Add("Location", typeof(string));
            table.Columns.Add("LineNo", typeof(int));
            foreach (string column in new[] { "Qty", "AmountAsset", "AmountRevenue", "AmountExp" }) table.Columns.Add(column, typeof(decimal));
            table.Columns.Add("AmountVarianceIsCredit", typeof(bool));
            table.Columns.Add("AmountVariance", typeof(decimal));
            table.Columns.Add("OnHandQty", typeof(decimal));
            foreach (string column in new[] { "RevenueAccountIsOperating", "ExpenseAccountIsOperating", "VarianceAccountIsOperating", "DiscountTax" }) table.Columns.Add(column, typeof(bool));
            table.Columns.Add("StandardCost", typeof(decimal));
            table.Columns.Add("LastReceivedCost", typeof(decimal));
            table.Columns.Add("IsService", typeof(bool));
            table.Columns.Add("IsBuyout", typeof(bool));
            table.Columns.Add("MainLineNo", typeof(int));
            table.Columns.Add("AmountCOGS", typeof(decimal));
            return table;
        }

        /// <summary>The columns of tvpInvBinEntries, in its order.</summary>
        private static DataTable BinEntries()
        {
            var table = new DataTable();
            table.Columns.Add("lngBinID", typeof(long));
            table.Columns.Add("LineNo", typeof(int));
            table.Columns.Add("Qty", typeof(decimal));
            table.Columns.Add("OnHandQty", typeof(decimal));
            table.Columns.Add("IsService", typeof(bool));
            table.Columns.Add("IsBuyout", typeof(bool));
            table.Columns.Add("PartNumber", typeof(string));
            table.Columns.Add("Location", typeof(string));
            table.Columns.Add("MainLineNo", typeof(int));
            return table;
        }
    }
}
