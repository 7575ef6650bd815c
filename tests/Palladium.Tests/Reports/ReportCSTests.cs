// Runs the Palladium.Report.CS section reports on the ActiveReports stand-in over data sets filled the
// way their view models fill them, and checks what the reports' own handlers compute.
using System;
using System.Collections.Generic;
using System.Data;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;
using Palladium.Report.CS.Reports;
using Palladium.Report.CS.Reports.Workshop;
using Xunit;

namespace Palladium.Tests.Reports
{
    public class ReportCSTests
    {
        /// <summary>
        /// Looks up a control by section and name and casts it to TextBox; a control of another
        /// kind throws InvalidCastException.
        /// </summary>
        static TextBox Box(SectionReport report, string section, string name) =>
            (TextBox)report.Sections[section].Controls[name];

        /// <summary>Collects a text box's value each time its section has been formatted.</summary>
        static List<string> Watch(SectionReport report, string section, string name, Func<TextBox, string> read)
        {
            // The handler has to be attached before Run. It adds one entry each time the section
            // is formatted, so a group footer adds one entry per group, in data order.
            var seen = new List<string>();
            var box = Box(report, section, name);
            report.Sections[section].Format += (s, e) => seen.Add(read(box));
            return seen;
        }

        /// <summary>
        /// Profit is worked out here as revenue minus cost and is not read from the report.
        /// </summary>
        static void AddJob(DataTable table, string job, decimal revenue, decimal cost)
        {
            DataRow row = table.Rows.Add();
            row["JobNumber"] = job;
            row["Revenue"] = revenue;
            row["Cost"] = cost;
            row["Profit"] = revenue - cost;
        }

        [Fact]
        public void JobProfitabilityGrandMarginIsTakenFromTheTotals()
        {
            var report = new arJobProfitabilityReport();
            var table = report.dsJobProfitability1.Tables["dsJobProfitability"];
            AddJob(table, "J1", 200m, 150m);
            AddJob(table, "J2", 100m, 30m);

            report.Run();

            // (1 - 180 / 300) * 100, not the mean of the per-job margins (25 and 70).
            Assert.Equal(40m, Convert.ToDecimal(Box(report, "groupFooter1", "GrandMarginPer").Value));
            // The detail box's hyperlink holds the job number. After the run it keeps the last
            // row's value, J2.
            Assert.Equal("J2", Box(report, "detail", "textRevenueAmt").HyperLink);
        }

        [Fact]
        public void JobProfitabilityDetailGivesEachJobItsMarginAndZeroForNoRevenue()
        {
            var report = new arJobProfitabilityDetailReport();
            // Per job: J1 has revenue 60 + 40 = 100 and cost 30 + 45 = 75, so (1 − 75 / 100) × 100
            // = 25. J2 has no revenue and shows 0 instead of dividing by zero.
            var margins = Watch(report, "groupFooter2", "totalMarginPer", b => Convert.ToDecimal(b.Value).ToString("0.##"));
            var table = report.dsJobProfitability1.Tables["dsJobProfitability"];
            AddJob(table, "J1", 60m, 30m);
            AddJob(table, "J1", 40m, 45m);
            AddJob(table, "J2", 0m, 10m);

            report.Run();

            Assert.Equal(new[] { "25", "0" }, margins);
            // The grand margin comes from totals: revenue 100, cost 85, so (1 − 85 / 100) × 100 =
            // 15.
            Assert.Equal(15m, Convert.ToDecimal(Box(report, "groupFooter1", "grandTotalMarginPer").Value));
        }

        [Fact]
        public void JournalEntryTotalsDropTheDecimalsUnlessTwoAreAsked()
        {
            var report = new arJEReports();
            var table = report.dsWorkshopJournalEntry2.Tables["dsWorkshopJournalEntry"];
            DataRow row = table.Rows.Add();
            row["AccountNumber"] = "1000";
            row["DebitAmount"] = 1234.5m;
            row["CreditAmount"] = 0m;
            row["TotalDebitAmount"] = 1234.5m;
            row["TotalCreditAmount"] = 0m;

            report.Run();

            // 1234.5 prints with format "#,##0" and rounds to 1,235. The expected text is built
            // with the same format, so the test holds under any current culture.
            Assert.Equal((1235m).ToString("#,##0"), FindBox(report, "txtTotalDebits").Text);
        }

        /// <summary>
        /// Searches every section in order and returns the first text box with that name; it throws
        /// with the name when no section has one.
        /// </summary>
        static TextBox FindBox(SectionReport report, string name)
        {
            foreach (var section in report.Sections)
                if (section.Controls[name] is TextBox box) return box;
            throw new InvalidOperationException(name);
        }

        [Fact]
        public void CommissionLinksEachRowToItsOwnDocument()
        {
            var report = new arSalesPerRepCommission();
            // One entry per detail row, each equal to that row's InvDocID.
            var links = Watch(report, "detail", "txtCommission1", b => b.HyperLink);
            var table = report.dsSalesRepCommission1.Tables["dsSalesRepCommission"];
            foreach (var doc in new[] { "IN0001", "IN0002" })
            {
                DataRow row = table.Rows.Add();
                row["SalesPersonName"] = "Anna";
                row["InvDocID"] = doc;
                row["Commission"] = 10m;
            }

            report.Run();

            Assert.Equal(new[] { "IN0001", "IN0002" }, links);
        }

        [Fact]
        public void CommissionSummaryLinkCarriesPersonFlagsAndPeriod()
        {
            // isSPLineLevel is set so the link carries True in its second field.
            var report = new arSalesPerRepCommissionSummary { isSPLineLevel = true };
            report.StartDate.Value = "2026/01/01";
            report.EndDate.Value = "2026/01/31";
            var table = report.dsSalesRepCommissionSummary1.Tables["dsSalesRepCommissionSummary"];
            DataRow row = table.Rows.Add();
            row["SalesPersonName"] = "Anna";
            row["Commission"] = 10m;

            report.Run();

            // The link joins the person, the line-level flag, the start and end dates and a
            // trailing False, separated by semicolons.
            Assert.Equal("Anna;True;2026/01/01;2026/01/31;False", Box(report, "detail", "txtCommission1").HyperLink);
        }

        static void AddCommission(DataTable table, string person, decimal revenue, decimal margin, decimal commission)
        {
            DataRow row = table.Rows.Add();
            row["SalesPersonName"] = person;
            row["Revenue"] = revenue;
            row["Margin"] = margin;
            row["Commission"] = commission;
        }

        [Fact]
        public void CommissionTotalsBreakPerSalesPerson()
        {
            var report = new arSalesPerRepCommission();
            // One total per salesperson group: Anna 10 + 20 = 30, Ben 5.
            var totals = Watch(report, "groupFooter1", "txtCommissionGrpTotal", b => Convert.ToDecimal(b.Value).ToString("0.##"));
            var table = report.dsSalesRepCommission1.Tables["dsSalesRepCommission"];
            AddCommission(table, "Anna", 100m, 10m, 10m);
            AddCommission(table, "Anna", 100m, 10m, 20m);
            AddCommission(table, "Ben", 300m, 50m, 5m);

            report.Run();

            Assert.Equal(new[] { "30", "5" }, totals);
        }

        [Fact]
        public void CommissionSummaryMarginIsWeightedByRevenue()
        {
            var report = new arSalesPerRepCommissionSummary();
            var table = report.dsSalesRepCommissionSummary1.Tables["dsSalesRepCommissionSummary"];
            AddCommission(table, "Anna", 100m, 10m, 10m);
            AddCommission(table, "Ben", 300m, 50m, 5m);

            report.Run();

            // (10 × 100 + 50 × 300) / 400, not the sum of the two margins.
            Assert.Equal(40m, Convert.ToDecimal(Box(report, "groupFooter1", "txtMarginGrpTotal").Value));
        }
    }
}
