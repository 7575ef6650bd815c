/*
 * Builds a job variance section report entirely in code. Small static helpers create text boxes,
 * labels and string parameters with a shared 8pt style and number formats, and InitializeComponent
 * places them in the page header, the job group, the detail, the footers and the page footer. The
 * report is then bound to the dsJobCostVariance table of dsJobCostVariance1.
 */
namespace Palladium.Report.CS.Reports.Workshop
{
	using GrapeCity.ActiveReports;
	using GrapeCity.ActiveReports.SectionReportModel;

	/// <summary>
	/// Job variance detail: one group per job (date, job, serviceable item, customer, owner) with
	/// its part lines, estimated against actual quantity and value, and the job's and the report's
	/// value totals. JobProfitabilityViewModel fills dsJobCostVariance1 with the part lines and sets
	/// CoName, ReportHeader and ReportFooter before the report runs.
	/// </summary>
	public class arJobCostVarianceDetailReport : GrapeCity.ActiveReports.SectionReport
	{
		public Parameter CoName;
		public Parameter ReportFooter;
		public Parameter ReportHeader;
		public Datasets.Workshop.dsJobCostVariance dsJobCostVariance1;

		public arJobCostVarianceDetailReport()
		{
			this.InitializeComponent();
		}

		private const string Small = "font-size: 8pt";
		private const string Amount = "#,##0.00";

		/// <summary>
		/// Height is fixed at 0.16 and top defaults to 0.02. A dataField starting with '=' is an
		/// expression: '=param:CoName' shows that parameter's value, and the txtItem field joins
		/// two columns with a space.
		/// </summary>
		private static TextBox Field(string name, string dataField, float left, float width, float top = 0.02F, string style = Small)
		{
			return new TextBox { Name = name, DataField = dataField, Text = dataField, Left = left, Top = top, Width = width, Height = 0.16F, Style = style };
		}

		private static TextBox Number(string name, string dataField, float left, float width, string format)
		{
			// Right alignment is appended to the small style. The format '0.####' prints 2.5000 as
			// 2.5, and Amount prints 1234.5 as 1,234.50.
			var box = Field(name, dataField, left, width, style: Small + "; text-align: right");
			box.OutputFormat = format;
			return box;
		}

		/// <summary>A total of dataField over the job (inside groupHeader1) or over the whole report.</summary>
		private static TextBox Total(string name, string dataField, float left, bool perJob)
		{
			var box = Number(name, dataField, left, 0.8F, Amount);
			box.Border.TopStyle = BorderLineStyle.Solid;
			// With perJob, the sum covers only the current groupHeader1 group and restarts at each
			// new JobNumber. Otherwise it is a grand total over all rows, with no summary group.
			box.SummaryType = perJob ? SummaryType.SubTotal : SummaryType.GrandTotal;
			box.SummaryRunning = perJob ? SummaryRunning.Group : SummaryRunning.All;
			box.SummaryGroup = perJob ? "groupHeader1" : "";
			return box;
		}

		private static Label Heading(string text, float left, float width)
		{
			var label = new Label { Text = text, Left = left, Top = 0.45F, Width = width, Height = 0.16F, Style = Small + "; font-weight: bold" };
			label.Border.BottomStyle = BorderLineStyle.Solid;
			return label;
		}

		private static Parameter NewParameter(string key)
		{
			// The empty default keeps the '=param:' fields blank until a caller sets a value.
			return new Parameter { Key = key, DefaultValue = "", Type = Parameter.DataType.String };
		}

		/// <summary>
		/// Sections are added in print order. Because groupHeader1 breaks on JobNumber, rows must
		/// arrive sorted by job, or one job splits into several groups each with its own subtotal.
		/// </summary>
		private void InitializeComponent()
		{
			this.CoName = NewParameter("CoName");
			this.ReportFooter = NewParameter("ReportFooter");
			this.ReportHeader = NewParameter("ReportHeader");
			this.dsJobCostVariance1 = new Datasets.Workshop.dsJobCostVariance();

			var pageHeader = new PageHeader { Name = "pageHeader", Height = 0.65F };
			pageHeader.Controls.AddRange(new ARControl[] {
				Field("txtCompanyName", "=param:CoName", 0F, 4.5F, 0F, "font-size: 14.25pt; font-weight: bold"),
				Field("txtReportTitle", "=param:ReportHeader", 0F, 4.5F, 0.24F),
				new ReportInfo { Name = "reportInfo1", FormatString = "Page {PageNumber} of {PageCount}", Left = 6.2F, Width = 1.3F, Height = 0.2F, Style = Small + "; text-align: right" },
				Heading("Part", 0.3F, 1.1F), Heading("Description", 1.4F, 1.9F), Heading("Location", 3.3F, 0.7F),
				Heading("Estimated Qty", 4.0F, 0.7F), Heading("Actual Qty", 4.7F, 0.7F), Heading("Estimated Value", 5.4F, 0.8F),
				Heading("Actual Value", 6.2F, 0.8F), Heading("Variance", 7.0F, 0.8F)});

			var groupHeader1 = new GroupHeader { Name = "groupHeader1", DataField = "JobNumber", Height = 0.2F };
			groupHeader1.Controls.AddRange(new ARControl[] {
				Field("txtDate", "Date", 0F, 0.8F, style: Small + "; font-weight: bold"),
				Field("txtJob", "JobNumber", 0.8F, 0.9F, style: Small + "; font-weight: bold"),
				Field("txtItem", "=ServiceableItem + \" \" + ServiceableItemDescription", 1.7F, 2.2F),
				Field("txtCustomer", "Customer", 3.9F, 2.2F),
				Field("txtOwner", "Owner", 6.1F, 1.7F)});

			var detail = new Detail { Name = "detail", Height = 0.2F };
			detail.Controls.AddRange(new ARControl[] {
				Field("txtPart", "PartNumber", 0.3F, 1.1F), Field("txtPartDesc", "PartDescription", 1.4F, 1.9F), Field("txtLocation", "Location", 3.3F, 0.7F),
				Number("txtEstimatedQty", "EstimatedQty", 4.0F, 0.7F, "0.####"), Number("txtActualQty", "ActualQty", 4.7F, 0.7F, "0.####"),
				Number("txtEstimatedCost", "EstimatedCost", 5.4F, 0.8F, Amount), Number("txtActualCost", "ActualCost", 6.2F, 0.8F, Amount),
				Number("txtVariance", "Variance", 7.0F, 0.8F, Amount)});

			var groupFooter1 = new GroupFooter { Name = "groupFooter1", Height = 0.25F };
			groupFooter1.Controls.AddRange(new ARControl[] {
				Total("txtJobEstimatedCost", "EstimatedCost", 5.4F, true), Total("txtJobActualCost", "ActualCost", 6.2F, true),
				Total("txtJobVariance", "Variance", 7.0F, true)});

			var reportFooter = new GrapeCity.ActiveReports.SectionReportModel.ReportFooter { Name = "reportFooter", Height = 0.25F };
			reportFooter.Controls.AddRange(new ARControl[] {
				Total("txtTotalEstimatedCost", "EstimatedCost", 5.4F, false), Total("txtTotalActualCost", "ActualCost", 6.2F, false),
				Total("txtTotalVariance", "Variance", 7.0F, false)});

			var pageFooter = new PageFooter { Name = "pageFooter", Height = 0.16F };
			pageFooter.Controls.AddRange(new ARControl[] {
				new ReportInfo { Name = "riDateTime", FormatString = "Printed On : {RunDateTime}", Width = 2.8F, Height = 0.16F, Style = Small },
				new Label { Name = "Text2", DataField = "=param:ReportFooter", Left = 3.9F, Width = 3.9F, Height = 0.16F, Style = Small + "; color: DimGray; font-style: italic; text-align: right" }});

			this.DataMember = "dsJobCostVariance";
			this.DataSource = this.dsJobCostVariance1;
			this.PageSettings.Margins.Left = 0.35F;
			this.PageSettings.Margins.Right = 0.35F;
			this.PageSettings.Margins.Top = 0.5F;
			this.PageSettings.Margins.Bottom = 0.5F;
			this.PrintWidth = 7.8F;
			this.Parameters.AddRange(new Parameter[] { this.CoName, this.ReportFooter, this.ReportHeader });
			this.Sections.Add(pageHeader);
			this.Sections.Add(groupHeader1);
			this.Sections.Add(detail);
			this.Sections.Add(groupFooter1);
			this.Sections.Add(reportFooter);
			this.Sections.Add(pageFooter);
		}
	}
}
