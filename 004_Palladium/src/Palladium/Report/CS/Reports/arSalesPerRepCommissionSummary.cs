/*
 * Renders one row per sales person with revenue, GP, margin, commissionable amount and commission,
 * taken from the bound typed dataset. As each detail row formats, detailFormat puts a
 * semicolon-joined link on that row's commission cell and adds to the two running sums. The group
 * footer then divides those sums to get the margin total and clears them. The engine itself
 * computes the revenue, GP, commissionable and commission totals. The two public flags and the
 * report parameters must be set before the report runs, because the link and the page header read
 * them.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Text;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
using Palladium.Report.CS.Datasets;
using System.Data.SqlClient;
using System.Text.RegularExpressions;
namespace Palladium.Report.CS.Reports
{
	/// <summary>
	/// Summary description for arSalesPerRepCommissionSummary.
	/// </summary>
	public class arSalesPerRepCommissionSummary : GrapeCity.ActiveReports.SectionReport
    {
        /// <summary>
        /// Set before the report runs. Both flags are read only when the commission link is built,
        /// not in any figure shown here.
        /// </summary>
        public bool isSPLineLevel;
        public bool isApplyOverallDiscount;

        // Revenue-weighted margin and revenue of the rows shown so far, for the footer margin.
        private decimal marginRevenueSum;
        private decimal revenueSum;

        /// <summary>
        /// InitializeComponent wires both Format handlers, so constructing the report is enough to
        /// enable the link and the margin total.
        /// </summary>
        public arSalesPerRepCommissionSummary()
		{
			//
			// Required for Windows Form Designer support
			//
            InitializeComponent();
		}

        /// <summary>
        /// Runs for each detail row before it is rendered. txtName1 is already bound to that row's
        /// SalesPersonName, so each commission cell links to its own person.
        /// </summary>
        private void detailFormat(object sender, EventArgs e)
        {
            // Fields are joined with ';' in a fixed order: sales person name, line-level flag,
            // start date, end date, overall-discount flag. Whatever reads the link depends on this
            // order. The flags print as "True" or "False".
            txtCommission1.HyperLink = txtName1.Value.ToString() + ";" + isSPLineLevel.ToString() + ";" + StartDate.Value.ToString() + ";" + EndDate.Value.ToString()+";"+ isApplyOverallDiscount.ToString();

            // Rows with a missing margin or revenue add to neither sum; without this check
            // Convert.ToDecimal would throw on DBNull.Value.
            if (txtMargin.Value != null && txtMargin.Value != DBNull.Value && txtRevenue1.Value != null && txtRevenue1.Value != DBNull.Value)
            {
                decimal revenue = Convert.ToDecimal(txtRevenue1.Value);
                // Example: a margin of 20 on revenue of 100 and a margin of 40 on revenue of 300
                // give sums of 14000 and 400. The footer then shows 35 rather than the plain
                // average of 30.
                marginRevenueSum += Convert.ToDecimal(txtMargin.Value) * revenue;
                revenueSum += revenue;
            }
        }

        /// <summary>
        /// Shows the overall margin as the revenue-weighted average of the row margins.
        /// </summary>
        private void groupFooterFormat(object sender, EventArgs e)
        {
            // Zero total revenue leaves the cell empty instead of throwing DivideByZeroException.
            // This covers both no counted rows and revenues that cancel out.
            txtMarginGrpTotal.Value = revenueSum != 0 ? (object)(marginRevenueSum / revenueSum) : null;
            // Clearing the sums makes a later footer, or another run of this instance, start from
            // zero.
            marginRevenueSum = 0;
            revenueSum = 0;
        }

        #region ActiveReports Designer generated code
        /// <summary>
        /// Sections print in the order they are added at the end of InitializeComponent: page
        /// header, group header, detail, group footer, page footer.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.PageHeader pageHeader;
        private GrapeCity.ActiveReports.SectionReportModel.Detail detail;
        private GrapeCity.ActiveReports.SectionReportModel.PageFooter pageFooter;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCompanyName;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtReportTitle;
        private GrapeCity.ActiveReports.SectionReportModel.Label Text1;
        private GrapeCity.ActiveReports.SectionReportModel.Label label5;
        private GrapeCity.ActiveReports.SectionReportModel.Label label4;
        private GrapeCity.ActiveReports.SectionReportModel.Label label3;
        private GrapeCity.ActiveReports.SectionReportModel.Label label9;
        private GrapeCity.ActiveReports.SectionReportModel.Label label8;
        private GrapeCity.ActiveReports.SectionReportModel.Label label7;
        private GrapeCity.ActiveReports.SectionReportModel.ReportInfo reportInfo1;
        private GrapeCity.ActiveReports.SectionReportModel.Label Text2;
        private GrapeCity.ActiveReports.SectionReportModel.ReportInfo riDateTime;
        /// <summary>
        /// This header has no DataField, so the group never breaks. The footer subtotals therefore
        /// total the whole report.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeader1;
        private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtRevenue1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtGP1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtMargin;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCommissionable1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCommission1;
        /// <summary>
        /// detailFormat reads this cell's value, so it must stay in the detail section and bound to
        /// SalesPersonName.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtName1;
        /// <summary>
        /// SummaryType is None, so the engine leaves this cell alone and groupFooterFormat sets its
        /// value.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtMarginGrpTotal;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtGPGrpTotal;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCommissionableGrpTotal;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCommissionGrpTotal;
        /// <summary>
        /// Subtotals over groupHeader1, which spans every row, so this cell shows the grand total
        /// of revenue.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtRevenueGrpTotal;
        private GrapeCity.ActiveReports.SectionReportModel.Line line1;
        private GrapeCity.ActiveReports.SectionReportModel.Line line2;
        private GrapeCity.ActiveReports.SectionReportModel.Line line3;
        private GrapeCity.ActiveReports.SectionReportModel.Line line4;
        private GrapeCity.ActiveReports.SectionReportModel.Line line5;
        /// <summary>
        /// The bound DataField names must match this dataset's columns, or the cells render empty.
        /// </summary>
        public Palladium.Report.CS.Datasets.dsSalesRepCommissionSummary dsSalesRepCommissionSummary1;
        /// <summary>
        /// Shown in the page header through the expression "=param:CoName".
        /// </summary>
        public GrapeCity.ActiveReports.SectionReportModel.Parameter CoName;
        /// <summary>
        /// The period values are used verbatim in both the title and the commission link.
        /// </summary>
        public GrapeCity.ActiveReports.SectionReportModel.Parameter StartDate;
        public GrapeCity.ActiveReports.SectionReportModel.Parameter EndDate;
        public GrapeCity.ActiveReports.SectionReportModel.Parameter DecimalPlaces;
        /// <summary>
        /// Shown in the page footer through "=param:ReportFooter", which replaces the label's
        /// designer text.
        /// </summary>
        public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportFooter;
        /// <summary>
        /// Prints a "%" just to the right of each margin cell; label1 does the same in the footer.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Text14;
        private GrapeCity.ActiveReports.SectionReportModel.Label label1;

        /// <summary>
        /// Each control is created, then bracketed by BeginInit and EndInit while its properties
        /// are set. DataMember must name a table of the dataset for the detail rows to bind.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arSalesPerRepCommissionSummary));
            this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
            this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtReportTitle = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Text1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label5 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label4 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label3 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label9 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label8 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label7 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
            this.txtRevenue1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtGP1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtMargin = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtCommissionable1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtCommission1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtName1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Text14 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
            this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.txtMarginGrpTotal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtGPGrpTotal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtCommissionableGrpTotal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtCommissionGrpTotal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtRevenueGrpTotal = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.line1 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line2 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line3 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line4 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line5 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.label1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.dsSalesRepCommissionSummary1 = new Palladium.Report.CS.Datasets.dsSalesRepCommissionSummary();
            this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.StartDate = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.EndDate = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.DecimalPlaces = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label9)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRevenue1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGP1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMargin)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionable1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommission1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text14)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMarginGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGPGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionableGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRevenueGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsSalesRepCommissionSummary1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtCompanyName,
            this.txtReportTitle,
            this.Text1,
            this.label5,
            this.label4,
            this.label3,
            this.label9,
            this.label8,
            this.label7,
            this.reportInfo1});
            this.pageHeader.Height = 1F;
            this.pageHeader.Name = "pageHeader";
            // 
            // txtCompanyName
            // 
            this.txtCompanyName.CanGrow = false;
            this.txtCompanyName.DataField = "=param:CoName";
            this.txtCompanyName.DistinctField = "";
            this.txtCompanyName.Height = 0.24F;
            this.txtCompanyName.Left = 0.014F;
            this.txtCompanyName.Name = "txtCompanyName";
            this.txtCompanyName.Style = "background-color: White; color: Black; font-size: 14.25pt; font-weight: bold; ddo-char-set: 0";
            this.txtCompanyName.SummaryGroup = "";
            this.txtCompanyName.Text = "Company Name";
            this.txtCompanyName.Top = 0.245F;
            this.txtCompanyName.Width = 5.323F;
            // 
            // txtReportTitle
            // 
            this.txtReportTitle.DataField = "=\"Sales Representative Commission Summary \" + param:StartDate + \" to \" + param:EndDate";
            this.txtReportTitle.DistinctField = "";
            this.txtReportTitle.Height = 0.153F;
            this.txtReportTitle.Left = 0.014F;
            this.txtReportTitle.Name = "txtReportTitle";
            this.txtReportTitle.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-char-set: 186";
            this.txtReportTitle.SummaryGroup = "";
            this.txtReportTitle.Text = "Sales Representative Commission Summary {0} to {1}";
            this.txtReportTitle.Top = 0.485F;
            this.txtReportTitle.Width = 5F;
            // 
            // Text1
            // 
            this.Text1.Height = 0.1534722F;
            this.Text1.HyperLink = null;
            this.Text1.Left = 5.347F;
            this.Text1.Name = "Text1";
            this.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-style: italic; text-align: left; ddo-char-set: 186";
            this.Text1.Text = "GP may be incorrect if using negative inventory";
            this.Text1.Top = 0.485F;
            this.Text1.Width = 2.51F;
            // 
            // label5
            // 
            this.label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label5.Height = 0.15F;
            this.label5.HyperLink = null;
            this.label5.Left = 0.06200001F;
            this.label5.Name = "label5";
            this.label5.Style = "font-size: 8pt; ddo-char-set: 186";
            this.label5.Text = "Sales Person";
            this.label5.Top = 0.8F;
            this.label5.Width = 1.782F;
            // 
            // label4
            // 
            this.label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label4.Height = 0.15F;
            this.label4.HyperLink = null;
            this.label4.Left = 1.927F;
            this.label4.Name = "label4";
            this.label4.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.label4.Text = "Revenue";
            this.label4.Top = 0.8F;
            this.label4.Width = 1.125F;
            // 
            // label3
            // 
            this.label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label3.Height = 0.15F;
            this.label3.HyperLink = null;
            this.label3.Left = 3.104F;
            this.label3.Name = "label3";
            this.label3.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.label3.Text = "GP";
            this.label3.Top = 0.8F;
            this.label3.Width = 1.125F;
            // 
            // label9
            // 
            this.label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label9.Height = 0.15F;
            this.label9.HyperLink = null;
            this.label9.Left = 4.281F;
            this.label9.Name = "label9";
            this.label9.Style = "font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.label9.Text = "Margin";
            this.label9.Top = 0.8F;
            this.label9.Width = 1.125F;
            // 
            // label8
            // 
            this.label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label8.Height = 0.15F;
            this.label8.HyperLink = null;
            this.label8.Left = 5.458F;
            this.label8.Name = "label8";
            this.label8.Style = "font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.label8.Text = "Commissionable";
            this.label8.Top = 0.8F;
            this.label8.Width = 1.125F;
            // 
            // label7
            // 
            this.label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label7.Height = 0.15F;
            this.label7.HyperLink = null;
            this.label7.Left = 6.625F;
            this.label7.Name = "label7";
            this.label7.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.label7.Text = "Commission";
            this.label7.Top = 0.8F;
            this.label7.Width = 1.125F;
            // 
            // reportInfo1
            // 
            this.reportInfo1.FormatString = "Page {PageNumber} of {PageCount}";
            this.reportInfo1.Height = 0.2F;
            this.reportInfo1.Left = 5.74F;
            this.reportInfo1.Name = "reportInfo1";
            this.reportInfo1.Style = "color: Black; font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.reportInfo1.SummaryGroup = "";
            this.reportInfo1.Top = 0.245F;
            this.reportInfo1.Width = 2.01F;
            // 
            // detail
            // 
            this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtRevenue1,
            this.txtGP1,
            this.txtMargin,
            this.txtCommissionable1,
            this.txtCommission1,
            this.txtName1,
            this.Text14});
            this.detail.Height = 0.15F;
            this.detail.KeepTogether = true;
            this.detail.Name = "detail";
            this.detail.Format += new System.EventHandler(this.detailFormat);
            // 
            // txtRevenue1
            // 
            this.txtRevenue1.CanGrow = false;
            this.txtRevenue1.DataField = "Revenue";
            this.txtRevenue1.Height = 0.15F;
            this.txtRevenue1.Left = 1.927F;
            this.txtRevenue1.Name = "txtRevenue1";
            this.txtRevenue1.OutputFormat = resources.GetString("txtRevenue1.OutputFormat");
            this.txtRevenue1.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtRevenue1.Text = "txtRevenue1";
            this.txtRevenue1.Top = 0F;
            this.txtRevenue1.Width = 1.125F;
            // 
            // txtGP1
            // 
            this.txtGP1.CanGrow = false;
            this.txtGP1.DataField = "GrossGP";
            this.txtGP1.Height = 0.15F;
            this.txtGP1.Left = 3.104F;
            this.txtGP1.Name = "txtGP1";
            this.txtGP1.OutputFormat = resources.GetString("txtGP1.OutputFormat");
            this.txtGP1.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtGP1.Text = "txtGP1";
            this.txtGP1.Top = 0F;
            this.txtGP1.Width = 1.125F;
            // 
            // txtMargin
            // 
            this.txtMargin.CanGrow = false;
            this.txtMargin.DataField = "Margin";
            this.txtMargin.DistinctField = "";
            this.txtMargin.Height = 0.15F;
            this.txtMargin.Left = 4.281F;
            this.txtMargin.Name = "txtMargin";
            this.txtMargin.OutputFormat = resources.GetString("txtMargin.OutputFormat");
            this.txtMargin.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtMargin.SummaryGroup = "";
            this.txtMargin.Text = "txtMargin";
            this.txtMargin.Top = 0F;
            this.txtMargin.Width = 0.9790001F;
            // 
            // txtCommissionable1
            // 
            this.txtCommissionable1.CanGrow = false;
            this.txtCommissionable1.DataField = "Commissionable";
            this.txtCommissionable1.Height = 0.15F;
            this.txtCommissionable1.Left = 5.458F;
            this.txtCommissionable1.Name = "txtCommissionable1";
            this.txtCommissionable1.OutputFormat = resources.GetString("txtCommissionable1.OutputFormat");
            this.txtCommissionable1.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtCommissionable1.Text = "txtCommissionable1";
            this.txtCommissionable1.Top = 0F;
            this.txtCommissionable1.Width = 1.125F;
            // 
            // txtCommission1
            // 
            this.txtCommission1.CanGrow = false;
            this.txtCommission1.DataField = "Commission";
            this.txtCommission1.Height = 0.15F;
            this.txtCommission1.Left = 6.625F;
            this.txtCommission1.Name = "txtCommission1";
            this.txtCommission1.OutputFormat = resources.GetString("txtCommission1.OutputFormat");
            this.txtCommission1.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtCommission1.Text = "txtCommission1";
            this.txtCommission1.Top = 0F;
            this.txtCommission1.Width = 1.125F;
            // 
            // txtName1
            // 
            this.txtName1.CanGrow = false;
            this.txtName1.DataField = "SalesPersonName";
            this.txtName1.Height = 0.15F;
            this.txtName1.Left = 0.06200001F;
            this.txtName1.Name = "txtName1";
            this.txtName1.Style = "font-size: 8pt; ddo-char-set: 186";
            this.txtName1.Text = "txtName1";
            this.txtName1.Top = 0F;
            this.txtName1.Width = 1.782F;
            // 
            // Text14
            // 
            this.Text14.Height = 0.15F;
            this.Text14.HyperLink = null;
            this.Text14.Left = 5.291F;
            this.Text14.Name = "Text14";
            this.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.Text14.Text = "%";
            this.Text14.Top = 0F;
            this.Text14.Width = 0.1145833F;
            // 
            // pageFooter
            // 
            this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.Text2,
            this.riDateTime});
            this.pageFooter.Height = 0.325F;
            this.pageFooter.Name = "pageFooter";
            // 
            // Text2
            // 
            this.Text2.DataField = "=param:ReportFooter";
            this.Text2.Height = 0.1534722F;
            this.Text2.HyperLink = null;
            this.Text2.Left = 3.931F;
            this.Text2.Name = "Text2";
            this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right; ddo-char-set: 186";
            this.Text2.Text = "Powered by Northwind Systems Inc.® - ©2017 (www.vendor.example)";
            this.Text2.Top = 0.083F;
            this.Text2.Width = 3.819444F;
            // 
            // riDateTime
            // 
            this.riDateTime.FormatString = "Printed On : {RunDateTime}";
            this.riDateTime.Height = 0.2F;
            this.riDateTime.Left = 0.014F;
            this.riDateTime.Name = "riDateTime";
            this.riDateTime.Style = "color: Black; font-size: 8pt; text-align: left; ddo-char-set: 186";
            this.riDateTime.SummaryGroup = "";
            this.riDateTime.Top = 0.083F;
            this.riDateTime.Width = 2.844F;
            // 
            // groupHeader1
            // 
            this.groupHeader1.Height = 0F;
            this.groupHeader1.Name = "groupHeader1";
            // 
            // groupFooter1
            // 
            this.groupFooter1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtMarginGrpTotal,
            this.txtGPGrpTotal,
            this.txtCommissionableGrpTotal,
            this.txtCommissionGrpTotal,
            this.txtRevenueGrpTotal,
            this.line1,
            this.line2,
            this.line3,
            this.line4,
            this.line5,
            this.label1});
            this.groupFooter1.Height = 0.215F;
            this.groupFooter1.Name = "groupFooter1";
            this.groupFooter1.Format += new System.EventHandler(this.groupFooterFormat);
            // 
            // txtMarginGrpTotal
            // 
            this.txtMarginGrpTotal.CanGrow = false;
            this.txtMarginGrpTotal.DataField = "Margin";
            this.txtMarginGrpTotal.DistinctField = "";
            this.txtMarginGrpTotal.Height = 0.15F;
            this.txtMarginGrpTotal.Left = 4.281F;
            this.txtMarginGrpTotal.Name = "txtMarginGrpTotal";
            this.txtMarginGrpTotal.OutputFormat = resources.GetString("txtMarginGrpTotal.OutputFormat");
            this.txtMarginGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtMarginGrpTotal.SummaryGroup = "groupHeader1";
            this.txtMarginGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtMarginGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.None;
            this.txtMarginGrpTotal.Text = "txtMargin";
            this.txtMarginGrpTotal.Top = 0.028F;
            this.txtMarginGrpTotal.Width = 0.9790001F;
            // 
            // txtGPGrpTotal
            // 
            this.txtGPGrpTotal.CanGrow = false;
            this.txtGPGrpTotal.DataField = "GrossGP";
            this.txtGPGrpTotal.DistinctField = "";
            this.txtGPGrpTotal.Height = 0.15F;
            this.txtGPGrpTotal.Left = 3.104F;
            this.txtGPGrpTotal.Name = "txtGPGrpTotal";
            this.txtGPGrpTotal.OutputFormat = resources.GetString("txtGPGrpTotal.OutputFormat");
            this.txtGPGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtGPGrpTotal.SummaryGroup = "groupHeader1";
            this.txtGPGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtGPGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.txtGPGrpTotal.Text = "txtGP1";
            this.txtGPGrpTotal.Top = 0.028F;
            this.txtGPGrpTotal.Width = 1.125F;
            // 
            // txtCommissionableGrpTotal
            // 
            this.txtCommissionableGrpTotal.CanGrow = false;
            this.txtCommissionableGrpTotal.DataField = "Commissionable";
            this.txtCommissionableGrpTotal.DistinctField = "";
            this.txtCommissionableGrpTotal.Height = 0.15F;
            this.txtCommissionableGrpTotal.Left = 5.458F;
            this.txtCommissionableGrpTotal.Name = "txtCommissionableGrpTotal";
            this.txtCommissionableGrpTotal.OutputFormat = resources.GetString("txtCommissionableGrpTotal.OutputFormat");
            this.txtCommissionableGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtCommissionableGrpTotal.SummaryGroup = "groupHeader1";
            this.txtCommissionableGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtCommissionableGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.txtCommissionableGrpTotal.Text = "txtCommissionable1";
            this.txtCommissionableGrpTotal.Top = 0.028F;
            this.txtCommissionableGrpTotal.Width = 1.125F;
            // 
            // txtCommissionGrpTotal
            // 
            this.txtCommissionGrpTotal.CanGrow = false;
            this.txtCommissionGrpTotal.DataField = "Commission";
            this.txtCommissionGrpTotal.DistinctField = "";
            this.txtCommissionGrpTotal.Height = 0.15F;
            this.txtCommissionGrpTotal.Left = 6.625F;
            this.txtCommissionGrpTotal.Name = "txtCommissionGrpTotal";
            this.txtCommissionGrpTotal.OutputFormat = resources.GetString("txtCommissionGrpTotal.OutputFormat");
            this.txtCommissionGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtCommissionGrpTotal.SummaryGroup = "groupHeader1";
            this.txtCommissionGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtCommissionGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.txtCommissionGrpTotal.Text = "txtCommission1";
            this.txtCommissionGrpTotal.Top = 0.028F;
            this.txtCommissionGrpTotal.Width = 1.125F;
            // 
            // txtRevenueGrpTotal
            // 
            this.txtRevenueGrpTotal.DataField = "Revenue";
            this.txtRevenueGrpTotal.DistinctField = "Revenue";
            this.txtRevenueGrpTotal.Height = 0.15F;
            this.txtRevenueGrpTotal.Left = 1.927F;
            this.txtRevenueGrpTotal.Name = "txtRevenueGrpTotal";
            this.txtRevenueGrpTotal.OutputFormat = resources.GetString("txtRevenueGrpTotal.OutputFormat");
            this.txtRevenueGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.txtRevenueGrpTotal.SummaryGroup = "groupHeader1";
            this.txtRevenueGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtRevenueGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.txtRevenueGrpTotal.Text = "txtRevenue1";
            this.txtRevenueGrpTotal.Top = 0.028F;
            this.txtRevenueGrpTotal.Width = 1.125F;
            // 
            // line1
            // 
            this.line1.Height = 0F;
            this.line1.Left = 6.625F;
            this.line1.LineWeight = 2F;
            this.line1.Name = "line1";
            this.line1.Top = 0F;
            this.line1.Width = 1.125F;
            this.line1.X1 = 6.625F;
            this.line1.X2 = 7.75F;
            this.line1.Y1 = 0F;
            this.line1.Y2 = 0F;
            // 
            // line2
            // 
            this.line2.Height = 0F;
            this.line2.Left = 5.458F;
            this.line2.LineWeight = 2F;
            this.line2.Name = "line2";
            this.line2.Top = 0F;
            this.line2.Width = 1.125F;
            this.line2.X1 = 5.458F;
            this.line2.X2 = 6.583F;
            this.line2.Y1 = 0F;
            this.line2.Y2 = 0F;
            // 
            // line3
            // 
            this.line3.Height = 0F;
            this.line3.Left = 4.281F;
            this.line3.LineWeight = 2F;
            this.line3.Name = "line3";
            this.line3.Top = 0F;
            this.line3.Width = 1.125F;
            this.line3.X1 = 4.281F;
            this.line3.X2 = 5.406F;
            this.line3.Y1 = 0F;
            this.line3.Y2 = 0F;
            // 
            // line4
            // 
            this.line4.Height = 0F;
            this.line4.Left = 3.104F;
            this.line4.LineWeight = 2F;
            this.line4.Name = "line4";
            this.line4.Top = 0F;
            this.line4.Width = 1.125F;
            this.line4.X1 = 3.104F;
            this.line4.X2 = 4.229F;
            this.line4.Y1 = 0F;
            this.line4.Y2 = 0F;
            // 
            // line5
            // 
            this.line5.Height = 0F;
            this.line5.Left = 1.927F;
            this.line5.LineWeight = 2F;
            this.line5.Name = "line5";
            this.line5.Top = 0F;
            this.line5.Width = 1.125F;
            this.line5.X1 = 1.927F;
            this.line5.X2 = 3.052F;
            this.line5.Y1 = 0F;
            this.line5.Y2 = 0F;
            // 
            // label1
            // 
            this.label1.Height = 0.15F;
            this.label1.HyperLink = null;
            this.label1.Left = 5.291F;
            this.label1.Name = "label1";
            this.label1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.label1.Text = "%";
            this.label1.Top = 0.028F;
            this.label1.Width = 0.1145833F;
            // 
            // dsSalesRepCommissionSummary1
            // 
            this.dsSalesRepCommissionSummary1.DataSetName = "dsSalesRepCommissionSummary";
            this.dsSalesRepCommissionSummary1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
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
            // StartDate
            // 
            this.StartDate.DefaultValue = "";
            this.StartDate.Key = "StartDate";
            this.StartDate.Prompt = null;
            this.StartDate.PromptUser = false;
            this.StartDate.QueryCreated = false;
            this.StartDate.Tag = null;
            this.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
            // 
            // EndDate
            // 
            this.EndDate.DefaultValue = "";
            this.EndDate.Key = "EndDate";
            this.EndDate.Prompt = null;
            this.EndDate.PromptUser = false;
            this.EndDate.QueryCreated = false;
            this.EndDate.Tag = null;
            this.EndDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
            // 
            // DecimalPlaces
            // 
            this.DecimalPlaces.DefaultValue = "0";
            this.DecimalPlaces.Key = "DecimalPlaces";
            this.DecimalPlaces.Prompt = null;
            this.DecimalPlaces.PromptUser = false;
            this.DecimalPlaces.QueryCreated = false;
            this.DecimalPlaces.Tag = null;
            this.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String;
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
            // arSalesPerRepCommissionSummary
            // 
            this.MasterReport = false;
            this.DataMember = "dsSalesRepCommissionSummary";
            this.DataSource = this.dsSalesRepCommissionSummary1;
            this.PageSettings.DefaultPaperSize = false;
            this.PageSettings.Margins.Bottom = 0.19F;
            this.PageSettings.Margins.Left = 0.24F;
            this.PageSettings.Margins.Right = 0.24F;
            this.PageSettings.Margins.Top = 0.17F;
            this.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait;
            this.PageSettings.PaperHeight = 11.69291F;
            this.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4;
            this.PageSettings.PaperWidth = 8.267716F;
            this.Parameters.AddRange(new GrapeCity.ActiveReports.SectionReportModel.Parameter[] {
            this.CoName,
            this.StartDate,
            this.EndDate,
            this.DecimalPlaces,
            this.ReportFooter});
            this.PrintWidth = 7.802083F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.groupHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.groupFooter1);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label9)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRevenue1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGP1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMargin)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionable1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommission1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text14)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMarginGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGPGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionableGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRevenueGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsSalesRepCommissionSummary1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }
        #endregion
        /// <summary>
        /// Only forwards to the base class; nothing extra is released here.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }
    }
}
