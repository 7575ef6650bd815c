// 012's warehouse repositories on their local path (012 -> BusinessService -> a CreateDB company
// database on the SQL Server stand-in): a pick ticket issued from a sales order and picked, an
// invoice line shipped and the shipment put in a container, and the paths the screens rely on
// (credit hold, a shipment number already taken, an order already issued).
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Warehouse
{
    [Collection("SqlServer")]
    public class WarehouseRepositoryTests
    {
        /// <summary>
        /// Connection string for the seeded database, used by Run and Value to seed and inspect
        /// tables directly.
        /// </summary>
        private readonly string _connection;

        public WarehouseRepositoryTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            // Seeds rows before each test: C2 is on credit hold; SO-1 for C1 uses COURIER and has
            // lines at MAIN and BACK; SO-2 is C2's order with no delivery method; IN-1 has one
            // current line of 4 units at 10 each before tax, 6 of tax on the line and a weight of
            // 2 per unit.
            Run("INSERT INTO tblCustomerCat (strCustCategory) VALUES ('GEN');" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc, strEmail, bitCreditHold, strCustCategory) VALUES ('C1', 'Customer One', 'c1@example.com', 0, 'GEN'), ('C2', 'Customer Two', '', 1, 'GEN');" +
                "INSERT INTO tblOrderDoc (strOrdDocID, strCustName, dteJournalDate, dteRequired, strReference, decTotal, strUserName, intDocType, bitCleared, intDept, strDelMethodCode, strSoldTo, strShipTo) VALUES " +
                "('SO-1', 'C1', '2026-05-04', '2026-05-10', 'R1', 100, 'Admin', 1, 0, 0, 'COURIER', 'Sold', 'Ship'), ('SO-2', 'C2', '2026-05-04', '2026-05-10', 'R2', 50, 'Admin', 1, 0, 0, '', '', '');" +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, bitDelCost, bitDiscountTax) VALUES " +
                "('SO-1', 1, 'P1', 'MAIN', 'Part one', 10, 10, 'Each', 1, 0, 0), ('SO-1', 2, 'P2', 'BACK', 'Part two', 3, 3, 'Each', 1, 0, 0), ('SO-2', 1, 'P1', 'MAIN', 'Part one', 5, 5, 'Each', 1, 0, 0);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, dteRequired, strSoldTo, strShipTo, strNotes, bitHistoryTrans, bitReserved) VALUES ('IN-1', 'C1', '2026-05-04', '2026-05-12', 'Sold', 'Ship', 'N', 0, 0);" +
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, strPartDesc, decQty, intType, strUnit, decPriceEaExc, decLineTaxAmt, decItemWeight) VALUES ('IN-1', 1, 'P1', 'Part one', 4, 1, 'Each', 10, 6, 2)");
        }

        /// <summary>
        /// Runs a statement on its own connection, which is closed when the using block ends.
        /// </summary>
        private void Run(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Returns the first column of the first row, as ExecuteScalar does, for the count and
        /// value checks.
        /// </summary>
        private object Value(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public async Task PickTicketIssuedFromASalesOrderIsPicked()
        {
            var tickets = new PickTicketsDB();
            // The filters are SQL LIKE patterns: "%COURIER%" matches only SO-1's delivery method
            // and "%%" matches any location.
            var orders = (await tickets.GetPickTicketData(0, "%COURIER%", "%%", 0)).ToList();
            Assert.Equal(new[] { "SO-1" }, orders.Select(o => o.DocumentNumber));

            // With the second argument true and prefix "7", SO-1 is issued as one ticket per
            // location, numbered TK-7- followed by nine digits.
            Assert.Equal("Success", await tickets.IssueSelected(orders, true, "7", false));
            var issued = (await tickets.GetIssuedTickets("SO-1", "%%")).ToList();
            Assert.Equal(new[] { "TK-7-000000001", "TK-7-000000002" }, issued.Select(t => t.PickTicketID).Distinct());
            // After two tickets the next number is 3.
            Assert.Equal(3L, await tickets.GetLastTKNumber());
            // An issued order leaves the listing with mode 0, while the listing with mode 1 and
            // location MAIN returns it.
            Assert.DoesNotContain("SO-1", (await tickets.GetPickTicketData(0, "", "%%", 0)).Select(o => o.DocumentNumber));
            Assert.Equal(new[] { "SO-1" }, (await tickets.GetPickTicketData(1, "", "MAIN", 0)).Select(o => o.DocumentNumber));

            var pick = new StockPickDB();
            string ticket = issued.First(t => t.Location == "MAIN").PickTicketID;
            // With true the picked quantity starts at the full 10 ordered on the MAIN line.
            var lines = (await pick.LoadDocumentForConversionDetails(ticket, true)).ToList();
            Assert.Equal(10m, lines.Single().QuantityPicked);
            // Picks 8 of the 10.
            lines[0].QuantityPicked = 8;
            // The date stored as picked is the third argument, not DateTime.Today, as the header
            // check shows.
            await pick.ProcessDocument("Admin", DateTime.Today, new DateTime(2026, 5, 6), ticket, "note", lines, ticket, new List<InvExtBinEntity>(), true, false, "C1", new List<SerialNumberAdjustEntity>(), false);

            var header = (await pick.LoadDocumentForConversion(ticket)).Single();
            Assert.True(header.IsPicked);
            Assert.Equal(new DateTime(2026, 5, 6), header.Picked);
            // Read with false, the line shows the stored 8 rather than the full quantity.
            Assert.Equal(8m, (await pick.LoadDocumentForConversionDetails(ticket, false)).Single().QuantityPicked);
            // Searching forward for C1 from a number below both tickets returns the ticket picked
            // here.
            Assert.Equal(ticket, await pick.NavigateDocumentNumberByCustomer("C1", "TK-7-000000000", false));
        }

        [Fact]
        public async Task IssuingStopsAtACustomerOnCreditHoldAndSkipsOrdersAlreadyIssued()
        {
            var tickets = new PickTicketsDB();
            var all = (await tickets.GetPickTicketData(0, "", "%%", 0)).ToList();
            // Issuing C2's order returns a message naming the customer instead of "Success".
            Assert.Equal("Customer on credit hold:C2", await tickets.IssueSelected(all.Where(o => o.DocumentNumber == "SO-2").ToList(), false, "", false));
            // The refused issue writes no ticket row.
            Assert.Equal(0, Convert.ToInt32(Value("SELECT COUNT(*) FROM tblPickTickets")));

            var first = all.Where(o => o.DocumentNumber == "SO-1").ToList();
            await tickets.IssueSelected(first, false, "", false);
            // Issuing the same order a second time adds no ticket.
            await tickets.IssueSelected(first, false, "", false);
            // With false as the second argument SO-1's two locations share one ticket, where the
            // first test got one per location.
            Assert.Equal(1, Convert.ToInt32(Value("SELECT COUNT(*) FROM tblPickTickets")));
            // An empty prefix gives TK- followed by nine digits.
            Assert.Equal("TK-000000001", Value("SELECT strPkTkDocID FROM tblPickTickets"));
        }

        [Fact]
        public async Task InvoiceLineIsShippedAndTheShipmentPutInAContainer()
        {
            var picker = new ShipmentPickerDB();
            // IN-1's single line is offered for shipping.
            var lines = (await picker.GetShipmentPickerData("C1", true, new DateTime(2026, 5, 1), new DateTime(2026, 5, 31), false, false, "", "Admin", true)).ToList();
            Assert.Equal("IN-1", lines.Single().InvoiceID);

            var shipments = new ShipmentsDB();
            var shipment = await shipments.LoadShipmentDTData(lines, false, false);
            Assert.Equal("C1", shipment.CustomerName);
            Assert.Equal(4m, shipment.ShipmentDetailList.Single().ShipQuantity);
            // 11.5 is the price of 10 before tax plus the 6 of line tax spread over 4 units, 1.5
            // each.
            Assert.Equal(11.5m, shipment.ShipmentDetailList.Single().PriceEaInc);
            // 8 is 4 units at a weight of 2 each.
            Assert.Equal(8m, shipment.Weight);
            shipment.DocumentID = "SH-000000001";
            // The shipment takes its next number from the repository before it is processed.
            shipment.NextDocNumber = await shipments.GetLastSHNumber();
            shipment.JournalDate = new DateTime(2026, 5, 5);
            shipment.Type = "Road";
            Assert.Equal("SH-000000001", await shipments.ProcessDocument(shipment));
            // Processing again under a number already taken returns an empty string instead of the
            // ID.
            Assert.Equal("", await shipments.ProcessDocument(shipment));
            // One shipment used number 1, so the next is 2.
            Assert.Equal(2L, await shipments.GetLastSHNumber());
            // The shipped line is no longer offered.
            Assert.Empty(await picker.GetShipmentPickerData("C1", true, new DateTime(2026, 5, 1), new DateTime(2026, 5, 31), false, false, "", "Admin", true));
            Assert.Equal("Road", (await shipments.LoadShipment("SH-000000001")).Type);

            var containerPicker = new ContainerPickerDB();
            // The new shipment is offered for a container because none holds it yet.
            var free = (await containerPicker.GetContainerPickerData("C1", true)).ToList();
            Assert.Equal("SH-000000001", free.Single().ShpDocID);
            var containers = new ShipmentContainersDB();
            var container = new ShipmentPartialEntity { DocumentID = "MS-000000001", NextDocNumber = await containers.GetLastMSNumber(), CustomerName = "C1", JournalDate = new DateTime(2026, 5, 6), ContainerDetailList = free };
            Assert.Equal("MS-000000001", await containers.ProcessDocument(container));
            // Once in a container the shipment is no longer offered.
            Assert.Empty(await containerPicker.GetContainerPickerData("C1", true));
            Assert.Equal(1, await shipments.CheckContainerShipmentCreatedForThisShipment("SH-000000001"));
            Assert.Equal("SH-000000001", (await containers.LoadContainer("MS-000000001")).ContainerDetailList.Single().ShpDocID);
            // With true the ID is read as a container, and the customer's e-mail address comes
            // back through it.
            Assert.Equal("c1@example.com", (await shipments.GetCustomerInfoForEmail("MS-000000001", true)).Email);

            // The container is removed before the shipment it holds; afterwards the invoice line
            // is offered for shipping again.
            await containers.RemoveContainer("MS-000000001");
            await shipments.RemoveShipment("SH-000000001");
            Assert.Single(await picker.GetShipmentPickerData("C1", true, new DateTime(2026, 5, 1), new DateTime(2026, 5, 31), false, false, "", "Admin", true));
        }

        [Fact]
        public async Task LinesMarkedAsShippedAreNotOfferedAgain()
        {
            var picker = new ShipmentPickerDB();
            var lines = (await picker.GetShipmentPickerData("C1", true, new DateTime(2026, 5, 1), new DateTime(2026, 5, 31), false, false, "", "Admin", true)).ToList();
            // Marking the lines as shipped writes a shipment on its own, without ProcessDocument.
            await picker.MarkAsShipped(lines, "", "Admin", "C1", new DateTime(2026, 5, 5));
            Assert.Empty(await picker.GetShipmentPickerData("C1", true, new DateTime(2026, 5, 1), new DateTime(2026, 5, 31), false, false, "", "Admin", true));
            // That shipment takes number SH-000000001 and is stored with bitHistoryTrans set.
            Assert.Equal(true, Value("SELECT bitHistoryTrans FROM tblShipments WHERE strShpDocID = 'SH-000000001'"));
            // A shipment marked this way is not offered for a container either.
            Assert.Empty(await new ContainerPickerDB().GetContainerPickerData("C1", true));
        }
    }
}
