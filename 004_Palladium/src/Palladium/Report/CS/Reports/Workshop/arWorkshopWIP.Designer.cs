#region ActiveReport Designer generated code 
namespace Palladium.Report.CS.Reports.Workshop
{
	
	using GrapeCity.ActiveReports;
	using GrapeCity.ActiveReports.SectionReportModel;
	
	/// <summary>
	/// Summary description for arWorkshopWIP.
	/// </summary>
	public class arWorkshopWIP : SectionReport 
	{
		public arWorkshopWIP()
		{
			//
			// Required for Windows Form Designer support
			//
			this.InitializeComponent();

		}

		#region ActiveReports Designer generated fields
		private GrapeCity.ActiveReports.SectionReportModel.PageHeader pageHeader = null;
		private GrapeCity.ActiveReports.SectionReportModel.Detail detail = null;
		private GrapeCity.ActiveReports.SectionReportModel.PageFooter pageFooter = null;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCompanyName = null;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtReportTitle = null;
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo reportInfo1 = null;
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo riDateTime = null;
		private GrapeCity.ActiveReports.SectionReportModel.Label Text2 = null;
		private TextBox PartNumberVal;
		private TextBox DescriptionVal;
		private TextBox TypeVal;
		private TextBox JobQtyVal;
		private TextBox IssuedQtyVal;
		private TextBox IssuedAmtVal;
		private TextBox JobNumberVal;
		private TextBox DateVal;
		private Label Label1;
		private Label label2;
		private Label label3;
		private Label label4;
		private Label label12;
		private Label label11;
		private Label label6;
		private Label label8;
		private GroupHeader groupHeader1;
		private GroupFooter groupFooter1;
		private TextBox SumOfIssuedQty;
		private TextBox SumOfIssuedAmt;
		public Parameter CoName;
		public Parameter ReportTitle;
		public Parameter ReportFooter;
		public Datasets.Workshop.dsWorkInProgress dsWorkInProgress1;
		private Line line2;
		private Line line3;
		public Datasets.Workshop.dsWorkInProgress dsWorkInProgress2;
		#endregion
		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		protected override void Dispose( bool disposing )
		{
			base.Dispose(disposing);
		}

		#region ActiveReports Designer generated code
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arWorkshopWIP));
			this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
			this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.txtReportTitle = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
			this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
			this.PartNumberVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.DescriptionVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.TypeVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.JobQtyVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.IssuedQtyVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.IssuedAmtVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.JobNumberVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.DateVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
			this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
			this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.Label1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label3 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label4 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label12 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label11 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label6 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.label8 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
			this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
			this.SumOfIssuedQty = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.SumOfIssuedAmt = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.line2 = new GrapeCity.ActiveReports.SectionReportModel.Line();
			this.line3 = new GrapeCity.ActiveReports.SectionReportModel.Line();
			this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.ReportTitle = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.dsWorkInProgress2 = new Palladium.Report.CS.Datasets.Workshop.dsWorkInProgress();
			((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.PartNumberVal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.DescriptionVal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.TypeVal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.JobQtyVal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.IssuedQtyVal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.IssuedAmtVal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.JobNumberVal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.DateVal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Label1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label12)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label11)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label6)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label8)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.SumOfIssuedQty)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.SumOfIssuedAmt)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.dsWorkInProgress2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// pageHeader
			// 
			this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtCompanyName,
            this.txtReportTitle,
            this.reportInfo1});
			this.pageHeader.Height = 0.7400834F;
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
			this.txtCompanyName.Style = "background-color: White; color: Black; font-size: 14.25pt; font-weight: bold; dd" +
    "o-char-set: 0";
			this.txtCompanyName.SummaryGroup = "";
			this.txtCompanyName.Text = "Company Name";
			this.txtCompanyName.Top = 0F;
			this.txtCompanyName.Width = 1.823F;
			// 
			// txtReportTitle
			// 
			this.txtReportTitle.DataField = "=param:ReportTitle";
			this.txtReportTitle.DistinctField = "";
			this.txtReportTitle.Height = 0.153F;
			this.txtReportTitle.Left = 0F;
			this.txtReportTitle.Name = "txtReportTitle";
			this.txtReportTitle.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-" +
    "char-set: 186";
			this.txtReportTitle.SummaryGroup = "";
			this.txtReportTitle.Text = "ReportTitle";
			this.txtReportTitle.Top = 0.24F;
			this.txtReportTitle.Width = 4.49F;
			// 
			// reportInfo1
			// 
			this.reportInfo1.FormatString = "Page {PageNumber} of {PageCount}";
			this.reportInfo1.Height = 0.2F;
			this.reportInfo1.Left = 5.968F;
			this.reportInfo1.Name = "reportInfo1";
			this.reportInfo1.Style = "color: Black; font-size: 8pt; text-align: right; ddo-char-set: 186";
			this.reportInfo1.SummaryGroup = "";
			this.reportInfo1.Top = 0F;
			this.reportInfo1.Width = 2.01F;
			// 
			// detail
			// 
			this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.PartNumberVal,
            this.DescriptionVal,
            this.TypeVal,
            this.JobQtyVal,
            this.IssuedQtyVal,
            this.IssuedAmtVal,
            this.JobNumberVal,
            this.DateVal});
			this.detail.Height = 0.2084167F;
			this.detail.Name = "detail";
			// 
			// PartNumberVal
			// 
			this.PartNumberVal.DataField = "PartNumber";
			this.PartNumberVal.Height = 0.15F;
			this.PartNumberVal.Left = 1.773F;
			this.PartNumberVal.Name = "PartNumberVal";
			this.PartNumberVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
			this.PartNumberVal.Text = "PartNumberVal";
			this.PartNumberVal.Top = 0.034F;
			this.PartNumberVal.Width = 0.9680001F;
			// 
			// DescriptionVal
			// 
			this.DescriptionVal.DataField = "Description";
			this.DescriptionVal.Height = 0.15F;
			this.DescriptionVal.Left = 2.844F;
			this.DescriptionVal.Name = "DescriptionVal";
			this.DescriptionVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
			this.DescriptionVal.Text = "DescriptionVal";
			this.DescriptionVal.Top = 0.034F;
			this.DescriptionVal.Width = 2.077F;
			// 
			// TypeVal
			// 
			this.TypeVal.DataField = "Type";
			this.TypeVal.Height = 0.15F;
			this.TypeVal.Left = 5.014F;
			this.TypeVal.Name = "TypeVal";
			this.TypeVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
			this.TypeVal.Text = "TypeVal";
			this.TypeVal.Top = 0.034F;
			this.TypeVal.Width = 0.5010004F;
			// 
			// JobQtyVal
			// 
			this.JobQtyVal.CanGrow = false;
			this.JobQtyVal.DataField = "JobQty";
			this.JobQtyVal.Height = 0.15F;
			this.JobQtyVal.Left = 5.646F;
			this.JobQtyVal.Name = "JobQtyVal";
			this.JobQtyVal.OutputFormat = resources.GetString("JobQtyVal.OutputFormat");
			this.JobQtyVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
			this.JobQtyVal.Text = "JobQtyVal";
			this.JobQtyVal.Top = 0.034F;
			this.JobQtyVal.Width = 0.7220001F;
			// 
			// IssuedQtyVal
			// 
			this.IssuedQtyVal.CanGrow = false;
			this.IssuedQtyVal.DataField = "IssuedQty";
			this.IssuedQtyVal.Height = 0.15F;
			this.IssuedQtyVal.Left = 6.466F;
			this.IssuedQtyVal.Name = "IssuedQtyVal";
			this.IssuedQtyVal.OutputFormat = resources.GetString("IssuedQtyVal.OutputFormat");
			this.IssuedQtyVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
			this.IssuedQtyVal.Text = "IssuedQtyVal";
			this.IssuedQtyVal.Top = 0.034F;
			this.IssuedQtyVal.Width = 0.6070003F;
			// 
			// IssuedAmtVal
			// 
			this.IssuedAmtVal.CanGrow = false;
			this.IssuedAmtVal.DataField = "IssuedAmount";
			this.IssuedAmtVal.Height = 0.15F;
			this.IssuedAmtVal.Left = 7.187F;
			this.IssuedAmtVal.Name = "IssuedAmtVal";
			this.IssuedAmtVal.OutputFormat = resources.GetString("IssuedAmtVal.OutputFormat");
			this.IssuedAmtVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
			this.IssuedAmtVal.Text = "IssuedAmtVal";
			this.IssuedAmtVal.Top = 0.034F;
			this.IssuedAmtVal.Width = 0.7490001F;
			// 
			// JobNumberVal
			// 
			this.JobNumberVal.DataField = "JobNumber";
			this.JobNumberVal.Height = 0.15F;
			this.JobNumberVal.Left = 0.8150001F;
			this.JobNumberVal.Name = "JobNumberVal";
			this.JobNumberVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
			this.JobNumberVal.Text = "JobNumberVal";
			this.JobNumberVal.Top = 0.034F;
			this.JobNumberVal.Width = 0.8430001F;
			// 
			// DateVal
			// 
			this.DateVal.DataField = "JournalDate";
			this.DateVal.Height = 0.15F;
			this.DateVal.Left = 0F;
			this.DateVal.Name = "DateVal";
			this.DateVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
			this.DateVal.Text = "DateVal";
			this.DateVal.Top = 0.034F;
			this.DateVal.Width = 0.7500001F;
			// 
			// pageFooter
			// 
			this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.riDateTime,
            this.Text2});
			this.pageFooter.Height = 0.1774722F;
			this.pageFooter.Name = "pageFooter";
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
			this.riDateTime.Width = 2.844F;
			// 
			// Text2
			// 
			this.Text2.DataField = "=param:ReportFooter";
			this.Text2.Height = 0.1534722F;
			this.Text2.HyperLink = null;
			this.Text2.Left = 4.127F;
			this.Text2.Name = "Text2";
			this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" +
    "-align: right; ddo-char-set: 186";
			this.Text2.Text = "Footer";
			this.Text2.Top = 0F;
			this.Text2.Width = 3.851F;
			// 
			// Label1
			// 
			this.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.Label1.Height = 0.15F;
			this.Label1.HyperLink = null;
			this.Label1.Left = 0F;
			this.Label1.Name = "Label1";
			this.Label1.Style = "font-size: 8pt; font-weight: bold";
			this.Label1.Text = "Date";
			this.Label1.Top = 0F;
			this.Label1.Width = 0.7500001F;
			// 
			// label2
			// 
			this.label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label2.Height = 0.15F;
			this.label2.HyperLink = null;
			this.label2.Left = 0.8150001F;
			this.label2.Name = "label2";
			this.label2.Style = "font-size: 8pt; font-weight: bold";
			this.label2.Text = "Job Number";
			this.label2.Top = 0F;
			this.label2.Width = 0.8429999F;
			// 
			// label3
			// 
			this.label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label3.Height = 0.15F;
			this.label3.HyperLink = null;
			this.label3.Left = 2.844F;
			this.label3.Name = "label3";
			this.label3.Style = "font-size: 8pt; font-weight: bold";
			this.label3.Text = "Description";
			this.label3.Top = 0F;
			this.label3.Width = 2.077F;
			// 
			// label4
			// 
			this.label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label4.Height = 0.15F;
			this.label4.HyperLink = null;
			this.label4.Left = 1.773F;
			this.label4.Name = "label4";
			this.label4.Style = "font-size: 8pt; font-weight: bold";
			this.label4.Text = "Part Number";
			this.label4.Top = 0F;
			this.label4.Width = 0.9680001F;
			// 
			// label12
			// 
			this.label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label12.Height = 0.15F;
			this.label12.HyperLink = null;
			this.label12.Left = 5.014F;
			this.label12.Name = "label12";
			this.label12.Style = "font-size: 8pt; font-weight: bold";
			this.label12.Text = "Type";
			this.label12.Top = 0F;
			this.label12.Width = 0.5009999F;
			// 
			// label11
			// 
			this.label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label11.Height = 0.15F;
			this.label11.HyperLink = null;
			this.label11.Left = 5.646F;
			this.label11.Name = "label11";
			this.label11.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wr" +
    "ap-mode: nowrap";
			this.label11.Text = "Job Qty";
			this.label11.Top = 0F;
			this.label11.Width = 0.7220001F;
			// 
			// label6
			// 
			this.label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label6.Height = 0.15F;
			this.label6.HyperLink = null;
			this.label6.Left = 6.466F;
			this.label6.Name = "label6";
			this.label6.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wr" +
    "ap-mode: nowrap";
			this.label6.Text = "Issued Qty";
			this.label6.Top = 0F;
			this.label6.Width = 0.6070004F;
			// 
			// label8
			// 
			this.label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.label8.Height = 0.15F;
			this.label8.HyperLink = null;
			this.label8.Left = 7.187F;
			this.label8.Name = "label8";
			this.label8.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wr" +
    "ap-mode: nowrap";
			this.label8.Text = "Issued Amt";
			this.label8.Top = 0F;
			this.label8.Width = 0.7909998F;
			// 
			// groupHeader1
			// 
			this.groupHeader1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.Label1,
            this.label2,
            this.label4,
            this.label3,
            this.label12,
            this.label11,
            this.label6,
            this.label8});
			this.groupHeader1.Height = 0.1770833F;
			this.groupHeader1.Name = "groupHeader1";
			// 
			// groupFooter1
			// 
			this.groupFooter1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.SumOfIssuedQty,
            this.SumOfIssuedAmt,
            this.line2,
            this.line3});
			this.groupFooter1.Height = 0.3979166F;
			this.groupFooter1.Name = "groupFooter1";
			// 
			// SumOfIssuedQty
			// 
			this.SumOfIssuedQty.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
			this.SumOfIssuedQty.CanGrow = false;
			this.SumOfIssuedQty.DataField = "IssuedQty";
			this.SumOfIssuedQty.DistinctField = "IssuedQty";
			this.SumOfIssuedQty.Height = 0.15F;
			this.SumOfIssuedQty.Left = 6.466F;
			this.SumOfIssuedQty.Name = "SumOfIssuedQty";
			this.SumOfIssuedQty.OutputFormat = resources.GetString("SumOfIssuedQty.OutputFormat");
			this.SumOfIssuedQty.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-d" +
    "ecoration: none; text-justify: distribute-all-lines; white-space: nowrap; ddo-w" +
    "rap-mode: nowrap";
			this.SumOfIssuedQty.SummaryGroup = "groupHeader1";
			this.SumOfIssuedQty.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
			this.SumOfIssuedQty.Text = "Sum ({IssuedQty})";
			this.SumOfIssuedQty.Top = 0.112F;
			this.SumOfIssuedQty.Width = 0.6070008F;
			// 
			// SumOfIssuedAmt
			// 
			this.SumOfIssuedAmt.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
			this.SumOfIssuedAmt.CanGrow = false;
			this.SumOfIssuedAmt.DataField = "IssuedAmount";
			this.SumOfIssuedAmt.DistinctField = "IssuedAmount";
			this.SumOfIssuedAmt.Height = 0.15F;
			this.SumOfIssuedAmt.Left = 7.187F;
			this.SumOfIssuedAmt.Name = "SumOfIssuedAmt";
			this.SumOfIssuedAmt.OutputFormat = resources.GetString("SumOfIssuedAmt.OutputFormat");
			this.SumOfIssuedAmt.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-d" +
    "ecoration: none; text-justify: distribute-all-lines; white-space: nowrap; ddo-w" +
    "rap-mode: nowrap";
			this.SumOfIssuedAmt.SummaryGroup = "groupHeader1";
			this.SumOfIssuedAmt.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
			this.SumOfIssuedAmt.Text = "Sum ({IssuedAmt})";
			this.SumOfIssuedAmt.Top = 0.112F;
			this.SumOfIssuedAmt.Width = 0.7910008F;
			// 
			// line2
			// 
			this.line2.Height = 0F;
			this.line2.Left = 6.465999F;
			this.line2.LineWeight = 2F;
			this.line2.Name = "line2";
			this.line2.Top = 0.052F;
			this.line2.Width = 0.6069999F;
			this.line2.X1 = 6.465999F;
			this.line2.X2 = 7.072999F;
			this.line2.Y1 = 0.052F;
			this.line2.Y2 = 0.052F;
			// 
			// line3
			// 
			this.line3.Height = 0F;
			this.line3.Left = 7.187F;
			this.line3.LineWeight = 2F;
			this.line3.Name = "line3";
			this.line3.Top = 0.052F;
			this.line3.Width = 0.7910004F;
			this.line3.X1 = 7.187F;
			this.line3.X2 = 7.978F;
			this.line3.Y1 = 0.052F;
			this.line3.Y2 = 0.052F;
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
			// ReportTitle
			// 
			this.ReportTitle.DefaultValue = "";
			this.ReportTitle.Key = "ReportTitle";
			this.ReportTitle.Prompt = null;
			this.ReportTitle.PromptUser = false;
			this.ReportTitle.QueryCreated = false;
			this.ReportTitle.Tag = null;
			this.ReportTitle.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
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
			// dsWorkInProgress2
			// 
			this.dsWorkInProgress2.DataSetName = "dsWorkInProgress";
			this.dsWorkInProgress2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
			// 
			// arWorkshopWIP
			// 
			this.MasterReport = false;
			this.DataMember = "dsWorkInProgress";
			this.DataSource = this.dsWorkInProgress2;
			this.PageSettings.Margins.Bottom = 0.5F;
			this.PageSettings.Margins.Left = 0.5F;
			this.PageSettings.Margins.Right = 0.5F;
			this.PageSettings.Margins.Top = 0.5F;
			this.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape;
			this.PageSettings.PaperHeight = 11F;
			this.PageSettings.PaperWidth = 8.5F;
			this.Parameters.AddRange(new GrapeCity.ActiveReports.SectionReportModel.Parameter[] {
            this.CoName,
            this.ReportTitle,
            this.ReportFooter});
			this.PrintWidth = 8.019793F;
			this.Sections.Add(this.pageHeader);
			this.Sections.Add(this.groupHeader1);
			this.Sections.Add(this.detail);
			this.Sections.Add(this.groupFooter1);
			this.Sections.Add(this.pageFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal" +
            "; font-size: 10pt; color: Black", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" +
            "lic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
			((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.PartNumberVal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.DescriptionVal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.TypeVal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.JobQtyVal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.IssuedQtyVal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.IssuedAmtVal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.JobNumberVal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.DateVal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Label1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label12)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label11)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label6)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label8)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.SumOfIssuedQty)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.SumOfIssuedAmt)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dsWorkInProgress2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}
		#endregion
	}
}
#endregion
