/*
 * Adds a per-row hyperlink and recomputes the footer margin from summed cost and revenue while
 * report sections are formatted.
 */
using System;
using Palladium.Report.CS.Datasets.Workshop;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

namespace Palladium.Report.CS.Reports.Workshop
{
  public partial class arJobProfitabilityReport : GrapeCity.ActiveReports.SectionReport
	{
		private void detail_Format(object sender, EventArgs e)
		{
			// Each row's revenue cell links to that row's job number.
			textRevenueAmt.HyperLink = textJob.Value.ToString();
		}
		private void groupFooter1_Format(object sender, EventArgs e)
		{
			// Zero total revenue shows a margin of 0 instead of dividing by zero.
			if (Convert.ToDecimal(sumOfRevenue.Value) != 0)
			{
				// The margin is built from the totals, not by adding row percentages: cost 60 over
				// revenue 80 gives (1 - 0.75) * 100 = 25.
				GrandMarginPer.Value = (1 - (Convert.ToDecimal(sumOfCost.Value) / Convert.ToDecimal(sumOfRevenue.Value))) * 100;
			}
			else
			{
				GrandMarginPer.Value = 0;
			}
		}

		protected override void Dispose(bool disposing)
		{
			base.Dispose(disposing);
		}
	}
}
