/*
 * Pins down the behaviour of several CommonFunctions helpers: statement dates from invoice terms,
 * enum descriptions mapped to members and back, entities filled from a DataTable, the next sales
 * document number, passwords checked against a stored hash, and margin totals next to the removal
 * of delivery cost lines. Each test builds its input in memory and calls the helper directly, with
 * no database or shared state.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Common
{
    public class CommonFunctionsTests
    {
        [Fact]
        public void StatementDateIsDocumentDateOrMonthEnd()
        {
            var date = new DateTime(2024, 2, 10);
            Assert.Equal(date, CommonFunctions.GetStatementDate(date, TermsStatementDateIsEnum.InvoiceDate));
            // 2024 is a leap year, so the end of February is the 29th, not the 28th.
            Assert.Equal(new DateTime(2024, 2, 29), CommonFunctions.GetStatementDate(date, TermsStatementDateIsEnum.EndOfMonth));
        }

        [Fact]
        public void ComboDescriptionsMapBackToTheirMembers()
        {
            List<string> items = CommonFunctions.GetListOfDescription<PurchaseBookMarks>();
            Assert.Contains("Sales (Only)", items);
            Assert.Equal(PurchaseBookMarks.SalesOnly, CommonFunctions.GetEnumValueFromDescription<PurchaseBookMarks>("Sales (Only)"));
            // A text that is no member's description throws ArgumentException rather than yielding
            // some default member.
            Assert.Throws<System.ArgumentException>(() => CommonFunctions.GetEnumValueFromDescription<PurchaseBookMarks>("Nothing"));
        }

        [Fact]
        public void ImportedRowsFillEntityProperties()
        {
            var table = new DataTable();
            table.Columns.Add("Part Number");
            table.Columns.Add("Qty");
            table.Rows.Add("A100", "2.5");
            table.Rows.Add("", "");
            List<SalesEntity> lines = CommonFunctions.ConvertTo<SalesEntity>(table, true, true);
            // The all-blank second row is expected to be dropped, leaving one entity, and the text
            // "2.5" ends up as the decimal 2.5 in Qty.
            Assert.Single(lines);
            Assert.Equal(2.5m, lines[0].Qty);
        }

        [Fact]
        public void NextSalesNumberIsUserPrefixAndCounter()
        {
            var sales = new SalesHelperEntity
            {
                TransactionType = (byte)ARSalesType.SalesOrder,
                SONumber = "SO",
                NextSONumber = 41,
                DocumentType = "Sales Order",
            };
            var result = CommonFunctions.GetNextDocNumber(sales, 1, 1, null, false, 0);
            // The stored counter 41 comes back advanced by one after the SO prefix, and the second
            // element carries the document type.
            Assert.Equal("SO42", result[0]);
            Assert.Equal("Sales Order", result[1]);
            // Passing true and 3 as the last two arguments turns the same counter into SO0342
            // instead of SO42.
            Assert.Equal("SO0342", CommonFunctions.GetNextDocNumber(sales, 1, 1, null, true, 3)[0]);
        }

        [Fact]
        public void PasswordMatchesStoredSha384Hash()
        {
            string stored;
            // The stored form is the Base64 of the SHA-384 hash of the UTF-16 little-endian bytes
            // that UnicodeEncoding gives, so a change of case alone gives another hash and no
            // match.
            using (var sha = SHA384.Create())
                stored = Convert.ToBase64String(sha.ComputeHash(new UnicodeEncoding().GetBytes("Secret1")));
            Assert.True(CommonFunctions.PasswordMatches("Secret1", stored));
            Assert.False(CommonFunctions.PasswordMatches("secret1", stored));
        }

        [Fact]
        public void MarginLeavesOutTaxAndDeliveryLines()
        {
            var lines = new List<SalesEntity>
            {
                new SalesEntity { Number = "A", Qty = 2, Amount = 230m, Tax = 30m, Cost = 50m },
                new SalesEntity { Number = "FREIGHT", Qty = 1, Amount = 100m, Price = 100m, IsCostDel = true },
            };
            // Only line A counts towards the expected 50; the FREIGHT line, marked IsCostDel, is
            // left out of the margin.
            Assert.Equal(50m, CommonFunctions.CalcMarginTotals(lines, null, 1m));

            // The delivery line comes back with its Number carried over as PartNumber and is taken
            // out of the list passed in, which is left holding only line A.
            var costs = CommonFunctions.RemoveDeliveryCostLines(lines, true).ToList();
            Assert.Single(costs);
            Assert.Equal("FREIGHT", costs[0].PartNumber);
            Assert.Single(lines);
        }
    }
}
