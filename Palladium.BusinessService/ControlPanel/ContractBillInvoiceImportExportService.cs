/*
 * Builds the flat rows of the contract billing export and writes imported rows back. The export
 * reads the contracts in a date range, their lines and each line's contract number with three
 * queries, then pairs them into one copy of the contract per line. The import runs each row
 * through Import, which checks the contract number and works out the line's tax and tax-inclusive
 * total from the tax codes and the customer's exemptions. Import then writes the header, replaces
 * the line by contract and line number, and recomputes the contract's subtotal, tax and total. The
 * list overload keeps every row in one transaction, while the single-row overload commits each row
 * alone and hands the running counts back.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Exporting and importing the contract billing documents: one sheet row per contract line
    /// (tblContractBillDT) with its contract (tblContractBill); an imported line's tax comes from its
    /// tax code less the customer's exemptions (tblCustomerEx), and the contract's totals from its lines.
    /// </summary>
    public class ContractBillInvoiceImportExportService : ServiceBase
    {
        /// <summary>
        /// Column-to-property map for tblContractBill, shared by the export query and the import's
        /// Upsert so both use the same names.
        /// </summary>
        private const string HeaderMap = "dtpField13=Field13,dtpField14=Field14,strDelMetCode=DelMethodCode,blnAllowAnnualIncrease=AllowAnnualIncrease,dtpIncreaseStartDate=IncreaseStartDate,strSubFormated=SubFormated,strDiscFormated=DiscFormatted,strCustName=CustName";
        /// <summary>
        /// Column-to-property map for tblContractBillDT, shared by the export query and the Fields
        /// call that builds the imported line's insert.
        /// </summary>
        private const string LineMap = "blnAllowAnnualIncrease=AllowAnnualIncrease,bitDelCost=IsDelCost,bitIsForeign=IsForeign";

        /// <summary>The lines of the contracts whose journal date lies in the range (Custom) or in today's day, week, month or year.</summary>
        public IEnumerable<ContractBillEntity> GetDataContractBillData(DateTime startDate, DateTime endDate, DateFilter selectedDateFilter)
        {
            DateTime today = DateTime.Today;
            // Custom, or any value not listed, keeps the dates passed in.
            switch (selectedDateFilter)
            {
                case DateFilter.Today: startDate = today; endDate = today; break;
                // Weeks run Sunday to Saturday. DayOfWeek counts from Sunday as 0, so on a
                // Wednesday (3) the start goes back three days and the end is six days after it.
                case DateFilter.ThisWeek: startDate = today.AddDays(-(int)today.DayOfWeek); endDate = startDate.AddDays(6); break;
                // The end is the day before the first of the next month, which is the last day of
                // this one.
                case DateFilter.ThisMonth: startDate = new DateTime(today.Year, today.Month, 1); endDate = startDate.AddMonths(1).AddDays(-1); break;
                case DateFilter.ThisYear: startDate = new DateTime(today.Year, 1, 1); endDate = new DateTime(today.Year, 12, 31); break;
            }
            // Times are dropped and the end becomes the next midnight, used as an exclusive bound,
            // so a journal entry at any time on the last day is still included.
            var range = new { SQStart = startDate.Date, SQEnd = endDate.Date.AddDays(1) };
            using (var db = Open())
            {
                var headers = db.Query<ContractBillEntity>("SELECT * FROM tblContractBill WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd ORDER BY strContDocID", range, HeaderMap);
                var lines = db.Query<ContractBillDTEntity>("SELECT D.* FROM tblContractBillDT D INNER JOIN tblContractBill H ON H.strContDocID = D.strContDocID WHERE H.dteJournalDate >= @SQStart AND H.dteJournalDate < @SQEnd ORDER BY D.intLineNo", range, LineMap);
                // Read with the same join, filter and order as the lines; the loop below takes
                // docIds[i] as the contract of lines[i].
                var docIds = db.Values<string>("SELECT D.strContDocID FROM tblContractBillDT D INNER JOIN tblContractBill H ON H.strContDocID = D.strContDocID WHERE H.dteJournalDate >= @SQStart AND H.dteJournalDate < @SQEnd ORDER BY D.intLineNo", range);
                var rows = new List<ContractBillEntity>();
                // Each contract is copied once per line that belongs to it, so a contract with
                // three lines gives three rows and one with no lines gives none.
                foreach (ContractBillEntity header in headers)
                    for (int i = 0; i < lines.Count; i++)
                        if (docIds[i] == header.ContDocID)
                        {
                            var row = (ContractBillEntity)header.Clone();
                            row.ContractBillDTEntity = lines[i];
                            rows.Add(row);
                        }
                return rows;
            }
        }

        /// <summary>The rows in one transaction: "updated~inserted", or the first refused row's error with nothing kept.</summary>
        public string ImportContractBillData(List<ContractBillEntity> contractBillEntityList, clTaxCodes TaxCodes)
        {
            int inserted = 0, updated = 0;
            try
            {
                using (var db = Open(true))
                {
                    // Rows are imported in order; the first error stops the loop and returns
                    // before Commit, so none of the list is committed.
                    foreach (ContractBillEntity row in contractBillEntityList)
                    {
                        string error = Import(db, row, TaxCodes, ref inserted, ref updated);
                        if (error != null) return error;
                    }
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                // A SQL Server error is returned as text with its number instead of being thrown;
                // other exceptions reach the caller.
                return "Error " + ex.Number + ": " + ex.Message;
            }
            // The updated count comes first: 2 lines replaced and 5 added give 2~5.
            return updated + "~" + inserted;
        }

        /// <summary>
        /// One row: the running counts given back as "updated~inserted" (a line added counts as
        /// inserted, one replaced as updated); an error text (a tax code that does not exist, SQL
        /// Server's refusal) otherwise.
        /// </summary>
        public string ImportContractBillData(ContractBillEntity contractBillEntityList, clTaxCodes TaxCodes, int totalInserted, int totalUpdated)
        {
            try
            {
                using (var db = Open(true))
                {
                    // The counts are passed in by value and raised by Import, so the caller must
                    // feed the returned numbers back for the next row. With 4 updated and 2
                    // inserted so far and a new line added, the result is 4~3.
                    string error = Import(db, contractBillEntityList, TaxCodes, ref totalInserted, ref totalUpdated);
                    // On an error the transaction is not committed and the counts are not
                    // returned.
                    if (error != null) return error;
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": " + ex.Message;
            }
            return totalUpdated + "~" + totalInserted;
        }

        private static string Import(Db db, ContractBillEntity contract, clTaxCodes taxCodes, ref int inserted, ref int updated)
        {
            ContractBillDTEntity line = contract.ContractBillDTEntity;
            // Checked before any tax work or write; a row without a contract number stops the
            // import.
            if (string.IsNullOrEmpty(contract.ContDocID)) return "Error: no contract number";
            if (line != null)
            {
                var exemptions = new clTaxExemptions();
                // The customer's exemptions are the tax names listed for it in tblCustomerEx; with
                // none listed the set stays empty.
                foreach (string tax in db.Values<string>("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCust", new { SQCust = contract.CustName }))
                    exemptions.Add(tax);
                clTaxExemptions noItemExemptions = null;
                var taxLine = new clTaxLine(ref taxCodes, ref exemptions, ref noItemExemptions);
                taxLine.InputTaxCode = line.TaxCode;
                // An empty tax code is allowed; only a code that is given and not valid is
                // refused.
                if (!string.IsNullOrEmpty(line.TaxCode) && taxLine.LineNotValid) return "Error: the tax code " + line.TaxCode + " does not exist";
                taxLine.InputLineAmount = line.LineTot;
                // When the tax line is not valid, which past the check above only happens for an
                // empty code, the tax is 0 and the inclusive total equals the exclusive one.
                line.LineTaxAmt = taxLine.LineNotValid ? 0 : taxLine.ReturnTotalTax();
                line.LineTotInc = taxLine.LineNotValid ? line.LineTot : taxLine.ReturnTotal();
            }
            // The header is written first, keyed by strContDocID, whether or not the row carries a
            // line.
            db.Upsert("tblContractBill", "strContDocID", contract, HeaderMap);
            if (line != null)
            {
                var key = new { SQDoc = contract.ContDocID, SQLine = line.LineNo };
                // Any existing line with the same contract and line number is deleted first, and
                // whether one was found decides which count goes up.
                bool replaced = db.Execute("DELETE FROM tblContractBillDT WHERE strContDocID = @SQDoc AND intLineNo = @SQLine", key) > 0;
                var fields = Db.Fields(line, "intLineNo,strPartNumber,strLocation,strPartDesc,decQty,strUnit,intType,decPrice,decLineTot,decLineTaxAmt,strSalesName,strTaxCode,strCurrency,bitIsForeign,decLineDiscPerc,decLineDiscAmt,decLineDiscAmtF,bitDiscountTax,strContBillType,blnAllowAnnualIncrease,intBillingMethod,bitDelCost,decPriceEaInc,decLineTotInc,decEaIncTaxF,decStockQty,strStockUnit", LineMap);
                // The contract number is taken from the header because it is not among the line
                // columns that Fields copies.
                fields["strContDocID"] = contract.ContDocID;
                // Columns and parameters come from the same dictionary keys, so they line up.
                db.Execute("INSERT INTO tblContractBillDT (" + string.Join(", ", fields.Keys) + ") VALUES (" + string.Join(", ", fields.Keys.Select(k => "@" + k)) + ")", fields);
                if (replaced) updated++; else inserted++;
                // The contract's totals follow its lines.
                db.Execute("UPDATE tblContractBill SET decSubTotal = (SELECT ISNULL(SUM(decLineTot), 0) FROM tblContractBillDT WHERE strContDocID = @SQDoc), decVAT = (SELECT ISNULL(SUM(decLineTaxAmt), 0) FROM tblContractBillDT WHERE strContDocID = @SQDoc) WHERE strContDocID = @SQDoc", key);
                // Runs as a second statement so it reads the subtotal and tax just set. For lines
                // of 100 and 50 with tax of 15 and 7.5 and a discount of 10, the total is 150 - 10
                // + 22.5 = 162.5.
                db.Execute("UPDATE tblContractBill SET decTotal = decSubTotal - ISNULL(decDiscAmt, 0) + decVAT WHERE strContDocID = @SQDoc", key);
            }
            // null tells the callers that the row was accepted.
            return null;
        }
    }
}
