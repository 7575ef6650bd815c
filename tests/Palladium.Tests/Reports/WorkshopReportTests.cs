// Runs the workshop section reports of Palladium.Report.CS on the ActiveReports stand-in over rows
// filled the way the workshop view models fill them, and checks their groups and totals.
using System;
using System.Collections.Generic;
using System.Data;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;
using Palladium.Report.CS.Reports.Workshop;
using Xunit;

namespace Palladium.Tests.Reports
{
    public class WorkshopReportTests
    {
        /// <summary>
        /// The report's DataSource is a DataSet and DataMember names the table inside it; rows
        /// added here are what Run prints.
        /// </summary>
        static DataTable Data(SectionReport report) => ((DataSet)report.DataSource).Tables[report.DataMember];

        /// <summary>
        /// Sets only the named columns; every other column of the new row stays DBNull.
        /// </summary>
        static void Add(SectionReport report, params (string Column, object Value)[] values)
        {
            DataRow row = Data(report).Rows.Add();
            foreach (var (column, value) in values) row[column] = value;
        }

        /// <summary>Collects a control's text each time its section has been formatted.</summary>
        static List<string> Watch(SectionReport report, string section, string name)
        {
            // Reads Text, the formatted output, and not Value. The cast to TextControlBase lets
            // any text control be watched.
            var seen = new List<string>();
            var control = (TextControlBase)report.Sections[section].Controls[name];
            report.Sections[section].Format += (s, e) => seen.Add(control.Text);
            return seen;
        }

        /// <summary>
        /// Formats with the current culture, the same way the reports' money boxes are expected to
        /// read.
        /// </summary>
        static string Money(decimal value) => value.ToString("#,##0.00");

        [Fact]
        public void JobHistoryDetailTotalsEachJobOnItsOwn()
        {
            var report = new arJobHistoryDetailReport();
            var totals = Watch(report, "groupFooter2", "totalRevenue");
            Add(report, ("JobNumber", "J1"), ("PartNumber", "P1"), ("AmountIncl", 100m));
            Add(report, ("JobNumber", "J1"), ("PartNumber", "P2"), ("AmountIncl", 50.5m));
            Add(report, ("JobNumber", "J2"), ("PartNumber", "P1"), ("AmountIncl", 30m));

            report.Run();

            // J1 totals 100 + 50.5 = 150.5 and J2 totals 30, so each job footer holds only its own
            // rows.
            Assert.Equal(new[] { Money(150.5m), Money(30m) }, totals);
        }

        [Fact]
        public void JobTemplateListingDetailSumsTheQuantityOfEachTemplate()
        {
            var report = new arJobTemplateListingDetailReport();
            var totals = Watch(report, "groupFooter1", "textBox2");
            Add(report, ("JobTemplateCode", "T1"), ("PartNumber", "P1"), ("Qty", 2m));
            Add(report, ("JobTemplateCode", "T1"), ("PartNumber", "P2"), ("Qty", 3m));
            Add(report, ("JobTemplateCode", "T2"), ("PartNumber", "P1"), ("Qty", 1m));

            report.Run();

            // T1 totals 2 + 3 = 5 and T2 totals 1.
            Assert.Equal(new[] { Money(5m), Money(1m) }, totals);
        }

        [Fact]
        public void JobTemplateListingDetailPrintsEachPartsDescription()
        {
            var report = new arJobTemplateListingDetailReport();
            var descriptions = Watch(report, "detail", "textBox1");
            Add(report, ("JobTemplateCode", "T1"), ("PartNumber", "P1"), ("PartDesc", "Oil filter"), ("Qty", 1m));

            report.Run();

            Assert.Equal(new[] { "Oil filter" }, descriptions);
        }

        [Fact]
        public void ResourceUsageDetailHeadsAndTotalsEachItemAndTheWhole()
        {
            var report = new arResourceUsageDetailReport();
            var heads = Watch(report, "groupHeader3", "Text11");
            var quantities = Watch(report, "groupFooter3", "textBox1");
            var costs = Watch(report, "groupFooter3", "SumofValue1");
            var grand = Watch(report, "groupFooter1", "textBox3");
            // Worked totals: B1 has quantity 10 − 4 = 6 and cost 5 − 2 = 3, N1 has quantity 6 and
            // cost 1.5. The grand quantity is 6 + 6 = 12, and each item head joins Number and
            // Description with a hyphen.
            foreach (var (number, description, qty, cost) in new[] { ("B1", "Bolt", 10m, 5m), ("B1", "Bolt", -4m, -2m), ("N1", "Nut", 6m, 1.5m) })
                Add(report, ("Number", number), ("Description", description), ("Type", "Stock"),
                    ("JournalDate", new DateTime(2026, 1, 5)), ("Quantity", qty), ("TotalCost", cost));

            report.Run();

            // Only the detail boxes have an output format; the totals print as they are summed.
            Assert.Equal(new[] { "B1-Bolt", "N1-Nut" }, heads);
            Assert.Equal(new[] { "6", "6" }, quantities);
            Assert.Equal(new[] { "3", (1.5m).ToString() }, costs);
            Assert.Equal(new[] { "12" }, grand);
        }

        [Fact]
        public void JobCostVarianceTotalsEstimatesActualsAndVariance()
        {
            var report = new arJobCostVarianceReport();
            // Footer sums: estimated cost 20 + 15 = 35, actual cost 30 + 12.5 = 42.5, variance −10
            // + 2.5 = −7.5 and actual quantity 3 + 1 = 4.
            Add(report, ("JobNumber", "J1"), ("EstimatedQty", 2m), ("ActualQty", 3m), ("EstimatedCost", 20m), ("ActualCost", 30m), ("Variance", -10m));
            Add(report, ("JobNumber", "J2"), ("EstimatedQty", 1m), ("ActualQty", 1m), ("EstimatedCost", 15m), ("ActualCost", 12.5m), ("Variance", 2.5m));

            report.Run();

            var footer = report.Sections["groupFooter1"].Controls;
            Assert.Equal(Money(35m), ((TextBox)footer["SumofValue1"]).Text);
            Assert.Equal(Money(42.5m), ((TextBox)footer["textBox4"]).Text);
            Assert.Equal(Money(-7.5m), ((TextBox)footer["textBox5"]).Text);
            Assert.Equal(Money(4m), ((TextBox)footer["textBox7"]).Text);
        }

        /// <summary>
        /// Each case is a factory, so every theory run builds a fresh report of its own.
        /// </summary>
        public static IEnumerable<object[]> WorkInProgressReports()
        {
            yield return new object[] { (Func<SectionReport>)(() => new arWorkshopWIP()) };
            yield return new object[] { (Func<SectionReport>)(() => new arWorkshopWIPDetailReport()) };
        }

        [Theory]
        [MemberData(nameof(WorkInProgressReports))]
        public void WorkInProgressTotalsTheIssuedQuantityAndAmount(Func<SectionReport> create)
        {
            var report = create();
            Add(report, ("JobNumber", "J1"), ("PartNumber", "P1"), ("JobQty", 5m), ("IssuedQty", 2m), ("IssuedAmount", 40m));
            Add(report, ("JobNumber", "J2"), ("PartNumber", "P2"), ("JobQty", 1m), ("IssuedQty", 1m), ("IssuedAmount", 12.25m));

            report.Run();

            var footer = report.Sections["groupFooter1"].Controls;
            // Issued quantity 2 + 1 = 3 and issued amount 40 + 12.25 = 52.25, both printed in
            // money format.
            Assert.Equal(Money(3m), ((TextBox)footer["SumOfIssuedQty"]).Text);
            Assert.Equal(Money(52.25m), ((TextBox)footer["SumOfIssuedAmt"]).Text);
        }

        /// <summary>
        /// Pairs each listing report with the one column that the test fills on its single row.
        /// </summary>
        public static IEnumerable<object[]> ListingReports()
        {
            yield return new object[] { (Func<SectionReport>)(() => new arJobHistoryReport()), "JobNumber" };
            yield return new object[] { (Func<SectionReport>)(() => new arJobTemplateListingReport()), "JobTemplateCode" };
            yield return new object[] { (Func<SectionReport>)(() => new arResourceUsageReport()), "Number" };
        }

        /// <summary>Their designers read the output formats from the reports' resources.</summary>
        [Theory]
        [MemberData(nameof(ListingReports))]
        public void ListingReportIsCreatedAndPrintsItsRows(Func<SectionReport> create, string column)
        {
            // One row with only that column set; the test passes when the report is created, runs
            // and lays out exactly one page.
            var report = create();
            Add(report, (column, "A1"));

            report.Run();

            Assert.Single(report.Document.Pages);
        }
    }
}
