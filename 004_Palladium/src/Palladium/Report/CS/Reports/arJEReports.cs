/*
 * Prints journal-entry lines from the bound dataset as account, description, debit and credit
 * columns, with group totals and parameter-driven header and footer text. Callers set
 * DecimalPlaces and DisplayComment before running, because ReportStart and the format handlers
 * read them.
 */
using System;
using System.Data.SqlClient;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.Extensibility;

namespace Palladium.Report.CS.Reports
{
	/// <summary>
	/// Summary description for arJEReports.
	/// </summary>
	public partial class arJEReports : GrapeCity.ActiveReports.SectionReport
	{
		/// <summary>
		/// Only exactly 2 picks two-decimal formats, so 0, 3 or any other value prints whole
		/// numbers.
		/// </summary>
		public int DecimalPlaces;
        /// <summary>
        /// Controls only the Comment heading label; the handlers below copy it on each header and
        /// detail format.
        /// </summary>
        public bool DisplayComment;
		public arJEReports()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

 
		private void pageFooter_Format(object sender, System.EventArgs e)
		{

		
		}

		private void detail_Format(object sender, System.EventArgs e)
		{
			lblComment.Visible = DisplayComment;
			
		}

		private void groupHeader2_Format(object sender, System.EventArgs e)
		{
		
		}

		private void arJEReports_ReportStart(object sender, System.EventArgs e)
		{
		
				// Overwrites the formats loaded from resources, once per run, for both line and
				// total amounts.
				if ( DecimalPlaces == 2) 
				{
					txtDebits.OutputFormat = "#,##0.00";
					txtCredits.OutputFormat = "#,##0.00";
					txtTotalDebits.OutputFormat = "#,##0.00";
					txtTotalCredits.OutputFormat = "#,##0.00";
				} 
				else 
				{
					txtDebits.OutputFormat = "#,##0";
					txtCredits.OutputFormat = "#,##0";
					txtTotalDebits.OutputFormat = "#,##0";
					txtTotalCredits.OutputFormat = "#,##0";
				}
		}

		private void pageHeader_Format(object sender, System.EventArgs e)
		{
			lblComment.Visible = DisplayComment;
		}

		protected override void Dispose(bool disposing)
		{
			base.Dispose(disposing);
		}

    }
}
