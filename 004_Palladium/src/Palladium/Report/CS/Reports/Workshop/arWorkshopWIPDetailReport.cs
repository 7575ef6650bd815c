/*
 * Lays out a landscape work-in-progress detail report from a typed dataset. The page header shows
 * the company name and title taken from parameters. A caption row in the group header sits over
 * one detail line per dataset row. The group footer holds totals of issued quantity and amount,
 * and the page footer shows the print time and a footer parameter.
 */
#region DataDynamics Code
namespace Palladium.Report.CS.Reports.Workshop {
  #region DataDynamics Active Reports Designer generated code
  
  public class arWorkshopWIPDetailReport : GrapeCity.ActiveReports.SectionReport
  {
    private GrapeCity.ActiveReports.SectionReportModel.PageHeader pageHeader;
    private GrapeCity.ActiveReports.SectionReportModel.Detail detail;
    private GrapeCity.ActiveReports.SectionReportModel.PageFooter pageFooter;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCompanyName;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox txtReportTitle;
    private GrapeCity.ActiveReports.SectionReportModel.ReportInfo reportInfo1;
    private GrapeCity.ActiveReports.SectionReportModel.ReportInfo riDateTime;
    private GrapeCity.ActiveReports.SectionReportModel.Label Text2;
    /// <summary>
    /// Public so callers can set their values; text boxes read them through DataField expressions
    /// of the form "=param:Key".
    /// </summary>
    public GrapeCity.ActiveReports.SectionReportModel.Parameter CoName;
    public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportTitle;
    public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportFooter;
    private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeader1;
    private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter1;
    private GrapeCity.ActiveReports.SectionReportModel.Label Label1;
    private GrapeCity.ActiveReports.SectionReportModel.Label label2;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox DateVal;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox JobNumberVal;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox WIPNumberVal;
    private GrapeCity.ActiveReports.SectionReportModel.Label label3;
    private GrapeCity.ActiveReports.SectionReportModel.Label label4;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox PartNumberVal;
    private GrapeCity.ActiveReports.SectionReportModel.Label label5;
    private GrapeCity.ActiveReports.SectionReportModel.Label label12;
    private GrapeCity.ActiveReports.SectionReportModel.Label label11;
    private GrapeCity.ActiveReports.SectionReportModel.Label label8;
    private GrapeCity.ActiveReports.SectionReportModel.Label label9;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox DescriptionVal;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox TypeVal;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox JobQtyVal;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox IssuedQtyVal;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox IssuedAmtVal;
    /// <summary>
    /// Configured as a GrandTotal summary, so it sums IssuedQty over every row of the report.
    /// </summary>
    private GrapeCity.ActiveReports.SectionReportModel.TextBox SumOfIssuedQty;
    private GrapeCity.ActiveReports.SectionReportModel.TextBox SumOfIssuedAmt;
    private GrapeCity.ActiveReports.SectionReportModel.Line line2;
    private GrapeCity.ActiveReports.SectionReportModel.Line line3;
    public Palladium.Report.CS.Datasets.Workshop.dsWorkInProgressDetail dsWorkInProgressDetail1;
    /// <summary>
    /// The report's DataSource; since it is created empty here, callers must fill it or replace
    /// DataSource before running.
    /// </summary>
    public Palladium.Report.CS.Datasets.Workshop.dsWorkInProgressDetail dsWorkInProgressDetail2;
	/// <summary>
	/// Builds the whole layout through InitializeComponent.
	/// </summary>
	public arWorkshopWIPDetailReport()
	{
		//
		// Required for Windows Form Designer support
		//
		InitializeComponent();
	}
    protected override void Dispose(bool disposing)
    {
    base.Dispose(disposing);
    }
	  
	/// <summary>
	/// Each detail text box shares Left and Width with its header caption, so moving one column
	/// means moving both. Sections render in the order they are added to Sections.
	/// </summary>
	private void InitializeComponent()
	{
          System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arWorkshopWIPDetailReport));
          this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
          this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.txtReportTitle = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
          this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
          this.DateVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.JobNumberVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.WIPNumberVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.PartNumberVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.DescriptionVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.TypeVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.JobQtyVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.IssuedQtyVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.IssuedAmtVal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
          this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
          this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
          this.ReportTitle = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
          this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
          this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
          this.Label1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.label2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.label3 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.label4 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.label5 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.label12 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.label11 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.label8 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.label9 = new GrapeCity.ActiveReports.SectionReportModel.Label();
          this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
          this.SumOfIssuedQty = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.SumOfIssuedAmt = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
          this.line2 = new GrapeCity.ActiveReports.SectionReportModel.Line();
          this.line3 = new GrapeCity.ActiveReports.SectionReportModel.Line();
          this.dsWorkInProgressDetail2 = new Palladium.Report.CS.Datasets.Workshop.dsWorkInProgressDetail();
          ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.DateVal)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.JobNumberVal)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.WIPNumberVal)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.PartNumberVal)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.DescriptionVal)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.TypeVal)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.JobQtyVal)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.IssuedQtyVal)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.IssuedAmtVal)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.Label1)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.label2)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.label3)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.label4)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.label5)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.label12)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.label11)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.label8)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.label9)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.SumOfIssuedQty)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.SumOfIssuedAmt)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this.dsWorkInProgressDetail2)).BeginInit();
          ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
          // 
          // pageHeader
          // 
          this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtCompanyName,
            this.txtReportTitle,
            this.reportInfo1});
          this.pageHeader.Height = 0.4375001F;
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
          this.txtCompanyName.Style = "background-color: White; color: Black; font-size: 14.25pt; font-weight: bold; ddo-" +
              "char-set: 0";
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
          this.txtReportTitle.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-ch" +
              "ar-set: 186";
          this.txtReportTitle.SummaryGroup = "";
          this.txtReportTitle.Text = "ReportTitle";
          this.txtReportTitle.Top = 0.24F;
          this.txtReportTitle.Width = 4.49F;
          // 
          // reportInfo1
          // 
          this.reportInfo1.FormatString = "Page {PageNumber} of {PageCount}";
          this.reportInfo1.Height = 0.2F;
          this.reportInfo1.Left = 6.365F;
          this.reportInfo1.Name = "reportInfo1";
          this.reportInfo1.Style = "color: Black; font-size: 8pt; text-align: right; ddo-char-set: 186";
          this.reportInfo1.SummaryGroup = "";
          this.reportInfo1.Top = 0.035F;
          this.reportInfo1.Width = 2.01F;
          // 
          // detail
          // 
          this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.DateVal,
            this.JobNumberVal,
            this.WIPNumberVal,
            this.PartNumberVal,
            this.DescriptionVal,
            this.TypeVal,
            this.JobQtyVal,
            this.IssuedQtyVal,
            this.IssuedAmtVal});
          this.detail.Height = 0.1979166F;
          this.detail.Name = "detail";
          // 
          // DateVal
          // 
          this.DateVal.DataField = "JournalDate";
          this.DateVal.Height = 0.15F;
          this.DateVal.Left = 0F;
          this.DateVal.Name = "DateVal";
          this.DateVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
          this.DateVal.Text = "DateVal";
          this.DateVal.Top = 1.117587E-08F;
          this.DateVal.Width = 0.7500001F;
          // 
          // JobNumberVal
          // 
          this.JobNumberVal.DataField = "JobNumber";
          this.JobNumberVal.Height = 0.15F;
          this.JobNumberVal.Left = 0.823F;
          this.JobNumberVal.Name = "JobNumberVal";
          this.JobNumberVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
          this.JobNumberVal.Text = "JobNumberVal";
          this.JobNumberVal.Top = 0F;
          this.JobNumberVal.Width = 1F;
          // 
          // WIPNumberVal
          // 
          this.WIPNumberVal.DataField = "WIPNumber";
          this.WIPNumberVal.Height = 0.15F;
          this.WIPNumberVal.Left = 1.875F;
          this.WIPNumberVal.Name = "WIPNumberVal";
          this.WIPNumberVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
          this.WIPNumberVal.Text = "WIPNumberVal";
          this.WIPNumberVal.Top = 0F;
          this.WIPNumberVal.Width = 0.8860001F;
          // 
          // PartNumberVal
          // 
          this.PartNumberVal.DataField = "PartNumber";
          this.PartNumberVal.Height = 0.15F;
          this.PartNumberVal.Left = 2.844F;
          this.PartNumberVal.Name = "PartNumberVal";
          this.PartNumberVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
          this.PartNumberVal.Text = "PartNumberVal";
          this.PartNumberVal.Top = 0F;
          this.PartNumberVal.Width = 0.8550001F;
          // 
          // DescriptionVal
          // 
          this.DescriptionVal.DataField = "Description";
          this.DescriptionVal.Height = 0.15F;
          this.DescriptionVal.Left = 3.767F;
          this.DescriptionVal.Name = "DescriptionVal";
          this.DescriptionVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
          this.DescriptionVal.Text = "DescriptionVal";
          this.DescriptionVal.Top = 0F;
          this.DescriptionVal.Width = 1.505F;
          // 
          // TypeVal
          // 
          this.TypeVal.DataField = "Type";
          this.TypeVal.Height = 0.15F;
          this.TypeVal.Left = 5.325F;
          this.TypeVal.Name = "TypeVal";
          this.TypeVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
          this.TypeVal.Text = "TypeVal";
          this.TypeVal.Top = 0F;
          this.TypeVal.Width = 0.6160002F;
          // 
          // JobQtyVal
          // 
          this.JobQtyVal.CanGrow = false;
          this.JobQtyVal.DataField = "JobQty";
          this.JobQtyVal.Height = 0.15F;
          this.JobQtyVal.Left = 5.995F;
          this.JobQtyVal.Name = "JobQtyVal";
          this.JobQtyVal.OutputFormat = resources.GetString("JobQtyVal.OutputFormat");
          this.JobQtyVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" +
              "pace: nowrap; ddo-wrap-mode: nowrap";
          this.JobQtyVal.Text = "JobQtyVal";
          this.JobQtyVal.Top = 0F;
          this.JobQtyVal.Width = 0.7009997F;
          // 
          // IssuedQtyVal
          // 
          this.IssuedQtyVal.CanGrow = false;
          this.IssuedQtyVal.DataField = "IssuedQty";
          this.IssuedQtyVal.Height = 0.15F;
          this.IssuedQtyVal.Left = 6.765F;
          this.IssuedQtyVal.Name = "IssuedQtyVal";
          this.IssuedQtyVal.OutputFormat = resources.GetString("IssuedQtyVal.OutputFormat");
          this.IssuedQtyVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" +
              "pace: nowrap; ddo-wrap-mode: nowrap";
          this.IssuedQtyVal.Text = "IssuedQtyVal";
          this.IssuedQtyVal.Top = 0F;
          this.IssuedQtyVal.Width = 0.7010002F;
          // 
          // IssuedAmtVal
          // 
          this.IssuedAmtVal.CanGrow = false;
          this.IssuedAmtVal.DataField = "IssuedAmount";
          this.IssuedAmtVal.Height = 0.15F;
          this.IssuedAmtVal.Left = 7.512001F;
          this.IssuedAmtVal.Name = "IssuedAmtVal";
          this.IssuedAmtVal.OutputFormat = resources.GetString("IssuedAmtVal.OutputFormat");
          this.IssuedAmtVal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" +
              "pace: nowrap; ddo-wrap-mode: nowrap";
          this.IssuedAmtVal.Text = "IssuedAmtVal";
          this.IssuedAmtVal.Top = 0F;
          this.IssuedAmtVal.Width = 0.8629999F;
          // 
          // pageFooter
          // 
          this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.riDateTime,
            this.Text2});
          this.pageFooter.Height = 0.15625F;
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
          this.Text2.Left = 4.524F;
          this.Text2.Name = "Text2";
          this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" +
              "-align: right; ddo-char-set: 186";
          this.Text2.Text = "Footer";
          this.Text2.Top = 9.313226E-10F;
          this.Text2.Width = 3.851F;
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
          // groupHeader1
          // 
          this.groupHeader1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.Label1,
            this.label2,
            this.label3,
            this.label4,
            this.label5,
            this.label12,
            this.label11,
            this.label8,
            this.label9});
          this.groupHeader1.Height = 0.252F;
          this.groupHeader1.Name = "groupHeader1";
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
          this.Label1.Top = 0.05F;
          this.Label1.Width = 0.7500001F;
          // 
          // label2
          // 
          this.label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
          this.label2.Height = 0.15F;
          this.label2.HyperLink = null;
          this.label2.Left = 0.823F;
          this.label2.Name = "label2";
          this.label2.Style = "font-size: 8pt; font-weight: bold";
          this.label2.Text = "Job Number";
          this.label2.Top = 0.05F;
          this.label2.Width = 1F;
          // 
          // label3
          // 
          this.label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
          this.label3.Height = 0.15F;
          this.label3.HyperLink = null;
          this.label3.Left = 1.875F;
          this.label3.Name = "label3";
          this.label3.Style = "font-size: 8pt; font-weight: bold";
          this.label3.Text = "WIP Number";
          this.label3.Top = 0.05F;
          this.label3.Width = 0.8860001F;
          // 
          // label4
          // 
          this.label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
          this.label4.Height = 0.15F;
          this.label4.HyperLink = null;
          this.label4.Left = 2.844F;
          this.label4.Name = "label4";
          this.label4.Style = "font-size: 8pt; font-weight: bold";
          this.label4.Text = "Part Number";
          this.label4.Top = 0.05F;
          this.label4.Width = 0.8550003F;
          // 
          // label5
          // 
          this.label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
          this.label5.Height = 0.15F;
          this.label5.HyperLink = null;
          this.label5.Left = 3.767F;
          this.label5.Name = "label5";
          this.label5.Style = "font-size: 8pt; font-weight: bold";
          this.label5.Text = "Description";
          this.label5.Top = 0.05F;
          this.label5.Width = 1.505F;
          // 
          // label12
          // 
          this.label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
          this.label12.Height = 0.15F;
          this.label12.HyperLink = null;
          this.label12.Left = 5.325F;
          this.label12.Name = "label12";
          this.label12.Style = "font-size: 8pt; font-weight: bold";
          this.label12.Text = "Type";
          this.label12.Top = 0.05F;
          this.label12.Width = 0.6160002F;
          // 
          // label11
          // 
          this.label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
          this.label11.Height = 0.15F;
          this.label11.HyperLink = null;
          this.label11.Left = 5.995F;
          this.label11.Name = "label11";
          this.label11.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: inherit; ddo-w" +
              "rap-mode: inherit";
          this.label11.Text = "Job Qty";
          this.label11.Top = 0.05F;
          this.label11.Width = 0.7010002F;
          // 
          // label8
          // 
          this.label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
          this.label8.Height = 0.15F;
          this.label8.HyperLink = null;
          this.label8.Left = 6.765F;
          this.label8.Name = "label8";
          this.label8.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wra" +
              "p-mode: nowrap";
          this.label8.Text = "Issued Qty";
          this.label8.Top = 0.05F;
          this.label8.Width = 0.7010007F;
          // 
          // label9
          // 
          this.label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
          this.label9.Height = 0.15F;
          this.label9.HyperLink = null;
          this.label9.Left = 7.512001F;
          this.label9.Name = "label9";
          this.label9.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wra" +
              "p-mode: nowrap";
          this.label9.Text = "Issued Amt";
          this.label9.Top = 0.05F;
          this.label9.Width = 0.8629994F;
          // 
          // groupFooter1
          // 
          this.groupFooter1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.SumOfIssuedQty,
            this.SumOfIssuedAmt,
            this.line2,
            this.line3});
          this.groupFooter1.Height = 0.292F;
          this.groupFooter1.Name = "groupFooter1";
          // 
          // SumOfIssuedQty
          // 
          this.SumOfIssuedQty.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
          this.SumOfIssuedQty.CanGrow = false;
          this.SumOfIssuedQty.DataField = "IssuedQty";
          this.SumOfIssuedQty.DistinctField = "IssuedQty";
          this.SumOfIssuedQty.Height = 0.15F;
          this.SumOfIssuedQty.Left = 6.765F;
          this.SumOfIssuedQty.Name = "SumOfIssuedQty";
          this.SumOfIssuedQty.OutputFormat = resources.GetString("SumOfIssuedQty.OutputFormat");
          this.SumOfIssuedQty.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-d" +
              "ecoration: none; text-justify: distribute-all-lines; white-space: nowrap; ddo-w" +
              "rap-mode: nowrap";
          this.SumOfIssuedQty.SummaryGroup = "groupHeader1";
          this.SumOfIssuedQty.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
          this.SumOfIssuedQty.Text = "Sum ({IssuedQty})";
          this.SumOfIssuedQty.Top = 0.104F;
          this.SumOfIssuedQty.Width = 0.7010002F;
          // 
          // SumOfIssuedAmt
          // 
          this.SumOfIssuedAmt.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
          this.SumOfIssuedAmt.CanGrow = false;
          this.SumOfIssuedAmt.DataField = "IssuedAmount";
          this.SumOfIssuedAmt.DistinctField = "IssuedAmount";
          this.SumOfIssuedAmt.Height = 0.15F;
          this.SumOfIssuedAmt.Left = 7.512001F;
          this.SumOfIssuedAmt.Name = "SumOfIssuedAmt";
          this.SumOfIssuedAmt.OutputFormat = resources.GetString("SumOfIssuedAmt.OutputFormat");
          this.SumOfIssuedAmt.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-d" +
              "ecoration: none; text-justify: distribute-all-lines; white-space: nowrap; ddo-w" +
              "rap-mode: nowrap";
          this.SumOfIssuedAmt.SummaryGroup = "groupHeader1";
          this.SumOfIssuedAmt.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
          this.SumOfIssuedAmt.Text = "Sum ({IssuedAmt})";
          this.SumOfIssuedAmt.Top = 0.104F;
          this.SumOfIssuedAmt.Width = 0.8629994F;
          // 
          // line2
          // 
          this.line2.Height = 0.004999999F;
          this.line2.Left = 6.765F;
          this.line2.LineWeight = 2F;
          this.line2.Name = "line2";
          this.line2.Top = 0.052F;
          this.line2.Width = 0.7010012F;
          this.line2.X1 = 6.765F;
          this.line2.X2 = 7.466001F;
          this.line2.Y1 = 0.057F;
          this.line2.Y2 = 0.052F;
          // 
          // line3
          // 
          this.line3.Height = 0.004999999F;
          this.line3.Left = 7.512001F;
          this.line3.LineWeight = 2F;
          this.line3.Name = "line3";
          this.line3.Top = 0.052F;
          this.line3.Width = 0.8470001F;
          this.line3.X1 = 7.512001F;
          this.line3.X2 = 8.359001F;
          this.line3.Y1 = 0.057F;
          this.line3.Y2 = 0.052F;
          // 
          // dsWorkInProgressDetail2
          // 
          this.dsWorkInProgressDetail2.DataSetName = "dsWorkInProgressDetail";
          this.dsWorkInProgressDetail2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
          // 
          // arWorkshopWIPDetailReport
          // 
          this.MasterReport = false;
          this.DataMember = "dsWorkInProgressDetail";
          this.DataSource = this.dsWorkInProgressDetail2;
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
          this.PrintWidth = 8.375F;
          this.Sections.Add(this.pageHeader);
          this.Sections.Add(this.groupHeader1);
          this.Sections.Add(this.detail);
          this.Sections.Add(this.groupFooter1);
          this.Sections.Add(this.pageFooter);
          this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal" +
                        "; font-size: 10pt; color: Black", "Normal"));
          this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
          this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" +
                        "ic", "Heading2", "Normal"));
          this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
          ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.DateVal)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.JobNumberVal)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.WIPNumberVal)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.PartNumberVal)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.DescriptionVal)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.TypeVal)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.JobQtyVal)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.IssuedQtyVal)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.IssuedAmtVal)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.Label1)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.label2)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.label3)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.label4)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.label5)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.label12)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.label11)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.label8)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.label9)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.SumOfIssuedQty)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.SumOfIssuedAmt)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this.dsWorkInProgressDetail2)).EndInit();
          ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

	}

	#endregion
  }
  #endregion
}
