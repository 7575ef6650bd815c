/*
 * Builds a commission report that groups rows by SalesPersonName and prints each row's dates,
 * document, customer, revenue, GP, margin, commissionable amount and commission.
 * InitializeComponent sets up the sections in this order: page header, group header, detail, group
 * footer, page footer. It also wires the Format handlers. The designer's summary settings produce
 * the revenue, GP, commissionable and commission totals, but margin is computed in code.
 * detail_Format adds each row's margin times revenue, and its revenue, to a per-group pair and a
 * report-wide pair of fields, and each footer divides one by the other.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Resources;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;
using Palladium.Report.CS.Datasets;

namespace Palladium.Report.CS.Reports
{
    /// <summary>
    /// Section report of commission detail per sales person, bound to the dsSalesRepCommission
    /// table of the shown dataset.
    /// </summary>
    public class arSalesPerRepCommission : GrapeCity.ActiveReports.SectionReport
    {
        // Revenue-weighted margin and revenue of the rows shown so far, for the footer margins:
        // per sales person (group footer) and for the whole report (page footer).
        private decimal groupMarginRevenue;
        private decimal groupRevenue;
        private decimal allMarginRevenue;
        private decimal allRevenue;

        /// <summary>
        /// All layout, data binding and event wiring are set up by InitializeComponent; the caller
        /// still has to fill dsSalesRepCommission1.
        /// </summary>
        public arSalesPerRepCommission()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
        }

        /// <summary>
        /// Subscribed to detail.Format, and the footers read the sums it builds.
        /// </summary>
        private void detail_Format(object sender, EventArgs e)
        {
            // Runs once per detail row, so each Commission cell links to that row's own InvDocID,
            // as its plain string form.
            this.txtCommission1.HyperLink = txtDocument1.Value.ToString();

            // A row whose margin or revenue is null or DBNull adds nothing to either sum, so it
            // has no weight in the average rather than counting as a zero margin.
            if (txtMargin.Value != null && txtMargin.Value != DBNull.Value && txtRevenue1.Value != null && txtRevenue1.Value != DBNull.Value)
            {
                decimal revenue = Convert.ToDecimal(txtRevenue1.Value);
                // Example: margin 20 on revenue 100 and margin 10 on revenue 300 give (2000 +
                // 3000) / 400 = 12.5, not the plain average of 15.
                groupMarginRevenue += Convert.ToDecimal(txtMargin.Value) * revenue;
                groupRevenue += revenue;
                allMarginRevenue += Convert.ToDecimal(txtMargin.Value) * revenue;
                allRevenue += revenue;
            }
        }

        /// <summary>
        /// Shows each sales person's margin as the revenue-weighted average of the row margins.
        /// </summary>
        private void groupFooter1_Format(object sender, EventArgs e)
        {
            // Zero revenue, which includes a group whose rows were all skipped, leaves the cell
            // empty instead of dividing by zero; the object cast gives both branches one type.
            txtMarginGrpTotal.Value = groupRevenue != 0 ? (object)(groupMarginRevenue / groupRevenue) : null;
            // The sums are cleared after they are shown, so the next sales person starts from
            // zero; the report-wide pair is never cleared here.
            groupMarginRevenue = 0;
            groupRevenue = 0;
        }

        /// <summary>
        /// Shows the margin of all rows so far, weighted the same way.
        /// </summary>
        private void pageFooter_Format(object sender, EventArgs e)
        {
            // This pair is never reset, so each page shows the weighted margin up to that page,
            // and zero revenue leaves the cell empty.
            textBox4.Value = allRevenue != 0 ? (object)(allMarginRevenue / allRevenue) : null;
        }

        /// <summary>
        /// Subscribed to ReportStart in InitializeComponent, so deleting this method also means
        /// removing that subscription.
        /// </summary>
        private void arSalesPerRepCommission_ReportStart(object sender, EventArgs e)
        {

        }

        #region ActiveReports Designer generated code
        // NOTE: The following procedure is required by the ActiveReports Designer
        // It can be modified using the ActiveReports Designer.
        // Do not modify it using the code editor.
        //

        protected override void Dispose(bool disposing)
        {
            // NOTE: The following code is required by the ActiveReports Designer
            // It can be modified using the ActiveReports Designer.
            // Do not modify it using the code editor.

            base.Dispose(disposing);
        }




        private PageHeader pageHeader;
        private Detail detail;
        private PageFooter pageFooter;
        private Label Label1;
        private Label label2;
        private Label label6;
        private Label label5;
        private Label label4;
        private Label label3;
        private Label label9;
        private Label label8;
        private Label label7;
        private TextBox txtDate;
        private TextBox txtPaid_Date1;
        /// <summary>
        /// detail_Format reads this box's Value for the Commission hyperlink, so that link depends
        /// on its InvDocID binding.
        /// </summary>
        private TextBox txtDocument1;
        private GroupHeader groupHeader1;
        private TextBox GroupNameSalesPerson1;
        private GroupFooter groupFooter1;
        /// <summary>
        /// The caller fills this dataset before running; the report reads only the
        /// dsSalesRepCommission member.
        /// </summary>
        public dsSalesRepCommission dsSalesRepCommission1;
        /// <summary>
        /// Page-footer totals run over all rows printed so far, so each page shows the cumulative
        /// total, not that page's sum.
        /// </summary>
        private TextBox txtTotalCommision;
        private Line line7;
        private Line line6;
        private TextBox textBox3;
        private TextBox textBox4;
        private TextBox textBox5;
        private TextBox textBox6;
        private Line line8;
        private Line line9;
        private Line line10;
        private Line line11;
        private Line line12;
        private Line line13;
        private Line line14;
        private Line line15;
        private TextBox txtCompanyName;
        private TextBox txtReportTitle;
        private Label Text1;
        private ReportInfo reportInfo1;
        private Label Text2;
        private ReportInfo riDateTime;
        /// <summary>
        /// All four parameters are strings with no prompt; StartDate and EndDate go into the title
        /// exactly as passed.
        /// </summary>
        public Parameter CoName;
        public Parameter StartDate;
        public Parameter EndDate;
        public Parameter ReportFooter;
        /// <summary>
        /// detail_Format reads Value from this box and txtMargin, so their Revenue and Margin
        /// bindings feed the weighted margins.
        /// </summary>
        private TextBox txtRevenue1;
        private TextBox txtGP1;
        private TextBox txtMargin;
        private TextBox txtCommissionable1;
        private TextBox txtCommission1;
        private TextBox txtName1;
        private TextBox txtMarginGrpTotal;
        private TextBox txtGPGrpTotal;
        private TextBox txtCommissionableGrpTotal;
        private TextBox txtCommissionGrpTotal;
        private TextBox txtRevenueGrpTotal;
        private Line line1;
        private Line line2;
        private Line line3;
        private Line line4;
        private Line line5;
        private Label Text14;
        private Label label11;
        private Label label10;
        /// <summary>
        /// groupHeader1 breaks on SalesPersonName. Group-footer boxes subtotal within groupHeader1,
        /// while page-footer boxes keep a grand total that runs over all rows. txtMarginGrpTotal
        /// and textBox4 have SummaryType None, so only the footer handlers give them a value.
        /// </summary>
        private void InitializeComponent()
        {
            ResourceManager resources = new ResourceManager(typeof(arSalesPerRepCommission));
            this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
            this.Label1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label6 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label5 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label4 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label3 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label9 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label8 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label7 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtReportTitle = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Text1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
            this.txtDate = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtPaid_Date1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtDocument1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtRevenue1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtGP1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtMargin = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtCommissionable1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtCommission1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtName1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Text14 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
            this.txtTotalCommision = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.line7 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line6 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.textBox3 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox4 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox5 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox6 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.line8 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line9 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line10 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line11 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line12 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line13 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line14 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line15 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.label11 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.GroupNameSalesPerson1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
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
            this.label10 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.dsSalesRepCommission1 = new Palladium.Report.CS.Datasets.dsSalesRepCommission();
            this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.StartDate = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.EndDate = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            ((System.ComponentModel.ISupportInitialize)(this.Label1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label9)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPaid_Date1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDocument1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRevenue1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGP1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMargin)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionable1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommission1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text14)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTotalCommision)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label11)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupNameSalesPerson1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMarginGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGPGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionableGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRevenueGrpTotal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label10)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsSalesRepCommission1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.Label1,
            this.label2,
            this.label6,
            this.label5,
            this.label4,
            this.label3,
            this.label9,
            this.label8,
            this.label7,
            this.txtCompanyName,
            this.txtReportTitle,
            this.Text1,
            this.reportInfo1});
            this.pageHeader.Height = 1F;
            this.pageHeader.Name = "pageHeader";
            // 
            // Label1
            // 
            this.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label1.Height = 0.15F;
            this.Label1.HyperLink = null;
            this.Label1.Left = 0.014F;
            this.Label1.Name = "Label1";
            this.Label1.Style = "font-size: 8pt; ddo-char-set: 186";
            this.Label1.Text = "Date";
            this.Label1.Top = 0.8F;
            this.Label1.Width = 0.698F;
            // 
            // label2
            // 
            this.label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label2.Height = 0.15F;
            this.label2.HyperLink = null;
            this.label2.Left = 0.753F;
            this.label2.Name = "label2";
            this.label2.Style = "font-size: 8pt; ddo-char-set: 186";
            this.label2.Text = "Paid Date";
            this.label2.Top = 0.8F;
            this.label2.Width = 0.698F;
            // 
            // label6
            // 
            this.label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label6.Height = 0.15F;
            this.label6.HyperLink = null;
            this.label6.Left = 1.492F;
            this.label6.Name = "label6";
            this.label6.Style = "font-size: 8pt; ddo-char-set: 186";
            this.label6.Text = "Document";
            this.label6.Top = 0.8F;
            this.label6.Width = 0.8F;
            // 
            // label5
            // 
            this.label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label5.Height = 0.15F;
            this.label5.HyperLink = null;
            this.label5.Left = 2.331F;
            this.label5.Name = "label5";
            this.label5.Style = "font-size: 8pt; ddo-char-set: 186";
            this.label5.Text = "Name";
            this.label5.Top = 0.8F;
            this.label5.Width = 1.6F;
            // 
            // label4
            // 
            this.label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label4.Height = 0.15F;
            this.label4.HyperLink = null;
            this.label4.Left = 3.963F;
            this.label4.Name = "label4";
            this.label4.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-w" +
    "rap-mode: nowrap";
            this.label4.Text = "Revenue";
            this.label4.Top = 0.8F;
            this.label4.Width = 0.86F;
            // 
            // label3
            // 
            this.label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label3.Height = 0.15F;
            this.label3.HyperLink = null;
            this.label3.Left = 4.844F;
            this.label3.Name = "label3";
            this.label3.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-w" +
    "rap-mode: nowrap";
            this.label3.Text = "GP";
            this.label3.Top = 0.8F;
            this.label3.Width = 0.675F;
            // 
            // label9
            // 
            this.label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label9.Height = 0.15F;
            this.label9.HyperLink = null;
            this.label9.Left = 5.551F;
            this.label9.Name = "label9";
            this.label9.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-set: 186; ddo-w" +
    "rap-mode: nowrap";
            this.label9.Text = "Margin";
            this.label9.Top = 0.8F;
            this.label9.Width = 0.6040001F;
            // 
            // label8
            // 
            this.label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label8.Height = 0.15F;
            this.label8.HyperLink = null;
            this.label8.Left = 6.192F;
            this.label8.Name = "label8";
            this.label8.Style = "font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.label8.Text = "Commissionable";
            this.label8.Top = 0.8F;
            this.label8.Width = 0.88F;
            // 
            // label7
            // 
            this.label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label7.Height = 0.15F;
            this.label7.HyperLink = null;
            this.label7.Left = 7.08F;
            this.label7.Name = "label7";
            this.label7.Style = "font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.label7.Text = "Commission";
            this.label7.Top = 0.8F;
            this.label7.Width = 0.67F;
            // 
            // txtCompanyName
            // 
            this.txtCompanyName.CanGrow = false;
            this.txtCompanyName.DataField = "=param:CoName";
            this.txtCompanyName.DistinctField = "";
            this.txtCompanyName.Height = 0.24F;
            this.txtCompanyName.Left = 0.014F;
            this.txtCompanyName.Name = "txtCompanyName";
            this.txtCompanyName.Style = "background-color: White; color: Black; font-size: 14.25pt; font-weight: bold; " +
    "ddo-char-set: 0";
            this.txtCompanyName.SummaryGroup = "";
            this.txtCompanyName.Text = "Company Name";
            this.txtCompanyName.Top = 0.245F;
            this.txtCompanyName.Width = 5.323F;
            // 
            // txtReportTitle
            // 
            this.txtReportTitle.DataField = "=\"Sales Representative Commission Detail \" + param:StartDate + \" to \" + param:" +
    "EndDate";
            this.txtReportTitle.DistinctField = "";
            this.txtReportTitle.Height = 0.153F;
            this.txtReportTitle.Left = 0.014F;
            this.txtReportTitle.Name = "txtReportTitle";
            this.txtReportTitle.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-" +
    "char-set: 186";
            this.txtReportTitle.SummaryGroup = "";
            this.txtReportTitle.Text = "Sales Representative Commission Detail {0} to {1}";
            this.txtReportTitle.Top = 0.485F;
            this.txtReportTitle.Width = 5F;
            // 
            // Text1
            // 
            this.Text1.Height = 0.1534722F;
            this.Text1.HyperLink = null;
            this.Text1.Left = 5.347F;
            this.Text1.Name = "Text1";
            this.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-style: italic; text" +
    "-align: left; ddo-char-set: 186";
            this.Text1.Text = "GP may be incorrect if using negative inventory";
            this.Text1.Top = 0.485F;
            this.Text1.Width = 2.51F;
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
            this.txtDate,
            this.txtPaid_Date1,
            this.txtDocument1,
            this.txtRevenue1,
            this.txtGP1,
            this.txtMargin,
            this.txtCommissionable1,
            this.txtCommission1,
            this.txtName1,
            this.Text14});
            this.detail.Height = 0.15F;
            this.detail.Name = "detail";
            this.detail.Format += new System.EventHandler(this.detail_Format);
            // 
            // txtDate
            // 
            this.txtDate.DataField = "JournalDate";
            this.txtDate.DistinctField = "";
            this.txtDate.Height = 0.15F;
            this.txtDate.Left = 0.014F;
            this.txtDate.MultiLine = false;
            this.txtDate.Name = "txtDate";
            this.txtDate.OutputFormat = resources.GetString("txtDate.OutputFormat");
            this.txtDate.Style = "color: Black; font-size: 8pt; ddo-char-set: 186";
            this.txtDate.SummaryGroup = "";
            this.txtDate.Text = "txtDate";
            this.txtDate.Top = 0F;
            this.txtDate.Width = 0.698F;
            // 
            // txtPaid_Date1
            // 
            this.txtPaid_Date1.DataField = "PaidDate";
            this.txtPaid_Date1.DistinctField = "";
            this.txtPaid_Date1.Height = 0.15F;
            this.txtPaid_Date1.Left = 0.753F;
            this.txtPaid_Date1.MultiLine = false;
            this.txtPaid_Date1.Name = "txtPaid_Date1";
            this.txtPaid_Date1.OutputFormat = resources.GetString("txtPaid_Date1.OutputFormat");
            this.txtPaid_Date1.Style = "color: Black; font-size: 8pt; ddo-char-set: 186";
            this.txtPaid_Date1.SummaryGroup = "";
            this.txtPaid_Date1.Text = "txtPaid_Date1";
            this.txtPaid_Date1.Top = 0F;
            this.txtPaid_Date1.Width = 0.698F;
            // 
            // txtDocument1
            // 
            this.txtDocument1.DataField = "InvDocID";
            this.txtDocument1.Height = 0.15F;
            this.txtDocument1.Left = 1.492F;
            this.txtDocument1.Name = "txtDocument1";
            this.txtDocument1.Style = "font-size: 8pt; ddo-char-set: 186";
            this.txtDocument1.Text = "txtDocument1";
            this.txtDocument1.Top = 0F;
            this.txtDocument1.Width = 0.8F;
            // 
            // txtRevenue1
            // 
            this.txtRevenue1.DataField = "Revenue";
            this.txtRevenue1.Height = 0.15F;
            this.txtRevenue1.Left = 3.963F;
            this.txtRevenue1.Name = "txtRevenue1";
            this.txtRevenue1.OutputFormat = resources.GetString("txtRevenue1.OutputFormat");
            this.txtRevenue1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.txtRevenue1.Text = "txtRevenue1";
            this.txtRevenue1.Top = 0F;
            this.txtRevenue1.Width = 0.86F;
            // 
            // txtGP1
            // 
            this.txtGP1.DataField = "GrossGP";
            this.txtGP1.Height = 0.15F;
            this.txtGP1.Left = 4.844F;
            this.txtGP1.Name = "txtGP1";
            this.txtGP1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.txtGP1.Text = "txtGP1";
            this.txtGP1.Top = 0F;
            this.txtGP1.Width = 0.6749995F;
            // 
            // txtMargin
            // 
            this.txtMargin.DataField = "Margin";
            this.txtMargin.DistinctField = "";
            this.txtMargin.Height = 0.15F;
            this.txtMargin.Left = 5.551F;
            this.txtMargin.Name = "txtMargin";
            this.txtMargin.Style = "color: Black; font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.txtMargin.SummaryGroup = "";
            this.txtMargin.Text = "txtMargin";
            this.txtMargin.Top = 0F;
            this.txtMargin.Width = 0.4679999F;
            // 
            // txtCommissionable1
            // 
            this.txtCommissionable1.DataField = "Commissionable";
            this.txtCommissionable1.Height = 0.15F;
            this.txtCommissionable1.Left = 6.192F;
            this.txtCommissionable1.Name = "txtCommissionable1";
            this.txtCommissionable1.OutputFormat = resources.GetString("txtCommissionable1.OutputFormat");
            this.txtCommissionable1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.txtCommissionable1.Text = "txtCommissionable1";
            this.txtCommissionable1.Top = 0F;
            this.txtCommissionable1.Width = 0.88F;
            // 
            // txtCommission1
            // 
            this.txtCommission1.DataField = "Commission";
            this.txtCommission1.Height = 0.15F;
            this.txtCommission1.Left = 7.08F;
            this.txtCommission1.Name = "txtCommission1";
            this.txtCommission1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.txtCommission1.Text = "txtCommission1";
            this.txtCommission1.Top = 0F;
            this.txtCommission1.Width = 0.67F;
            // 
            // txtName1
            // 
            this.txtName1.DataField = "Customer";
            this.txtName1.Height = 0.15F;
            this.txtName1.Left = 2.331F;
            this.txtName1.Name = "txtName1";
            this.txtName1.Style = "font-size: 8pt; ddo-char-set: 186";
            this.txtName1.Text = "txtName1";
            this.txtName1.Top = 0F;
            this.txtName1.Width = 1.6F;
            // 
            // Text14
            // 
            this.Text14.Height = 0.15F;
            this.Text14.HyperLink = null;
            this.Text14.Left = 6.051F;
            this.Text14.Name = "Text14";
            this.Text14.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.Text14.Text = "%";
            this.Text14.Top = 0F;
            this.Text14.Width = 0.1145833F;
            // 
            // pageFooter
            // 
            this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtTotalCommision,
            this.line7,
            this.line6,
            this.textBox3,
            this.textBox4,
            this.textBox5,
            this.textBox6,
            this.line8,
            this.line9,
            this.line10,
            this.line11,
            this.line12,
            this.line13,
            this.line14,
            this.line15,
            this.Text2,
            this.riDateTime,
            this.label11});
            this.pageFooter.Height = 0.2708333F;
            this.pageFooter.Name = "pageFooter";
            this.pageFooter.Format += new System.EventHandler(this.pageFooter_Format);
            // 
            // txtTotalCommision
            // 
            this.txtTotalCommision.DataField = "Commission";
            this.txtTotalCommision.DistinctField = "Commission";
            this.txtTotalCommision.Height = 0.15F;
            this.txtTotalCommision.Left = 7.08F;
            this.txtTotalCommision.Name = "txtTotalCommision";
            this.txtTotalCommision.OutputFormat = resources.GetString("txtTotalCommision.OutputFormat");
            this.txtTotalCommision.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: none; ddo-cha" +
    "r-set: 186";
            this.txtTotalCommision.SummaryGroup = "";
            this.txtTotalCommision.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.txtTotalCommision.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.txtTotalCommision.Text = "Commission Total";
            this.txtTotalCommision.Top = 0F;
            this.txtTotalCommision.Width = 0.67F;
            // 
            // line7
            // 
            this.line7.Height = 0F;
            this.line7.Left = 7.08F;
            this.line7.LineWeight = 1.5F;
            this.line7.Name = "line7";
            this.line7.Top = 0.235F;
            this.line7.Width = 0.6700001F;
            this.line7.X1 = 7.08F;
            this.line7.X2 = 7.75F;
            this.line7.Y1 = 0.235F;
            this.line7.Y2 = 0.235F;
            // 
            // line6
            // 
            this.line6.Height = 0F;
            this.line6.Left = 7.08F;
            this.line6.LineWeight = 1.5F;
            this.line6.Name = "line6";
            this.line6.Top = 0.2F;
            this.line6.Width = 0.6700001F;
            this.line6.X1 = 7.08F;
            this.line6.X2 = 7.75F;
            this.line6.Y1 = 0.2F;
            this.line6.Y2 = 0.2F;
            // 
            // textBox3
            // 
            this.textBox3.DataField = "Commissionable";
            this.textBox3.DistinctField = "Commissionable";
            this.textBox3.Height = 0.15F;
            this.textBox3.Left = 6.192F;
            this.textBox3.Name = "textBox3";
            this.textBox3.OutputFormat = resources.GetString("textBox3.OutputFormat");
            this.textBox3.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: none; ddo-char" +
    "-set: 186";
            this.textBox3.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.textBox3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.textBox3.Text = "Comm. Total";
            this.textBox3.Top = 0F;
            this.textBox3.Width = 0.88F;
            // 
            // textBox4
            // 
            this.textBox4.DataField = "Margin";
            this.textBox4.DistinctField = "Margin";
            this.textBox4.Height = 0.15F;
            this.textBox4.Left = 5.551F;
            this.textBox4.Name = "textBox4";
            this.textBox4.OutputFormat = resources.GetString("textBox4.OutputFormat");
            this.textBox4.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: none; ddo-char" +
    "-set: 186";
            this.textBox4.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.textBox4.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.None;
            this.textBox4.Text = "Margin Total";
            this.textBox4.Top = 0F;
            this.textBox4.Width = 0.4679999F;
            // 
            // textBox5
            // 
            this.textBox5.DataField = "GrossGP";
            this.textBox5.DistinctField = "GrossGP";
            this.textBox5.Height = 0.15F;
            this.textBox5.Left = 4.844F;
            this.textBox5.Name = "textBox5";
            this.textBox5.OutputFormat = resources.GetString("textBox5.OutputFormat");
            this.textBox5.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: none; ddo-char" +
    "-set: 186";
            this.textBox5.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.textBox5.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.textBox5.Text = "GP Total";
            this.textBox5.Top = 0F;
            this.textBox5.Width = 0.6749995F;
            // 
            // textBox6
            // 
            this.textBox6.DataField = "Revenue";
            this.textBox6.DistinctField = "Revenue";
            this.textBox6.Height = 0.15F;
            this.textBox6.Left = 3.963F;
            this.textBox6.Name = "textBox6";
            this.textBox6.OutputFormat = resources.GetString("textBox6.OutputFormat");
            this.textBox6.Style = "color: Black; font-size: 8pt; text-align: right; text-decoration: none; ddo-char" +
    "-set: 186";
            this.textBox6.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.textBox6.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.textBox6.Text = "Revenue Total";
            this.textBox6.Top = 0F;
            this.textBox6.Width = 0.86F;
            // 
            // line8
            // 
            this.line8.Height = 0F;
            this.line8.Left = 6.192F;
            this.line8.LineWeight = 1.5F;
            this.line8.Name = "line8";
            this.line8.Top = 0.235F;
            this.line8.Width = 0.8629999F;
            this.line8.X1 = 6.192F;
            this.line8.X2 = 7.055F;
            this.line8.Y1 = 0.235F;
            this.line8.Y2 = 0.235F;
            // 
            // line9
            // 
            this.line9.Height = 0F;
            this.line9.Left = 6.192F;
            this.line9.LineWeight = 1.5F;
            this.line9.Name = "line9";
            this.line9.Top = 0.2F;
            this.line9.Width = 0.8629999F;
            this.line9.X1 = 6.192F;
            this.line9.X2 = 7.055F;
            this.line9.Y1 = 0.2F;
            this.line9.Y2 = 0.2F;
            // 
            // line10
            // 
            this.line10.Height = 0F;
            this.line10.Left = 5.551F;
            this.line10.LineWeight = 1.5F;
            this.line10.Name = "line10";
            this.line10.Top = 0.235F;
            this.line10.Width = 0.6040001F;
            this.line10.X1 = 5.551F;
            this.line10.X2 = 6.155F;
            this.line10.Y1 = 0.235F;
            this.line10.Y2 = 0.235F;
            // 
            // line11
            // 
            this.line11.Height = 0F;
            this.line11.Left = 5.551F;
            this.line11.LineWeight = 1.5F;
            this.line11.Name = "line11";
            this.line11.Top = 0.2F;
            this.line11.Width = 0.6040001F;
            this.line11.X1 = 5.551F;
            this.line11.X2 = 6.155F;
            this.line11.Y1 = 0.2F;
            this.line11.Y2 = 0.2F;
            // 
            // line12
            // 
            this.line12.Height = 0F;
            this.line12.Left = 4.844F;
            this.line12.LineWeight = 1.5F;
            this.line12.Name = "line12";
            this.line12.Top = 0.235F;
            this.line12.Width = 0.6750002F;
            this.line12.X1 = 4.844F;
            this.line12.X2 = 5.519F;
            this.line12.Y1 = 0.235F;
            this.line12.Y2 = 0.235F;
            // 
            // line13
            // 
            this.line13.Height = 0F;
            this.line13.Left = 4.844F;
            this.line13.LineWeight = 1.5F;
            this.line13.Name = "line13";
            this.line13.Top = 0.2F;
            this.line13.Width = 0.6750002F;
            this.line13.X1 = 4.844F;
            this.line13.X2 = 5.519F;
            this.line13.Y1 = 0.2F;
            this.line13.Y2 = 0.2F;
            // 
            // line14
            // 
            this.line14.Height = 0F;
            this.line14.Left = 3.963F;
            this.line14.LineWeight = 1.5F;
            this.line14.Name = "line14";
            this.line14.Top = 0.235F;
            this.line14.Width = 0.8599999F;
            this.line14.X1 = 3.963F;
            this.line14.X2 = 4.823F;
            this.line14.Y1 = 0.235F;
            this.line14.Y2 = 0.235F;
            // 
            // line15
            // 
            this.line15.Height = 0F;
            this.line15.Left = 3.963F;
            this.line15.LineWeight = 1.5F;
            this.line15.Name = "line15";
            this.line15.Top = 0.2F;
            this.line15.Width = 0.8599999F;
            this.line15.X1 = 3.963F;
            this.line15.X2 = 4.823F;
            this.line15.Y1 = 0.2F;
            this.line15.Y2 = 0.2F;
            // 
            // Text2
            // 
            this.Text2.DataField = "=param:ReportFooter";
            this.Text2.Height = 0.1534722F;
            this.Text2.HyperLink = null;
            this.Text2.Left = 3.931F;
            this.Text2.Name = "Text2";
            this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; te" +
    "xt-align: right; ddo-char-set: 186";
            this.Text2.Text = "Powered by Obberen Software (Pty) Ltd® - ©2017 (www.vendor.example)";
            this.Text2.Top = 0.275F;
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
            this.riDateTime.Top = 0.275F;
            this.riDateTime.Width = 2.844F;
            // 
            // label11
            // 
            this.label11.Height = 0.15F;
            this.label11.HyperLink = null;
            this.label11.Left = 6.04F;
            this.label11.Name = "label11";
            this.label11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.label11.Text = "%";
            this.label11.Top = 0F;
            this.label11.Width = 0.1145833F;
            // 
            // groupHeader1
            // 
            this.groupHeader1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.GroupNameSalesPerson1});
            this.groupHeader1.DataField = "SalesPersonName";
            this.groupHeader1.Height = 0.2304688F;
            this.groupHeader1.Name = "groupHeader1";
            // 
            // GroupNameSalesPerson1
            // 
            this.GroupNameSalesPerson1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.GroupNameSalesPerson1.CanGrow = false;
            this.GroupNameSalesPerson1.DataField = "SalesPersonName";
            this.GroupNameSalesPerson1.Height = 0.15F;
            this.GroupNameSalesPerson1.Left = 0.014F;
            this.GroupNameSalesPerson1.Name = "GroupNameSalesPerson1";
            this.GroupNameSalesPerson1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; ddo-ch" +
    "ar-set: 186";
            this.GroupNameSalesPerson1.Text = "GroupName SalesPerson";
            this.GroupNameSalesPerson1.Top = 0.03F;
            this.GroupNameSalesPerson1.Width = 7.736001F;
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
            this.label10});
            this.groupFooter1.Height = 0.215F;
            this.groupFooter1.Name = "groupFooter1";
            this.groupFooter1.Format += new System.EventHandler(this.groupFooter1_Format);
            // 
            // txtMarginGrpTotal
            // 
            this.txtMarginGrpTotal.CanGrow = false;
            this.txtMarginGrpTotal.DataField = "Margin";
            this.txtMarginGrpTotal.DistinctField = "";
            this.txtMarginGrpTotal.Height = 0.15F;
            this.txtMarginGrpTotal.Left = 5.551F;
            this.txtMarginGrpTotal.Name = "txtMarginGrpTotal";
            this.txtMarginGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char" +
    "-set: 186; ddo-wrap-mode: nowrap";
            this.txtMarginGrpTotal.SummaryGroup = "groupHeader1";
            this.txtMarginGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtMarginGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.None;
            this.txtMarginGrpTotal.Text = "txtMargin";
            this.txtMarginGrpTotal.Top = 0.046F;
            this.txtMarginGrpTotal.Width = 0.4679999F;
            // 
            // txtGPGrpTotal
            // 
            this.txtGPGrpTotal.CanGrow = false;
            this.txtGPGrpTotal.DataField = "GrossGP";
            this.txtGPGrpTotal.DistinctField = "";
            this.txtGPGrpTotal.Height = 0.15F;
            this.txtGPGrpTotal.Left = 4.844F;
            this.txtGPGrpTotal.Name = "txtGPGrpTotal";
            this.txtGPGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-" +
    "set: 186; ddo-wrap-mode: nowrap";
            this.txtGPGrpTotal.SummaryGroup = "groupHeader1";
            this.txtGPGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtGPGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.txtGPGrpTotal.Text = "txtGP1";
            this.txtGPGrpTotal.Top = 0.046F;
            this.txtGPGrpTotal.Width = 0.6749995F;
            // 
            // txtCommissionableGrpTotal
            // 
            this.txtCommissionableGrpTotal.CanGrow = false;
            this.txtCommissionableGrpTotal.DataField = "Commissionable";
            this.txtCommissionableGrpTotal.DistinctField = "";
            this.txtCommissionableGrpTotal.Height = 0.15F;
            this.txtCommissionableGrpTotal.Left = 6.192F;
            this.txtCommissionableGrpTotal.Name = "txtCommissionableGrpTotal";
            this.txtCommissionableGrpTotal.OutputFormat = resources.GetString("txtCommissionableGrpTotal.OutputFormat");
            this.txtCommissionableGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-" +
    "set: 186; ddo-wrap-mode: nowrap";
            this.txtCommissionableGrpTotal.SummaryGroup = "groupHeader1";
            this.txtCommissionableGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtCommissionableGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.txtCommissionableGrpTotal.Text = "txtCommissionable1";
            this.txtCommissionableGrpTotal.Top = 0.046F;
            this.txtCommissionableGrpTotal.Width = 0.88F;
            // 
            // txtCommissionGrpTotal
            // 
            this.txtCommissionGrpTotal.CanGrow = false;
            this.txtCommissionGrpTotal.DataField = "Commission";
            this.txtCommissionGrpTotal.DistinctField = "";
            this.txtCommissionGrpTotal.Height = 0.15F;
            this.txtCommissionGrpTotal.Left = 7.08F;
            this.txtCommissionGrpTotal.Name = "txtCommissionGrpTotal";
            this.txtCommissionGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-" +
    "set: 186; ddo-wrap-mode: nowrap";
            this.txtCommissionGrpTotal.SummaryGroup = "groupHeader1";
            this.txtCommissionGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtCommissionGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.txtCommissionGrpTotal.Text = "txtCommission1";
            this.txtCommissionGrpTotal.Top = 0.046F;
            this.txtCommissionGrpTotal.Width = 0.67F;
            // 
            // txtRevenueGrpTotal
            // 
            this.txtRevenueGrpTotal.DataField = "Revenue";
            this.txtRevenueGrpTotal.DistinctField = "Revenue";
            this.txtRevenueGrpTotal.Height = 0.15F;
            this.txtRevenueGrpTotal.Left = 3.963F;
            this.txtRevenueGrpTotal.Name = "txtRevenueGrpTotal";
            this.txtRevenueGrpTotal.OutputFormat = resources.GetString("txtRevenueGrpTotal.OutputFormat");
            this.txtRevenueGrpTotal.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-char-" +
    "set: 186; ddo-wrap-mode: nowrap";
            this.txtRevenueGrpTotal.SummaryGroup = "groupHeader1";
            this.txtRevenueGrpTotal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
            this.txtRevenueGrpTotal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.txtRevenueGrpTotal.Text = "txtRevenue1";
            this.txtRevenueGrpTotal.Top = 0.046F;
            this.txtRevenueGrpTotal.Width = 0.86F;
            // 
            // line1
            // 
            this.line1.Height = 0F;
            this.line1.Left = 7.08F;
            this.line1.LineWeight = 2F;
            this.line1.Name = "line1";
            this.line1.Top = 0.018F;
            this.line1.Width = 0.6700001F;
            this.line1.X1 = 7.08F;
            this.line1.X2 = 7.75F;
            this.line1.Y1 = 0.018F;
            this.line1.Y2 = 0.018F;
            // 
            // line2
            // 
            this.line2.Height = 0F;
            this.line2.Left = 6.192F;
            this.line2.LineWeight = 2F;
            this.line2.Name = "line2";
            this.line2.Top = 0.018F;
            this.line2.Width = 0.8629999F;
            this.line2.X1 = 6.192F;
            this.line2.X2 = 7.055F;
            this.line2.Y1 = 0.018F;
            this.line2.Y2 = 0.018F;
            // 
            // line3
            // 
            this.line3.Height = 0F;
            this.line3.Left = 5.551F;
            this.line3.LineWeight = 2F;
            this.line3.Name = "line3";
            this.line3.Top = 0.018F;
            this.line3.Width = 0.6149998F;
            this.line3.X1 = 5.551F;
            this.line3.X2 = 6.166F;
            this.line3.Y1 = 0.018F;
            this.line3.Y2 = 0.018F;
            // 
            // line4
            // 
            this.line4.Height = 0F;
            this.line4.Left = 4.844F;
            this.line4.LineWeight = 2F;
            this.line4.Name = "line4";
            this.line4.Top = 0.018F;
            this.line4.Width = 0.6750002F;
            this.line4.X1 = 4.844F;
            this.line4.X2 = 5.519F;
            this.line4.Y1 = 0.018F;
            this.line4.Y2 = 0.018F;
            // 
            // line5
            // 
            this.line5.Height = 0F;
            this.line5.Left = 3.963F;
            this.line5.LineWeight = 2F;
            this.line5.Name = "line5";
            this.line5.Top = 0.018F;
            this.line5.Width = 0.8600008F;
            this.line5.X1 = 3.963F;
            this.line5.X2 = 4.823001F;
            this.line5.Y1 = 0.018F;
            this.line5.Y2 = 0.018F;
            // 
            // label10
            // 
            this.label10.Height = 0.15F;
            this.label10.HyperLink = null;
            this.label10.Left = 6.051F;
            this.label10.Name = "label10";
            this.label10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.label10.Text = "%";
            this.label10.Top = 0.046F;
            this.label10.Width = 0.1145833F;
            // 
            // dsSalesRepCommission1
            // 
            this.dsSalesRepCommission1.DataSetName = "dsSalesRepCommission";
            this.dsSalesRepCommission1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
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
            // arSalesPerRepCommission
            // 
            this.MasterReport = false;
            this.DataMember = "dsSalesRepCommission";
            this.DataSource = this.dsSalesRepCommission1;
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
            this.ReportFooter});
            this.PrintWidth = 7.867667F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.groupHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.groupFooter1);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" +
            "l; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" +
            "lic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            this.ReportStart += new System.EventHandler(this.arSalesPerRepCommission_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this.Label1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label9)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPaid_Date1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDocument1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRevenue1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGP1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMargin)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionable1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommission1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text14)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTotalCommision)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label11)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupNameSalesPerson1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMarginGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGPGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionableGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCommissionGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRevenueGrpTotal)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label10)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsSalesRepCommission1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this))
                .EndInit();
        }
        #endregion
    }
}
