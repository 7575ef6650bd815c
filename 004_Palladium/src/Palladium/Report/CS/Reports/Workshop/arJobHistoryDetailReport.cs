/*
 * Lays out a printed job history report with ActiveReports that reads rows from the dsJobHistory
 * table of its dataset. The rows are grouped by job number. Each group header shows the job's item
 * code, date, job number, customer and owner, above column captions. Each detail row lists one
 * part line, and each group footer prints that job's AmountIncl subtotal. Page headers and footers
 * show the company name, report header and footer text, the page count and the print time.
 */
namespace Palladium.Report.CS.Reports.Workshop
{
	/// <summary>
	/// Summary description for arJobHistoryDetailReport.
	/// </summary>
	public class arJobHistoryDetailReport : GrapeCity.ActiveReports.SectionReport
	{
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.PageHeader pageHeader;
		/// <summary>
		/// Detail band with one row per part line; KeepTogether stops a single row from splitting
		/// across pages.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Detail Section1;
		/// <summary>
		/// Prints the run time on the left and the ReportFooter text right-aligned in one band;
		/// both span almost the full width.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.PageFooter pageFooter;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCompanyName;
		/// <summary>
		/// Sits at the same top and width as the company name but is right-aligned, so the two
		/// share one line.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo reportInfo1;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtReportHeader;
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo riDateTime;
		private GrapeCity.ActiveReports.SectionReportModel.Label Text2;
		/// <summary>
		/// The caller sets these before running; they are bound through "=param:" and never
		/// prompted for.
		/// </summary>
		public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportHeader;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportFooter;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter CoName;
		/// <summary>
		/// Header labels share Left and Width with the detail text boxes under them; move both
		/// together or the columns drift apart.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label quantity;
		private GrapeCity.ActiveReports.SectionReportModel.Label label1;
		private GrapeCity.ActiveReports.SectionReportModel.Label label2;
		/// <summary>
		/// The number formats for this and the other bound boxes are loaded from the class's
		/// resource file, not set here.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textQuantity;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textNumber;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox itemRevenue;
		/// <summary>
		/// Has no DataField and zero height, and its footer, groupFooter1, holds no controls.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeader1;
		private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter1;
		/// <summary>
		/// Breaks on JobNumber, so one job's rows must arrive next to each other, or that job
		/// prints as several groups with several subtotals.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeader2;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtDate;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textJob;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textCust;
		/// <summary>
		/// Sets no height, so it uses the default; it holds the subtotal and the rule drawn above
		/// it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter2;
		/// <summary>
		/// Sums AmountIncl and restarts at each JobNumber group; lines of 100.00 and 50.00 show
		/// 150.00.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.TextBox totalRevenue;
		/// <summary>
		/// Draws a 2-point rule spanning 7.355 to 8.305 inches, above the subtotal in the Amount
		/// Incl column.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line line4;
		/// <summary>
		/// The caller fills this, and the report reads it as its DataSource.
		/// </summary>
		public Palladium.Report.CS.Datasets.Workshop.dsJobHistory dsJobHistory1;
		/// <summary>
		/// Shares its Left of 6.358 with the Tax column under it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtOwner;
		/// <summary>
		/// Prints ServiceableItemCode at the left edge, with no column caption under it.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox1;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox2;
		private GrapeCity.ActiveReports.SectionReportModel.Label label3;
		private GrapeCity.ActiveReports.SectionReportModel.Label label4;
		private GrapeCity.ActiveReports.SectionReportModel.Label label5;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox3;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox4;
		public arJobHistoryDetailReport()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		protected override void Dispose(bool disposing)
		{
			// Only calls the base class; this class releases nothing of its own.
			base.Dispose(disposing);
		}

		#region ActiveReport Designer generated code
		/// <summary>
		/// Sections must be added with headers and footers mirrored around the detail band, because
		/// that order sets how the groups nest.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arJobHistoryDetailReport));
			this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
			this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
			this.txtReportHeader = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.quantity = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.Section1 = new GrapeCity.ActiveReports.SectionReportModel.Detail();
			this.textQuantity = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textNumber = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.itemRevenue = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
			this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
			this.ReportHeader = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
			this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
			this.groupHeader2 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
			this.txtDate = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textJob = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textCust = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.txtOwner = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textBox1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.groupFooter2 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
			this.totalRevenue = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.line4 = new GrapeCity.ActiveReports.SectionReportModel.Line();
			this.dsJobHistory1 = new Palladium.Report.CS.Datasets.Workshop.dsJobHistory();
			this.label3 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label4 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label5 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.textBox2 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textBox3 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textBox4 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.quantity)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textQuantity)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textNumber)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.itemRevenue)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textJob)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textCust)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOwner)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.totalRevenue)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.dsJobHistory1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// pageHeader
			// 
			this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
			this.txtCompanyName,
			this.reportInfo1,
			this.txtReportHeader});
			this.pageHeader.Height = 0.8710001F;
			this.pageHeader.Name = "pageHeader";
			// 
			// txtCompanyName
			// 
			this.txtCompanyName.CanGrow = false;
			this.txtCompanyName.DataField = "=param:CoName";
			this.txtCompanyName.DistinctField = "";
			this.txtCompanyName.Height = 0.24F;
			this.txtCompanyName.Left = 0F;
			this.txtCompanyName.Name = "txtCompanyName";
			this.txtCompanyName.Style = "background-color: White; color: Black; font-size: 14.25pt; font-weight: bold; ddo" +
			"-char-set: 0";
			this.txtCompanyName.SummaryGroup = "";
			this.txtCompanyName.Text = "Company Name";
			this.txtCompanyName.Top = 0F;
			this.txtCompanyName.Width = 8.323F;
			// 
			// reportInfo1
			// 
			this.reportInfo1.FormatString = "Page {PageNumber} of {PageCount}";
			this.reportInfo1.Height = 0.2F;
			this.reportInfo1.Left = 0F;
			this.reportInfo1.Name = "reportInfo1";
			this.reportInfo1.Style = "color: Black; font-size: 8pt; text-align: right; ddo-char-set: 186";
			this.reportInfo1.SummaryGroup = "";
			this.reportInfo1.Top = 0F;
			this.reportInfo1.Width = 8.323F;
			// 
			// txtReportHeader
			// 
			this.txtReportHeader.DataField = "=param:ReportHeader";
			this.txtReportHeader.DistinctField = "";
			this.txtReportHeader.Height = 0.153F;
			this.txtReportHeader.Left = 0F;
			this.txtReportHeader.Name = "txtReportHeader";
			this.txtReportHeader.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-c" +
			"har-set: 186";
			this.txtReportHeader.SummaryGroup = "";
			this.txtReportHeader.Text = "ReportHeader";
			this.txtReportHeader.Top = 0.24F;
			this.txtReportHeader.Width = 8.323F;
			// 
			// quantity
			// 
			this.quantity.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.quantity.Height = 0.15F;
			this.quantity.HyperLink = null;
			this.quantity.Left = 4.37F;
			this.quantity.Name = "quantity";
			this.quantity.Padding = new GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0);
			this.quantity.Style = "font-size: 8pt; font-weight: bold; text-align: right";
			this.quantity.Text = "Quantity";
			this.quantity.Top = 0.2F;
			this.quantity.Width = 0.8919997F;
			// 
			// label1
			// 
			this.label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label1.Height = 0.15F;
			this.label1.HyperLink = null;
			this.label1.Left = 1.645F;
			this.label1.Name = "label1";
			this.label1.Style = "font-size: 8pt; font-weight: bold; text-align: left";
			this.label1.Text = "Number";
			this.label1.Top = 0.2F;
			this.label1.Width = 1.153F;
			// 
			// label2
			// 
			this.label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label2.Height = 0.15F;
			this.label2.HyperLink = null;
			this.label2.Left = 7.355F;
			this.label2.Name = "label2";
			this.label2.Padding = new GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0);
			this.label2.Style = "font-size: 8pt; font-weight: bold; text-align: right";
			this.label2.Text = "Amount Incl";
			this.label2.Top = 0.2F;
			this.label2.Width = 0.9680004F;
			// 
			// Section1
			// 
			this.Section1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
			this.textQuantity,
			this.textNumber,
			this.itemRevenue,
			this.textBox2,
			this.textBox3,
			this.textBox4});
			this.Section1.Height = 0.2083335F;
			this.Section1.KeepTogether = true;
			this.Section1.Name = "Section1";
			// 
			// textQuantity
			// 
			this.textQuantity.DataField = "Qty";
			this.textQuantity.Height = 0.15F;
			this.textQuantity.Left = 4.37F;
			this.textQuantity.Name = "textQuantity";
			this.textQuantity.OutputFormat = resources.GetString("textQuantity.OutputFormat");
			this.textQuantity.Padding = new GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0);
			this.textQuantity.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-s" +
			"et: 186; ddo-wrap-mode: inherit";
			this.textQuantity.SummaryGroup = "";
			this.textQuantity.Text = "txtQuantity";
			this.textQuantity.Top = 0F;
			this.textQuantity.Width = 0.8919997F;
			// 
			// textNumber
			// 
			this.textNumber.DataField = "PartNumber";
			this.textNumber.Height = 0.15F;
			this.textNumber.Left = 1.645F;
			this.textNumber.Name = "textNumber";
			this.textNumber.OutputFormat = resources.GetString("textNumber.OutputFormat");
			this.textNumber.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-char-set" +
			": 186; ddo-wrap-mode: inherit";
			this.textNumber.SummaryGroup = "";
			this.textNumber.Text = "txtNumber";
			this.textNumber.Top = 0F;
			this.textNumber.Width = 1.153F;
			// 
			// itemRevenue
			// 
			this.itemRevenue.DataField = "AmountIncl";
			this.itemRevenue.DistinctField = "";
			this.itemRevenue.Height = 0.15F;
			this.itemRevenue.Left = 7.355F;
			this.itemRevenue.Name = "itemRevenue";
			this.itemRevenue.OutputFormat = resources.GetString("itemRevenue.OutputFormat");
			this.itemRevenue.Padding = new GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0);
			this.itemRevenue.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: none; white-spa" +
			"ce: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
			this.itemRevenue.SummaryGroup = "";
			this.itemRevenue.Text = "txtAmountIncl";
			this.itemRevenue.Top = 0F;
			this.itemRevenue.Width = 0.9679995F;
			// 
			// pageFooter
			// 
			this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
			this.Text2,
			this.riDateTime});
			this.pageFooter.Height = 0.1875F;
			this.pageFooter.Name = "pageFooter";
			// 
			// Text2
			// 
			this.Text2.DataField = "=param:ReportFooter";
			this.Text2.Height = 0.1534722F;
			this.Text2.HyperLink = null;
			this.Text2.Left = 0F;
			this.Text2.Name = "Text2";
			this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" +
			"t-align: right; ddo-char-set: 186";
			this.Text2.Text = "Footer";
			this.Text2.Top = 0.034F;
			this.Text2.Width = 8.323F;
			// 
			// riDateTime
			// 
			this.riDateTime.FormatString = "Printed On : {RunDateTime}";
			this.riDateTime.Height = 0.158F;
			this.riDateTime.Left = 0F;
			this.riDateTime.Name = "riDateTime";
			this.riDateTime.Style = "color: Black; font-size: 8pt; text-align: left; ddo-char-set: 186";
			this.riDateTime.SummaryGroup = "";
			this.riDateTime.Top = 0F;
			this.riDateTime.Width = 8.354F;
			// 
			// ReportHeader
			// 
			this.ReportHeader.DefaultValue = "";
			this.ReportHeader.Key = "ReportHeader";
			this.ReportHeader.Prompt = null;
			this.ReportHeader.PromptUser = false;
			this.ReportHeader.QueryCreated = false;
			this.ReportHeader.Tag = null;
			this.ReportHeader.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
			// 
			// ReportFooter
			// 
			this.ReportFooter.DefaultValue = "";
			this.ReportFooter.Key = "ReportFooter";
			this.ReportFooter.Prompt = null;
			this.ReportFooter.PromptUser = false;
			this.ReportFooter.QueryCreated = false;
			this.ReportFooter.Tag = null;
			this.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
			// 
			// CoName
			// 
			this.CoName.DefaultValue = "";
			this.CoName.Key = "CoName";
			this.CoName.Prompt = null;
			this.CoName.PromptUser = false;
			this.CoName.QueryCreated = false;
			this.CoName.Tag = null;
			this.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
			// 
			// groupHeader1
			// 
			this.groupHeader1.Height = 0F;
			this.groupHeader1.Name = "groupHeader1";
			// 
			// groupFooter1
			// 
			this.groupFooter1.Height = 0.3020833F;
			this.groupFooter1.Name = "groupFooter1";
			// 
			// groupHeader2
			// 
			this.groupHeader2.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
			this.txtDate,
			this.textJob,
			this.textCust,
			this.txtOwner,
			this.quantity,
			this.label1,
			this.label2,
			this.textBox1,
			this.label3,
			this.label4,
			this.label5});
			this.groupHeader2.DataField = "JobNumber";
			this.groupHeader2.Height = 0.383F;
			this.groupHeader2.KeepTogether = true;
			this.groupHeader2.Name = "groupHeader2";
			// 
			// txtDate
			// 
			this.txtDate.DataField = "Date";
			this.txtDate.Height = 0.15F;
			this.txtDate.Left = 1.645F;
			this.txtDate.Name = "txtDate";
			this.txtDate.OutputFormat = resources.GetString("txtDate.OutputFormat");
			this.txtDate.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
			"ode: inherit";
			this.txtDate.SummaryGroup = "";
			this.txtDate.Text = "txtDate";
			this.txtDate.Top = 0F;
			this.txtDate.Width = 1.153F;
			// 
			// textJob
			// 
			this.textJob.DataField = "JobNumber";
			this.textJob.Height = 0.15F;
			this.textJob.Left = 2.839F;
			this.textJob.Name = "textJob";
			this.textJob.OutputFormat = resources.GetString("textJob.OutputFormat");
			this.textJob.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
			"ode: inherit";
			this.textJob.SummaryGroup = "";
			this.textJob.Text = "txtJobNumber";
			this.textJob.Top = 0F;
			this.textJob.Width = 1.47F;
			// 
			// textCust
			// 
			this.textCust.DataField = "Customer";
			this.textCust.Height = 0.15F;
			this.textCust.Left = 4.37F;
			this.textCust.Name = "textCust";
			this.textCust.OutputFormat = resources.GetString("textCust.OutputFormat");
			this.textCust.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
			"ode: inherit";
			this.textCust.SummaryGroup = "";
			this.textCust.Text = "txtCustomer";
			this.textCust.Top = 0.01F;
			this.textCust.Width = 1.921999F;
			// 
			// txtOwner
			// 
			this.txtOwner.DataField = "Owner";
			this.txtOwner.Height = 0.15F;
			this.txtOwner.Left = 6.358F;
			this.txtOwner.Name = "txtOwner";
			this.txtOwner.OutputFormat = resources.GetString("txtOwner.OutputFormat");
			this.txtOwner.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
			"ode: inherit";
			this.txtOwner.SummaryGroup = "";
			this.txtOwner.Text = "txtOwner";
			this.txtOwner.Top = 0.01F;
			this.txtOwner.Width = 1.965F;
			// 
			// textBox1
			// 
			this.textBox1.DataField = "ServiceableItemCode";
			this.textBox1.Height = 0.15F;
			this.textBox1.Left = 0F;
			this.textBox1.Name = "textBox1";
			this.textBox1.OutputFormat = resources.GetString("textBox1.OutputFormat");
			this.textBox1.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
			"ode: inherit";
			this.textBox1.SummaryGroup = "";
			this.textBox1.Text = "txtServiceableItem";
			this.textBox1.Top = 0.009999998F;
			this.textBox1.Width = 1.574F;
			// 
			// groupFooter2
			// 
			this.groupFooter2.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
			this.totalRevenue,
			this.line4});
			this.groupFooter2.Name = "groupFooter2";
			// 
			// totalRevenue
			// 
			this.totalRevenue.DataField = "AmountIncl";
			this.totalRevenue.DistinctField = "";
			this.totalRevenue.Height = 0.15F;
			this.totalRevenue.Left = 7.355F;
			this.totalRevenue.Name = "totalRevenue";
			this.totalRevenue.OutputFormat = resources.GetString("totalRevenue.OutputFormat");
			this.totalRevenue.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-s" +
			"et: 186; ddo-wrap-mode: inherit";
			this.totalRevenue.SummaryGroup = "groupHeader2";
			this.totalRevenue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
			this.totalRevenue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
			this.totalRevenue.Text = "itemTotalAmountIncl";
			this.totalRevenue.Top = 0.05F;
			this.totalRevenue.Width = 0.9679995F;
			// 
			// line4
			// 
			this.line4.Height = 0.0000000186264509F;
			this.line4.Left = 7.355F;
			this.line4.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
			this.line4.LineWeight = 2F;
			this.line4.Name = "line4";
			this.line4.Top = 0F;
			this.line4.Width = 0.9500012F;
			this.line4.X1 = 7.355F;
			this.line4.X2 = 8.305001F;
			this.line4.Y1 = 0F;
			this.line4.Y2 = 0.0000000186264509F;
			// 
			// dsJobHistory1
			// 
			this.dsJobHistory1.DataSetName = "dsJobHistory";
			this.dsJobHistory1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
			// 
			// label3
			// 
			this.label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label3.Height = 0.15F;
			this.label3.HyperLink = null;
			this.label3.Left = 2.839F;
			this.label3.Name = "label3";
			this.label3.Style = "font-size: 8pt; font-weight: bold; text-align: left";
			this.label3.Text = "Description";
			this.label3.Top = 0.2F;
			this.label3.Width = 1.47F;
			// 
			// label4
			// 
			this.label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label4.Height = 0.15F;
			this.label4.HyperLink = null;
			this.label4.Left = 5.324F;
			this.label4.Name = "label4";
			this.label4.Padding = new GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0);
			this.label4.Style = "font-size: 8pt; font-weight: bold; text-align: right";
			this.label4.Text = "Amount Excl";
			this.label4.Top = 0.2F;
			this.label4.Width = 0.9680009F;
			// 
			// label5
			// 
			this.label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label5.Height = 0.15F;
			this.label5.HyperLink = null;
			this.label5.Left = 6.358F;
			this.label5.Name = "label5";
			this.label5.Style = "font-size: 8pt; font-weight: bold; text-align: right";
			this.label5.Text = "Tax";
			this.label5.Top = 0.2F;
			this.label5.Width = 0.9539998F;
			// 
			// textBox2
			// 
			this.textBox2.DataField = "PartDesc";
			this.textBox2.Height = 0.15F;
			this.textBox2.Left = 2.839F;
			this.textBox2.Name = "textBox2";
			this.textBox2.OutputFormat = resources.GetString("textBox2.OutputFormat");
			this.textBox2.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-char-se" +
			"t: 186; ddo-wrap-mode: inherit";
			this.textBox2.SummaryGroup = "";
			this.textBox2.Text = "txtDescription";
			this.textBox2.Top = 0F;
			this.textBox2.Width = 1.47F;
			// 
			// textBox3
			// 
			this.textBox3.DataField = "AmountExcl";
			this.textBox3.DistinctField = "";
			this.textBox3.Height = 0.15F;
			this.textBox3.Left = 5.324F;
			this.textBox3.Name = "textBox3";
			this.textBox3.OutputFormat = resources.GetString("textBox3.OutputFormat");
			this.textBox3.Padding = new GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0);
			this.textBox3.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: none; white-spa" +
			"ce: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
			this.textBox3.SummaryGroup = "";
			this.textBox3.Text = "txtAmountExcl";
			this.textBox3.Top = 0F;
			this.textBox3.Width = 0.9679998F;
			// 
			// textBox4
			// 
			this.textBox4.DataField = "Tax";
			this.textBox4.Height = 0.15F;
			this.textBox4.Left = 6.358F;
			this.textBox4.Name = "textBox4";
			this.textBox4.OutputFormat = resources.GetString("textBox4.OutputFormat");
			this.textBox4.Padding = new GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0);
			this.textBox4.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: none; white-spa" +
			"ce: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
			this.textBox4.SummaryGroup = "";
			this.textBox4.Text = "txtTax";
			this.textBox4.Top = 0F;
			this.textBox4.Width = 0.954F;
			// 
			// arJobHistoryDetailReport
			// 
			this.MasterReport = false;
			this.DataMember = "dsJobHistory";
			this.DataSource = this.dsJobHistory1;
		this.PageSettings.Margins.Bottom = 0.5F;
		this.PageSettings.Margins.Left = 0.5F;
		this.PageSettings.Margins.Right = 0.5F;
		this.PageSettings.Margins.Top = 0.5F;
		this.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape;
		this.PageSettings.PaperHeight = 11F;
		this.PageSettings.PaperWidth = 8.5F;
		this.Parameters.AddRange(new GrapeCity.ActiveReports.SectionReportModel.Parameter[] {
		this.ReportHeader,
		this.ReportFooter,
		this.CoName});
		this.PrintWidth = 8.354167F;
		this.Sections.Add(this.pageHeader);
		this.Sections.Add(this.groupHeader1);
		this.Sections.Add(this.groupHeader2);
		this.Sections.Add(this.Section1);
		this.Sections.Add(this.groupFooter2);
		this.Sections.Add(this.groupFooter1);
		this.Sections.Add(this.pageFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal" +
						"; font-size: 10pt; color: Black", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" +
						"lic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
			((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.quantity)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textQuantity)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textNumber)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.itemRevenue)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textJob)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textCust)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOwner)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.totalRevenue)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dsJobHistory1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}
		#endregion
	}
}
