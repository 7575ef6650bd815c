namespace Palladium.Report.CS.Reports
{
	public partial class arJEReports
	{
		private GrapeCity.ActiveReports.SectionReportModel.PageHeader pageHeader;
		private GrapeCity.ActiveReports.SectionReportModel.Detail detail;
		private GrapeCity.ActiveReports.SectionReportModel.PageFooter pageFooter;
		private GrapeCity.ActiveReports.SectionReportModel.Label Text2;
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo riDateTime;
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo reportInfo1;
		private GrapeCity.ActiveReports.SectionReportModel.Line line3;
		private GrapeCity.ActiveReports.SectionReportModel.Line line4;
		public Palladium.Report.CS.Datasets.dsWorkshopJournalEntry dsWorkshopJournalEntry1;
		public GrapeCity.ActiveReports.SectionReportModel.TextBox lvlJobNumberList;
		public GrapeCity.ActiveReports.SectionReportModel.TextBox txtReportTitle;
		public GrapeCity.ActiveReports.SectionReportModel.TextBox txtTotalDebits;
		public GrapeCity.ActiveReports.SectionReportModel.TextBox txtTotalCredits;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtDate;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtDebits;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox3;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCredits;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCompanyName;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter CoName;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter JobNumber;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter JournalDate;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter JournalID;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter JobNumberList;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter Period;
		private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeaderSection1;
		private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter2;
		private GrapeCity.ActiveReports.SectionReportModel.Line line1;
		private GrapeCity.ActiveReports.SectionReportModel.Line line5;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox4;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox5;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox lblComment;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox2;
		public Palladium.Report.CS.Datasets.dsWorkshopJournalEntry dsWorkshopJournalEntry2;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportFooter;

		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arJEReports));
			this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
			this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
			this.txtReportTitle = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.line1 = new GrapeCity.ActiveReports.SectionReportModel.Line();
			this.line5 = new GrapeCity.ActiveReports.SectionReportModel.Line();
			this.textBox4 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textBox5 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.lblComment = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.lvlJobNumberList = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
			this.txtDate = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.txtDebits = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textBox3 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.txtCredits = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textBox2 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
			this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
			this.line3 = new GrapeCity.ActiveReports.SectionReportModel.Line();
			this.line4 = new GrapeCity.ActiveReports.SectionReportModel.Line();
			this.txtTotalDebits = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.txtTotalCredits = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.JobNumber = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.JournalDate = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.JournalID = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.JobNumberList = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.Period = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.groupHeaderSection1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
			this.groupFooter2 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
			this.dsWorkshopJournalEntry2 = new Palladium.Report.CS.Datasets.dsWorkshopJournalEntry();
			this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblComment)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lvlJobNumberList)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtDebits)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCredits)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTotalDebits)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTotalCredits)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.dsWorkshopJournalEntry2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// pageHeader
			// 
			this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtCompanyName,
            this.reportInfo1,
            this.txtReportTitle,
            this.line1,
            this.line5,
            this.textBox4,
            this.textBox5,
            this.lblComment});
			this.pageHeader.Height = 0.7604168F;
			this.pageHeader.Name = "pageHeader";
			this.pageHeader.Format += new System.EventHandler(this.pageHeader_Format);
			// 
			// txtCompanyName
			// 
			this.txtCompanyName.CanGrow = false;
			this.txtCompanyName.DataField = "=param:CoName";
			this.txtCompanyName.DistinctField = "";
			this.txtCompanyName.Height = 0.24F;
			this.txtCompanyName.Left = 0F;
			this.txtCompanyName.Name = "txtCompanyName";
			this.txtCompanyName.Style = "background-color: White; color: Black; font-size: 14.25pt; font-weight: bold; ddo-char-set: 0";
			this.txtCompanyName.SummaryGroup = "";
			this.txtCompanyName.Text = "Company Name";
			this.txtCompanyName.Top = -9.313226E-10F;
			this.txtCompanyName.Width = 1.823F;
			// 
			// reportInfo1
			// 
			this.reportInfo1.FormatString = "Page {PageNumber} of {PageCount}";
			this.reportInfo1.Height = 0.2F;
			this.reportInfo1.Left = 5.792F;
			this.reportInfo1.Name = "reportInfo1";
			this.reportInfo1.Style = "color: Black; font-size: 8pt; text-align: right; ddo-char-set: 186";
			this.reportInfo1.SummaryGroup = "";
			this.reportInfo1.Top = 0.071F;
			this.reportInfo1.Width = 2.01F;
			// 
			// txtReportTitle
			// 
			this.txtReportTitle.DataField = "=param:Period";
			this.txtReportTitle.DistinctField = "";
			this.txtReportTitle.Height = 0.153F;
			this.txtReportTitle.Left = 0F;
			this.txtReportTitle.Name = "txtReportTitle";
			this.txtReportTitle.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-char-set: 186";
			this.txtReportTitle.SummaryGroup = "";
			this.txtReportTitle.Text = "Period";
			this.txtReportTitle.Top = 0.271F;
			this.txtReportTitle.Width = 4.49F;
			// 
			// line1
			// 
			this.line1.Height = 0F;
			this.line1.Left = 4.692F;
			this.line1.LineWeight = 1F;
			this.line1.Name = "line1";
			this.line1.Top = 0.698F;
			this.line1.Width = 1.000002F;
			this.line1.X1 = 4.692F;
			this.line1.X2 = 5.692002F;
			this.line1.Y1 = 0.698F;
			this.line1.Y2 = 0.698F;
			// 
			// line5
			// 
			this.line5.Height = 0F;
			this.line5.Left = 3.545F;
			this.line5.LineWeight = 1F;
			this.line5.Name = "line5";
			this.line5.Top = 0.698F;
			this.line5.Width = 1F;
			this.line5.X1 = 3.545F;
			this.line5.X2 = 4.545F;
			this.line5.Y1 = 0.698F;
			this.line5.Y2 = 0.698F;
			// 
			// textBox4
			// 
			this.textBox4.DistinctField = "DebitAmount";
			this.textBox4.Height = 0.15F;
			this.textBox4.Left = 3.597F;
			this.textBox4.MultiLine = false;
			this.textBox4.Name = "textBox4";
			this.textBox4.OutputFormat = resources.GetString("textBox4.OutputFormat");
			this.textBox4.Style = "color: Black; font-size: 8pt; text-align: right; text-justify: auto; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.textBox4.SummaryGroup = "";
			this.textBox4.Text = "Debits";
			this.textBox4.Top = 0.493F;
			this.textBox4.Width = 0.948F;
			// 
			// textBox5
			// 
			this.textBox5.DistinctField = "DebitAmount";
			this.textBox5.Height = 0.15F;
			this.textBox5.Left = 4.744F;
			this.textBox5.MultiLine = false;
			this.textBox5.Name = "textBox5";
			this.textBox5.OutputFormat = resources.GetString("textBox5.OutputFormat");
			this.textBox5.Style = "color: Black; font-size: 8pt; text-align: right; text-justify: auto; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.textBox5.SummaryGroup = "";
			this.textBox5.Text = "Credits";
			this.textBox5.Top = 0.493F;
			this.textBox5.Width = 0.948F;
			// 
			// lblComment
			// 
			this.lblComment.Height = 0.15F;
			this.lblComment.Left = 5.792F;
			this.lblComment.MultiLine = false;
			this.lblComment.Name = "lblComment";
			this.lblComment.OutputFormat = resources.GetString("lblComment.OutputFormat");
			this.lblComment.Style = "color: Black; font-size: 8pt; text-align: left; text-justify: auto; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.lblComment.SummaryGroup = "";
			this.lblComment.Text = "Comment";
			this.lblComment.Top = 0.493F;
			this.lblComment.Visible = false;
			this.lblComment.Width = 2.01F;
			// 
			// lvlJobNumberList
			// 
			this.lvlJobNumberList.DataField = "=param:JobNumberList";
			this.lvlJobNumberList.DistinctField = "";
			this.lvlJobNumberList.Height = 0.153F;
			this.lvlJobNumberList.Left = 0F;
			this.lvlJobNumberList.Name = "lvlJobNumberList";
			this.lvlJobNumberList.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.lvlJobNumberList.SummaryGroup = "";
			this.lvlJobNumberList.Text = "JobNumberList";
			this.lvlJobNumberList.Top = 0F;
			this.lvlJobNumberList.Width = 5.108F;
			// 
			// detail
			// 
			this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtDate,
            this.txtDebits,
            this.textBox3,
            this.txtCredits,
            this.textBox2});
			this.detail.Height = 0.2208333F;
			this.detail.Name = "detail";
			this.detail.Format += new System.EventHandler(this.detail_Format);
			// 
			// txtDate
			// 
			this.txtDate.DataField = "AccountNumber";
			this.txtDate.DistinctField = "AccountNumber";
			this.txtDate.Height = 0.15F;
			this.txtDate.Left = 0F;
			this.txtDate.MultiLine = false;
			this.txtDate.Name = "txtDate";
			this.txtDate.OutputFormat = resources.GetString("txtDate.OutputFormat");
			this.txtDate.Style = "color: Black; font-size: 8pt; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.txtDate.SummaryGroup = "";
			this.txtDate.Text = "txtAccountNumber";
			this.txtDate.Top = 0F;
			this.txtDate.Width = 0.698F;
			// 
			// txtDebits
			// 
			this.txtDebits.DataField = "DebitAmount";
			this.txtDebits.DistinctField = "DebitAmount";
			this.txtDebits.Height = 0.15F;
			this.txtDebits.Left = 3.847F;
			this.txtDebits.MultiLine = false;
			this.txtDebits.Name = "txtDebits";
			this.txtDebits.OutputFormat = resources.GetString("txtDebits.OutputFormat");
			this.txtDebits.Style = "color: Black; font-size: 8pt; text-align: right; text-justify: auto; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.txtDebits.SummaryGroup = "";
			this.txtDebits.Text = "txtDebits";
			this.txtDebits.Top = 0F;
			this.txtDebits.Width = 0.698F;
			// 
			// textBox3
			// 
			this.textBox3.CanGrow = false;
			this.textBox3.DataField = "AccountDescription";
			this.textBox3.DistinctField = "AccountDescription";
			this.textBox3.Height = 0.15F;
			this.textBox3.Left = 1.89F;
			this.textBox3.MultiLine = false;
			this.textBox3.Name = "textBox3";
			this.textBox3.OutputFormat = resources.GetString("textBox3.OutputFormat");
			this.textBox3.Style = "color: Black; font-size: 8pt; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.textBox3.SummaryGroup = "";
			this.textBox3.Text = "txtDescription";
			this.textBox3.Top = 0F;
			this.textBox3.Width = 1.957F;
			// 
			// txtCredits
			// 
			this.txtCredits.DataField = "CreditAmount";
			this.txtCredits.DistinctField = "CreditAmount";
			this.txtCredits.Height = 0.15F;
			this.txtCredits.Left = 4.994F;
			this.txtCredits.MultiLine = false;
			this.txtCredits.Name = "txtCredits";
			this.txtCredits.OutputFormat = resources.GetString("txtCredits.OutputFormat");
			this.txtCredits.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.txtCredits.SummaryGroup = "";
			this.txtCredits.Text = "txtCredits";
			this.txtCredits.Top = 0F;
			this.txtCredits.Width = 0.698F;
			// 
			// textBox2
			// 
			this.textBox2.DataField = "Comment";
			this.textBox2.Height = 0.15F;
			this.textBox2.Left = 5.792F;
			this.textBox2.MultiLine = false;
			this.textBox2.Name = "textBox2";
			this.textBox2.OutputFormat = resources.GetString("textBox2.OutputFormat");
			this.textBox2.Style = "color: Black; font-size: 8pt; text-align: left; text-justify: auto; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.textBox2.SummaryGroup = "";
			this.textBox2.Text = "Comment";
			this.textBox2.Top = 0F;
			this.textBox2.Visible = false;
			this.textBox2.Width = 2.01F;
			// 
			// pageFooter
			// 
			this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.Text2,
            this.riDateTime});
			this.pageFooter.Height = 0.4166667F;
			this.pageFooter.Name = "pageFooter";
			this.pageFooter.Format += new System.EventHandler(this.pageFooter_Format);
			// 
			// Text2
			// 
			this.Text2.DataField = "=param:ReportFooter";
			this.Text2.Height = 0.1534722F;
			this.Text2.HyperLink = null;
			this.Text2.Left = 3.951F;
			this.Text2.Name = "Text2";
			this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right; ddo-char-set: 186";
			this.Text2.Text = "Footer";
			this.Text2.Top = 0.21F;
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
			this.riDateTime.Top = 0.205F;
			this.riDateTime.Width = 2.844F;
			// 
			// line3
			// 
			this.line3.Height = 0F;
			this.line3.Left = 3.545F;
			this.line3.LineWeight = 1F;
			this.line3.Name = "line3";
			this.line3.Top = 0.042F;
			this.line3.Width = 1.000001F;
			this.line3.X1 = 3.545F;
			this.line3.X2 = 4.545001F;
			this.line3.Y1 = 0.042F;
			this.line3.Y2 = 0.042F;
			// 
			// line4
			// 
			this.line4.Height = 0F;
			this.line4.Left = 4.692F;
			this.line4.LineWeight = 1F;
			this.line4.Name = "line4";
			this.line4.Top = 0.042F;
			this.line4.Width = 1F;
			this.line4.X1 = 4.692F;
			this.line4.X2 = 5.692F;
			this.line4.Y1 = 0.042F;
			this.line4.Y2 = 0.042F;
			// 
			// txtTotalDebits
			// 
			this.txtTotalDebits.DataField = "TotalDebitAmount";
			this.txtTotalDebits.DistinctField = "TotalDebitAmount";
			this.txtTotalDebits.Height = 0.153F;
			this.txtTotalDebits.Left = 3.722F;
			this.txtTotalDebits.Name = "txtTotalDebits";
			this.txtTotalDebits.OutputFormat = resources.GetString("txtTotalDebits.OutputFormat");
			this.txtTotalDebits.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.txtTotalDebits.SummaryGroup = "";
			this.txtTotalDebits.Text = "Total Debits ";
			this.txtTotalDebits.Top = 0.128F;
			this.txtTotalDebits.Width = 0.823F;
			// 
			// txtTotalCredits
			// 
			this.txtTotalCredits.DataField = "TotalCreditAmount";
			this.txtTotalCredits.Height = 0.153F;
			this.txtTotalCredits.Left = 4.869F;
			this.txtTotalCredits.Name = "txtTotalCredits";
			this.txtTotalCredits.OutputFormat = resources.GetString("txtTotalCredits.OutputFormat");
			this.txtTotalCredits.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
			this.txtTotalCredits.Text = "Total Credits";
			this.txtTotalCredits.Top = 0.128F;
			this.txtTotalCredits.Width = 0.823F;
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
			// JobNumber
			// 
			this.JobNumber.DefaultValue = "";
			this.JobNumber.Key = "JobNumber";
			this.JobNumber.Prompt = null;
			this.JobNumber.PromptUser = false;
			this.JobNumber.QueryCreated = false;
			this.JobNumber.Tag = null;
			this.JobNumber.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
			// 
			// JournalDate
			// 
			this.JournalDate.DefaultValue = "";
			this.JournalDate.Key = "JournalDate";
			this.JournalDate.Prompt = null;
			this.JournalDate.PromptUser = false;
			this.JournalDate.QueryCreated = false;
			this.JournalDate.Tag = null;
			this.JournalDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.Date;
			// 
			// JournalID
			// 
			this.JournalID.DefaultValue = "";
			this.JournalID.Key = "JournalID";
			this.JournalID.Prompt = null;
			this.JournalID.PromptUser = false;
			this.JournalID.QueryCreated = false;
			this.JournalID.Tag = null;
			this.JournalID.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
			// 
			// JobNumberList
			// 
			this.JobNumberList.DefaultValue = "";
			this.JobNumberList.Key = "JobNumberList";
			this.JobNumberList.Prompt = null;
			this.JobNumberList.PromptUser = false;
			this.JobNumberList.QueryCreated = false;
			this.JobNumberList.Tag = null;
			this.JobNumberList.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
			// 
			// Period
			// 
			this.Period.DefaultValue = "";
			this.Period.Key = "Period";
			this.Period.Prompt = null;
			this.Period.PromptUser = false;
			this.Period.QueryCreated = false;
			this.Period.Tag = null;
			this.Period.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
			// 
			// groupHeaderSection1
			// 
			this.groupHeaderSection1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.lvlJobNumberList});
			this.groupHeaderSection1.Height = 0.1770833F;
			this.groupHeaderSection1.Name = "groupHeaderSection1";
			this.groupHeaderSection1.Format += new System.EventHandler(this.groupHeader2_Format);
			// 
			// groupFooter2
			// 
			this.groupFooter2.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.line3,
            this.line4,
            this.txtTotalCredits,
            this.txtTotalDebits});
			this.groupFooter2.Height = 0.5F;
			this.groupFooter2.Name = "groupFooter2";
			// 
			// dsWorkshopJournalEntry2
			// 
			this.dsWorkshopJournalEntry2.DataSetName = "dsWorkshopJournalEntry";
			this.dsWorkshopJournalEntry2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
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
			// arJEReports
			// 
			this.MasterReport = false;
			this.DataMember = "dsWorkshopJournalEntry";
			this.DataSource = this.dsWorkshopJournalEntry2;
			this.PageSettings.Margins.Bottom = 0.5F;
			this.PageSettings.Margins.Left = 0.5F;
			this.PageSettings.Margins.Right = 0.5F;
			this.PageSettings.Margins.Top = 0.5F;
			this.PageSettings.PaperHeight = 11F;
			this.PageSettings.PaperWidth = 8.5F;
			this.Parameters.AddRange(new GrapeCity.ActiveReports.SectionReportModel.Parameter[] {
            this.CoName,
            this.JobNumber,
            this.JournalDate,
            this.JournalID,
            this.JobNumberList,
            this.Period,
            this.ReportFooter});
			this.PrintWidth = 7.88586F;
			this.Sections.Add(this.pageHeader);
			this.Sections.Add(this.groupHeaderSection1);
			this.Sections.Add(this.detail);
			this.Sections.Add(this.groupFooter2);
			this.Sections.Add(this.pageFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
			this.ReportStart += new System.EventHandler(this.arJEReports_ReportStart);
			((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblComment)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lvlJobNumberList)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtDebits)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCredits)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTotalDebits)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTotalCredits)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dsWorkshopJournalEntry2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();
		}
	}
}
