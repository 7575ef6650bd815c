/*
 * Lays out a landscape section report that prints one detail row per record of the dsJobHistory
 * dataset, under bold column headings with grey underlines. The constructor builds every section,
 * control and parameter through InitializeComponent. The three string parameters fill the company
 * name and report header at the page top and the footer line at the bottom. Sections print as page
 * header, group header, detail, group footer, page footer.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
using Palladium.Report.CS.Datasets.Workshop;

namespace Palladium.Report.CS.Reports.Workshop
{
    public class arJobHistoryReport : SectionReport
    {
        /// <summary>
        /// Every section and control field stays null until InitializeComponent has run, so it must
        /// come first.
        /// </summary>
        public arJobHistoryReport() : base()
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

        #region ActiveReport Designer generated code
        private PageHeader pageHeader = null;
        private Detail detail = null;
        private PageFooter pageFooter = null;
        private TextBox txtCompanyName = null;
        /// <summary>
        /// Shares top 0 and full width with txtCompanyName, but it is right-aligned, so the page
        /// count sits at the far end of the company-name line.
        /// </summary>
        private ReportInfo reportInfo1 = null;
        private Label Text2 = null;
        private ReportInfo riDateTime = null;
        /// <summary>
        /// Each parameter Key must stay equal to the name in its "=param:" data field, e.g.
        /// "=param:CoName".
        /// </summary>
        public Parameter CoName = null;
        public Parameter ReportFooter = null;
        private TextBox txtReportHeader = null;
        public Parameter ReportHeader = null;
        private TextBox textDate = null;
        private TextBox textJobNumber = null;
        private TextBox textServiceableItem = null;
        private TextBox textCustomer = null;
        private Line line2 = null;
        private Line line3 = null;
        private Line line4 = null;
        private Line line6 = null;
        private Line line7 = null;
        private TextBox txtDate = null;
        private TextBox textJob = null;
        private TextBox textItem = null;
        private TextBox textCust = null;
        /// <summary>
        /// Detail boxes read this dataset's columns by name (Date, JobNumber, Total and others), so
        /// a renamed column must be renamed in its DataField too.
        /// </summary>
        public Palladium.Report.CS.Datasets.Workshop.dsJobHistory dsJobHistory1;
        /// <summary>
        /// The group header has zero height and no controls, so it prints nothing. The group footer
        /// also has no controls; only its 0.354 in height adds blank space.
        /// </summary>
        private GroupHeader groupHeader1 = null;
        private GroupFooter groupFooter1 = null;
        private TextBox textOwner = null;
        private Line line18 = null;
        private TextBox txtOwner = null;
        private TextBox textBox1 = null;
        private TextBox textBox2 = null;
        private TextBox textBox3 = null;
        private Line line5 = null;
        private Line line1 = null;
        private TextBox textBox4 = null;
        private TextBox textBox5 = null;
        private TextBox textBox6 = null;
        private Line line8 = null;
        private TextBox textBox7 = null;
        /// <summary>
        /// The Amount column starts at 7.736 in and is 0.624 wide, so it ends at 8.36 in. That
        /// matches the right edge of the full-width header boxes (0.042 + 8.318).
        /// </summary>
        private TextBox textBox8 = null;

        /// <summary>
        /// Each column's heading, underline and detail box share one Left and Width, e.g. Date at
        /// 1.135 in and 0.657 wide, so moving a column means changing all three.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arJobHistoryReport));
            this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
            this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.txtReportHeader = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textDate = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textJobNumber = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textCustomer = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.line5 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line1 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line2 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line3 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line4 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line6 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line7 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.textOwner = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.line18 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.textBox1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox2 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox3 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textServiceableItem = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
            this.txtDate = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textJob = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textItem = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textCust = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtOwner = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox4 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox5 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox6 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
            this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportHeader = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.dsJobHistory1 = new Palladium.Report.CS.Datasets.Workshop.dsJobHistory();
            this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.line8 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.textBox7 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox8 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textJobNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textCustomer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textOwner)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textServiceableItem)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textJob)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textItem)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textCust)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOwner)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsJobHistory1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox8)).BeginInit();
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
            this.textCustomer,
            this.line5,
            this.line1,
            this.line2,
            this.line3,
            this.line4,
            this.line6,
            this.line7,
            this.textOwner,
            this.line18,
            this.textBox1,
            this.textBox2,
            this.textBox3,
            this.textServiceableItem,
            this.line8,
            this.textBox7});
            this.pageHeader.Height = 1.03125F;
            this.pageHeader.Name = "pageHeader";
            // 
            // txtCompanyName
            // 
            this.txtCompanyName.CanGrow = false;
            this.txtCompanyName.DataField = "=param:CoName";
            this.txtCompanyName.DistinctField = "";
            this.txtCompanyName.Height = 0.24F;
            this.txtCompanyName.Left = 0.042F;
            this.txtCompanyName.Name = "txtCompanyName";
            this.txtCompanyName.Style = "background-color: White; color: Black; font-size: 14.25pt; font-weight: bold; dd" +
                "o-char-set: 0";
            this.txtCompanyName.SummaryGroup = "";
            this.txtCompanyName.Text = "Company Name";
            this.txtCompanyName.Top = 0F;
            this.txtCompanyName.Width = 8.318001F;
            // 
            // reportInfo1
            // 
            this.reportInfo1.FormatString = "Page {PageNumber} of {PageCount}";
            this.reportInfo1.Height = 0.2F;
            this.reportInfo1.Left = 0.04200006F;
            this.reportInfo1.Name = "reportInfo1";
            this.reportInfo1.Style = "color: Black; font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.reportInfo1.SummaryGroup = "";
            this.reportInfo1.Top = 0F;
            this.reportInfo1.Width = 8.318001F;
            // 
            // txtReportHeader
            // 
            this.txtReportHeader.DataField = "=param:ReportHeader";
            this.txtReportHeader.DistinctField = "";
            this.txtReportHeader.Height = 0.153F;
            this.txtReportHeader.Left = 0.042F;
            this.txtReportHeader.Name = "txtReportHeader";
            this.txtReportHeader.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-" +
                "char-set: 186";
            this.txtReportHeader.SummaryGroup = "";
            this.txtReportHeader.Text = "ReportHeader";
            this.txtReportHeader.Top = 0.24F;
            this.txtReportHeader.Width = 8.318001F;
            // 
            // textDate
            // 
            this.textDate.Height = 0.15F;
            this.textDate.Left = 1.135F;
            this.textDate.MultiLine = false;
            this.textDate.Name = "textDate";
            this.textDate.OutputFormat = resources.GetString("textDate.OutputFormat");
            this.textDate.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justif" +
                "y: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textDate.SummaryGroup = "";
            this.textDate.Text = "Date";
            this.textDate.Top = 0.795F;
            this.textDate.Width = 0.6569999F;
            // 
            // textJobNumber
            // 
            this.textJobNumber.Height = 0.15F;
            this.textJobNumber.Left = 1.842F;
            this.textJobNumber.MultiLine = false;
            this.textJobNumber.Name = "textJobNumber";
            this.textJobNumber.OutputFormat = resources.GetString("textJobNumber.OutputFormat");
            this.textJobNumber.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
                "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textJobNumber.SummaryGroup = "";
            this.textJobNumber.Text = "Job Number";
            this.textJobNumber.Top = 0.795F;
            this.textJobNumber.Width = 0.9120001F;
            // 
            // textCustomer
            // 
            this.textCustomer.Height = 0.15F;
            this.textCustomer.Left = 5.580001F;
            this.textCustomer.MultiLine = false;
            this.textCustomer.Name = "textCustomer";
            this.textCustomer.OutputFormat = resources.GetString("textCustomer.OutputFormat");
            this.textCustomer.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
                "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textCustomer.SummaryGroup = "";
            this.textCustomer.Text = "Customer";
            this.textCustomer.Top = 0.795F;
            this.textCustomer.Width = 0.9879996F;
            // 
            // line5
            // 
            this.line5.Height = 5.960464E-08F;
            this.line5.Left = 0.042F;
            this.line5.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line5.LineWeight = 2F;
            this.line5.Name = "line5";
            this.line5.Top = 0.9450001F;
            this.line5.Width = 1.063F;
            this.line5.X1 = 0.042F;
            this.line5.X2 = 1.105F;
            this.line5.Y1 = 0.9450001F;
            this.line5.Y2 = 0.9450001F;
            // 
            // line1
            // 
            this.line1.Height = 0F;
            this.line1.Left = 1.135F;
            this.line1.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line1.LineWeight = 2F;
            this.line1.Name = "line1";
            this.line1.Top = 0.9450001F;
            this.line1.Width = 0.6570001F;
            this.line1.X1 = 1.135F;
            this.line1.X2 = 1.792F;
            this.line1.Y1 = 0.9450001F;
            this.line1.Y2 = 0.9450001F;
            // 
            // line2
            // 
            this.line2.Height = 0F;
            this.line2.Left = 1.842F;
            this.line2.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line2.LineWeight = 2F;
            this.line2.Name = "line2";
            this.line2.Top = 0.9450001F;
            this.line2.Width = 0.9120001F;
            this.line2.X1 = 1.842F;
            this.line2.X2 = 2.754F;
            this.line2.Y1 = 0.9450001F;
            this.line2.Y2 = 0.9450001F;
            // 
            // line3
            // 
            this.line3.Height = 5.960464E-08F;
            this.line3.Left = 2.81F;
            this.line3.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line3.LineWeight = 2F;
            this.line3.Name = "line3";
            this.line3.Top = 0.9450001F;
            this.line3.Width = 0.7930002F;
            this.line3.X1 = 2.81F;
            this.line3.X2 = 3.603001F;
            this.line3.Y1 = 0.9450001F;
            this.line3.Y2 = 0.9450001F;
            // 
            // line4
            // 
            this.line4.Height = 1.192093E-07F;
            this.line4.Left = 4.633F;
            this.line4.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line4.LineWeight = 2F;
            this.line4.Name = "line4";
            this.line4.Top = 0.945F;
            this.line4.Width = 0.8970003F;
            this.line4.X1 = 4.633F;
            this.line4.X2 = 5.530001F;
            this.line4.Y1 = 0.9450001F;
            this.line4.Y2 = 0.945F;
            // 
            // line6
            // 
            this.line6.Height = 5.960464E-08F;
            this.line6.Left = 5.580001F;
            this.line6.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line6.LineWeight = 2F;
            this.line6.Name = "line6";
            this.line6.Top = 0.9450001F;
            this.line6.Width = 0.9879994F;
            this.line6.X1 = 5.580001F;
            this.line6.X2 = 6.568F;
            this.line6.Y1 = 0.9450001F;
            this.line6.Y2 = 0.9450001F;
            // 
            // line7
            // 
            this.line7.Height = 0F;
            this.line7.Left = 6.608F;
            this.line7.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line7.LineWeight = 2F;
            this.line7.Name = "line7";
            this.line7.Top = 0.9450001F;
            this.line7.Width = 1.093F;
            this.line7.X1 = 6.608F;
            this.line7.X2 = 7.701F;
            this.line7.Y1 = 0.9450001F;
            this.line7.Y2 = 0.9450001F;
            // 
            // textOwner
            // 
            this.textOwner.Height = 0.15F;
            this.textOwner.Left = 6.608F;
            this.textOwner.MultiLine = false;
            this.textOwner.Name = "textOwner";
            this.textOwner.OutputFormat = resources.GetString("textOwner.OutputFormat");
            this.textOwner.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
                "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textOwner.SummaryGroup = "";
            this.textOwner.Text = "Owner";
            this.textOwner.Top = 0.795F;
            this.textOwner.Width = 1.093F;
            // 
            // line18
            // 
            this.line18.Height = 0F;
            this.line18.Left = 3.633001F;
            this.line18.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line18.LineWeight = 2F;
            this.line18.Name = "line18";
            this.line18.Top = 0.9450001F;
            this.line18.Width = 0.9379992F;
            this.line18.X1 = 3.633001F;
            this.line18.X2 = 4.571F;
            this.line18.Y1 = 0.9450001F;
            this.line18.Y2 = 0.9450001F;
            // 
            // textBox1
            // 
            this.textBox1.Height = 0.15F;
            this.textBox1.Left = 4.633F;
            this.textBox1.MultiLine = false;
            this.textBox1.Name = "textBox1";
            this.textBox1.OutputFormat = resources.GetString("textBox1.OutputFormat");
            this.textBox1.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
                "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textBox1.SummaryGroup = "";
            this.textBox1.Text = "Additional Info";
            this.textBox1.Top = 0.795F;
            this.textBox1.Width = 0.8970003F;
            // 
            // textBox2
            // 
            this.textBox2.Height = 0.15F;
            this.textBox2.Left = 3.633001F;
            this.textBox2.MultiLine = false;
            this.textBox2.Name = "textBox2";
            this.textBox2.OutputFormat = resources.GetString("textBox2.OutputFormat");
            this.textBox2.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
                "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textBox2.SummaryGroup = "";
            this.textBox2.Text = "Reference";
            this.textBox2.Top = 0.795F;
            this.textBox2.Width = 0.9379998F;
            // 
            // textBox3
            // 
            this.textBox3.Height = 0.15F;
            this.textBox3.Left = 2.81F;
            this.textBox3.MultiLine = false;
            this.textBox3.Name = "textBox3";
            this.textBox3.OutputFormat = resources.GetString("textBox3.OutputFormat");
            this.textBox3.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
                "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textBox3.SummaryGroup = "";
            this.textBox3.Text = "Job Template";
            this.textBox3.Top = 0.795F;
            this.textBox3.Width = 0.7930002F;
            // 
            // textServiceableItem
            // 
            this.textServiceableItem.Height = 0.15F;
            this.textServiceableItem.Left = 0.042F;
            this.textServiceableItem.MultiLine = false;
            this.textServiceableItem.Name = "textServiceableItem";
            this.textServiceableItem.OutputFormat = resources.GetString("textServiceableItem.OutputFormat");
            this.textServiceableItem.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
                "fy: auto; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.textServiceableItem.SummaryGroup = "";
            this.textServiceableItem.Text = "Serviceable Item";
            this.textServiceableItem.Top = 0.795F;
            this.textServiceableItem.Width = 1.063F;
            // 
            // detail
            // 
            this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtDate,
            this.textJob,
            this.textItem,
            this.textCust,
            this.txtOwner,
            this.textBox4,
            this.textBox5,
            this.textBox6,
            this.textBox8});
            this.detail.Height = 0.2416666F;
            this.detail.Name = "detail";
            // 
            // txtDate
            // 
            this.txtDate.DataField = "Date";
            this.txtDate.Height = 0.15F;
            this.txtDate.Left = 1.135F;
            this.txtDate.Name = "txtDate";
            this.txtDate.OutputFormat = resources.GetString("txtDate.OutputFormat");
            this.txtDate.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
                "ode: inherit";
            this.txtDate.SummaryGroup = "";
            this.txtDate.Text = "txtDate";
            this.txtDate.Top = 0.04F;
            this.txtDate.Width = 0.6569999F;
            // 
            // textJob
            // 
            this.textJob.DataField = "JobNumber";
            this.textJob.Height = 0.15F;
            this.textJob.Left = 1.842F;
            this.textJob.Name = "textJob";
            this.textJob.OutputFormat = resources.GetString("textJob.OutputFormat");
            this.textJob.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
                "mode: inherit";
            this.textJob.SummaryGroup = "";
            this.textJob.Text = "txtJobNumber";
            this.textJob.Top = 0.04F;
            this.textJob.Width = 0.9120002F;
            // 
            // textItem
            // 
            this.textItem.DataField = "ServiceableItemCode";
            this.textItem.Height = 0.15F;
            this.textItem.Left = 0.042F;
            this.textItem.Name = "textItem";
            this.textItem.OutputFormat = resources.GetString("textItem.OutputFormat");
            this.textItem.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
                "mode: inherit";
            this.textItem.SummaryGroup = "";
            this.textItem.Text = "txtServiceableItem";
            this.textItem.Top = 0.04F;
            this.textItem.Width = 1.063F;
            // 
            // textCust
            // 
            this.textCust.DataField = "Customer";
            this.textCust.Height = 0.15F;
            this.textCust.Left = 5.58F;
            this.textCust.Name = "textCust";
            this.textCust.OutputFormat = resources.GetString("textCust.OutputFormat");
            this.textCust.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
                "mode: inherit";
            this.textCust.SummaryGroup = "";
            this.textCust.Text = "txtCustomer";
            this.textCust.Top = 0.04000001F;
            this.textCust.Width = 0.9880002F;
            // 
            // txtOwner
            // 
            this.txtOwner.DataField = "Owner";
            this.txtOwner.Height = 0.15F;
            this.txtOwner.Left = 6.608F;
            this.txtOwner.Name = "txtOwner";
            this.txtOwner.OutputFormat = resources.GetString("txtOwner.OutputFormat");
            this.txtOwner.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
                "mode: inherit";
            this.txtOwner.SummaryGroup = "";
            this.txtOwner.Text = "txtOwner";
            this.txtOwner.Top = 0.04F;
            this.txtOwner.Width = 1.093F;
            // 
            // textBox4
            // 
            this.textBox4.DataField = "Reference";
            this.textBox4.Height = 0.15F;
            this.textBox4.Left = 3.633001F;
            this.textBox4.Name = "textBox4";
            this.textBox4.OutputFormat = resources.GetString("textBox4.OutputFormat");
            this.textBox4.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
                "mode: inherit";
            this.textBox4.SummaryGroup = "";
            this.textBox4.Text = "txtReference";
            this.textBox4.Top = 0.04000001F;
            this.textBox4.Width = 0.9380003F;
            // 
            // textBox5
            // 
            this.textBox5.DataField = "AddInfo";
            this.textBox5.Height = 0.15F;
            this.textBox5.Left = 4.633F;
            this.textBox5.Name = "textBox5";
            this.textBox5.OutputFormat = resources.GetString("textBox5.OutputFormat");
            this.textBox5.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
                "mode: inherit";
            this.textBox5.SummaryGroup = "";
            this.textBox5.Text = "txtAddInfo";
            this.textBox5.Top = 0.04000001F;
            this.textBox5.Width = 0.8970004F;
            // 
            // textBox6
            // 
            this.textBox6.DataField = "JobTemplateCode";
            this.textBox6.Height = 0.15F;
            this.textBox6.Left = 2.81F;
            this.textBox6.Name = "textBox6";
            this.textBox6.OutputFormat = resources.GetString("textBox6.OutputFormat");
            this.textBox6.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
                "mode: inherit";
            this.textBox6.SummaryGroup = "";
            this.textBox6.Text = "txtJobTemplate";
            this.textBox6.Top = 0.04F;
            this.textBox6.Width = 0.7930001F;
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
            this.Text2.Left = 0.04199982F;
            this.Text2.Name = "Text2";
            this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" +
                "t-align: right; ddo-char-set: 186";
            this.Text2.Text = "Footer";
            this.Text2.Top = 0.09200001F;
            this.Text2.Width = 8.318001F;
            // 
            // riDateTime
            // 
            this.riDateTime.FormatString = "Printed On : {RunDateTime}";
            this.riDateTime.Height = 0.158F;
            this.riDateTime.Left = 0.042F;
            this.riDateTime.Name = "riDateTime";
            this.riDateTime.Style = "color: Black; font-size: 8pt; text-align: left; ddo-char-set: 186";
            this.riDateTime.SummaryGroup = "";
            this.riDateTime.Top = 0.09200001F;
            this.riDateTime.Width = 8.318001F;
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
            // dsJobHistory1
            // 
            this.dsJobHistory1.DataSetName = "dsJobHistory";
            this.dsJobHistory1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // groupHeader1
            // 
            this.groupHeader1.Height = 0F;
            this.groupHeader1.Name = "groupHeader1";
            // 
            // groupFooter1
            // 
            this.groupFooter1.Height = 0.3541667F;
            this.groupFooter1.Name = "groupFooter1";
            // 
            // line8
            // 
            this.line8.Height = 0F;
            this.line8.Left = 7.736001F;
            this.line8.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line8.LineWeight = 2F;
            this.line8.Name = "line8";
            this.line8.Top = 0.9450001F;
            this.line8.Width = 0.6240001F;
            this.line8.X1 = 7.736001F;
            this.line8.X2 = 8.360001F;
            this.line8.Y1 = 0.9450001F;
            this.line8.Y2 = 0.9450001F;
            // 
            // textBox7
            // 
            this.textBox7.Height = 0.15F;
            this.textBox7.Left = 7.736001F;
            this.textBox7.MultiLine = false;
            this.textBox7.Name = "textBox7";
            this.textBox7.OutputFormat = resources.GetString("textBox7.OutputFormat");
            this.textBox7.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: right; text-just" +
                "ify: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textBox7.SummaryGroup = "";
            this.textBox7.Text = "Amount";
            this.textBox7.Top = 0.795F;
            this.textBox7.Width = 0.6240001F;
            // 
            // textBox8
            // 
            this.textBox8.DataField = "Total";
            this.textBox8.Height = 0.15F;
            this.textBox8.Left = 7.736001F;
            this.textBox8.Name = "textBox8";
            this.textBox8.OutputFormat = resources.GetString("textBox8.OutputFormat");
            this.textBox8.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-" +
                "set: 186; ddo-wrap-mode: inherit";
            this.textBox8.SummaryGroup = "";
            this.textBox8.Text = "txtAmount";
            this.textBox8.Top = 0.03999999F;
            this.textBox8.Width = 0.6240001F;
            // 
            // arJobHistoryReport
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
            this.CoName,
            this.ReportFooter,
            this.ReportHeader});
            this.PrintWidth = 8.397918F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.groupHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.groupFooter1);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: no" +
                        "rmal; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style" +
                        ": italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textJobNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textCustomer)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textOwner)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textServiceableItem)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textJob)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textItem)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textCust)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOwner)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsJobHistory1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion
    }
}
