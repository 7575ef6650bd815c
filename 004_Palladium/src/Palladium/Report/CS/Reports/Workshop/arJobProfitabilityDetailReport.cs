/*
 * Lays out an ActiveReports section report of job profitability rows taken from the
 * dsJobProfitability dataset. Rows are grouped by JobNumber, and each job gets subtotals for
 * revenue, cost and profit; a grand total follows at the end. Margin percentages in the footers
 * are not summed from the rows. Each footer's Format handler works them out from the summed cost
 * and revenue just before that footer renders. The CoName, ReportHeader and ReportFooter
 * parameters supply the page header and footer text.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;

namespace Palladium.Report.CS.Reports.Workshop
{
    /// <summary>
    /// Summary description for arJobProfitabilityDetailReport.
    /// </summary>
    public class arJobProfitabilityDetailReport : GrapeCity.ActiveReports.SectionReport
    {
        public arJobProfitabilityDetailReport()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
        }

        /// <summary>
        /// Uses the per-job subtotals as the footer renders. For example, revenue 200 and cost 150
        /// gives (1 - 150/200) * 100 = 25. Zero revenue shows 0, because dividing a decimal by zero
        /// would throw.
        /// </summary>
        private void groupFooter2_Format(object sender, EventArgs e)
        {
            if (System.Convert.ToDecimal(this.totalRevenue.Value) != 0)
            {
                this.totalMarginPer.Value = (1 - System.Convert.ToDecimal(this.totalCost.Value) / System.Convert.ToDecimal(this.totalRevenue.Value)) * 100;
            }
            else
            {
                this.totalMarginPer.Value = 0;
            }
        }

        /// <summary>
        /// Works the same way as the job footer, but uses the grand totals, which run over every
        /// row in the report.
        /// </summary>
        private void groupFooter1_Format(object sender, EventArgs e)
        {
            if (System.Convert.ToDecimal(this.grandTotalRevenue.Value) != 0)
            {
                this.grandTotalMarginPer.Value = (1 - System.Convert.ToDecimal(this.grandTotalCost.Value) / System.Convert.ToDecimal(this.grandTotalRevenue.Value)) * 100;
            }
            else
            {
                this.grandTotalMarginPer.Value = 0;
            }
        }

        /// <summary>
        /// Copies the current job number from the group header into the revenue cell's hyperlink.
        /// The link is cleared explicitly so a row with no job number does not keep a link set for
        /// an earlier row.
        /// </summary>
        private void Section1_Format(object sender, EventArgs e)
        {
            if (!String.IsNullOrEmpty(this.textJob.Value.ToString()))
            {
                itemRevenue.HyperLink = this.textJob.Value.ToString();
            }
            else
            {
                itemRevenue.HyperLink = null;
            }
        }

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        #region ActiveReports Designer generated code



        private PageHeader pageHeader = null;
        private Detail Section1 = null;
        private PageFooter pageFooter = null;
        private TextBox txtCompanyName;
        private ReportInfo reportInfo1;
        private TextBox txtReportHeader;
        private Label quantity;
        private Label label1;
        private Label label2;
        private Label label3;
        private Label label4;
        private Label label5;
        private TextBox textQuantity;
        private TextBox textNumber;
        private TextBox itemRevenue;
        private TextBox itemCost;
        private TextBox itemProfit;
        private TextBox itemMarginPer;
        private TextBox textBox6;
        private ReportInfo riDateTime;
        private Label Text2;
        /// <summary>
        /// These public parameters are read through "=param:" data fields in the page header and
        /// footer.
        /// </summary>
        public Parameter ReportHeader;
        public Parameter ReportFooter;
        public Parameter CoName;
        private GroupHeader groupHeader1;
        private GroupFooter groupFooter1;
        private TextBox grandTotalRevenue;
        private TextBox grandTotalCost;
        private TextBox grandTotalProfit;
        /// <summary>
        /// This control has no DataField, so groupFooter1_Format is the only thing that sets its
        /// value.
        /// </summary>
        private TextBox grandTotalMarginPer;
        private GroupHeader groupHeader2;
        private TextBox txtDate;
        private TextBox textJob;
        private TextBox textCust;
        private GroupFooter groupFooter2;
        private TextBox totalRevenue;
        private TextBox totalCost;
        private TextBox totalProfit;
        /// <summary>
        /// This control has no DataField or summary, so groupFooter2_Format is the only thing that
        /// sets its value.
        /// </summary>
        private TextBox totalMarginPer;
        private Line line3;
        private Line line2;
        private Line line1;
        private Line line4;
        private TextBox textBox1;
        private TextBox textBox2;
        public Palladium.Report.CS.Datasets.Workshop.dsJobProfitability dsJobProfitability1;
        private TextBox txtOwner;
        /// <summary>
        /// The order of Sections.Add defines how the groups nest. groupHeader1 has zero height and
        /// no DataField, so it wraps the whole report, and groupHeader2 breaks on JobNumber.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arJobProfitabilityDetailReport));
            this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
            this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.txtReportHeader = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.quantity = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label3 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label4 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label5 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Section1 = new GrapeCity.ActiveReports.SectionReportModel.Detail();
            this.textQuantity = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textNumber = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.itemRevenue = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.itemCost = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.itemProfit = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.itemMarginPer = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox6 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
            this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.ReportHeader = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.grandTotalRevenue = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.grandTotalCost = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.grandTotalProfit = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.grandTotalMarginPer = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox2 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.groupHeader2 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.txtDate = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textJob = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textCust = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtOwner = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.groupFooter2 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.totalRevenue = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.totalCost = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.totalProfit = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.totalMarginPer = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.line3 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line2 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line1 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line4 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.textBox1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.dsJobProfitability1 = new Palladium.Report.CS.Datasets.Workshop.dsJobProfitability();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.quantity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textQuantity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemRevenue)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemCost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemProfit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemMarginPer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grandTotalRevenue)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grandTotalCost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grandTotalProfit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grandTotalMarginPer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textJob)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textCust)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOwner)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.totalRevenue)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.totalCost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.totalProfit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.totalMarginPer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsJobProfitability1)).BeginInit();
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
            this.reportInfo1.Left = 6.344F;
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
            this.txtReportHeader.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-" +
    "char-set: 186";
            this.txtReportHeader.SummaryGroup = "";
            this.txtReportHeader.Text = "ReportHeader";
            this.txtReportHeader.Top = 0.24F;
            this.txtReportHeader.Width = 4.49F;
            // 
            // quantity
            // 
            this.quantity.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.quantity.Height = 0.15F;
            this.quantity.HyperLink = null;
            this.quantity.Left = 2F;
            this.quantity.Name = "quantity";
            this.quantity.Style = "font-size: 8pt; font-weight: bold; text-align: right";
            this.quantity.Text = "Quantity";
            this.quantity.Top = 0.2F;
            this.quantity.Width = 0.989F;
            // 
            // label1
            // 
            this.label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label1.Height = 0.15F;
            this.label1.HyperLink = null;
            this.label1.Left = 3.047F;
            this.label1.Name = "label1";
            this.label1.Style = "font-size: 8pt; font-weight: bold; text-align: left";
            this.label1.Text = "Number";
            this.label1.Top = 0.2F;
            this.label1.Width = 1.905F;
            // 
            // label2
            // 
            this.label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label2.Height = 0.15F;
            this.label2.HyperLink = null;
            this.label2.Left = 5.005F;
            this.label2.Name = "label2";
            this.label2.Style = "font-size: 8pt; font-weight: bold; text-align: right";
            this.label2.Text = "Revenue";
            this.label2.Top = 0.2F;
            this.label2.Width = 0.8220005F;
            // 
            // label3
            // 
            this.label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label3.Height = 0.15F;
            this.label3.HyperLink = null;
            this.label3.Left = 5.86F;
            this.label3.Name = "label3";
            this.label3.Style = "font-size: 8pt; font-weight: bold; text-align: right";
            this.label3.Text = "Cost";
            this.label3.Top = 0.2F;
            this.label3.Width = 0.7340002F;
            // 
            // label4
            // 
            this.label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label4.Height = 0.15F;
            this.label4.HyperLink = null;
            this.label4.Left = 6.643F;
            this.label4.Name = "label4";
            this.label4.Style = "font-size: 8pt; font-weight: bold; text-align: right";
            this.label4.Text = "Profit";
            this.label4.Top = 0.2F;
            this.label4.Width = 0.734F;
            // 
            // label5
            // 
            this.label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label5.Height = 0.15F;
            this.label5.HyperLink = null;
            this.label5.Left = 7.435F;
            this.label5.Name = "label5";
            this.label5.Style = "font-size: 8pt; font-weight: bold; text-align: right";
            this.label5.Text = "Margin %";
            this.label5.Top = 0.2F;
            this.label5.Width = 0.734F;
            // 
            // Section1
            // 
            this.Section1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.textQuantity,
            this.textNumber,
            this.itemRevenue,
            this.itemCost,
            this.itemProfit,
            this.itemMarginPer,
            this.textBox6});
            this.Section1.Height = 0.2083335F;
            this.Section1.KeepTogether = true;
            this.Section1.Name = "Section1";
            this.Section1.Format += new System.EventHandler(this.Section1_Format);
            // 
            // textQuantity
            // 
            this.textQuantity.DataField = "Qty";
            this.textQuantity.Height = 0.15F;
            this.textQuantity.Left = 2F;
            this.textQuantity.Name = "textQuantity";
            this.textQuantity.OutputFormat = resources.GetString("textQuantity.OutputFormat");
            this.textQuantity.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
            this.textQuantity.SummaryGroup = "";
            this.textQuantity.Text = "txtQuantity";
            this.textQuantity.Top = 0F;
            this.textQuantity.Width = 0.9889998F;
            // 
            // textNumber
            // 
            this.textNumber.DataField = "PartNumber";
            this.textNumber.Height = 0.15F;
            this.textNumber.Left = 3.047F;
            this.textNumber.Name = "textNumber";
            this.textNumber.OutputFormat = resources.GetString("textNumber.OutputFormat");
            this.textNumber.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
            this.textNumber.SummaryGroup = "";
            this.textNumber.Text = "txtNumber";
            this.textNumber.Top = 1.490116E-08F;
            this.textNumber.Width = 1.905F;
            // 
            // itemRevenue
            // 
            this.itemRevenue.DataField = "Revenue";
            this.itemRevenue.DistinctField = "";
            this.itemRevenue.Height = 0.15F;
            this.itemRevenue.Left = 4.996F;
            this.itemRevenue.Name = "itemRevenue";
            this.itemRevenue.OutputFormat = resources.GetString("itemRevenue.OutputFormat");
            this.itemRevenue.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: underline; whit" +
    "e-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.itemRevenue.SummaryGroup = "";
            this.itemRevenue.Text = "itemRevenue";
            this.itemRevenue.Top = 0F;
            this.itemRevenue.Width = 0.822F;
            // 
            // itemCost
            // 
            this.itemCost.DataField = "Cost";
            this.itemCost.DistinctField = "";
            this.itemCost.Height = 0.15F;
            this.itemCost.Left = 5.86F;
            this.itemCost.Name = "itemCost";
            this.itemCost.OutputFormat = resources.GetString("itemCost.OutputFormat");
            this.itemCost.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
            this.itemCost.SummaryGroup = "";
            this.itemCost.Text = "itemCost";
            this.itemCost.Top = 0F;
            this.itemCost.Width = 0.7340002F;
            // 
            // itemProfit
            // 
            this.itemProfit.DataField = "Profit";
            this.itemProfit.DistinctField = "";
            this.itemProfit.Height = 0.15F;
            this.itemProfit.Left = 6.643F;
            this.itemProfit.Name = "itemProfit";
            this.itemProfit.OutputFormat = resources.GetString("itemProfit.OutputFormat");
            this.itemProfit.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
            this.itemProfit.SummaryGroup = "";
            this.itemProfit.Text = "itemProfit";
            this.itemProfit.Top = 0F;
            this.itemProfit.Width = 0.734F;
            // 
            // itemMarginPer
            // 
            this.itemMarginPer.DataField = "ProfitPercentage";
            this.itemMarginPer.DistinctField = "";
            this.itemMarginPer.Height = 0.15F;
            this.itemMarginPer.Left = 7.435F;
            this.itemMarginPer.Name = "itemMarginPer";
            this.itemMarginPer.OutputFormat = resources.GetString("itemMarginPer.OutputFormat");
            this.itemMarginPer.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-" +
    "set: 186; ddo-wrap-mode: inherit";
            this.itemMarginPer.SummaryGroup = "";
            this.itemMarginPer.Text = "itemMarginPer";
            this.itemMarginPer.Top = 0F;
            this.itemMarginPer.Width = 0.734F;
            // 
            // textBox6
            // 
            this.textBox6.Height = 0.15F;
            this.textBox6.Left = 8.197001F;
            this.textBox6.Name = "textBox6";
            this.textBox6.OutputFormat = resources.GetString("textBox6.OutputFormat");
            this.textBox6.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
            this.textBox6.SummaryGroup = "";
            this.textBox6.Text = "%";
            this.textBox6.Top = 1.490116E-08F;
            this.textBox6.Width = 0.125999F;
            // 
            // pageFooter
            // 
            this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.riDateTime,
            this.Text2});
            this.pageFooter.Height = 0.1875F;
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
            this.Text2.Left = 4.503F;
            this.Text2.Name = "Text2";
            this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" +
    "t-align: right; ddo-char-set: 186";
            this.Text2.Text = "Footer";
            this.Text2.Top = 0.034F;
            this.Text2.Width = 3.851F;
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
            this.groupFooter1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.grandTotalRevenue,
            this.grandTotalCost,
            this.grandTotalProfit,
            this.grandTotalMarginPer,
            this.textBox2});
            this.groupFooter1.Height = 0.3020833F;
            this.groupFooter1.Name = "groupFooter1";
            this.groupFooter1.Format += new System.EventHandler(this.groupFooter1_Format);
            // 
            // grandTotalRevenue
            // 
            this.grandTotalRevenue.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
            this.grandTotalRevenue.DataField = "Revenue";
            this.grandTotalRevenue.DistinctField = "";
            this.grandTotalRevenue.Height = 0.15F;
            this.grandTotalRevenue.Left = 4.996F;
            this.grandTotalRevenue.Name = "grandTotalRevenue";
            this.grandTotalRevenue.OutputFormat = resources.GetString("grandTotalRevenue.OutputFormat");
            this.grandTotalRevenue.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-" +
    "decoration: none; text-justify: distribute-all-lines; white-space: inherit; dd" +
    "o-wrap-mode: inherit";
            this.grandTotalRevenue.SummaryGroup = "Section1";
            this.grandTotalRevenue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.grandTotalRevenue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.grandTotalRevenue.Text = "Sum ({Revenue})";
            this.grandTotalRevenue.Top = 0.1F;
            this.grandTotalRevenue.Width = 0.8309998F;
            // 
            // grandTotalCost
            // 
            this.grandTotalCost.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
            this.grandTotalCost.DataField = "Cost";
            this.grandTotalCost.DistinctField = "";
            this.grandTotalCost.Height = 0.15F;
            this.grandTotalCost.Left = 5.851F;
            this.grandTotalCost.Name = "grandTotalCost";
            this.grandTotalCost.OutputFormat = resources.GetString("grandTotalCost.OutputFormat");
            this.grandTotalCost.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-" +
    "decoration: none; text-justify: distribute-all-lines; white-space: inherit; dd" +
    "o-wrap-mode: inherit";
            this.grandTotalCost.SummaryGroup = "Section1";
            this.grandTotalCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.grandTotalCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.grandTotalCost.Text = "Sum ({Cost})";
            this.grandTotalCost.Top = 0.1F;
            this.grandTotalCost.Width = 0.7340004F;
            // 
            // grandTotalProfit
            // 
            this.grandTotalProfit.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
            this.grandTotalProfit.DataField = "Profit";
            this.grandTotalProfit.DistinctField = "";
            this.grandTotalProfit.Height = 0.15F;
            this.grandTotalProfit.Left = 6.634F;
            this.grandTotalProfit.Name = "grandTotalProfit";
            this.grandTotalProfit.OutputFormat = resources.GetString("grandTotalProfit.OutputFormat");
            this.grandTotalProfit.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-" +
    "decoration: none; text-justify: distribute-all-lines; white-space: inherit; dd" +
    "o-wrap-mode: inherit";
            this.grandTotalProfit.SummaryGroup = "Section1";
            this.grandTotalProfit.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.grandTotalProfit.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.grandTotalProfit.Text = "Sum ({Profit})";
            this.grandTotalProfit.Top = 0.1F;
            this.grandTotalProfit.Width = 0.7340004F;
            // 
            // grandTotalMarginPer
            // 
            this.grandTotalMarginPer.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
            this.grandTotalMarginPer.DistinctField = "";
            this.grandTotalMarginPer.Height = 0.15F;
            this.grandTotalMarginPer.Left = 7.417F;
            this.grandTotalMarginPer.Name = "grandTotalMarginPer";
            this.grandTotalMarginPer.OutputFormat = resources.GetString("grandTotalMarginPer.OutputFormat");
            this.grandTotalMarginPer.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-" +
    "decoration: none; text-justify: distribute-all-lines; white-space: inherit; dd" +
    "o-wrap-mode: inherit";
            this.grandTotalMarginPer.Text = "Sum ({MarginPer})";
            this.grandTotalMarginPer.Top = 0.1F;
            this.grandTotalMarginPer.Width = 0.7339999F;
            // 
            // textBox2
            // 
            this.textBox2.Height = 0.15F;
            this.textBox2.Left = 8.197001F;
            this.textBox2.Name = "textBox2";
            this.textBox2.OutputFormat = resources.GetString("textBox2.OutputFormat");
            this.textBox2.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
            this.textBox2.SummaryGroup = "";
            this.textBox2.Text = "%";
            this.textBox2.Top = 0.1F;
            this.textBox2.Width = 0.125999F;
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
            this.label3,
            this.label4,
            this.label5});
            this.groupHeader2.DataField = "JobNumber";
            this.groupHeader2.Height = 0.3829167F;
            this.groupHeader2.KeepTogether = true;
            this.groupHeader2.Name = "groupHeader2";
            // 
            // txtDate
            // 
            this.txtDate.DataField = "Date";
            this.txtDate.Height = 0.15F;
            this.txtDate.Left = 0F;
            this.txtDate.Name = "txtDate";
            this.txtDate.OutputFormat = resources.GetString("txtDate.OutputFormat");
            this.txtDate.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
    "ode: inherit";
            this.txtDate.SummaryGroup = "";
            this.txtDate.Text = "txtDate";
            this.txtDate.Top = 0F;
            this.txtDate.Width = 0.761F;
            // 
            // textJob
            // 
            this.textJob.DataField = "JobNumber";
            this.textJob.Height = 0.15F;
            this.textJob.Left = 0.869F;
            this.textJob.Name = "textJob";
            this.textJob.OutputFormat = resources.GetString("textJob.OutputFormat");
            this.textJob.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
    "ode: inherit";
            this.textJob.SummaryGroup = "";
            this.textJob.Text = "txtJobNumber";
            this.textJob.Top = 0F;
            this.textJob.Width = 1.034F;
            // 
            // textCust
            // 
            this.textCust.DataField = "Customer";
            this.textCust.Height = 0.15F;
            this.textCust.Left = 2F;
            this.textCust.Name = "textCust";
            this.textCust.OutputFormat = resources.GetString("textCust.OutputFormat");
            this.textCust.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
    "ode: inherit";
            this.textCust.SummaryGroup = "";
            this.textCust.Text = "txtCustomer";
            this.textCust.Top = 0.01F;
            this.textCust.Width = 3F;
            // 
            // txtOwner
            // 
            this.txtOwner.DataField = "Owner";
            this.txtOwner.Height = 0.15F;
            this.txtOwner.Left = 5.169F;
            this.txtOwner.Name = "txtOwner";
            this.txtOwner.OutputFormat = resources.GetString("txtOwner.OutputFormat");
            this.txtOwner.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-m" +
    "ode: inherit";
            this.txtOwner.SummaryGroup = "";
            this.txtOwner.Text = "txtOwner";
            this.txtOwner.Top = 0.01F;
            this.txtOwner.Width = 3F;
            // 
            // groupFooter2
            // 
            this.groupFooter2.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.totalRevenue,
            this.totalCost,
            this.totalProfit,
            this.totalMarginPer,
            this.line3,
            this.line2,
            this.line1,
            this.line4,
            this.textBox1});
            this.groupFooter2.Name = "groupFooter2";
            this.groupFooter2.Format += new System.EventHandler(this.groupFooter2_Format);
            // 
            // totalRevenue
            // 
            this.totalRevenue.DataField = "Revenue";
            this.totalRevenue.DistinctField = "";
            this.totalRevenue.Height = 0.15F;
            this.totalRevenue.Left = 4.996F;
            this.totalRevenue.Name = "totalRevenue";
            this.totalRevenue.OutputFormat = resources.GetString("totalRevenue.OutputFormat");
            this.totalRevenue.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-" +
    "set: 186; ddo-wrap-mode: inherit";
            this.totalRevenue.SummaryGroup = "groupHeader2";
            this.totalRevenue.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.totalRevenue.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.totalRevenue.Text = "itemTotalRevenue";
            this.totalRevenue.Top = 0.05F;
            this.totalRevenue.Width = 0.822F;
            // 
            // totalCost
            // 
            this.totalCost.DataField = "Cost";
            this.totalCost.DistinctField = "";
            this.totalCost.Height = 0.15F;
            this.totalCost.Left = 5.851F;
            this.totalCost.Name = "totalCost";
            this.totalCost.OutputFormat = resources.GetString("totalCost.OutputFormat");
            this.totalCost.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-" +
    "set: 186; ddo-wrap-mode: inherit";
            this.totalCost.SummaryGroup = "groupHeader2";
            this.totalCost.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.totalCost.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.totalCost.Text = "itemTotalCost";
            this.totalCost.Top = 0.05F;
            this.totalCost.Width = 0.734F;
            // 
            // totalProfit
            // 
            this.totalProfit.DataField = "Profit";
            this.totalProfit.DistinctField = "";
            this.totalProfit.Height = 0.15F;
            this.totalProfit.Left = 6.634F;
            this.totalProfit.Name = "totalProfit";
            this.totalProfit.OutputFormat = resources.GetString("totalProfit.OutputFormat");
            this.totalProfit.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-" +
    "set: 186; ddo-wrap-mode: inherit";
            this.totalProfit.SummaryGroup = "groupHeader2";
            this.totalProfit.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.totalProfit.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.totalProfit.Text = "itemTotalProfit";
            this.totalProfit.Top = 0.05F;
            this.totalProfit.Width = 0.734F;
            // 
            // totalMarginPer
            // 
            this.totalMarginPer.DistinctField = "";
            this.totalMarginPer.Height = 0.15F;
            this.totalMarginPer.Left = 7.426001F;
            this.totalMarginPer.Name = "totalMarginPer";
            this.totalMarginPer.OutputFormat = resources.GetString("totalMarginPer.OutputFormat");
            this.totalMarginPer.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char" +
    "-set: 186; ddo-wrap-mode: inherit";
            this.totalMarginPer.SummaryGroup = "";
            this.totalMarginPer.Text = "itemTotalMarginPer";
            this.totalMarginPer.Top = 0.05F;
            this.totalMarginPer.Width = 0.734F;
            // 
            // line3
            // 
            this.line3.Height = 0F;
            this.line3.Left = 7.426001F;
            this.line3.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line3.LineWeight = 2F;
            this.line3.Name = "line3";
            this.line3.Top = 1.862645E-08F;
            this.line3.Width = 0.7339997F;
            this.line3.X1 = 7.426001F;
            this.line3.X2 = 8.160001F;
            this.line3.Y1 = 1.862645E-08F;
            this.line3.Y2 = 1.862645E-08F;
            // 
            // line2
            // 
            this.line2.Height = 0F;
            this.line2.Left = 6.634F;
            this.line2.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line2.LineWeight = 2F;
            this.line2.Name = "line2";
            this.line2.Top = 1.862645E-08F;
            this.line2.Width = 0.7340002F;
            this.line2.X1 = 6.634F;
            this.line2.X2 = 7.368F;
            this.line2.Y1 = 1.862645E-08F;
            this.line2.Y2 = 1.862645E-08F;
            // 
            // line1
            // 
            this.line1.Height = 0F;
            this.line1.Left = 5.851F;
            this.line1.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line1.LineWeight = 2F;
            this.line1.Name = "line1";
            this.line1.Top = 1.862645E-08F;
            this.line1.Width = 0.7340012F;
            this.line1.X1 = 5.851F;
            this.line1.X2 = 6.585001F;
            this.line1.Y1 = 1.862645E-08F;
            this.line1.Y2 = 1.862645E-08F;
            // 
            // line4
            // 
            this.line4.Height = 0F;
            this.line4.Left = 4.996F;
            this.line4.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
            this.line4.LineWeight = 2F;
            this.line4.Name = "line4";
            this.line4.Top = 1.862645E-08F;
            this.line4.Width = 0.8130012F;
            this.line4.X1 = 4.996F;
            this.line4.X2 = 5.809001F;
            this.line4.Y1 = 1.862645E-08F;
            this.line4.Y2 = 1.862645E-08F;
            // 
            // textBox1
            // 
            this.textBox1.Height = 0.15F;
            this.textBox1.Left = 8.197001F;
            this.textBox1.Name = "textBox1";
            this.textBox1.OutputFormat = resources.GetString("textBox1.OutputFormat");
            this.textBox1.Style = "color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
            this.textBox1.SummaryGroup = "";
            this.textBox1.Text = "%";
            this.textBox1.Top = 0.05F;
            this.textBox1.Width = 0.125999F;
            // 
            // dsJobProfitability1
            // 
            this.dsJobProfitability1.DataSetName = "dsJobProfitability";
            this.dsJobProfitability1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // arJobProfitabilityDetailReport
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
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" +
                    "al; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: it" +
                    "alic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.quantity)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textQuantity)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemRevenue)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemCost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemProfit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemMarginPer)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grandTotalRevenue)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grandTotalCost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grandTotalProfit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grandTotalMarginPer)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textJob)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textCust)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOwner)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.totalRevenue)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.totalCost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.totalProfit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.totalMarginPer)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsJobProfitability1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

        #endregion
    }
}
