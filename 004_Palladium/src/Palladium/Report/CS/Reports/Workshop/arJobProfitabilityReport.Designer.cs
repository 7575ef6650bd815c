using Palladium.Report.CS.Datasets.Workshop;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;

namespace Palladium.Report.CS.Reports.Workshop
{
	partial class arJobProfitabilityReport
	{
    
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.PageHeader pageHeader;
		private GrapeCity.ActiveReports.SectionReportModel.Detail detail;
		private GrapeCity.ActiveReports.SectionReportModel.PageFooter pageFooter;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCompanyName;
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo reportInfo1;
		private GrapeCity.ActiveReports.SectionReportModel.Label Text2;
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo riDateTime;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter CoName;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportFooter;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtReportHeader;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportHeader;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textDate;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textJobNumber;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textServiceableItem;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textCustomer;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textRevenue;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textCost;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textProfit;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textMarginPer;
		private GrapeCity.ActiveReports.SectionReportModel.Line line5;
		private GrapeCity.ActiveReports.SectionReportModel.Line line1;
		private GrapeCity.ActiveReports.SectionReportModel.Line line2;
		private GrapeCity.ActiveReports.SectionReportModel.Line line3;
		private GrapeCity.ActiveReports.SectionReportModel.Line line4;
		private GrapeCity.ActiveReports.SectionReportModel.Line line6;
		private GrapeCity.ActiveReports.SectionReportModel.Line line7;
		private GrapeCity.ActiveReports.SectionReportModel.Line line8;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtDate;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textJob;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textItem;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textCust;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textCostAmt;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textProfitAmt;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textMarginPerAmt;
		public dsJobProfitability dsJobProfitability1;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox1;
		private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeader1;
		private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter1;
		private GrapeCity.ActiveReports.SectionReportModel.Line line9;
		private GrapeCity.ActiveReports.SectionReportModel.Line line10;
		private GrapeCity.ActiveReports.SectionReportModel.Line line11;
		private GrapeCity.ActiveReports.SectionReportModel.Line line12;
		private GrapeCity.ActiveReports.SectionReportModel.Line line13;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox sumOfRevenue;
		private GrapeCity.ActiveReports.SectionReportModel.Line line14;
		private GrapeCity.ActiveReports.SectionReportModel.Line line15;
		private GrapeCity.ActiveReports.SectionReportModel.Line line16;
		private GrapeCity.ActiveReports.SectionReportModel.Line line17;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox sumOfCost;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox sumOfProfit;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox GrandMarginPer;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox6;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox textRevenueAmt;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox textOwner;
    private GrapeCity.ActiveReports.SectionReportModel.Line line18;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox txtOwner;

    public arJobProfitabilityReport()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}
    
    private void InitializeComponent()
		{
      System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arJobProfitabilityReport));
      this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
      this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
      this.txtReportHeader = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textDate = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textJobNumber = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textServiceableItem = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textMarginPer = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textProfit = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textCost = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textRevenue = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textCustomer = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.line5 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line1 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line2 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line3 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line4 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line6 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line7 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line8 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
      this.txtDate = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textJob = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textItem = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textCust = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textRevenueAmt = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textCostAmt = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textProfitAmt = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textMarginPerAmt = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textBox1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
      this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
      this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
      this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
      this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
      this.ReportHeader = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
      this.dsJobProfitability1 = new Palladium.Report.CS.Datasets.Workshop.dsJobProfitability();
      this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
      this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
      this.line9 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line10 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line11 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line12 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line13 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.sumOfRevenue = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.line14 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line15 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line16 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.line17 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.sumOfCost = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.sumOfProfit = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.GrandMarginPer = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textBox6 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.textOwner = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      this.line18 = new GrapeCity.ActiveReports.SectionReportModel.Line();
      this.txtOwner = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
      ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textDate)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textJobNumber)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textServiceableItem)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textMarginPer)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textProfit)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textCost)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textRevenue)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textCustomer)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.txtDate)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textJob)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textItem)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textCust)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textRevenueAmt)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textCostAmt)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textProfitAmt)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textMarginPerAmt)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.dsJobProfitability1)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.sumOfRevenue)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.sumOfCost)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.sumOfProfit)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.GrandMarginPer)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textBox6)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.textOwner)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.txtOwner)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
      // 
      // pageHeader
      // 
      this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtCompanyName,
            this.reportInfo1,
            this.txtReportHeader,
            this.textDate,
            this.textJobNumber,
            this.textServiceableItem,
            this.textMarginPer,
            this.textProfit,
            this.textCost,
            this.textRevenue,
            this.textCustomer,
            this.line5,
            this.line1,
            this.line2,
            this.line3,
            this.line4,
            this.line6,
            this.line7,
            this.line8,
            this.textOwner,
            this.line18});
      this.pageHeader.Height = 1.03125F;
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
      // reportInfo1
      // 
      this.reportInfo1.FormatString = "Page {PageNumber} of {PageCount}";
      this.reportInfo1.Height = 0.2F;
      this.reportInfo1.Left = 6.157F;
      this.reportInfo1.Name = "reportInfo1";
      this.reportInfo1.Style = "color: Black; font-size: 8pt; text-align: right; ddo-char-set: 186";
      this.reportInfo1.SummaryGroup = "";
      this.reportInfo1.Top = 0F;
      this.reportInfo1.Width = 2.01F;
      // 
      // txtReportHeader
      // 
      this.txtReportHeader.DataField = "=param:ReportHeader";
      this.txtReportHeader.DistinctField = "";
      this.txtReportHeader.Height = 0.153F;
      this.txtReportHeader.Left = 0F;
      this.txtReportHeader.Name = "txtReportHeader";
      this.txtReportHeader.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; dd" +
    "o-char-set: 186";
      this.txtReportHeader.SummaryGroup = "";
      this.txtReportHeader.Text = "ReportHeader";
      this.txtReportHeader.Top = 0.24F;
      this.txtReportHeader.Width = 4.49F;
      // 
      // textDate
      // 
      this.textDate.Height = 0.15F;
      this.textDate.Left = 0.042F;
      this.textDate.MultiLine = false;
      this.textDate.Name = "textDate";
      this.textDate.OutputFormat = resources.GetString("textDate.OutputFormat");
      this.textDate.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justif" +
    "y: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
      this.textDate.SummaryGroup = "";
      this.textDate.Text = "Date";
      this.textDate.Top = 0.795F;
      this.textDate.Width = 0.761F;
      // 
      // textJobNumber
      // 
      this.textJobNumber.Height = 0.15F;
      this.textJobNumber.Left = 0.845F;
      this.textJobNumber.MultiLine = false;
      this.textJobNumber.Name = "textJobNumber";
      this.textJobNumber.OutputFormat = resources.GetString("textJobNumber.OutputFormat");
      this.textJobNumber.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
    "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
      this.textJobNumber.SummaryGroup = "";
      this.textJobNumber.Text = "Job Number";
      this.textJobNumber.Top = 0.795F;
      this.textJobNumber.Width = 0.776F;
      // 
      // textServiceableItem
      // 
      this.textServiceableItem.Height = 0.15F;
      this.textServiceableItem.Left = 1.783F;
      this.textServiceableItem.MultiLine = false;
      this.textServiceableItem.Name = "textServiceableItem";
      this.textServiceableItem.OutputFormat = resources.GetString("textServiceableItem.OutputFormat");
      this.textServiceableItem.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
    "fy: auto; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
      this.textServiceableItem.SummaryGroup = "";
      this.textServiceableItem.Text = "Serviceable Item";
      this.textServiceableItem.Top = 0.795F;
      this.textServiceableItem.Width = 0.969F;
      // 
      // textMarginPer
      // 
      this.textMarginPer.Height = 0.15F;
      this.textMarginPer.Left = 7.396F;
      this.textMarginPer.MultiLine = false;
      this.textMarginPer.Name = "textMarginPer";
      this.textMarginPer.OutputFormat = resources.GetString("textMarginPer.OutputFormat");
      this.textMarginPer.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: right; text-just" +
    "ify: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
      this.textMarginPer.SummaryGroup = "";
      this.textMarginPer.Text = "Margin %";
      this.textMarginPer.Top = 0.795F;
      this.textMarginPer.Width = 0.6360001F;
      // 
      // textProfit
      // 
      this.textProfit.Height = 0.15F;
      this.textProfit.Left = 6.594F;
      this.textProfit.MultiLine = false;
      this.textProfit.Name = "textProfit";
      this.textProfit.OutputFormat = resources.GetString("textProfit.OutputFormat");
      this.textProfit.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: right; text-just" +
    "ify: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
      this.textProfit.SummaryGroup = "";
      this.textProfit.Text = "Profit";
      this.textProfit.Top = 0.795F;
      this.textProfit.Width = 0.7510004F;
      // 
      // textCost
      // 
      this.textCost.Height = 0.15F;
      this.textCost.Left = 5.77F;
      this.textCost.MultiLine = false;
      this.textCost.Name = "textCost";
      this.textCost.OutputFormat = resources.GetString("textCost.OutputFormat");
      this.textCost.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: right; text-just" +
    "ify: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
      this.textCost.SummaryGroup = "";
      this.textCost.Text = "Cost";
      this.textCost.Top = 0.795F;
      this.textCost.Width = 0.7720003F;
      // 
      // textRevenue
      // 
      this.textRevenue.Height = 0.15F;
      this.textRevenue.Left = 4.849F;
      this.textRevenue.MultiLine = false;
      this.textRevenue.Name = "textRevenue";
      this.textRevenue.OutputFormat = resources.GetString("textRevenue.OutputFormat");
      this.textRevenue.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: right; text-just" +
    "ify: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
      this.textRevenue.SummaryGroup = "";
      this.textRevenue.Text = "Revenue";
      this.textRevenue.Top = 0.795F;
      this.textRevenue.Width = 0.855F;
      // 
      // textCustomer
      // 
      this.textCustomer.Height = 0.15F;
      this.textCustomer.Left = 2.878F;
      this.textCustomer.MultiLine = false;
      this.textCustomer.Name = "textCustomer";
      this.textCustomer.OutputFormat = resources.GetString("textCustomer.OutputFormat");
      this.textCustomer.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
    "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
      this.textCustomer.SummaryGroup = "";
      this.textCustomer.Text = "Customer";
      this.textCustomer.Top = 0.795F;
      this.textCustomer.Width = 0.6140001F;
      // 
      // line5
      // 
      this.line5.Height = 0F;
      this.line5.Left = 0.042F;
      this.line5.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
      this.line5.LineWeight = 2F;
      this.line5.Name = "line5";
      this.line5.Top = 0.9450001F;
      this.line5.Width = 0.803F;
      this.line5.X1 = 0.042F;
      this.line5.X2 = 0.845F;
      this.line5.Y1 = 0.9450001F;
      this.line5.Y2 = 0.9450001F;
      // 
      // line1
      // 
      this.line1.Height = 0F;
      this.line1.Left = 0.845F;
      this.line1.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
      this.line1.LineWeight = 2F;
      this.line1.Name = "line1";
      this.line1.Top = 0.9450001F;
      this.line1.Width = 0.899F;
      this.line1.X1 = 0.845F;
      this.line1.X2 = 1.744F;
      this.line1.Y1 = 0.9450001F;
      this.line1.Y2 = 0.9450001F;
      // 
      // line2
      // 
      this.line2.Height = 0F;
      this.line2.Left = 1.783F;
      this.line2.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
      this.line2.LineWeight = 2F;
      this.line2.Name = "line2";
      this.line2.Top = 0.9450001F;
      this.line2.Width = 1.041F;
      this.line2.X1 = 1.783F;
      this.line2.X2 = 2.824F;
      this.line2.Y1 = 0.9450001F;
      this.line2.Y2 = 0.9450001F;
      // 
      // line3
      // 
      this.line3.Height = 5.960464E-08F;
      this.line3.Left = 2.878F;
      this.line3.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
      this.line3.LineWeight = 2F;
      this.line3.Name = "line3";
      this.line3.Top = 0.9450001F;
      this.line3.Width = 0.8540001F;
      this.line3.X1 = 2.878F;
      this.line3.X2 = 3.732F;
      this.line3.Y1 = 0.9450001F;
      this.line3.Y2 = 0.9450001F;
      // 
      // line4
      // 
      this.line4.Height = 1.192093E-07F;
      this.line4.Left = 4.849F;
      this.line4.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
      this.line4.LineWeight = 2F;
      this.line4.Name = "line4";
      this.line4.Top = 0.945F;
      this.line4.Width = 0.855F;
      this.line4.X1 = 4.849F;
      this.line4.X2 = 5.704F;
      this.line4.Y1 = 0.9450001F;
      this.line4.Y2 = 0.945F;
      // 
      // line6
      // 
      this.line6.Height = 0F;
      this.line6.Left = 5.77F;
      this.line6.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
      this.line6.LineWeight = 2F;
      this.line6.Name = "line6";
      this.line6.Top = 0.9450001F;
      this.line6.Width = 0.7720008F;
      this.line6.X1 = 5.77F;
      this.line6.X2 = 6.542001F;
      this.line6.Y1 = 0.9450001F;
      this.line6.Y2 = 0.9450001F;
      // 
      // line7
      // 
      this.line7.Height = 0F;
      this.line7.Left = 6.594F;
      this.line7.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
      this.line7.LineWeight = 2F;
      this.line7.Name = "line7";
      this.line7.Top = 0.9450001F;
      this.line7.Width = 0.7509999F;
      this.line7.X1 = 6.594F;
      this.line7.X2 = 7.345F;
      this.line7.Y1 = 0.9450001F;
      this.line7.Y2 = 0.9450001F;
      // 
      // line8
      // 
      this.line8.Height = 0F;
      this.line8.Left = 7.396F;
      this.line8.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
      this.line8.LineWeight = 2F;
      this.line8.Name = "line8";
      this.line8.Top = 0.9450001F;
      this.line8.Width = 0.6360006F;
      this.line8.X1 = 7.396F;
      this.line8.X2 = 8.032001F;
      this.line8.Y1 = 0.9450001F;
      this.line8.Y2 = 0.9450001F;
      // 
      // detail
      // 
      this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtDate,
            this.textJob,
            this.textItem,
            this.textCust,
            this.textRevenueAmt,
            this.textCostAmt,
            this.textProfitAmt,
            this.textMarginPerAmt,
            this.textBox1,
            this.txtOwner});
      this.detail.Format += new System.EventHandler(this.detail_Format);
      this.detail.Height = 0.2083333F;
      this.detail.Name = "detail";
      // 
      // txtDate
      // 
      this.txtDate.DataField = "Date";
      this.txtDate.Height = 0.15F;
      this.txtDate.Left = 0.042F;
      this.txtDate.Name = "txtDate";
      this.txtDate.OutputFormat = resources.GetString("txtDate.OutputFormat");
      this.txtDate.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
    "ode: inherit";
      this.txtDate.SummaryGroup = "";
      this.txtDate.Text = "txtDate";
      this.txtDate.Top = 0.04F;
      this.txtDate.Width = 0.761F;
      // 
      // textJob
      // 
      this.textJob.DataField = "JobNumber";
      this.textJob.Height = 0.15F;
      this.textJob.Left = 0.845F;
      this.textJob.Name = "textJob";
      this.textJob.OutputFormat = resources.GetString("textJob.OutputFormat");
      this.textJob.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
      this.textJob.SummaryGroup = "";
      this.textJob.Text = "txtJobNumber";
      this.textJob.Top = 0.04000002F;
      this.textJob.Width = 0.899F;
      // 
      // textItem
      // 
      this.textItem.DataField = "ServiceableItem";
      this.textItem.Height = 0.15F;
      this.textItem.Left = 1.783F;
      this.textItem.Name = "textItem";
      this.textItem.OutputFormat = resources.GetString("textItem.OutputFormat");
      this.textItem.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
      this.textItem.SummaryGroup = "";
      this.textItem.Text = "txtServiceableItem";
      this.textItem.Top = 0.04F;
      this.textItem.Width = 1.041F;
      // 
      // textCust
      // 
      this.textCust.DataField = "Customer";
      this.textCust.Height = 0.15F;
      this.textCust.Left = 2.878F;
      this.textCust.Name = "textCust";
      this.textCust.OutputFormat = resources.GetString("textCust.OutputFormat");
      this.textCust.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
      this.textCust.SummaryGroup = "";
      this.textCust.Text = "txtCustomer";
      this.textCust.Top = 0.04F;
      this.textCust.Width = 0.8540001F;
      // 
      // textRevenueAmt
      // 
      this.textRevenueAmt.DataField = "Revenue";
      this.textRevenueAmt.DistinctField = "";
      this.textRevenueAmt.Height = 0.15F;
      this.textRevenueAmt.Left = 4.849001F;
      this.textRevenueAmt.Name = "textRevenueAmt";
      this.textRevenueAmt.OutputFormat = resources.GetString("textRevenueAmt.OutputFormat");
      this.textRevenueAmt.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: underline; wh" +
    "ite-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
      this.textRevenueAmt.SummaryGroup = "";
      this.textRevenueAmt.Text = "txtRevenue";
      this.textRevenueAmt.Top = 0.04F;
      this.textRevenueAmt.Width = 0.8550002F;
      // 
      // textCostAmt
      // 
      this.textCostAmt.DataField = "Cost";
      this.textCostAmt.Height = 0.15F;
      this.textCostAmt.Left = 5.770001F;
      this.textCostAmt.Name = "textCostAmt";
      this.textCostAmt.OutputFormat = resources.GetString("textCostAmt.OutputFormat");
      this.textCostAmt.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-" +
    "set: 186; ddo-wrap-mode: inherit";
      this.textCostAmt.SummaryGroup = "";
      this.textCostAmt.Text = "txtCost";
      this.textCostAmt.Top = 0.04F;
      this.textCostAmt.Width = 0.7719998F;
      // 
      // textProfitAmt
      // 
      this.textProfitAmt.DataField = "Profit";
      this.textProfitAmt.Height = 0.15F;
      this.textProfitAmt.Left = 6.594F;
      this.textProfitAmt.Name = "textProfitAmt";
      this.textProfitAmt.OutputFormat = resources.GetString("textProfitAmt.OutputFormat");
      this.textProfitAmt.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char" +
    "-set: 186; ddo-wrap-mode: inherit";
      this.textProfitAmt.SummaryGroup = "";
      this.textProfitAmt.Text = "txtProfit";
      this.textProfitAmt.Top = 0.04F;
      this.textProfitAmt.Width = 0.751F;
      // 
      // textMarginPerAmt
      // 
      this.textMarginPerAmt.DataField = "ProfitPercentage";
      this.textMarginPerAmt.Height = 0.15F;
      this.textMarginPerAmt.Left = 7.396F;
      this.textMarginPerAmt.Name = "textMarginPerAmt";
      this.textMarginPerAmt.OutputFormat = resources.GetString("textMarginPerAmt.OutputFormat");
      this.textMarginPerAmt.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char" +
    "-set: 186; ddo-wrap-mode: inherit";
      this.textMarginPerAmt.SummaryGroup = "";
      this.textMarginPerAmt.Text = "txtMarginPer";
      this.textMarginPerAmt.Top = 0.04F;
      this.textMarginPerAmt.Width = 0.6359993F;
      // 
      // textBox1
      // 
      this.textBox1.Height = 0.15F;
      this.textBox1.Left = 8.074F;
      this.textBox1.Name = "textBox1";
      this.textBox1.OutputFormat = resources.GetString("textBox1.OutputFormat");
      this.textBox1.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
      this.textBox1.SummaryGroup = "";
      this.textBox1.Text = "%";
      this.textBox1.Top = 0.04F;
      this.textBox1.Width = 0.125999F;
      // 
      // pageFooter
      // 
      this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.Text2,
            this.riDateTime});
      this.pageFooter.Height = 0.2608888F;
      this.pageFooter.Name = "pageFooter";
      // 
      // Text2
      // 
      this.Text2.DataField = "=param:ReportFooter";
      this.Text2.Height = 0.1534722F;
      this.Text2.HyperLink = null;
      this.Text2.Left = 4.316F;
      this.Text2.Name = "Text2";
      this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" +
    "t-align: right; ddo-char-set: 186";
      this.Text2.Text = "Footer";
      this.Text2.Top = 0.09200001F;
      this.Text2.Width = 3.851F;
      // 
      // riDateTime
      // 
      this.riDateTime.FormatString = "Printed On : {RunDateTime}";
      this.riDateTime.Height = 0.158F;
      this.riDateTime.Left = 0F;
      this.riDateTime.Name = "riDateTime";
      this.riDateTime.Style = "color: Black; font-size: 8pt; text-align: left; ddo-char-set: 186";
      this.riDateTime.SummaryGroup = "";
      this.riDateTime.Top = 0.09200001F;
      this.riDateTime.Width = 2.844F;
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
      // dsJobProfitability1
      // 
      this.dsJobProfitability1.DataSetName = "dsJobProfitability";
      this.dsJobProfitability1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
      // 
      // groupHeader1
      // 
      this.groupHeader1.Height = 0F;
      this.groupHeader1.Name = "groupHeader1";
      // 
      // groupFooter1
      // 
      this.groupFooter1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.line9,
            this.line10,
            this.line11,
            this.line12,
            this.line13,
            this.sumOfRevenue,
            this.line14,
            this.line15,
            this.line16,
            this.line17,
            this.sumOfCost,
            this.sumOfProfit,
            this.GrandMarginPer,
            this.textBox6});
      this.groupFooter1.Format += new System.EventHandler(this.groupFooter1_Format);
      this.groupFooter1.Height = 0.3541667F;
      this.groupFooter1.Name = "groupFooter1";
      // 
      // line9
      // 
      this.line9.Height = 0F;
      this.line9.Left = 4.739F;
      this.line9.LineWeight = 2F;
      this.line9.Name = "line9";
      this.line9.Top = 0.328F;
      this.line9.Width = 3.293001F;
      this.line9.X1 = 4.739F;
      this.line9.X2 = 8.032001F;
      this.line9.Y1 = 0.328F;
      this.line9.Y2 = 0.328F;
      // 
      // line10
      // 
      this.line10.Height = 0F;
      this.line10.Left = 4.849F;
      this.line10.LineWeight = 2F;
      this.line10.Name = "line10";
      this.line10.Top = 0.296F;
      this.line10.Width = 0.855F;
      this.line10.X1 = 4.849F;
      this.line10.X2 = 5.704F;
      this.line10.Y1 = 0.296F;
      this.line10.Y2 = 0.296F;
      // 
      // line11
      // 
      this.line11.Height = 0F;
      this.line11.Left = 5.77F;
      this.line11.LineWeight = 2F;
      this.line11.Name = "line11";
      this.line11.Top = 0.296F;
      this.line11.Width = 0.7720008F;
      this.line11.X1 = 5.77F;
      this.line11.X2 = 6.542001F;
      this.line11.Y1 = 0.296F;
      this.line11.Y2 = 0.296F;
      // 
      // line12
      // 
      this.line12.Height = 0F;
      this.line12.Left = 6.594F;
      this.line12.LineWeight = 2F;
      this.line12.Name = "line12";
      this.line12.Top = 0.296F;
      this.line12.Width = 0.7510023F;
      this.line12.X1 = 6.594F;
      this.line12.X2 = 7.345002F;
      this.line12.Y1 = 0.296F;
      this.line12.Y2 = 0.296F;
      // 
      // line13
      // 
      this.line13.Height = 0F;
      this.line13.Left = 7.396F;
      this.line13.LineWeight = 2F;
      this.line13.Name = "line13";
      this.line13.Top = 0.296F;
      this.line13.Width = 0.6359997F;
      this.line13.X1 = 7.396F;
      this.line13.X2 = 8.032F;
      this.line13.Y1 = 0.296F;
      this.line13.Y2 = 0.296F;
      // 
      // sumOfRevenue
      // 
      this.sumOfRevenue.DataField = "Revenue";
      this.sumOfRevenue.DistinctField = "";
      this.sumOfRevenue.Height = 0.15F;
      this.sumOfRevenue.Left = 4.849F;
      this.sumOfRevenue.Name = "sumOfRevenue";
      this.sumOfRevenue.OutputFormat = resources.GetString("sumOfRevenue.OutputFormat");
      this.sumOfRevenue.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char" +
    "-set: 186; ddo-wrap-mode: inherit";
      this.sumOfRevenue.SummaryGroup = "";
      this.sumOfRevenue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
      this.sumOfRevenue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
      this.sumOfRevenue.Text = "Sum ({Revenue})";
      this.sumOfRevenue.Top = 0.09100001F;
      this.sumOfRevenue.Width = 0.855F;
      // 
      // line14
      // 
      this.line14.Height = 0F;
      this.line14.Left = 4.849F;
      this.line14.LineWeight = 2F;
      this.line14.Name = "line14";
      this.line14.Top = 0.029F;
      this.line14.Width = 0.855F;
      this.line14.X1 = 4.849F;
      this.line14.X2 = 5.704F;
      this.line14.Y1 = 0.029F;
      this.line14.Y2 = 0.029F;
      // 
      // line15
      // 
      this.line15.Height = 0F;
      this.line15.Left = 5.77F;
      this.line15.LineWeight = 2F;
      this.line15.Name = "line15";
      this.line15.Top = 0.029F;
      this.line15.Width = 0.7720008F;
      this.line15.X1 = 5.77F;
      this.line15.X2 = 6.542001F;
      this.line15.Y1 = 0.029F;
      this.line15.Y2 = 0.029F;
      // 
      // line16
      // 
      this.line16.Height = 0F;
      this.line16.Left = 6.594F;
      this.line16.LineWeight = 2F;
      this.line16.Name = "line16";
      this.line16.Top = 0.029F;
      this.line16.Width = 0.7510014F;
      this.line16.X1 = 6.594F;
      this.line16.X2 = 7.345001F;
      this.line16.Y1 = 0.029F;
      this.line16.Y2 = 0.029F;
      // 
      // line17
      // 
      this.line17.Height = 0F;
      this.line17.Left = 7.396F;
      this.line17.LineWeight = 2F;
      this.line17.Name = "line17";
      this.line17.Top = 0.029F;
      this.line17.Width = 0.6359997F;
      this.line17.X1 = 7.396F;
      this.line17.X2 = 8.032F;
      this.line17.Y1 = 0.029F;
      this.line17.Y2 = 0.029F;
      // 
      // sumOfCost
      // 
      this.sumOfCost.DataField = "Cost";
      this.sumOfCost.DistinctField = "";
      this.sumOfCost.Height = 0.15F;
      this.sumOfCost.Left = 5.77F;
      this.sumOfCost.Name = "sumOfCost";
      this.sumOfCost.OutputFormat = resources.GetString("sumOfCost.OutputFormat");
      this.sumOfCost.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-" +
    "set: 186; ddo-wrap-mode: inherit";
      this.sumOfCost.SummaryGroup = "";
      this.sumOfCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
      this.sumOfCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
      this.sumOfCost.Text = "Sum ({Cost})";
      this.sumOfCost.Top = 0.09100001F;
      this.sumOfCost.Width = 0.7719998F;
      // 
      // sumOfProfit
      // 
      this.sumOfProfit.DataField = "Profit";
      this.sumOfProfit.DistinctField = "";
      this.sumOfProfit.Height = 0.15F;
      this.sumOfProfit.Left = 6.594F;
      this.sumOfProfit.Name = "sumOfProfit";
      this.sumOfProfit.OutputFormat = resources.GetString("sumOfProfit.OutputFormat");
      this.sumOfProfit.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char" +
    "-set: 186; ddo-wrap-mode: inherit";
      this.sumOfProfit.SummaryGroup = "";
      this.sumOfProfit.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
      this.sumOfProfit.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
      this.sumOfProfit.Text = "Sum ({Profit})";
      this.sumOfProfit.Top = 0.09100001F;
      this.sumOfProfit.Width = 0.7510001F;
      // 
      // GrandMarginPer
      // 
      this.GrandMarginPer.DataField = "ProfitPercentage";
      this.GrandMarginPer.DistinctField = "";
      this.GrandMarginPer.Height = 0.15F;
      this.GrandMarginPer.Left = 7.396F;
      this.GrandMarginPer.Name = "GrandMarginPer";
      this.GrandMarginPer.OutputFormat = resources.GetString("GrandMarginPer.OutputFormat");
      this.GrandMarginPer.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char" +
    "-set: 186; ddo-wrap-mode: inherit";
      this.GrandMarginPer.SummaryGroup = "";
      this.GrandMarginPer.Text = "Sum ({MarginPer})";
      this.GrandMarginPer.Top = 0.09100001F;
      this.GrandMarginPer.Width = 0.6360002F;
      // 
      // textBox6
      // 
      this.textBox6.Height = 0.15F;
      this.textBox6.Left = 8.074001F;
      this.textBox6.Name = "textBox6";
      this.textBox6.OutputFormat = resources.GetString("textBox6.OutputFormat");
      this.textBox6.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
      this.textBox6.SummaryGroup = "";
      this.textBox6.Text = "%";
      this.textBox6.Top = 0.09100001F;
      this.textBox6.Width = 0.125999F;
      // 
      // textOwner
      // 
      this.textOwner.Height = 0.15F;
      this.textOwner.Left = 3.777F;
      this.textOwner.MultiLine = false;
      this.textOwner.Name = "textOwner";
      this.textOwner.OutputFormat = resources.GetString("textOwner.OutputFormat");
      this.textOwner.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
    "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
      this.textOwner.SummaryGroup = "";
      this.textOwner.Text = "Owner";
      this.textOwner.Top = 0.795F;
      this.textOwner.Width = 0.6140001F;
      // 
      // line18
      // 
      this.line18.Height = 0F;
      this.line18.Left = 3.777F;
      this.line18.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
      this.line18.LineWeight = 2F;
      this.line18.Name = "line18";
      this.line18.Top = 0.9450001F;
      this.line18.Width = 0.8540003F;
      this.line18.X1 = 3.777F;
      this.line18.X2 = 4.631001F;
      this.line18.Y1 = 0.9450001F;
      this.line18.Y2 = 0.9450001F;
      // 
      // txtOwner
      // 
      this.txtOwner.DataField = "Owner";
      this.txtOwner.Height = 0.15F;
      this.txtOwner.Left = 3.777F;
      this.txtOwner.Name = "txtOwner";
      this.txtOwner.OutputFormat = resources.GetString("txtOwner.OutputFormat");
      this.txtOwner.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
      this.txtOwner.SummaryGroup = "";
      this.txtOwner.Text = "txtOwner";
      this.txtOwner.Top = 0.04F;
      this.txtOwner.Width = 0.854F;
      // 
      // arJobProfitabilityReport
      // 
      this.MasterReport = false;
      this.DataMember = "dsJobProfitability";
      this.DataSource = this.dsJobProfitability1;
      this.PageSettings.Margins.Bottom = 0.5F;
      this.PageSettings.Margins.Left = 0.5F;
      this.PageSettings.Margins.Right = 0.5F;
      this.PageSettings.Margins.Top = 0.5F;
      this.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape;
      this.PageSettings.PaperHeight = 11F;
      this.PageSettings.PaperWidth = 8.5F;
      this.Parameters.AddRange(new GrapeCity.ActiveReports.SectionReportModel.Parameter[] {
            this.CoName,
            this.ReportFooter,
            this.ReportHeader});
      this.PrintWidth = 8.200001F;
      this.Sections.Add(this.pageHeader);
      this.Sections.Add(this.groupHeader1);
      this.Sections.Add(this.detail);
      this.Sections.Add(this.groupFooter1);
      this.Sections.Add(this.pageFooter);
      this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" +
            "nt-size: 10pt; color: Black", "Normal"));
      this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
      this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font" +
            "-style: italic", "Heading2", "Normal"));
      this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
      ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textDate)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textJobNumber)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textServiceableItem)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textMarginPer)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textProfit)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textCost)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textRevenue)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textCustomer)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.txtDate)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textJob)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textItem)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textCust)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textRevenueAmt)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textCostAmt)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textProfitAmt)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textMarginPerAmt)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.dsJobProfitability1)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.sumOfRevenue)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.sumOfCost)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.sumOfProfit)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.GrandMarginPer)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textBox6)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.textOwner)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.txtOwner)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}
	}
}
